' Edits a fire alarm verification certificate. init loads it once into five shared section
' controls and into the scope memo, the two system checkboxes and the non-compliances memo.
' FillCertificate writes the edits back, and Close drops the references and closes the sections.
' The sections get the certificate in LoadData and save in FillCertificate, so LoadData must run
' first.
Imports UKFormsShares
Imports DevExpress.Utils.Frames
Imports ElectricalOMCommon
Imports DevExpress.XtraBars.Docking.Helpers

Public Class FireAlarmControl_8_Verification
    ''' <summary>
    ''' Set after the first init and never cleared, not even by Close, so calling init again after
    ''' Close does nothing.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As FireAlarm8_Verification
    Private _ukctrl As FireAlarm_8_Verification_TabPage

    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing

        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        RelatedReferenceDocumentsGeneral1.Close()
        CerficateAcceptanceGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()


    End Sub

    Public Sub init(cert As CertificateBase, ukctrl As FireAlarm_8_Verification_TabPage)
        If (Not _isInit) Then
            _ukctrl = ukctrl

            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If

    End Sub

    Public Sub LoadData(c As FireAlarm8_Verification, ukctrl As FireAlarm_8_Verification_TabPage)
        _cert = c
        _ukctrl = ukctrl
        ' This runs on every LoadData call, before the sections are initialised, so calling
        ' LoadData directly a second time adds the heading again.
        CerficateAcceptanceGeneral1.AcceptanceDetails &= System.Environment.NewLine & System.Environment.NewLine & "Variatons from the specification and/or Clause 43 of BS 5839-1:2017:"

        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        RelatedReferenceDocumentsGeneral1.Init(c)
        CerficateAcceptanceGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)


        MemoEdit_ScopeAndExtent.Text = _cert.ScopeAndExtend
        CheckEdit_Acceptable.Checked = _cert.System_Acceptable
        CheckEdit_Ascertained.Checked = _cert.System_Ascertained
        MemoEdit_NonCompliances.Text = _cert.NonCompliances


    End Sub

    Public Sub FillCertificate(c As FireAlarm8_Verification)
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        RelatedReferenceDocumentsGeneral1.Save()
        CerficateAcceptanceGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()
        ' The sections save without being given c, while these four fields are written to the
        ' certificate passed in.
        c.ScopeAndExtend = MemoEdit_ScopeAndExtent.Text
        c.System_Acceptable = CheckEdit_Acceptable.Checked
        c.System_Ascertained = CheckEdit_Ascertained.Checked
        c.NonCompliances = MemoEdit_NonCompliances.Text


    End Sub

End Class
