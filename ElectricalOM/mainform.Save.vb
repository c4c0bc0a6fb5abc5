' Writes the active project, or the project handed in by autosave, into an .eom archive. The
' project is first stamped with license, regulation and ID data, and pending editor changes are
' pushed into it. The project stream, a filtered copy of the schematic blocks and images, any plan
' drawing, load-type files and a version XML are then packed through EomZip.Writer into a
' GUID-named temporary file. That file is passed to verifySavedFile together with the target path.
' A verified manual save then adopts the path, updates the title and recent files, and copies the
' result into the autosave folder. The Activated handler keeps ActiveMain on the current MDI
' child, which is the project a manual save acts on.
Imports System.IO
Imports System.Runtime.InteropServices
Imports ElectricalOMCommon
Imports PelmeRa

Partial Public Class mainform

    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' The autosave flag decides which project is saved (ActiveMain or AutoSaveMain), how the
    ''' target is named, whether a backup is made and whether UI state is updated. SAVEAS only
    ''' changes how the project ID is assigned.
    ''' </summary>
    Public Sub save(ByVal autosave As Boolean, AutoSaveMain As main, Optional ByVal SAVEAS As Boolean = False)
        Try
            Dim FILENAME_PATH As String
            Dim main As main
            Dim VT1 As String
            Dim isopen As Boolean
            ' Read-only mode stops every save, autosave included, and shows the message even when
            ' the call came from autosave.
            If Functions.IsReadOnly Then MessageBox.Show("Readonly mode") : Exit Sub
            ' Under a DEMO license a manual save is refused with a message in the current UI
            ' language, while an autosave returns silently.
            If autosave = False Then
                If ElectricalOMCommon.Functions.stateVars("LicenseType") = "DEMO" Then
                    If autosave = False Then
                        If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show("Saving is not allowed!", "Demo license", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Else
                            MessageBox.Show("Η αποθήκευση δεν επιτρέπεται!", "Δοκιμαστική άδεια χρήσης", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                    End If
                    Exit Sub
                End If
            ElseIf autosave AndAlso ElectricalOMCommon.Functions.stateVars("LicenseType") = "DEMO" Then
                Exit Sub
            End If
            main = Nothing
            isopen = False
            ' When SaveFileForExeption is True, main stays Nothing, so the whole body below is
            ' skipped and the call does nothing.
            If SaveFileForExeption = False Then
                If autosave = False Then
                    main = Me.ActiveMain
                Else
                    main = AutoSaveMain
                End If
            End If
            If Not main Is Nothing Then
                ' These values are written into ProjectData before serialisation, so the archive
                ' records the license power, serial number and regulation in force at save time.
                main.ProjectData.SaveLicensePower = ElectricalOMCommon.Functions.stateVars("Power")
                main.ProjectData.SaveSerialNumber = LicenseManager.SerialNumber(True)
                main.ProjectData.Regulation = ElectricalOMCommon.GlobalData.Regulation
                main.ProjectData.RegulationSet = True
                ' Save As always issues a fresh GUID, so the new copy does not share an ID with
                ' the file it came from. A plain save only fills in a missing or empty ID.
                ' Certificates are registered under this ID after a verified save.
                If SAVEAS Then
                    main.ProjectData.ProjectID = Functions.getGUID(False)
                Else
                    If main.ProjectData.ProjectID Is Nothing OrElse main.ProjectData.ProjectID.Length = 0 Then
                        main.ProjectData.ProjectID = Functions.getGUID(False)
                    End If
                End If

                ' The status text is kept here so it can be put back after a successful manual
                ' save.
                VT1 = CType(main.ToolStripStatusLabel1, ToolStripItem).Text
                ' A manual save of a project that has never been saved hands over to the Save As
                ' handler and stops here. An autosave carries on and builds a name from FIRST_NAME
                ' instead.
                If main.FILENAME_PATH = "" And Not isopen And autosave = False Then
                    SaveAsToolStripMenuItem_Click(Nothing, Nothing)
                    Exit Sub
                End If
                Me.Cursor = Cursors.WaitCursor
                Dim prefix As String = ""
                ' The archive is always built in this temporary file first, so the target path is
                ' never written while entries are still being added.
                Dim TmpFilenameName As String = ElectricalOMCommon.Functions.TempDirectory() & Functions.getGUID(False) & ".eom"
                If isopen Then
                    FILENAME_PATH = ElectricalOMCommon.Directories.Dir.AutoSaveDir.ToString & "ExeptionMainFile.eom"
                Else
                    If autosave = True Then
                        prefix = "Auto"
                        Dim name As String = ""
                        ' The timestamp parts are not zero-padded. For example, 9:05:07 on day 5
                        ' of month 3 yields "5_3_<year>_9_5_7", so names are unique only to the
                        ' second.
                        Dim dt As String = Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
                        If main.FILENAME_PATH = "" Then
                            name = main.FIRST_NAME & "_" & dt & ".eom"
                        Else
                            Dim ss() As String
                            ' Only the last path segment is kept. For example,
                            ' "C:\Projects\Plant.eom" gives "Plant.eom", which loses its
                            ' 4-character ".eom", gains "_" plus the timestamp and gets ".eom"
                            ' back. A name without the extension gets the timestamp and ".eom"
                            ' appended.
                            ss = main.FILENAME_PATH.Split("\"c, Path.DirectorySeparatorChar)
                            name = ss(ss.Length - 1)
                            If Not name.EndsWith(".eom", StringComparison.OrdinalIgnoreCase) Then
                                name = name & "_" & dt & ".eom"
                            Else
                                'Remove the eom extension
                                name = name.Remove(name.Length - 4, 4)
                                name = name & "_" & dt & ".eom"
                            End If
                        End If
                        FILENAME_PATH = ElectricalOMCommon.Directories.Dir.AutoSaveDir.ToString & name
                    Else
                        FILENAME_PATH = main.FILENAME_PATH
                    End If
                End If
                Dim oldStatusText As String = CType(main.ToolStripStatusLabel1, ToolStripItem).Text
                If autosave = False Then
                    ' A manual target always ends in .eom. A user-typed name without it gets the
                    ' extension added, and the case of an existing ".EOM" is left as it is.
                    If Not FILENAME_PATH.EndsWith(".eom", StringComparison.OrdinalIgnoreCase) Then
                        FILENAME_PATH = FILENAME_PATH & ".eom"
                    End If
                    'creating a backup file for the current file.
                    If System.IO.File.Exists(FILENAME_PATH) Then
                        Try
                            File.Copy(FILENAME_PATH, FILENAME_PATH & ".bak", True)
                        Catch ex As Exception

                        End Try
                        Try
                            File.WriteAllText(FILENAME_PATH & ".eomaccess", LicenseManager.pc_name())
                        Catch ex As Exception

                        End Try

                    End If
                End If
                db.SaveCounter = 0
                Try
                    ' Any wait form already showing is closed first so that only one is open.
                    ' Splash errors are ignored because they concern display only.
                    If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                    Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                    Functions._MainForm.SplashScreenManager1.SetWaitFormDescription(prefix & "Saving project")
                Catch ex As Exception

                End Try
                ' Certificate forms are refreshed from ProjectData before serialisation, so
                ' deleted boards are dropped from certificates in the saved data.
                If Not main.UKForms Is Nothing Then
                    main.ProjectData.RemoveDeletedDBsFromCertificates()
                    main.UKForms.FillAll()
                End If

                ' For a manual save, an edit tab whose caption ends in "*" has its pending changes
                ' applied first, so they end up in the file. The editor used depends on whether
                ' the selected node is a db or an element, and spare elements are excluded from
                ' the discrimination study.
                If autosave = False Then
                    If Not main._treenode_selected_focused Is Nothing Then
                        main._treenode_selected_focused.BackColor = Color.Transparent
                    End If
                    If main.ToolStripButtonDrawingModeOnEntity.Checked Then
                        main.ToolStripButtonDrawingModeOnEntity.Checked = False
                    End If
                    If main.TabControl2.SelectedTab Is main.TabPageCircuitEdit Then
                        If main.TabPageCircuitEdit.Text.EndsWith("*") Then
                            If TypeOf main.TreeView1.SelectedNode Is db Then
                                main.DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                            ElseIf TypeOf main.TreeView1.SelectedNode Is element Then
                                main.FinalCircuitEditor1.Button1_Click(Nothing, Nothing)
                            End If
                        End If
                    ElseIf main.TabControl2.SelectedTab Is main.TabPageDiscriminationStudy Then
                        If main.TabPageDiscriminationStudy.Text.EndsWith("*") Then
                            'Check if element
                            If TypeOf main.TreeView1.SelectedNode Is element AndAlso Not TypeOf main.TreeView1.SelectedNode Is spare Then
                                main.DiscriminationStudyControl1.Save()
                                main.DiscriminationStudyControl1.PdViewer1.isSave = ""
                            End If
                        End If
                    End If
                End If

                ' filesToSave collects every temporary path created here so they can be deleted
                ' once the archive is done. Load-type files that are added by their own path are
                ' deliberately not listed.
                Dim filesToSave As New List(Of String)
                Dim schematicFilename As String = ElectricalOMCommon.Functions.TempDirectory() & Functions.getGUID(False) & ".tmpeom"
                Dim vdml_main As String = ElectricalOMCommon.Functions.TempDirectory() & Functions.getGUID(False) & ".vdml"
                filesToSave.Add(schematicFilename)
                filesToSave.Add(vdml_main)
                ' message_object is set only while the project stream is written and is cleared
                ' right after AddEntry returns.
                SchematicsControl.message_object = Functions._MainForm.SplashScreenManager1
                Using Writer As New EomZip.Writer(TmpFilenameName)
                    ' AddEntry pulls the project content through the SaveProjectToStream callback
                    ' and stores it under the temporary file's bare name.
                    Dim entryAdded As Boolean = Writer.AddEntry(IO.Path.GetFileName(schematicFilename),
                                                   AddressOf main.SaveProjectToStream)
                    SchematicsControl.message_object = Nothing
                    ' When AddEntry reports False, the status text, cursor and wait form are
                    ' restored and the method returns without a message and without the
                    ' verification or cleanup steps.
                    If Not entryAdded Then
                        CType(main.ToolStripStatusLabel1, ToolStripItem).Text = oldStatusText
                        main.StatusStrip1.Refresh()
                        Me.Cursor = Cursors.Default
                        Try
                            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                            End If
                        Catch ex As Exception

                        End Try
                        Exit Sub
                    End If

                    '-Save Main plan
                    Using main_plan_doc As New MiviTro.Professional.Components.vdDocumentComponent
                    ' In UKFormsStandAlone mode no main-plan vdml is produced, and the
                    ' related-files check below then skips it.
                    If Not ElectricalOMCommon.GlobalData.UKFormsStandAlone Then '''UKFORM-STANDALONE
                        For Each _block As MiviTro.Professional.vdPrimaries.vdBlock In main.__schematics_control.ActiveDoc.Blocks
                            ' A block is copied only if it is not flagged with a True "_system_"
                            ' XProperty, is not an xref, does not start with "DXF_" and is neither
                            ' VDDIM_DEFAULT nor VDDIM_NONE.
                            If Not CType(_block.XProperties("_system_") IsNot Nothing AndAlso CType(_block.XProperties("_system_"), Boolean), Boolean) _
                             AndAlso Not _block.IsXref AndAlso Not _block.Name.StartsWith("DXF_") AndAlso Not (_block.Name = "VDDIM_DEFAULT" Or _block.Name = "VDDIM_NONE") Then
                                Dim new_block As MiviTro.Professional.vdPrimaries.vdBlock = CType(_block.Clone(main_plan_doc.Document), MiviTro.Professional.vdPrimaries.vdBlock)
                                ' For blocks carrying a "Texts" XProperty, the MText figures are
                                ' hidden in the cloned copy only, so the live drawing keeps them
                                ' visible.
                                If Not new_block.XProperties("Texts") Is Nothing Then
                                    For Each ent As MiviTro.Professional.vdPrimaries.vdFigure In new_block.Entities
                                        If TypeOf ent Is MiviTro.Professional.vdFigures.vdMText Then
                                            ent.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
                                        End If
                                    Next
                                End If
                                main_plan_doc.Document.Blocks.AddItem(new_block)
                            End If
                        Next
                        ' Each image definition is cloned into the copy's Images collection before
                        ' EmbedImage is called on it.
                        For Each _image As MiviTro.Professional.vdPrimaries.vdImageDef In main.__schematics_control.ActiveDoc.Images
                            Dim imgdef As MiviTro.Professional.vdPrimaries.vdImageDef = CType(_image.Clone(main_plan_doc.Document), MiviTro.Professional.vdPrimaries.vdImageDef)
                            main_plan_doc.Document.Images.Add(imgdef)
                            imgdef.EmbedImage()
                        Next
                        main_plan_doc.Document.SaveAs(vdml_main)
                    End If
                    End Using

#Region "relatedFiles"
                    Dim realeted_files As New List(Of String)
                    If Not ElectricalOMCommon.GlobalData.UKFormsStandAlone AndAlso IO.File.Exists(vdml_main) Then
                        realeted_files.Add(vdml_main)
                    End If
                    ' A kept external plan file takes priority over the in-memory Plan. Either way
                    ' the plan goes into a temporary "plan_<guid>.vdml" file, so the archive entry
                    ' never uses the original path.
                    Dim external_main_plan As String = main.KeptPlanFile
                    If Not external_main_plan Is Nothing Then
                        Dim filename_plan As String = Path.Combine(ElectricalOMCommon.Functions.TempDirectory(), "plan_" & Functions.getGUID(False) & ".vdml")
                        File.Copy(external_main_plan, filename_plan, True)
                        realeted_files.Add(filename_plan)
                        filesToSave.Add(filename_plan) 'should be auto deleted
                    ElseIf Not main.Plan Is Nothing Then
                        Dim filename_plan As String = Path.Combine(ElectricalOMCommon.Functions.TempDirectory(), "plan_" & Functions.getGUID(False) & ".vdml")
                        main.Plan.ActiveDoc.SaveAs(filename_plan)
                        realeted_files.Add(filename_plan)
                        filesToSave.Add(filename_plan) 'should be auto deleted
                    End If
                    ' Load-type files are added directly from their global paths. Because they are
                    ' not in filesToSave, they survive the cleanup. The AS/NZS file is included
                    ' only when that standard is active.
                    If File.Exists(GlobalData.FileVALVANIXLoadTypes) Then
                        realeted_files.Add(GlobalData.FileVALVANIXLoadTypes)
                    End If
                    If GlobalData.IsASNZS3000() AndAlso File.Exists(GlobalData.FileASNZSLoadTypes) Then
                        realeted_files.Add(GlobalData.FileASNZSLoadTypes)
                    End If
                    Try
                        ' The version XML stores the application version and the processed serial
                        ' number. If building it fails, the archive is written without it.
                        Dim version_file As String = Path.Combine(ElectricalOMCommon.Functions.TempDirectory(), "version_" & Functions.getGUID(False) & ".xml")
                        Dim obfuscator As New StringObfuscate
                        Dim doc = New XDocument(New XElement("version", New XAttribute("v", My.Application.Info.Version.ToString), New XAttribute("n", obfuscator.OS(ElectricalOMCommon.Functions.stateVars("serialnumber")))))
                        doc.Save(version_file)
                        realeted_files.Add(version_file)
                        filesToSave.Add(version_file)
                    Catch ex As Exception

                    End Try

                    ' A failure while adding related files or committing the archive is rethrown
                    ' as an IOException. This leads to the outer error message and skips
                    ' verification.
                    Try
                        For Each filename As String In realeted_files
                            Writer.AddFile(filename)
                        Next
                        Writer.Commit()
                    Catch ex As Exception
                        Throw New IOException("Failed to save: " & ex.Message, ex)
                    End Try
#End Region
                End Using

                Try
                    If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                        Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                    End If
                    Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                    Functions._MainForm.SplashScreenManager1.SetWaitFormDescription("Verifying saved file")
                Catch ex As Exception

                End Try
                ' Only the temporary archive and the target path are handed to verifySavedFile.
                ' The title, recent-file and autosave-copy steps below run only when it returns
                ' True.
                Dim savedFileVerified As Boolean = verifySavedFile(TmpFilenameName, FILENAME_PATH)
                If Not savedFileVerified Then
                    MessageBox.Show("The verification of the saved file has failed. Please try to save again.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If

                ' Only a verified manual save adopts FILENAME_PATH, clears the changed flags and
                ' renames the window. Autosaves leave the project's path and dirty state
                ' untouched.
                If isopen = False And autosave = False And savedFileVerified Then
                    If Not main.UKForms Is Nothing Then
                        If main.ProjectData.Certificates.Count > 0 Then
                            main.UKForms.RegisterCertificates(main.ProjectData.ProjectID)
                        End If
                    End If
                    main.FILENAME_PATH = FILENAME_PATH
                    main.isChanged = 0
                    main.isSave = ""
                    main.Text = IO.Path.GetFileName(main.FILENAME_PATH) & main.isSave
                End If


                ' After a verified manual save, the file at FILENAME_PATH is copied into the
                ' autosave folder. It uses the same naming rule as an autosave, so the folder
                ' holds timestamped snapshots. Copy failures are ignored.
                If autosave = False And isopen = False And savedFileVerified Then
                    'Making autosave
                    Try
                        Dim autosavefilenamename As String = ""

                        Dim dt As String = Now.Day & "_" & Now.Month & "_" & Now.Year & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
                        If main.FILENAME_PATH = "" Then
                            autosavefilenamename = main.FIRST_NAME & "_" & dt & ".eom"
                        Else
                            Dim ss() As String
                            ss = main.FILENAME_PATH.Split("\"c, Path.DirectorySeparatorChar)
                            autosavefilenamename = ss(ss.Length - 1)
                            If Not autosavefilenamename.EndsWith(".eom", StringComparison.OrdinalIgnoreCase) Then
                                autosavefilenamename = autosavefilenamename & "_" & dt & ".eom"
                            Else
                                'Remove the eom extension
                                autosavefilenamename = autosavefilenamename.Remove(autosavefilenamename.Length - 4, 4)
                                autosavefilenamename = autosavefilenamename & "_" & dt & ".eom"
                            End If
                        End If
                        autosavefilenamename = ElectricalOMCommon.Directories.Dir.AutoSaveDir.ToString & autosavefilenamename
                        System.IO.File.Copy(FILENAME_PATH, autosavefilenamename, True)
                    Catch ex As Exception

                    End Try
                    Try
                        ' The status text captured before saving is restored, and the saved path
                        ' is pushed to the recent-files list before the file menu is rebuilt.
                        CType(main.ToolStripStatusLabel1, ToolStripItem).Text = VT1
                        main.StatusStrip1.Refresh()
                        setRecentFile(FILENAME_PATH)
                        update_filemenu()
                    Catch ex As Exception

                    End Try
                    Try
                        main.CheckAutoSave()
                    Catch ex As Exception

                    End Try
                End If
                ' Temporary files are deleted one by one, so a locked file does not prevent the
                ' others from being removed.
                Try
                    For Each fl As String In filesToSave
                        Try
                            IO.File.Delete(fl)
                        Catch ex As Exception

                        End Try
                    Next
                Catch ex As Exception

                End Try
            End If
        Catch ex As Exception
            ' The outer handler closes any wait form and shows a message chosen by save type and
            ' UI language. An autosave failure gets the longer instructions.
            Try
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
            Catch del As Exception
            End Try
            If autosave = False Then
                If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                    MessageBox.Show("Error saving file" & vbCrLf & "Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Αδύνατη η αποθήκευση" & vbCrLf & "Σφάλμα: " & ex.Message, "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            Else
                If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                    MessageBox.Show("Error saving file through the autosave mechanism. Try saving your project manually and if it does not work close the application and restart your computer. If the problem persist please contact support at: helpdesk@vendor.example" & vbCrLf & "Error: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Παρουσιάστηκε σφαλμα κατά την αποθήκευση του αρχείου μέσω του μηχανισμού αυτόματης αποθήκευσης. Δοκιμάστε να αποθηκεύσετε το αρχείο σας χειροκίνητα και, αν δεν λειτουργήσει, κλείστε την εφαρμογή και επανεκκινήστε τον υπολογιστή σας. Αν το πρόβλημα παραμένει, παρακαλούμε επικοινωνήστε με την υποστήριξη στο: helpdesk@vendor.example" & vbCrLf & "Σφάλμα: " & ex.Message, "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
            End If
        End Try
        ' Reached after both the normal path and the error handler. The earlier exits either
        ' happen before the wait cursor is set or reset it themselves.
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shared by the menu item and the toolbar button, and always performs a plain manual save.
    ''' </summary>
    Friend Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFileToolStripMenuItem.Click, SaveToolStripButton.Click
        Call save(False, Nothing, False)
    End Sub
#Region "OStypeversion"

    ''' <summary>
    ''' Builds a readable Windows edition name followed by a "Version: major.minor.build" line, the
    ''' service pack text and, on NT-family systems, "(spMajor.spMinor)".
    ''' </summary>
    Private Function GetOSPlatVerType() As String
        Dim OSV As OSVERSIONINFO
        Dim OSVEX As OSVERSIONINFOEX
        Dim Service As String = String.Empty
        ' The native version calls require the size field to be set to the size of the structure
        ' passed in, so both sizes are filled in before either call.
        OSV.dwOSVersionInfoSize = Marshal.SizeOf(GetType(OSVERSIONINFO))
        OSVEX.dwOSVersionInfoSize = Marshal.SizeOf(GetType(OSVERSIONINFOEX))

        Try
            ' On the 9x platform, the minor version alone separates the editions: 0, 10 and 90 map
            ' to 95, 98 and ME.
            If Environment.OSVersion.Platform = PlatformID.Win32Windows Then
                GetVersionAdv(OSV)
                Service = Environment.NewLine & "Version: " & OSV.dwMajorVersion & "." & OSV.dwMinorVersion & "." & _
                          OSV.dwBuildNumber & Environment.NewLine & OSV.szCSDVersion
                Select Case OSV.dwMinorVersion
                    Case 0 : Return "Windows 95" & Service
                    Case 10 : Return "Windows 98" & Service
                    Case 90 : Return "Windows ME" & Service
                End Select
            Else
                GetVersionEx(OSVEX)
                Service = Environment.NewLine & "Version: " & OSVEX.dwMajorVersion & "." & OSVEX.dwMinorVersion & "." & _
                          OSVEX.dwBuildNumber & Environment.NewLine & OSVEX.szCSDVersion & " (" & OSVEX.wServicePackMajor & _
                          "." & OSVEX.wServicePackMinor & ")"

                ' On NT-family systems, the major and minor versions choose the release,
                ' wProductType separates workstation (1), domain controller (2) and server (3),
                ' and wSuiteMask bits pick the edition.
                Select Case OSVEX.dwMajorVersion
                    Case 4 : Return "Windows NT 4" & Service
                    Case 5
                        Select Case OSVEX.dwMinorVersion
                            Case 0
                                Select Case OSVEX.wProductType
                                    Case 1 : Return "Windows 2000 Pro" & Service
                                    Case 3
                                        ' The checks run in order &H80, &H2, &H1, so when several
                                        ' suite bits are set, the Datacenter name wins over
                                        ' Advanced, and Advanced wins over Small Business.
                                        If (OSVEX.wSuiteMask And &H80) = &H80 Then Return "Windows 2000 Datacenter Server" & Service
                                        If (OSVEX.wSuiteMask And &H2) = &H2 Then Return "Windows 2000 Advanced Server" & Service
                                        If (OSVEX.wSuiteMask And &H1) = &H1 Then Return "Windows 2000 Small Business Server" & Service
                                        Return "Windows 2000 Server" & Service
                                    Case 2
                                        If (OSVEX.wSuiteMask And &H80) = &H80 Then Return "Windows 2000 Datacenter Server Domain Controller" & Service
                                        If (OSVEX.wSuiteMask And &H2) = &H2 Then Return "Windows 2000 Advanced Server Domain Controller" & Service
                                        If (OSVEX.wSuiteMask And &H1) = &H1 Then Return "Windows 2000 Small Business Server Domain Controller" & Service
                                        Return "Windows 2000 Server Domain Controller" & Service
                                End Select
                            Case 1
                                If (OSVEX.wSuiteMask And &H200) = &H200 Then Return "Windows XP Home Edition" & Service
                                Return "Windows XP Professional Edition" & Service
                            Case 2
                                Select Case OSVEX.wProductType
                                    Case 1 : Return "Windows XP Professional x64 Edition" & Service
                                    ' For server product types on 5.2,
                                    ' GetSystemMetrics(SM_SERVERR2) returning 1 adds the R2 label.
                                    Case 3 : If GetSystemMetrics(SM_SERVERR2) = 1 Then Return "Windows Server 2003 R2" & Service Else Return "Windows Server 2003" & Service
                                    Case 2 : If GetSystemMetrics(SM_SERVERR2) = 1 Then Return "Windows Server 2003 R2 Domain Controller" & Service Else Return "Windows Server 2003 Domain Controller" & Service
                                End Select
                        End Select
                    Case 6
                        If OSVEX.wProductType = 1 Then
                            ' This Vista home-edition branch returns the name without the version
                            ' text that every other branch appends.
                            If (OSVEX.wSuiteMask And &H200) = &H200 Then Return "Windows Vista (Home Premium, Home Basic, or Home Ultimate) Edition"
                            Return "Windows Vista (Enterprize or Business)" & Service
                        Else
                            Return "Windows Server (Longhorn)" & Service
                        End If
                End Select
            End If
        Catch ex As Exception
            ' On an exception, the native last-error code is shown and an empty string is
            ' returned.
            MessageBox.Show(GetLastError.ToString)
            Return String.Empty
        End Try
        Return 0

    End Function
#End Region

    ''' <summary>
    ''' Each activation records the current MDI child as ActiveMain, which is the project a manual
    ''' save picks up.
    ''' </summary>
    Private Sub mainform_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.ActiveMain = Me.ActiveMdiChild
    End Sub

    ''' <summary>
    ''' The End statement stops the process at once, without raising form closing events or running
    ''' the save logic above.
    ''' </summary>
    Public Sub ExitMainForm()
        End
    End Sub

End Class
