''' <summary>
''' Lets the user pick a value instead of typing one. Each of six link labels holds a number in its
''' Tag, and clicking one stores it in v through Val (0 if the tag is not numeric), then closes the
''' dialog with OK. v is 0 unless a link is clicked.
''' </summary>
Public Class TapSettingsDialog
    Friend v As Double = 0


    'Custom functions
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub LinkLabel6_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel5.LinkClicked, LinkLabel6.LinkClicked, LinkLabel4.LinkClicked, LinkLabel3.LinkClicked, LinkLabel2.LinkClicked

        v = Val(CStr(sender.Tag))
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
