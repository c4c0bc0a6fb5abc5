' Modal dialog for choosing a protective device, where the buttons set DialogResult to OK or
' Cancel. Auto-save stays disabled from Load until FormClosed, and the embedded selector control's
' _null is called once the form has closed.
Imports ElectricalOMCommon
Public Class CircuitDetailsPDSelection

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    ''' <summary>
    ''' Button1 acts as the cancel button.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CircuitDetailsPDSelection_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ElectricalOMCommon.Functions.DisableAutoSave = False

    End Sub

    Private Sub CircuitDetailsPDSelection_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True

    End Sub

    Private Sub CircuitDetailsPDSelection_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        ProtectiveDeviceSelectorControl1._null()
    End Sub
End Class
