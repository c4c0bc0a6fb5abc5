' Edits an emergency lighting certificate's exclude-device-list flag and hosts its device list.
' init binds the certificate and tab page once, then LoadData copies the flag into the check box.
' FillCertificate copies the flag back into a certificate. Close drops the references.
Imports ElectricalOMCommon

Public Class EmergencyLightingControl_4_Large_Page5

    Private _isInit As Boolean = False
    Private _cert As EmergencyLighting4_Large
    Private _items As List(Of InspectedItem)
    Private _ukctrl As EmergencyLighting_4_Large_TabPage

    'unload didn't get called so clear any large objects
    Public Sub Close()
        _cert = Nothing
        _ukctrl = Nothing
        Me.EmergencyLighting_DeviceList2.Close()
    End Sub

    Public Sub init(cert As CertificateBase, ukctrl As EmergencyLighting_4_Large_TabPage)
        ' The _isInit guard turns later init calls into no-ops, so the first certificate passed
        ' stays bound until Close.
        If _isInit = False Then
            _cert = cert
            _ukctrl = ukctrl
            LoadData(cert)
            _isInit = True


            'tab1
            Me.EmergencyLighting_DeviceList2.Init(_cert)

        End If
    End Sub

    Public Sub LoadData(ByVal c As EmergencyLighting4_Large)

        'set the form's cert object 
        Me._cert = c

        'Maintenance
        Me.CheckEdit_ExcludeDeviceList.Checked = c.ExcludeDeviceList

    End Sub

    Public Sub FillCertificate(ByVal c As EmergencyLighting4_Large)

        'Maintenance
        c.ExcludeDeviceList = Me.CheckEdit_ExcludeDeviceList.Checked

        ''tab1
        Me.EmergencyLighting_DeviceList2.GridView1.CloseEditor()


    End Sub

    Public Sub reload()

    End Sub


End Class
