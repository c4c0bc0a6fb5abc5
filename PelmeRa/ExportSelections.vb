' Handles the export selection dialog's controls: OK and Cancel set the dialog result before
' closing, two buttons check or clear every list entry, and a check box enables the scale input.
Partial Public Class ExportSelections
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button2.Click, Button1.Click
        ' Button1 checks all entries, and Button2, the only other handled sender, clears them.
        Dim _checked As Boolean = sender Is Button1
        For _i = 0 To CheckedListBox1.Items.Count - 1 Step 1
            CheckedListBox1.SetItemChecked(_i, _checked)
        Next
    End Sub

    Private Sub CheckBoxScale_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxScale.CheckedChanged
        NumericUpDownScale.Enabled = CheckBoxScale.Checked
    End Sub
End Class
