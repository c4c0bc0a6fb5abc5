Imports ElectricalOMCommon
''' <summary>
''' Entry panel for part 2 of a BS7909_G1 record. Init and Save must map the same properties to the
''' same boxes, or edits are lost or land in another field.
''' </summary>
Public Class BS7909_G1_Part2

    ''' <summary>
    ''' Drops only the record reference; the boxes keep their text.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing

    End Sub

    Public _cert As BS7909_G1
    ''' <summary>
    ''' Overwrites every box from _c and keeps _c for Save, so calling it again discards unsaved
    ''' edits. A Nothing property shows as an empty box.
    ''' </summary>
    Public Sub Init(ByVal _c As BS7909_G1)

        _cert = _c

        txtGenerator.Text = _cert.G1_Part2_Generator

        txtInstalledSupply.Text = _cert.G1_Part2_Installed_Supply

        txtEarth.Text = _cert.G1_Part2_Earthing_Supply

        txtProtectiveDevice.Text = _cert.G1_Part2_Protective_Device

        txtRating.Text = _cert.G1_Part2_Rating_23

        txtRcdRcbo1.Text = _cert.G1_Part2_Rcd_Rcbo_23

        txtRcdDelay.Text = _cert.G1_Part2_Rcd_Time_Delay

        txtRcdCurrent.Text = _cert.G1_Part2_Rcd_Current_23

        txtAdditionalEarthing.Text = _cert.G1_Part2_Additional_Earthing

        txtAdditionalEarthIfYes.Text = _cert.G1_Part2_Add_Earth_If

        txtInterconnection.Text = _cert.G1_Part2_Interconnection

        txtInterconnectionIfYes.Text = _cert.G1_Part2_Interconnection_If

        '2.6 Protective devices in the ISU:

        txtProtectiveDev.Text = _cert.G1_Part2_Protective_ISU

        txtRate26.Text = _cert.G1_Part2_Rating_26

        txtRcdRcbo26.Text = _cert.G1_Part2_Rcd_Rcbo_26

        txtRcdDelay26.Text = _cert.G1_Part2_Rcd_Time_Delay_26

        txtRcdCR26.Text = _cert.G1_Part2_Rcd_Current_26

        '2.7 Final circuit's details and test results should be shown on a schedule of test results, where appropriate:

        txtFinal27.Text = _cert.G1_Part2_Final_Circuit

        '2.8 Deviations from BS 7909, the design or any other relevant information:

        txtDeviation28.Text = _cert.G1_Part2_Deviations

    End Sub

    ''' <summary>
    ''' Needs Init first and no Close since, as _cert is used directly. Each box is copied back as
    ''' raw text, so a property that was Nothing returns as an empty string.
    ''' </summary>
    Public Sub Save()

        _cert.G1_Part2_Generator = txtGenerator.Text

        _cert.G1_Part2_Installed_Supply = txtInstalledSupply.Text

        _cert.G1_Part2_Earthing_Supply = txtEarth.Text

        _cert.G1_Part2_Protective_Device = txtProtectiveDevice.Text

        _cert.G1_Part2_Rating_23 = txtRating.Text

        _cert.G1_Part2_Rcd_Rcbo_23 = txtRcdRcbo1.Text

        ' The 2.3 time delay property has no _23 suffix, unlike the 2.6 one.
        _cert.G1_Part2_Rcd_Time_Delay = txtRcdDelay.Text

        _cert.G1_Part2_Rcd_Current_23 = txtRcdCurrent.Text

        _cert.G1_Part2_Additional_Earthing = txtAdditionalEarthing.Text

        _cert.G1_Part2_Add_Earth_If = txtAdditionalEarthIfYes.Text

        _cert.G1_Part2_Interconnection = txtInterconnection.Text

        _cert.G1_Part2_Interconnection_If = txtInterconnectionIfYes.Text

        '2.6 Protective devices in the ISU:

        _cert.G1_Part2_Protective_ISU = txtProtectiveDev.Text

        _cert.G1_Part2_Rating_26 = txtRate26.Text

        _cert.G1_Part2_Rcd_Rcbo_26 = txtRcdRcbo26.Text

        _cert.G1_Part2_Rcd_Time_Delay_26 = txtRcdDelay26.Text

        _cert.G1_Part2_Rcd_Current_26 = txtRcdCR26.Text

        '2.7 Final circuit's details and test results should be shown on a schedule of test results, where appropriate:

        _cert.G1_Part2_Final_Circuit = txtFinal27.Text

        '2.8 Deviations from BS 7909, the design or any other relevant information:

        _cert.G1_Part2_Deviations = txtDeviation28.Text

    End Sub

End Class
