''' <summary>
''' Form whose use check box enables or disables its option group, and whose Button1 picks _Color
''' through a color dialog and shows the choice as the button's background; a caller can read _Color
''' once the form closes.
''' </summary>
Public Class SpaceHatch

    Public _Plan As PlanDesign

    Public _Color As Drawing.Color = Drawing.Color.Fuchsia

    Private Sub CheckBoxUse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxUse.CheckedChanged

        GroupBox1.Enabled = CheckBoxUse.Checked

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim Dialog1 As New System.Windows.Forms.ColorDialog

        Dialog1.Color = _Color

        ' Cancelling the dialog leaves _Color and the button colour unchanged.
        If Dialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

            _Color = Dialog1.Color

            Button1.BackColor = _Color

        End If


    End Sub

    Private Sub SpaceHatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Shows any _Color a caller set before the form loaded, otherwise the Fuchsia default.
        Button1.BackColor = _Color

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Me.Close()

    End Sub

End Class
