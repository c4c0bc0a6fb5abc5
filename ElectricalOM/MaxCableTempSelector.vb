Imports ElectricalOMCommon

Public Class MaxCableTempSelector

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only the checkbox caption is switched to English. The form title and labels keep their
    ''' designer text.
    ''' </summary>
    Sub SetLang()
        If lang = "_en" Then
            CheckBox1.Text = "Specify the maximum running temperature for the live conductors"
        End If

    End Sub

    Private Sub MaxCableTempSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        SetLang()
        NumericUpDown1.Enabled = CheckBox1.Checked
    End Sub

    ''' <summary>
    ''' The designer leaves the number box enabled, and this handler only runs on a toggle, so the
    ''' load handler sets the box's initial state from the checkbox.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        NumericUpDown1.Enabled = CheckBox1.Checked
    End Sub
End Class
