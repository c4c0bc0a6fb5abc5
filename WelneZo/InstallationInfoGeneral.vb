''' <summary>
''' Edits a certificate's installation details: Init copies its address, post code, installation
''' type and extent into the controls and keeps the certificate, Save writes the control values
''' back, and Close drops the reference. Picking an address from the address list fills the address
''' and post code fields and sets the certificate's associated address ID at once, before any Save.
''' </summary>
Public Class InstallationInfoGeneral
    Public _cert As ElectricalOMCommon.CertificateGeneral

    Public Property Title As String
        Set(value As String)
            GroupControlClient.Text = value
        End Set
        Get
            Return GroupControlClient.Text
        End Get
    End Property


    Public Property ExtentText As String
        Set(value As String)
            LabelControl3.Text = value
        End Set
        Get
            Return LabelControl3.Text
        End Get
    End Property

    Public Sub HideInstallationIs()
        RadioGroupInstallation.Visible = False
        LabelControl5.Visible = False
    End Sub

    Public Sub Close()
        _cert = Nothing

    End Sub

    Public Sub Init(ByVal _c As ElectricalOMCommon.CertificateGeneral)
        _cert = _c
        TextEditInstallationAddress.Text = _cert.InstallationAddress
        TextEditInstallationPostCode.Text = _cert.InstallationPostCode
        ' The selected index is the stored installation type, so the radio items must stay in the
        ' order of the type values.
        RadioGroupInstallation.SelectedIndex = _cert.InstallationType
        MemoEditExtend.Text = _cert.Extent
    End Sub
    ''' <summary>
    ''' Writes into _cert, so Init must have run since any Close.
    ''' </summary>
    Public Sub Save()
        _cert.InstallationAddress = TextEditInstallationAddress.Text
        _cert.InstallationPostCode = TextEditInstallationPostCode.Text
        _cert.InstallationType = RadioGroupInstallation.SelectedIndex
        _cert.Extent = MemoEditExtend.Text
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Using activitiesLists As New AddressList
        activitiesLists.ActSelection = True
        If activitiesLists.ShowDialog() = DialogResult.OK Then
            Dim selectedRow As DataSetUKForms.AddressesRow = activitiesLists.GetSelection
            If selectedRow IsNot Nothing Then
                _cert.AssociatedAddressID = selectedRow.ID
                ' Shows the installation name on its own line above the formatted address.
                TextEditInstallationAddress.Text = selectedRow.Installation & vbNewLine & UKForms.GetAddress(selectedRow)
                TextEditInstallationPostCode.Text = selectedRow.PostCode
            End If
        End If
        End Using
    End Sub


End Class
