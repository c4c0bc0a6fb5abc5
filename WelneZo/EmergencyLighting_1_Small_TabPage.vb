''' <summary>
''' Hosts the pages of the small emergency lighting installation certificate. Init must run before FillAll or print.
''' </summary>
Public Class EmergencyLighting_1_Small_TabPage
    Inherits CertificatePagesHost

    Friend c As EmergencyLighting1_Small
    Friend WithEvents EmergencyLightingControl_1_Small_Page11 As New EmergencyLightingControl_1_Small_Page1
    Friend WithEvents EmergencyLightingControl_1_Small_Page21 As New EmergencyLightingControl_1_Small_Page2
    Friend WithEvents EmergencyLightingControl_1_Small_Page31 As New EmergencyLightingControl_1_Small_Page3

    Public Sub New()
        AddPage(EmergencyLightingControl_1_Small_Page11)
        AddPage(EmergencyLightingControl_1_Small_Page21)
        AddPage(EmergencyLightingControl_1_Small_Page31)
    End Sub

    Public Sub Init(p As CertificateForm, _c As EmergencyLighting1_Small, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        ' No printed form of this certificate is in the program.
        Return Nothing
    End Function

End Class
