''' <summary>
''' Modal options dialog whose OK and Cancel buttons set DialogResult before closing, so the caller
''' can read the user's choice; the CPC method list can only be used while automatic CPC is ticked.
''' </summary>
Public Class PDImportOptions
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub PDImportOptions_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If ComboBoxCPCMethod.SelectedIndex < 0 Then
            ' With nothing selected, the last item becomes the default.
            ComboBoxCPCMethod.SelectedIndex = ComboBoxCPCMethod.Items.Count - 1
        End If
        ' Matches the list to the checkbox state the form opens with.
        ComboBoxCPCMethod.Enabled = CheckBoxAutoCPC.Checked
    End Sub

    Private Sub CheckBoxAutoCPC_CheckedChanged(sender As Object, e As System.EventArgs) Handles CheckBoxAutoCPC.CheckedChanged
        ComboBoxCPCMethod.Enabled = CheckBoxAutoCPC.Checked
    End Sub
End Class
