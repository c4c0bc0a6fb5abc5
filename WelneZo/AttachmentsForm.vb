''' <summary>
''' Manages an embedded attachments grid through toolbar buttons: add, remove the selected rows
''' after confirmation, clear all, rotate and view. Before each add or remove, and when the form
''' closes, the handlers call CloseEditor on the grid view so any open cell edit is committed first.
''' Lock makes the form read-only by disabling the toolbar, setting the grid's Locked flag and
''' blocking edits on each column. LockUnlock instead toggles Enabled on the form's top-level
''' controls.
''' </summary>
Public Class AttachmentsForm


    Private Sub Button1_Click(sender As Object, e As EventArgs)

        Me.AttachmentsGrid1.Add()

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs)

        Me.AttachmentsGrid1.Remove()


    End Sub

    Friend Sub Lock()
        ToolStrip1.Enabled = False
        Me.AttachmentsGrid1.Locked = True

        ' Only columns present in GridView1 at the time of the call get AllowEdit cleared.
        For Each column As DevExpress.XtraGrid.Columns.GridColumn In Me.AttachmentsGrid1.GridView1.Columns
            column.OptionsColumn.AllowEdit = False
        Next
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub

    Private Sub ToolStripButtonAdd_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAdd.Click
        Me.AttachmentsGrid1.GridView1.CloseEditor()
        Me.AttachmentsGrid1.Add()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemove.Click
        Me.AttachmentsGrid1.GridView1.CloseEditor()
        ' OK proceeds and Cancel stops; closing the dialog also returns Cancel.
        If (MessageBox.Show("Continue remove selected?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.Cancel) Then

            Me.AttachmentsGrid1.Remove()
        End If
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Me.AttachmentsGrid1.GridView1.CloseEditor()
        If (MessageBox.Show("Continue remove all?", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.Cancel) Then
            ' If the list is Nothing, confirming does nothing. Otherwise reload follows Clear so
            ' the grid shows the emptied list.
            If (Me.AttachmentsGrid1.AttachemntList IsNot Nothing) Then
                Me.AttachmentsGrid1.AttachemntList.Clear()
                Me.AttachmentsGrid1.reload()
            End If
        End If

    End Sub

    Public Sub LockUnlock(ByVal lock As Boolean)

        ' Only direct children of the form are set, and a disabled container also disables the
        ' controls inside it.
        For Each c As Control In Me.Controls
            c.Enabled = Not lock

        Next

    End Sub

    Private Sub AttachmentsForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Commits an edit still open in a cell before the form closes.
        Me.AttachmentsGrid1.GridView1.CloseEditor()
    End Sub

    Private Sub ToolStripButtonRotate_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRotate.Click
        Me.AttachmentsGrid1.Rotate()
    End Sub

    Private Sub ToolStripButtonView_Click(sender As Object, e As EventArgs) Handles ToolStripButtonView.Click
        Me.AttachmentsGrid1.view_click()
    End Sub

End Class
