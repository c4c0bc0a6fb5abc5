' Hosts three part controls that show one BS7909_G3 certificate, giving each part the same
' certificate on load and asking each to save on fill. Init loads only once until Close resets the
' flag, while LoadData always reloads.
Imports ElectricalOMCommon
Imports DevExpress.Utils.Menu

Partial Public Class BS7909_G3_Controls
    Private _isInit As Boolean = False
    Private _cert As BS7909_G3
    Private _ukctrl As BS7909_G3_TabPage

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub Close()
        _isInit = False
        _ukctrl = Nothing
        _cert = Nothing
        BS7909_G3_Part11.Close()
        BS7909_G3_Part31.Close()
        BS7909_G3_Part41.Close()
    End Sub

    Public Sub Init(cert As CertificateBase, ukctrl As BS7909_G3_TabPage)
        ' Repeat calls are ignored until Close clears the flag, so showing a different certificate
        ' before then needs LoadData.
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If

    End Sub


    Public Sub LoadData(ByVal c As BS7909_G3, ukcrtl As BS7909_G3_TabPage)
        _ukctrl = ukcrtl
        _cert = c
        BS7909_G3_Part11.Init(c)
        BS7909_G3_Part31.Init(c)
        BS7909_G3_Part41.Init(c)
    End Sub

    Public Sub FillCertificate(c As BS7909_G3)
        BS7909_G3_Part11.Save()
        BS7909_G3_Part31.Save()
        BS7909_G3_Part41.Save()
    End Sub

End Class
