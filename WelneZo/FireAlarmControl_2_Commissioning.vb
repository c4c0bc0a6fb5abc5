' Shows a fire alarm commissioning certificate in a form and writes edits back to it. init loads
' the certificate once through LoadData, which hands it to five shared section controls and copies
' its acceptance ticks and text fields into the form's editors. FillCertificate copies the editors
' back. Close drops the held references and clears the loaded flag, so a later init loads again.
Imports ElectricalOMCommon
Public Class FireAlarmControl_2_Commissioning
    Private _cert As FireAlarm2_Commissioning
    Private _ukctrl As FireAlarm_2_Commissioning_TabPage
    ''' <summary>
    ''' Set by init after the first load and cleared by Close; while it is True, further init calls
    ''' do nothing.
    ''' </summary>
    Private _isInit As Boolean = False
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Close form and release all resources
    ''' </summary>
    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        _isInit = False
        Me.ClientInfoGeneral1.Close()
        Me.InstallationInfoGeneral1.Close()
        Me.RelatedReferenceDocumentsGeneral1.Close()
        Me.CerficateAcceptanceGeneral1.Close()
        Me.ElectricalContractorDetailsGeneral1.Close()
    End Sub


    ''' <summary>
    ''' Initialise overview control with data
    ''' </summary>
    Public Sub init(ByVal cert As CertificateBase, ByVal ukctrl As FireAlarm_2_Commissioning_TabPage)


        ' A second init with another certificate is ignored until Close runs. cert goes to a
        ' FireAlarm2_Commissioning parameter, so it must be that type at runtime.
        If Not _isInit Then
            _ukctrl = ukctrl
            _cert = cert
            LoadData(cert, ukctrl)
            _isInit = True
        End If

    End Sub

    Public Sub LoadData(ByVal c As FireAlarm2_Commissioning, ByVal ukctrl As FireAlarm_2_Commissioning_TabPage)
        _cert = c
        _ukctrl = ukctrl
        Me.ClientInfoGeneral1.Init(c)
        Me.InstallationInfoGeneral1.Init(c)
        Me.RelatedReferenceDocumentsGeneral1.Init(c)
        Me.CerficateAcceptanceGeneral1.Init(c)
        Me.ElectricalContractorDetailsGeneral1.Init(c)

        ' Each acceptance item is stored as a tick or X symbol and shown as a checkbox, converted
        ' both ways by Functions.
        Me.CheckEdit1.Checked = Functions.TickOrXSymbolToBool(c.Acc_1_satisfactory)
        Me.CheckEdit2.Checked = Functions.TickOrXSymbolToBool(c.Acc_2_capable)
        Me.CheckEdit3.Checked = Functions.TickOrXSymbolToBool(c.Acc_3_operates)
        Me.CheckEdit4.Checked = Functions.TickOrXSymbolToBool(c.Acc_4_zone_plan)
        Me.CheckEdit5.Checked = Functions.TickOrXSymbolToBool(c.Acc_5_drawings)
        Me.Specs_by.Text = c.Specs_by
        Me.work_completed.Text = c.work_completed
        Me.next_visit.Text = c.next_visit
        Me.weeks.Text = c.weeks


    End Sub

    Public Sub FillCertificate(ByVal c As FireAlarm2_Commissioning)
        ' These Save calls take no argument, so the section controls never receive c; only the
        ' fields below are written to it.
        Me.ClientInfoGeneral1.Save()
        Me.InstallationInfoGeneral1.Save()
        Me.RelatedReferenceDocumentsGeneral1.Save()
        Me.CerficateAcceptanceGeneral1.Save()
        Me.ElectricalContractorDetailsGeneral1.Save()

        c.Acc_1_satisfactory = Functions.BoolToTickOrXSymbol(Me.CheckEdit1.Checked)
        c.Acc_2_capable = Functions.BoolToTickOrXSymbol(Me.CheckEdit2.Checked)
        c.Acc_3_operates = Functions.BoolToTickOrXSymbol(Me.CheckEdit3.Checked)
        c.Specs_by = Me.Specs_by.Text
        c.Acc_4_zone_plan = Functions.BoolToTickOrXSymbol(Me.CheckEdit4.Checked)
        c.Acc_5_drawings = Functions.BoolToTickOrXSymbol(Me.CheckEdit5.Checked)
        c.work_completed = Me.work_completed.Text
        c.next_visit = Me.next_visit.Text
        c.weeks = Me.weeks.Text
    End Sub

End Class
