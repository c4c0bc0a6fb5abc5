''' <summary>
''' Gathers switchboard spare settings in a dialog whose OK and Cancel buttons set DialogResult
''' before closing, so the caller can tell which was pressed. Either radio button changing enables
''' only the numeric box paired with the checked one. Loading preselects the second phase entry.
''' </summary>
Public Class SwitchBoardSpares

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        NumericUpDownNoScroll1.Enabled = RadioButton1.Checked
        NumericUpDownNoScroll2.Enabled = RadioButton2.Checked
    End Sub

    Private Sub SwitchBoardSpares_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ComboBoxPhase.SelectedIndex = 1
    End Sub
End Class
