' Lets the user choose which cable and protective-device settings a paste special applies, backed
' by shared flags in GlobalData. On load, each of eight checkboxes is filled from its GlobalData
' flag. Those flags are written back only when OK is clicked, so Cancel leaves them unchanged. Two
' master checkboxes enable or disable the cable and protective-device group boxes.
Imports ElectricalOMCommon

Public Class PasteSpecialSettings

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click


        ' Flags are copied whether or not their group box is enabled.
        GlobalData.PasteSpecialCableLength = CheckBoxLength.Checked
        GlobalData.PasteSpecialCorrectionFactors = CheckBoxCorrectionFactors.Checked
        GlobalData.PasteSpecialProtectiveDeviceSC = CheckBoxOCPD.Checked
        GlobalData.PasteSpecialProtectiveDeviceEarthFault = CheckBoxRCD.Checked
        GlobalData.PasteSpecialProtectiveDeviceIncomerSC = CheckBoxIncomerOCPD.Checked
        GlobalData.PasteSpecialProtectiveDeviceIncomerEarthFault = CheckBoxIncomerRCD.Checked
        GlobalData.PasteSpecialProtectiveDeviceIsolator = CheckBoxIsolator.Checked
        GlobalData.PasteSpecialProtectiveDeviceIncomerSPD = CheckBoxSPD.Checked

        ' The caller of ShowDialog reads this result to decide whether to paste.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CheckBoxIncludeCable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIncludeCable.CheckedChanged
        ' The state of the master checkbox itself is not kept in GlobalData.
        GroupBoxCable.Enabled = CheckBoxIncludeCable.Checked

    End Sub

    Private Sub CheckBoxProtecticeDevices_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxProtecticeDevices.CheckedChanged
        GroupBoxProtectiveDevices.Enabled = CheckBoxProtecticeDevices.Checked
    End Sub

    Private Sub PasteSpecialSettings_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Pairs each checkbox with the same flag as the OK handler, so a new option must be added
        ' in both places.
        CheckBoxLength.Checked = GlobalData.PasteSpecialCableLength
        CheckBoxCorrectionFactors.Checked = GlobalData.PasteSpecialCorrectionFactors
        CheckBoxOCPD.Checked = GlobalData.PasteSpecialProtectiveDeviceSC
        CheckBoxRCD.Checked = GlobalData.PasteSpecialProtectiveDeviceEarthFault
        CheckBoxIncomerOCPD.Checked = GlobalData.PasteSpecialProtectiveDeviceIncomerSC
        CheckBoxIncomerRCD.Checked = GlobalData.PasteSpecialProtectiveDeviceIncomerEarthFault
        CheckBoxIsolator.Checked = GlobalData.PasteSpecialProtectiveDeviceIsolator
        CheckBoxSPD.Checked = GlobalData.PasteSpecialProtectiveDeviceIncomerSPD

    End Sub
End Class
