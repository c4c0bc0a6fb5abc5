' Moves the engineer and test-instrument fields of a solar PV verification certificate between the
' form controls and the certificate object. Init keeps the certificate, fills the text boxes, the
' date editor and the use check box, then shows the saved signature image. Save writes the
' controls back to the certificate. Init must run before Save or a signature click, because both
' use the stored certificate. Picking an image writes its path to the certificate straight away,
' not through Save.
Imports System.IO

<Serializable()>
Public Class SolarPV_Engineer_And_Test_Instruments
    Public _cert As ElectricalOMCommon.Solar_PV_System_Verification_Certificate

    Public Sub Close()
        _cert = Nothing
    End Sub

    Public Sub Init(ByVal _c As ElectricalOMCommon.Solar_PV_System_Verification_Certificate)
        _cert = _c

        txtMultifunction.Text = _cert.Multifunction
        txtContinuity.Text = _cert.Continuity
        txtInsulation.Text = _cert.Insulation_Resistance
        txtIrradiance.Text = _cert.Irradiance
        txtRcdTester.Text = _cert.Rcd_tester
        txtTested.Text = _cert.Tested_by
        DateEnginner.DateTime = _cert.Date_ETS
        cbUse.Checked = _cert.Signature_ETS_use

        ' This runs after the check box is filled because LoadSavedSignature reads cbUse.Checked
        ' to decide whether to show an image.
        LoadSavedSignature()
    End Sub

    Public Sub Save()
        _cert.Multifunction = txtMultifunction.Text
        _cert.Continuity = txtContinuity.Text
        _cert.Insulation_Resistance = txtInsulation.Text
        _cert.Irradiance = txtIrradiance.Text
        _cert.Rcd_tester = txtRcdTester.Text
        _cert.Tested_by = txtTested.Text
        _cert.Date_ETS = DateEnginner.DateTime
        _cert.Signature_ETS_use = cbUse.Checked
    End Sub

    Private Sub pbSignature_Click(sender As Object, e As EventArgs) Handles pbSignature.Click
        Using ofd As New OpenFileDialog()
            ofd.Title = "Select Signature Image"
            ofd.Filter = "Image Files (*.png;*.jpg;*.jpeg;*.bmp)|*.png;*.jpg;*.jpeg;*.bmp"
            ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)

            If ofd.ShowDialog() = DialogResult.OK Then
                Try
                    ' The old bitmap is disposed before it is replaced, which frees its GDI
                    ' resources.
                    If pbSignature.Image IsNot Nothing Then
                        pbSignature.Image.Dispose()
                        pbSignature.Image = Nothing
                    End If

                    Using fs As New FileStream(ofd.FileName, FileMode.Open, FileAccess.Read)
                        ' An image made by Image.FromStream needs its stream to stay open, so it
                        ' is copied into a new Bitmap and the file can then be closed without a
                        ' lock.
                        Using img As Image = Image.FromStream(fs)
                            pbSignature.Image = New Bitmap(img)
                        End Using
                    End Using

                    ' If loading throws, these lines are skipped, so the certificate keeps its old
                    ' path while the picture box stays empty.
                    _cert.Signature_ETS_File = ofd.FileName
                    cbUse.Checked = True

                Catch ex As Exception
                    MessageBox.Show("Error loading image: " & ex.Message)
                End Try
            End If
        End Using
    End Sub


    Private Sub LoadSavedSignature()
        Try
            If pbSignature.Image IsNot Nothing Then
                pbSignature.Image.Dispose()
                pbSignature.Image = Nothing
            End If

            ' If use is unticked or the path is blank, the box stays empty with no message; only a
            ' missing file gets a warning.
            If cbUse.Checked AndAlso Not String.IsNullOrWhiteSpace(_cert.Signature_ETS_File) Then
                If File.Exists(_cert.Signature_ETS_File) Then
                    If pbSignature.Image IsNot Nothing Then
                        pbSignature.Image.Dispose()
                        pbSignature.Image = Nothing
                    End If

                    Using fs As New FileStream(_cert.Signature_ETS_File, FileMode.Open, FileAccess.Read)
                        Using img As Image = Image.FromStream(fs)
                            pbSignature.Image = New Bitmap(img)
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
