Imports ElectricalOMCommon
Imports MailKit.Net.Smtp
Imports MailKit.Security
Imports MimeKit

''' <summary>
''' Sends the certificate submissions and crash reports through an SMTP relay (MailKit). The
''' registry values email_relay_host and email_relay_port, when set, point it at another server
''' than the one it is made with.
''' </summary>
Public Class EmailRelay

    Private ReadOnly _host As String
    Private ReadOnly _port As Integer = 587
    Private ReadOnly _user As String
    Private ReadOnly _password As String

    Public Sub New(host As String, user As String, password As String)
        _host = host
        _user = user
        _password = password
        Try
            Dim reg As Microsoft.Win32.RegistryKey = Functions.ValitadeRegistry()
            If reg IsNot Nothing Then
                If reg.GetValue("email_relay_host") IsNot Nothing Then _host = CStr(reg.GetValue("email_relay_host"))
                If reg.GetValue("email_relay_port") IsNot Nothing Then _port = CInt(reg.GetValue("email_relay_port"))
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Sends one mail, with attachment when that file exists. Returns True when sent; otherwise
    ''' err holds the reason (it is "" after a send).
    ''' </summary>
    Public Function SendMail(from As String, [to] As String, subject As String, body As String, displayName As String, html As Boolean, ByRef err As String, attachment As String) As Boolean
        err = ""
        Try
            Dim msg As New MimeMessage()
            msg.From.Add(New MailboxAddress(displayName, from))
            msg.To.Add(MailboxAddress.Parse([to]))
            msg.Subject = subject
            Dim builder As New BodyBuilder()
            If html Then
                builder.HtmlBody = body
            Else
                builder.TextBody = body
            End If
            If Not String.IsNullOrEmpty(attachment) AndAlso System.IO.File.Exists(attachment) Then builder.Attachments.Add(attachment)
            msg.Body = builder.ToMessageBody()
            Using client As New SmtpClient()
                client.Connect(_host, _port, SecureSocketOptions.Auto)
                If client.Capabilities.HasFlag(SmtpCapabilities.Authentication) AndAlso Not String.IsNullOrEmpty(_user) Then
                    client.Authenticate(_user, _password)
                End If
                client.Send(msg)
                client.Disconnect(True)
            End Using
            Return True
        Catch ex As Exception
            err = ex.Message
            Return False
        End Try
    End Function

End Class
