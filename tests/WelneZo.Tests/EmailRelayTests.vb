' Sends submission mail through EmailSubmission.getEmailer to an SMTP listener on the loopback
' address; the relay tests point email_relay_host and email_relay_port at it in the registry.
' OneMailServer accepts one connection on a background thread, answers each command, keeps the
' lines sent after DATA and then stops listening. WaitDone joins that thread before a test reads
' Data. The relay tests remove their registry values in Finally, and the last test checks the
' address rule of EmailSubmission.IsEmail.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>
''' The submission mail goes through the program's own relay (EmailSubmission.getEmailer), which
''' the registry setting points at a small SMTP listener on this machine.
''' </summary>
Public Class EmailRelayTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>Answers one SMTP session and keeps the message data it receives.</summary>
    Friend Class OneMailServer
        ''' <summary>
        ''' Port 0 lets the system pick a free port, which is read back through Port.
        ''' </summary>
        Private ReadOnly listener As New TcpListener(IPAddress.Loopback, 0)
        Private ReadOnly worker As Thread
        Public Data As String = ""

        Public ReadOnly Property Port As Integer
            Get
                Return CType(listener.LocalEndpoint, IPEndPoint).Port
            End Get
        End Property

        ''' <summary>
        ''' Start runs before the thread does, so Port is valid as soon as New returns, and a client
        ''' that connects early waits in the queue.
        ''' </summary>
        Public Sub New()
            listener.Start()
            worker = New Thread(AddressOf Serve) With {.IsBackground = True}
            worker.Start()
        End Sub

        Private Sub Serve()
            ' Exactly one connection is accepted, and the listener is stopped after it.
            Using client As TcpClient = listener.AcceptTcpClient()
                Dim stream = client.GetStream()
                Dim reader As New IO.StreamReader(stream, Encoding.ASCII)
                Dim writer As New IO.StreamWriter(stream, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                writer.WriteLine("220 localhost ready")
                Dim body As New StringBuilder()
                Do
                    Dim line As String = reader.ReadLine()
                    If line Is Nothing Then Exit Do
                    Dim cmd As String = line.ToUpperInvariant()
                    ' Commands are upper-cased first, so ehlo and EHLO match alike; any command
                    ' not handled here gets 250 ok.
                    If cmd.StartsWith("EHLO") OrElse cmd.StartsWith("HELO") Then
                        writer.WriteLine("250 localhost")
                    ElseIf cmd = "DATA" Then
                        writer.WriteLine("354 go ahead")
                        Do
                            Dim d As String = reader.ReadLine()
                            ' Exit Do here leaves only the inner loop, and the closing dot line is
                            ' not kept: the lines ABC and . give Data as ABC plus a line break.
                            If d Is Nothing OrElse d = "." Then Exit Do
                            body.AppendLine(d)
                        Loop
                        Data = body.ToString()
                        writer.WriteLine("250 queued")
                    ElseIf cmd.StartsWith("QUIT") Then
                        writer.WriteLine("221 bye")
                        Exit Do
                    Else
                        writer.WriteLine("250 ok")
                    End If
                Loop
            End Using
            listener.Stop()
        End Sub

        Public Sub WaitDone()
            ' Waits at most 10 seconds; Join also makes the Data written on the worker thread
            ' visible to the test.
            worker.Join(10000)
        End Sub
    End Class

    <Fact>
    Public Sub SubmissionMailCarriesTheCertificatePdf()
        Dim server As New OneMailServer()
        ' A unique name under the temp folder, so that runs do not share the file; the test then
        ' looks for that name in the mail.
        Dim pdf As String = IO.Path.Combine(IO.Path.GetTempPath(), "cert-" & Guid.NewGuid().ToString("N") & ".pdf")
        IO.File.WriteAllText(pdf, "%PDF-1.4 test")
        Dim reg = Functions.ValitadeRegistry()
        reg.SetValue("email_relay_host", "127.0.0.1")
        reg.SetValue("email_relay_port", server.Port)
        Try
            Dim err As String = Nothing
            Dim sent As Boolean = EmailSubmission.getEmailer().SendMail("ukforms@submission.example", "inspector@example.org", "Contoso - EIC-0001", "<p>body</p>", "Contoso UK Forms Submission", True, err, pdf)
            server.WaitDone()
            Assert.True(sent, err)
            Assert.Equal("", err)
            Assert.Contains("Subject: Contoso - EIC-0001", server.Data)
            Assert.Contains(IO.Path.GetFileName(pdf), server.Data)
        Finally
            reg.DeleteValue("email_relay_host", False)
            reg.DeleteValue("email_relay_port", False)
            IO.File.Delete(pdf)
        End Try
    End Sub

    <Fact>
    Public Sub UnreachableRelayReportsTheError()
        Dim reg = Functions.ValitadeRegistry()
        ' A port nothing listens on: the relay refuses at once.
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
        ' Stopping frees the port the system just handed out, so nothing is listening on it when
        ' SendMail connects.
        probe.Stop()
        reg.SetValue("email_relay_host", "127.0.0.1")
        reg.SetValue("email_relay_port", port)
        Try
            Dim err As String = Nothing
            ' With no server and no attachment, SendMail must return False and set err.
            Assert.False(EmailSubmission.getEmailer().SendMail("a@example.org", "b@example.org", "s", "b", "d", False, err, Nothing))
            Assert.False(String.IsNullOrEmpty(err))
        Finally
            reg.DeleteValue("email_relay_host", False)
            reg.DeleteValue("email_relay_port", False)
        End Try
    End Sub

    <Fact>
    Public Sub SubmissionAddressWithCapitalsIsAcceptedAndADomainWithoutADotIsNot()
        Using f As New EmailSubmission
            Assert.True(f.IsEmail("John.Smith@Example.co.uk"))
            Assert.False(f.IsEmail("john@example"))
        End Using
    End Sub

End Class
