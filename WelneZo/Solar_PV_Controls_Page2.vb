' Hosts the four child controls of the second Solar PV certificate page and passes calls on to
' them in a fixed order. init or LoadData passes the certificate to each child's Init,
' FillCertificate calls each child's Save, and Close releases the references.
Imports MidaTraCommon.Extensions
Imports MidaTraCommon

Public Class Solar_PV_Controls_Page2
    Private _isInit As Boolean = False
    Private _cert As Solar_PV_System_Verification_Certificate
    Private _ukctrl As Solar_PV_TabPage

    Public Sub Close()

        _ukctrl = Nothing
        _cert = Nothing
        Solar_pV_Details_of_the_client1.Close()
        Solar_pV_Installation_Site_Details1.Close()
        Solar_pV_Design_Construction_Commisioning1.Close()
        Solar_pV_Small_Scale_Generator1.Close()

    End Sub

    ''' <summary>
    ''' Loads through LoadData only while _isInit is False.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As Solar_PV_TabPage)
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
        End If
    End Sub

    Public Sub LoadData(ByVal c As Solar_PV_System_Verification_Certificate, ByVal ukcrtl As Solar_PV_TabPage)
        _ukctrl = ukcrtl
        _cert = c

        Solar_pV_Details_of_the_client1.Init(c)
        Solar_pV_Installation_Site_Details1.Init(c)
        Solar_pV_Design_Construction_Commisioning1.Init(c)
        Solar_pV_Small_Scale_Generator1.Init(c)

    End Sub

    ''' <summary>
    ''' Saving relies on each child holding the certificate handed to it by LoadData, so LoadData
    ''' must have run first.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As Solar_PV_System_Verification_Certificate)

        Solar_pV_Details_of_the_client1.Save()
        Solar_pV_Installation_Site_Details1.Save()
        Solar_pV_Design_Construction_Commisioning1.Save()
        Solar_pV_Small_Scale_Generator1.Save()

    End Sub


End Class
