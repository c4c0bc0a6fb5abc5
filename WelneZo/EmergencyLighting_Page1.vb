' Page that takes a certificate once through init and enables Panel1 only while Use_Reviewed is
' checked.
Imports ElectricalOMCommon
Public Class EmergencyLighting_Page1
    Private _isInit As Boolean = False
    Private _cert As EmergencyLightingCertificateSmall

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub init(cert As CertificateBase)
        ' After the first init, later calls return at once, so the page keeps the first
        ' certificate it was given.
        If _isInit Then
            Exit Sub
        End If
        _cert = cert
        LoadData(cert)
        _isInit = True
    End Sub

    Public Sub LoadData(c As EmergencyLightingCertificateSmall)

    End Sub
    Public Sub FillCertificate(c As EmergencyLightingCertificateSmall)

    End Sub
    Private Sub Use_Reviewed_CheckedChanged(sender As Object, e As EventArgs) Handles Use_Reviewed.CheckedChanged
        ' Panel1 and its child controls accept input only while the box is checked.
        Panel1.Enabled = Use_Reviewed.Checked
    End Sub
End Class
