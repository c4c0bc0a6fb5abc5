' Binds six text boxes to a solar PV verification certificate: Init keeps the certificate and
' fills the boxes from it, Save copies the box text back, and Close drops the reference.
Imports ElectricalOMCommon

Public Class Solar_PV_Small_Scale_Generator
    Public _cert As Solar_PV_System_Verification_Certificate

    Public Sub Close()
        ' With the reference cleared, Save throws until Init supplies another certificate.
        _cert = Nothing
    End Sub

    Public Sub Init(_c As Solar_PV_System_Verification_Certificate)
        _cert = _c
        txtCapacity.Text = _cert.Capacities
        txtPhase1.Text = _cert.Phase1
        txtPhase2.Text = _cert.Phase2
        txtPhase3.Text = _cert.Phase3
        txtTypeTest.Text = _cert.Type_Test
        txtPrimaryEnergy.Text = _cert.Primary_Energy
    End Sub

    ''' <summary>
    ''' Needs Init first, since every line dereferences _cert.
    ''' </summary>
    Public Sub Save()
        _cert.Capacities = txtCapacity.Text
        _cert.Phase1 = txtPhase1.Text
        _cert.Phase2 = txtPhase2.Text
        _cert.Phase3 = txtPhase3.Text
        _cert.Type_Test = txtTypeTest.Text
        _cert.Primary_Energy = txtPrimaryEnergy.Text
    End Sub
End Class
