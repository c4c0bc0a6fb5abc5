' Edits the commissioning part of a solar PV verification certificate. Init copies the
' certificate's fields into the form controls and then shows any stored signature image, and Save
' copies the controls back. The certificate is shared through _cert, so Init must run before Save
' or the signature click handler, and Close only drops that reference. Clicking the signature
' picture lets the user pick an image file, shows a copy of it and writes its path straight onto
' the certificate.
Imports System.IO

Public Class Solar_PV_Design_Construction_Commisioning
    Public _cert As ElectricalOMCommon.Solar_PV_System_Verification_Certificate
    Public Sub Close()
        ' After this, Save and the picture click both need a fresh Init, since each reads _cert.
        _cert = Nothing
    End Sub

    Public Sub Init(_c As ElectricalOMCommon.Solar_PV_System_Verification_Certificate)
        _cert = _c
        txtTrading.Text = _cert.Trading_Title_C
        txtAddress.Text = _cert.Address_Design_C
        txtTown.Text = _cert.Town_C
        txtCountry.Text = _cert.Country_C
        txtPostCode.Text = _cert.Postcode_C
        txtTelephone.Text = _cert.Telephone_no_C
        txtMobile.Text = _cert.Mobile_Number_C
        txtEnrolment.Text = _cert.Enrolment_no_C
        txtCompEmail.Text = _cert.Company_email_C
        txtWebsite.Text = _cert.Website_C
        txtNameC.Text = _cert.Name_C
        DateCommisioned.DateTime = _cert.Date_C
        ' cbUse must be set before LoadSavedSignature runs, because that method only loads the
        ' image when the box is ticked.
        cbUse.Checked = _cert.Signature_Commissioning_use

        LoadSavedSignature()

    End Sub
    Public Sub Save()
        _cert.Trading_Title_C = txtTrading.Text
        _cert.Address_Design_C = txtAddress.Text
        _cert.Town_C = txtTown.Text
        _cert.Country_C = txtCountry.Text
        _cert.Postcode_C = txtPostCode.Text
        _cert.Telephone_no_C = txtTelephone.Text
        _cert.Mobile_Number_C = txtMobile.Text
        _cert.Enrolment_no_C = txtEnrolment.Text
        _cert.Company_email_C = txtCompEmail.Text
        _cert.Website_C = txtWebsite.Text
        _cert.Name_C = txtNameC.Text
        _cert.Date_C = DateCommisioned.DateTime
        ' The signature file path is not copied here; the picture click writes it to the
        ' certificate directly.
        _cert.Signature_Commissioning_use = cbUse.Checked
    End Sub

    Private Sub picSignatureInspection_Click(sender As Object, e As EventArgs) Handles picSignatureInspection.Click
        Using ofd As New OpenFileDialog()
            ofd.Title = "Select Signature Image"
            ofd.Filter = "Image Files (*.png;*.jpg;*.jpeg;*.bmp)|*.png;*.jpg;*.jpeg;*.bmp"
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            If ofd.ShowDialog() = DialogResult.OK Then
                Try
                    ' Clear existing image if present
                    If picSignatureInspection.Image IsNot Nothing Then
                        ' The old image is disposed before it is replaced, so its resources are
                        ' released.
                        picSignatureInspection.Image.Dispose()
                        picSignatureInspection.Image = Nothing
                    End If

                    ' Load and display the selected image
                    Using fs As New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            ' Copying into a new Bitmap lets the file stream and the decoded image
                            ' close, which leaves the file unlocked.
                            picSignatureInspection.Image = New Bitmap(img)
                        End Using
                    End Using

                    ' Store the file path in the certificate object
                    _cert.Signature_Commissioning_File = ofd.FileName
                    ' Ticking cbUse marks the new signature for use, and Save stores that flag.
                    cbUse.Checked = True

                Catch ex As Exception
                    ' The previous image was already cleared, so a failed load leaves the picture
                    ' empty.
                    MessageBox.Show("Error loading image: " & ex.Message)
                End Try
            End If
        End Using
    End Sub

    Private Sub LoadSavedSignature()
        Try
            ' A blank path or an unticked box skips loading silently, while a missing file gets a
            ' message instead of an exception.
            If cbUse.Checked AndAlso Not String.IsNullOrWhiteSpace(_cert.Signature_Commissioning_File) Then
                If File.Exists(_cert.Signature_Commissioning_File) Then
                    ' Clear existing image if already loaded
                    If picSignatureInspection.Image IsNot Nothing Then
                        picSignatureInspection.Image.Dispose()
                        picSignatureInspection.Image = Nothing
                    End If

                    ' Load the image from file path into the PictureBox
                    Using fs As New FileStream(_cert.Signature_Commissioning_File, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            picSignatureInspection.Image = New Bitmap(img)
                        End Using
                    End Using
                Else
                    MessageBox.Show("Saved signature image file was not found.")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Error loading saved signature: " & ex.Message)
        End Try
    End Sub
End Class
