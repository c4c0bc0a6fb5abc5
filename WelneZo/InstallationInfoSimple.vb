''' <summary>
''' Edits a certificate's installation address and post code. Init copies them into the text boxes,
''' Save writes the boxes back, and Close drops the reference, so Init must run before Save or the
''' button. The button picks an address from a selection list and sets the certificate's associated
''' address ID at once, while the boxes wait for Save.
''' </summary>
Public Class InstallationInfoSimple
    Public _cert As ElectricalOMCommon.CertificateGeneral

    Public Property Title() As String
        Get
            Return GroupControlClient.Text
        End Get
        Set(ByVal value As String)
            GroupControlClient.Text = value
        End Set
    End Property

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(ByVal _c As ElectricalOMCommon.CertificateGeneral)
        _cert = _c

        TextEditInstallationAddress.Text = _cert.InstallationAddress
        TextEditInstallationPostCode.Text = _cert.InstallationPostCode
    End Sub

    Public Sub Save()
        _cert.InstallationAddress = TextEditInstallationAddress.Text
        _cert.InstallationPostCode = TextEditInstallationPostCode.Text
    End Sub

    Private Sub SimpleButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SimpleButton1.Click
        Using f As AddressList = New AddressList
            f.ActSelection = True
            ' A result of 1 is DialogResult.OK. A cancelled dialog or a null selection leaves the
            ' boxes and the ID unchanged.
            If f.ShowDialog() = 1 Then
                Dim d = f.GetSelection
                If d IsNot Nothing Then
                    _cert.AssociatedAddressID = d.ID
                    TextEditInstallationAddress.Text = d.Installation & vbCrLf & UKForms.GetAddress(d)
                    TextEditInstallationPostCode.Text = d.PostCode
                End If
            End If
        End Using
    End Sub
End Class
