' Binds one page of a fire alarm inspection certificate to its editor controls: LoadData copies
' condition, dates, defect flags, false-alarm figures and next inspection into the controls, and
' FillCertificate writes them back. The certificate and tab page are kept so the button can reach
' the parent toolbar.
Imports ElectricalOMCommon

Public Class FireAlarmControl_5_Inspection_Page3

    Private _isInit As Boolean = False
    Private _cert As FireAlarm5_Inspection
    Private _ukctrl As FireAlarm_5_Inspection_TabPage

    Public Sub Close()
        _ukctrl = Nothing
        _cert = Nothing
        RelatedReferenceDocumentsGeneral1.Close()
    End Sub

    Public Sub init(cert As CertificateBase, ukctrl As FireAlarm_5_Inspection_TabPage)

        If _isInit = False Then
            _ukctrl = ukctrl
            ' CType throws InvalidCastException if the certificate is not a FireAlarm5_Inspection.
            _cert = CType(cert, FireAlarm5_Inspection)
            LoadData(CType(cert, FireAlarm5_Inspection), ukctrl)
        End If

    End Sub

    Public Sub LoadData(c As FireAlarm5_Inspection, ukctrl As FireAlarm_5_Inspection_TabPage)
        _cert = c
        _ukctrl = ukctrl

        MemoEdit_GeneralCondition.Text = c.GeneralCondition
        TextEdit_InspectionDates.Text = c.InspectionDates
        CheckEdit_OutstandingDefects.Checked = c.OutstandingDefects
        CheckEdit_RelevantDetails.Checked = c.RelevantDetails
        ComboBoxEdit_FalseAlarms.Text = c.FalseAlarms
        ComboBoxEdit_FalseAlarmsPerAnnum.Text = c.FalseAlarmsPerAnnum
        I_NextInspection.Text = c.NextInspection

        RelatedReferenceDocumentsGeneral1.Init(c)
    End Sub


    Public Sub FillCertificate(c As FireAlarm5_Inspection)

        c.GeneralCondition = MemoEdit_GeneralCondition.Text
        c.InspectionDates = TextEdit_InspectionDates.Text
        c.OutstandingDefects = CheckEdit_OutstandingDefects.Checked
        c.RelevantDetails = CheckEdit_RelevantDetails.Checked
        c.FalseAlarms = ComboBoxEdit_FalseAlarms.Text
        c.FalseAlarmsPerAnnum = ComboBoxEdit_FalseAlarmsPerAnnum.Text
        c.NextInspection = I_NextInspection.Text

        ' Related documents are saved through the editor bound in LoadData rather than copied from
        ' controls like the fields above.
        RelatedReferenceDocumentsGeneral1.Save()

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs)
        ' Reuses the parent's add-comment toolbar action; _ukctrl must already be set by init or
        ' LoadData.
        _ukctrl._parent.ToolStripButtonAddComment.PerformClick()
    End Sub

End Class
