' Keeps the main form's panels in step with the node selected in the circuit tree.
' TreeView1_AfterSelect first checks a long list of busy-state flags, then calls the helpers below
' in order: menus, the load panel, board settings, tab warning icons, the discrimination study
' view, the property grid, the plan, the details grids, the supply-selection dialog and the Revit
' selection. Each helper reads TreeView1.SelectedNode directly and does not take the node as an
' argument. The file also handles two tree events: one adds undo replacement actions and the other
' appends spare ways when a board gains ways.
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Render
Imports System.Runtime.InteropServices.Marshal
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports Newtonsoft.Json
Imports ElectricalOMCommon.Undo
Imports DevExpress.XtraGrid
Imports MiviTro.Snap
Imports ElectricalOMCommon.Dialogs.DialogSetOPMode

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    ''' <summary>
    ''' Any active busy state (closing, auto-generation, export, Revit or external import, file
    ''' open, calculation, drag and drop, or a change of active supply) makes the handler return
    ''' before it touches the UI. Because of the Nothing check further down, SelectedNode can be
    ''' dereferenced safely after the guards.
    ''' </summary>
    Public Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles _TreeView1.AfterSelect
        If (IsClosing()) Then Return

        If UnderAutoLCGenerator Then Return

        If addingMotorStarter Then Return

        If Me.TreeView1.ForceSkipTreeSelectEvent Then Return

        If Me.TreeView1.SkipTreeSelectEvent Then Return


        ' This flag is reset only if the first five guards pass, so a selection they skip leaves
        ' it unchanged.
        ByPassTreeSelectCollapseExpand = False
        If (_UnderExport) Then Return
        If UnderRevitSyncOrExternalImport Then Return
        If (FromOpen) Then Return
        If TreeView1.UnderCalc Then Return
        If (SkipTreeSelect OrElse TreeView1.SelectedNode Is Nothing) Then Return
        If Not _schematics_control Is Nothing Then
            If _schematics_control._ptr_root._changing_active_supply Then Return
        End If
        If _TreeView1.UnderTreeNodeDragDrop Then Return
        If ClosedCompleted Then Return
        ' UnderTreeSelect stays True until the warnings row has been selected further down, so
        ' anything it triggers in between can tell that a tree selection is in progress.
        UnderTreeSelect = True
        TabPageCircuitEdit.ImageIndex = 1

        If Not TreeView1.SelectedNode Is Nothing Then
            ' The node is kept for the warnings list, and choosing a supply clears the icon on the
            ' voltage-drop tab.
            SelectedNodeForWarning = TreeView1.SelectedNode
            If (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SUPPLY) Then
                VoltageDropInfoPanel._tabpage.ImageKey = Nothing
            End If
        Else
            SelectedNodeForWarning = Nothing
        End If


        ' The previous cursor is restored at the end of the handler, but the empty-way redirect
        ' below sets Default instead because it returns early.
        Dim _old_cursor = Me.Cursor
        Me.Cursor = Cursors.WaitCursor

        ' The schematic symbol shown in the property shape is cleared before the new node is
        ' handled.
        _schematics_control.SymbolPropertyShape = Nothing
        ' When several tree sources are allowed, choosing a supply makes it the active supply
        ' before the menu and panels are rebuilt for it.
        If Me._TreeView1.AllowMultiTreeSources Then
            If Not TreeView1.SelectedNode Is Nothing Then
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SUPPLY Then

                    SetActiveSupplyInternal(CType(TreeView1.SelectedNode, supply), True)

                End If
            End If
        End If
        prepare_menu(TreeView1.SelectedNode, True, False)

        ' The panel and circuit-details refresh only runs while flag_do_refresh_panel is set. Both
        ' refresh_panel and SetCircuitDetails depend on the current selection.
        If flag_do_refresh_panel Then
            refresh_panel()
            SetCircuitDetails()
        End If
        ShowDbSettings()
        ' This flag records that a protected supply was handed to the discrimination control, so
        ' the last fallback branch below does not hide the control again.
        Dim _tree_view_supply_has_discrimination As Boolean = False
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SUPPLY Then
            With CType(TreeView1.SelectedNode, supply)
                ' A supply shows only the second editor panel.
                SplitEditorWithEmpty.Panel2Collapsed = False
                SplitEditorWithEmpty.Panel1Collapsed = True
                ' Only supplies with HV or EAC protection have discrimination curves. For any
                ' other supply the tab gets icon 3 and the control is hidden.
                If .UseHVProtection OrElse .UseEACProtection Then
                    DiscriminationStudyControl1.Visible = True
                    DiscriminationStudyControl1.SelectedSource = CType(Me._TreeView1.SelectedNode, supply)
                    _tree_view_supply_has_discrimination = True
                Else
                    TabPageDiscriminationStudy.ImageIndex = 3
                    DiscriminationStudyControl1.Visible = False
                End If
            End With
        End If
        RefreshCircuitEditTabWarning()


        ' A phase-to-phase empty way cannot be edited on its own. Selection moves to the previous
        ' sibling, which raises AfterSelect again for that node, and this call then returns. This
        ' assumes the empty way is never the first child.
        If Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SPARE Then

            With CType(TreeView1.SelectedNode, spare)
                If .IsPhPh_EmptyWay() Then
                    Me.Cursor = Cursors.Default
                    Dim _prev_node As ElectricalOMCommon.Tree.TreeNode

                    _prev_node = .Parent.Nodes(.Index - 1)

                    TreeView1.SelectedNode = _prev_node
                    Return

                Else
                    SplitEditorWithEmpty.Panel2Collapsed = False
                    SplitEditorWithEmpty.Panel1Collapsed = True
                End If

            End With

        End If
        ' The discrimination control is reset to visible with no node, and the branches below
        ' decide whether it stays visible.
        DiscriminationStudyControl1.SelectedNode = Nothing
        Me.DiscriminationStudyControl1.Visible = True
        ' Loads and boards are sent to the discrimination study. Init runs only when the control
        ' sits outside TabPageDiscriminationStudy or that tab is current, so a hidden tab is not
        ' rebuilt on every selection.
        If Not _TreeView1.SelectedNode Is Nothing AndAlso
            (_TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD OrElse
            _TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB) Then
            DiscriminationStudyControl1.SelectedNode = CType(_TreeView1.SelectedNode, element)


            If Not Me.DiscriminationStudyControl1.Parent Is Me.TabPageDiscriminationStudy Then
                DiscriminationStudyControl1.Init()
            Else
                If TabControl2.SelectedTab Is TabPageDiscriminationStudy Then DiscriminationStudyControl1.Init()
            End If


            Me.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)


        ElseIf TypeOf (_TreeView1.SelectedNode) Is supply Then
            ' A supply shows the study only when it uses HV or EAC protection. Otherwise the
            ' control is hidden and its node is cleared.
            Me.DiscriminationStudyControl1.Visible = True
            With CType(TreeView1.SelectedNode, supply)
                If (.UseHVProtection OrElse .UseEACProtection) Then
                    Me.DiscriminationStudyControl1.SelectedSource = CType(Me._TreeView1.SelectedNode, supply)
                    If Not Me.DiscriminationStudyControl1.Parent Is Me.TabPageDiscriminationStudy Then
                        DiscriminationStudyControl1.Init()
                    Else
                        If TabControl2.SelectedTab Is TabPageDiscriminationStudy Then DiscriminationStudyControl1.Init()
                    End If

                    Me.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
                Else

                    Me.DiscriminationStudyControl1.Visible = False
                    DiscriminationStudyControl1.SelectedNode = Nothing
                End If
            End With


        ElseIf Not _tree_view_supply_has_discrimination Then
            ' Any other node type hides the study, unless a protected supply was already handled
            ' above.
            Me.DiscriminationStudyControl1.Visible = False
            DiscriminationStudyControl1.SelectedNode = Nothing
        End If


        If Not _TreeView1.SelectedNode Is Nothing Then
            ' The property grid receives a new PropertyElement wrapper each time the selection
            ' changes.
            PropertyGrid.SelectedObject = New PropertyElement(_TreeView1.SelectedNode)
        End If

        If TabControl2.SelectedTab Is TabPageDiscriminationStudy Then
            DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
        End If


        ' The plan and the circuit-details rows are synced after the property grid has been
        ' updated.
        RefreshPlanCircuit()
        Me.RefreshSelectedCircuitDetailsRow()


        ' For a board whose ExtendedTag is a CircuitOM, the auto-layout button is checked when the
        ' circuit is not in manual mode, or when its Internal is a CustomFeeder with a
        ' straightened conductor. For example, a manual-mode CustomFeeder with
        ' ConductorStraightened set gives a checked button, and a manual circuit of any other kind
        ' gives an unchecked one.
        If Not TreeView1.SelectedNode Is Nothing Then
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB Then
                If Not TreeView1.SelectedNode.ExtendedTag Is Nothing AndAlso TypeOf (TreeView1.SelectedNode.ExtendedTag) Is CircuitOM Then
                    With CType(TreeView1.SelectedNode.ExtendedTag, CircuitOM)
                        Dim _c = TryCast(.Internal, PelmeRa.VDFTypes.CustomFeeder)
                        Me.ToolStripButtonAutoLayoutMode.Checked = ((Not .IsManualMode) OrElse
                                                                    ((Not _c Is Nothing) AndAlso _c.ConductorStraightened)
                                                                   )
                    End With
                End If
            End If
        End If

        ' If the warning list is filtered to the selected element, calling its filter handler with
        ' Nothing arguments applies the filter again for the new node.
        If ToolStripButtonOnlySelectedElementWarning.Checked Then
            ToolStripComboBoxWarningsType_SelectedIndexChanged(Nothing, Nothing)
        End If

        ' The supply-selection dialog is synced only while it is visible and not inside its own
        ' call (_undercall), so its own selection changes do not come back through this handler.
        If Not _schematics_control Is Nothing AndAlso
            Not _schematics_control._ptr_root Is Nothing AndAlso
            Not _schematics_control._ptr_root._supply_selection_dialog Is Nothing AndAlso
            _schematics_control._ptr_root._supply_selection_dialog.Visible AndAlso
            Not _schematics_control._ptr_root._supply_selection_dialog._undercall Then
            ' The board selection is cleared first, so if no board matches the node's Tag, the
            ' dialog is left with nothing selected.
            _schematics_control._ptr_root._supply_selection_dialog.DistributionBoards.SelectedItem = Nothing
            ' A board matches when its _distribution_board is the node's Tag. For a SwitchBoardOM,
            ' the last WayInformation in Ways is selected too. With Ways items [header, way, way]
            ' that gives index 2, and a WayInformation at index 0 alone selects nothing.
            For Each item As PelmeRa.SupplySelectionX.DistributionBoardItem In _schematics_control._ptr_root._supply_selection_dialog.DistributionBoards.Items
                If item._distribution_board Is e.Node.Tag Then
                    Me._schematics_control._ptr_root._supply_selection_dialog.DistributionBoards.SelectedItem = item
                    If TypeOf (e.Node.Tag) Is SwitchBoardOM Then
                        With Me._schematics_control._ptr_root._supply_selection_dialog.Ways
                            Dim _select_ind As Integer = -1
                            For i = 0 To (.Items.Count - 1)
                                If TypeOf (.Items(i)) Is WayInformation Then
                                    _select_ind = i
                                End If
                            Next
                            If _select_ind > 0 Then
                                .SelectedIndex = _select_ind
                            End If

                        End With
                    End If
                    Exit For
                ElseIf TypeOf e.Node Is element AndAlso Not e.Node.Parent Is Nothing Then
                    With CType(e.Node, element)
                        If .TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SPARE OrElse
                            (.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD AndAlso .kind = "1000" AndAlso Not .SPD) Then
                            If item._distribution_board Is .Parent.Tag Then
                                Me._schematics_control._ptr_root._supply_selection_dialog.DistributionBoards.SelectedItem = item
                                Exit For
                            End If
                        End If
                    End With
                End If
            Next
        End If
        SelectWaringRowFromTree()

        UnderTreeSelect = False
        ' The Revit selection is pushed only when RVT_UnderRevitAutoSelect is off, the Revit timer
        ' exists and the auto-get menu item is checked.
        If Not Revit.RVT_UnderRevitAutoSelect Then
            If Not revitTimer Is Nothing Then
                If AutoGetToolStripMenuItem.Checked Then Revit.Rvt_SetSelection(Me, True, Nothing)
            End If
        End If

        ' A supply that has children is expanded when it is selected.
        If TypeOf TreeView1.SelectedNode Is supply Then
            If TreeView1.SelectedNode.Nodes.Count > 0 Then TreeView1.SelectedNode.Expand()
        End If

        ' This second pass runs even during the dialog's _undercall. It selects the way whose
        ' _spare is the selected node.
        If Not _schematics_control Is Nothing AndAlso
            Not _schematics_control._ptr_root Is Nothing AndAlso
            Not _schematics_control._ptr_root._supply_selection_dialog Is Nothing AndAlso
            _schematics_control._ptr_root._supply_selection_dialog.Visible Then
            For Each item As Object In _schematics_control._ptr_root._supply_selection_dialog.Ways.Items
                Dim _way = TryCast(item, WayInformation)
                If Not _way Is Nothing AndAlso _way._spare Is e.Node Then
                    Me._schematics_control._ptr_root._supply_selection_dialog.Ways.SelectedItem = _way
                    Exit For
                End If
            Next
        End If
        Me.Cursor = _old_cursor
        ' Multiselect processing in the custom tree view is turned back on once the handler has
        ' finished.
        DirectCast(Me._TreeView1, ElectricalOMCommon.TreeViewMS)._procceedToMultiselect = True
    End Sub

    ''' <summary>
    ''' Highlights the selected load or board in the grid of the current tab: the circuit-details
    ''' grid, or the arc-flash grid when that add-on is present. BypasCircuitDetails turns both off.
    ''' </summary>
    Public Sub RefreshSelectedCircuitDetailsRow()
        If Not BypasCircuitDetails Then
            If TabControl2.SelectedTab Is TabPageCircuitsDetails Then
                If TreeView1.SelectedNode IsNot Nothing AndAlso
                (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD OrElse
                TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB) Then
                    Me.CircuitsDetailsEditor.SelectRowOfActiveDg(CType(Me._TreeView1.SelectedNode, element))
                End If
            ElseIf Me.HasArcAddOn Then
                If TabControl2.SelectedTab Is TabArc AndAlso TreeView1.SelectedNode IsNot Nothing AndAlso
                (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD OrElse
                TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB) Then
                    Me.ArcFlash.SelectRowOfActiveDg(CType(Me._TreeView1.SelectedNode, element))
                End If
            End If

        End If

    End Sub

    Public Sub _add_replace_properties_undo_action(_properties_node As TreeNode, _parent_key As String)

    End Sub
    Public Sub _add_property_undo_action(_node_key As String, _property_name As String, _property_value As Object)

    End Sub
    Public Sub _add_description_undo_action(_node_key As String, _descr As String)


    End Sub

    ''' <summary>
    ''' Runs only during an inner undo operation, and adds at most one replacement action per node,
    ''' only while UndoHistory has no fields for it. The node is tested as a supply first, then as a
    ''' db, and any other node is cast to element.
    ''' </summary>
    Public Sub _add_fields_replacement_action(_node As TreeNode) Handles _TreeView1.NeedsReplacementAction
        If Not Me.underUndoInner Then Return

        If Not UndoHistory._has_fields(_node) Then

            Dim _supp = TryCast(_node, supply)
            Dim _db = TryCast(_node, db)

            If Not _supp Is Nothing Then
                AddUndoItem(New supply.SupplyReplacementAction(_supp))

            ElseIf Not _db Is Nothing Then
                AddUndoItem(New db.DBReplacementAction(CType(_node, db)))
            Else
                AddUndoItem(New element.ReplacementAction(CType(_node, element)))

            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a spare child for each added way. When _node.type is 3, each way becomes three
    ''' spares. For example, going from 4 to 6 ways gives 12 and 18 after the multiply, so the loop
    ''' adds six spares with next_way values 5,5,5,6,6,6.
    ''' </summary>
    Public Sub _needs_increase_spares_handler(_node As db, _old_ways As UInteger, _new_ways As UInteger) Handles _TreeView1.NeedsSpares
        element._find_phase(_node)
        Dim _mul As UInteger
        If (_node.type = 3) Then
            _mul = 3
        Else
            _mul = 1
        End If

        _old_ways *= _mul
        _new_ways *= _mul
        ' BeginUpdate and EndUpdate stop the tree from repainting until all the spares have been
        ' inserted.
        Me.TreeView1.BeginUpdate()
        For i As Integer = 0 To CInt(_new_ways - _old_ways - 1)

            Dim _new_spare As spare
            _new_spare = New spare()
            _new_spare.DC = _node.DC
            _new_spare.CTE = _node.CTE
            _new_spare.type = 1
            _new_spare._Description = Me.SpareTxt
            ' next_way divides the running spare index by the multiplier. Position 13 with a
            ' multiplier of 3 gives Floor(13/3)+1 = 5.
            _new_spare.next_way = CInt(Math.Floor((i + _old_ways) / _mul) + 1)


            ' Spares are always appended after the existing children, so the ways keep their
            ' order.
            _node.Nodes.Insert(_node.Nodes.Count, _new_spare)

            ' When type is 3, colours follow i Mod 3 (Sienna, Black, Gray), so each group of three
            ' spares gets the same sequence of colours. Other boards give their spares the board's
            ' own colour.
            If _node.type = 3 Then
                Dim z = CUInt(i Mod 3)
                If z = 0 Then
                    _new_spare._color = System.Drawing.Color.Sienna
                ElseIf z = 1 Then
                    _new_spare._color = System.Drawing.Color.Black
                Else
                    _new_spare._color = System.Drawing.Color.Gray
                End If
            Else
                _new_spare._color = _node.Color
            End If
            ' The colour must be set before the node text and note are refreshed, since both are
            ' built after it.
            element.SetNodeText(_new_spare, False, Nothing, False)


            _new_spare.RefreshNote(False)


        Next
        Me.TreeView1.EndUpdate()
    End Sub


    ''' <summary>
    ''' Sets which of the load panel and voltage-drop panel are visible for the selected node. It
    ''' returns 0 on every path. During undo or redo nothing changes. An empty tree, no selection or
    ''' no active supply hides the load panel.
    ''' </summary>
    Private Function refresh_panel()

        If mainUnderUndoRedo Then Return 0
        If (TreeView1.Nodes.Count = 0) Then
            Me.dbloads.Visible = False
            Return 0
        End If

        If (TreeView1.SelectedNode Is Nothing) Then
            Me.dbloads.Visible = False
            Return 0
        End If

        If (ActiveSupply Is Nothing) Then
            Me.dbloads.Visible = False
            Return 0
        End If

        ' REFRESHING_PANEL stays True while the panels are being switched, and is cleared just
        ' before the function returns.
        Me.REFRESHING_PANEL = True
        ' The spare-load branches (type 1 and type 3) come before the general load branch, so
        ' spare loads show the board's loads without the voltage-drop panel. Ordinary loads and
        ' boards show both panels, and a supply shows neither.
        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SUPPLY Then
            Me.dbloads.Visible = False
            Me.VoltageDropInfoPanel.Visible = False
        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SPARE Then
            Me.VoltageDropInfoPanel.Visible = False
            ThreePhElementToolStripMenuItem.Enabled = False
            ThreePhElementToolStripMenuItem.Enabled = False

            show_db_loads()
            dbloads.Visible = True
        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD AndAlso CType(Me.TreeView1.SelectedNode, element).TypeElement.IsSpare AndAlso CType(CType(Me.TreeView1.SelectedNode, element), element).type = 1 Then
            Me.VoltageDropInfoPanel.Visible = False
            ThreePhElementToolStripMenuItem.Enabled = False
            Dim parent_text = CType(TreeView1.SelectedNode.Parent, System.Windows.Forms.TreeNode).Text
            Dim db_text As String = Nothing
            If TypeOf (TreeView1.SelectedNode.Parent) Is db Then
                db_text = CType(TreeView1.SelectedNode.Parent, db).Description
            End If

            ThreePhElementToolStripMenuItem.Enabled = False
            With CType(Me.TreeView1.SelectedNode, element)

                show_db_loads()
            End With
            dbloads.Visible = True
        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD AndAlso CType(Me.TreeView1.SelectedNode, element).TypeElement.IsSpare AndAlso CType(CType(Me.TreeView1.SelectedNode, element), element).type = 3 Then
            Me.VoltageDropInfoPanel.Visible = False
            ThreePhElementToolStripMenuItem.Enabled = False
            ThreePhElementToolStripMenuItem.Enabled = False
            show_db_loads()
            dbloads.Visible = True

        ElseIf Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD Then

            Me.VoltageDropInfoPanel.Visible = True
            ThreePhElementToolStripMenuItem.Enabled = False
            ThreePhElementToolStripMenuItem.Enabled = False

            With CType(Me.TreeView1.SelectedNode, element)

                show_db_loads()
                dbloads.Visible = True
            End With

        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB Then

            Me.VoltageDropInfoPanel.Visible = True
            Dim parent_text = CType(TreeView1.SelectedNode.Parent, System.Windows.Forms.TreeNode).Text
            Dim db_text As String = Nothing
            If TypeOf (TreeView1.SelectedNode.Parent) Is db Then
                db_text = CType(TreeView1.SelectedNode.Parent, db).Description
            End If

            show_db_loads()
            dbloads.Visible = True

        End If

        If Me.TreeView1.Nodes.Count > 0 Then
            If Me.TreeView1.SelectedNode Is Nothing Then
                Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
            End If

            ' Focus goes back to the tree after the panel update, so keyboard navigation continues
            ' from the node.
            Me.TreeView1.Focus()


        End If

        REFRESHING_PANEL = False
        Return 0
    End Function

    ''' <summary>
    ''' Tab icons: the circuit-edit tab uses 2, with the error message as its tooltip, when a load
    ''' or board has an error_message, and 1 otherwise. The discrimination tab uses 6 for a warning
    ''' and 3 otherwise.
    ''' </summary>
    Public Sub RefreshCircuitEditTabWarning()
        If Not TreeView1.SelectedNode Is Nothing Then
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD OrElse
                TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB Then
                With CType(TreeView1.SelectedNode, element)
                    If Not .error_message Is Nothing AndAlso .error_message.Length > 0 Then
                        TabPageCircuitEdit.ToolTipText = .error_message
                        TabPageCircuitEdit.ImageIndex = 2
                    Else
                        TabPageCircuitEdit.ToolTipText = ""
                        TabPageCircuitEdit.ImageIndex = 1
                    End If
                    If .DiscriminationWarning Then
                        TabPageDiscriminationStudy.ImageIndex = 6
                    Else
                        TabPageDiscriminationStudy.ImageIndex = 3
                    End If
                End With
            Else
                TabPageCircuitEdit.ToolTipText = ""
                TabPageCircuitEdit.ImageIndex = 1
                TabPageDiscriminationStudy.ImageIndex = 3
            End If
        Else
            TabPageCircuitEdit.ToolTipText = ""
            TabPageCircuitEdit.ImageIndex = 1
            TabPageDiscriminationStudy.ImageIndex = 3
        End If

        ' A supply overrides the icon: 6 when HV discrimination fails and it has child nodes, and
        ' 3 otherwise.
        If TypeOf TreeView1.SelectedNode Is supply Then
            With CType(TreeView1.SelectedNode, supply)
                If Not .DiscriminationHVIsOk AndAlso .Nodes.Count > 0 Then
                    TabPageDiscriminationStudy.ImageIndex = 6
                Else
                    TabPageDiscriminationStudy.ImageIndex = 3
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Updates the plan only when it has been built and its tab is current, or when TabPlan is not
    ''' in TabControl2. Circuits are always marked dirty. They are rebuilt only when auto-select is
    ''' on, and redrawn only for filter index 1.
    ''' </summary>
    Public Sub RefreshPlanCircuit()
        If Not PlanIfBuilt Is Nothing Then
            If TabControl2.SelectedTab Is TabPlan OrElse Not TabControl2.TabPages.Contains(TabPlan) Then
                Plan.DirtyCircuits()
                If Plan.scir.CheckBoxAutoSelect.Checked Then
                    Plan.RefreshCircuits()
                End If
                If Plan.ToolStripComboBoxFilters.SelectedIndex = 1 Then
                    Plan.ActiveDoc.Redraw(True)
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Shows the board-settings pane for a selected board, or for the parent board of a selected
    ''' load or spare. Switchboards are excluded, and in those cases the pane collapses.
    ''' </summary>
    Public Sub ShowDbSettings()

        Dim _selected_db As db = Nothing
        If Not (Me.TreeView1.SelectedNode Is Nothing) Then

            If (Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB) Then
                Dim _node_db As db = CType(Me.TreeView1.SelectedNode, db)
                If (Not _node_db.isSwitchboard) Then
                    _selected_db = _node_db
                End If
            ElseIf (Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_LOAD OrElse
                    Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_SPARE) Then
                If Me.TreeView1.SelectedNode.Parent.TreeNodeType = TreeNode.EnumTreeNodeType._GROUP_DB Then
                    Dim _parent_db As db = CType(Me.TreeView1.SelectedNode.Parent, db)
                    If (Not _parent_db.isSwitchboard) Then
                        _selected_db = _parent_db
                    End If

                End If
            End If


        End If

        ' Painting is suspended while the pane is initialised and its collapsed state changes, so
        ' both appear in a single repaint.
        ElectricalOMCommon.ControlSuspendLayout.SuspendPaint(Me.SplitContainerPropertiesTab)
        If (Not _selected_db Is Nothing) Then
            DbSettingsControl1.init(_selected_db)
            SplitContainerPropertiesTab.Panel1Collapsed = False
        Else
            SplitContainerPropertiesTab.Panel1Collapsed = True

        End If
        ElectricalOMCommon.ControlSuspendLayout.ResumePaint(Me.SplitContainerPropertiesTab, True)
    End Sub

    ''' <summary>
    ''' Passes the selected node to the circuit-details editor, and to the arc-flash view when that
    ''' add-on is present, whenever the control sits outside its tab or its tab is current.
    ''' </summary>
    Public Sub SetCircuitDetails()
        If Not Me.CircuitsDetailsEditor.Parent Is Me.TabPageCircuitsDetails AndAlso Not Me.TreeView1.SelectedNode Is Nothing Then
            Me.CircuitsDetailsEditor.SetCircuits(TreeView1.SelectedNode)
        ElseIf (Me.TabControl2.SelectedTab Is Me.TabPageCircuitsDetails AndAlso Not Me.TreeView1.SelectedNode Is Nothing) Then
            Me.CircuitsDetailsEditor.SetCircuits(TreeView1.SelectedNode)
        End If

        If Me.HasArcAddOn Then
            If Not Me.ArcFlash.Parent Is Me.TabArc AndAlso Not Me.TreeView1.SelectedNode Is Nothing Then
                Me.ArcFlash.SetCircuits(TreeView1.SelectedNode)
            ElseIf (Me.TabControl2.SelectedTab Is Me.TabArc AndAlso Not Me.TreeView1.SelectedNode Is Nothing) Then
                Me.ArcFlash.SetCircuits(TreeView1.SelectedNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns a label for the first condition that would stop a tree selection, roughly in the
    ''' same order as the handler's guards, or an empty string. It also reports when the selectivity
    ''' page is shown. Any exception gives an empty string.
    ''' </summary>
    Private Function _trace_select_skipped() As String
        Try

            If (Me.TreeView1.SkipTreeSelectEvent) Then
                Return " (skipped: SkipTreeSelectEvent)"
            End If

            If (_UnderExport) Then
                Return " (skipped: under export)"
            End If

            If UnderRevitSyncOrExternalImport Then
                Return " (skipped: Revit sync or import)"
            End If

            If (FromOpen) Then
                Return " (skipped: FromOpen)"
            End If
            If TreeView1.UnderCalc Then
                Return " (skipped: under calculation)"
            End If

            If (SkipTreeSelect) Then
                Return " (skipped: SkipTreeSelect)"
            End If

            If TreeView1.SelectedNode Is Nothing Then
                Return " (skipped: nothing selected)"
            End If

            If Not _schematics_control Is Nothing AndAlso _schematics_control._ptr_root._changing_active_supply Then
                Return " (skipped: changing active supply)"
            End If

            If Me._TreeView1.UnderTreeNodeDragDrop Then
                Return " (skipped: drag and drop)"
            End If

            If Me.TabControl2.SelectedTab Is Me.TabPageDiscriminationStudy Then
                Return " (selectivity page shown)"
            End If
        Catch ex As Exception
            Return ""
        End Try
        Return ""
    End Function

End Class
