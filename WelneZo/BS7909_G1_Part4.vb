' Edits the part-4 declaration fields of a BS7909_G1 certificate and shows its signature image.
' Init copies the certificate's values into the controls and then loads the stored signature. Save
' copies the values back, and Close drops the certificate reference. Init must run before Save or
' a picture click, because both use _cert.
Imports System.IO
Imports ElectricalOMCommon
Imports UKFormsShares

Public Class BS7909_G1_Part4
    Public _cert As ElectricalOMCommon.BS7909_G1

    Public Sub Close()
        _cert = Nothing
    End Sub
    Public Sub Init(_c As BS7909_G1)
        _cert = _c
        txtCompany.Text = _cert.G1_Part4_Company
        cbUse_Signature.Checked = _cert.BS7909_G1_Sign_Use
        txtName.Text = _cert.G1_Part4_Name
        txtOnBehalf.Text = _cert.G1_Part4_Behelf
        txtRensponsibility.Text = _cert.G1_Part4_Responsibility
        DateG1Declaration.DateTime = _cert.G1_Part4_Date
        ' Runs after the checkbox is set, because it reads cbUse_Signature.Checked to decide
        ' whether to load anything.
        LoadSavedSignature()
    End Sub
    Public Sub Save()
        _cert.G1_Part4_Company = txtCompany.Text
        _cert.BS7909_G1_Sign_Use = cbUse_Signature.Checked
        _cert.G1_Part4_Name = txtName.Text
        _cert.G1_Part4_Behelf = txtOnBehalf.Text
        _cert.G1_Part4_Responsibility = txtRensponsibility.Text
        _cert.G1_Part4_Date = DateG1Declaration.DateTime
    End Sub
    Private Sub picSigned_Click(sender As Object, e As EventArgs) Handles picSigned.Click
        Using ofd As New OpenFileDialog()
            ofd.Title = "Select Signature Image"
            ofd.Filter = "Image Files (*.png;*.jpg;*.jpeg;*.bmp)|*.png;*.jpg;*.jpeg;*.bmp"
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            If ofd.ShowDialog() = DialogResult.OK Then
                Try
                    ' Disposes the previous image first so its resources are freed before it is
                    ' replaced.
                    If picSigned.Image IsNot Nothing Then
                        picSigned.Image.Dispose()
                        picSigned.Image = Nothing
                    End If

                    Using fs As New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            ' Copying into a new Bitmap lets both Using blocks close the stream
                            ' and file, which an image from Image.FromStream would otherwise still
                            ' need.
                            picSigned.Image = New Bitmap(img)
                        End Using
                    End Using

                    ' Only the path is stored, and it is written to the certificate at once,
                    ' without waiting for Save.
                    Me._cert.BS7909_G1_Sign_File = ofd.FileName
                    cbUse_Signature.Checked = True
                Catch ex As Exception
                    MessageBox.Show("Error loading image: " & ex.Message)
                End Try
            End If
        End Using
    End Sub

    Private Sub LoadSavedSignature()
        Try
            ' Loads nothing and shows no message when signatures are off or no path is stored; a
            ' stored path to a missing file shows a message instead.
            If cbUse_Signature.Checked AndAlso Not String.IsNullOrWhiteSpace(Me._cert.BS7909_G1_Sign_File) Then
                If File.Exists(Me._cert.BS7909_G1_Sign_File) Then
                    If picSigned.Image IsNot Nothing Then
                        picSigned.Image.Dispose()
                        picSigned.Image = Nothing
                    End If

                    Using fs As New FileStream(Me._cert.BS7909_G1_Sign_File, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            picSigned.Image = New Bitmap(img)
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
