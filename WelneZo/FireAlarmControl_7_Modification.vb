' Binds a fire alarm modification certificate to this form. Init loads it into five sub-controls
' and three of the form's own fields, and FillCertificate reads them back. Init loads only once,
' guarded by _isInit, until Close clears the flag, drops both references and closes each
' sub-control.
Option Explicit On
Public Class FireAlarmControl_7_Modification
    Private _isInit As Boolean = False
    Private _cert As ElectricalOMCommon.FireAlarm7_Modification
    Private _ukctrl As FireAlarm_7_Modification_TabPage


    Public Sub Close()
        _isInit = False
        _ukctrl = Nothing
        _cert = Nothing
        Me.ClientInfoGeneral1.Close()
        Me.InstallationInfoWithExtent1.Close()
        Me.RelatedReferenceDocumentsGeneral1.Close()
        Me.CerficateAcceptanceGeneral1.Close()
        Me.ElectricalContractorDetailsGeneral1.Close()

    End Sub

    Public Sub init(cert As ElectricalOMCommon.CertificateBase, ukctrl As FireAlarm_7_Modification_TabPage)
        ' Repeated calls are ignored until Close runs, so a different certificate passed here is
        ' not shown; LoadData rebinds without this guard.
        If _isInit = False Then
            _ukctrl = ukctrl
            ' DirectCast throws if cert is another certificate type, leaving _ukctrl set but
            ' _isInit still False.
            _cert = DirectCast(cert, ElectricalOMCommon.FireAlarm7_Modification)
            LoadData(DirectCast(cert, ElectricalOMCommon.FireAlarm7_Modification), ukctrl)
            _isInit = True
        End If
    End Sub

    Public Sub LoadData(c As ElectricalOMCommon.FireAlarm7_Modification, ukctrl As FireAlarm_7_Modification_TabPage)

        _cert = c
        _ukctrl = ukctrl

        ' Appended rather than assigned, so the designer text stays; the line is added only once.
        If InStr(Me.CerficateAcceptanceGeneral1.AcceptanceDetails, "Variatons from the recommendations of 46.4 of BS 5839-1:2017:") = 0 Then
            Me.CerficateAcceptanceGeneral1.AcceptanceDetails += Environment.NewLine + "Variatons from the recommendations of 46.4 of BS 5839-1:2017:"
        End If

        Me.ClientInfoGeneral1.Init(c)
        Me.InstallationInfoWithExtent1.Init(c)
        Me.RelatedReferenceDocumentsGeneral1.Init(c)
        Me.CerficateAcceptanceGeneral1.Init(c)
        Me.ElectricalContractorDetailsGeneral1.Init(c)

        ' _cert was just set to c, so these read the argument.
        Me.CheckEdit_Tested.Checked = _cert.System_Tested
        Me.CheckEdit_Updated.Checked = _cert.System_Updated
        Me.MemoEdit_Details.Text = _cert.Details

    End Sub

    ''' <summary>
    ''' Writes into c rather than _cert, after each sub-control's Save.
    ''' </summary>
    Public Sub FillCertificate(c As ElectricalOMCommon.FireAlarm7_Modification)


        Me.ClientInfoGeneral1.Save()
        Me.InstallationInfoWithExtent1.Save()
        Me.RelatedReferenceDocumentsGeneral1.Save()
        Me.CerficateAcceptanceGeneral1.Save()
        Me.ElectricalContractorDetailsGeneral1.Save()

        c.System_Tested = Me.CheckEdit_Tested.Checked
        c.System_Updated = Me.CheckEdit_Updated.Checked
        c.Details = Me.MemoEdit_Details.Text

    End Sub

End Class
