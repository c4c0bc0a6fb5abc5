''' <summary>
''' Hosts the page of the domestic fire alarm certificate (dwellings). Init must run before FillAll
''' or print.
''' </summary>
Public Class FireAlarm_10_Dwelling_TabPage
    Inherits CertificatePagesHost

    Friend c As FireAlarm10_Dwelling
    Friend WithEvents FireAlarm10_DwellingPage1 As New CertificatePropertiesPage(GetType(FireAlarm10_Dwelling))

    Public Sub New()
        AddPage(FireAlarm10_DwellingPage1)
    End Sub

    Public Sub Init(p As CertificateForm, _c As FireAlarm10_Dwelling, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        If c IsNot Nothing AndAlso c.RemoteMonitoring Then Return New FireAlarm10_Dwelling_RemoteMonitoring_Report
        Return New FireAlarm10_Dwelling_Report
    End Function

End Class
