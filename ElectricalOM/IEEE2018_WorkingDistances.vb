''' <summary>
''' Dialog where clicking any of eight link labels stores that label's Tag in Res and closes the
''' form with an OK result.
''' </summary>
Public Class IEEE2018_WorkingDistances
    Friend Res As String
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked, LinkLabel6.LinkClicked, LinkLabel7.LinkClicked, LinkLabel8.LinkClicked
        Res = sender.tag
        ' The OK result lets the caller tell a chosen link from a plain close, where Res is left
        ' unset.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
