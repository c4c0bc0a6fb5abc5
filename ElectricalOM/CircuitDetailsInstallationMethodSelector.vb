' Modal dialog that turns off the shared auto-save flag while it is open. On OK it copies the
' embedded selector's per-cable methods and chosen category into Friend fields, which the caller
' reads after the dialog returns; Cancel leaves them unchanged.
Imports ElectricalOMCommon
Public Class CircuitDetailsInstallationMethodSelector
    Friend Phase As Int32 = 1
    Friend Selection As Dictionary(Of String, String)
    Friend Category As Integer
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK

        Selection = Me.InstallationMethodSelector1.getMethodsPerCable

        ' Combo index 0 maps to category 0, and other indexes are offset by one into Categories,
        ' so index 2 reads Categories(1).
        If InstallationMethodSelector1.ComboBoxMethodCategory.SelectedIndex = 0 Then
            Category = 0
        Else
            Category = InstallationMethodSelector1.Categories(InstallationMethodSelector1.ComboBoxMethodCategory.SelectedIndex - 1)
        End If


        Me.Close()


    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub CircuitDetailsInstallationMethodSelector_FormClosing(ByVal sender As Object, _
                                                           ByVal e As System.Windows.Forms.FormClosingEventArgs) _
                                              Handles Me.FormClosing
        ' FormClosing runs on every close path, including the window's close box, so auto-save is
        ' re-enabled however the dialog ends.
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub

    Private Sub CircuitDetailsInstallationMethodSelector_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.Functions.DisableAutoSave = True
    End Sub
End Class
