' Binds a DBTest record's instrument, tester-name and location fields to text boxes. Init stores
' the record and copies its values into the boxes, Save writes the box text back onto that stored
' record, and Close drops the reference, so Save belongs between Init and Close.
Imports ElectricalOMCommon
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Menu

Public Class BS7909_G2_Part1

    Public _cert As DBTest

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(_c As DBTest)
        _cert = _c
        txtMultifunction.Text = _cert.Test_MultiFunctional_Instrument
        txtEfli.Text = _cert.Test_EarthFaultLoop_Instrument
        txtInsulation.Text = _cert.Test_InsulationResistance_Instrument
        txtContinuity.Text = _cert.Test_Continuity_Instrument
        txtRcd.Text = _cert.Test_RCD_Instrument
        txtEarthElect.Text = _cert.Test_ElectrodeResistance_Instrument
        txtName.Text = _cert.Tested_by_name
        txtLocation.Text = _cert.Location

    End Sub

    ''' <summary>
    ''' Takes whatever text the boxes hold, including empty strings, with no checks.
    ''' </summary>
    Public Sub Save()
        _cert.Test_MultiFunctional_Instrument = txtMultifunction.Text
        _cert.Test_EarthFaultLoop_Instrument = txtEfli.Text
        _cert.Test_InsulationResistance_Instrument = txtInsulation.Text
        _cert.Test_Continuity_Instrument = txtContinuity.Text
        _cert.Test_RCD_Instrument = txtRcd.Text
        _cert.Test_ElectrodeResistance_Instrument = txtEarthElect.Text
        _cert.Tested_by_name = txtName.Text
        _cert.Location = txtLocation.Text
    End Sub

End Class
