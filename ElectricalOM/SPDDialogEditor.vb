''' <summary>
''' Ends the dialog with an OK or Cancel result that the code which opened it can read to see
''' whether the user confirmed.
''' </summary>
Public Class SPDDialogEditor

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The result is set before closing, so ShowDialog returns OK to its caller.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
