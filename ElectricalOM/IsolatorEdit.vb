' A dialog that returns OK or Cancel through DialogResult and sets the shared DisableAutoSave flag
' from loading until closing.
Imports ElectricalOMCommon

Public Class IsolatorEdit
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub IsolatorEdit_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' FormClosed fires on every way of closing, from either button or the window's close box,
        ' so the flag is always cleared.
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub IsolatorEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True
    End Sub
End Class
