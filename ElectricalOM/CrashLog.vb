' Writes crash reports and manages the Windows Error Reporting dump setting for the program.
' Install hooks unhandled exceptions in the AppDomain once. Write collects each report field
' through Append, so a field that fails only adds a note. Under a shared lock it then writes a
' file named by timestamp, and Prune trims the folder. AddMenuItems stores the owner form and the
' check item in shared fields that the click handler uses later, so it must run before any click.
' The toggle writes a .reg file and imports it with elevation, then reads the registry again to
' set the check mark.
Imports Microsoft.Win32

''' <summary>Writes a plain-text error report to the error dump folder when the program crashes,
''' and adds menu items to turn full crash dumps on or off and to send a crash report.</summary>
Friend NotInheritable Class CrashLog

    ''' <summary>
    ''' Prune keeps this many of the newest crash_*.txt files and deletes the rest.
    ''' </summary>
    Private Const MaxFiles As Integer = 20
    ''' <summary>
    ''' Flags for GetGuiResources that select whether it counts GDI objects or USER objects.
    ''' </summary>
    Private Const GR_GDIOBJECTS As Integer = 0
    Private Const GR_USEROBJECTS As Integer = 1

    ''' <summary>
    ''' Set by the first Install call so that later calls return early; a second handler would write
    ''' every report twice.
    ''' </summary>
    Private Shared _installed As Boolean

    ''' <summary>Adds a handler that writes a report for unhandled errors. Runs once.</summary>
    Friend Shared Sub Install()
        If _installed Then Return
        _installed = True
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandledException
    End Sub

    Private Shared Sub OnUnhandledException(sender As Object, e As UnhandledExceptionEventArgs)
        ' IsTerminating only changes the Kind line, so the process may still be ending when the
        ' report is written.
        Write(e.ExceptionObject, If(e.IsTerminating, "Unhandled error, the program ends", "Unhandled error"))
    End Sub

    ''' <summary>Writes the report. It never throws. errorObject is the caught exception, or
    ''' whatever reached the global handler.</summary>
    Friend Shared Sub Write(errorObject As Object, kind As String)
        ' Every failure is swallowed, including folder and file errors, so reporting cannot raise
        ' a new error from inside the unhandled-exception handler.
        Try
            ' TryCast gives Nothing for an object that is not an Exception, and that case is
            ' reported in the Error object branch instead.
            Dim exception As Exception = TryCast(errorObject, Exception)
            Dim text As New System.Text.StringBuilder
            text.AppendLine("ElectricalOM error report")
            text.AppendLine("Kind: " & kind)
            text.AppendLine("Time: " & DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " (UTC " & DateTime.UtcNow.ToString("HH:mm:ss") & ")")
            ' Each field is passed as a lambda, so Append can catch its failure; e.g. a Nothing
            ' Version throws inside the lambda and the line reads "Version: (not read: ...)".
            Append(text, "Version", Function() GetType(CrashLog).Assembly.GetName().Version.ToString())
            Append(text, "Runtime", Function() Runtime.InteropServices.RuntimeInformation.FrameworkDescription & ", " & Runtime.InteropServices.RuntimeInformation.ProcessArchitecture.ToString())
            Append(text, "Windows", Function() Runtime.InteropServices.RuntimeInformation.OSDescription)
            Append(text, "Thread", Function() ThreadText())
            Append(text, "Process", Function() ProcessText())
            text.AppendLine()
            If exception IsNot Nothing Then
                Append(text, "Exception", Function() exception.ToString())
                text.AppendLine()
                Append(text, "Origin", Function() My.MyApplication.ExceptionOrigin(exception))
            Else
                Append(text, "Error object", Function() If(errorObject Is Nothing, "Nothing", errorObject.GetType().FullName & ": " & errorObject.ToString()))
            End If
            ' The lock makes concurrent reports write their files and prune the folder one at a
            ' time.
            SyncLock _lock
                Dim folder = FolderPath()
                ' The yyyy-MM-dd_HH-mm-ss-fff name sorts in time order and is unique to the
                ' millisecond.
                IO.File.WriteAllText(IO.Path.Combine(folder, "crash_" & DateTime.Now.ToString("yyyy-MM-dd_HH-mm-ss-fff") & ".txt"), text.ToString, System.Text.Encoding.UTF8)
                Prune(folder)
            End SyncLock
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A single lock object shared by all Write calls in the process.
    ''' </summary>
    Private Shared ReadOnly _lock As New Object

    ''' <summary>
    ''' Runs the lambda inside Try, so one unreadable field adds a note instead of losing the whole
    ''' report.
    ''' </summary>
    Private Shared Sub Append(text As System.Text.StringBuilder, label As String, value As Func(Of String))
        Try
            text.AppendLine(label & ": " & value())
        Catch ex As Exception
            text.AppendLine(label & ": (not read: " & ex.Message & ")")
        End Try
    End Sub

    Private Shared Function ThreadText() As String
        Dim thread As Threading.Thread = Threading.Thread.CurrentThread
        ' Produces text such as 7 "Main", background=False, pool=False; the quoted name is left
        ' out when the thread has none.
        Return thread.ManagedThreadId & If(String.IsNullOrEmpty(thread.Name), "", " """ & thread.Name & """") & ", background=" & thread.IsBackground & ", pool=" & thread.IsThreadPoolThread
    End Function

    Private Shared Function ProcessText() As String
        Using process = Diagnostics.Process.GetCurrentProcess
            ' Integer division truncates, e.g. 157286400 bytes gives 150 MB; the uptime is
            ' formatted as d.hh:mm:ss, e.g. 1.02:03:04.
            Return "working set " & process.WorkingSet64 \ (1024 * 1024) & " MB, private " & process.PrivateMemorySize64 \ (1024 * 1024) & " MB, handles " & process.HandleCount & ", GDI objects " & GetGuiResources(process.Handle, GR_GDIOBJECTS) & ", USER objects " & GetGuiResources(process.Handle, GR_USEROBJECTS) & ", running " & (DateTime.Now - process.StartTime).ToString("d\.hh\:mm\:ss")
        End Using
    End Function

    ''' <summary>
    ''' user32 GetGuiResources returns the number of GDI or USER objects the process holds, selected
    ''' by uiFlags.
    ''' </summary>
    <Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="GetGuiResources")>
    Private Shared Function GetGuiResources(hProcess As IntPtr, uiFlags As Integer) As Integer
    End Function

    ''' <summary>The error dump folder, or a folder under the temp path when that cannot be read.</summary>
    Private Shared Function FolderPath() As String
        Try
            ' Any exception while resolving the configured folder falls through to the temp-path
            ' folder below.
            Return ElectricalOMCommon.Directories.Dir.ErrorDumpDir.ToString
        Catch
            ' CreateDirectory also returns the existing folder, so repeated crashes reuse the same
            ' folder.
            Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "ElectricalOM ErrorDump")).FullName
        End Try
    End Function

    Private Shared Sub Prune(folder As String)
        Try
            ' Only files matching crash_*.txt are counted, so other files in the dump folder are
            ' never deleted.
            Dim oldFiles = New IO.DirectoryInfo(folder).GetFiles("crash_*.txt")
            If oldFiles.Length > MaxFiles Then
                ' Sorts newest first, so indexes 0 to MaxFiles−1 are kept; e.g. 23 files leave
                ' indexes 20, 21 and 22 to delete.
                Array.Sort(oldFiles, Function(a, b) b.LastWriteTimeUtc.CompareTo(a.LastWriteTimeUtc))
                For i = MaxFiles To oldFiles.Length - 1
                    Try
                        ' Each delete has its own Try, so a locked file does not stop the
                        ' remaining deletions.
                        oldFiles(i).Delete()
                    Catch
                    End Try
                Next
            End If
        Catch
        End Try
    End Sub

#Region "Full crash dump menu item"

    ''' <summary>
    ''' This per-executable LocalDumps key must match the key written into the .reg text in
    ''' SetDumpType.
    ''' </summary>
    Private Const LocalDumpsKey As String = "SOFTWARE\Microsoft\Windows\Windows Error Reporting\LocalDumps\ElectricalOM.exe"
    ''' <summary>
    ''' DumpType values that Windows Error Reporting reads: 1 for a small dump, 2 for a full dump.
    ''' </summary>
    Private Const DumpTypeSmall As Integer = 1
    Private Const DumpTypeFull As Integer = 2
    ''' <summary>
    ''' The DumpCount value written to the registry, and the number quoted to the user as the dumps
    ''' Windows keeps.
    ''' </summary>
    Private Const DumpCount As Integer = 3

    ''' <summary>
    ''' Shared fields filled by AddMenuItems and read by FullDumpsItem_Click; calling AddMenuItems
    ''' again replaces both.
    ''' </summary>
    Private Shared _fullDumpsItem As ToolStripMenuItem
    Private Shared _fullDumpsOwner As Form

    ''' <summary>Adds the crash report items to a menu: a Full Crash Dumps checkbox and
    ''' Send Crash Report...</summary>
    Friend Shared Sub AddMenuItems(menu As ToolStripMenuItem, owner As Form)
        ' Any failure while building the items is swallowed, so the menu is simply left without
        ' them.
        Try
            _fullDumpsOwner = owner
            _fullDumpsItem = New ToolStripMenuItem("Full Crash Dumps")
            _fullDumpsItem.Name = "FullCrashDumpsToolStripMenuItem"
            ' The first check mark comes from the registry, not from any stored setting.
            _fullDumpsItem.Checked = FullDumpsOn()
            AddHandler _fullDumpsItem.Click, AddressOf FullDumpsItem_Click
            menu.DropDownItems.Add(_fullDumpsItem)
            Dim sendItem = New ToolStripMenuItem("Send Crash Report...")
            sendItem.Name = "SendCrashReportToolStripMenuItem"
            AddHandler sendItem.Click, Sub()
                                           ' The dialog is owned by the stored form and disposed
                                           ' when it closes.
                                           Using report = New SendCrashReport()
                                               report.ShowDialog(_fullDumpsOwner)
                                           End Using
                                       End Sub
            menu.DropDownItems.Add(sendItem)
        Catch
        End Try
    End Sub

    ''' <summary>True when Windows writes full crash dumps of the program.</summary>
    Friend Shared Function FullDumpsOn() As Boolean
        Try
            Using baseKey = RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, RegistryView.Registry64)
                Using dumpKey = baseKey.OpenSubKey(LocalDumpsKey)
                    ' A DWORD is read back as a boxed Integer; a missing key, a missing value or
                    ' another value type gives False.
                    Return dumpKey IsNot Nothing AndAlso TypeOf dumpKey.GetValue("DumpType") Is Integer AndAlso CInt(dumpKey.GetValue("DumpType")) = DumpTypeFull
                End Using
            End Using
        Catch
            Return False
        End Try
    End Function

    Private Shared Sub FullDumpsItem_Click(sender As Object, e As EventArgs)
        Dim owner = _fullDumpsOwner
        ' The direction comes from the registry rather than the check mark, so a setting changed
        ' outside the program is still toggled the right way.
        Dim turningOn = Not FullDumpsOn()
        ' OrElse skips the prompt when turning off; when turning on, the default button is No, so
        ' pressing Enter changes nothing.
        If Not turningOn OrElse MessageBox.Show(owner, "Full crash dumps record the whole memory of the program when it closes because of an error, so that GARVAVIK can find the cause." & vbCrLf & vbCrLf & "Each dump is about the size of the program's memory, often a few hundred MB; Windows keeps the newest " & DumpCount & " in " & Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CrashDumps. Without them a small dump of a few MB is written." & vbCrLf & vbCrLf & "Windows will ask for administrator permission. Turn full crash dumps on?", "Full Crash Dumps", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
            ' Turning off writes the small dump type instead of removing the key.
            Dim failure = SetDumpType(If(turningOn, DumpTypeFull, DumpTypeSmall))
            ' Reads the registry again instead of trusting the return value, so the check mark
            ' shows the actual state.
            _fullDumpsItem.Checked = FullDumpsOn()
            ' Warns only when the state did not change and a failure was returned; a declined
            ' prompt returns "" and shows the first sentence without a reason.
            If _fullDumpsItem.Checked <> turningOn AndAlso failure IsNot Nothing Then MessageBox.Show(owner, "The crash dump setting was not changed." & If(failure = "", "", vbCrLf & vbCrLf & failure), "Full Crash Dumps", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>Sets DumpType and DumpCount under the Windows Error Reporting LocalDumps key by
    ''' importing a .reg file with elevation. Returns Nothing on success, an empty string when the
    ''' prompt was declined, and otherwise the reason it failed.</summary>
    Private Shared Function SetDumpType(dumpType As Integer) As String
        ' A fresh GUID in the name, 32 hex digits in N format, keeps concurrent or leftover temp
        ' files from colliding.
        Dim regFile = IO.Path.Combine(IO.Path.GetTempPath(), "ElectricalOM_dumps_" & Guid.NewGuid().ToString("N") & ".reg")
        Try
            ' Written as UTF-16 with the Version 5.00 header that reg import accepts; values are 8
            ' hex digits, e.g. 2 becomes dword:00000002.
            IO.File.WriteAllText(regFile, "Windows Registry Editor Version 5.00" & vbCrLf & vbCrLf &
                                 "[HKEY_LOCAL_MACHINE\SOFTWARE\Microsoft\Windows\Windows Error Reporting\LocalDumps\ElectricalOM.exe]" & vbCrLf &
                                 """DumpType""=dword:" & dumpType.ToString("x8") & vbCrLf &
                                 """DumpCount""=dword:" & DumpCount.ToString("x8") & vbCrLf,
                                 Text.Encoding.Unicode)
            ' UseShellExecute with the runas verb makes Windows ask for elevation, which writing
            ' under HKEY_LOCAL_MACHINE requires.
            Using importer = Diagnostics.Process.Start(New ProcessStartInfo(IO.Path.Combine(Environment.SystemDirectory, "reg.exe"), "import """ & regFile & """") With {.UseShellExecute = True, .Verb = "runas", .WindowStyle = ProcessWindowStyle.Hidden})
                ' Waits up to 60 seconds; any return here still disposes the process and runs the
                ' Finally block that deletes the .reg file.
                If Not importer.WaitForExit(60000) Then Return "reg.exe did not finish."
                If importer.ExitCode <> 0 Then Return "reg.exe ended with code " & importer.ExitCode & "."
            End Using
            Return Nothing
        Catch ex As ComponentModel.Win32Exception When ex.NativeErrorCode = 1223
            Return "" ' the Windows prompt was declined
        Catch ex As Exception
            Return ex.Message
        Finally
            Try
                ' Runs on every return path; a failed delete only leaves the temp file behind.
                IO.File.Delete(regFile)
            Catch
            End Try
        End Try
    End Function

#End Region

End Class
