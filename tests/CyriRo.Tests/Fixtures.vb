' Test fixtures for a WinForms editor. Helpers pump messages while waiting on a condition, act on
' a form once it appears, and find controls by name. Two classes give the fields and tree nodes
' the editor reads late-bound. Two loopback servers run on background threads: DeviceServer
' answers HTTP with a fixed outputs document and counts requests, and FtpServer serves a fresh
' temporary folder through a minimal passive-mode FTP dialogue, with one thread per client.
' Disposing either server ends its accept loop, and disposing FtpServer also removes its folder.
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading
Imports CyriRo

''' <summary>
''' Runs the test bodies, one after another, on one UI thread for the whole run (Mono's WinForms
''' synchronization context posts to the thread that first made it), and pumps messages while
''' a body waits.
''' </summary>
Friend Module Ui

    ''' <summary>
    ''' Polls cond about every 10 ms and pumps the message loop in between, so UI-thread work can
    ''' advance while the test waits (30 s by default).
    ''' </summary>
    Function WaitFor(cond As Func(Of Boolean), Optional timeoutMs As Integer = 30000) As Boolean
        Dim sw As Stopwatch = Stopwatch.StartNew()
        While Not cond() AndAlso sw.ElapsedMilliseconds < timeoutMs
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        ' Evaluates cond once more, so a condition that turns true right at the timeout still
        ' returns True.
        Return cond()
    End Function

    ''' <summary>
    ''' Runs handler once on the first open form of type T (a modal dialog included), or the first
    ''' with the given title.
    ''' </summary>
    Sub OnForm(Of T As Form)(handler As Action(Of T), Optional title As String = Nothing)
        ' A WinForms timer ticks through the message loop, so the handler runs only while
        ' something pumps messages, such as a modal dialog's own loop or WaitFor.
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tm.Tick,
            Sub()
                ' Only visible forms match, and a Nothing title matches any title.
                Dim f As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (title Is Nothing OrElse x.Text = title))
                If f IsNot Nothing Then
                    ' The timer stops before the handler runs, so the handler runs once even if it
                    ' opens another modal loop that keeps pumping ticks.
                    tm.Stop()
                    handler(f)
                End If
            End Sub
        tm.Start()
    End Sub

    Function Find(Of T As Control)(parent As Control, name As String) As T
        ' Searches every descendant. First throws if no control has that name, and CType throws if
        ' the control is of another type.
        Return CType(parent.Controls.Find(name, True).First(), T)
    End Function

    Function ToolButton(editor As GEMCMasterEditor, name As String) As ToolStripItem
        Return Find(Of ToolStrip)(editor, "tlsMain").Items(name)
    End Function

End Module

''' <summary>
''' The main window as the editor uses it (late bound): its refresh-rate setting and its tree.
''' </summary>
Public Class TestMain
    Public _gemcrefreshrate As Integer = 0
    Public TreeView1 As New TreeView
End Class

''' <summary>
''' A tree node of a circuit that has a meter assigned, as the program's element nodes have.
''' </summary>
Public Class ReaderNode
    Inherits TreeNode
    Public Sub New(text As String, reader As GEMCMaster.GEMCMeter)
        MyBase.New(text)
        ' The node's Name equals its text, so key lookups in a TreeNodeCollection find it by that
        ' text.
        Name = text
        GEMCReader = reader
    End Sub
    Public Property GEMCReader As GEMCMaster.GEMCMeter
End Class

''' <summary>
''' A Multicube master device on this machine: serves its outputs document over HTTP.
''' </summary>
Public Class DeviceServer
    Implements IDisposable
    Private ReadOnly _listener As New HttpListener
    Public ReadOnly Port As Integer
    Public Requests As Integer

    Public Sub New(outputsJson As String)
        Port = FreePort()
        _listener.Prefixes.Add("http://127.0.0.1:" & Port & "/")
        _listener.Start()
        Dim t As New Thread(
            Sub()
                ' Dispose closes the listener, so GetContext throws, the Catch swallows it, and
                ' IsListening then ends the loop.
                While _listener.IsListening
                    Try
                        Dim ctx As HttpListenerContext = _listener.GetContext()
                        ' Counts every request, 404s included, before the path is checked.
                        ' Interlocked is used because the test thread reads the count.
                        Interlocked.Increment(Requests)
                        ' Only /outputs.json gets the document. Because the status follows the
                        ' body length, an empty outputsJson gives 404 even on that path.
                        Dim body As Byte() = Encoding.UTF8.GetBytes(If(ctx.Request.Url.AbsolutePath = "/outputs.json", outputsJson, ""))
                        ctx.Response.StatusCode = If(body.Length > 0, 200, 404)
                        ctx.Response.OutputStream.Write(body, 0, body.Length)
                        ctx.Response.Close()
                    Catch
                    End Try
                End While
            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Shared Function FreePort() As Integer
        ' Port 0 lets the system choose a free port, which is read back before the listener stops.
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim p As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return p
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Close()
    End Sub
End Class

''' <summary>
''' A small FTP server on this machine that serves the files of one folder (passive mode, NLST and
''' RETR), standing where the devices post their logs.
''' </summary>
Public Class FtpServer
    Implements IDisposable
    Private ReadOnly _listener As TcpListener
    Public ReadOnly Folder As String
    Public ReadOnly Port As Integer

    Public Sub New()
        ' A new GUID in "N" form gives each instance its own folder.
        Folder = Path.Combine(Path.GetTempPath(), "cyriro-ftp-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Folder)
        _listener = New TcpListener(IPAddress.Loopback, 0)
        _listener.Start()
        Port = CType(_listener.LocalEndpoint, IPEndPoint).Port
        Dim t As New Thread(
            Sub()
                Try
                    While True
                        ' Stopping the listener in Dispose makes this call throw, which ends the
                        ' accept loop.
                        Dim c As TcpClient = _listener.AcceptTcpClient()
                        Dim s As New Thread(Sub() Serve(c)) With {.IsBackground = True}
                        s.Start()
                    End While
                Catch
                End Try
            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve(c As TcpClient)
        Try
            ' AutoFlush sends each reply at once, with the CRLF line endings that FTP uses.
            Using client As TcpClient = c, stream As NetworkStream = client.GetStream(), r As New StreamReader(stream, Encoding.ASCII), w As New StreamWriter(stream, Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
                Dim pasv As TcpListener = Nothing
                w.WriteLine("220 ready")
                While True
                    Dim line As String = r.ReadLine()
                    If line Is Nothing Then Exit While
                    Dim cmd As String = line.Split(" "c)(0).ToUpperInvariant()
                    ' The argument is everything after the first space: "RETR a.log" gives cmd
                    ' "RETR" and arg "a.log", and a bare "PWD" gives "".
                    Dim arg As String = If(line.Length > cmd.Length, line.Substring(cmd.Length + 1), "")
                    Select Case cmd
                        Case "USER" : w.WriteLine("331 password")
                        Case "PASS" : w.WriteLine("230 logged in")
                        Case "PWD" : w.WriteLine("257 ""/""")
                        Case "CWD" : w.WriteLine("250 ok")
                        Case "TYPE" : w.WriteLine("200 ok")
                        Case "PASV"
                            pasv = New TcpListener(IPAddress.Loopback, 0)
                            pasv.Start()
                            Dim p As Integer = CType(pasv.LocalEndpoint, IPEndPoint).Port
                            ' The port goes out as two bytes: 50000 gives 195,80, since 195×256+80
                            ' = 50000.
                            w.WriteLine("227 Entering Passive Mode (127,0,0,1," & (p \ 256) & "," & (p Mod 256) & ")")
                        Case "NLST", "LIST", "RETR"
                            Dim data As Byte()
                            If cmd = "RETR" Then
                                ' GetFileName drops any directory part, so only files directly in
                                ' Folder are served.
                                Dim f As String = Path.Combine(Folder, Path.GetFileName(arg))
                                If Not File.Exists(f) Then w.WriteLine("550 not found") : Continue While
                                data = File.ReadAllBytes(f)
                            Else
                                ' NLST and LIST both return bare file names, separated by CRLF and
                                ' ending with one.
                                data = Encoding.ASCII.GetBytes(String.Join(vbCrLf, Directory.GetFiles(Folder).Select(Function(x) Path.GetFileName(x))) & vbCrLf)
                            End If
                            w.WriteLine("150 opening data connection")
                            ' PASV must come first. Otherwise pasv is Nothing, and the outer Catch
                            ' ends the session.
                            Using d As TcpClient = pasv.AcceptTcpClient(), ds As NetworkStream = d.GetStream()
                                ds.Write(data, 0, data.Length)
                            End Using
                            ' Each transfer uses up its passive listener, so the client must send
                            ' PASV again before the next one.
                            pasv.Stop()
                            w.WriteLine("226 done")
                        Case "SIZE" : w.WriteLine("550 no size")
                        Case "QUIT" : w.WriteLine("221 bye") : Exit While
                        ' Any unknown command is accepted with 200.
                        Case Else : w.WriteLine("200 ok")
                    End Select
                End While
            End Using
        Catch
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _listener.Stop()
        Try
            ' Errors from deleting the folder are ignored.
            Directory.Delete(Folder, True)
        Catch
        End Try
    End Sub
End Class
