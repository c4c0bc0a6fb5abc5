''' <summary>
''' A modal dialog that closes on any of its three buttons: OK and Unlock both return
''' DialogResult.OK, and Cancel returns Cancel.
''' </summary>
Public Class ProjectLock


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles ButtonUnlock.Click
        ' Unlock returns the same DialogResult as OK, so an emptied password box is the only thing
        ' that sets it apart.
        TextBoxPassword.Text = ""
        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
