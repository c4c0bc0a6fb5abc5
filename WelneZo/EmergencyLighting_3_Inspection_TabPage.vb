''' <summary>
''' Hosts the pages of the emergency lighting inspection certificate. Init must run before FillAll or print.
''' </summary>
Public Class EmergencyLighting_3_Inspection_TabPage
    Inherits CertificatePagesHost

    Friend c As EmergencyLighting3_Inspection
    Friend WithEvents EmergencyLightingControl_3_Inspection_Page11 As New EmergencyLightingControl_3_Inspection_Page1
    Friend WithEvents EmergencyLightingControl_3_Inspection_Page21 As New EmergencyLightingControl_3_Inspection_Page2
    Friend WithEvents EmergencyLightingControl_3_Inspection_Page31 As New EmergencyLightingControl_3_Inspection_Page3

    Public Sub New()
        AddPage(EmergencyLightingControl_3_Inspection_Page11)
        AddPage(EmergencyLightingControl_3_Inspection_Page21)
        AddPage(EmergencyLightingControl_3_Inspection_Page31)
    End Sub

    Public Sub Init(p As CertificateForm, _c As EmergencyLighting3_Inspection, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        ' No printed form of this certificate is in the program.
        Return Nothing
    End Function

End Class
