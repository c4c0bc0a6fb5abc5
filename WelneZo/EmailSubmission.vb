' Lets the user turn on emailing of certificate PDFs to an address kept in the registry, and sends
' those emails. The dialog reads the address and the on/off flag from the key returned by
' Functions.ValitadeRegistry. It shows a disclaimer when the user switches the service on, can
' send a test message, and writes both values back on OK. The shared SendEmail reads the same two
' registry values, so it sends only after the dialog has saved them with the flag on. Its silent
' mode drops every message box, the size check and the wait form.
Imports System.IO
Imports System.Text.RegularExpressions
Imports MidaTraCommon

Public Class EmailSubmission
    Dim test As Boolean = False
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click

        
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Functions.ValitadeRegistry

        ' An invalid address also turns the service off in the registry and keeps the dialog open.
        ' So OK succeeds only with a valid address, even when the check box is cleared.
        If IsEmail(TextBoxEx1.Text) Then

            reg.SetValue("email_submission_email", TextBoxEx1.Text)
            reg.SetValue("email_submission", CheckBoxEnable.Checked)
        Else
            reg.SetValue("email_submission", False)
            MessageBox.Show("Please make sure you have entered a correct email address", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
   
       
        
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stays False until the Load handler finishes, so the CheckedChanged raised while restoring
    ''' the saved flag does not show the disclaimer.
    ''' </summary>
    Dim isLoad As Boolean
    Private Sub CheckBoxEnable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEnable.CheckedChanged

        If isLoad = True Then
            If CheckBoxEnable.Checked = True Then
                Dim dis As New EmailSubmissionDisclamer()
                ' Declining unchecks the box, which raises this handler again with Checked False.
                ' That nested call disables the text box and test button, so Exit Sub skips
                ' nothing that is needed.
                If dis.ShowDialog <> DialogResult.OK Then
                    CheckBoxEnable.Checked = False
                    Exit Sub
                End If
            End If
        End If

        ' Runs on every change, including during Load, so the controls always follow the check box
        ' state.
        TextBoxEx1.Enabled = CheckBoxEnable.Checked
        ButtonTest.Enabled = CheckBoxEnable.Checked
    End Sub

    Public Function IsEmail(ByVal email As String) As Boolean
        ' Static keeps one Regex for this form across calls. The pattern uses the IgnoreCase option,
        ' so addresses with capital letters match.
        Static emailExpression As New Regex("^[_a-z0-9-]+(.[a-z0-9-]+)*@[a-z0-9-]+(\.[a-z0-9-]+)*(\.[a-z]{2,})$", RegexOptions.IgnoreCase)
        If emailExpression.IsMatch(email) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Builds a new relay on each call, both for the test button and for callers that pass it to
    ''' SendEmail.
    ''' </summary>
    Public Shared Function getEmailer() As EmailRelay
        Return New EmailRelay("mail.submission.example", "ukforms@submission.example", "<smtp-password>")
    End Function

    Private Sub ButtonTest_Click(sender As Object, e As EventArgs) Handles ButtonTest.Click
        If IsEmail(TextBoxEx1.Text) Then
            Dim s As String = ""
            Dim pdffile = ""
            Dim email As EmailRelay = getEmailer()
            email.SendMail("ukforms@submission.example", TextBoxEx1.Text, "Contoso UK Form Submission", "Submission test confirmation", TextBoxEx1.Text, True, s, pdffile)
            ' The relay reports failure through s, and an empty or Nothing string is read as
            ' success.
            If Not s Is Nothing Then
                If s.Length > 0 Then
                    MessageBox.Show(s, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If

            MessageBox.Show("Please check your email for the confirmation email", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show("Please make sure you have entered a correct email address", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Public Shared Sub SendEmail(em As EmailRelay, id As String, CertificateNumber As String, body As String, ByVal pdf_file As String, Optional ByVal silent As Boolean = False)
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Functions.ValitadeRegistry

        ' Both values must exist and the flag must convert to True. Otherwise nothing is sent or
        ' recorded, and only a non-silent caller sees a warning.
        If (reg.GetValue("email_submission") IsNot Nothing) AndAlso (reg.GetValue("email_submission_email") IsNot Nothing) Then
            Dim email_submission_email As String = reg.GetValue("email_submission_email")
            If CBool(reg.GetValue("email_submission")) Then
                Dim s As String = ""
                Dim pdffile As String = pdf_file

                If silent = False Then
                    Dim info As FileInfo = New FileInfo(pdf_file)
                    ' Converts the size to megabytes. For example, 15,728,640 bytes gives 15,
                    ' which warns but still sends. Above 20, the method stops before sending or
                    ' recording the status.
                    Dim file_size = info.Length / (1024 ^ 2)
                    If file_size > 20 Then
                        MessageBox.Show("Error: The pdf file is too large to be attached to the email! Please submit the certificate using another method or exclude images to reduce the size. File size:  " & Math.Round(file_size, 2) & "MB", "Email submission", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    ElseIf file_size >= 10 Then
                        MessageBox.Show("Warning: The pdf file is too large! The process might delay depending on the upload speed. If failed please submit the certificate using another method or exclude images to reduce the size. File size:  " & Math.Round(file_size, 2) & "MB", "Email submission", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    End If
                End If
                If silent = False Then
                    ' Errors from the wait form are swallowed, so a missing main window cannot
                    ' stop the send.
                    Try
                        Functions._ActiveMain.SplashScreenManager1.ShowWaitForm()
                        Functions._ActiveMain.SplashScreenManager1.SetWaitFormDescription("Submitting certificate")
                    Catch ex As Exception

                    End Try
                End If

                em.SendMail("ukforms@submission.example", email_submission_email, "Contoso - " & CertificateNumber, body, "Contoso UK Forms Submission", True, s, pdffile)
                If silent = False Then
                    Try
                        Functions._ActiveMain.SplashScreenManager1.CloseWaitForm()
                    Catch ex As Exception

                    End Try
                End If
                'save status
                CertificateStatus.SetSubmission(s, id, CertificateNumber, pdf_file, body, email_submission_email)
                ' The status store has already received s by this point, so a failed send is
                ' recorded even though the messages below only run for non-silent calls.
                If silent = False Then
                    If Not s Is Nothing Then
                        If s.Length > 0 Then
                            MessageBox.Show(s & vbCrLf & "Certificate: " & CertificateNumber, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End If
                    End If
                    MessageBox.Show("Please check your email for the successful submission" & vbCrLf & "Certificate: " & CertificateNumber, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If silent = False Then
                    MessageBox.Show("The email submission service is not enabled!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Else
            If silent = False Then
                MessageBox.Show("The email submission service is not enabled!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub


    Private Sub EmailSubmission_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim reg As Microsoft.Win32.RegistryKey
        reg = Functions.ValitadeRegistry

        If reg.GetValue("email_submission_email") IsNot Nothing Then
            TextBoxEx1.Text = reg.GetValue("email_submission_email")

        End If

        If reg.GetValue("email_submission") IsNot Nothing Then
            ' The flag was stored through SetValue with a Boolean and is converted back implicitly
            ' here. This raises CheckedChanged, which sets the enabled state of the text box and
            ' test button.
            CheckBoxEnable.Checked = reg.GetValue("email_submission")
        End If
        ' Set last, so that only changes made by the user after loading bring up the disclaimer.
        isLoad = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Clearing and then setting the box forces a change event for True even if it was already
        ' checked. This shows the disclaimer again, and declining leaves the box unchecked.
        CheckBoxEnable.Checked = False
        CheckBoxEnable.Checked = True
    End Sub
End Class
