Imports System.IO
Imports System.IO.Compression
Imports ElectricalOMCommon

Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>Set by RestartApp: the program starts again once this window has closed.</summary>
    Private Shared _restart_after_close As Boolean = False

    Private Sub mainform_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.Functions._GlobalData = New GlobalData(Me)
        ' Unregistered: the window closes at once (see the licence start-up).
        If Not ElectricalOMCommon.Functions.stateVars("IsReg") Then
            Close()
            Exit Sub
        End If
        ElectricalOMCommon.Functions.ValitadeRegistry()
        ElectricalOMCommon.Functions.InitTreeNodeAvailableProperties()
        Electrical2OMeditionFunctions.methods = load_data.load_methods()
        Electrical2OMeditionFunctions.methods_descriptions = load_data.load_method_description()
        Electrical2OMeditionFunctions.cables = load_data.load_cables()
        ' The published device index: each device is found by its id through its family's file.
        InitVariables.ProdectiveDeviceSelector = New ElectricalOMCommon.pdselector2
        InitVariables.ProdectiveDeviceSelector.Init()
        ' The busbar trunking library and the cascading (back-up) tables of the data folder, read once a process.
        If GlobalData.Busbars_Manufactures.Count = 0 Then GlobalData.InitBusbars()
        If GlobalData.Cascadings.Count = 0 Then Cascading.Init()
        Text = "ElectricalOM " & My.Application.Info.Version.ToString()
        update_filemenu()
        _add_boq_export_menu(Me, EventArgs.Empty)
        CrashLog.AddMenuItems(SupportToolStripMenuItem, Me)
    End Sub

    Private Sub mainform_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If IsDisposed OrElse Not ElectricalOMCommon.Functions.stateVars("IsReg") Then Exit Sub
        ' The program starts with one blank project, which a project opened next replaces.
        checkForFirstChild = True
        ShowNewForm(NewFileToolStripMenuItem, EventArgs.Empty)
        checkForFirstChild = False
        For Each arg As String In My.Application.CommandLineArgs
            OpenInstance(arg)
        Next
        _open_next_instance_files()
    End Sub

    Private Sub mainform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If e.Cancel Then Exit Sub
        If ServerLiceseTimer IsNot Nothing Then ServerLiceseTimer.Stop()
        If ServerOnlineLicenseTimer IsNot Nothing Then ServerOnlineLicenseTimer.Stop()
        ' The network seat is given back.
        Try
            If InitVariables.CL IsNot Nothing AndAlso InitVariables.CL.isConnectedToSERVER Then
                InitVariables.CL.m_UDP.StopListen()
            End If
        Catch ex As Exception
        End Try
        ' A licence read on another machine's fingerprint is released on exit.
        If ElectricalOMCommon.Functions.MustDeactivateOnExit Then
            Try
                LicenseManager.DeactivateLicenseSignatureElectricalCalc(ElectricalOMCommon.Functions.stateVars("serialnumber"), True, False)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub mainform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If _restart_after_close Then
            _restart_after_close = False
            Try
                Process.Start(Application.ExecutablePath)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens a project file (.eom): the one in outopenfilename when openfromout is 1, otherwise the one
    ''' the user picks. The project is read into a new project window, which ShowNewForm then shows.
    ''' </summary>
    Friend Sub OpenFile(ByVal sender As Object, ByVal e As EventArgs) Handles OpenFileToolStripMenuItem.Click, OpenToolStripButton.Click
        If CheckNewMainError() Then Exit Sub
        Dim fileName As String
        If openfromout = 1 Then
            fileName = outopenfilename
        Else
            Using dialog As New OpenFileDialog()
                Try
                    dialog.InitialDirectory = InitVariables.LastDir
                Catch ex As Exception
                    dialog.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
                End Try
                dialog.Filter = "ElectricalOM (*.eom)|*.eom"
                dialog.Title = If(lang = "_en", "Open...", "Άνοιγμα...")
                If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                fileName = dialog.FileName
            End Using
        End If

        ' A project that is open already is brought to the front.
        For Each child As Form In MdiChildren
            Dim open_main As main = TryCast(child, main)
            If open_main IsNot Nothing AndAlso Not open_main.UnderCloasing AndAlso String.Equals(open_main.FILENAME_PATH, fileName, StringComparison.OrdinalIgnoreCase) Then
                If Not _batch_open_note("already open") Then open_main.Activate()
                Exit Sub
            End If
        Next
        If Not File.Exists(fileName) Then
            If Not _batch_open_note("not opened: the file does not exist") Then
                MessageBox.Show("The file " & fileName & " does not exist.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor
        Try
            If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
            SplashScreenManager1.ShowWaitForm()
            SplashScreenManager1.SetWaitFormDescription("Opening project")
        Catch ex As Exception
        End Try

        Dim m As main = Nothing
        Dim previous As main = _ActiveMain
        Dim extracted As New List(Of String)
        Try
            EomZip.CheckArchive(fileName)
            Dim entries As New List(Of String)
            Using archive As ZipArchive = ZipFile.OpenRead(fileName)
                For Each entry As ZipArchiveEntry In archive.Entries
                    entries.Add(entry.FullName)
                Next
            End Using

            Dim version_entry As String = entries.FirstOrDefault(Function(n) n.StartsWith("version_") AndAlso n.EndsWith(".xml"))
            If version_entry IsNot Nothing Then
                Using s As Stream = EomZip.OpenEntryReadAhead(fileName, version_entry)
                    _report_project_of_a_newer_version(CStr(XDocument.Load(s).Root.Attribute("v")))
                End Using
            End If

            Dim project_entry As String = entries.FirstOrDefault(Function(n) n.EndsWith(".tmpeom"))
            If project_entry Is Nothing Then Throw New InvalidDataException("The project file has no project entry.")
            Dim symbols_entry As String = entries.FirstOrDefault(Function(n) n.EndsWith(".vdml") AndAlso Not n.StartsWith("plan_"))
            Dim plan_entry As String = entries.FirstOrDefault(Function(n) n.StartsWith("plan_") AndAlso n.EndsWith(".vdml"))

            Dim symbols_file As String = Nothing
            If symbols_entry IsNot Nothing Then
                symbols_file = ElectricalOMCommon.Functions.TempDirectory() & Functions.getGUID(False) & ".vdml"
                EomZip.ExtractEntry(fileName, symbols_entry, symbols_file)
                extracted.Add(symbols_file)
            End If

            OLD_VERSION_FLAG = 0
            m = New main
            m.FILENAME_PATH = fileName
            m.Text = Path.GetFileName(fileName)
            m.FromOpen = True
            m.FromOpenMainFormForDemoCheck = True
            ' The project data read with the project is attached to the active window.
            _ActiveMain = m
            ' Until the project's own data is read (it replaces this), the nodes read find an empty one, as in the imports.
            ElectricalOMCommon.Functions._GlobalData.AddProjectData(New ProjectData(ElectricalOMCommon.Functions._GlobalData), m)
            Using s As Stream = EomZip.OpenEntryReadAhead(fileName, project_entry)
                m.LoadProjectFromStream(s, symbols_file)
            End Using

            If plan_entry IsNot Nothing Then
                Dim plan_file As String = Path.Combine(ElectricalOMCommon.Functions.TempDirectory(), plan_entry)
                EomZip.ExtractEntry(fileName, plan_entry, plan_file)
                m.KeepPlanFile(plan_file, fileName)
            End If
        Catch ex As Exception
            _ActiveMain = previous
            If m IsNot Nothing Then
                ElectricalOMCommon.Functions._GlobalData.ProjectsData.Remove(m)
                m.Dispose()
            End If
            Try
                If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
            Catch ex1 As Exception
            End Try
            Cursor = Cursors.Default
            If _is_archive_read_error(ex) OrElse TypeOf ex Is InvalidDataException Then
                _show_corrupted_project_message()
            ElseIf Not _batch_open_note("not opened: " & ex.Message) Then
                MessageBox.Show("Error opening file: " & vbCrLf & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        Finally
            For Each f As String In extracted
                Try
                    File.Delete(f)
                Catch ex As Exception
                End Try
            Next
        End Try

        ' A project of the first beta format is rebuilt into a new project.
        If ElectricalOMCommon.Functions.BetaRecreateSupply IsNot Nothing Then
            _ActiveMain = previous
            ElectricalOMCommon.Functions._GlobalData.ProjectsData.Remove(m)
            m.Dispose()
            FixBeta(fileName)
        Else
            ' The project data was attached under the new window: ShowNewForm adds a blank one, so it is taken off
            ' here and goes back at the window's Load, which ShowNewForm's Show raises before Shown (under Mono
            ' inside Show) reads it (options, labels, calculation switches).
            Dim data As ProjectData = Nothing
            If ElectricalOMCommon.Functions._GlobalData.ProjectsData.ContainsKey(m) Then
                data = ElectricalOMCommon.Functions._GlobalData.ProjectsData(m)
                ElectricalOMCommon.Functions._GlobalData.ProjectsData.Remove(m)
            End If
            If data IsNot Nothing Then AddHandler m.Load, Sub() ElectricalOMCommon.Functions._GlobalData.AddProjectData(data, m)
            ShowNewForm(m, e)
            Try
                File.WriteAllText(fileName & ".eomaccess", LicenseManager.pc_name())
            Catch ex As Exception
            End Try
            setRecentFile(fileName)
            update_filemenu()
        End If
        Try
            If SplashScreenManager1.IsSplashFormVisible Then SplashScreenManager1.CloseWaitForm()
        Catch ex As Exception
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>The "BOQ from folder (Excel)" item.</summary>
    Private Sub op(sender As Object, e As EventArgs)
        BoqFolderExportRunner.Run(Me)
    End Sub

    ''' <summary>Starts the program again once this window has closed (after an activation).</summary>
    Friend Shared Sub RestartApp()
        _restart_after_close = True
    End Sub

    ''' <summary>Ends the process at once, without the closing handlers.</summary>
    Friend Sub ForceKill()
        ForceClose = True
        Process.GetCurrentProcess().Kill()
    End Sub

    ''' <summary>Forgets the active project once no project window is left.</summary>
    Friend Sub ClearActiveMdi()
        _ActiveMain = Nothing
        setRegulationStatus()
    End Sub

    ''' <summary>Shows the regulation of the active project in the title bar.</summary>
    Friend Sub setRegulationStatus()
        Dim m As main = _ActiveMain
        BarStaticItem1.Caption = If(m Is Nothing, "", m.RegulationString())
    End Sub
    ''' <summary>
    ''' The recent projects stored under the Settings key: LastProject1..10 and LastProjectUsed1..10
    ''' (round-trip date, empty when unknown). Always _recent_projects_count entries, "" for an empty slot.
    ''' </summary>
    Private Function _read_recent_projects(ByVal regKey As Microsoft.Win32.RegistryKey) As List(Of (filename As String, last_use As Date?))
        Dim projects As New List(Of (filename As String, last_use As Date?))
        For i As Integer = 1 To _recent_projects_count
            Dim filename As String = CStr(If(regKey.GetValue("LastProject" & i), ""))
            Dim used As String = CStr(If(regKey.GetValue("LastProjectUsed" & i), ""))
            Dim last_use As Date? = Nothing
            Dim parsed As Date
            If used <> "" AndAlso Date.TryParse(used, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.RoundtripKind, parsed) Then last_use = parsed
            projects.Add((filename, last_use))
        Next
        Return projects
    End Function

    ''' <summary>Makes sure the File menu holds Shortcut1.._recent_projects_count, each opening its recent project.</summary>
    Private Sub _ensure_recent_project_items()
        Dim previous As ToolStripItem = Nothing
        For i As Integer = 1 To _recent_projects_count
            Dim item As ToolStripItem = FileMenu.DropDownItems("Shortcut" & i)
            If item Is Nothing Then
                item = New ToolStripMenuItem() With {.Name = "Shortcut" & i, .Visible = False}
                Dim index As Integer = If(previous Is Nothing, FileMenu.DropDownItems.Count, FileMenu.DropDownItems.IndexOf(previous) + 1)
                FileMenu.DropDownItems.Insert(index, item)
            End If
            If item.Tag Is Nothing Then
                item.Tag = i
                AddHandler item.Click, AddressOf _recent_project_item_click
            End If
            previous = item
        Next
    End Sub

    Private Sub _hide_recent_project_items()
        For i As Integer = 1 To _recent_projects_count
            Dim item As ToolStripItem = FileMenu.DropDownItems("Shortcut" & i)
            If item IsNot Nothing Then item.Visible = False
        Next
    End Sub

    ''' <summary>Opens the recent project of a Shortcut item.</summary>
    Private Sub _recent_project_item_click(sender As Object, e As EventArgs)
        Dim index As Integer = CInt(CType(sender, ToolStripItem).Tag)
        Dim path As String = _recent_projects(index - 1)
        If String.IsNullOrEmpty(path) Then Exit Sub
        OLD_VERSION_FLAG = 0
        openfromout = 1
        outopenfilename = path
        Try
            OpenFile(Me, EventArgs.Empty)
        Finally
            openfromout = 0
        End Try
    End Sub
End Class
