Public Class AHKMOhmsWarning

  Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub

  Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
    ' Only the apply-to-all option needs a value. OK starts disabled until an option is picked.
    If TextBoxEx1.Text.Length = 0 AndAlso RadioButton2.Checked Then
      OK_Button.Enabled = False
    Else
      OK_Button.Enabled = True
    End If
  End Sub

  Private Sub TextBoxEx1_TextChanged(sender As Object, e As EventArgs) Handles TextBoxEx1.TextChanged
    ' The designer's starting text comes before the form has a handle and picks no option. Typing
    ' selects the apply-to-all option first, so Checked below is always True and empty text
    ' disables OK.
    If Not IsHandleCreated Then Exit Sub
    RadioButton2.Checked = True
    If TextBoxEx1.Text.Length = 0 Then
      OK_Button.Enabled = Not RadioButton2.Checked
    Else
      OK_Button.Enabled = RadioButton2.Checked
    End If
  End Sub
End Class
