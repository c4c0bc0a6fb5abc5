''' <summary>
''' The main window's menu items of import and export, maintenance and help: each hands on to the
''' worker that does the job.
''' </summary>
Partial Public Class mainform

    ''' <summary>The active project, or Nothing after the message the importers give for none.</summary>
    Private Function _menu_active_main() As main
        Dim m As main = ActiveMain
        If m Is Nothing OrElse m.IsDisposed Then
            MessageBox.Show("Active Project not found. Please create a project first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        Return m
    End Function

#Region "Import and export"

    ''' <summary>Export, MobileEOM, All: the active supply's network.</summary>
    Private Sub AllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AllToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        _export_mobile_eom(m, Nothing)
    End Sub

    ''' <summary>Export, MobileEOM, Selected: the board selected in the tree and what it feeds.</summary>
    Private Sub SelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectedToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        _export_mobile_eom(m, m.TreeView1.SelectedNode)
    End Sub

    ''' <summary>The export wizard's choices, then the file the export is written to.</summary>
    Private Sub _export_mobile_eom(m As main, board As Tree.TreeNode)
        Dim options As MobileEOMExportOptions
        Using wizard As New MobileEOMExportWizard
            wizard.Init(m, board)
            If wizard.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            options = wizard.Options
        End Using
        Using dialog As New SaveFileDialog
            Try
                dialog.InitialDirectory = InitVariables.LastDir
            Catch ex As Exception
            End Try
            dialog.Filter = "MobileEOM Export (*.MobileEOM)|*.MobileEOM"
            dialog.FileName = ElectricalOMCommon.Functions.convertStringToValidFileName(m.ActiveSupply.Text) & ".MobileEOM"
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Cursor = Cursors.WaitCursor
            Try
                MobileEOMFunctions.MobileEOMExport(m, board, options).Save(dialog.FileName)
                MessageBox.Show("Successful export of MobileEOM file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                MessageBox.Show("Error exporting MobileEOM file." & vbCrLf & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                Cursor = Cursors.Default
            End Try
        End Using
    End Sub

    ''' <summary>Import, MobileEOM.</summary>
    Private Sub MobileEOMToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MobileEOMToolStripMenuItem.Click
        MobileEOMFunctions.ImportMobileEOM()
    End Sub

    ''' <summary>Import, Fast Test: the FastTest export window, one at a time.</summary>
    Private Sub FastTestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FastTestToolStripMenuItem.Click
        If activeFt Is Nothing OrElse activeFt.IsDisposed Then activeFt = New FTImport
        activeFt.Show(Me)
        activeFt.Activate()
    End Sub

    ''' <summary>Import, PD: the chosen design file becomes a new project.</summary>
    Private Sub PDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PDToolStripMenuItem.Click
        Using dialog As New OpenFileDialog
            Try
                dialog.InitialDirectory = InitVariables.LastDir
            Catch ex As Exception
            End Try
            dialog.Filter = "PD design file (*.*)|*.*"
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            PDimportFunctions.ImportPD(dialog.FileName)
        End Using
    End Sub

    ''' <summary>Import, Tysoft EasyCert project: its boards, to add to the active project.</summary>
    Private Sub TysoftEasyCertProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TysoftEasyCertProjectToolStripMenuItem.Click
        If _menu_active_main() Is Nothing Then Exit Sub
        Using dialog As New OpenFileDialog
            Try
                dialog.InitialDirectory = InitVariables.LastDir
            Catch ex As Exception
            End Try
            dialog.Filter = "Tysoft EasyCert project (*.*)|*.*"
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            If TysoftImport IsNot Nothing AndAlso Not TysoftImport.IsDisposed Then TysoftImport.Close()
            TysoftImport = New TysoftImport With {.file = dialog.FileName}
            TysoftImport.Show(Me)
        End Using
    End Sub

    ''' <summary>Import, ELECTRICAL2 OM edition project: the chosen .elx file becomes a new project.</summary>
    Private Sub ELECTRICAL2OMEditionProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ELECTRICAL2OMEditionProjectToolStripMenuItem.Click
        Electrical2OMeditionImport.ImportElectrical2OMedition()
    End Sub

    ''' <summary>Export, Tysoft EasyCert: the active supply's boards and circuits.</summary>
    Private Sub TysoftEasyCertToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TysoftEasyCertToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing OrElse m.ActiveSupply Is Nothing Then Exit Sub
        Dim file As String = _export_file_name(m, "Tysoft EasyCert (*.easycert)|*.easycert", ".easycert")
        If file Is Nothing Then Exit Sub
        TySoftExport.TySoftExportSupply(m.ActiveSupply).Save(file)
        MessageBox.Show("Successful export of Tysoft EasyCert file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Export, Electra Form: the active supply's boards and circuits.</summary>
    Private Sub ElectraFormToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ElectraFormToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing OrElse m.ActiveSupply Is Nothing Then Exit Sub
        Dim file As String = _export_file_name(m, "Electra Form (*.json)|*.json", ".json")
        If file Is Nothing Then Exit Sub
        IO.File.WriteAllText(file, ElectraFormsExport.ElectraFormsExportSupply(m.ActiveSupply))
        MessageBox.Show("Successful export of Electra Form file", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>The file an export is written to, named after the active supply; Nothing when cancelled.</summary>
    Private Function _export_file_name(m As main, filter As String, extension As String) As String
        Using dialog As New SaveFileDialog
            Try
                dialog.InitialDirectory = InitVariables.LastDir
            Catch ex As Exception
            End Try
            dialog.Filter = filter
            dialog.FileName = ElectricalOMCommon.Functions.convertStringToValidFileName(m.ActiveSupply.Text) & extension
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
            Return dialog.FileName
        End Using
    End Function

    ''' <summary>File, Quick Cable Calc: a new project kept unsaved, for a calculation not meant to be kept.</summary>
    Private Sub QuickCableCalcToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles QuickCableCalcToolStripMenuItem.Click
        Dim before As main = ActiveMain
        ShowNewForm(NewFileToolStripMenuItem, e)
        If ActiveMain IsNot Nothing AndAlso ActiveMain IsNot before Then ActiveMain.IsQuickCalc = True
    End Sub

#End Region

#Region "Windows"

    ''' <summary>Window, Clean memory.</summary>
    Private Sub CleanMemoryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CleanMemoryToolStripMenuItem.Click
        System.GC.Collect()
        System.GC.Collect()
        System.Diagnostics.Process.GetCurrentProcess.Refresh()
        If ActiveMain IsNot Nothing AndAlso Not ActiveMain.IsDisposed Then ActiveMain.UpdateStatusStrip()
    End Sub

    ''' <summary>The tabs' menu, Close: the project of the active tab.</summary>
    Private Sub ΚλείσιμοToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΚλείσιμοToolStripMenuItem.Click
        If ActiveMain IsNot Nothing AndAlso Not ActiveMain.IsDisposed Then ActiveMain.Close()
    End Sub

#End Region

#Region "Maintenance"

    ''' <summary>Maintenance, Recreate protective devices: every device of the active project is raised again from the library.</summary>
    Private Sub RecreateProtectiveDevicesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecreateProtectiveDevicesToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        m.RaiseAllDevices()
    End Sub

    ''' <summary>Maintenance, Reload default symbols: the active project's symbols library is read again from its file.</summary>
    Private Sub ReloadDefaultSymbolsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReloadDefaultSymbolsToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        Library.ForgetSharedLibrary(Library._symbols_library)
        m._schematics_control._SymbolsLibraryControl.LoadSymbols()
        m.RaiseAllDevices()
    End Sub

    ''' <summary>Maintenance, Purge figures: figures left on the schematic by boards no longer in the tree.</summary>
    Private Sub PurgeFiguresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PurgeFiguresToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        m._schematics_control._ptr_root._remove_figures_of_boards_not_in_the_tree()
        m._schematics_control.ActiveDoc.Redraw(True)
    End Sub

    ''' <summary>Maintenance, Fix mirrored labels: user texts of turned-over symbols read the right way again.</summary>
    Private Sub FixMirroredLabelsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixMirroredLabelsToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        Dim count As Integer = m._schematics_control._ptr_root._turn_over_mirrored_user_texts()
        If count > 0 Then
            m._schematics_control.ActiveDoc.Redraw(True)
            m.isSave = "*"
        End If
        MessageBox.Show(count & " label(s) fixed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Maintenance, Update devices on the active project.</summary>
    Private Sub UpdateDevicesOnTheActiveProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateDevicesOnTheActiveProjectToolStripMenuItem.Click
        Dim m As main = _menu_active_main()
        If m Is Nothing Then Exit Sub
        m.UpdateDevicesOfProject()
    End Sub

    Private Sub MaintenanceModeToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles MaintenanceModeToolStripMenuItem.CheckedChanged
        GlobalData.MaintenanceMode = MaintenanceModeToolStripMenuItem.Checked
    End Sub

    ''' <summary>The status bar of the active project shows (or stops showing) the handle count at once.</summary>
    Private Sub MonitorMemoryToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles MonitorMemoryToolStripMenuItem.CheckedChanged
        If ActiveMain IsNot Nothing AndAlso Not ActiveMain.IsDisposed Then ActiveMain.UpdateStatusStrip()
    End Sub

    Private Sub SafeModeOpeningToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles SafeModeOpeningToolStripMenuItem.CheckedChanged
        GlobalData.SafeModeOpening = SafeModeOpeningToolStripMenuItem.Checked
    End Sub

    Private Sub Enablenet35FrameworkToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Enablenet35FrameworkToolStripMenuItem.Click
        Using dialog As New FrameWork35
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>The installer is fetched from where the help files are (see _help_address).</summary>
    Private Sub InstallUKFormsAccessRuntimeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InstallUKFormsAccessRuntimeToolStripMenuItem.Click
        ElectricalOMCommon.Functions.InstallAccessUKFroms(_help_address("AccessDatabaseEngine_X64.exe"))
    End Sub

#End Region

#Region "Help"

    ''' <summary>
    ''' Where the help pages, manuals and the Access runtime installer are found: the Settings value
    ''' HelpAddress (a folder or a web address), else the program's own Help folder.
    ''' </summary>
    Private Function _help_address(page As String) As String
        Dim base As String = _settings_value("HelpAddress")
        If String.IsNullOrEmpty(base) Then base = IO.Path.Combine(Application.StartupPath, "Help")
        Return base.TrimEnd("/"c, "\"c) & "/" & page
    End Function

    ''' <summary>A value under the program's Settings key; Nothing when it isn't there.</summary>
    Private Function _settings_value(name As String) As String
        Try
            Using key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp & "\Settings")
                If key IsNot Nothing Then Return CStr(key.GetValue(name, Nothing))
            End Using
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    Private Sub ΕγχειριδιοΧρήσηςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕγχειριδιοΧρήσηςToolStripMenuItem.Click
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(_help_address(If(lang = "_en", "ElectricalOM_Manual_EN.pdf", "ElectricalOM_Manual_GR.pdf")))
    End Sub

    Private Sub CADPlanDesignAddonManualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CADPlanDesignAddonManualToolStripMenuItem.Click
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(_help_address("CADPlanDesign_Manual.pdf"))
    End Sub

    Private Sub UKFormsManualItem_Click(sender As Object, e As EventArgs) Handles UKFormsManualItem.Click
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(_help_address("UKForms_Manual.pdf"))
    End Sub

    Private Sub KnowladgebaseToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KnowladgebaseToolStripMenuItem.Click
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(_help_address("knowledgebase.html"))
    End Sub

    ''' <summary>Help, About.</summary>
    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        Using box As New AboutBox
            box.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Training (shown by its key in the project window): the training centre.</summary>
    Private Sub TrainingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrainingToolStripMenuItem.Click
        TrainingCentre.ShowTraining(Me)
    End Sub

#End Region

#Region "Support"

    ''' <summary>Support, Activate: the activation dialog of the start, kept open.</summary>
    Private Sub ActivateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ActivateToolStripMenuItem.Click
        Using dialog As New ActivationInternetElectricalCalc With {.cont = True}
            dialog.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>Support, Update: the licence server is asked for a newer version.</summary>
    Private Sub UpdateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateToolStripMenuItem.Click
        LicenseManager.CheckForUpdateElectricalCalc(False)
    End Sub

    ''' <summary>Support, web site: the Settings value WebSiteAddress, else where the help files are.</summary>
    Private Sub GARVAVIKWebSiteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles GARVAVIKWebSiteToolStripMenuItem1.Click
        Dim address As String = _settings_value("WebSiteAddress")
        ElectricalOMCommon.Functions.OpenFileWebSiteProccess(If(String.IsNullOrEmpty(address), _help_address(""), address))
    End Sub

#End Region

End Class
