' Shows and edits the supporting PDF files of a certificate object in a grid. init stores the
' certificate and must run before any other member, since every handler reads it. Each add, remove
' or file change alters the certificate's data and then calls reload, which rebinds the grid to a
' fresh copy of the list and restores the focused row.
Imports System.ComponentModel
Imports ElectricalOMCommon

Public Class SupportPDFs
    Dim _c As CertificateBase

    Public Sub init(c As CertificateBase)
        _c = c
        reload()
    End Sub

    Public Sub reload()

        ' Rebinding resets focus, so the focused handle is saved first and restored only if it is
        ' still below the new count. For example, focus on row 3 is dropped after a four-item list
        ' shrinks to three.
        Dim selectedRow As Integer = GridView1.FocusedRowHandle

        GridControl1.DataSource = Nothing

        ' The grid is bound to a copy of the list, so rows are added or removed only through the
        ' certificate's list followed by reload.
        GridControl1.DataSource = New BindingList(Of SupportPDF)(_c.SupportPDFs.ToArray)

        GridControl1.RefreshDataSource()

        If selectedRow >= 0 AndAlso selectedRow < _c.SupportPDFs.Count Then
            Try
                GridView1.FocusedRowHandle = selectedRow
            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        Dim OpenFileDialog1 As New OpenFileDialog()
        OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
        If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim supportPDF As New SupportPDF
            ' The description defaults to the bare file name, so "C:\docs\Test report.pdf" becomes
            ' "Test report".
            supportPDF.Description = IO.Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName)
            supportPDF.File = OpenFileDialog1.FileName
            _c.SupportPDFs.Add(supportPDF)
            reload()
        End If

    End Sub

    Private Sub ToolStripButtonRemove_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        If MessageBox.Show("Please confirm", "Remove", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
            If Not GridView1.GetFocusedRow Is Nothing Then
                _c.SupportPDFs.Remove(GridView1.GetFocusedRow)
                reload()
            End If
        End If
    End Sub

    Private Sub ToolStripButtonOpen_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpen.Click
        If Not GridView1.GetFocusedRow Is Nothing Then
            Dim supportPDF As SupportPDF = GridView1.GetFocusedRow
            ' A stored path that no longer exists is ignored without any message.
            If IO.File.Exists(supportPDF.File) Then
                Functions.OpenFileWebSiteProccess(supportPDF.File)
            End If
        End If
    End Sub

    Private Sub GridView1_RowCellClick(sender As Object, e As DevExpress.XtraGrid.Views.Grid.RowCellClickEventArgs) Handles GridView1.RowCellClick
        If e.Column Is FileColumn Then
            Dim OpenFileDialog1 As New OpenFileDialog()
            OpenFileDialog1.Filter = "PDF Files (*.pdf)|*.pdf"
            If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' The row handle is converted to its data-source index because handles follow the
                ' view's order, which can differ from list order.
                CType(GridControl1.DataSource(GridView1.GetDataSourceRowIndex(e.RowHandle)), SupportPDF).File = OpenFileDialog1.FileName
                reload()
            End If
        End If
    End Sub

    Private Sub SupportPDFs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Commits a cell still being edited so its value reaches the bound row before the form
        ' closes.
        GridView1.CloseEditor()
    End Sub
End Class
