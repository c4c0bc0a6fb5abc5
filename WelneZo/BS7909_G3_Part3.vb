' Binds the Part 3 fields of an ElectricalOMCommon.BS7909_G3 certificate to the form's controls.
' Init copies certificate values into the controls and then tries to show the saved signature
' image, and Save writes the control values back. _cert is set by Init and cleared by Close, so
' Init must run before Save or a signature click.
Imports System.IO

Public Class BS7909_G3_Part3

    Public _cert As ElectricalOMCommon.BS7909_G3

#Region "Methods"

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(_c As ElectricalOMCommon.BS7909_G3)
        _cert = _c

        txtCompany.Text = _cert.G3_Part3_Company
        ' The Signed text is kept in the picture box's Tag, not in its image, so Save can read it
        ' back with CStr unchanged.
        picSignature.Tag = _cert.G3_Part3_Signed
        txtSRPName.Text = _cert.G3_Part3_Name
        txtOnBehalf.Text = _cert.G3_Part3_Behalf
        DateConfirmation.DateTime = _cert.G3_Part3_Date
        ' The checkbox is set before LoadSavedSignature runs because that method only loads an
        ' image when the box is checked.
        cbUse_Signature.Checked = _cert.G3_Part3_Use_Signature

        LoadSavedSignature()
    End Sub

    Public Sub Save()
        _cert.G3_Part3_Company = txtCompany.Text
        _cert.G3_Part3_Signed = CStr(picSignature.Tag)
        _cert.G3_Part3_Name = txtSRPName.Text
        _cert.G3_Part3_Behalf = txtOnBehalf.Text
        _cert.G3_Part3_Date = DateConfirmation.DateTime
        _cert.G3_Part3_Use_Signature = cbUse_Signature.Checked
    End Sub

#End Region

#Region "Signature Picture Box"

    Private Sub picSignature_Click(sender As Object, e As EventArgs) Handles picSignature.Click
        Using ofd As New OpenFileDialog()
            ofd.Title = "Select Signature Image"
            ofd.Filter = "Image Files (*.png;*.jpg;*.jpeg;*.bmp)|*.png;*.jpg;*.jpeg;*.bmp"
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            If ofd.ShowDialog() = DialogResult.OK Then
                Try
                    If picSignature.Image IsNot Nothing Then
                        ' The old image is disposed before it is replaced, so its GDI resources
                        ' are released now rather than by the garbage collector.
                        picSignature.Image.Dispose()
                        picSignature.Image = Nothing
                    End If

                    Using imgStream As New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(imgStream)
                            ' An image from FromStream needs its stream kept open, so copying it
                            ' into a new Bitmap lets both Using blocks close the file.
                            picSignature.Image = New Bitmap(img)
                        End Using
                    End Using

                    ' The path goes straight onto the certificate rather than waiting for Save,
                    ' and checking the box makes Init reload this file later.
                    _cert.G3_Part3_Use_Signature_File = ofd.FileName

                    cbUse_Signature.Checked = True

                Catch ex As Exception
                    MessageBox.Show("Error loading image: " & ex.Message)
                End Try
            End If
        End Using
    End Sub

    Private Sub LoadSavedSignature()
        Try
            ' Nothing loads when the box is unchecked or the path is blank, and a missing file
            ' only shows a message.
            If cbUse_Signature.Checked AndAlso Not String.IsNullOrWhiteSpace(_cert.G3_Part3_Use_Signature_File) Then
                If File.Exists(_cert.G3_Part3_Use_Signature_File) Then
                    If picSignature.Image IsNot Nothing Then
                        picSignature.Image.Dispose()
                        picSignature.Image = Nothing
                    End If

                    Using imgStream As New FileStream(_cert.G3_Part3_Use_Signature_File, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(imgStream)
                            picSignature.Image = New Bitmap(img)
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

#End Region

End Class
