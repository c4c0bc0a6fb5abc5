' Edits four reference-document fields of a solar PV verification certificate: Init loads them
' into text boxes, Save writes the box text back to that same certificate, and Close drops the
' reference.
Imports ElectricalOMCommon

Public Class SolarPV_Control_RelatedReferenceDocuments

    Public _cert As Solar_PV_System_Verification_Certificate
    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(ByVal _c As Solar_PV_System_Verification_Certificate)
        _cert = _c

        txtSolarInspectionReport.Text = _cert.Inspection_Report
        txtSolarPVArrayInspection.Text = _cert.Array_Inspection
        txtSolarPVArrayTestReport.Text = _cert.Array_Test_Report
        txtSolarTestReport.Text = _cert.Test_Report
    End Sub
    ''' <summary>
    ''' Init must run first; after Close, _cert is Nothing, so calling this raises a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub Save()
        _cert.Inspection_Report = txtSolarInspectionReport.Text
        _cert.Array_Inspection = txtSolarPVArrayInspection.Text
        _cert.Array_Test_Report = txtSolarPVArrayTestReport.Text
        _cert.Test_Report = txtSolarTestReport.Text
    End Sub
End Class
