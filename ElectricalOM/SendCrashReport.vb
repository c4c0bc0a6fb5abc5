' Collects this program's crash evidence, shows the user what will be sent, and lets them add a
' note before e-mailing it. The constructor reads the crash logs, the newest matching crash dump
' and recent Application event log entries into read-only fields, and the Send button is enabled
' only when at least one of them is non-empty. On Send, a zip is written to the temp folder on a
' worker thread and mailed. That zip holds a details text, the event entries, every crash log and
' any dump of up to 40 MB; a larger dump is zipped separately to the Desktop. The temp zip is
' deleted whatever the outcome, and the dialog closes with OK only after a successful send.
Imports System.IO.Compression
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports ElectricalOMCommon

Friend Class SendCrashReport

    ''' <summary>
    ''' The three sources are read before any control is built, because ContentsText and HasContent,
    ''' called while the labels and Send button are set up, read these fields.
    ''' </summary>
    Friend Sub New()
        _logs = CrashLogs()
        _dump = NewestDump()
        _events = CrashEvents()
        Text = "Send Crash Report"
        Icon = _MainForm.Icon
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        AutoScaleMode = AutoScaleMode.Font
        ' With AutoSize and GrowAndShrink the form's size follows the table layout, whose width
        ' comes from the 460-pixel label limits and the note box, and the user cannot resize it.
        AutoSize = True
        AutoSizeMode = AutoSizeMode.GrowAndShrink
        Padding = New Padding(12)

        Dim layout As New TableLayoutPanel With {
            .AutoSize = True,
            .ColumnCount = 1,
            .Dock = DockStyle.Fill
        }

        ' A maximum width of 460 with height 0 makes the auto-sized label wrap at 460 pixels and
        ' grow downward as far as its text needs.
        Dim intro As New Label With {
            .AutoSize = True,
            .MaximumSize = New System.Drawing.Size(460, 0),
            .Text = "The crash reports of ElectricalOM on this computer are put in one zip file and e-mailed to GARVAVIK support (support@crashreports.example)."
        }
        layout.Controls.Add(intro)

        Dim whatTitle As New Label With {
            .AutoSize = True,
            .Margin = New Padding(3, 12, 3, 3),
            .Text = "What will be sent:"
        }
        layout.Controls.Add(whatTitle)

        Dim whatContents As New Label With {
            .AutoSize = True,
            .MaximumSize = New System.Drawing.Size(460, 0),
            .Margin = New Padding(15, 3, 3, 3),
            .Text = ContentsText()
        }
        layout.Controls.Add(whatContents)

        Dim noteTitle As New Label With {
            .AutoSize = True,
            .Margin = New Padding(3, 12, 3, 3),
            .Text = "What were you doing when ElectricalOM closed? (optional)"
        }
        layout.Controls.Add(noteTitle)

        _note.Multiline = True
        _note.ScrollBars = ScrollBars.Vertical
        _note.Size = New System.Drawing.Size(460, 90)
        layout.Controls.Add(_note)

        ' With right-to-left flow the first control added sits at the right edge, so Cancel ends
        ' up rightmost and Send to its left.
        Dim buttons As New FlowLayoutPanel With {
            .AutoSize = True,
            .FlowDirection = FlowDirection.RightToLeft,
            .Dock = DockStyle.Fill,
            .Margin = New Padding(0, 12, 0, 0)
        }
        _cancel.Text = "Cancel"
        _cancel.AutoSize = True
        _cancel.DialogResult = DialogResult.Cancel
        _send.Text = "Send"
        _send.AutoSize = True
        ' Send stays disabled when there is nothing to send; Send_Click disables it while working
        ' and re-enables it only after a failed send.
        _send.Enabled = HasContent()
        buttons.Controls.Add(_cancel)
        buttons.Controls.Add(_send)
        layout.Controls.Add(buttons)

        Controls.Add(layout)
        ' Cancel closes the dialog through its DialogResult with no handler, while Send has no
        ' DialogResult and closes itself in Send_Click only on success.
        AcceptButton = _send
        CancelButton = _cancel

        AddHandler _send.Click, AddressOf Send_Click
    End Sub

    ''' <summary>
    ''' Index 0 is read by ContentsText only when the array is non-empty, and relies on the sort in
    ''' CrashLogs.
    ''' </summary>
    Private ReadOnly _logs As IO.FileInfo()        'the crash logs, newest first
    Private ReadOnly _dump As IO.FileInfo          'the newest crash dump, if any
    Private ReadOnly _events As List(Of String)    'Windows event log entries about ElectricalOM crashes
    Private Const SupportAddress As String = "support@crashreports.example"
    Private Const RelayAddress As String = "relay@crashreports.example"
    ''' <summary>
    ''' 40 &lt;&lt; 20 is 41,943,040 bytes; a dump of exactly that size still goes into the e-mail,
    ''' since Send_Click tests with &lt;=.
    ''' </summary>
    Private Const MaxMailDumpBytes As Long = 40 << 20   '40 MB: larger dumps are zipped to the Desktop instead of being attached to the e-mail
    ''' <summary>
    ''' Used only for the wording in ContentsText; CrashEvents writes its time window into the query
    ''' text directly.
    ''' </summary>
    Private Const EventDays As Integer = 30
    ''' <summary>
    ''' Caps the matches CrashEvents keeps; its scan also stops after 500 records read, matching or
    ''' not.
    ''' </summary>
    Private Const MaxEvents As Integer = 10

    ''' <summary>
    ''' False only when there are no logs, no dump and no event entries; that disables Send and
    ''' changes the contents text.
    ''' </summary>
    Private Function HasContent() As Boolean
        Return _logs.Length > 0 OrElse _dump IsNot Nothing OrElse _events.Count > 0
    End Function

    ''' <summary>
    ''' One bullet per source plus a fixed line for the facts DetailsText adds at send time.
    ''' Example: three logs give "3 files, the newest from" and the first log's time in the short
    ''' "g" format.
    ''' </summary>
    Private Function ContentsText() As String
        If Not HasContent() Then Return "Nothing: there are no crash reports of ElectricalOM on this computer."
        Dim text As New System.Text.StringBuilder
        text.AppendLine("• Crash logs: " & If(_logs.Length = 0, "none", CStr(_logs.Length) & If(_logs.Length = 1, " file", " files") & ", the newest from " & _logs(0).LastWriteTime.ToString("g")))
        If _dump Is Nothing Then
            text.AppendLine("• Crash dump: none")
        Else
            text.AppendLine("• Crash dump: " & _dump.Name & " (" & SizeText(_dump.Length) & ", " & _dump.LastWriteTime.ToString("g") & ")" & If(_dump.Length > MaxMailDumpBytes, " - too large for e-mail: it is zipped to your Desktop to send with a file-sharing link", ""))
        End If
        text.AppendLine("• Windows event log entries of ElectricalOM, last " & EventDays & " days: " & _events.Count)
        text.Append("• Program version, Windows version, processor, serial number and licence holder")
        Return text.ToString
    End Function

    ''' <summary>
    ''' Sizes of 1 MiB and up show in MB with one decimal; smaller ones show in whole KB, rounded
    ''' down and never below 1. Example: 52,428,800 bytes gives 50.0 MB, 1,536 bytes gives 1 KB and
    ''' 500 bytes gives 1 KB.
    ''' </summary>
    Private Shared Function SizeText(bytes As Long) As String
        If bytes >= 1 << 20 Then Return (bytes / CDbl(1 << 20)).ToString("0.0") & " MB"
        Return Math.Max(1, bytes \ 1024) & " KB"
    End Function

    ''' <summary>
    ''' The sort compares b to a, which puts the latest write time first. Any failure, such as a
    ''' missing directory, gives an empty array, so the dialog still opens.
    ''' </summary>
    Private Shared Function CrashLogs() As IO.FileInfo()
        Try
            Dim files = New IO.DirectoryInfo(Directories.Dir.ErrorDumpDir.ToString).GetFiles("crash_*.txt")
            Array.Sort(files, Function(a As IO.FileInfo, b As IO.FileInfo) b.LastWriteTimeUtc.CompareTo(a.LastWriteTimeUtc))
            Return files
        Catch ex As Exception
            Return Array.Empty(Of IO.FileInfo)()
        End Try
    End Function

    ''' <summary>
    ''' Keeps the file with the latest write time among those whose names start with
    ''' ElectricalOM.exe and end in .dmp. A missing folder, no match or any error gives Nothing.
    ''' </summary>
    Private Shared Function NewestDump() As IO.FileInfo
        Try
            Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "CrashDumps")
            If Not IO.Directory.Exists(folder) Then Return Nothing
            Dim newest As IO.FileInfo = Nothing
            For Each f In New IO.DirectoryInfo(folder).GetFiles("ElectricalOM.exe*.dmp")
                If newest Is Nothing OrElse f.LastWriteTimeUtc > newest.LastWriteTimeUtc Then newest = f
            Next
            Return newest
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reads the Application log newest first, because ReverseDirection is set. It takes events
    ''' from four crash and hang providers inside a time window and keeps those whose formatted text
    ''' mentions ElectricalOM in any letter case.
    ''' </summary>
    Private Shared Function CrashEvents() As List(Of String)
        Dim result As New List(Of String)
        Try
            Dim query As New Eventing.Reader.EventLogQuery("Application", Eventing.Reader.PathType.LogName,
                "*[System[(Provider[@Name='.NET Runtime'] or Provider[@Name='Application Error'] or Provider[@Name='Windows Error Reporting'] or Provider[@Name='Application Hang']) and TimeCreated[timediff(@SystemTime) <= " & (2592000 * 1000L) & "]]]") With {.ReverseDirection = True}
            Using reader As New Eventing.Reader.EventLogReader(query)
                Dim scanned = 0
                ' This bounds the work done while the dialog opens; a Nothing record means the log
                ' has no more matching events.
                While result.Count < MaxEvents AndAlso scanned < 500
                    Using record = reader.ReadEvent
                        If record Is Nothing Then Exit While
                        scanned += 1
                        Dim text As String = Nothing
                        Try
                            text = record.FormatDescription()
                        Catch ex As Exception
                            'the description cannot be formatted (e.g. missing localized event message)
                        End Try
                        ' Each kept entry is time, provider and event id on one line with the
                        ' trimmed description below; a record without TimeCreated gets an empty
                        ' time.
                        If text IsNot Nothing AndAlso text.IndexOf("ElectricalOM", StringComparison.OrdinalIgnoreCase) >= 0 Then result.Add(record.TimeCreated?.ToString("yyyy-MM-dd HH:mm:ss") & "  " & record.ProviderName & " " & record.Id & vbCrLf & text.Trim)
                    End Using
                End While
            End Using
        Catch ex As Exception
            'the event log could not be read; the report is sent without the event log entries
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Runs on the UI thread in Send_Click, before the worker starts, because it reads the note
    ''' box. Its text goes into details.txt in both zips and into the e-mail body.
    ''' </summary>
    Private Function DetailsText() As String
        Dim text As New System.Text.StringBuilder
        text.AppendLine("ElectricalOM crash report")
        text.AppendLine("Sent: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss"))
        AppendSafe(text, "Version", Function() GetType(SendCrashReport).Assembly.GetName.Version.ToString)
        AppendSafe(text, "Serial number", Function() CStr(stateVars("serialnumber")))
        AppendSafe(text, "Licence holder", Function() CStr(stateVars("LisenceClient")))
        AppendSafe(text, "PC name", Function() LicenseManager.pc_name())
        AppendSafe(text, "Windows", Function() RuntimeInformation.OSDescription)
        AppendSafe(text, "Runtime", Function() RuntimeInformation.FrameworkDescription)
        AppendSafe(text, "Processor", Function() ProcessorName())
        AppendSafe(text, "Full crash dumps", Function() If(CrashLog.FullDumpsOn, "on", "off"))
        text.AppendLine()
        text.AppendLine("What the user was doing:")
        ' A blank or whitespace-only note is reported as (not given).
        text.AppendLine(If(_note.Text.Trim = "", "(not given)", _note.Text.Trim))
        Return text.ToString
    End Function

    ''' <summary>
    ''' The value is produced inside the Try, so an exception thrown while reading a fact is caught.
    ''' That is why callers pass a Func and not a finished string.
    ''' </summary>
    Private Shared Sub AppendSafe(text As System.Text.StringBuilder, label As String, value As Func(Of String))
        Try
            text.AppendLine(label & ": " & value())
        Catch ex As Exception
            text.AppendLine(label & ": (not read)")
        End Try
    End Sub

    ''' <summary>
    ''' A missing key gives an empty string. A missing value makes CStr give Nothing so that Trim
    ''' throws, which AppendSafe turns into (not read).
    ''' </summary>
    Private Shared Function ProcessorName() As String
        Using key = Registry.LocalMachine.OpenSubKey("HARDWARE\DESCRIPTION\System\CentralProcessor\0")
            Return If(key Is Nothing, "", CStr(key.GetValue("ProcessorNameString")).Trim)
        End Using
    End Function

    ''' <summary>
    ''' Writes UTF-8 with a byte order mark. Disposing the writer closes the entry stream, which
    ''' must happen before the next entry is created, since Create mode allows one open entry at a
    ''' time.
    ''' </summary>
    Private Shared Sub AddText(archive As ZipArchive, name As String, text As String)
        Using writer As New IO.StreamWriter(archive.CreateEntry(name, CompressionLevel.Optimal).Open, New System.Text.UTF8Encoding(True))
            writer.Write(text)
        End Using
    End Sub

    ''' <summary>
    ''' The controls are locked and the note made read-only first, so nothing can be changed or sent
    ''' twice while the worker runs.
    ''' </summary>
    Private Async Sub Send_Click(sender As Object, e As EventArgs)
        _send.Enabled = False
        _cancel.Enabled = False
        _note.ReadOnly = True
        Cursor = Cursors.WaitCursor
        ' Dashes and an underscore replace the usual separators because colons are not allowed in
        ' file names.
        Dim stamp = DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss")
        'the zip with the details, the event log entries, the crash logs and a small dump is mailed from the temp folder
        Dim mailZip = IO.Path.Combine(IO.Path.GetTempPath(), "ElectricalOM_crash_report_" & stamp & ".zip")
        'if the dump is too big to mail, it is zipped on its own to the user's Desktop to send with a file-sharing link
        Dim dumpZip As String = Nothing
        Dim details = DetailsText()
        Dim errorMessage = ""
        Dim sent = False
        Try
            ' Example: a 30 MB dump goes into the mail zip, while a 60 MB dump leaves hasDump
            ' False and goes only into the Desktop zip.
            Dim hasDump = _dump IsNot Nothing AndAlso _dump.Length <= MaxMailDumpBytes
            If _dump IsNot Nothing AndAlso Not hasDump Then dumpZip = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "ElectricalOM_crash_dump_" & stamp & ".zip")
            ' Zipping and mailing run on a thread-pool thread so the dialog stays responsive. The
            ' lambda reads only values fixed before it starts, and sent is read after the Await
            ' returns to the UI thread.
            Await Task.Run(Sub()
                               Using archive = ZipFile.Open(mailZip, ZipArchiveMode.Create)
                                   AddText(archive, "details.txt", details)
                                   AddText(archive, "events.txt", If(_events.Count = 0, "No entries.", String.Join(vbCrLf & vbCrLf, _events)))
                                   For Each log As IO.FileInfo In _logs
                                       ' Each log goes under a crash_logs folder inside the zip,
                                       ' keeping its own file name.
                                       archive.CreateEntryFromFile(log.FullName, "crash_logs/" & log.Name, CompressionLevel.Optimal)
                                   Next
                                   If hasDump Then archive.CreateEntryFromFile(_dump.FullName, _dump.Name, CompressionLevel.Optimal)
                               End Using
                               If dumpZip IsNot Nothing Then
                                   Using archive = ZipFile.Open(dumpZip, ZipArchiveMode.Create)
                                       AddText(archive, "details.txt", details)
                                       archive.CreateEntryFromFile(_dump.FullName, _dump.Name, CompressionLevel.Optimal)
                                   End Using
                               End If
                               ' Details are HTML-encoded inside pre so their line breaks and
                               ' characters such as < survive in the HTML body. The Desktop note
                               ' is added only when a separate dump zip was made.
                               Dim htmlBody = "<pre>" & Net.WebUtility.HtmlEncode(details) & "</pre>" & If(dumpZip Is Nothing, "", "<p>The full crash dump was too large for e-mail; it was saved on the user's Desktop as " & Net.WebUtility.HtmlEncode(IO.Path.GetFileName(dumpZip)) & ".</p>")
                               Dim subject = "ElectricalOM crash report - SN " & CStr(stateVars("serialnumber")) & " - " & GetType(SendCrashReport).Assembly.GetName.Version.ToString
                               ' The Boolean result decides which message box the user sees once
                               ' the Await completes.
                               sent = WelneZo.EmailSubmission.getEmailer.SendMail(RelayAddress, SupportAddress, subject, htmlBody, "ElectricalOM Crash Report", True, errorMessage, mailZip)
                           End Sub)
        Catch ex As Exception
            ' A failure while zipping or mailing lands here, and its message is shown in the
            ' failure box below.
            errorMessage = ex.Message
        Finally
            ' The temp zip is deleted on every path; a failed delete is ignored so it cannot
            ' replace the send result.
            Try
                IO.File.Delete(mailZip)
            Catch ex As Exception
            End Try
            Cursor = Cursors.Default
        End Try
        ' On success the dialog closes with OK, after showing a Desktop dump zip selected in
        ' Explorer when one exists.
        If sent Then
            Dim message = "The crash report has been sent to GARVAVIK support. Thank you."
            If dumpZip IsNot Nothing Then message &= vbCrLf & vbCrLf & "The full crash dump is too large for e-mail. It has been saved on your Desktop as " & IO.Path.GetFileName(dumpZip) & "; please send it to support@crashreports.example with a file-sharing link (for example OneDrive or WeTransfer)."
            MessageBox.Show(Me, message, "Send Crash Report", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' The /select switch opens Explorer with the zip highlighted; the path is quoted
            ' because it may contain spaces.
            If dumpZip IsNot Nothing AndAlso IO.File.Exists(dumpZip) Then
                Try
                    'show the saved zip on the Desktop
                    Process.Start("explorer.exe", "/select,""" & dumpZip & """")
                Catch ex As Exception
                    'the zip is saved on the Desktop anyway
                End Try
            End If
            DialogResult = DialogResult.OK
            Close()
        Else
            MessageBox.Show(Me, "The crash report could not be sent." & If(errorMessage = "", "", vbCrLf & vbCrLf & errorMessage) & vbCrLf & vbCrLf & "Please check the internet connection and try again, or e-mail support@crashreports.example.", "Send Crash Report", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' After a failure the controls are unlocked for another try; a new send gets a new
            ' timestamp and builds both zips again.
            _send.Enabled = True
            _cancel.Enabled = True
            _note.ReadOnly = False
        End If
    End Sub

End Class
