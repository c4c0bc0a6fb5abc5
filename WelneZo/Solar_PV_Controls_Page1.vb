' Hosts six child controls on the first Solar PV certificate page and passes calls on to them.
' init or LoadData gives each child the certificate, and the inspection section also gets the tab
' page. FillCertificate asks each child to save its fields back, and close releases them. The
' children save into the certificate they received when loaded, so loading must come before
' FillCertificate.
Imports MidaTraCommon.Extensions
Imports MidaTraCommon

Public Class Solar_PV_Controls_Page1
    ''' <summary>
    ''' Set after the first init has loaded data, so later init calls keep the current edits instead
    ''' of reloading; close clears it.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As Solar_PV_System_Verification_Certificate
    Private _ukctrl As Solar_PV_TabPage

    Public Sub close()

        _ukctrl = Nothing
        _cert = Nothing
        _isInit = False
        ClientInfoGeneral1.Close()
        SolarpvInstallationGeneral1.Close()
        SolarpV_Control_RelatedReferenceDocuments1.Close()
        SolarpV_Design_Construction__Inspection1.Close()
        Solar_pV_Comments1.Close()
        SolarpV_Engineer_And_Test_Instruments1.Close()

    End Sub

    Public Sub init(cert As CertificateBase, ukctrl As Solar_PV_TabPage)
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If
    End Sub

    Public Sub LoadData(ByVal c As Solar_PV_System_Verification_Certificate, ByVal ukcrtl As Solar_PV_TabPage)
        _ukctrl = ukcrtl
        _cert = c


        ClientInfoGeneral1.Init(c)
        SolarpvInstallationGeneral1.Init(c)
        SolarpV_Control_RelatedReferenceDocuments1.Init(c)
        SolarpV_Design_Construction__Inspection1.Init(c, ukcrtl)
        Solar_pV_Comments1.Init(c)
        SolarpV_Engineer_And_Test_Instruments1.Init(c)

    End Sub

    ''' <summary>
    ''' Each child writes to the certificate it was given in LoadData.
    ''' </summary>
    Public Sub FillCertificate(ByVal c As Solar_PV_System_Verification_Certificate)

        ClientInfoGeneral1.Save()
        SolarpvInstallationGeneral1.Save()
        SolarpV_Control_RelatedReferenceDocuments1.Save()
        SolarpV_Design_Construction__Inspection1.Save()
        Solar_pV_Comments1.Save()
        SolarpV_Engineer_And_Test_Instruments1.Save()

    End Sub

    Private Sub ClientInfoGeneral1_Load(sender As Object, e As EventArgs) Handles ClientInfoGeneral1.Load

    End Sub
End Class
