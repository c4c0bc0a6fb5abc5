' Shows six part-3 text fields of a BS7909_G1 certificate in text boxes on Init, writes the edited
' text back on Save, and drops the certificate on Close.
Imports ElectricalOMCommon

Public Class BS7909_G1_Part3
    Public _cert As BS7909_G1
    Public Sub Close()
        _cert = Nothing
    End Sub
    Public Sub Init(ByVal _c As BS7909_G1)
        _cert = _c
        txtVisualInspection.Text = _cert.G1_Part3_Visual_Inspection
        txtPolarity.Text = _cert.G1_Part3_Polarity
        txtEvidenceTest.Text = _cert.G1_Part3_Evidence_Inspection
        txtEarthFault.Text = _cert.G1_Part3_Earth_fault
        txtRcdFunction.Text = _cert.G1_Part3_Rcd
        txtEarthLoop.Text = _cert.G1_Part3_Earth_Impedance

    End Sub
    ''' <summary>
    ''' Needs _cert set by Init; after Close it is Nothing.
    ''' </summary>
    Public Sub Save()
        ' Uses the same box-to-field pairs as Init, so saving without edits leaves the values
        ' unchanged.
        _cert.G1_Part3_Visual_Inspection = txtVisualInspection.Text
        _cert.G1_Part3_Polarity = txtPolarity.Text
        _cert.G1_Part3_Evidence_Inspection = txtEvidenceTest.Text
        _cert.G1_Part3_Earth_fault = txtEarthFault.Text
        _cert.G1_Part3_Rcd = txtRcdFunction.Text
        _cert.G1_Part3_Earth_Impedance = txtEarthLoop.Text
    End Sub
End Class
