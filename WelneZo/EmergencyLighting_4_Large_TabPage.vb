''' <summary>
''' Hosts the pages of the large emergency lighting installation certificate. Init must run before FillAll or print.
''' </summary>
Public Class EmergencyLighting_4_Large_TabPage
    Inherits CertificatePagesHost

    ''' <summary>
    ''' Set only by Init, so it stays Nothing until then; InitPages hands the same certificate to
    ''' the pages.
    ''' </summary>
    Friend c As EmergencyLighting4_Large
    Friend WithEvents EmergencyLightingControl_4_Large_Page11 As New EmergencyLightingControl_4_Large_Page1
    Friend WithEvents EmergencyLightingControl_4_Large_Page21 As New EmergencyLightingControl_4_Large_Page2
    Friend WithEvents EmergencyLightingControl_4_Large_Page31 As New EmergencyLightingControl_4_Large_Page3
    Friend WithEvents EmergencyLightingControl_4_Large_Page41 As New EmergencyLightingControl_4_Large_Page4
    Friend WithEvents EmergencyLightingControl_4_Large_Page51 As New EmergencyLightingControl_4_Large_Page5

    ''' <summary>
    ''' Pages are added in certificate order, page 1 to page 5, when the host is built and before
    ''' any certificate is given.
    ''' </summary>
    Public Sub New()
        AddPage(EmergencyLightingControl_4_Large_Page11)
        AddPage(EmergencyLightingControl_4_Large_Page21)
        AddPage(EmergencyLightingControl_4_Large_Page31)
        AddPage(EmergencyLightingControl_4_Large_Page41)
        AddPage(EmergencyLightingControl_4_Large_Page51)
    End Sub

    Public Sub Init(p As CertificateForm, _c As EmergencyLighting4_Large, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    ''' <summary>
    ''' A new report is made on each call, whereas the small and inspection hosts return Nothing.
    ''' </summary>
    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        Return New EmergencyLighting4_Large_report
    End Function

End Class
