''' <summary>
''' Closes the dialog from its OK or Cancel button after setting the matching DialogResult, so the
''' code that opened it can tell which was pressed.
''' </summary>
Public Class EditExtraSupplies

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
