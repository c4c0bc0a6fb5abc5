' Binds an EmergencyLighting3_Inspection certificate to this inspection page. LoadData copies its
' declaration, operation, instrument and exclusion fields into the editors, and FillCertificate
' writes the editor values back the same way. init must run first: it stores the certificate,
' loads it and passes its ComplianceItems to the embedded compliance control, which Close also
' closes.
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_3_Inspection_Page2
    ''' <summary>
    ''' Makes init a one-time step, so later calls keep the first certificate and do not reload the
    ''' editors.
    ''' </summary>
    Dim _isInit As Boolean = False
    Dim _cert As EmergencyLighting3_Inspection
    Dim _items As List(Of InspectedItem)
    Dim _ukctrl As EmergencyLighting_3_Inspection_TabPage

    ''' <summary>
    ''' Releases the certificate and tab page references and closes the compliance child. A later
    ''' init call still does nothing, because _isInit stays True.
    ''' </summary>
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        EmergencyLightingControl_3_Compliance1.Close()
    End Sub

    ''' <summary>
    ''' The CertificateBase argument is converted implicitly to EmergencyLighting3_Inspection when
    ''' it is passed to LoadData, so any other certificate type fails at that call.
    ''' </summary>
    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_3_Inspection_TabPage)
        If _isInit = False Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True
            EmergencyLightingControl_3_Compliance1.init(_cert.ComplianceItems, _cert)
        End If
    End Sub

    Public Sub LoadData(c As EmergencyLighting3_Inspection)
        _cert = c
        ComboBoxDeclaration.Text = c.Declaration

        CheckExcludeTestInstruments.Checked = c.ExcludeTestInstruments

        ComboBoxEdit_Type1.Text = c.OperationType1
        ComboBoxEdit_Type2.Text = c.OperationType2
        ComboBoxEdit_Mode1.Text = c.OperationMode1
        ComboBoxEdit_Mode2.Text = c.OperationMode2
        ComboBoxEdit_Facilities1.Text = c.OperationFacilities1
        ComboBoxEdit_Facilities2.Text = c.OperationFacilities2
        ComboBoxEdit_Duration1.Text = c.OperationDuration1
        ComboBoxEdit_Duration2.Text = c.OperationDuration2

        TextEdit_Model1.Text = c.InstrumentModel1
        TextEdit_Model2.Text = c.InstrumentModel2
        TextEdit_Serial1.Text = c.InstrumentSerial1
        TextEdit_Serial2.Text = c.InstrumentSerial2

    End Sub

    Public Sub FillCertificate(c As EmergencyLighting3_Inspection)
        ' Commits any grid cell still being edited, so its value reaches the compliance items
        ' before the caller uses the certificate.
        EmergencyLightingControl_3_Compliance1.GridView1.CloseEditor()

        c.OperationType1 = ComboBoxEdit_Type1.Text
        c.OperationType2 = ComboBoxEdit_Type2.Text
        c.OperationMode1 = ComboBoxEdit_Mode1.Text
        c.OperationMode2 = ComboBoxEdit_Mode2.Text
        c.OperationFacilities1 = ComboBoxEdit_Facilities1.Text
        c.OperationFacilities2 = ComboBoxEdit_Facilities2.Text
        c.OperationDuration1 = ComboBoxEdit_Duration1.Text
        c.OperationDuration2 = ComboBoxEdit_Duration2.Text

        c.InstrumentModel1 = TextEdit_Model1.Text
        c.InstrumentModel2 = TextEdit_Model2.Text
        c.InstrumentSerial1 = TextEdit_Serial1.Text
        c.InstrumentSerial2 = TextEdit_Serial2.Text

        c.ExcludeTestInstruments = CheckExcludeTestInstruments.Checked

        c.Declaration = ComboBoxDeclaration.Text
    End Sub

    Public Sub reload()

    End Sub

End Class
