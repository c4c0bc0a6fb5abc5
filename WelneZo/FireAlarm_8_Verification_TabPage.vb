''' <summary>
''' Hosts the pages of the fire alarm verification certificate. Init must run before FillAll or print.
''' </summary>
Public Class FireAlarm_8_Verification_TabPage
    Inherits CertificatePagesHost

    Friend c As FireAlarm8_Verification
    Friend WithEvents FireAlarmControl_8_Verification1 As New FireAlarmControl_8_Verification

    Public Sub New()
        AddPage(FireAlarmControl_8_Verification1)
    End Sub

    Public Sub Init(p As CertificateForm, _c As FireAlarm8_Verification, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        ' No printed form of this certificate is in the program.
        Return Nothing
    End Function

End Class
