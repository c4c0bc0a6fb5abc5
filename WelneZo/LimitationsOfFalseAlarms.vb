''' <summary>
''' Connects the false-alarm system limitation fields of a FireAlarm3_Design certificate to this
''' control's check boxes and editors. Init keeps the certificate and copies each field into its
''' control, and Save writes the same fields back from the controls. Save writes through the kept
''' reference, so it needs Init to have run since the last Close. Title reads and sets the group box
''' caption.
''' </summary>
Public Class LimitationsOfFalseAlarms
    Public _cert As ElectricalOMCommon.FireAlarm3_Design

    Public Property Title As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(value As String)
            GroupControlClient.Text = value
        End Set
    End Property

    Sub Close()
        _cert = Nothing
    End Sub

    Sub Init(_c As ElectricalOMCommon.FireAlarm3_Design)
        _cert = _c
        ' Each numbered check box is tied to its field only by this order. Save uses the same
        ' pairing, so editing one list without the other swaps values.
        CheckEdit1.Checked = _c.SystemLimitation_IsManual
        CheckEdit2.Checked = _c.SystemLimitation_IsAutomatic
        CheckEdit3.Checked = _c.SystemLimitation_IsAnalogue
        CheckEdit4.Checked = _c.SystemLimitation_IsMultiSensor
        CheckEdit5.Checked = _c.SystemLimitation_IsTimeRelated
        TextEdit_SystemLimitation_TimeRelatedDetails.Text = _c.SystemLimitation_IsTimeRelated_Details
        CheckEdit6.Checked = _c.SystemLimitation_StaffAlarm
        CheckEdit7.Checked = _c.SystemLimitation_StaffAlarm_General
        CheckEdit8.Checked = _c.SystemLimitation_StaffAlarm_Transmit
        ' The minutes value is passed straight to the editor's Text, with no parsing or range
        ' check here.
        TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Text = _c.SystemLimitation_StaffAlarm_Transmit_Minutes
        CheckEdit9.Checked = _c.SystemLimitation_AppropriateGuidance
        CheckEdit10.Checked = _c.SystemLimitation_OtherMeasures
        MemoEdit_SystemLimitation_OtherMeasuresText.Text = _c.SystemLimitation_OtherMeasures_Text
    End Sub
    Sub Save()
        ' Writes back exactly the fields Init loaded.
        _cert.SystemLimitation_IsManual = CheckEdit1.Checked
        _cert.SystemLimitation_IsAutomatic = CheckEdit2.Checked
        _cert.SystemLimitation_IsAnalogue = CheckEdit3.Checked
        _cert.SystemLimitation_IsMultiSensor = CheckEdit4.Checked
        _cert.SystemLimitation_IsTimeRelated = CheckEdit5.Checked
        _cert.SystemLimitation_IsTimeRelated_Details = TextEdit_SystemLimitation_TimeRelatedDetails.Text
        _cert.SystemLimitation_StaffAlarm = CheckEdit6.Checked
        _cert.SystemLimitation_StaffAlarm_General = CheckEdit7.Checked
        _cert.SystemLimitation_StaffAlarm_Transmit = CheckEdit8.Checked
        _cert.SystemLimitation_StaffAlarm_Transmit_Minutes = TextEdit_SystemLimitation_StaffAlarmTransmitMinutes.Text
        _cert.SystemLimitation_AppropriateGuidance = CheckEdit9.Checked
        _cert.SystemLimitation_OtherMeasures = CheckEdit10.Checked
        _cert.SystemLimitation_OtherMeasures_Text = MemoEdit_SystemLimitation_OtherMeasuresText.Text
    End Sub
End Class
