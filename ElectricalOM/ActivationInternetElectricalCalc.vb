Imports ElectricalOMCommon

''' <summary>
''' Activation of an ElectricalCalc licence through the licence server: the serial number is sent
''' with this machine's fingerprint, and a licence string of ten '#'-separated fields (starting
''' "OK") that the server sends back is stored, after which the program restarts. With
''' FromAutoDeactivate the dialog instead gives the licence back to the server when it is shown.
''' </summary>
Public Class ActivationInternetElectricalCalc
    Inherits Form

    ''' <summary>Must be set to True before the dialog is shown, or showing it ends the program.</summary>
    Friend cont As Boolean = False
    ''' <summary>Shown to release the licence (seat timeout): deactivates and closes.</summary>
    Friend FromAutoDeactivate As Boolean = False
    ''' <summary>With FromAutoDeactivate: the stored licence is removed even when the server does not answer.</summary>
    Friend ForceAutoDeactivate As Boolean = False

    Friend WithEvents Label1 As New Label With {.AutoSize = False, .Location = New Point(12, 12), .Size = New Size(380, 40), .Text = "Please enter your serial number and click on Activate." & vbCrLf & "For assistance contact support@vendor.example"}
    Friend WithEvents Label2 As New Label With {.AutoSize = True, .Location = New Point(12, 64), .Text = "Serial number"}
    Friend WithEvents TextBox1 As New TextBox With {.Location = New Point(110, 60), .Size = New Size(282, 22)}
    Friend WithEvents Label3 As New Label With {.AutoSize = False, .Location = New Point(12, 92), .Size = New Size(380, 22)}
    Friend WithEvents OK_Button As New Button With {.Text = "Activate", .Location = New Point(216, 120), .Size = New Size(84, 26)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(308, 120), .Size = New Size(84, 26), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        Text = "Activate through the Internet"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(404, 158)
        Controls.AddRange(New Control() {Label1, Label2, TextBox1, Label3, OK_Button, Cancel_Button})
        AcceptButton = OK_Button
        CancelButton = Cancel_Button
    End Sub

    Private Sub ActivationInternetElectricalCalc_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If cont = False Then
            Application.Exit()
            mainform.Close()
            Me.Close()
            Exit Sub
        End If
        If FromAutoDeactivate Then
            Cursor = Cursors.WaitCursor
            Label3.Text = "Releasing the licence..."
            Label3.Refresh()
            Try
                LicenseManager.DeactivateLicenseSignatureElectricalCalc(ElectricalOMCommon.Functions.stateVars("serialnumber"), True, False)
            Catch ex As Exception
            End Try
            If ForceAutoDeactivate Then LicenseManager.ForceRemoveLicenseFromReg()
            Cursor = Cursors.Default
            DialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim sn As String = TextBox1.Text.Trim()
        If sn.Length = 0 Then Return
        Cursor = Cursors.WaitCursor
        OK_Button.Enabled = False
        Label3.Text = "Communicating with GARVAVIK Ltd"
        Label3.Refresh()
        Dim reply As String = NewActivationModule.setLicenseElectricalCalc(sn)
        Cursor = Cursors.Default
        OK_Button.Enabled = True
        Label3.Text = ""
        If reply IsNot Nothing AndAlso reply.StartsWith("OK#") AndAlso reply.Split("#"c).Length = 10 Then
            If LicenseManager.setElectricalCalcLicense(reply) Then
                MessageBox.Show("The application will restart", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                mainform.RestartApp()
                mainform.ForceClose = True
                DialogResult = DialogResult.OK
                Close()
                Application.Exit()
                Return
            End If
        End If
        Dim reason As String = If(reply = "not deactivated", "The licence is active on another machine. Please deactivate it there first.",
                                  "The licence could not be activated (" & If(String.IsNullOrEmpty(reply), "no answer", reply) & "). Make sure that there is an active Internet connection.")
        MessageBox.Show(reason, "Activation", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
End Class
