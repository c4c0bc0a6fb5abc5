''' <summary>
''' Hosts the pages of the portable fire extinguisher certificate. Init must run before FillAll or print.
''' </summary>
Public Class FireAlarm_9_Extinguishers_TabPage
    Inherits CertificatePagesHost

    Friend c As FireAlarm9_Extinguishers
    Friend WithEvents FireAlarmControl_9_Extinguishers1 As New FireAlarmControl_9_Extinguishers

    Public Sub New()
        AddPage(FireAlarmControl_9_Extinguishers1)
    End Sub

    Public Sub Init(p As CertificateForm, _c As FireAlarm9_Extinguishers, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        ' No printed form of this certificate is in the program.
        Return Nothing
    End Function

End Class
