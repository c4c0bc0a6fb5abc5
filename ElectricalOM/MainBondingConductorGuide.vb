' Lets the user pick one of five link labels and returns that link's tag as the selected CSA with
' an OK result; on load it checks the two text box values and sets an error image when they fail
' the range checks.
Imports ElectricalOMCommon

Public Class MainBondingConductorGuide

    Friend SelectedCSA As String
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked, LinkLabel2.LinkClicked, LinkLabel3.LinkClicked, LinkLabel4.LinkClicked, LinkLabel5.LinkClicked
        ' Each linked label's Tag supplies the value, so one handler serves all five.
        SelectedCSA = sender.Tag
        DialogResult = DialogResult.OK
        Close()
    End Sub


    Private Sub MainBondingConductorGuide_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Label18th_bonding.Visible = GlobalData.IsAny18thEdition()

        If TextBoxEx1.Text.Length > 0 AndAlso IsNumeric(TextBoxEx1.Text) Then
            ' The inner checks run only when both values are numeric and the second is below 25.
            If TextBoxEx2.Text.Length > 0 AndAlso IsNumeric(TextBoxEx2.Text) AndAlso Not (TextBoxEx2.Text >= 25) Then
                ' For example, a first value of 12 against a second of 10 sets the error image.
                If CDbl(TextBoxEx1.Text) > CDbl(TextBoxEx2.Text) Then
                    PictureBoxError.Image = My.Resources._error
                End If
                If TextBoxEx2.Text < 6 Then
                    PictureBoxError.Image = My.Resources._error
                End If

            End If

        End If

    End Sub
End Class
