' Binds a fire alarm acceptance certificate to this form and writes the edits back to it. init
' runs LoadData only once, until Close resets the guard. LoadData hands the certificate to five
' section sub-controls, then fills eleven check boxes and a memo from its Acc fields.
' FillCertificate reverses this by telling the sub-controls to save and copying the boxes back.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Public Class FireAlarmControl_1_Acceptance
    ''' <summary>
    ''' Set only by init and cleared by Close, so init loads data once per open and close cycle.
    ''' </summary>
    Private _isInit As Boolean = False
    Private _cert As FireAlarm1_Acceptance
    Private _ukctrl As FireAlarm_1_Acceptance_TabPage

    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        _isInit = False
        ClientInfoGeneral1.Close()
        InstallationInfoGeneral1.Close()
        RelatedReferenceDocumentsGeneral1.Close()
        CerficateAcceptanceGeneral1.Close()
        ElectricalContractorDetailsGeneral1.Close()
    End Sub


    Public Sub init(cert As CertificateBase, ukctrl As FireAlarm_1_Acceptance_TabPage)
        ' A repeat call before Close is ignored, even with a different certificate; calling
        ' LoadData directly rebinds instead.
        If _isInit Then
            Return
        End If
        _ukctrl = ukctrl
        ' CType throws InvalidCastException if cert is not a FireAlarm1_Acceptance.
        _cert = CType(cert, FireAlarm1_Acceptance)
        LoadData(CType(cert, FireAlarm1_Acceptance), ukctrl)
        _isInit = True
    End Sub

    Public Sub LoadData(c As FireAlarm1_Acceptance, ukctrl As FireAlarm_1_Acceptance_TabPage)
        _cert = c
        _ukctrl = ukctrl

        ClientInfoGeneral1.Init(c)
        InstallationInfoGeneral1.Init(c)
        RelatedReferenceDocumentsGeneral1.Init(c)
        CerficateAcceptanceGeneral1.Init(c)
        ElectricalContractorDetailsGeneral1.Init(c)

        ' Each CheckEdit number pairs with an Acc field, and FillCertificate repeats the same
        ' pairing, so a change to one list must be made in the other.
        CheckEdit1.Checked = TickOrXSymbolToBool(c.Acc_1_satisfactory)
        CheckEdit2.Checked = TickOrXSymbolToBool(c.Acc_2_capable)
        CheckEdit3.Checked = TickOrXSymbolToBool(c.Acc_3_operates)
        CheckEdit4.Checked = TickOrXSymbolToBool(c.Acc_4_zone_plan)

        CheckEdit5.Checked = TickOrXSymbolToBool(c.Acc_5_drawings)
        CheckEdit6.Checked = TickOrXSymbolToBool(c.Acc_6_instructions)
        CheckEdit7.Checked = TickOrXSymbolToBool(c.Acc_7_certificates_of_design)
        CheckEdit8.Checked = TickOrXSymbolToBool(c.Acc_8_log)
        CheckEdit9.Checked = TickOrXSymbolToBool(c.Acc_9_EIC)
        CheckEdit10.Checked = TickOrXSymbolToBool(c.Acc_10_instructed)
        CheckEdit11.Checked = TickOrXSymbolToBool(c.Acc_11_witnessed)

        MemoEditWork.Text = c.Acc_12_work
    End Sub

    Public Sub FillCertificate(c As FireAlarm1_Acceptance)
        ' Save takes no argument, so each sub-control writes to the certificate it was given in
        ' Init, not to c.
        ClientInfoGeneral1.Save()
        InstallationInfoGeneral1.Save()
        RelatedReferenceDocumentsGeneral1.Save()
        CerficateAcceptanceGeneral1.Save()
        ElectricalContractorDetailsGeneral1.Save()

        ' Checked states are stored back as tick or X symbols, mirroring TickOrXSymbolToBool in
        ' LoadData.
        c.Acc_1_satisfactory = BoolToTickOrXSymbol(CheckEdit1.Checked)
        c.Acc_2_capable = BoolToTickOrXSymbol(CheckEdit2.Checked)
        c.Acc_3_operates = BoolToTickOrXSymbol(CheckEdit3.Checked)
        c.Acc_4_zone_plan = BoolToTickOrXSymbol(CheckEdit4.Checked)
        c.Acc_5_drawings = BoolToTickOrXSymbol(CheckEdit5.Checked)
        c.Acc_6_instructions = BoolToTickOrXSymbol(CheckEdit6.Checked)
        c.Acc_7_certificates_of_design = BoolToTickOrXSymbol(CheckEdit7.Checked)
        c.Acc_8_log = BoolToTickOrXSymbol(CheckEdit8.Checked)
        c.Acc_9_EIC = BoolToTickOrXSymbol(CheckEdit9.Checked)
        c.Acc_10_instructed = BoolToTickOrXSymbol(CheckEdit10.Checked)
        c.Acc_11_witnessed = BoolToTickOrXSymbol(CheckEdit11.Checked)
        c.Acc_12_work = MemoEditWork.Text
    End Sub


End Class
