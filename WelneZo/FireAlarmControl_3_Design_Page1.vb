' Edits the first page of a fire alarm design certificate. LoadData copies the certificate's
' objectives, system category flags, premises type, age and combined systems text into the
' controls, and passes the certificate to four shared sub-panels. FillCertificate writes the same
' fields back. Call init or LoadData before FillCertificate or the add-comment button; Close drops
' the held references and closes the sub-panels.
Imports ElectricalOMCommon

Public Class FireAlarmControl_3_Design_Page1

    Dim _isInit As Boolean = False
    Dim _cert As FireAlarm3_Design
    Dim _ukctrl As FireAlarm_3_Design_TabPage

    Public Sub New()

        InitializeComponent()

    End Sub

    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing

        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        CerficateAcceptanceGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()

    End Sub

    ''' <summary>
    ''' cert goes straight to LoadData, so it must be a FireAlarm3_Design at run time, or the
    ''' conversion throws.
    ''' </summary>
    Public Sub init(ByVal cert As CertificateBase,
                    ByVal ukctrl As FireAlarm_3_Design_TabPage)
        If _isInit Then Return
        _ukctrl = ukctrl
        _cert = cert
        LoadData(cert, ukctrl)

    End Sub

    Public Sub LoadData(ByVal c As FireAlarm3_Design,
                         ByVal ukctrl As FireAlarm_3_Design_TabPage)
        _cert = c
        _ukctrl = ukctrl

        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        CerficateAcceptanceGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)

        MemoEdit_Objectives.Text = c.Objectives
        CheckL1.Checked = c.SystemCategory_L1
        CheckL2.Checked = c.SystemCategory_L2
        CheckL3.Checked = c.SystemCategory_L3
        CheckL4.Checked = c.SystemCategory_L4
        CheckL5.Checked = c.SystemCategory_L5
        CheckP1.Checked = c.SystemCategory_P1
        CheckP2.Checked = c.SystemCategory_P2
        CheckM.Checked = c.SystemCategory_M
        TypeProperty.Text = c.TypePremises
        Age.Text = c.Age
        TextEdit_CombinedSystems.Text = c.SystemCategory_Combined

    End Sub
    Public Sub FillCertificate(ByVal c As FireAlarm3_Design)

        ' The sub-panels save into the certificate they were given in Init, not into c, so c
        ' should be the object last passed to LoadData.
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        CerficateAcceptanceGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()

        c.Objectives = MemoEdit_Objectives.Text
        c.SystemCategory_L1 = CheckL1.Checked
        c.SystemCategory_L2 = CheckL2.Checked
        c.SystemCategory_L3 = CheckL3.Checked
        c.SystemCategory_L4 = CheckL4.Checked
        c.SystemCategory_L5 = CheckL5.Checked
        c.SystemCategory_P1 = CheckP1.Checked
        c.SystemCategory_P2 = CheckP2.Checked
        c.SystemCategory_M = CheckM.Checked
        c.TypePremises = TypeProperty.Text
        c.Age = Age.Text
        c.SystemCategory_Combined = TextEdit_CombinedSystems.Text

    End Sub

    ''' <summary>
    ''' Passes the click on to the parent tab page's add-comment toolbar button; this needs _ukctrl,
    ''' which Close sets to Nothing.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        _ukctrl._parent.ToolStripButtonAddComment.PerformClick()
    End Sub
End Class
