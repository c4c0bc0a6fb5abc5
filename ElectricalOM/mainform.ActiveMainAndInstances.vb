' Adds project-window management and licence inactivity handling to the main tabbed MDI form. New
' empty projects are created here, and project windows built by file opening are registered and
' shown here; `_ActiveMain` tracks the current one, and `_GlobalData.ProjectsData` keeps one entry
' per window. Paths from a later program instance are queued under `_nextInstanceLock` until
' `_open_next_instance_files` marks the form ready, and are opened directly after that. Two
' licence timers auto-save every open project before showing a 60-second countdown, and can
' release the seat or end the process. The recent-projects menu is rebuilt from the registry.
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraSplashScreen
Imports ElectricalOMCalculations
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Classes
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports CyriRo
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Bson
Imports System.IO
Imports System.Management
Imports System.Net.Sockets
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.librarySpecific

Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' Any wait form is closed first so the error box is not left behind it. When
    ''' `_batch_open_note` returns True, the note replaces the message box entirely.
    ''' </summary>
    Private Sub _show_corrupted_project_message()
        Try
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
        Catch
            'if the splash form isn't visible, ignore the error
        End Try

        If _batch_open_note("not opened: the file appears to be corrupted") Then
            Return
        End If
        MessageBox.Show("The file appears to be corrupted." & vbCrLf & vbCrLf &
    "Please try one of the following options:" & vbCrLf & vbCrLf &
    "1. Open the backup file:" & vbCrLf &
    "   Navigate to the same directory and locate the '.bak' file." & vbCrLf &
    "   Rename it to remove the '.bak' extension (e.g., 'filename.bak' → 'filename.eom')," & vbCrLf &
    "   then attempt to open it." & vbCrLf & vbCrLf &
    "2. Restore from an auto-saved version:" & vbCrLf &
    "   Go to Edit > Project Info and Options... > Program Defaults > Press the auto-saved files folder button" & vbCrLf &
    "   to locate and open an automatically saved version of your file.",
    "Error",
    MessageBoxButtons.OK,
    MessageBoxIcon.Error)
    End Sub

    ''' <summary>Detects archive read errors embedded as an inner exception with the "EomArchiveRead" marker.</summary>
    Private Shared Function _is_archive_read_error(e As Exception) As Boolean
        ' Walks the `InnerException` chain from the outermost exception inward, so a marker on any
        ' wrapped level is found. A Nothing argument skips the loop and returns False.
        Dim cursor As Exception = e
        While cursor IsNot Nothing
            If cursor.Data IsNot Nothing AndAlso
               cursor.Data.Contains("EomArchiveRead") Then Return True
            cursor = cursor.InnerException
        End While
        Return False
    End Function

    ''' <summary>Appends one timing line to C:\scr\save_trace\trace.log so the user
    ''' can watch the breadcrumb live with `Get-Content -Wait`.
    ''' Calls are compiled out of Release. Does nothing if the trace directory doesn't exist.</summary>
    <Conditional("DEBUG")>
    Friend Shared Sub _trace_save(stepName As String, Optional begin As Boolean = False)
        ' Every error is swallowed, so tracing can never interrupt the save it measures. Each line
        ' shows the time since the previous line, not since `begin`. For example, calls at 120 ms
        ' and 450 ms after a `begin` call print 120 and 330.
        Try
            If Not Directory.Exists("C:\scr\save_trace") Then Return
            If begin Then
                _save_trace_clock.Restart()
                _save_trace_last = 0
            End If
            Dim t = _save_trace_clock.ElapsedMilliseconds
            File.AppendAllText("C:\scr\save_trace\trace.log",
                               DateTime.Now.ToString("HH:mm:ss.fff") & "  " &
                               (t - _save_trace_last).ToString.PadLeft(7) & " ms  " &
                               stepName & vbCrLf)
            _save_trace_last = t
        Catch
        End Try
    End Sub
    Property ActiveMain As main
        Get
            Return _ActiveMain
        End Get
        Set(value As main)
            _ActiveMain = value
        End Set
    End Property
    ''' <summary>
    ''' The reference is cleared only if the closing window is still the active one, so an older
    ''' window cannot erase a newer active project.
    ''' </summary>
    Public Sub MakeActiveMainNull(_m As main)
        If _m Is _ActiveMain Then
            _ActiveMain = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Stopping before setting `Interval` and starting again pushes the next Tick a full interval
    ''' later on every call, so any activity restarts the countdown. For example, an interval
    ''' setting of 15 gives 900000 ms.
    ''' </summary>
    Friend Sub SetServerLicenseActivity()
        If IsServerLicense Then
            If ServerLiceseTimer Is Nothing Then ServerLiceseTimer = New Timer
            ServerLicenseHasActivity = True
            ServerLiceseTimer.Stop()
            ServerLiceseTimer.Interval = ServerLicensrTimerMinInterval * 60 * 1000 ' minutes to milliseconds
            ServerLiceseTimer.Start()
            ServerLicenseHasActivity = False
        End If
    End Sub
    ''' <summary>
    ''' On timeout, every project is auto-saved before the modal countdown appears. An OK result
    ''' counts as activity and restarts the countdown. Any other result stops `m_UDP` listening when
    ''' connected; otherwise it shows the deactivation form, sets `ForceClose` and ends the process
    ''' with `End`.
    ''' </summary>
    Friend Sub CheckServerLiceseTimout() Handles ServerLiceseTimer.Tick
        If Not SkipServerActivityCheck Then
            If IsServerLicense AndAlso Not ServerLicenseHasActivity Then
                If InitVariables.CL Is Nothing OrElse InitVariables.CL.isConnectedToSERVER Then
                    Dim mm As New MyMsg
                    mm.ForServerLicenseClose = True
                    mm.EndTime = 60
                    mm.Label1.Text = "ElectricalOM: No activity presented. The license seat will be released in:"
                    mm.Label2.Text = mm.EndTime.ToString
                    ForceAutoSave()
                    If mm.ShowDialog(Me) <> DialogResult.OK Then
                        If InitVariables.CL IsNot Nothing AndAlso InitVariables.CL.isConnectedToSERVER Then
                            InitVariables.CL.m_UDP.StopListen()
                        Else
                            Dim m As New ActivationInternetElectricalCalc
                            m.FromAutoDeactivate = True
                            m.ForceAutoDeactivate = True
                            m.cont = True
                            m.ShowDialog(Me)
                            ForceClose = True
                            End
                        End If
                    Else
                        SetServerLicenseActivity()
                    End If
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Unlike the seat timer, this one returns early while it is already running, so activity does
    ''' not postpone the check. Validation happens at a fixed interval from the first start.
    ''' </summary>
    Friend Sub SetServerOnlineLicenseActivity()
        If IsServerOnlineLicense Then
            If ServerOnlineLicenseTimer Is Nothing Then ServerOnlineLicenseTimer = New Timer
            If ServerOnlineLicenseTimer.Enabled Then Exit Sub
            ServerOnlineLicenseTimer.Interval = ServerOnlineLicenseTimerMinInterval * 60 * 1000 ' minutes to milliseconds
            ServerOnlineLicenseTimer.Start()
        End If
    End Sub

    ''' <summary>
    ''' Each Tick re-validates the serial online. An "OK" reply leaves the timer running, because
    ''' the restart call exits while the timer is enabled. On failure the timer is stopped, projects
    ''' are saved, and a non-modal warning is shown. A non-Nothing `ServerOnlineWarning` keeps a
    ''' second warning from opening.
    ''' </summary>
    Friend Sub CheckServerOnlinceLiceseTimeout() Handles ServerOnlineLicenseTimer.Tick
        If Not SkipServerOnlineActivityCheck Then
            If IsServerOnlineLicense AndAlso Not ServerOnlineLicenseActive Then
                If InitVariables.CL Is Nothing OrElse InitVariables.CL.isConnectedToSERVER Then
                    If NewActivationModule.setOnlineServerSerialLog(stateVars("serialnumber"), stateVars("ServerOnlineKey")) = "OK" Then

                        SetServerOnlineLicenseActivity()

                    Else
                        'alert
                        If ServerOnlineWarning Is Nothing Then
                            ServerOnlineLicenseTimer.Stop()
                            ForceAutoSave()

                            ServerOnlineWarning = New ServerOnLineMsg
                            ServerOnlineWarning.ForServerLicenseClose = True
                            ServerOnlineWarning.EndTime = 60
                            ServerOnlineWarning.Label1.Text = "ElectricalOM: Online license cannot be validated. Check your connection and click Refresh. If it is not restored the application will close, so save your work now. Seat released in:"
                            ServerOnlineWarning.Label2.Text = ServerOnlineWarning.EndTime.ToString
                            AddHandler ServerOnlineWarning.Resolved, AddressOf OnServerOnlineWarningResolved
                            ServerOnlineWarning.Show(Me)
                        End If

                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The handler is detached and the field cleared so a later failure can raise a fresh warning.
    ''' Success restarts the stopped timer. Failure while connected stops listening and restarts the
    ''' timer so validation repeats; otherwise the process ends after the deactivation form.
    ''' </summary>
    Private Sub OnServerOnlineWarningResolved(sender As Object, validated As Boolean)
        Dim dlg = DirectCast(sender, ServerOnLineMsg)
        RemoveHandler dlg.Resolved, AddressOf OnServerOnlineWarningResolved
        ServerOnlineWarning = Nothing
        If validated Then
            SetServerOnlineLicenseActivity()
        Else
            If InitVariables.CL IsNot Nothing AndAlso InitVariables.CL.isConnectedToSERVER Then
                InitVariables.CL.m_UDP.StopListen()
                ServerOnlineLicenseTimer.Start()
            Else
                Dim m As New ActivationInternetElectricalCalc
                m.FromAutoDeactivate = True
                m.ForceAutoDeactivate = True
                m.cont = True
                m.ShowDialog(Me)
                ForceClose = True
                End
            End If
        End If
    End Sub
    ''' <summary>
    ''' Because `_trace_save` is conditional on DEBUG, a failed child save is silently dropped in
    ''' Release builds.
    ''' </summary>
    Sub ForceAutoSave()
        For Each child As main In MdiChildren
            ' Each child has its own Try, so an exception from one child does not skip the saves
            ' of the remaining children.
            Try
                save(True, child, False)
            Catch ex As Exception
                _trace_save("ForceAutoSave failed for " & child.Text & ": " & ex.Message)
            End Try
        Next

    End Sub
    ''' <summary>
    ''' Returns True when 11 or more project windows are open, which limits the form to 11. Callers
    ''' treat True as "stop".
    ''' </summary>
    Function CheckNewMainError() As Boolean
        If MdiChildren.Length >= 11 Then
            MessageBox.Show("Project limit reached. Please close existing projects before opening or creating new ones.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' The sender's name picks the path. Controls named "New…" create an empty project. Any other
    ''' sender must be a fully built project window from file opening, and is only registered and
    ''' shown.
    ''' </summary>
    Friend Sub ShowNewForm(sender As Object, e As EventArgs) Handles NewFileToolStripMenuItem.Click, NewToolStripButton.Click, NewToolStripMenuItem.Click
        If CheckNewMainError() Then Exit Sub
        Cursor = Cursors.WaitCursor
        ForceClose = False
        If sender.name.startswith("New") Then
            If IsReadOnly Then
                Cursor = Cursors.Default
                MessageBox.Show("Readonly mode")
                Exit Sub
            End If

            Try
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                SplashScreenManager1.ShowWaitForm()
                SplashScreenManager1.SetWaitFormDescription("")
            Catch ex As Exception
                'if the splash form isn't visible, ignore the error
            End Try


            ' The new window becomes active before `Show`, and is registered in `ProjectsData`
            ' under itself as key, before any project settings are written.
            Dim m As New main
            _ActiveMain = m
            m.Cursor = Cursors.WaitCursor
            If checkForFirstChild Then
                m.isFirstMain = True
            End If

            m.MdiParent = Me
            _GlobalData.ProjectsData.Add(m, New ProjectData(_GlobalData))
            Try
                m.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
                m.ProjectData.SaveLicensePower = stateVars("Power")
                m.ProjectData.ProjectID = getGUID(False)
                m.Show()

                ' `SettingMainOptions` stays True while program-default checkboxes are copied into
                ' this project's menu items and settings.
                m.SettingMainOptions = True
                If m.Options.CheckBoxEnableCurrentLimiting.Checked Then
                    m.ToolStripMenuItemCalcsUseCurrentLimiting.Checked = True
                    m.ProjectData.Main_UseCurrentLimiting = True
                End If

                m.TreeView1.ZoomToNodeAllow = True 'hide redraw of the drawing when the tree nodeset changes (it is used for each node clitk or collapse etc)

                m.ActiveAutoLayoutModeToolStripMenuItem.Checked = True
                If m.Options.CheckBoxTreeMultiSelections.Checked Then
                    m.MultiSelectionsToolStripMenuItem.Checked = True
                End If
                If m.Options.CheckBoxTreeMultiSources.Checked Then
                    m.AllowMultisourcesToolStripMenuItem.Checked = True
                    m._TreeView1.AllowMultiTreeSources = m.AllowMultisourcesToolStripMenuItem.Checked
                    m._schematics_control._ptr_root.AllowMultiTreeSources = m.AllowMultisourcesToolStripMenuItem.Checked
                End If
                m.SettingMainOptions = False

                m.Cursor = Cursors.Default
                ' Creating a project counts as activity for both licence timers.
                SetServerLicenseActivity()
                SetServerOnlineLicenseActivity()

            Catch ex As Exception
                MessageBox.Show("Error creating project: " & ex.Message)

            End Try
            Cursor = Cursors.Default
            Try
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
            Catch ex As Exception
                'if the splash form isn"t visible, ignore the error
            End Try


        Else


            Dim m = ActiveMain
            ' `DirectCast` throws if the sender is not a project window. This happens before the
            ' `Try`, so such an error propagates to the caller.
            _ActiveMain = DirectCast(sender, main)
            _GlobalData.ProjectsData.Add(sender, New ProjectData(_GlobalData))
            Try
                SetServerLicenseActivity()
                SetServerOnlineLicenseActivity()

                DirectCast(sender, main)._from_open_file = True
                DirectCast(sender, main).MdiParent = Me
                DirectCast(sender, main).Show()

                ' After a file opens, the first other window titled "Untitled1" is closed, so the
                ' file replaces a blank starting project. Only one such window is closed.
                For Each frm As Form In MdiChildren
                    If frm IsNot ActiveMain AndAlso frm.Text = "Untitled1" Then

                        frm.Close()

                        Exit For

                    End If
                Next

            Catch ex As Exception
                ' As a fallback, the logo file name is cleared and `Show` is retried. If that also
                ' fails, the error is shown in English when `lang` is "_en" and in Greek
                ' otherwise.
                Try
                    'MESSAGE has already been displayed from openfile
                    DirectCast(sender, main).FILENAME_LOGO = ""
                    sender.Show()

                Catch ex1 As Exception
                    If lang = "_en" Then
                        MessageBox.Show("Error opening file: " & vbCr & vbLf & ex1.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Σφάλμα κατά το άνοιγμα του αρχείου" & vbCr & vbLf & ex1.Message, "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                End Try
            End Try
        End If

        ' This counter is reached on both paths, but not after the limit or read-only exits.
        m_ChildFormNumber += 1
    End Sub
    Sub OpenInstance(args As String)
        ' The old-version flag is reset before every open attempt. Arguments that do not end in
        ' .eom are ignored.
        OLD_VERSION_FLAG = 0
        ' EndsWith ignores case here, so ".EOM" paths are opened too. openfromout tells OpenFile
        ' to read outopenfilename and is reset afterwards.
        If args.EndsWith(".eom", StringComparison.OrdinalIgnoreCase) Then
            openfromout = 1
            outopenfilename = args
            OpenFile(Me, New System.EventArgs())
            openfromout = 0
        End If
    End Sub
    ''' <summary>
    ''' This can be called from any thread. Before the form is ready, paths are only queued.
    ''' Afterwards they are marshalled to the UI thread with `BeginInvoke`, which does not wait. The
    ''' lock is released before opening, so a slow open never blocks other callers.
    ''' </summary>
    Friend Shared Sub OpenFromNextInstance(path As String)
        SyncLock _nextInstanceLock
            If Not _readyForNextInstance Then
                _nextInstanceFiles.Add(path)
                Return
            End If
        End SyncLock
        Dim mf = Functions._MainForm
        If mf.InvokeRequired Then
            mf.BeginInvoke(Sub() mf.OpenInstance(path))
        Else
            mf.OpenInstance(path)
        End If
    End Sub

    ''' <summary>
    ''' The ready flag is set and the queue swapped inside one lock. A path that arrives
    ''' concurrently therefore either lands in the swapped list or is opened directly, and is never
    ''' lost. Queued files open outside the lock, in arrival order.
    ''' </summary>
    Private Sub _open_next_instance_files()
        Dim files As List(Of String)
        SyncLock _nextInstanceLock
            _readyForNextInstance = True
            files = _nextInstanceFiles
            _nextInstanceFiles = New List(Of String)
        End SyncLock
        For Each f As String In files
            OpenInstance(f)
        Next
    End Sub

    ''' <summary>
    ''' Always returns 0. If the settings key is missing, `regPath` is Nothing and the first use
    ''' throws, which leaves every recent item hidden. The key is opened writable because entries
    ''' for missing files are blanked in place.
    ''' </summary>
    Private Function update_filemenu() As Integer

        Dim regPath As RegistryKey
        Dim regPathKey As RegistryKey = Nothing

        _ensure_recent_project_items()

        Try
            regPathKey = Registry.CurrentUser.OpenSubKey(regPathToMyApp + "\Settings", True)
            regPath = regPathKey

            _hide_recent_project_items()

            InitVariables.LastDir = regPath.GetValue("LastDir")

            'load recent projects
            Dim recent_projects = _read_recent_projects(regPath)
            'remove nonexisting files
            Dim recent_projects_existing As New List(Of (filename As String, last_use As Date?))
            ' Registry value names are 1-based ("LastProject1", …), while the list read from them
            ' is 0-based, hence `prj - 1`.
            For prj = 1 To _recent_projects_count
                Dim recent_projects_value = recent_projects(prj - 1).filename
                If recent_projects_value = "" Then
                    Continue For
                End If
                If System.IO.File.Exists(recent_projects_value) Then
                    recent_projects_existing.Add(recent_projects(prj - 1))
                Else
                    'file has been moved/deleted; remove it from the registry
                    regPath.SetValue("LastProject" & prj, "")
                    regPath.SetValue("LastProjectUsed" & prj, "")
                End If
            Next
            'sort according to last use
            recent_projects_existing = recent_projects_existing _
                .OrderByDescending(Function(p) If(p.last_use, DateTime.MinValue)).ToList

            ' Projects were sorted newest first, with undated entries treated as
            ' `DateTime.MinValue` and so placed last. For example, A used yesterday, B undated and
            ' C used today give C, A, B. `Shortcut1` then shows C's file name, with the full path
            ' and "Last used" in its tooltip.
            For smr As Integer = 1 To recent_projects_existing.Count
                ' Menu items are looked up by name. A missing item is skipped, and its
                ' `_recent_projects` slot is left unchanged.
                Dim m As ToolStripItem = FileMenu.DropDownItems("Shortcut" & smr)
                If m IsNot Nothing Then
                    _recent_projects(smr - 1) = recent_projects_existing(smr - 1).filename
                    m.Visible = True
                    m.Text = Path.GetFileName(recent_projects_existing(smr - 1).filename)
                    m.ToolTipText = recent_projects_existing(smr - 1).filename &
                        If(recent_projects_existing(smr - 1).last_use Is Nothing, "",
                        vbCrLf & "Last used: " & recent_projects_existing(smr - 1).last_use.Value.ToString("g"))
                End If
            Next

        Catch ex As Exception
            ' On any error every recent item is hidden, so the menu never shows a half-built list.
            _hide_recent_project_items()
        End Try
        ' The key is closed on both the success and the error paths.
        If regPathKey IsNot Nothing Then regPathKey.Close()
        Return 0

    End Function

End Class
