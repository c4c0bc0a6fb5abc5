Imports System.IO

Public Class BS7909_6kVA_Part3

    ''' <summary>
    ''' Certificate being edited; Init must run before Save or the picture click handler, since both
    ''' read or write through it, and Close sets it back to Nothing.
    ''' </summary>
    Public _cert As ElectricalOMCommon.BS7909_6kVA

    Public Sub Close()
        _cert = Nothing
    End Sub
    ''' <summary>
    ''' The checkbox is filled before LoadSavedSignature runs, because that method decides whether
    ''' to load the image from cbUse_Signature.Checked.
    ''' </summary>
    Public Sub Init(_c As ElectricalOMCommon.BS7909_6kVA)

        _cert = _c

        txtName.Text = _cert.Name
        txtOnBehlf.Text = _cert.For_And_Behalf_Of
        txtResponsibility.Text = _cert.Responsibility
        DateDeclaration.DateTime = _cert.kVA_Part3_Date
        cbUse_Signature.Checked = _cert.Use_Signature
        LoadSavedSignature()
    End Sub

    ''' <summary>
    ''' Use_Signature_File is not written here; the picture click handler sets it on the certificate
    ''' as soon as an image loads.
    ''' </summary>
    Public Sub Save()

        _cert.Name = txtName.Text
        _cert.For_And_Behalf_Of = txtOnBehlf.Text
        _cert.Responsibility = txtResponsibility.Text
        _cert.kVA_Part3_Date = DateDeclaration.DateTime
        _cert.Use_Signature = cbUse_Signature.Checked
    End Sub

    Private Sub picSignature_Click(sender As System.Object, e As System.EventArgs) Handles picSignature.Click
        Using dialog As New OpenFileDialog()
            dialog.Title = "Select Signature Image"
            dialog.Filter = "Image Files (*.png;*.jpg;*.jpeg;*.bmp)|*.png;*.jpg;*.jpeg;*.bmp"
            dialog.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            If dialog.ShowDialog() = DialogResult.OK Then
                Try
                    ' The old bitmap is disposed before it is replaced so its GDI resources are
                    ' freed at once.
                    If picSignature.Image IsNot Nothing Then
                        picSignature.Image.Dispose()
                        picSignature.Image = Nothing
                    End If

                    Using fs As New FileStream(dialog.FileName, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            ' Image.FromStream needs its stream open for as long as the image
                            ' lives, so a copy into a new Bitmap lets both Using blocks close the
                            ' stream and release the file.
                            picSignature.Image = New Bitmap(img)
                        End Using
                    End Using

                    _cert.Use_Signature_File = dialog.FileName
                    ' Picking an image also ticks the checkbox, so Save then stores Use_Signature
                    ' as True.
                    cbUse_Signature.Checked = True

                Catch ex As Exception
                    MessageBox.Show("Error loading image: " & ex.Message)
                End Try
            End If
        End Using
    End Sub

    Private Sub LoadSavedSignature()
        Try
            ' A blank path or an unchecked box leaves the picture as it is; a path to a missing
            ' file only shows a message.
            If cbUse_Signature.Checked AndAlso Not String.IsNullOrWhiteSpace(_cert.Use_Signature_File) Then
                If IO.File.Exists(_cert.Use_Signature_File) Then
                    If picSignature.Image IsNot Nothing Then
                        picSignature.Image.Dispose()
                        picSignature.Image = Nothing
                    End If

                    Using fs As New IO.FileStream(_cert.Use_Signature_File, IO.FileMode.Open, IO.FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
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

End Class
