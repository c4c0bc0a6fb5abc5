' Holds the Tools-menu handlers for numbering cable IDs, refreshing schedule drawings, exporting
' the cable description list, toggling the templates panel, and summarising load densities by
' floor. Auto numbering loads any saved settings into the CableIDNumbering dialog and saves them
' back. It then walks every board in tree-level order, passing two running counters and a shared
' visited list to updateCableIDBoard so each element is numbered once. Schedule refresh gathers
' the matching drawing groups and hands them to UpdateSchematicSchedules, which runs a hidden
' CablesScheduleDwg while schematic painting is suspended. The two ProjectLoadDensities functions
' group each db's space rows by level and description into LoadDensityFloorSummary objects.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.CompilerServices.RuntimeHelpers
Imports System.Text
Imports DevExpress.XtraSplashScreen
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Naming
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.WhatsNew
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.SchematicControls
Imports MiviTro.Professional.ActionCollection
Imports MiviTro.Professional.vdApplication
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits Form
    Implements Undo.IUndoRedo, Undo.IUndoHistoryOwner


#Region "TOOLS"


    Private Sub ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem.Click
        ' Numbering runs only when the active supply has child nodes; otherwise the warning in the
        ' Else branch is shown and nothing changes.
        If ActiveSupply IsNot Nothing AndAlso ActiveSupply.Nodes.Count > 0 Then
            Dim ccid = New CableIDNumbering()
            If ProjectData.CableIDAutoNo IsNot Nothing Then
                ccid.LoadSettings(ProjectData.CableIDAutoNo)
            End If
            ' Settings are written back to the project only when the user confirms, and a
            ' CableIDAutoNo object is created on first use.
            If ccid.ShowDialog(Me) = DialogResult.OK Then
                If ProjectData.CableIDAutoNo Is Nothing Then
                    ProjectData.CableIDAutoNo = New CableIDAutoNo
                End If
                ccid.Save(ProjectData.CableIDAutoNo)
                Cursor = Cursors.WaitCursor

                ' Redraw stays off for the whole renumbering; the returned guid is the token that
                ' EnableRedraw needs further down to switch it back on.
                Dim guid = _schematics_control._ptr_root.DisableRedraw

                Dim group_undo As Integer
                ' Every prefix change made in the loop falls into one undo group, so a single undo
                ' reverts the whole numbering run.
                TreeView1._RaiseNeedsBeginUndo("Cable ID Auto numbering", False, group_undo)

                ' Both counters start from the dialog's spin boxes and are passed ByRef through
                ' every board, so numbering carries on from board to board rather than restarting.
                Dim countDBs As Integer = Convert.ToInt32(ccid.NumericUpDownNoScrollDB.Value)
                Dim countEl = Convert.ToInt32(ccid.NumericUpDownNoScrollFC.Value)
                Dim founds = _schematics_control._ptr_root.getAllBoards(MultiThreadDbs, RootContainer.BoardInfo.EnumSortingTypeForBoards.TreeLevel, Nothing, False)
                ' One visited list is shared by all boards, so an element reachable from several
                ' boards keeps the number given the first time it is met in tree-level order.
                Dim visited = New List(Of element)()
                For Each board In founds
                    updateCableIDBoard(board, countDBs, countEl, ccid, visited)
                Next

                TreeView1._RaiseNeedsEndUndo(group_undo)

                ' Raising AfterSelect again for the current node refreshes whatever is shown for
                ' it, so the new IDs appear at once.
                If TreeView1.SelectedNode IsNot Nothing Then
                    TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
                End If

                _schematics_control._ptr_root.EnableRedraw(guid, True)
                Cursor = Cursors.Default
            End If
        Else
            MessageBox.Show("No circuits found!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

    ''' <summary>
    ''' Numbers the board's own DB first, then its incomers, then its outgoing ways, in that order,
    ''' each taking the next value of its counter. Example: starting with countDBs = 1 and countEl =
    ''' 1, the board DB gets 1, an incomer db gets 2, and a cable way gets 3. A non-cable way gets 1
    ''' from countEl if RadioButton2 is unchecked, or 4 from countDBs if it is checked.
    ''' </summary>
    Sub updateCableIDBoard(board As RootContainer.BoardInfo, ByRef countDBs As Integer, ByRef countEl As Integer, cid As CableIDNumbering, ByRef visited As List(Of ElectricalOMCommon.element))
        ' Elements with HideConductor set are skipped and leave the counter unchanged, so hidden
        ' conductors leave no gaps in the sequence.
        If board.DB IsNot Nothing AndAlso visited.Contains(board.DB) = False AndAlso board.DB.HideConductor = False Then
            cid.setPrefix(board.DB, True, countDBs)
            countDBs = countDBs + 1
            visited.Add(board.DB)
        End If
        For Each b2 In board.getIncomersForSchedule
            ' An incomer that is the board's own DB is excluded here because it has already been
            ' handled just above.
            If TypeOf b2 Is db AndAlso TryCast(b2, db).HideConductor = False AndAlso b2 IsNot board.DB AndAlso visited.Contains(b2) = False Then
                cid.setPrefix(b2, True, countDBs)
                countDBs = countDBs + 1
                visited.Add(b2)
            End If
        Next
        For Each c In board.getWaysForBoQ
            If TypeOf c Is element Then
                ' Spares and elements whose _kind is "1000" are never numbered. Only elements are
                ' considered; other way types are ignored.
                If visited.Contains(c) = False AndAlso TryCast(c, element).HideConductor = False AndAlso TypeOf c Is spare = False AndAlso TryCast(c, element)._kind <> "1000" Then
                    ' With RadioButton2 checked, every way shares the DB counter; otherwise only
                    ' cable-type nodes use it, and the rest use the separate countEl sequence.
                    If cid.RadioButton2.Checked OrElse c.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Cable Then
                        cid.setPrefix(c, True, countDBs)
                        countDBs = countDBs + 1
                        visited.Add(c)
                    Else
                        cid.setPrefix(c, False, countEl)
                        countEl = countEl + 1
                        visited.Add(c)

                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recursive variant that numbers an element and then its whole subtree depth-first. A db child
    ''' always uses the DB counter. A spare child is skipped together with everything beneath it.
    ''' </summary>
    Sub updateCableID(el As element, isDB As Boolean, ByRef countDBs As Integer, ByRef countEl As Integer, cid As CableIDNumbering)
        ' The DB counter is used for boards, or for everything when RadioButton2 is checked;
        ' otherwise the element counter is used.
        If isDB OrElse cid.RadioButton2.Checked Then
            cid.setPrefix(el, isDB, countDBs)
            countDBs = countDBs + 1
        Else
            cid.setPrefix(el, isDB, countEl)
            countEl = countEl + 1
        End If
        For Each c As element In el.Nodes
            If TypeOf c Is spare = False Then
                updateCableID(c, TypeOf c Is db, countDBs, countEl, cid)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one CSV line per cable table entry, giving the standard, the table, and the English
    ''' description.
    ''' </summary>
    Private Sub GenCablesListDescriptionsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GenCablesListDescriptionsToolStripMenuItem.Click
        Dim lines = New List(Of String)()
        For Each kvp As Integer In cables.Keys
            ' The entry with key 999 is left out of the export.
            If kvp <> 999 Then
                ' "BS" is used when an entry has no Standard key.
                Dim Standart As String = "BS"
                If cables(kvp).ContainsKey("Standard") Then
                    Standart = CStr(cables(kvp)("Standard"))
                End If
                ' Inserting at index 0 writes the rows in reverse key order. Commas in the
                ' description become spaces so each line keeps exactly two columns.
                lines.Insert(0, Standart & "(" & cables(kvp)("table") & ")," & cables(kvp)("description_new_en").ToString().Replace(",", " "))
            End If
        Next
        ' Inserted last at index 0, so the header ends up as the first line of the file.
        lines.Insert(0, "standard(table),cable description")
        File.WriteAllLines("c:\tmp\cables.csv", lines, Encoding.UTF8)

    End Sub

    Private Sub UpdateExistingSchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UpdateExistingSchedulesToolStripMenuItem.Click
        ' Any wait form that is already open is closed first, so ShowWaitForm opens a fresh one.
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        _MainForm.SplashScreenManager1.ShowWaitForm()
        Cursor = Cursors.WaitCursor
        Dim Found = New List(Of vdGroup)()
        ' Deleted groups are ignored. Both the schedule groups and their BOQ_ counterparts are
        ' collected, covering the all-DB, all-circuit and per-DB (SCH_DB_ prefix) schedules.
        For Each grp As vdGroup In _schematics_control.ActiveDoc.Groups
            If grp.Deleted = False Then
                If grp.Name = "ALL_DBS" OrElse grp.Name = "ALL_CIRCUITS" OrElse grp.Name.StartsWith("SCH_DB_") Then
                    Found.Add(grp)
                ElseIf grp.Name = "BOQ_ALL_DBS" OrElse grp.Name = "BOQ_ALL_CIRCUITS" OrElse grp.Name.StartsWith("BOQ_SCH_DB_") Then
                    Found.Add(grp)
                End If
            End If
        Next
        ' The schematic content figures of kind "Schedule" are passed along with the groups, so
        ' both kinds are refreshed in one run.
        UpdateSchematicSchedules(Found, AllSchematicContent("Schedule"))
        If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does nothing when both lists are empty. Otherwise painting is suspended on whichever host
    ''' holds the schematic, either the tab page or the separate window, and resumed on the same
    ''' host afterwards.
    ''' </summary>
    Friend Sub UpdateSchematicSchedules(Found As List(Of vdGroup), FoundObjects As List(Of CustomVDFObjects.Schematic.SchematicContentFigure))

        If Found.Count > 0 OrElse FoundObjects.Count > 0 Then
            If TabControl2.TabPages.Contains(TabPageSchematic) Then
                ControlSuspendLayout.SuspendPaint(TabPageSchematic)
            ElseIf winformSchematic IsNot Nothing AndAlso Not winformSchematic.IsDisposed Then
                ControlSuspendLayout.SuspendPaint(winformSchematic)
            End If
            ' The dialog is borderless, 1×1 pixel and placed far off screen, so the user never
            ' sees it. The FromSchematicUpdate flags make it update the given groups and figures
            ' instead of acting as a normal editor.
            Dim CableScheduleDwg = New CablesScheduleDwg() With {
                .WindowState = FormWindowState.Normal,
                .StartPosition = FormStartPosition.Manual,
                .FormBorderStyle = FormBorderStyle.None,
                .Size = New System.Drawing.Size(1, 1),
                .Location = New Point(100000, 100000),
                .Text = "Updating...",
                ._main = Me,
                .FromSchematicUpdate = True,
                .FromSchematicUpdateFoundDBs = Found,
                .FromSchematicUpdateFoundObjects = FoundObjects
                }
            ' ShowDialog blocks until the dialog finishes its update. Only after that does the
            ' code clear the back reference, dispose the form, resume painting and redraw.
            CableScheduleDwg.ShowDialog()
            CableScheduleDwg._main = Nothing
            CableScheduleDwg.Dispose()
            If TabControl2.TabPages.Contains(TabPageSchematic) Then
                ControlSuspendLayout.ResumePaint(TabPageSchematic, True)
            ElseIf winformSchematic IsNot Nothing AndAlso Not winformSchematic.IsDisposed Then
                ControlSuspendLayout.ResumePaint(winformSchematic, True)
            End If
            _schematics_control.ActiveDoc.Redraw(True)
        End If

    End Sub

    ''' <summary>
    ''' Shows or hides the templates panel and shifts the outer splitter so the tree keeps its
    ''' width.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.CheckedChanged
        ControlSuspendLayout.SuspendPaint(Me)
        ' A value of -1 means no width has been recorded yet, so the current splitter position is
        ' taken as the baseline.
        If LastTreeWidth = -1 Then LastTreeWidth = SplitContainer2.SplitterDistance
        SplitContainerTree.Panel2Collapsed = Not ToolStripButton1.Checked
        If ToolStripButton1.Checked Then
            If TemplatesControl.firstInit = False Then TemplatesControl.init()
            LastTreeWidth = SplitContainer2.SplitterDistance
            ' The splitter moves right by the templates control's width, or by at least 150
            ' pixels. Example: a stored width of 300 and a control 120 wide give 450.
            SplitContainer2.SplitterDistance = LastTreeWidth + Math.Max(TemplatesControl.Width, 150)
        Else
            ' Hiding the panel restores the width recorded when it was shown.
            SplitContainer2.SplitterDistance = LastTreeWidth
        End If

        ControlSuspendLayout.ResumePaint(Me, True)
    End Sub


    ''' <summary>
    ''' Groups space rows by level, then by DescriptionKey, and regroups each level's rows by "Type
    ''' DensityMethodString" to build the per-type density lines.
    ''' </summary>
    Public Function ProjectLoadDensitiesObs() As List(Of LoadDensityFloorSummary)
        Dim UniqueTypesPerLevel = New Dictionary(Of String, Dictionary(Of String, List(Of SpaceRow)))()
        For Each db In MultiThreadDbs
            If db.AllowSpaces Then
                For Each r In db.SpaceRows
                    ' Rows with no level or no name are left out of every total.
                    If r.Level IsNot Nothing AndAlso r.Level.Length > 0 AndAlso r.Name IsNot Nothing AndAlso r.Name.Length > 0 Then
                        If UniqueTypesPerLevel.ContainsKey(r.Level) = False Then UniqueTypesPerLevel.Add(r.Level, New Dictionary(Of String, List(Of SpaceRow))())
                        If UniqueTypesPerLevel(r.Level).ContainsKey(r.DescriptionKey) = False Then UniqueTypesPerLevel(r.Level).Add(r.DescriptionKey, New List(Of SpaceRow)())
                        UniqueTypesPerLevel(r.Level)(r.DescriptionKey).Add(r)
                    End If
                Next
            End If
        Next

        Dim res = New List(Of LoadDensityFloorSummary)()
        For Each sLevel In UniqueTypesPerLevel.Keys
            Dim NewLoadDensitySummary = New LoadDensityFloorSummary()
            Dim UniqueTypes = New Dictionary(Of String, List(Of SpaceRow))()
            NewLoadDensitySummary.Description = sLevel
            For Each sLevelType In UniqueTypesPerLevel(sLevel).Keys
                Dim Area As Double = 0
                Dim Units As Double = 0
                For Each lError In UniqueTypesPerLevel(sLevel)(sLevelType)
                    If (lError.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2) Then
                        ' Within one description group, W/m² rows add only the largest area to the
                        ' floor total, while unit rows add all their values. Example: areas of 40
                        ' and 60 contribute 60.
                        If Area < lError.AreaOrUnits Then Area = lError.AreaOrUnits
                    Else
                        Units = Units + lError.AreaOrUnits
                    End If
                    If UniqueTypes.ContainsKey(lError.Type & " " & lError.DensityMethodString) = False Then UniqueTypes.Add(lError.Type & " " & lError.DensityMethodString, New List(Of SpaceRow)())
                    UniqueTypes(lError.Type & " " & lError.DensityMethodString).Add(lError)
                Next
                NewLoadDensitySummary.TotalArea += Area
                NewLoadDensitySummary.TotalUnits += Units
            Next

            For Each sType In UniqueTypes.Keys
                Dim LoadDensitySummary = New LoadDensitySummry()
                LoadDensitySummary.Description = sType
                For Each l In UniqueTypes(sType)
                    LoadDensitySummary.DensityMethod = l.DensityMethodString
                    LoadDensitySummary.Density += l.Density
                    LoadDensitySummary.LoadDensities.Add(l)
                    ' The undiversified figure divides by Diversity, while the diversified figure
                    ' is W as it stands. Example: W = 2000 and Diversity = 0.8 give 2.5 kW and 2.0
                    ' kW.
                    NewLoadDensitySummary.TotalDensitykWatts += (l.W / l.Diversity / 1000)
                    NewLoadDensitySummary.TotalDensityDiversifiedkWatts += (l.W / 1000)
                    If l.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2 Then
                        NewLoadDensitySummary.TotalDensityArea += l.Density
                    ElseIf (l.DensityMethod = SpaceRow.EnumDensityMethod.Unit) Then
                        NewLoadDensitySummary.TotalDensityUnits += l.Density
                    End If
                    ' The current is split into in-phase and quadrature parts so the groups can be
                    ' added as vectors. Example: A = 10 and pf = 0.8 give X = 8 and Y = 6.
                    Dim TheAngle As Double = Math.Acos(l.pf)
                    LoadDensitySummary.AmparesX += l.A * l.pf
                    LoadDensitySummary.AmparesY += l.A * Math.Sin(TheAngle)
                    LoadDensitySummary.Phase = l.DB.type
                    ' A db with type 1 uses phase volts; any other type uses three-phase volts.
                    If l.DB.type = 1 Then
                        LoadDensitySummary.Volts = l.DB.VoltsPhase
                    Else
                        LoadDensitySummary.Volts = l.DB.VoltsThreePhase
                    End If
                Next
                ' The floor summary takes its phase and volts from each group in turn until the
                ' value is 3 or more, and then keeps that value.
                If NewLoadDensitySummary.Phase < 3 Then
                    NewLoadDensitySummary.Phase = LoadDensitySummary.Phase
                    NewLoadDensitySummary.Volts = LoadDensitySummary.Volts
                End If
                NewLoadDensitySummary.TotalAmparesX += LoadDensitySummary.AmparesX
                NewLoadDensitySummary.TotalAmparesY += LoadDensitySummary.AmparesY
                NewLoadDensitySummary.Densities.Add(LoadDensitySummary)
            Next
            res.Add(NewLoadDensitySummary)
        Next
        Return res
    End Function


    ''' <summary>
    ''' Makes a single pass over the rows that fills the floor summaries, which are added to res in
    ''' the order their level is first met, together with the per-level, per-DescriptionKey groups.
    ''' A second pass then totals each group and adds it to its floor.
    ''' </summary>
    Public Function ProjectLoadDensities() As List(Of LoadDensityFloorSummary)
        Dim res = New List(Of LoadDensityFloorSummary)()
        Dim floorSumm = New Dictionary(Of String, LoadDensityFloorSummary)
        Dim UniqueTypesPerLevel = New Dictionary(Of String, List(Of SpaceRow))()
        Dim floorTypeSumm = New Dictionary(Of String, Dictionary(Of String, LoadDensitySummry))()
        For Each db In MultiThreadDbs
            If db.AllowSpaces Then
                For Each r In db.SpaceRows
                    If r.Level IsNot Nothing AndAlso r.Level.Length > 0 AndAlso r.Name IsNot Nothing AndAlso r.Name.Length > 0 Then
                        If Not UniqueTypesPerLevel.ContainsKey(r.Level) Then
                            UniqueTypesPerLevel.Add(r.Level, New List(Of SpaceRow))
                            floorSumm.Add(r.Level, New LoadDensityFloorSummary)
                            res.Add(floorSumm(r.Level))
                            floorSumm(r.Level).Description = r.Level
                        End If
                        UniqueTypesPerLevel(r.Level).Add(r)
                        If Not floorTypeSumm.ContainsKey(r.Level) Then floorTypeSumm.Add(r.Level, New Dictionary(Of String, LoadDensitySummry))
                        If Not floorTypeSumm(r.Level).ContainsKey(r.DescriptionKey) Then
                            floorTypeSumm(r.Level).Add(r.DescriptionKey, New LoadDensitySummry)
                        End If
                        floorTypeSumm(r.Level).Item(r.DescriptionKey).LoadDensities.Add(r)
                        ' Unlike the variant above, every row's area or units is added to the
                        ' floor total, so the areas of 40 and 60 give 100.
                        If r.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2 Then
                            floorSumm(r.Level).TotalArea += r.AreaOrUnits
                        Else
                            floorSumm(r.Level).TotalUnits += r.AreaOrUnits
                        End If
                    End If
                Next
            End If
        Next

        For Each s In floorTypeSumm.Keys
            For Each s2 In floorTypeSumm(s).Keys
                Dim FloorSumm2 = floorSumm(s)
                Dim TypeProp2 = floorTypeSumm(s)(s2)
                TypeProp2.Description = s2
                For Each r In TypeProp2.LoadDensities
                    TypeProp2.DensityMethod = r.DensityMethodString
                    TypeProp2.Density += r.Density
                    ' The kW figures and the vector current parts are computed as in
                    ' ProjectLoadDensitiesObs, but here they are grouped by DescriptionKey instead
                    ' of by type and method.
                    FloorSumm2.TotalDensitykWatts += (r.W / r.Diversity / 1000)
                    FloorSumm2.TotalDensityDiversifiedkWatts += (r.W / 1000)
                    If r.DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2 Then
                        FloorSumm2.TotalDensityArea += r.Density
                    ElseIf r.DensityMethod = SpaceRow.EnumDensityMethod.Unit Then
                        FloorSumm2.TotalDensityUnits += r.Density
                    End If
                    Dim TheAngle As Double = Math.Acos(r.pf)
                    TypeProp2.AmparesX += r.A * r.pf
                    TypeProp2.AmparesY += r.A * Math.Sin(TheAngle)
                    TypeProp2.Phase = r.DB.type
                    If r.DB.type = 1 Then
                        TypeProp2.Volts = r.DB.VoltsPhase
                    Else
                        TypeProp2.Volts = r.DB.VoltsThreePhase
                    End If
                Next
                ' The same rule applies: the floor's phase and volts follow each group until a
                ' value of 3 or more is reached.
                If FloorSumm2.Phase < 3 Then
                    FloorSumm2.Phase = TypeProp2.Phase
                    FloorSumm2.Volts = TypeProp2.Volts
                End If
                FloorSumm2.TotalAmparesX += TypeProp2.AmparesX
                FloorSumm2.TotalAmparesY += TypeProp2.AmparesY
                FloorSumm2.Densities.Add(TypeProp2)
            Next
        Next
        Return res
    End Function

#End Region


End Class
