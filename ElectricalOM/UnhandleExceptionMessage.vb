' Shows a dialog after an unhandled exception, lets the user describe what they were doing, and
' sends that description with the exception's details as a report over HTTP POST. The caller sets
' the exception and its method, file and line on the Friend fields before the form is shown. Load
' fills the message box from those fields, the Send button and the example link build report text
' from them, and Closing clears them. Activation closes the main form and this dialog when the
' state says the copy is not registered. A separate helper sends mail with an optional attachment
' and retries when sending fails.
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail
Imports ElectricalOM.Security
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Public Class UnhandleExceptionMessage

    ''' <summary>
    ''' The exception being reported. It may be Nothing: Load then shows "No message", and the Send
    ''' handler skips each field it cannot read.
    ''' </summary>
    Friend exeption As Exception
    Friend exeptionMethod As String
    Friend exeptionFile As String
    ''' <summary>
    ''' The method, file and line are plain strings and are appended to the report exactly as given.
    ''' </summary>
    Friend exeptionLine As String

    Friend main As main = Nothing

    ' attach file
    Friend Function SendMailOneAttachment(ByVal From As String, ByVal sendTo As String, ByVal Subject As String, ByVal Body As String,
                                          Optional ByVal AttachmentFile As String = "", Optional ByVal CC As String = "",
                                          Optional ByVal BCC As String = "", Optional ByVal SMTPServer As String = "") As Boolean

        ' Stays False unless a Send call completes, so five failed attempts return False.
        Dim _success As Boolean

        Dim Mail As MailMessage
        Dim SMTP As SmtpClient

        ' Makes up to five attempts. A thrown exception jumps to label 1 and starts the next pass,
        ' while a successful send reaches Exit For.
        For i As Integer = 0 To 4 Step 1
            Try
                Mail = New MailMessage(From, sendTo, Subject, Body)
                Mail.IsBodyHtml = False
                ' A path that does not exist is skipped, and the mail goes out without an
                ' attachment.
                If (File.Exists(AttachmentFile)) Then
                    Mail.Attachments.Add(New Attachment(AttachmentFile))
                End If
                SMTP = New SmtpClient With {
                    .Host = "mail.vendor.example"
                 }

                Dim deobj As New StringObfuscate
                SMTP.Credentials = New Net.NetworkCredential("exceptions@vendor.example", deobj.UnObfuscateString("<SMTP_PASSWORD>"))
                SMTP.Send(Mail)
                _success = True
            Catch ex As Exception
                GoTo 1
            Finally
                ' Mail and client are disposed after every attempt, whether it succeeded or not,
                ' because Finally runs before either the GoTo or the Exit For.
                If Mail IsNot Nothing Then Mail.Dispose()
                If SMTP IsNot Nothing Then SMTP.Dispose()
            End Try

            Exit For
1:
        Next

        Return _success
    End Function


    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        Me.Cursor = Cursors.WaitCursor

        ' The report starts with the user's step-by-step text from the first box.
        Dim _text As String = Me.RichTextBox1.Text & vbCrLf & vbCrLf

        ' Each field is appended in its own Try. If one fails, for example because TargetSite or
        ' exeption itself is Nothing, that field is left out and the rest of the report is still
        ' built.
        Try
            _text &= "Source: " & Me.exeption.Source & vbCrLf & vbCrLf
        Catch ex1 As Exception
        End Try

        Try
            _text &= "Message: " & Me.exeption.Message & vbCrLf & vbCrLf
        Catch ex2 As Exception
        End Try

        Try
            _text &= "TargetSite: " & Me.exeption.TargetSite.Name & vbCrLf & vbCrLf
        Catch ex3 As Exception
        End Try

        Try
            _text &= "HelpLink: " & Me.exeption.HelpLink & vbCrLf & vbCrLf
        Catch ex4 As Exception
        End Try

        Try
            _text &= "ExeptionMethod: " & Me.exeptionMethod & vbCrLf & vbCrLf
        Catch ex4b As Exception
        End Try

        Try
            _text &= "ExeptionFile: " & Me.exeptionFile & vbCrLf & vbCrLf
        Catch ex4b As Exception
        End Try

        Try
            _text &= "ExeptionLine: " & Me.exeptionLine & vbCrLf & vbCrLf
        Catch ex4b As Exception
        End Try

        Try
            _text &= "Stack Trace: " & Me.exeption.StackTrace & vbCrLf & vbCrLf
        Catch ex5 As Exception
        End Try

        Try
            Dim _exeption = Me.exeption.InnerException
            ' Walks the whole InnerException chain and writes the type name, message and stack
            ' trace for each level, whereas Load shows only the first level.
            Do While Not _exeption Is Nothing
                _text &= "Inner Exception: " & _exeption.GetType().FullName() & ": " & _exeption.Message & vbCrLf & _exeption.StackTrace & vbCrLf & vbCrLf
                _exeption = _exeption.InnerException
            Loop
        Catch ex6 As Exception
        End Try

        Try
            _text &= "Origin: " & My.MyApplication.ExceptionOrigin(Me.exeption) & vbCrLf & vbCrLf
        Catch ex6 As Exception
        End Try

        Try
            _text &= "PC NAME: " & LicenseManager.pc_name() & " V: " & My.Application.Info.Version.ToString & vbCrLf & vbCrLf
        Catch ex6 As Exception
        End Try

        Const lnk2 As String = "https://www.vendor.example/Applications/Electrical_Eng/ELECTRICAL2OMEdition/Scripts/sendmailUnhandleError.php?&MACHINE_FINGERPRINT="
        Dim lnk As String = ""
        ' The query carries the machine fingerprint, the serial number tagged with the exception
        ' message, and the license client name followed by the full report. Ampersands in those
        ' texts are replaced with " and " before URL encoding.
        lnk = lnk2 & FingerPrint.Value2() & "&SERIALNUMBER=" & Net.WebUtility.UrlEncode("ElectricalOM_" & stateVars!serialnumber & " [msg: " & If(Me.exeption Is Nothing, "", Me.exeption.Message).ToString().Replace("&", " and ") & " ]") & "&FULLNAME=" & Net.WebUtility.UrlEncode(stateVars!LisenceClient.ToString().Replace("&", " and ") & " [report: " & _text.ToString().Replace("&", " and ") & "]")

        Try
            ' Only the exact reply "OK" counts as success; any other reply, or an exception,
            ' produces a failure message.
            If (EasyHttp.Send(lnk, "", EasyHttp.HTTPMethod.HTTP_POST, "") = "OK") Then
                If (lang = "_en") Then
                    ' The bracketed numbers tell the three outcomes apart: [0] sent, [1] the
                    ' server replied with something other than OK, [2] the request threw.
                    MessageBox.Show("[0]The report has been sent sucessfully", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show("[0]Η αναφορά του σφάλματος έχει αποσταλεί με επιτυχία", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Else
                If (lang = "_en") Then
                    MessageBox.Show("[1]Unable to send the report. Please send an email for this error to support@vendor.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("[1]Αδύνατη αποστολή της αναφοράς. Παρακαλώ ενημερώστε μας με email για αυτό το σφάλμα στο support@vendor.example", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        Catch ex6 As Exception

            If (lang = "_en") Then
                MessageBox.Show("[2]Unable to send the report. Please send an email for this error to support@vendor.example", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("[2]Αδύνατη αποστολή της αναφοράς. Παρακαλώ ενημερώστε μας με email για αυτό το σφάλμα στο support@vendor.example", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End Try

        Me.Cursor = Cursors.Default

        ' The dialog closes whatever the outcome, so a failed send is not retried from here.
        Me.Close()

    End Sub

    Private Sub main_SH(sdender As System.Object, e As System.EventArgs) Handles MyBase.Activated
        ' Runs on every activation. When the state flag is False, both the main form and this
        ' dialog are closed.
        If (Not stateVars!IsReg) Then
            My.Forms.mainform.Close()
            Me.Close()
        End If

    End Sub


    Private Sub UnhandleExceptionMessage_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Only English replaces the designer texts; any other language value keeps the texts as
        ' designed.
        If (lang = "_en") Then
            Me.Text = "Unknown error"
            Me.Label2.Text = "Unknown error. The Application must be terminated"
            Me.Label4.Text = "We apologize for the inconvenience this has caused you. An error report was generated with the details of this problem. Please press the send button to help us analyze the causes of this error and deal with it"
            Me.Label1.Text = "Step by step description"
            Me.Label3.Text = "Please provide a step by step description of what you were doing when the error occured caused. This will help us solve the problem quickly"
            Me.LinkLabel1.Text = "Example of a Step by step description"
            Me.OK_Button.Text = "Send"
        End If

        ' Display the Error message in the second textox
        If (Not Me.exeption Is Nothing) Then
            Me.RichTextBox2.Text = Me.exeption.Message
            ' Only the first inner exception's message is added here, under a separator line.
            If Not (Me.exeption.InnerException Is Nothing) Then
                Me.RichTextBox2.Text &= vbCrLf & "====Inner Exception====" & vbCrLf & Me.exeption.InnerException.Message
            End If
        Else
            Me.RichTextBox2.Text = "No message"
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim _stepByStepReportExample As New StepByStepReportExample
        Dim _text As String = Me.RichTextBox1.Text & vbCrLf & vbCrLf
        If (Not Me.exeption Is Nothing) Then
            ' Builds the same fields as the Send handler, but in a single expression and without
            ' inner exceptions, PC name or version, then shows them modally in the example dialog.
            _text &= "Source: " & Me.exeption.Source &
                     vbCrLf & vbCrLf & "Message: " & Me.exeption.Message &
                     vbCrLf & vbCrLf & "TargetSite: " & Me.exeption.TargetSite.Name &
                     vbCrLf & vbCrLf & "HelpLink: " & Me.exeption.HelpLink &
                     vbCrLf & vbCrLf & "ExeptionMethod: " & Me.exeptionMethod &
                     vbCrLf & vbCrLf & "ExeptionFile: " & Me.exeptionFile &
                     vbCrLf & vbCrLf & "ExeptionLine: " & Me.exeptionLine &
                     vbCrLf & vbCrLf & "Stack Trace: " & Me.exeption.StackTrace &
                     vbCrLf & vbCrLf & "Origin: " & My.MyApplication.ExceptionOrigin(Me.exeption)
        End If
        _stepByStepReportExample.RichTextBox2.Text = _text
        _stepByStepReportExample.ShowDialog()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub UnhandleExceptionMessage_Closing(sender As Object, e As CancelEventArgs) Handles MyBase.Closing
        ' Drops the references the form holds once it closes.
        Me.main = Nothing
        Me.exeption = Nothing
    End Sub
End Class
