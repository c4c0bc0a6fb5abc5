' Shows and saves a certificate's recommended actions and hosts its compliance grid. init works
' once per instance: it loads the memo, then hands the certificate's compliance items and the
' certificate to the compliance control. FillCertificate writes the memo text back to the
' certificate.
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_1_Small_Page2
    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting1_Small
    Private _items As List(Of InspectedItem)
    Private _ukctrl As EmergencyLighting_1_Small_TabPage

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

    End Sub
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        EmergencyLightingCompliance1.Close()
    End Sub

    Public Sub init(ByVal cert As CertificateBase, ByVal ukctrl As EmergencyLighting_1_Small_TabPage)

        ' Repeat calls do nothing, so after the first call only LoadData refreshes the memo.
        If Not _isInit Then
            _cert = CType(cert, EmergencyLighting1_Small)
            _ukctrl = ukctrl

            LoadData(cert)

            _isInit = True

            EmergencyLightingCompliance1.init(_cert.ComplianceItems, _cert)
        End If

    End Sub

    Public Sub LoadData(ByVal c As EmergencyLighting1_Small)
        _cert = c
        MemoEdit_ActionRecommended.Text = c.Actions
    End Sub

    Public Sub FillCertificate(ByVal c As EmergencyLighting1_Small)
        c.Actions = MemoEdit_ActionRecommended.Text
        ' Ends any cell edit still open in the compliance grid so the value being typed is not
        ' left pending.
        EmergencyLightingCompliance1.GridView1.CloseEditor()
    End Sub

    Public Sub reload()
    End Sub
End Class
