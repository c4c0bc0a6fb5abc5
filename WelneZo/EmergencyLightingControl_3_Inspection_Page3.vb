' Binds two check boxes to the certificate's ExcludeDeviceList and InspectionOutcome flags and
' hosts a device list for the same certificate. init runs only once: it loads the flags, then
' hands the certificate to the device list. FillCertificate writes the flags back, and Close drops
' the held references.
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_3_Inspection_Page3

    Private _isInit As Boolean = False

    Private _cert As EmergencyLighting3_Inspection
    Private _items As List(Of InspectedItem)

    Private _ukctrl As EmergencyLighting_3_Inspection_TabPage

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub Close()
        _cert = Nothing
        _items = Nothing
        _ukctrl = Nothing
        EmergencyLighting_DeviceList2.Close()
    End Sub

    Public Sub init(ByVal cert As CertificateBase, ByVal ukctrl As EmergencyLighting_3_Inspection_TabPage)

        ' Later init calls do nothing, so a different certificate passed then is ignored; call
        ' LoadData to rebind the flags.
        If Not _isInit Then
            _cert = CType(cert, EmergencyLighting3_Inspection)
            _ukctrl = ukctrl
            LoadData(CType(cert, EmergencyLighting3_Inspection))
            _isInit = True

            EmergencyLighting_DeviceList2.Init(_cert)
        End If

    End Sub

    Public Sub LoadData(ByVal c As EmergencyLighting3_Inspection)
        _cert = c

        CheckEdit_ExcludeDeviceList.Checked = c.ExcludeDeviceList
        CheckEdit_IncludeOutcome.Checked = c.InspectionOutcome

    End Sub

    Public Sub FillCertificate(ByVal c As EmergencyLighting3_Inspection)
        ' Commits any cell edit still open in the grid before the certificate is filled.
        EmergencyLighting_DeviceList2.GridView1.CloseEditor()

        c.ExcludeDeviceList = CheckEdit_ExcludeDeviceList.Checked
        c.InspectionOutcome = CheckEdit_IncludeOutcome.Checked
    End Sub

    Public Sub reload()

    End Sub

    Private Sub CheckEdit_IncludeOutcome_CheckedChanged(sender As Object, e As EventArgs) Handles CheckEdit_IncludeOutcome.CheckedChanged
        ' Shows or hides the device list's inspection items to match the outcome box.
        EmergencyLighting_DeviceList2.VisibilityOfInspectionItems(CheckEdit_IncludeOutcome.Checked)
    End Sub
End Class
