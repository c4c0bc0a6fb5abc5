' Keeps a most-recent-projects list in the user's registry settings, rebuilds a project from the
' supply tree held in Functions.BetaRecreateSupply, checks a saved archive before copying it over
' its target, and warns when a project's version is newer than the running application.
' setRecentFile reads the list through _read_recent_projects, moves the opened path to the front
' and writes _recent_projects_count slots back. FixBeta opens a new document, mirrors the root
' supply and then walks its children recursively through SubFixBetaSubNodes before running layout
' and recalculation. verifySavedFile and the version check stand apart from that path.
Imports ElectricalOMCommon

Partial Public Class mainform
    Inherits DevExpress.XtraBars.TabForm

    ''' <summary>
    ''' The list keeps its length: a path already present is only moved to the front; otherwise one
    ''' slot is freed before inserting, so writing back slots 1.._recent_projects_count reads an
    ''' existing entry each time. For example, with A,B,C stored and B opened, B is removed and
    ''' reinserted, giving B,A,C.
    ''' </summary>
    Private Sub setRecentFile(ByVal XMLFilePath As String)
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp & "\Settings", True)
            regKey.SetValue("LastDir", IO.Path.GetDirectoryName(XMLFilePath))
            InitVariables.LastDir = IO.Path.GetDirectoryName(XMLFilePath)
            Dim _projects = _read_recent_projects(regKey)
            Dim _file_path_last_project = _projects.FindIndex(Function(p) p.Item1 = XMLFilePath)
            If _file_path_last_project >= 0 Then
                _projects.RemoveAt(_file_path_last_project)
            Else
                ' Without a match, the first slot that is empty or points to a missing file is
                ' reused.
                Dim ndx_candidate = _projects.FindIndex(Function(p) p.Item1 = "" OrElse Not IO.File.Exists(p.Item1))
                If ndx_candidate < 0 Then
                    ' When every slot holds an existing file, sorting newest first with a missing
                    ' timestamp treated as DateTime.MinValue puts the oldest entry last, and that
                    ' entry is dropped.
                    _projects = _projects.OrderByDescending(Function(p) If(p.Item2, DateTime.MinValue)).ToList()
                    ndx_candidate = _projects.Count - 1
                End If
                _projects.RemoveAt(ndx_candidate)
            End If
            _projects.Insert(0, (XMLFilePath, Now))
            For i = 1 To _recent_projects_count
                regKey.SetValue("LastProject" & i.ToString, _projects(i - 1).Item1)
                regKey.SetValue("LastProjectUsed" & i.ToString, If(_projects(i - 1).Item2 Is Nothing, "", _projects(i - 1).Item2.Value.ToString("o")))
            Next
        Catch ex As Exception
            ' Any failure, such as OpenSubKey returning Nothing because the Settings key does not
            ' exist, lands here: the key is created and every value is reset to an empty string.
            If regKey IsNot Nothing Then regKey.Close()
            regKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(Functions.regPathToMyApp & "\Settings", Microsoft.Win32.RegistryKeyPermissionCheck.ReadWriteSubTree)
            regKey.Close()
            regKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(Functions.regPathToMyApp & "\Settings", True)

            regKey.SetValue("LastDir", "", Microsoft.Win32.RegistryValueKind.String)
            For i = 1 To _recent_projects_count
                regKey.SetValue("LastProject" & i.ToString, "", Microsoft.Win32.RegistryValueKind.String)
                regKey.SetValue("LastProjectUsed" & i.ToString, "", Microsoft.Win32.RegistryValueKind.String)
            Next
        End Try
        regKey.Close()
    End Sub

    Private Sub FixBeta(ByVal filename As String)
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        Me.NewFileToolStripMenuItem.PerformClick()
        Me.Cursor = Windows.Forms.Cursors.WaitCursor
        With Me.ActiveMain
            .Cursor = Windows.Forms.Cursors.WaitCursor
            .FILENAME_PATH = filename
            .isSave = ""
            .Text = IO.Path.GetFileName(.FILENAME_PATH)
            .FromOpenMainFormForDemoCheck = True

            ' Redraw and layout stay suspended while nodes are added; the returned handles must be
            ' passed back to EnableLayout and EnableRedraw.
            Dim whandle_circ As Guid = ._schematics_control._ptr_root.DisableRedraw
            Dim lhandle_circ As Guid = ._schematics_control._ptr_root.DisableLayout

            Dim sp As New supply
            sp._mirror(ElectricalOMCommon.Functions.BetaRecreateSupply)

            .TreeView1.Nodes.Add(sp)
            .TreeView1.Tag = sp.Name
            .ActiveSupply = sp
            sp.Expand()

            If ElectricalOMCommon.Functions.BetaRecreateSupply.Nodes.Count > 0 Then SubFixBetaSubNodes(CType(ElectricalOMCommon.Functions.BetaRecreateSupply.Nodes(0), element), sp)

            ' Layout is re-enabled before _RunLayout, while redraw stays off until after ZoomAll.
            ._schematics_control._ptr_root.EnableLayout(lhandle_circ)

            ' Exit For limits this to the first supply node, which is laid out and selected.
            For Each _s As Tree.TreeNode In .TreeView1.Nodes
                If _s.Nodes.Count > 0 Then
                    CType(_s, supply).Tag._RunLayout()
                    Electrical2OMeditionImport.LayoutDb(Me.ActiveMain, CType(_s.Nodes(0), ElectricalOMCommon.db), Nothing)
                End If
                .TreeView1.SelectedNode = _s
                Exit For
            Next

            ._schematics_control.ActiveDoc.ZoomAll()
            ._schematics_control._ptr_root.EnableRedraw(whandle_circ, True)

            .FromOpen = True
            ' The flag is raised only for the duration of updatecalcs.
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            .updatecalcs(False)
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
            ' Clearing the source tree means the same data cannot be rebuilt a second time.
            ElectricalOMCommon.Functions.BetaRecreateSupply = Nothing
            MessageBox.Show("Successful fixing of outdated beta file. Please save the project.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Me.Cursor = Windows.Forms.Cursors.Default
            .Cursor = Windows.Forms.Cursors.Default
        End With
    End Sub

    ''' <summary>
    ''' Each source node is copied into a new node of the same kind (spare, db or plain element) and
    ''' attached to the parent before its note and text are refreshed; the recursion then adds its
    ''' children under the copy.
    ''' </summary>
    Private Sub SubFixBetaSubNodes(ByVal el As element, ByVal parent As Tree.TreeNode)
        Dim db As Tree.TreeNode
        If TypeOf el Is spare Then
            db = New spare
        ElseIf TypeOf el Is ElectricalOMCommon.db Then
            db = New ElectricalOMCommon.db
        Else
            db = New element
        End If
        db._mirror(el)

        parent.Nodes.Add(db)

        CType(db, element).RefreshNote(False)
        element.SetNodeText(CType(db, element), False, Nothing, False)


        If TypeOf db Is ElectricalOMCommon.db Then
            If db.Tag IsNot Nothing Then db.Tag.Source.IncomerIsolatorHandler()
            If db.Tag IsNot Nothing Then db.Tag.Source.IncomerSCHandler()
            If db.Tag IsNot Nothing Then db.Tag.Source.IncomerEarthHandler()
            ' Only boards with a positive kind that are not switchboards get their kind reapplied
            ' and their ways fixed.
            If CDbl(CType(db, ElectricalOMCommon.db).kind) > 0 AndAlso Not CType(db, ElectricalOMCommon.db).isSwitchboard Then
                db.Tag.Kind(0, CType(db, ElectricalOMCommon.db).kind)
                CType(db, ElectricalOMCommon.db)._FixDBWays(True)
            End If
        End If


        ' Spares are excluded from raising RCD and CPD.
        If Not TypeOf db Is spare Then
            If db.Tag IsNot Nothing Then db.RaiseRCD()
            If db.Tag IsNot Nothing Then db.RaiseCPD()
        End If

        For Each _t As Tree.TreeNode In el.Nodes
            SubFixBetaSubNodes(CType(_t, element), db)
        Next
    End Sub

    Public Function verifySavedFile(ByVal file_to_verify As String, ByVal file_to_save As String) As Boolean
        ' Registering the code-page provider makes legacy code-page encodings available to the
        ' archive check.
        System.Text.Encoding.RegisterProvider(System.Text.CodePagesEncodingProvider.Instance)
        Try
            ' If the check or the copy throws, False is returned and the target is left as it was;
            ' a failed delete of the verified file is only written to the console and still
            ' returns True.
            EomZip.CheckArchive(file_to_verify)
            IO.File.Copy(file_to_verify, file_to_save, True)
            Try
                IO.File.Delete(file_to_verify)
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Private Sub _report_project_of_a_newer_version(ByVal version_of_file As String)
        Dim parsed_version As System.Version = Nothing
        ' An empty or unparsable version string is ignored without a warning.
        If String.IsNullOrEmpty(version_of_file) OrElse Not System.Version.TryParse(version_of_file, parsed_version) Then Return
        Dim app_version = My.Application.Info.Version
        ' Only Major and Minor are compared: with application 3.2, a file of 3.2.5 passes
        ' silently, while 3.3 or 4.0 reaches the warning.
        If parsed_version.Major < app_version.Major Then Return
        If parsed_version.Major = app_version.Major AndAlso parsed_version.Minor <= app_version.Minor Then Return
        ' When _batch_open_note returns True, the message box is skipped.
        If _batch_open_note("saved with a newer version (" & version_of_file & ")") Then Return
        MessageBox.Show("This project was saved with a newer version of ElectricalOM (" & version_of_file & ") than the one you are using (" & app_version.ToString() & ")." & vbCrLf & vbCrLf & "Projects of later versions cannot always be read by an earlier one: the project may not open, or parts of it may be missing or different." & vbCrLf & vbCrLf & "Please update ElectricalOM before working on this project.", "Newer project version", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
    End Sub

End Class
