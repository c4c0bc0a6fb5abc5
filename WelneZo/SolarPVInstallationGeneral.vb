''' <summary>
''' Keeps a solar PV verification certificate in step with this form's text boxes and check boxes.
''' Init stores the certificate and copies its values into the controls. Save writes the edited
''' control values back onto the stored certificate, and Close clears the reference. Init must run
''' before Save or the address button, since both use the stored certificate.
''' </summary>
Public Class SolarPVInstallationGeneral
    Public _cert As ElectricalOMCommon.Solar_PV_System_Verification_Certificate

    Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(ByVal _c As ElectricalOMCommon.Solar_PV_System_Verification_Certificate)
        ' Save and the address picker both write through this stored reference.
        _cert = _c
        TextEditInstallationAddress.Text = _cert.InstallationAddress
        TextEditInstallationPostCode.Text = _cert.InstallationPostCode

        TextBoxCircuitsTest.Text = _cert.Circuits_Tested
        TextBoxInstallationDet.Text = _cert.Installation_Details
        TextBoxRatedPower.Text = _cert.Rated_Power
        TextBoxLocation.Text = _cert.LocationPV
        TextBoxPerformance.Text = _cert.Performance
        CheckBoxInitialVer.Checked = _cert.Initial_Verification
        CheckBoxPeriodicVer.Checked = _cert.Periodic_Verification
    End Sub

    Public Sub Save()
        _cert.InstallationAddress = TextEditInstallationAddress.Text
        _cert.InstallationPostCode = TextEditInstallationPostCode.Text

        _cert.Circuits_Tested = TextBoxCircuitsTest.Text
        _cert.Installation_Details = TextBoxInstallationDet.Text
        _cert.Rated_Power = TextBoxRatedPower.Text
        _cert.Performance = TextBoxPerformance.Text
        _cert.LocationPV = TextBoxLocation.Text
        _cert.Initial_Verification = CheckBoxInitialVer.Checked
        _cert.Periodic_Verification = CheckBoxPeriodicVer.Checked
    End Sub

    Private Sub SimpleButton1_Click(sender As Object, e As EventArgs) Handles SimpleButton1.Click
        Using give As New AddressList
        give.ActSelection = True
        If give.ShowDialog() = DialogResult.OK Then
            Dim row As DataSetUKForms.AddressesRow = give.GetSelection
            If row IsNot Nothing Then
                ' The linked address ID changes only after OK with a non-null selection, and it
                ' changes at once, but the displayed address text reaches the certificate only
                ' when Save runs.
                _cert.AssociatedAddressID = row.ID
                TextEditInstallationAddress.Text = row.Installation & Environment.NewLine & UKForms.GetAddress(row)
                TextEditInstallationPostCode.Text = row.PostCode
            End If
        End If
        End Using
    End Sub
End Class
