''' <summary>
''' Closes the dialog from its OK or Cancel button, setting DialogResult to OK or Cancel so the code
''' that showed it can tell which one was pressed.
''' </summary>
Public Class CableEuroClassPicker

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
