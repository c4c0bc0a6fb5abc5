' Groups four certificate part editors for a BS7909_G1 certificate. Init and LoadData give each
' part the same certificate. FillCertificate makes each part save its values back, and Close
' releases the parts and references.
Imports ElectricalOMCommon
Public Class BS_7909_Controls_Page1
    Private _isInit As Boolean = False
    Dim _cert As BS7909_G1
    Dim _ukctrl As BS_7909_Tab_Page


    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        BS7909_G1_Part11.Close()
        BS7909_G1_Part21.Close()
        BS7909_G1_Part31.Close()
        BS7909_G1_Part41.Close()
    End Sub

    Public Sub Init(ByVal cert As CertificateBase, ByVal ukctrl As BS_7909_Tab_Page)
        If _isInit Then Exit Sub
        _ukctrl = ukctrl
        _cert = cert
        LoadData(cert, ukctrl)
    End Sub
    Public Sub LoadData(ByVal c As BS7909_G1, ByVal ukcrtl As BS_7909_Tab_Page)
        _ukctrl = ukcrtl
        _cert = c

        ' Every part gets the same certificate object, so their saves all land in one shared
        ' certificate.
        BS7909_G1_Part11.Init(c)
        BS7909_G1_Part21.Init(c)
        BS7909_G1_Part31.Init(c)
        BS7909_G1_Part41.Init(c)
    End Sub

    Public Sub FillCertificate(c As BS7909_G1)
        BS7909_G1_Part11.Save()
        BS7909_G1_Part21.Save()
        BS7909_G1_Part31.Save()
        BS7909_G1_Part41.Save()
    End Sub

End Class
