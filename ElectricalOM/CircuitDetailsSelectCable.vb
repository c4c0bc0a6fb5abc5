' Modal cable-selection dialog that reports only OK or Cancel through DialogResult. The shared
' auto-save flag is set on Load and cleared on FormClosed, so auto-save is off while the dialog is
' shown.
Imports ElectricalOMCommon

Public Class CircuitDetailsSelectCable

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub CircuitDetailsSelectCable_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False

    End Sub

    Private Sub CircuitDetailsSelectCable_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True

    End Sub
End Class
