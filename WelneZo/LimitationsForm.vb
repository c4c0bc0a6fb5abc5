' Hosts a limitations grid and wires its toolbar to grid actions: adding, removing, clearing,
' copying from templates, merging limitations from the active supply, and exporting to Excel. Most
' handlers first call CloseEditor so that an open cell edit is committed before the list changes.
' Any change made directly to an underlying list is followed by reload, so the grid shows the new
' contents.
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraEditors.Repository
Imports DevExpress.XtraGrid.Views.Grid

Public Class LimitationsForm




    Private Sub Button1_Click(sender As Object, e As EventArgs)
        LimitationsGrid1.Add()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)
        LimitationsGrid1.Remove()
    End Sub

    ''' <summary>
    ''' Disables the toolbar and makes every grid column read-only. The grid itself stays enabled.
    ''' </summary>
    Friend Sub Lock()
        ToolStrip1.Enabled = False
        For Each item As GridColumn In LimitationsGrid1.GridView1.Columns
            item.OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Close()
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        LimitationsGrid1.GridView1.CloseEditor()
        LimitationsGrid1.Add()

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        LimitationsGrid1.GridView1.CloseEditor()
        ' Answering No cancels the removal. The editor has already been closed either way.
        If MessageBox.Show("Continue remove selected?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Return
        LimitationsGrid1.Remove()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        LimitationsGrid1.GridView1.CloseEditor()
        If MessageBox.Show("Continue remove all?", "Warning", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Return
        ' Clears the grid's backing list in place and then reloads. If the list is Nothing,
        ' nothing is cleared and no reload happens.
        Dim list = LimitationsGrid1.LimitationsList
        If list IsNot Nothing Then
            list.Clear()
            LimitationsGrid1.reload()
        End If
    End Sub

    ''' <summary>
    ''' Toggles Enabled only on the form's direct child controls. Nested controls follow their
    ''' disabled parent.
    ''' </summary>
    Sub LockUnlock(ByVal lock As Boolean)
        For Each item As Control In Controls
            item.Enabled = Not lock
        Next
    End Sub

    Private Sub AttachmentsForm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' Commits any value still in an open cell editor so it reaches the data before the form
        ' closes.
        LimitationsGrid1.GridView1.CloseEditor()
    End Sub

    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        Using dialog As New LimitationsTemplates
        If dialog.ShowDialog(Me) = DialogResult.OK Then
            Dim newLimitation As Limitation
            ' Clones each selected template row against the grid's reference object and points the
            ' clone's _Ref at it. The clone is then appended to that reference's Limitations, and
            ' the grid reloads once after the loop.
            For Each Item As Integer In dialog.GridView1.GetSelectedRows
                newLimitation = dialog.GridView1.GetRow(Item).Clone(LimitationsGrid1._Reference)
                newLimitation._Ref = LimitationsGrid1._Reference
                newLimitation._Ref.Limitations.Add(newLimitation)
            Next
            LimitationsGrid1.reload()
        End If
        End Using
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButtonLoadFromMobileEOM.Click
        ' DirectCast throws an InvalidCastException if the certificate form is not an
        ' EICR_TabPages.
        If LimitationsGrid1._CertificateForm Is Nothing Then Exit Sub
        Dim main = DirectCast(LimitationsGrid1._CertificateForm, EICR_TabPages)._main
        Dim cert = LimitationsGrid1._certficate
        ' Nothing is merged unless the certificate list, the active supply and its
        ' MobileLimitations all exist, but the grid still reloads.
        If cert.Limitations IsNot Nothing AndAlso main.Activesupply IsNot Nothing AndAlso CType(main.Activesupply, supply).MobileLimitations IsNot Nothing Then
            For Each clim In CType(main.Activesupply, supply).MobileLimitations
                Dim main_clim As Limitation = Nothing
                ' Linear search by ID, where the first match wins.
                For Each Item In cert.Limitations
                    If Item.ID = clim.ID Then
                        main_clim = Item
                        Exit For
                    End If
                Next
                ' A match is replaced in place: if ID 7 sits at index 2, its clone goes back to
                ' index 2, so list order is kept. An unmatched limitation is appended to the end.
                If main_clim IsNot Nothing Then
                    Dim index As Integer = cert.Limitations.IndexOf(main_clim)
                    Dim newLimitation As Limitation = clim.Clone(cert)
                    cert.Limitations.Remove(main_clim)
                    cert.Limitations.Insert(index, newLimitation)
                Else
                    Dim newLimitation As Limitation = clim.Clone(cert)
                    cert.Limitations.Add(newLimitation)
                End If
            Next
        End If
        LimitationsGrid1.reload()
    End Sub

    Private Sub ToolStripButtonExportExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportExcel.Click
        LimitationsGrid1.GridView1.CloseEditor()
        Dim saveFileDialog1 As New SaveFileDialog
        saveFileDialog1.Filter = "Excel file|*.xlsx"
        saveFileDialog1.FileName = "UKForms Limitations.xlsx"
        ' Cancelling the save dialog returns without exporting.
        If (saveFileDialog1.ShowDialog(Me) <> DialogResult.OK) Then Return
        Try
            LimitationsGrid1.GridControl1.ExportToXlsx(saveFileDialog1.FileName)
            If MessageBox.Show("Successful export! Open fle?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Functions.OpenFileWebSiteProccess(saveFileDialog1.FileName)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
