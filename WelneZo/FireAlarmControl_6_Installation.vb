''' <summary>
''' Binds a fire alarm installation certificate to this form. init loads it once, FillCertificate
''' copies edited values back, and Close drops it so that a later init reloads. LoadData passes the
''' certificate to the five section controls and fills the combo boxes, test field and specs memo
''' from its properties. FillCertificate calls each section's Save and then writes those same fields
''' back.
''' </summary>
Public Class FireAlarmControl_6_Installation
    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.FireAlarm6_Installation
    Private _ukctrl As FireAlarm_6_Installation_TabPage

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub
    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        ' Clearing the flag lets the next init call load data again.
        _isInit = False

        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        RelatedReferenceDocumentsGeneral1.Close()
        CerficateAcceptanceGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()
    End Sub
    Public Sub init(cert As ElectricalOMCommon.CertificateBase, ukctrl As FireAlarm_6_Installation_TabPage)
        ' Later calls do nothing until Close resets _isInit, so values already on the form are not
        ' reloaded over.
        If _isInit Then
        Else
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If

    End Sub
    Public Sub LoadData(c As ElectricalOMCommon.FireAlarm6_Installation, ukctrl As FireAlarm_6_Installation_TabPage)
        ' Calling LoadData directly reloads the form without the _isInit check and without setting
        ' the flag.
        _cert = c
        _ukctrl = ukctrl

        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        RelatedReferenceDocumentsGeneral1.Init(c)
        CerficateAcceptanceGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)

        ComboBoxLL.Text = c.LL
        ComboBoxLE.Text = c.LE
        ComboBoxLS.Text = c.LS
        ComboBoxEC.Text = c.EC
        ComboBoxZS.Text = c.ZS
        ComboBoxMR.Text = c.MR
        ComboBoxOther.Text = c.Other

        TextEditTestTo.Text = c.TestTo

        MemoEditSpecs.Text = c.Specs
    End Sub

    Public Sub FillCertificate(c As ElectricalOMCommon.FireAlarm6_Installation)
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        RelatedReferenceDocumentsGeneral1.Save()
        CerficateAcceptanceGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()

        c.LL = ComboBoxLL.Text
        c.LE = ComboBoxLE.Text
        c.LS = ComboBoxLS.Text
        c.EC = ComboBoxEC.Text
        c.ZS = ComboBoxZS.Text
        c.MR = ComboBoxMR.Text
        c.Other = ComboBoxOther.Text

        c.TestTo = TextEditTestTo.Text
        c.Specs = MemoEditSpecs.Text
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' This needs init to have stored the tab page first, since Close sets _ukctrl to Nothing.
        _ukctrl._parent.ToolStripButtonAddComment.PerformClick()
    End Sub
End Class
