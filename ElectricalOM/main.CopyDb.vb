' Deep-copies a db tree node into a new db or into one supplied by the caller, cloning its layout
' without children and then recursively copying its switchboard, element and non-automatic spare
' children. For coupled switchboards, neighbouring boards are copied as recorded coupled sections
' of the copy instead of as ordinary children. Recursive calls pass _downstream_db = True and
' share the two ByRef node maps and the copied-switchboard list, which only the outermost call
' creates. Once the whole subtree exists, only the outermost call reconnects supplies between
' copied switchboards and rewrites recorded supply, tie and layout-manager references from source
' nodes to their copies.
Imports ElectricalOMCommon
Imports PelmeRa
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports System.IO
Imports System.Windows
Imports ElectricalOM.UndoX
Imports ElectricalOM.EventWatcherTools
Imports ElectricalOM.EventWatchTools
Imports Path = ElectricalOMCommon.Path
Imports ElectricalOMCommon.Undo

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner



    ''' <summary>
    ''' copies the given db node
    ''' </summary>
    ''' <param name="from_node">from_node db</param>
    Public Function copy_db(from_node As db, Optional allNodes As Boolean = True, Optional copyWithName As Boolean = False, Optional copySplitRCD As Boolean = False, Optional create_circuit As Boolean = True, Optional Overide_to_node As TreeNode = Nothing, Optional _downstream_db As Boolean = False, Optional ByRef mapping_to_from As Dictionary(Of TreeNode, TreeNode) = Nothing, Optional ByRef mapping_from_to As Dictionary(Of TreeNode, TreeNode) = Nothing, Optional copied_switchboards As List(Of db) = Nothing, Optional _coupling_walk As Integer = 0) As db


        Dim _ptr_project_data = _schematics_control._ptr_root
        Dim from_extended_tag = from_node
        ' When Overide_to_node is given it is filled in place and must be a db; otherwise a fresh
        ' db is built, and only a fresh node gets the unique-name check at the end.
        Dim to_extended_tag = If(Overide_to_node IsNot Nothing, CType(Overide_to_node, db), New db)
        ' Paired with RaiseStopCopyingDB near the end, so listeners see a start and a stop for
        ' every node copied, including each recursive call.
        TreeView1.RaiseStartCopyingDB(from_extended_tag)
        Dim blayout As LayoutOM
        Dim b_doc = Nothing
        ' One id per call, so that DisableRedraw and EnableRedraw on the same document are matched
        ' to this copy.
        Dim operation_id_temp = Guid.NewGuid
        Dim _disable_prepare_for_copy_operation_id = Nothing
        ' The two "to_" variables hold neighbours chosen to be copied as coupled sections, while
        ' _next_switchboard and _previous_switchboard hold both neighbours so the child loop can
        ' skip them even when they were not copied.
        Dim SwitchboardOM_to_deactivate As SwitchBoardOM = Nothing
        Dim SwitchboardOM_to_activate As SwitchBoardOM = Nothing
        Dim _next_switchboard As SwitchBoardOM = Nothing
        Dim _previous_switchboard As SwitchBoardOM = Nothing
        ' copy the circuit
        If create_circuit = True Then
            ' Without create_circuit, or when the tag is not a layout, blayout stays Nothing and
            ' all layout finalisation further down is skipped; only the tree node itself is
            ' copied.
            blayout = TryCast(from_node.ExtendedTag, ExposedLayoutOM)
            If blayout IsNot Nothing Then
                Dim _manual_mode_value = False
                ' For nested copies, prepare-for-copy is disabled on the source circuit and the
                ' returned id is kept so the same id re-enables it on both source and clone later;
                ' manual mode is read here and re-applied to the clone after cloning, again only
                ' for nested copies.
                If _downstream_db Then
                    _disable_prepare_for_copy_operation_id = CType(blayout, CircuitOM).DisablePrepareForCopy
                    _manual_mode_value = CType(blayout, CircuitOM).IsManualMode
                End If
                With to_extended_tag
                    ' The copied_* markings accumulate: a copy of a copy keeps the untethered,
                    ' paged and central markings of the node it came from even when the current
                    ' layout no longer shows them.
                    ._copied_untethered = from_extended_tag._copied_untethered OrElse (blayout IsNot Nothing AndAlso blayout.Untethered)
                    ._copied_paged = from_extended_tag._copied_paged OrElse _is_on_another_page(from_extended_tag)
                    ._copied_from_node = from_extended_tag
                    ' Any exception while testing coupling is swallowed, which leaves
                    ' _copied_central unset rather than stopping the copy.
                    Try
                        Dim from_sw = TryCast(blayout, SwitchBoardOM)
                        ._copied_central = from_extended_tag._copied_central OrElse (from_sw IsNot Nothing AndAlso from_sw.IsCoupled AndAlso from_sw._is_central)
                    Catch ex As Exception
                    End Try
                End With
                ' From here on blayout is the clone, not the source; code below that needs the
                ' source reads from_node.ExtendedTag or from_node.Tag instead.
                blayout = blayout.clone_no_children()
                ' Copying stays True through the children and is cleared as the last step of
                ' finalisation.
                blayout.Copying = True
                If _manual_mode_value Then
                    CType(blayout, CircuitOM).IsManualMode = _manual_mode_value
                End If
                b_doc = blayout.Document
                If b_doc IsNot Nothing Then
                    ' Redraw of the document stays suspended until the children are copied and the
                    ' clone's figure is removed.
                    TreeView1.DisableRedraw(b_doc, operation_id_temp)
                End If
                ' The clone and the new node are linked in both directions before anything else
                ' reads the new node's layout.
                to_extended_tag.ExtendedTag = blayout
                to_extended_tag.ExtendedTag.treenode = to_extended_tag
                Dim sw = TryCast(to_extended_tag.ExtendedTag, SwitchBoardOM)
                If sw IsNot Nothing Then
                    ' The clone starts with no supplies; the multi-supply pass of the outermost
                    ' call attaches copied supplies later.
                    sw._clear_supplies_for_copy()
                End If
            End If
        End If

        'the line below draw the circuit
        to_extended_tag._mirror(from_extended_tag)

        _apply_unique_id(to_extended_tag)
        _note_copied_from(to_extended_tag, from_node)
        _carry_straightened(to_extended_tag, from_node)
        RootContainer._make_conductors_non_manualmode(TryCast(to_extended_tag.ExtendedTag, CircuitOM))

        ' With copyWithName the copy takes the source's key, name, icons, colour and external ids;
        ' next_way is carried only when CopyForVELROTEC is also set.
        If copyWithName Then
            to_extended_tag.key = from_extended_tag.key
            to_extended_tag.Name = from_extended_tag.Name
            to_extended_tag.ImageIndex = from_extended_tag.ImageIndex
            to_extended_tag.SelectedImageIndex = from_extended_tag.SelectedImageIndex
            to_extended_tag.__color = from_extended_tag._color
            to_extended_tag.Rvt_Key = from_extended_tag.Rvt_Key
            to_extended_tag.Rvt_FI_Id = from_extended_tag.Rvt_FI_Id
            If CopyForVELROTEC Then
                to_extended_tag.next_way = from_extended_tag.next_way
            End If
        End If
        ' Maps are set up only when maintenance mode is off and multi-supply copy is allowed;
        ' otherwise they stay as the caller passed them, Nothing by default, and every map-driven
        ' pass below is skipped.
        If Not Functions._MainForm.MaintenanceModeToolStripMenuItem.Checked Then
            If AllowMultiSupplyCopy Then
                ' Only the outermost call creates the maps and the list, replacing anything passed
                ' in; being ByRef, nested calls fill the same instances and the outermost caller
                ' can read them afterwards.
                If Not _downstream_db Then
                    ' this dictionary will hold the mapping between the copied db and the original db
                    mapping_to_from = New Dictionary(Of TreeNode, TreeNode)
                    mapping_from_to = New Dictionary(Of TreeNode, TreeNode)
                    copied_switchboards = New List(Of db)
                End If
                If mapping_to_from IsNot Nothing Then
                    ' Each key is added only once, so a node reached twice keeps its first
                    ' mapping.
                    If Not mapping_to_from.ContainsKey(to_extended_tag) Then
                        mapping_to_from.Add(to_extended_tag, from_node)
                    End If
                    If Not mapping_from_to.ContainsKey(from_node) Then
                        mapping_from_to.Add(from_node, to_extended_tag)
                    End If
                    ' Switchboards are added before their children are copied, so the list is in
                    ' pre-order: copying a board with two child boards gives the parent first,
                    ' then each child in tree order.
                    If to_extended_tag.IsSwitchboard Then
                        copied_switchboards.Add(to_extended_tag)
                    End If

                End If
            End If
        End If
        ColorGroupsEditor.CheckIfColorExistsInProject(Me, to_extended_tag)
        _carry_arc_labels(to_extended_tag, from_node)
        If mapping_from_to IsNot Nothing Then
            If create_circuit Then
                ' Ties are recorded only when maps exist; their other ends still point at source
                ' nodes until the tie pass of the outermost call rewrites them.
                _record_copied_ties(to_extended_tag, from_node)
            End If
        End If

        ' A nested call with walk 2 never takes the live-neighbour branch below, so recorded
        ' sections are copied as they were recorded, with install side, switch state, source board
        ' and feed flag carried over unchanged.
        If allNodes AndAlso from_node._copied_coupled_sections IsNot Nothing AndAlso from_node.TreeView Is Nothing Then
            ' The source node is no longer in a tree view; reproduce the coupled arrangement from the recorded sections.
            to_extended_tag._copied_coupled_sections = New List(Of db.CopiedCoupledSection)
            For Each _rec In from_node._copied_coupled_sections
                Dim _section As db = copy_db(_rec.Section, allNodes, copyWithName, copySplitRCD, create_circuit, Nothing, True, mapping_to_from, mapping_from_to, copied_switchboards, 2)
                to_extended_tag._copied_coupled_sections.Add(New db.CopiedCoupledSection With {.Section = _section, .InstallRight = _rec.InstallRight, .Closed = _rec.Closed, .SourceBoard = _rec.SourceBoard, .SectionFeedsTheBoard = _rec.SectionFeedsTheBoard})
            Next
        ElseIf allNodes AndAlso _copying_coupled_arrangement AndAlso _coupling_walk <> 2 Then
            ' The source board is part of a coupled arrangement: copy its immediate coupled neighbours as subsections of the target switchboard. Each board is walked only once.
            If create_circuit Then
                Dim _coupled_source As SwitchBoardOM = TryCast(from_node.ExtendedTag, SwitchBoardOM)
                ' The board is marked before its neighbours are copied, so their recursive calls
                ' see it as walked and do not walk back to it.
                _mark_coupling_walked(_coupled_source)
                If _coupled_source IsNot Nothing AndAlso _coupled_source.IsCoupled Then
                    Dim _next As SwitchBoardOM = _coupled_source._get_next_switchboard()
                    Dim _previous As SwitchBoardOM = _coupled_source._get_previous_switchboard()
                    _next_switchboard = _next
                    _previous_switchboard = _previous
                    ' A neighbour "feeds the board" when it is the source board's ActiveSupply.
                    Dim _next_feeds_the_board As Boolean = _next IsNot Nothing AndAlso _coupled_source.ActiveSupply Is _next
                    Dim _previous_feeds_the_board As Boolean = _previous IsNot Nothing AndAlso _coupled_source.ActiveSupply Is _previous
                    ' Walk is 0 at the first board, 1 when moving to the next board and -1 when
                    ' moving to the previous one. Example: walk 0 on board B, previous A is B's
                    ' ActiveSupply, next is C; C does not feed B so C is copied with walk 1, A
                    ' feeds B so it is not. In C's call walk 1 selects only C's next board, so the
                    ' walk keeps one direction.
                    If (_coupling_walk = 0 AndAlso Not _next_feeds_the_board) OrElse _coupling_walk = 1 Then
                        SwitchboardOM_to_deactivate = _next
                    End If
                    If (_coupling_walk = 0 AndAlso Not _previous_feeds_the_board) OrElse _coupling_walk = -1 Then
                        SwitchboardOM_to_activate = _previous
                    End If
                    ' A neighbour already copied in this arrangement is dropped so no board is
                    ' copied twice.
                    If _coupling_walked(SwitchboardOM_to_deactivate) Then
                        SwitchboardOM_to_deactivate = Nothing
                    End If
                    If _coupling_walked(SwitchboardOM_to_activate) Then
                        SwitchboardOM_to_activate = Nothing
                    End If
                    ' A neighbour is copied only when its TreeNode is a db; otherwise the variable
                    ' is cleared.
                    If SwitchboardOM_to_deactivate IsNot Nothing AndAlso TypeOf SwitchboardOM_to_deactivate.TreeNode Is db Then
                        to_extended_tag._copied_coupled_sections = If(to_extended_tag._copied_coupled_sections, New List(Of db.CopiedCoupledSection))
                        Dim source_section2 = copy_db(SwitchboardOM_to_deactivate.TreeNode, allNodes, copyWithName, copySplitRCD, create_circuit, Nothing, True, mapping_to_from, mapping_from_to, copied_switchboards, 1)
                        _record_layout_manager_of(source_section2, SwitchboardOM_to_deactivate)
                        ' The next board is installed on the right, and the switch joining them is
                        ' this board's own right switch, so Closed is read from _coupled_source.
                        to_extended_tag._copied_coupled_sections.Add(New db.CopiedCoupledSection With {.Section = source_section2, .InstallRight = True, .Closed = Not _coupled_source._right_switch_open, .SourceBoard = SwitchboardOM_to_deactivate, .SectionFeedsTheBoard = (_coupled_source.ActiveSupply Is SwitchboardOM_to_deactivate)})
                    Else
                        SwitchboardOM_to_deactivate = Nothing
                    End If
                    If SwitchboardOM_to_activate IsNot Nothing AndAlso TypeOf SwitchboardOM_to_activate.TreeNode Is db Then
                        to_extended_tag._copied_coupled_sections = If(to_extended_tag._copied_coupled_sections, New List(Of db.CopiedCoupledSection))
                        Dim source_section3 = copy_db(SwitchboardOM_to_activate.TreeNode, allNodes, copyWithName, copySplitRCD, create_circuit, Nothing, True, mapping_to_from, mapping_from_to, copied_switchboards, -1)
                        _record_layout_manager_of(source_section3, SwitchboardOM_to_activate)
                        ' The previous board sits on the left, so the joining switch is the
                        ' previous board's own right switch.
                        to_extended_tag._copied_coupled_sections.Add(New db.CopiedCoupledSection With {.Section = source_section3, .InstallRight = False, .Closed = Not SwitchboardOM_to_activate._right_switch_open, .SourceBoard = SwitchboardOM_to_activate, .SectionFeedsTheBoard = (_coupled_source.ActiveSupply Is SwitchboardOM_to_activate)})
                    Else
                        SwitchboardOM_to_activate = Nothing
                    End If
                End If
            End If
        End If

        If allNodes Then
            ' Each copy is inserted at the current end, so children keep source order.
            For Each childnode As TreeNode In from_node.Nodes
                ' Neighbours are matched either by their layout object or by their tree node, and
                ' are skipped whether or not they became coupled sections.
                If _next_switchboard IsNot Nothing Then
                    If childnode.ExtendedTag Is _next_switchboard Then
                        ' do not copy this node
                        Continue For
                    ElseIf childnode Is _next_switchboard.TreeNode Then
                        Continue For
                    End If
                End If
                If _previous_switchboard IsNot Nothing Then
                    If childnode.ExtendedTag Is _previous_switchboard Then
                        ' do not copy this node
                        Continue For
                    ElseIf childnode Is _previous_switchboard.TreeNode Then
                        Continue For
                    End If
                End If
                ' This board was already copied as a coupled subsection; skip it.
                If _coupling_walked(TryCast(childnode.ExtendedTag, SwitchBoardOM)) Then
                    Continue For
                End If

                ' Child switchboards recurse with _downstream_db True and the default walk 0,
                ' sharing the maps; copySplitRCD and the override node are not passed on, so each
                ' child gets a fresh db.
                If childnode.TreeNodeType = TreeNode.EnumTreeNodeType.SwitchBoard Then
                    Dim child_to_extended_tag As New db
                    child_to_extended_tag = copy_db(childnode, allNodes, copyWithName, , create_circuit, , True, mapping_to_from, mapping_from_to, copied_switchboards)

                    child_to_extended_tag.__color = CType(childnode, db).Color
                    to_extended_tag.Nodes.Insert(to_extended_tag.Nodes.Count, child_to_extended_tag)

                ElseIf childnode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                    Dim tnode As New element
                    ' Elements and spares go through their own copy helpers; child node types
                    ' other than switchboard, element and spare are not copied at all.
                    tnode = copy_element(childnode, copyWithName, create_circuit, , True)
                    tnode.__color = CType(childnode, element).Color
                    tnode.ImageIndex = childnode.ImageIndex
                    tnode.SelectedImageIndex = childnode.SelectedImageIndex
                    to_extended_tag.Nodes.Insert(to_extended_tag.Nodes.Count, tnode)
                ElseIf childnode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                    ' Automatically generated spares are not copied.
                    If Not CType(childnode, spare)._auto_node Then

                        Dim tnode As New spare
                        tnode = copy_spare(childnode, copyWithName)
                        tnode.__color = CType(childnode, spare).Color
                        tnode.ImageIndex = childnode.ImageIndex
                        tnode.SelectedImageIndex = childnode.SelectedImageIndex
                        to_extended_tag.Nodes.Insert(to_extended_tag.Nodes.Count, tnode)
                    End If

                End If

            Next childnode
        End If

        If from_node.IsExpanded = True Then
            to_extended_tag.Expand()

        End If
        ' Finalisation applies only when a layout clone was made in this call.
        If blayout IsNot Nothing Then
            If b_doc IsNot Nothing Then
                ' The figure is removed before redraw is re-enabled with the same operation id
                ' used to disable it.
                blayout.RemoveFigure()
                TreeView1.EnableRedraw(b_doc, operation_id_temp)
            End If
            If _downstream_db Then
                ' The saved id re-enables prepare-for-copy on both the source circuit and the
                ' clone, matching the DisablePrepareForCopy above.
                CType(from_node.ExtendedTag, CircuitOM).EnablePrepareForCopy(_disable_prepare_for_copy_operation_id)
                CType(blayout, CircuitOM).EnablePrepareForCopy(_disable_prepare_for_copy_operation_id)
            End If
            Dim _to_sw_board = TryCast(blayout, SwitchBoardOM)
            If _to_sw_board IsNot Nothing Then
                ' A coupled copy that is the ActiveSupply of either of its neighbours has NoRegrow
                ' cleared before the post-copy step.
                If _to_sw_board._coupled Then
                    Dim _nx_sw = _to_sw_board._get_next_switchboard
                    Dim _pv_sw = _to_sw_board._get_previous_switchboard
                    If ((_nx_sw IsNot Nothing AndAlso _nx_sw.ActiveSupply Is _to_sw_board) Or
                    (_pv_sw IsNot Nothing AndAlso _pv_sw.ActiveSupply Is _to_sw_board)) Then
                        _to_sw_board.NoRegrow = False
                    End If
                End If
                _to_sw_board._copy_switchboard_db_node_post_op(CType(from_node.ExtendedTag, SwitchBoardOM))
            End If
            If _has_downstream_layers(from_node) Then
                ' Late-bound through CObj, so NoInitialLayout is resolved on the clone's run-time
                ' type.
                CObj(blayout).NoInitialLayout = False
            End If
            ' Conductor paddings are read from the source layout held in from_node.Tag.
            blayout._copy_from_conductor_paddings_restricted(CType(from_node.Tag, LayoutOM))
            blayout._clear_empty_modules()
            blayout.RemovePlaceHolders()
            blayout.Copying = False
        End If
        ' Raised after finalisation, so listeners see the stop only when the layout is no longer
        ' Copying.
        TreeView1.RaiseStopCopyingDB(from_extended_tag)
        If Not Functions._MainForm.MaintenanceModeToolStripMenuItem.Checked Then
            If AllowMultiSupplyCopy Then
                ' Supply reconnection runs once, in the outermost call, because a copied supply
                ' can be anywhere in the finished subtree and the maps are only complete now.
                If Not _downstream_db Then
                    If copied_switchboards IsNot Nothing Then


                        Dim _copying_coupled_arrangement_Temp = _copying_coupled_arrangement
                        For Each item In copied_switchboards
                            ' its corresponding source db
                            Dim item_source As db = mapping_to_from(item)
                            ' Busbar trunking systems, busbar sections and motor starters keep
                            ' whatever supplies the copy already has.
                            If item.BusBarTrunkingSystem Then Continue For
                            If item.BusBarTrunkingSection Then Continue For
                            If item.IsMotorStarter Then Continue For
                            Dim _switchboard_om = TryCast(item_source.Tag, SwitchBoardOM)
                            If _switchboard_om IsNot Nothing Then
                                ' Auto tie slots and the board's own node are skipped; each
                                ' remaining entry is a board whose supply data describes this
                                ' board's supply.
                                For Each it As CircuitOM In _switchboard_om.Switchboards
                                    ' we ignore the auto tie nodes
                                    If _schematics_control._ptr_root.TieOfSlot(TryCast(it, SwitchBoardOM)) IsNot Nothing Then Continue For

                                    If it.TreeNode Is item_source Then Continue For

                                    ' The supply is read at the position that it holds in the
                                    ' source board's Switchboards list; SuppliesIndexes at that
                                    ' same position gives the way to install on.
                                    Dim source_supply_for_item = CType(it, SwitchBoardOM).Supplies(_switchboard_om.Switchboards.IndexOf(it))
                                    Dim _cpw = _copying_coupled_arrangement
                                    ' Only supplies whose tree node was itself copied are
                                    ' reconnected; a supply outside the copied subtree leaves the
                                    ' copy without it.
                                    If source_supply_for_item.TreeNode IsNot Nothing Then
                                        If mapping_from_to.ContainsKey(source_supply_for_item.TreeNode) Then
                                            If item.Tag IsNot Nothing Then
                                                ' Undo is switched off on the four circuits involved
                                                ' for the duration of the reconnection; the source
                                                ' supply's flag is restored to its saved value, the
                                                ' other three are set to True afterwards.
                                                Dim _undo_value = CType(source_supply_for_item, CircuitOM)._undo_active
                                                CType(source_supply_for_item, CircuitOM)._undo_active = False
                                                item.Tag._undo_active = False
                                                item_source.Tag._undo_active = False
                                                ' The copy is put in manual mode before the supply
                                                ' is installed on it.
                                                item.Tag.IsManualMode = True
                                                Dim source_supply_for_for_item As CircuitOM = CType(mapping_from_to(source_supply_for_item.TreeNode).Tag, CircuitOM)
                                                source_supply_for_for_item._undo_active = False
                                                Dim supplyselection1 As CircuitOM = item.Tag
                                                Dim supplyselection2 As Supplyselectionx.SupplySelection = New Supplyselectionx.SupplySelection
                                                Dim _cjk = source_supply_for_for_item.TreeNode.Nodes.Count - 1
                                                _cjk = CType(it, SwitchBoardOM).SuppliesIndexes(_switchboard_om.Switchboards.IndexOf(it))
                                                ' The given node is set only for the install call
                                                ' and cleared right after it.
                                                source_supply_for_for_item.given_node_for_create_switchboard_for_supply = it.TreeNode
                                                _schematics_control._ptr_root._install_power_supply_to_switchboard(CType(item.Tag, SwitchBoardOM), Nothing, True, source_supply_for_for_item, _cjk, False)
                                                source_supply_for_for_item.given_node_for_create_switchboard_for_supply = Nothing
                                                source_supply_for_for_item.MakeAutoModeSilent()
                                                ' After installation the supplies are reordered,
                                                ' conductors redrawn, icons copied from the source
                                                ' node and the layout run again.
                                                CType(item.Tag, SwitchBoardOM)._perform_supplies_reordering_and_redraw_conductors()


                                                Dim item_treenode As TreeNode = item.Tag.TreeNode
                                                item_treenode.ImageIndex = item_source.ImageIndex
                                                item_treenode.SelectedImageIndex = item_source.SelectedImageIndex
                                                CType(item.Tag, SwitchBoardOM)._RunLayout(True)
                                                CType(source_supply_for_item, CircuitOM)._undo_active = _undo_value
                                                item.Tag._undo_active = True
                                                item_source.Tag._undo_active = True
                                                source_supply_for_for_item._undo_active = True
                                            End If

                                        End If
                                    End If

                                Next
                            End If
                        Next
                    End If
                End If
            End If
        End If
        ' Supply references are moved to copies. Example: source S1 recorded _copied_supply_from =
        ' S0; if S0 was copied to C0, the copy of S1 now points at C0 with S1's index and active
        ' flag.
        If Not _downstream_db AndAlso mapping_to_from IsNot Nothing AndAlso mapping_from_to IsNot Nothing Then
            For Each kvp In mapping_to_from
                Dim copied_node As db = TryCast(kvp.Key, db)
                Dim source_node As db = TryCast(kvp.Value, db)
                If copied_node IsNot Nothing AndAlso source_node IsNot Nothing Then
                    If source_node._copied_supply_from IsNot Nothing AndAlso mapping_from_to.ContainsKey(source_node._copied_supply_from) Then
                        Dim _mtf = TryCast(mapping_from_to(source_node._copied_supply_from), db)
                        copied_node._copied_supply_from = _mtf
                        copied_node._copied_supply_index = source_node._copied_supply_index
                        copied_node._copied_supply_active = source_node._copied_supply_active
                    ElseIf copied_node._copied_supply_from IsNot Nothing AndAlso mapping_from_to.ContainsKey(copied_node._copied_supply_from) Then
                        copied_node._copied_supply_from = TryCast(mapping_from_to(copied_node._copied_supply_from), db)
                    End If
                End If
            Next
        End If

        If Not _downstream_db AndAlso mapping_to_from IsNot Nothing AndAlso mapping_from_to IsNot Nothing Then
            For Each kvp In mapping_to_from
                Dim _copied_source As db = TryCast(kvp.Key, db)
                ' Each tie's other end is replaced by its copy; ties whose other end was not
                ' copied are dropped.
                If _copied_source IsNot Nothing AndAlso _copied_source._copied_ties IsNot Nothing Then
                    Dim _kept_ties As New List(Of db.CopiedTie)
                    For Each _rec In _copied_source._copied_ties
                        If _rec.Other IsNot Nothing AndAlso mapping_from_to.ContainsKey(_rec.Other) Then
                            _rec.Other = TryCast(mapping_from_to(_rec.Other), db)
                            If _rec.Other IsNot Nothing Then _kept_ties.Add(_rec)
                        End If
                    Next
                    ' An empty result is stored as Nothing, so "no ties" is always Nothing rather
                    ' than an empty list.
                    _copied_source._copied_ties = If(_kept_ties.Count > 0, _kept_ties, Nothing)
                End If
            Next
        End If

        If Not _downstream_db AndAlso mapping_to_from IsNot Nothing Then
            For Each kvp In mapping_to_from
                Dim copied_node As db = TryCast(kvp.Key, db)
                Dim source_node As db = TryCast(kvp.Value, db)
                ' A negative hidden supply way means none and is not carried over.
                If copied_node IsNot Nothing AndAlso source_node IsNot Nothing AndAlso source_node._copied_hidden_supply_way >= 0 Then
                    copied_node._copied_hidden_supply_way = source_node._copied_hidden_supply_way
                End If
            Next
        End If

        If Not _downstream_db AndAlso mapping_to_from IsNot Nothing AndAlso mapping_from_to IsNot Nothing Then
            For Each kvp In mapping_to_from
                Dim copied_node As db = TryCast(kvp.Key, db)
                Dim source_node As db = TryCast(kvp.Value, db)
                If copied_node IsNot Nothing AndAlso source_node IsNot Nothing Then
                    ' The layout-manager reference is carried only when the managing node was also
                    ' copied; otherwise the copy keeps its own value.
                    If source_node._copied_layout_manager_from IsNot Nothing AndAlso mapping_from_to.ContainsKey(source_node._copied_layout_manager_from) Then
                        Dim _mtf = TryCast(mapping_from_to(source_node._copied_layout_manager_from), db)
                        copied_node._copied_layout_manager_from = _mtf
                        copied_node._copied_layout_manager_way = source_node._copied_layout_manager_way
                        copied_node._copied_layout_manager_supply = source_node._copied_layout_manager_supply
                    End If
                End If
            Next
        End If

        ' The uniqueness check runs only for fresh nodes that took the source's name; an override
        ' node keeps the copied name as is.
        If copyWithName Then
            If Overide_to_node Is Nothing Then
                check_unique_name_for_paste(to_extended_tag, from_node)
            End If
        End If

        ' For nested calls this node is not yet in any tree; the caller inserts it into its
        ' parent's Nodes.
        Return to_extended_tag

    End Function

End Class
