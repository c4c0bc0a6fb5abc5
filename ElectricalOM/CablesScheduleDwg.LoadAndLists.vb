' Builds the cable schedule dialog's lists and runs its preview, plan-replace and batch-update
' flows. On load, initList fills the panel combo with two fixed entries followed by qualifying
' boards, records each board under its name in DicDB_NAME_DB, and fills the column, panel-detail
' and BoQ check lists from the caption helpers. When shown, the form either sets up and draws its
' own preview document, or, in schematic-update mode, selects each given group or object through
' _select_schedule_of_ref and fires the update button inside one undo group, then closes.
' _replace_in_plan redraws the preview and copies its visible figures into the plan, over a
' matching schedule figure or over a set of tagged loose figures.
Partial Public Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

#Region "PlanDesign Cable Schedule Replace"
    ''' <summary>
    ''' Rebuilds the schedule for ref and swaps it in on the plan's active layer. It replaces either
    ''' a schedule figure whose Source equals ref, or loose figures tagged with an XProperty
    ''' "ref" equal to ref.
    ''' </summary>
    Private Sub _replace_in_plan(ByVal ref As String)
        Dim _plan = _main.Plan
        ' Without an open plan there is nothing to replace, so the method quietly does nothing.
        If _plan Is Nothing Then Exit Sub

        Dim _doc = _plan.ActiveDoc
        Dim _lay = _doc.ActiveLayer

        ' Looks only on the plan's active layer and takes the first schedule figure whose Source
        ' equals ref; when none matches, targetSchedule is Nothing and the tagged-figure fallback
        ' below is used.
        Dim targetSchedule = _doc.Model.Entities.Cast(Of MiviTro.Professional.vdPrimaries.vdFigure) _
            .OfType(Of CustomVDFObjects.Schematic.SchematicContentFigure) _
            .Where(Function(c) c.Layer Is _lay) _
            .ToList() _
            .FirstOrDefault(Function(sc) sc.Source = ref)
        Dim _foundobj As New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        ' The loose-figure scan runs only when no schedule figure matched, so the two replace
        ' paths never mix.
        If (targetSchedule Is Nothing) Then
            For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In _doc.Model.Entities
                If fig.Deleted Then Continue For
                If fig.Layer IsNot _lay Then Continue For
                ' Schedule figures are skipped here, so only loose figures carrying a "ref"
                ' XProperty can join the fallback set.
                If TypeOf (fig) Is CustomVDFObjects.Schematic.SchematicContentFigure Then
                    Continue For
                End If
                If fig.XProperties("ref") Is Nothing Then Continue For
                If fig.XProperties("ref").ToString = ref Then
                    _foundobj.Add(fig)
                End If

            Next
        End If
        ' The fallback path needs more than five tagged figures: with, say, five matches and no
        ' schedule figure the user is told to insert instead, and nothing in the plan changes.
        If (targetSchedule Is Nothing AndAlso _foundobj.Count <= 5) Then
            MessageBox.Show("There is no cable schedule of this selection on the plan page to replace." & vbCrLf _
                            & "Use 'Insert to plan drawing' to insert one.",
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Regenerates the form's own preview drawing so that ActiveDoc holds the current schedule
        ' before it is copied.
        Draw()

        Dim ObjectsToPlace = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        ' ActiveDoc is the preview document taken from MiviTroBaseControl1 in the Shown handler,
        ' not the plan document.
        For Each fig As MiviTro.Professional.vdPrimaries.vdFigure In ActiveDoc.Model.Entities
            If Not fig.visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Visible Then
                Continue For
            End If
            ' Each figure is cloned into the plan document, so the preview itself is left
            ' untouched.
            Dim _newFig As MiviTro.Professional.vdPrimaries.vdFigure = fig.Clone(_doc)

            ' Copies go to the matched schedule's layer when one was found, otherwise to the
            ' plan's active layer.
            _newFig.Layer = If(targetSchedule IsNot Nothing, targetSchedule.Layer, _lay)
            ObjectsToPlace.Add(_newFig)
        Next
        ' Opens one undo group so the whole replacement undoes as a single step; the Finally block
        ' closes it even if placement throws.
        _doc.UndoHistory.StoreUndoGroup(True, "Replace cable schedule")
        Try
            If (targetSchedule IsNot Nothing) Then
                ' Replacing an existing schedule figure passes it as the target, with scale 1 and
                ' no insertion point or ref tag.
                _plan.PlacePlanContent(ObjectsToPlace, "PlanSchedule", Nothing, targetSchedule, targetSchedule.Layer, 1, Nothing, False)
            Else
                ' The union of the old figures' bounding boxes gives the width and position the
                ' new content must fit.
                Dim _oldBox As New MiviTro.Geometry.Box
                For Each fig In _foundobj
                    _oldBox.AddBox(fig.BoundingBox)
                Next
                Dim newsetbox As New MiviTro.Geometry.Box
                For Each fig In ObjectsToPlace
                    newsetbox.AddBox(fig.BoundingBox)
                Next
                ' Old tagged figures are marked deleted before placement, inside the open undo
                ' group, so undo brings them back.
                For Each fig In _foundobj
                    fig.Deleted = True
                Next
                ' Scales the new content to the old width, e.g. old width 40 and new width 160
                ' give 0.25; an empty preview of zero width falls back to 0.125 times the plan's
                ' unit factor.
                Dim _factor As Double = If(newsetbox.Width > 0, _oldBox.Width / newsetbox.Width, 0.125 * _plan.UnitFactor)

                ' The fallback path passes ref as the tag and anchors the new content at the old
                ' set's upper-left corner.
                _plan.PlacePlanContent(ObjectsToPlace, "PlanSchedule", ref,
                                            Nothing, _lay,
                                       _factor, New MiviTro.Geometry.gPoint(_oldBox.UpperLeft), False)
            End If
        Finally
            _doc.UndoHistory.StoreUndoGroup(False, "Replace cable schedule")
        End Try
        _doc.Redraw()

        ' Any exception from saving is discarded, so a failed save does not undo or interrupt the
        ' completed replacement.
        Try
            _main.is_save()
        Catch ex As Exception

        End Try
    End Sub

#End Region
    ''' <summary>
    ''' Lists are filled first, since template rebuilding and later selection depend on the combo
    ''' and check list contents.
    ''' </summary>
    Private Sub CablesScheduleDwg_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call initList()
        ' Templates are rebuilt unless both FromReport and FromSchematicUpdate are set.
        If (Not FromReport OrElse Not FromSchematicUpdate) Then
            Me.RebuildTemplates()
        End If

    End Sub
    ''' <summary>
    ''' Maps a schedule reference name to a mode index (0 schedule, 1 BoQ) and a panel combo
    ''' selection, and returns False only when a per-board name has no board in DicDB_NAME_DB.
    ''' </summary>
    Private Function _select_schedule_of_ref(name As String) As Boolean
        ' Panel index 0 is "All Distribution Circuits" and index 1 is "All Circuits", matching the
        ' two fixed items that initList adds first.
        If name = "ALL_DBS" Then
            ToolStripComboBoxMode.SelectedIndex = 0
            ComboBoxPanels.SelectedIndex = 0
        ElseIf name = "ALL_CIRCUITS" Then
            ToolStripComboBoxMode.SelectedIndex = 0
            ComboBoxPanels.SelectedIndex = 1
        ElseIf name = "BOQ_ALL_DBS" Then
            ToolStripComboBoxMode.SelectedIndex = 1
            ComboBoxPanels.SelectedIndex = 0
        ElseIf name = "BOQ_CIRCUITS" OrElse name = "BOQ_ALL_CIRCUITS" Then
            ToolStripComboBoxMode.SelectedIndex = 1
            ComboBoxPanels.SelectedIndex = 1

        Else
            Dim dbname As String
            Dim indmode As Integer = 0
            ' Per-board names are cut down to the board name, e.g. "BOQ_SCH_DB_12_A" becomes
            ' "12_A", then "12" after the first underscore, then "DB_12" with BoQ mode.
            If name.StartsWith("BOQ") Then
                dbname = name.Replace("BOQ_SCH_DB_", "")
                dbname = "DB_" + dbname.Split({"_"}, StringSplitOptions.None)(0)
                indmode = 1
            Else
                dbname = name.Replace("SCH_DB_", "")
                dbname = "DB_" + dbname.Split({"_"}, StringSplitOptions.None)(0)
            End If
            ' An unknown board leaves both combos unchanged, so the caller skips its update for
            ' this name.
            If Not DicDB_NAME_DB.ContainsKey(dbname) Then
                Return False
            End If
            ToolStripComboBoxMode.SelectedIndex = indmode
            ' SelectedItem is set to the same board entry object that initList placed in both the
            ' combo items and the dictionary.
            ComboBoxPanels.SelectedItem = DicDB_NAME_DB(dbname)
        End If
        Return True
    End Function
    Private Sub CablesScheduleDwg_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The preview document must be captured before Draw or any replace call, as both read
        ' ActiveDoc.
        ActiveDoc = MiviTroBaseControl1.ActiveDocument
        If (Not FromSchematicUpdate) Then
            ActiveDoc.EnableActiveLayerFrozen = True
            ActiveDoc.EnableAutoGripOn = False
            ActiveDoc.ShowUCSAxis = False

            ' Undo recording is switched off for the preview document, so regenerating the preview
            ' adds no undo steps.
            ActiveDoc.UndoHistory.PushEnable(False)
            ActiveDoc.Palette.Background = Color.FromArgb(51, 51, 51)

            ActiveDoc.GlobalRenderProperties.CursorAxisColor = Color.FromArgb(51, 51, 51)
            Me.MiviTroBaseControl1.SetCustomMousePointer(Cursors.Arrow)
            ActiveDoc.GlobalRenderProperties.ShowCursor = False
            ActiveDoc.GlobalRenderProperties.SelectionPreview = 0
            ' Within this block FromSchematicUpdate is False, so this test always passes and
            ' Button5_Click runs before the first Draw.
            If (Not FromReport OrElse Not FromSchematicUpdate) Then
                Call Button5_Click(Nothing, Nothing)
            End If
            Draw()
        End If

        ' Batch update mode: every found group and object is updated in turn and the form then
        ' closes without further user input.
        If FromSchematicUpdate Then
            Dim _close_mode = False
            ByPassMode = True
            ' Updates go to the plan document when FromPlanUpdate is set, otherwise to the
            ' schematic document.
            Dim doc = If(FromPlanUpdate, _main.Plan.ActiveDoc, _main._schematics_control.ActiveDoc)
            ' draw_mode is True only when entity drawing mode is on and no board groups were
            ' passed in.
            Dim draw_mode = _main.ToolStripButtonDrawingModeOnEntity.Checked AndAlso (FromSchematicUpdateFoundDBs Is Nothing OrElse FromSchematicUpdateFoundDBs.Count = 0)
            ' For schematic updates outside draw_mode, entity mode is turned off and plain drawing
            ' mode turned on; _close_mode records that drawing mode was switched on here so it can
            ' be toggled back afterwards.
            If Not FromPlanUpdate AndAlso Not draw_mode Then
                If _main.ToolStripButtonDrawingModeOnEntity.Checked Then
                    _main.ToolStripButtonDrawingModeOnEntity.PerformClick()
                End If
                If Not _main.ToolStripButtonDrawingMode.Checked Then
                    _main.ToolStripButtonDrawingMode.PerformClick()
                    _close_mode = True
                End If
            End If
            ' All updates in this batch share one undo group in the target document.
            doc.UndoHistory.StoreUndoGroup(True, "Update schematic schedules")
            ' Both targets are cleared first, so each update click sees only the group or object
            ' currently being processed.
            GroupToUpdate = Nothing
            ObjectToUpdate = Nothing
            If FromSchematicUpdateFoundDBs IsNot Nothing Then
                ' ByPassMode is raised while the combos are changed for a group and lowered again
                ' before the update click fires.
                For Each cgroup In FromSchematicUpdateFoundDBs
                    ByPassMode = True
                    GroupToUpdate = cgroup

                    Dim _selected = _select_schedule_of_ref(cgroup.Name)
                    ByPassMode = False
                    If _selected Then
                        ToolStripButtonUpdateInSchematic_Click(ToolStripButtonUpdateInSchematic, Nothing)
                    End If
                Next
            End If
            GroupToUpdate = Nothing
            If FromSchematicUpdateFoundObjects IsNot Nothing Then
                For Each cgroup In FromSchematicUpdateFoundObjects
                    ' Null or deleted objects are skipped; objects are matched by their Source
                    ' rather than a group name.
                    If (cgroup Is Nothing OrElse cgroup.Deleted) Then Continue For
                    ByPassMode = True
                    ObjectToUpdate = cgroup
                    Dim _selected = _select_schedule_of_ref(cgroup.Source)
                    ByPassMode = False
                    If _selected Then
                        ToolStripButtonUpdateInSchematic_Click(ToolStripButtonUpdateInSchematic, Nothing)
                    End If
                Next
                ' ObjectToUpdate is cleared after the loop so later calls do not reuse the last
                ' processed object.
                ObjectToUpdate = Nothing
            End If
            doc.UndoHistory.StoreUndoGroup(False, "Update schematic schedules")
            If _close_mode Then
                _main.ToolStripButtonDrawingMode.PerformClick()
            End If
            ' The form closes itself once the batch is done, after the undo group is closed and
            ' drawing mode restored.
            Me.Close()
        End If
    End Sub
    ''' <summary>
    ''' Returns the caption shown in the panel-details list; an enum value with no branch falls
    ''' through and returns Nothing.
    ''' </summary>
    Public Function getStringFromPanelDetail(ByVal csc As EnumPanelDetails) As String
        If csc = EnumPanelDetails.Type Then
            Return "Type"
        ElseIf csc = EnumPanelDetails.SupplyFrom Then
            Return "Supplied from"
        ElseIf csc = EnumPanelDetails.BoardRating Then
            Return "Board rating (A)"
        ElseIf csc = EnumPanelDetails.FaultRatingKA Then
            Return "Fault rating (kA)"
        ElseIf csc = EnumPanelDetails.IncomerSize Then
            Return "Incomer size (A)"
        ElseIf csc = EnumPanelDetails.IPRating Then
            Return "IP rating"
        ElseIf csc = EnumPanelDetails.Location Then
            Return "Location"
        ElseIf csc = EnumPanelDetails.Mounting Then
            Return "Mounting"
        ElseIf csc = EnumPanelDetails.Phase Then
            Return "Phases"
        ElseIf csc = EnumPanelDetails.Spare_Space_Details Then
            Return "Spare and Empty ways"
        ElseIf csc = EnumPanelDetails.SpareLoad Then
            Return "Spare load (%)"
        ElseIf csc = EnumPanelDetails.Ways Then
            Return "Number of ways"
        ElseIf csc = EnumPanelDetails.Reference Then
            Return "Reference"
        End If
    End Function
    ''' <summary>
    ''' Returns the column caption used in the column list; unmatched values return an empty string.
    ''' </summary>
    Public Function getStringFromCableScheduleColumn(ByVal csc As EnumCableScheduleColumn) As String
        If csc = EnumCableScheduleColumn.Way Then
            Return "Way"
        ElseIf csc = EnumCableScheduleColumn.CableId Then
            Return "Cable ID"
        ElseIf csc = EnumCableScheduleColumn.Voltage Then
            Return "Working Voltage"
        ElseIf csc = EnumCableScheduleColumn.From Then
            Return "From"
        ElseIf csc = EnumCableScheduleColumn._To Then
            Return "To"
        ElseIf csc = EnumCableScheduleColumn.makeup Then
            Return "Conductor Make-up"
        ElseIf csc = EnumCableScheduleColumn.Type Then
            Return "Conductor Type"
        ElseIf csc = EnumCableScheduleColumn.Length Then
            ' The length caption carries the report length unit, so it reads whatever unit
            ' ReportLengthUnit returns at the time of the call.
            Return "Length (" + ElectricalOMCommon.element.ReportLengthUnit() + ")"
        ElseIf csc = EnumCableScheduleColumn.Classification Then
            Return "Classification"
        ElseIf csc = EnumCableScheduleColumn.DrawingRef Then
            Return "References Drg No."
        ElseIf csc = EnumCableScheduleColumn.Remarks Then
            Return "Remarks"
        ElseIf csc = EnumCableScheduleColumn.Method Then
            Return "Method"
        ElseIf csc = EnumCableScheduleColumn.ProtectiveDevice Then
            Return "Protective Device"
        ElseIf csc = EnumCableScheduleColumn.DeviceDetails Then
            Return "Protective Device Details"
        ElseIf csc = EnumCableScheduleColumn.VoltageDrop Then
            Return "Voltage Drop"
        ElseIf csc = EnumCableScheduleColumn.CircuitDescription Then
            Return "Circuit Prefix-Description"
        ElseIf csc = EnumCableScheduleColumn.CircuitDescriptionNoPrefix Then
            Return "Circuit Description"
        ElseIf csc = EnumCableScheduleColumn.CircuitPrefix Then
            Return "Circuit Prefix"
        ElseIf csc = EnumCableScheduleColumn.CircuitSchematicNotes Then
            Return "Circuit Schematic Notes"
        ElseIf csc = EnumCableScheduleColumn.DeviceSettings Then
            Return "Device settings"
        ElseIf csc = EnumCableScheduleColumn.ColorGroup Then
            Return "Colour group"
        ElseIf csc = EnumCableScheduleColumn.LoadkW Then
            Return "kW"
        ElseIf csc = EnumCableScheduleColumn.LoadkVA Then
            Return "kVA"
        ElseIf csc = EnumCableScheduleColumn.LoadkVAr Then
            Return "kVAr"
        ElseIf csc = EnumCableScheduleColumn.Zs Then
            Return "Zs (Ω)"
        ElseIf csc = EnumCableScheduleColumn.MaxZs Then
            Return "Max. Zs (Ω)"
        ElseIf csc = EnumCableScheduleColumn.MaxIsc Then
            Return "Max. fault (kA)"
        ElseIf csc = EnumCableScheduleColumn.Ief Then
            Return "Earth fault (kA)"
        ElseIf csc = EnumCableScheduleColumn.Ib Then
            Return "Design Current (A)"
        ElseIf csc = EnumCableScheduleColumn.Inn Then
            Return "Device Size (A)"
        ElseIf csc = EnumCableScheduleColumn.MaxT Then
            Return "Max disc. time (s)"
        ElseIf csc = EnumCableScheduleColumn.DisconnectionTime Then
            Return "Disconnection time (s)"
        ElseIf csc = EnumCableScheduleColumn.LoadEndVolts Then
            Return "Load End Volts (V)"
        ElseIf csc = EnumCableScheduleColumn.CableWithStandDuration Then
            Return "Cable withstand duration (s)"
        ElseIf csc = EnumCableScheduleColumn.DeviceTripTime Then
            Return "Device trip time (s)"
        ElseIf csc = EnumCableScheduleColumn.ConductorImpedance Then
            Return "Tabulated mV/A/m"
        ElseIf csc = EnumCableScheduleColumn.EqType Then
            Return "Equipment type"
        ElseIf csc = EnumCableScheduleColumn.Status Then
            Return "Status"
        ElseIf csc = EnumCableScheduleColumn.StatusComment Then
            Return "Status comment"
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Only the two BoQ columns have captions; any other value falls through and returns Nothing.
    ''' </summary>
    Public Function getStringFromBoQColumn(ByVal csc As EnumBoQColumn) As String
        If csc = EnumBoQColumn.BOQDevices Then
            Return "Protective devices"
        ElseIf csc = EnumBoQColumn.BOQCables Then
            Return "Cables"
        End If
    End Function
    ''' <summary>
    ''' The Integer is converted to whichever enum the current mode uses; mode index 1 means BoQ,
    ''' any other index means cable schedule.
    ''' </summary>
    Public Function getStringFromAny(ByVal csc As Integer) As String
        If ToolStripComboBoxMode.SelectedIndex = 1 Then
            Return getStringFromBoQColumn(csc)
        Else
            Return getStringFromCableScheduleColumn(csc)
        End If

    End Function
    ''' <summary>
    ''' def sets the initial check state of the core columns, while the rest always start unchecked;
    ''' the order of these Add calls is the order shown in the list.
    ''' </summary>
    Public Sub initList1(def As Boolean)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CableId), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Voltage), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.From), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Way), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn._To), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CircuitDescription), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CircuitPrefix), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CircuitDescriptionNoPrefix), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CircuitSchematicNotes), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.LoadkVA), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.LoadkW), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.LoadkVAr), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Ib), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Inn), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.makeup), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Type), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Length), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Method), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.ProtectiveDevice), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.DeviceDetails), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.DeviceSettings), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.VoltageDrop), def)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Zs), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.MaxZs), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.MaxIsc), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Ief), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Classification), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.DrawingRef), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Remarks), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.ColorGroup), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.MaxT), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.DisconnectionTime), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.LoadEndVolts), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.CableWithStandDuration), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.DeviceTripTime), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.EqType), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.Status), False)
        CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.StatusComment), False)
        ' The tabulated impedance column is offered only under the wircom core regulation.
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.wircom Then

            CheckedListBox1.Items.Add(getStringFromCableScheduleColumn(EnumCableScheduleColumn.ConductorImpedance), False)
        End If


    End Sub
    ''' <summary>
    ''' UnderInit stays True while the combos and lists are filled and is cleared only once all
    ''' lists are populated.
    ''' </summary>
    Public Sub initList()
        UnderInit = True
        ' Boards come from the schematic root, sorted by tree level, so the combo lists them in
        ' that order.
        AllDBs = _main._schematics_control._ptr_root.getAllBoards(_main.MultiThreadDbs, PelmeRa.RootContainer.BoardInfo.EnumSortingTypeForBoards.TreeLevel)
        Dim indsel As Integer = 0
        ' Mode 0 is set before panels are added, so the lists start in cable-schedule mode.
        ToolStripComboBoxMode.SelectedIndex = 0
        ComboBoxPanels.Items.Add("All Distribution Circuits")
        ComboBoxPanels.Items.Add("All Circuits")
        For Each _brd In AllDBs
            ' Entries without a DB, or whose DB fails contitionForDBPage, are left out of both the
            ' combo and the dictionary.
            If _brd.DB Is Nothing OrElse Not ElectricalOMCommon.db.contitionForDBPage(_brd.DB) Then
                Continue For
            End If
            ComboBoxPanels.Items.Add(_brd)
            ' When two boards share a name, the first one keeps the dictionary entry.
            If Not DicDB_NAME_DB.ContainsKey(_brd.DB.Name) Then
                DicDB_NAME_DB.Add(_brd.DB.Name, _brd)
            End If
            ' If the form was opened for a specific board, its combo index is remembered;
            ' otherwise index 0 is selected.
            If _selDb IsNot Nothing AndAlso _selDb Is _brd.DB Then
                indsel = ComboBoxPanels.Items.Count - 1
            End If
        Next

        ComboBoxPanels.SelectedIndex = indsel
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Reference), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Type), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Phase), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.SupplyFrom), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Location), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.IncomerSize), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Ways), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Spare_Space_Details), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.SpareLoad), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.BoardRating), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.FaultRatingKA), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.IPRating), True)
        CheckedListBox2.Items.Add(Me.getStringFromPanelDetail(EnumPanelDetails.Mounting), True)
        Call initList1(True)

        addboqlist()
        UnderInit = False
        ' Panel details apply only to a single board, which is any index above the two fixed "All"
        ' entries.
        CheckBoxPanelDetails.Enabled = Me.ComboBoxPanels.SelectedIndex > 1
        GroupBoxPanelDetails.Enabled = Me.ComboBoxPanels.SelectedIndex > 1
    End Sub
    ''' <summary>
    ''' The BoQ list starts with only the protective-devices column, checked.
    ''' </summary>
    Public Sub addboqlist()
        CheckedListBoxBoQ.Items.Add(getStringFromBoQColumn(EnumBoQColumn.BOQDevices), True)

    End Sub

End Class
