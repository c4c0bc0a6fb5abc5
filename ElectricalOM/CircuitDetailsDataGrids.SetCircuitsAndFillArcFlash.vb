' Drives the circuit details grids of this user control: it rebuilds the circuit rows for a
' selected tree node, fills the arc flash results grid, and applies a protective device or RCD
' chosen in a dialog to every selected circuit. SetCircuits picks a head distribution board from
' the selected node and lists its circuits. When the arc add-on and arc flash mode are active, it
' also calls popArcFlashCircuits, which walks the tree recursively through popArcFlash. Rows link
' back to tree nodes through Elements, keyed by the name in cell 0. They link to arc calculations
' through ArcCalcElements and to their scope through rowArcCalcIncomerDic, both keyed by row
' index. under_set_selection is held True for the whole of each rebuild.
Imports ElectricalOMCommon
Imports VDF.Core
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Collections
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Runs when a header button of the protective device grid is clicked. Column 2 edits the main
    ''' protective device of every selected circuit, and column 3 edits its RCD, through one shared
    ''' selection dialog.
    ''' </summary>
    Private Sub SetPDButtonChecked(sender As Object, e As DataGridViewButtonHeaderCellEventArgs)
        Dim dg As DataGridView = DataGridViewPD
        Dim cell As DatagridViewButtonHeaderCell = sender
        Dim PDelements As New List(Of TreeNode)
        ' With no selected rows nothing is applied, and only the cursor is reset at the end.
        If dg.SelectedRows.Count > 0 Then
            Dim pdselection As New CircuitDetailsPDSelection()
            Dim first_element_found As Boolean = False

            For Each r As DataGridViewRow In dg.SelectedRows
                If Not r.IsNewRow Then
                    Dim element As element = getElementFromRow(r.Index, dg)
                    If element IsNot Nothing Then
                        PDelements.Add(element)
                        ' The dialog is initialised from the first valid selected row only. Every
                        ' other selected circuit then receives the same choice.
                        If Not first_element_found Then
                            Dim dv = element.DeviceInSC
                            Dim ds = element.DeviceSettings
                            ' An HV short-circuit device is not offered for editing here. The
                            ' dialog starts from the project default device instead, with no
                            ' settings.
                            If element.DeviceInSC IsNot Nothing AndAlso element.DeviceInSC.IsHV Then
                                dv = ElectricalOMCommon.ProjectData.getDeviceIn(ElectricalOMCommon.ProjectData.DefaultDeviceIdSC, False)
                                ds = Nothing
                            End If
                            ' On any other column first_element_found stays False, so Init is
                            ' never called.
                            If cell.ColumnIndex = 2 Then

                                pdselection.ProtectiveDeviceSelectorControl1.Init(_main, _phase, _IsDC, element.getVoltsForPDSelection(), element._CPDPoles, dv, ds, pdselector2.EnumSelectionType.PD, element.DC_Ikm, element.ParallelProtection, element.ParallelProtectionDerating, element._rcbo_type, 1, 1, 1, False, False)
                                first_element_found = True
                            ElseIf cell.ColumnIndex = 3 Then
                                pdselection.ProtectiveDeviceSelectorControl1.Init(_main, _phase, _IsDC, element.getVoltsForPDSelection(), element.rcd_classification_type, element.DeviceInRCD, Nothing, pdselector2.EnumSelectionType.RCD, 1, 1, 1, Nothing, element._Inn_RCD, element._IDn_RCD, element.RCDAdjustableSec, False, False)
                                first_element_found = True
                            End If
                        End If
                    End If
                End If
            Next

            ' Only OK applies changes. Any visible wait form is closed first, so exactly one fresh
            ' wait form is shown during the update.
            If pdselection.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If
                Functions._MainForm.SplashScreenManager1.ShowWaitForm()
                _main.Cursor = Cursors.WaitCursor

                Dim layout_id As Guid = Guid.NewGuid
                Dim layout_id2 As Guid = Guid.NewGuid

                ' Redraw and layout are suspended with tokens that are needed to re-enable them.
                ' Layout comes back before the boards are re-laid out, and redraw only after the
                ' recalculation.
                layout_id = _main.__schematics_control._ptr_root.DisableRedraw
                layout_id2 = _main.__schematics_control._ptr_root.DisableLayout

                ' One undo step covers every element edit and every layout run, up to EndUndo.
                Dim Undoindex As Integer = _main.BeginUndo("Circuit details main protective device edit", True, False)

                ' Distinct upstream layouts to re-run. Each is added only once, even when several
                ' edited circuits share a parent.
                Dim upstream_db As New List(Of LayoutOM)

                For Each element As element In PDelements
                    ' Bus bar trunking sections in the selection are left unchanged.
                    If element IsNot Nothing AndAlso Not element.IsBTSSection Then
                        PDimportFunctions.SetWaitFormText("Applying: " + element.Description)
                        Dim same_as_before As Boolean = True

                        If cell.ColumnIndex = 2 Then
                            ' same_as_before compares only the on/off state. Swapping one device
                            ' for another while it stays in use therefore does not queue an
                            ' upstream re-layout.
                            same_as_before = pdselection.CheckBoxUse.Checked = element.useCPD
                            If Not pdselection.CheckBoxUse.Checked Then
                                ' The flag ends up False only when a device that was in use is
                                ' being removed; in every other case here it is True.
                                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = Not element.useCPD
                                element.useCPD = False
                                ' Turning the device off also discards its stored settings.
                                element._DeviceSettings = New List(Of DeviceIn.DeviceSettingContainer)
                            Else
                                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                element.useCPD = True
                                element.PDSCID = pdselection.ProtectiveDeviceSelectorControl1._DeviceIn.Key
                                ' Settings are copied from the dialog onto the element's
                                ' short-circuit device, not shared with the dialog.
                                element.DeviceSettings = DeviceIn.CopySettings(element.DeviceInSC, pdselection.ProtectiveDeviceSelectorControl1._DeviceSettings, True)
                                ' Phase-to-phase circuits are always forced to 2 poles, whatever
                                ' pole count is chosen in the dialog.
                                If element.IsPhPh Then
                                    element.CPDPoles = 2
                                Else
                                    element.CPDPoles = pdselection.ProtectiveDeviceSelectorControl1.ComboBoxPoles.SelectedItem
                                End If
                                element.UseLimited = pdselection.ProtectiveDeviceSelectorControl1.CheckBoxCurrentLimiting.Checked
                                element.rcbo_type = pdselection.ProtectiveDeviceSelectorControl1.Comboboxrcbotype.SelectedItem
                                If element.DC Then element.DC_Ikm = pdselection.ProtectiveDeviceSelectorControl1._DC_IKm_selected
                                ' Parallel protection values are taken only for MCCB devices. For
                                ' other families the element keeps its previous values.
                                If pdselection.ProtectiveDeviceSelectorControl1._DeviceIn.DeviceFamelyType = DeviceType.EnumDeviceInType.MCCB Then
                                    element.ParallelProtection = pdselection.ProtectiveDeviceSelectorControl1._parallelProtection
                                    element.ParallelProtectionDerating = pdselection.ProtectiveDeviceSelectorControl1._parallelProtectionDerating
                                End If
                                element.ResetTimeAmperesCurveForUndoRedo = True
                            End If
                            ' RaiseCPD is called after all properties are assigned, in both the on
                            ' and off cases.
                            element.RaiseCPD()
                            If TypeOf element Is db Then
                                DirectCast(element, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        ElseIf cell.ColumnIndex = 3 Then
                            ' Same change test as for the protective device, applied to the RCD
                            ' on/off state.
                            same_as_before = pdselection.CheckBoxUse.Checked = element.use_rcd
                            If Not pdselection.CheckBoxUse.Checked Then
                                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = Not element.use_rcd
                                element.use_rcd = False
                            Else
                                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                                element.use_rcd = True
                                element.RCDId = pdselection.ProtectiveDeviceSelectorControl1._DeviceIn.Key

                                ' Adjustable RCDs take time, rated current and residual current
                                ' from the numeric fields. Fixed ones take the rated current from
                                ' the device rating and leave IDn unchanged.
                                If pdselection.ProtectiveDeviceSelectorControl1._DeviceIn.RCD_Adjustable Then
                                    element.RCDAdjustableSec = Convert.ToDouble(pdselection.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdj_Sec.Value)

                                    element.Inn_RCD = Convert.ToDouble(pdselection.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIn.Value)
                                    element.IDn_RCD = Convert.ToDouble(pdselection.ProtectiveDeviceSelectorControl1.NumericUpDownRCDAdjIDn.Value)
                                Else
                                    element.Inn_RCD = pdselection.ProtectiveDeviceSelectorControl1._DeviceIn.Rating
                                End If
                                element.rcd_classification_type = pdselection.ProtectiveDeviceSelectorControl1.ComboBoxRCD_TYPE.SelectedItem.ToString
                                element.ResetTimeAmperesCurveEarthFaultForUndoRedo = True
                            End If
                            element.RaiseRCD()
                            If TypeOf element Is db Then
                                DirectCast(element, db).MatchDeviceAndCablePropertiesForParallel()
                            End If
                        End If
                        ' Only circuits whose on/off state changed queue their parent board's
                        ' layout for a re-run.
                        If Not same_as_before AndAlso element.Parent IsNot Nothing AndAlso Not upstream_db.Contains(element.Parent.ExtendedTag) Then
                            upstream_db.Add(element.Parent.ExtendedTag)
                        End If
                    End If
                Next

                _main.__schematics_control._ptr_root.EnableLayout(layout_id2)

                For Each layout As LayoutOM In upstream_db
                    ' An extension board is not laid out itself; its upstream board is laid out in
                    ' its place.
                    If layout._acting_extension Then
                        layout = DirectCast(layout, ExtensionBoardOM)._obtain_upstream_db
                    End If
                    layout._RunLayout(True)
                Next

                _main.EndUndo(Undoindex)

                ' Reset after the loop, because each element edit above left the flag set.
                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                ' BypasCircuitDetails stays True across the recalculation and the tree reselect
                ' below, and is cleared right after them.
                _main.BypasCircuitDetails = True

                ' The deserialization flag is raised only for the duration of updatecalcs.
                ElectricalOMCommon.GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                _main.updatecalcs(False)
                ElectricalOMCommon.GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                _main.is_save()
                ' Re-firing AfterSelect on the current node refreshes the views from the
                ' recalculated data.
                _main.TreeView1_AfterSelect(Me, New Windows.Forms.TreeViewEventArgs(_main.TreeView1.SelectedNode))
                _main.BypasCircuitDetails = False

                _main.__schematics_control._ptr_root.EnableRedraw(layout_id, True)

                ' Re-selects the edited circuits in the grid after the refresh.
                Me.SetSelections(PDelements, dg, False)


                If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                    Functions._MainForm.SplashScreenManager1.CloseWaitForm()
                End If

                ' Runs only on the OK path, after the wait form is closed.
                _main._schematics_control._ptr_root._force_call_garbage_collector()
            End If
            ' The dialog is disposed whether or not OK was chosen.
            pdselection.Dispose()
        End If
        _main.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Empties every grid in Dgs and gives each one a fresh, empty map from tree node to row index.
    ''' The row maps always start empty before rows are added.
    ''' </summary>
    Public Sub InitSetElementRows()
        ElemetsRows = New Dictionary(Of DataGridView, Dictionary(Of TreeNode, Integer))
        For Each dg In Dgs
            dg.Rows.Clear()
            ElemetsRows.Add(dg, New Dictionary(Of TreeNode, Integer))

        Next
    End Sub
    ''' <summary>
    ''' Rebuilds all circuit grids for node n. Layout and row auto-sizing are suspended while rows
    ''' are added and restored at the end.
    ''' </summary>
    Friend Sub SetCircuits(n As TreeNode)
        under_set_selection = True
        _initNode = n
        _headNode = Nothing
        Elements.Clear()
        ' Both dictionaries are cleared before any grid is filled, so stale keys from the previous
        ' node cannot resolve rows.
        DicRowIndexSpaceRow.Clear()  'limpa os spaces
        For Each dg In Dgs
            dg.SuspendLayout()
            dg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dg.RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Next

        InitSetElementRows()

        ' For a supply, the head is its main board and that board is always listed deeply. In arc
        ' flash mode the selected supply itself is also registered in Elements under its name.
        If n.TreeNodeType = TreeNode.EnumTreeNodeType.supply AndAlso DirectCast(n, supply).MainDb IsNot Nothing Then
            If _IsArcFlash AndAlso _main.TreeView1.SelectedNode Is n Then
                Elements.Add(n.Name, n)
            End If
            _headNode = DirectCast(n, supply).MainDb  'a primeira linha do grid é o proprio treenode se este for um db
            SetDbCircuits(DirectCast(n, supply).MainDb, True, "")
            ' With deep listing on, the main boards of all other top-level supplies in the tree
            ' are listed as well.
            If GlobalData.CircuitDetailsDeepListing Then
                For Each t As supply In n.TreeView.Nodes
                    If t IsNot n AndAlso t.MainDb IsNot Nothing Then SetDbCircuits(t.MainDb, True, "")
                Next
            End If
        ElseIf n.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
            _headNode = n
            SetDbCircuits(n, GlobalData.CircuitDetailsDeepListing, "")
        ElseIf n.TreeNodeType = TreeNode.EnumTreeNodeType.spare OrElse n.TreeNodeType = TreeNode.EnumTreeNodeType.element Then 'elemento
            If n.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                _headNode = n.Parent
                SetDbCircuits(n.Parent, GlobalData.CircuitDetailsDeepListing, "")
            End If
        End If
        ' The control hides itself when no head board was found, for example for a supply without
        ' a main board.
        If _headNode Is Nothing Then
            Me.Visible = False
        Else
            Me.Visible = True
        End If
        ' The arc flash grid is filled only when the add-on is present and this control is in arc
        ' flash mode.
        If _main.HasArcAddOn AndAlso _IsArcFlash Then
            popArcFlashCircuits()
        End If
        AfterCircuitsListed()
        FillStatusColumns()

        ' Auto-sizing by displayed cells is switched back on only after all rows exist, so rows
        ' are measured once.
        For Each dg In Dgs
            dg.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.DisplayedCells
            dg.ResumeLayout()
        Next
        under_set_selection = False
    End Sub

    ''' <summary>
    ''' Returns the arc calculation stored for a grid row. Header or negative indices yield Nothing.
    ''' </summary>
    Public Function getArcCalcFromRow(RowIndex As Integer, dg As DataGridView) As ElectricalOMCommon.ArcCalc
        Dim arc As ElectricalOMCommon.ArcCalc
        If RowIndex >= 0 Then
            ' The row index is used as the key of ArcCalcElements, the same key popArcFlash stores
            ' under when it adds the row.
            arc = ArcCalcElements(RowIndex)
        Else
            arc = Nothing
        End If
        Return arc
    End Function
    ''' <summary>
    ''' Maps a grid row back to its tree node through the name stored in cell 0. Negative indices
    ''' and unknown names return Nothing.
    ''' </summary>
    Public Function getElementFromRow(RowIndex As Integer, dg As DataGridView) As TreeNode
        If RowIndex >= 0 Then
            Dim key As String = dg.Rows(RowIndex).Cells(0).Value
            If Elements.ContainsKey(key) Then
                Return Elements(key)
            Else
                Return Nothing
            End If
        Else
            Return Nothing
        End If
    End Function

#Region "Populate Arc Flash Results Grid"

    ''' <summary>
    ''' Rebuilds the arc flash grid from scratch for the node selected in the tree.
    ''' _under_pop_arcflash and under_set_selection stay True until the grid is complete.
    ''' </summary>
    Public Sub popArcFlashCircuits()
        _under_pop_arcflash = True
        under_set_selection = True
        With DataGridViewArcFlash
            .SuspendLayout()
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            .RowTemplate.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            ' Columns are created only on the first fill, while the grid still has none.
            If .Columns.Count = 0 Then
                InitElements(DataGridViewArcFlash)
                InitArcFlashGrid()
            End If
            InitSetElementRows()
            .Rows.Clear()
            ' The row-to-scope and row-to-calculation maps are recreated, so row indices restart
            ' at 0 and match the new rows.
            rowArcCalcIncomerDic = New Dictionary(Of Integer, ArcCalc.EnumDeviceScope)
            ArcCalcElements = New Dictionary(Of String, ElectricalOMCommon.ArcCalc)

            If _main.HasArcAddOn Then
                ' An MV row for the active supply is added first, only when that supply is the
                ' selected node and its HV protection is both allowed and used.
                If _main.ActiveSupply IsNot Nothing AndAlso _main.ActiveSupply.UseHVProtection AndAlso _main.ActiveSupply.AllowHVProtection AndAlso _main.TreeView1.SelectedNode Is _main.ActiveSupply Then
                    popArcFlash(DataGridViewArcFlash, _main.ActiveSupply, ArcCalc.EnumDeviceScope.MV, False)
                End If

                ' The LV board to list is the selected board, the parent board of a selected
                ' circuit, or the first child of a selected supply when that child is a board.
                Dim db As db = Nothing
                If TypeOf _main.TreeView1.SelectedNode Is db Then
                    db = DirectCast(_main.TreeView1.SelectedNode, db)
                ElseIf TypeOf _main.TreeView1.SelectedNode Is element AndAlso TypeOf _main.TreeView1.SelectedNode.Parent Is db Then
                    db = _main.TreeView1.SelectedNode.Parent
                ElseIf TypeOf _main.TreeView1.SelectedNode Is supply AndAlso _main.TreeView1.SelectedNode.Nodes.Count > 0 AndAlso TypeOf (_main.TreeView1.SelectedNode.Nodes)(0) Is db Then
                    'this shows the LV circuit details also when the MV panel is selected
                    db = _main.TreeView1.SelectedNode.Nodes(0)
                End If

                ' The LV listing always starts with deep set to True, so the first level of
                ' circuits under the board is always shown.
                If db IsNot Nothing Then
                    popArcFlash(DataGridViewArcFlash, db, ArcCalc.EnumDeviceScope.LV, True)
                End If

                ' After filling, no row is selected and both header check box values are set to
                ' False.
                DataGridViewArcFlash.ClearSelection()
                ArcUseCheckBoxCell(True) = False
                ArcShowInSchematicCheckBoxCell(True) = False
            End If
        End With
        under_set_selection = False
        _under_pop_arcflash = False
        ' Sizing by all cells is applied before ResumeLayout, so the rows are resized with wrapped
        ' text.
        DataGridViewArcFlash.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        DataGridViewArcFlash.ResumeLayout(True) 'faz resize das rows
    End Sub
    ''' <summary>
    ''' Builds the text of the disconnection device column. MV rows and rows without a calculation
    ''' show a dash.
    ''' </summary>
    Private Shared Function ArcDisconnectionDeviceText(arc As ArcCalc, device_scope As ArcCalc.EnumDeviceScope) As String
        Dim device_identification As String
        If arc Is Nothing OrElse device_scope = ArcCalc.EnumDeviceScope.MV Then
            device_identification = "-"
        ElseIf arc.UseUpstreamDevice Then
            device_identification = "Line side (upstream)"
        Else
            Select Case arc.DisconnectionDevice
                Case ArcCalc.EnumDisconnectionDevice.LineSide
                    device_identification = "Line side"
                Case ArcCalc.EnumDisconnectionDevice.WorstCase
                    device_identification = "Worst case"
                Case Else
                    device_identification = "Load side"
            End Select
        End If
        Return device_identification
    End Function
    ''' <summary>
    ''' cria um elemento do arc flash
    ''' </summary>
    ''' <param name="dg"></param>
    ''' 1 - incomer
    ''' 2 - isolator
    ''' 0 - normal dbs (including outgoing)
    ''' 3 - MV
    ''' 4 - load end
    ''' <param name="deep">se é MV e é true mostra todos os LV</param>
    ''' <remarks></remarks>
    Public Sub popArcFlash(ByVal dg As DataGridView, ByVal element As TreeNode, device_scope As ArcCalc.EnumDeviceScope, ByVal deep As Boolean)
        ' Adds the arc flash row or rows for one node and scope, then recurses into children for
        ' LV scope. A row is added only when the node has a device to calculate.
        Dim has_arc_device As Boolean = False
        Dim arc As ElectricalOMCommon.ArcCalc = Nothing
        ' Circuits qualify only when active, not spare, not a surge protective device, and
        ' matching this control's phase type and AC/DC. Their default is their own protective
        ' device and ArcCalc.
        If TypeOf element Is element AndAlso DirectCast(element, element).IsActive AndAlso Not TypeOf element Is spare AndAlso DirectCast(element, element).type = _phase AndAlso DirectCast(element, element).DC = _IsDC AndAlso Not DirectCast(element, element).SPD Then
            has_arc_device = DirectCast(element, element).useCPD
            arc = DirectCast(element, element).ArcCalc

            ' A scope-specific calculation replaces the default only when its condition holds. If
            ' the condition fails, the circuit's own useCPD and ArcCalc stay in effect for that
            ' scope.
            If device_scope = ArcCalc.EnumDeviceScope.Incomer AndAlso TypeOf element Is db AndAlso DirectCast(element, db).useIncomerSC Then 'incomer
                has_arc_device = True
                arc = DirectCast(element, db).ArcCalcIncomer
            ElseIf device_scope = ArcCalc.EnumDeviceScope.Isolator AndAlso TypeOf element Is db AndAlso DirectCast(element, db).DeviceInSC IsNot Nothing Then
                has_arc_device = True
                arc = DirectCast(element, db).ArcCalcIsolator
            ElseIf device_scope = ArcCalc.EnumDeviceScope.LoadEnd AndAlso DirectCast(element, element).DeviceInSC IsNot Nothing AndAlso element.TreeNodeType = TreeNode.EnumTreeNodeType.element AndAlso Not DirectCast(element, element).TypeElement.IsSpare Then 'Protection Device Load End
                has_arc_device = True
                arc = DirectCast(element, element).ArcCalcLoadEnd
            End If
        ElseIf TypeOf element Is supply AndAlso DirectCast(element, supply).AllowHVProtection AndAlso DirectCast(element, supply).UseHVProtection AndAlso Not _IsDC Then
            has_arc_device = True
            arc = DirectCast(element, supply).ArcCalcMV
        End If
        ' Bus bar trunking sections never get a row, whatever was decided above.
        If TypeOf element Is db AndAlso DirectCast(element, db).BusBarTrunkingSection Then
            has_arc_device = False
        End If

        If has_arc_device Then
            ' Holds 15 cells, indices 0 to 14, one per grid column. Cell 0 carries the node name
            ' that getElementFromRow looks up.
            Dim e(14) As String
            e(0) = element.Name
            If TypeOf element Is element Then
                e(1) = DirectCast(element, element).TextForCircuitDetailsGrids
                ' For circuits, the scope label prefix decides the description text shown in
                ' column 1.
                If device_scope = ArcCalc.EnumDeviceScope.Incomer Then
                    e(1) = "[Incomer Protection] " + DirectCast(element, element).Description
                ElseIf device_scope = ArcCalc.EnumDeviceScope.Isolator Then
                    e(1) = "[Panel] " + DirectCast(element, element).Description
                ElseIf device_scope = ArcCalc.EnumDeviceScope.LoadEnd Then
                    e(1) = "[Load End] " + DirectCast(element, element).Description
                Else
                    e(1) = "[Protective Device] " + DirectCast(element, element).Description
                End If
            ElseIf TypeOf element Is supply Then
                e(1) = "[MV Panel] " + DirectCast(element, supply).Text
            End If
            ' Column 2 reads Yes only when a calculation exists and is not deactivated.
            e(2) = ElectricalOMCommon.Functions.BoolToYesNo(arc IsNot Nothing AndAlso Not arc.Deactivated)

            If arc IsNot Nothing Then
                ' The calculation is initialised against the project's short-circuit scenarios
                ' before any result is read.
                arc.InitElement(_main.ProjectData.ShortCircuitSchenarios)
                Dim color As Color = Color.Transparent
                ' A deactivated calculation shows dashes in every result column, and its other
                ' properties are not read.
                If arc.Deactivated Then 'não aceder as propriedades
                    e(3) = "-"
                    e(4) = "-"
                    e(5) = "-"
                    e(6) = "-"
                    e(7) = "-"
                    e(8) = ElectricalOMCommon.Functions.BoolToYesNo(False)
                    e(9) = "-"
                    e(ColCableID) = "-"
                    e(11) = "-"
                    e(12) = "-"
                    e(13) = "-"
                    e(14) = "-"
                Else
                    Dim f As Double = arc.Incident_Energy(Nothing)
                    e(3) = Math.Round(arc._schematic_ia, 2)
                    e(4) = arc._schematic_e_rating
                    e(5) = Math.Round(arc.Flash_Protection_Boundary, 2)
                    e(6) = arc.DistancePerson
                    Dim c As String = ""
                    ' The incident energy f is passed to cal. c and color are then used as the
                    ' text of column 7 and its cell colour.
                    arc.cal(c, color, f, Nothing)
                    e(7) = c
                    e(8) = ElectricalOMCommon.Functions.BoolToYesNo(arc.ShowInSchematic)
                    ' For DC, a standard other than the two listed leaves column 9 empty. For AC,
                    ' anything but the 2018 edition shows as 2002.
                    If arc.DC() Then
                        If arc.StandardDC = ElectricalOMCommon.ArcCalc.EnumArcFlashStudyStandardDC.Strokes Then
                            e(9) = "Strokes Method"
                        ElseIf arc.StandardDC = ElectricalOMCommon.ArcCalc.EnumArcFlashStudyStandardDC.MaxPower Then
                            e(9) = "Max Power Method"
                        End If
                    Else
                        If arc.Standard = ElectricalOMCommon.ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018 Then
                            e(9) = "IEEE 1584 2018"
                        Else
                            e(9) = "IEEE 1584 2002"
                        End If

                    End If
                    e(ColCableID) = Math.Round(arc.Isc, 2)
                    e(11) = arc.V
                    e(12) = ElectricalOMCommon.Functions.BoolToYesNo(arc.ARMSEnabled)
                    e(13) = arc.getScenarioString(_main.ProjectData.ShortCircuitSchenarios)
                    e(14) = ArcDisconnectionDeviceText(arc, device_scope)
                End If

                ' Rows.Add returns the new row's index, which becomes the key in the row maps
                ' below.
                Dim rowIndex As Integer = dg.Rows.Add(e)
                If Not arc.Deactivated Then
                    dg.Rows(rowIndex).Cells(7).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
                    dg.Rows(rowIndex).Cells(7).Style.BackColor = color
                    ' SelectionBackColor is set to the same colour, so the category colour still
                    ' shows while the row is selected.
                    dg.Rows(rowIndex).Cells(7).Style.SelectionBackColor = color
                    dg.Rows(rowIndex).Cells(7).Style.Font = BoldRowFont(dg.DefaultCellStyle.Font)
                    dg.Rows(rowIndex).Cells(7).Style.SelectionForeColor = Color.Black
                End If

                ' Every added row records its scope and its calculation under the same row index,
                ' even when the calculation is Nothing.
                rowArcCalcIncomerDic.Add(rowIndex, device_scope)

                ArcCalcElements.Add(rowIndex, arc)
                ' Only LV-scope rows are registered in ElemetsRows. This keeps one row per node,
                ' so isolator and load-end rows for the same node do not hit a duplicate key in
                ' Add.
                If device_scope = ArcCalc.EnumDeviceScope.LV Then
                    ElemetsRows(dg).Add(element, rowIndex)
                End If
            Else
                e(3) = "-"
                e(4) = "-"
                e(5) = "-"
                e(6) = "-"
                e(7) = "-"
                e(8) = ElectricalOMCommon.Functions.BoolToYesNo(False)
                e(9) = "-"
                e(ColCableID) = "-"
                e(11) = "-"
                e(12) = "-"
                e(13) = "-"
                e(14) = "-"
                Dim rowIndex As Integer = dg.Rows.Add(e)
                rowArcCalcIncomerDic.Add(rowIndex, device_scope)
                ArcCalcElements.Add(rowIndex, arc)
                If device_scope = ArcCalc.EnumDeviceScope.LV Then
                    ElemetsRows(dg).Add(element, rowIndex)
                End If
            End If
        End If

        ' Recursion happens only for LV scope. Each board adds a Panel row after its own row, and
        ' each circuit adds a Load End row, before its children are listed.
        If device_scope = ArcCalc.EnumDeviceScope.LV Then 'recursividade soh no LV
            If TypeOf element Is db Then
                popArcFlash(dg, element, ArcCalc.EnumDeviceScope.Isolator, False) 'isolator
            End If
            If element.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                popArcFlash(dg, element, ArcCalc.EnumDeviceScope.LoadEnd, False)
            End If
            ' Children are listed only when deep is True. Grandchildren follow only when the
            ' active supply is selected or deep listing is on. For example, selecting board D
            ' lists D, D's panel, and its circuits and sub-boards, but not the sub-boards'
            ' circuits.
            If deep Then
                For Each e As element In element.Nodes
                    popArcFlash(dg, e, ArcCalc.EnumDeviceScope.LV, _main.TreeView1.SelectedNode Is _main.ActiveSupply OrElse GlobalData.CircuitDetailsDeepListing)
                Next
            End If
        End If
    End Sub

#End Region

End Class
