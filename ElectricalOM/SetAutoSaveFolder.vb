' Lets the user see, change or reset the auto-save folder. The setting is the "AutoSaveFolder"
' value under the key returned by ValitadeRegistry, and AutoSaveDirectory supplies the path that
' is shown. After either change, the text box is refreshed and the user is told to restart.
Imports ElectricalOMCommon

Public Class SetAutoSaveFolder

    Private Sub SetAutoSaveFolder_Load(sender As Object, e As EventArgs) Handles Me.Load
        TextBoxEx1.Text = ElectricalOMCommon.Functions.AutoSaveDirectory()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim dialog As New FolderBrowserDialog()
        dialog.SelectedPath = TextBoxEx1.Text
        If dialog.ShowDialog() = DialogResult.OK Then
            ' Stores the chosen path. AutoSaveDirectory is re-read afterwards so the box shows
            ' what it now resolves to.
            ElectricalOMCommon.Functions.ValitadeRegistry.SetValue("AutoSaveFolder", dialog.SelectedPath)
            TextBoxEx1.Text = ElectricalOMCommon.Functions.AutoSaveDirectory()
            MessageBox.Show("Please restart the software to apply the changes.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            me.Close()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim objRegistryKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
        ' DeleteValue throws if the value does not exist, so the reset checks for it first.
        If objRegistryKey.GetValue("AutoSaveFolder") IsNot Nothing Then
            objRegistryKey.DeleteValue("AutoSaveFolder")
        end if
        ' With the value removed, the box shows whatever AutoSaveDirectory falls back to.
        TextBoxEx1.Text = ElectricalOMCommon.Functions.AutoSaveDirectory()
        MessageBox.Show("Please restart the software to apply the changes.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        me.Close()
    End Sub
End Class
