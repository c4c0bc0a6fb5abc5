''' <summary>
''' Hosts the page of the BS 7909 G3 certificate. Init must run before FillAll or print.
''' </summary>
Public Class BS7909_G3_TabPage
    Inherits CertificatePagesHost

    Friend c As BS7909_G3
    Friend WithEvents BS7909_G3_Controls1 As New BS7909_G3_Controls

    Public Sub New()
        AddPage(BS7909_G3_Controls1)
    End Sub

    Public Sub Init(p As CertificateForm, _c As BS7909_G3, _m As Object)
        c = _c
        InitPages(p, _c, _m)
    End Sub

    Protected Overrides Function CreateReport() As DevExpress.XtraReports.UI.XtraReport
        Return New BS7909_G3_Report
    End Function

End Class
