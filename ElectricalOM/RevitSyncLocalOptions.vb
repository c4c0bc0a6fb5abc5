''' <summary>
''' Form whose OK and Cancel buttons each set the matching DialogResult and close it, so the caller
''' can read which was chosen.
''' </summary>
Public Class RevitSyncLocalOptions

  Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

End Class
