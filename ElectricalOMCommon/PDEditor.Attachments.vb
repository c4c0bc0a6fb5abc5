Partial Public Class PDEditor

    ' An attachment of a device family is an element "A" under the family's Attachments, with the
    ' device it concerns ("Device", empty for the whole family), the file ("File") and a
    ' description ("Description").

    Private _attachmentsOf As DeviceFamelyXBinder

    ''' <summary>Lists the family's attachments in the grid.</summary>
    Private Sub FillAttachments(f As DeviceFamelyXBinder)
        _attachmentsOf = f
        DataGridViewAttachements.Rows.Clear()
        If f Is Nothing Then Return
        For Each a In f.Attachments
            DataGridViewAttachements.Rows.Add(AttrText(a, "Device"), AttrText(a, "File"), AttrText(a, "Description"), "Open...")
        Next
    End Sub

    Private Shared Function AttrText(a As XElement, name As String) As String
        Return If(a.Attribute(name) Is Nothing, "", a.Attribute(name).Value)
    End Function

    Private Sub ToolStripButtonAddAttacment_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddAttacment.Click
        If _attachmentsOf Is Nothing Then Return
        Using d As New OpenFileDialog With {.Title = "Add Attachment", .Filter = "All files|*.*"}
            If d.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim device = If(TypeOf _x Is DeviceInXBinder, CType(_x, DeviceInXBinder).Id, "")
            _attachmentsOf.AddAttachment(New XElement("A", New XAttribute("Device", device), New XAttribute("File", d.FileName),
                                                      New XAttribute("Description", IO.Path.GetFileNameWithoutExtension(d.FileName))))
        End Using
        FillAttachments(_attachmentsOf)
    End Sub

    Private Sub ToolStripButtonRemoveAttachment_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRemoveAttachment.Click
        If _attachmentsOf Is Nothing OrElse DataGridViewAttachements.CurrentRow Is Nothing Then Return
        _attachmentsOf.RemoveAttachment(DataGridViewAttachements.CurrentRow.Index)
        FillAttachments(_attachmentsOf)
    End Sub

    ' The Open column opens the file with the program the system gives it.
    Private Sub DataGridViewAttachements_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewAttachements.CellContentClick
        If e.RowIndex < 0 OrElse e.ColumnIndex <> Column7.Index Then Return
        Dim file = CStr(DataGridViewAttachements.Rows(e.RowIndex).Cells(1).Value)
        If String.IsNullOrEmpty(file) OrElse Not IO.File.Exists(file) Then
            MessageBox.Show("File not found: " & file, "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Process.Start(New ProcessStartInfo(file) With {.UseShellExecute = True})
    End Sub

    ' An edited description is written back to the attachment.
    Private Sub DataGridViewAttachements_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewAttachements.CellValueChanged
        If _attachmentsOf Is Nothing OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> AttachmentDescription.Index Then Return
        Dim a = _attachmentsOf.Attachments.ElementAtOrDefault(e.RowIndex)
        If a IsNot Nothing Then a.SetAttributeValue("Description", CStr(DataGridViewAttachements.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
    End Sub

    ''' <summary>
    ''' Second step of the copy started by Button6: the device held in _newTypeToFix gives its
    ''' let-through energy and current-limiting curves to every device of the family picked now
    ''' (or to the device picked now).
    ''' </summary>
    Sub CopyLTCL()
        Dim src = TryCast(_newTypeToFix, DeviceInXBinder)
        If src Is Nothing Then Return
        Dim targets As New List(Of DeviceInXBinder)
        If TypeOf _x Is DeviceFamelyXBinder Then
            targets.AddRange(CType(_x, DeviceFamelyXBinder).DeviceInXBinders)
        ElseIf TypeOf _x Is DeviceInXBinder Then
            targets.Add(CType(_x, DeviceInXBinder))
        End If
        If targets.Count = 0 OrElse MessageBox.Show("Copy the let-through and current-limiting curves to " & targets.Count & " devices?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return
        For Each t In targets
            CopyLTCLTo(src, t)
        Next
        MessageBox.Show("Copied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripButtonSave_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        Me.Cursor = Cursors.WaitCursor
        If genDevs IsNot Nothing Then genDevs.Save("c:\tmp\gdevs.xml")
        If Devs IsNot Nothing Then Devs.Save(If(ForCopy, LoadPathManufacturesForCopy, "c:\tmp\devs.xml"))
        Me.Cursor = Cursors.Default
        MessageBox.Show("Save completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripButtonCancel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancel.Click
        Close()
    End Sub

End Class
