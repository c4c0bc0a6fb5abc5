' Handles mouse-up clicks on the circuit tree and runs the floating "Connect"/"Disconnect" menu
' item, which detaches a circuit or switchboard from its supply into a supply of its own, or
' reconnects one that is orphaned. A click that leaves the selection unchanged prepares the
' context menu. `_prepare_floating_menu_item_internal` labels the floating item and stores the
' node in `_pending_node`. The click handlers fall back to `_pending_node` when the tree has no
' selection. Each handler disables schematic redraw, then reconnects the node or disconnects it
' inside an undo transaction, and finally re-enables redraw with the token it got. Disconnection
' flows through `_disconnect_distribution_board` into `_orphan_switchboard` or `_orphan_circuit`,
' then recalculates all supplies and marks the document unsaved.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports VDraw = MiviTro.Geometry

Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    'most prob. this code can support several supplies 
    'that's why SuppliesToRecalculate list can have more than 1 element

    Private Sub TreeView1_RIGHTCLICK(sender As Object, e As MouseEventArgs) Handles _TreeView1.MouseUp
        ' Mouse-up is ignored entirely while a node label is being edited.
        If Not underLabelEdit Then
            ' The bypass flag is one-shot: it swallows only this mouse-up and is cleared so the
            ' next click is handled.
            If ByPassMouseUpTreeview Then
                ByPassMouseUpTreeview = False
                Exit Sub
            End If
            ' Same one-shot skip for the mouse-up that follows a select, collapse or expand done
            ' elsewhere.
            If ByPassTreeSelectCollapseExpand Then
                ByPassTreeSelectCollapseExpand = False
                Exit Sub
            End If
            If e.Button = MouseButtons.Right OrElse e.Button = MouseButtons.Left Then
                ' LI_CLICK ends up true only when the click did not move the selection, so the
                ' menu is prepared only for a click on the node already selected.
                Dim LI_CLICK = True
                Dim TNODE As ElectricalOMCommon.Tree.TreeNode = TreeView1.GetNodeAt(e.X, e.Y)
                ' A click on empty tree space is treated as a click on the active supply, and the
                ' selection is forced back to it.
                If TNODE Is Nothing Then
                    If ActiveSupply IsNot Nothing Then
                        If TreeView1.SelectedNode Is ActiveSupply Then
                            LI_CLICK = True
                        Else
                            'BLOCK SELECTING PREVIOUS SUPPLY
                            TreeView1.SelectedNode = ActiveSupply
                        End If
                        TNODE = ActiveSupply
                    End If
                Else
                    If TreeView1.SelectedNode IsNot TNODE Then
                        ' Editors get a chance to save before the selection moves; on Cancel the
                        ' old selection stays and is scrolled into view instead.
                        SkipBeforeSelect_ForEditors = True
                        If Me.CheckEditorsUnderSaveContinue(Nothing, Nothing) <> DialogResult.Cancel Then
                            SkipBeforeSelect_ForEditors = False
                            TreeView1.SelectedNode = TNODE
                        ElseIf TreeView1.SelectedNode IsNot Nothing Then
                            TreeView1.SelectedNode.EnsureVisible()
                        End If
                        LI_CLICK = False
                    End If
                End If
                ' The third argument is true only for the right button, so a left click on the
                ' selected node prepares the menu without the right-click behaviour.
                If LI_CLICK AndAlso _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
                    prepare_menu(TNODE, True, e.Button = Windows.Forms.MouseButtons.Right)
                    _schematics_control._ptr_root._from_right_click_to_tree = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only when the selected node and its parent both carry tags and the parent's tag neither
    ''' has a switchboard nor is a SwitchBoardOM; any missing node or tag gives False.
    ''' </summary>
    Protected Function _shift_allowed() As Boolean
        Dim nd = TreeView1.SelectedNode
        If nd IsNot Nothing Then
            Dim tg = nd.Tag
            If tg IsNot Nothing Then
                Dim pnd = nd.Parent
                If pnd IsNot Nothing Then
                    Dim pnode = pnd.Tag
                    If pnode IsNot Nothing Then
                        Return Not (pnode._has_switchboard) AndAlso TypeOf (pnode) IsNot SwitchBoardOM
                    End If
                End If
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Shown on the floating item when the node is orphaned, while the Deactivate text below is
    ''' shown otherwise.
    ''' </summary>
    Protected ReadOnly Property FloatingActivateText As String
        Get
            Return "Connect"
        End Get
    End Property

    Protected ReadOnly Property FloatingDeactivateText As String
        Get
            Return "Disconnect"
        End Get
    End Property

    ''' <summary>
    ''' Does nothing when the schematics control or its root is absent.
    ''' </summary>
    Protected Sub _reconnect_orphaned_distribution_board(_group As GroupOM)
        If __schematics_control IsNot Nothing AndAlso __schematics_control._ptr_root IsNot Nothing Then
            __schematics_control._ptr_root._reconnect_distribution_circuit(_group)
        End If
    End Sub

    ''' <summary>
    ''' A single-phase group gets a 1-conductor supply and anything else a 3-conductor one, e.g. a
    ''' three-phase board yields CreateSupplyNode(3, False).
    ''' </summary>
    Protected Function _create_supply_node_for_orphaned_circuit(_group As GroupOM) As supply
        Dim _number_of_conductors = If(_group._single_ph(), 1, 3)
        Return CreateSupplyNode(_number_of_conductors, False)
    End Function


    ''' <summary>
    ''' Only switchboards are moved back to the origin they had before orphaning; Internal and the
    ''' group each receive a separate Clone before Regrow redraws the layout. Every group,
    ''' switchboards included, then shows its disconnected label.
    ''' </summary>
    Protected Sub _orphaned_post_op(_group As GroupOM, _supply_circuit As CircuitOM, _old_origin As VDraw.gPoint)
        If TypeOf _group Is SwitchBoardOM Then
            _move_arrangement_to(_group, _old_origin)
            _group.Internal.Origin = CType(_old_origin.Clone, VDraw.gPoint)
            _group.Origin = CType(_old_origin.Clone, VDraw.gPoint)
            CType(_group, LayoutOM).Regrow()
        End If
        _group._show_disconnected_label
    End Sub
    ''' <summary>
    ''' The active supply and origin are captured first because the root's orphan call rearranges
    ''' the schematic; the root node is then put back onto the supply that was active before.
    ''' </summary>
    Protected Sub _orphan_switchboard(_switchboard As SwitchBoardOM)
        Dim _call_supply = ActiveSupply
        Dim _old_origin = _switchboard.Origin.Clone
        Dim _supply_circuit As CircuitOM = __schematics_control._ptr_root._orphan_switchboard(_switchboard)
        __schematics_control._ptr_root._put_to_root_node(_call_supply)
        _orphaned_post_op(_switchboard, _supply_circuit, _old_origin)
    End Sub

    ''' <summary>
    ''' Spares are added only for supplies that are not a switchboard, single source or trunking.
    ''' Each spare is inserted at `_node_index` + 1, right after the node still occupying that slot,
    ''' so three conductors give three spares that take its place once it is removed.
    ''' </summary>
    Protected Sub _fix_spares_for_disconnection(_group As GroupOM, _supply As CircuitOM, _node_index As Integer)
        If _supply IsNot Nothing AndAlso
            Not TypeOf _supply Is SwitchBoardOM AndAlso
        Not TypeOf _supply Is SingleSourceOM AndAlso
        Not TypeOf _supply Is TrunkingOM Then
            With _supply.TreeNode
                Dim _number As Integer, _phase As Boolean
                _group._number_and_phase(_number, _phase)
                For _index = 0 To _number - 1
                    Dim _spare As New ElectricalOMCommon.spare
                    .Nodes.Insert(_node_index + 1, _spare)
                Next
            End With
        End If
    End Sub
    Protected Sub _orphan_circuit(_group As GroupOM)
        Cursor = Cursors.WaitCursor
        ' Tree selection events are suppressed while nodes are removed and re-added; the flag is
        ' cleared near the end of this method.
        _TreeView1.SkipTreeSelectEvent = True
        Dim _old_origin = _group.Origin.Clone

        With CType(CType(_group, CircuitOM).TreeNode, db)
            Dim _new_supply = _create_supply_node_for_orphaned_circuit(_group)
            'remember index of db at Nodes collection of parent
            'if node to be deleted is a spare then a new spare must replace old one....
            Dim _index_at_nodes_collection_of_parent = .Index

            Dim _new_circuit_of_group As CircuitOM
            ' Inside a switchboard whose tree node is a db, the removed circuit's slot is refilled
            ' with a new Spare element copying its type and colour. Otherwise
            ' `_fix_spares_for_disconnection` inserts plain spares before the node is removed.
            If TypeOf _group.Parent Is SwitchBoardOM AndAlso (TypeOf _group.Parent.TreeNode Is db) Then
                Dim _sb_db As db = _group.Parent.TreeNode
                Dim _spare_db = New element With {
                    ._kind = "1000",
                    ._PlanPrefix = "Spare",
                    ._useCPD = False
                }
                _spare_db.type = .type
                _spare_db.__color = .__color

                Dim cf As CustomFeeder = CType(_sb_db.Tag.Internal, CustomFeeder)

                ' Devices on the feeder side are removed only when the circuit is untethered or
                ' drawn on a different layer from its switchboard. IndexOf gives -1 when the
                ' circuit is not listed, which skips the removal.
                If _group.Untethered OrElse _group.Layer IsNot _group.Parent.Layer Then
                    Dim index_of_circuit_in_switchboard = CType(_group.Parent, GroupOM).Circuits.IndexOf(_group)

                    If index_of_circuit_in_switchboard >= 0 Then
                        cf._remove_all_devices(index_of_circuit_in_switchboard, FeederSide.Two)
                    End If
                End If
                ' The switchboard's add/remove handler is switched off only around
                ' RemoveWithCircuit, so the removal does not trigger that handling; the spare then
                ' takes the freed index.
                _sb_db.Tag._disable_circuit_add_remove_handler = True
                .RemoveWithCircuit()
                _sb_db.Tag._disable_circuit_add_remove_handler = False
                _sb_db.Nodes.Insert(_index_at_nodes_collection_of_parent, _spare_db)
            Else
                'Creating and inserting  Spare replacements if necessary....
                _fix_spares_for_disconnection(_group, CType(_group, CircuitOM).Group, _index_at_nodes_collection_of_parent)
                ' RemoveNoDisposal keeps the node alive so it can be re-added under the new supply
                ' below.
                .RemoveNoDisposal()
            End If

            ' The root returns the circuit that now connects the group to the new supply; its
            ' supply is then hidden in the schematic.
            _new_circuit_of_group = __schematics_control._ptr_root._orphan_circuit(_new_supply, _group)

            'Put circuit's tree node into brand new supply;
            _schematics_control._ptr_root._make_supply_for_orphaned_circuit_invisible(_new_circuit_of_group)
            _new_supply.Nodes.Add(CType(CType(_group, CircuitOM).TreeNode, db))
            'now, when we have unlinked Tie, remove it and clear points.
            'and add to _new_supply node....
            CType(_group, CircuitOM).Conductor(0)._check_undo()
            CType(_group, CircuitOM).Conductor(0).RemoveFigure()
            CType(_group, CircuitOM).Conductor(0).Update()
            CType(_group, CircuitOM).Conductor(0) = Nothing
            _orphaned_post_op(_group, _new_circuit_of_group, _old_origin)
        End With
        _TreeView1.SkipTreeSelectEvent = False
        ' "*" marks the document as modified.
        isSave = "*"
        updatecalcs(False)
        Cursor = Cursors.Default
    End Sub

    Protected Sub _disconnect_distribution_board(_group As GroupOM)
        ' The view centre and size are saved here and restored at the end, so disconnecting does
        ' not leave the drawing panned or zoomed.
        Dim _old_view_center = _schematics_control.ActiveDoc.ViewCenter.Clone
        Dim _old_view_size = _schematics_control.ActiveDoc.ViewSize
        Dim _sb As SwitchBoardOM = TryCast(_group, SwitchBoardOM)
        If _sb IsNot Nothing Then
            Dim _switchboard_parent_supply As supply = Nothing
            Dim _view_center_reference_point As VDraw.gPoint

            ' A reference origin is taken only when the switchboard sits directly under a supply,
            ' and it is used only in that same case.
            If TypeOf _sb.TreeNode.Parent Is supply Then
                _switchboard_parent_supply = CType(_sb.TreeNode.Parent, supply)
                _view_center_reference_point = CType(_switchboard_parent_supply.ExtendedTag, LayoutOM).Origin.Clone
            End If
            If _switchboard_parent_supply IsNot Nothing Then
                ' The parent power source drops its devices for this switchboard before the
                ' switchboard is orphaned.
                CType(_switchboard_parent_supply.ExtendedTag.Internal, PowerSource)._remove_devices_for_orphan()
            End If
            _orphan_switchboard(_sb)
            ' In single-source mode the old parent supply is recreated at its former origin. Undo
            ' is turned off on the new supply and its layout while they are configured and laid
            ' out, then turned back on.
            If Not TreeView1.AllowMultiTreeSources AndAlso _switchboard_parent_supply IsNot Nothing Then
                Dim _old_internal As PowerSource = _switchboard_parent_supply.ExtendedTag.Internal
                Dim _new_supply = _schematics_control._ptr_root._create_new_supply_from_existing(_switchboard_parent_supply, False)
                Dim _new_ptr_root As PowerSource = _new_supply.ExtendedTag.Internal
                _new_supply.ExtendedTag._undo_active = False
                _new_supply.RefreshNote(TreeView1)
                _new_supply.Tag.GeneralDescription()
                _new_supply.Tag.SourceKind = _switchboard_parent_supply.SupplySymbolName
                _new_ptr_root.Origin = _view_center_reference_point.Clone
                _new_supply.ExtendedTag._undo_active = True
                Dim _ley = CType(_new_supply.ExtendedTag, LayoutOM)
                _ley._undo_active = False
                _ley.Origin = _view_center_reference_point.Clone
                _ley.Regrow()
                _ley._RunLayout(True)
                _ley._undo_active = True
            End If
        Else
            _orphan_circuit(_group)
            If TreeView1.AllowMultiTreeSources Then
                RefreshMultiSources()
            End If
        End If
        ' All supplies are recalculated, then the pending list is reset to empty.
        RecalculateAllSupplies()
        SuppliesToRecalculate = New List(Of supply)
        isSave = "*"
        updatecalcs(False)
        Cursor = Cursors.Default
        _schematics_control.ActiveDoc.ViewCenter = _old_view_center
        _schematics_control.ActiveDoc.ViewSize = _old_view_size
    End Sub

    ''' <summary>
    ''' Same path as the Disconnect menu item but without confirmation or undo grouping. It works on
    ''' the active switchboard, switches every sibling db circuit to manual mode, and brackets the
    ''' disconnect with taking it out of ties and `_after_taking_out_of_ties`.
    ''' </summary>
    Public Sub DisconnectForTieRemoval(_switchboard As SwitchBoardOM)
        Dim _switchboard_active = _switchboard.ActiveSwitchboard()
        Dim _active_tree_node = _switchboard_active.TreeNode
        If _active_tree_node IsNot Nothing AndAlso _active_tree_node.Parent IsNot Nothing Then
            For Each itm As Tree.TreeNode In _active_tree_node.Parent.Nodes
                If TypeOf itm Is db Then
                    CType(itm.ExtendedTag, CircuitOM).IsManualMode = True
                End If
            Next
        End If
        __schematics_control._ptr_root._take_out_of_ties(_switchboard_active, False, Nothing)
        _disconnect_distribution_board(_switchboard_active)
        __schematics_control._ptr_root._after_taking_out_of_ties()
        CType(_switchboard_active.ActiveSwitchboard.Group, ComparableBaseOM)._undo_active = True
    End Sub

    Public Sub _floating_menu_item_clicked_handler_Recconect() Handles ToolStripMenuItemRecconectOrph.Click
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            ' With no selected node, the node stored by the last menu preparation is used.
            Dim _tree_view_node As Tree.TreeNode = TreeView1.SelectedNode
            If _tree_view_node Is Nothing Then
                _tree_view_node = _pending_node
            End If
            If _tree_view_node IsNot Nothing Then
                Dim _group As GroupOM = _tree_view_node.ExtendedTag
                Dim _switchboard = TryCast(_group, SwitchBoardOM)
                ' The token from DisableRedraw must be passed back to EnableRedraw at the end.
                ' Reconnection runs only for an orphaned group, but undo is re-activated on the
                ' owning group in either case.
                Dim _mivitro_internal_disable_redraw_guid = __schematics_control._ptr_root.DisableRedraw
                If _group.Orphaned Then
                    _reconnect_orphaned_distribution_board(_group)
                End If
                If _switchboard IsNot Nothing Then
                    CType(_switchboard.ActiveSwitchboard.Group, ComparableBaseOM)._undo_active = True
                Else
                    CType(CType(_group, CircuitOM).Group, ComparableBaseOM)._undo_active = True
                End If
                __schematics_control._ptr_root.EnableRedraw(_mivitro_internal_disable_redraw_guid, True)
            End If
        End If
    End Sub

    Public Sub _floating_menu_item_clicked_handler() Handles FloatingToolStripMenuItem.Click
        Dim _tree_view_node As Tree.TreeNode = TreeView1.SelectedNode
        If _tree_view_node Is Nothing Then
            _tree_view_node = _pending_node
        End If
        If _tree_view_node IsNot Nothing Then
            ' Motor starters cannot be disconnected, and the handler exits before redraw is
            ' disabled.
            If TypeOf _tree_view_node Is db AndAlso CType(_tree_view_node, db).IsMotorStarter Then
                MessageBox.Show("This action cannot be allowed", "Message", Windows.Forms.MessageBoxButtons.OK,
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Exit Sub
            End If
            Dim _group As GroupOM = _tree_view_node.ExtendedTag
            Dim _switchboard = TryCast(_group, SwitchBoardOM)

            Dim _mivitro_internal_disable_redraw_guid = __schematics_control._ptr_root.DisableRedraw
            ' An orphaned group is reconnected without confirmation; otherwise the user must
            ' confirm the action named by the item's current text.
            If _group.Orphaned Then
                _reconnect_orphaned_distribution_board(_group)
            ElseIf MessageBox.Show("Please confirm " + FloatingToolStripMenuItem.Text, "Message", Windows.Forms.MessageBoxButtons.OKCancel,
                    MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.OK Then

                ' For a switchboard, `_take_out_of_ties` is called first with True and must return
                ' True for the operation to go ahead. The call with False comes later, inside the
                ' undo transaction.
                If _switchboard Is Nothing OrElse
                    __schematics_control._ptr_root._take_out_of_ties(_switchboard, True, Nothing) Then

                    'Add all transactions
                    TreeView1.BeginUpdate()
                    Cursor = Cursors.WaitCursor

                    Dim _undo_id As Integer
                    ' `_undo_id` ties this begin to the end call below, so the whole disconnection
                    ' is grouped under one undo entry.
                    TreeView1._RaiseNeedsBeginUndo("Disconnect distribution circuit", True, _undo_id)
                    ' Zoom-to-node is suspended during the operation and restored to its previous
                    ' value afterwards.
                    Dim _zoom_node_allow_mode As Boolean = TreeView1.ZoomToNodeAllow
                    TreeView1.ZoomToNodeAllow = False
                    'SKIPS UNWANTED MENU CALLS
                    If _tree_view_node.Parent IsNot Nothing Then
                        If _tree_view_node.Parent.Nodes.Count > 0 Then
                            For Each _db As Tree.TreeNode In _tree_view_node.Parent.Nodes
                                If TypeOf _db Is db Then
                                    CType(_db.ExtendedTag, CircuitOM).IsManualMode = True
                                End If
                            Next
                        End If
                    End If


                    If _switchboard IsNot Nothing Then
                        __schematics_control._ptr_root._take_out_of_ties(_switchboard, False, Nothing)
                    End If

                    _disconnect_distribution_board(_group)
                    __schematics_control._ptr_root._after_taking_out_of_ties()

                    TreeView1._RaiseNeedsEndUndo(_undo_id)
                    TreeView1.EndUpdate()
                    Me.TreeView1.ZoomToNodeAllow = _zoom_node_allow_mode
                    Cursor = Cursors.Default
                End If
            End If
            ' Reached on confirm, cancel or reconnect alike, so undo and redraw are always
            ' restored once the node was resolved.
            If _switchboard IsNot Nothing Then
                CType(_switchboard.ActiveSwitchboard.Group, ComparableBaseOM)._undo_active = True
            Else
                CType(CType(_group, CircuitOM).Group, ComparableBaseOM)._undo_active = True
            End If
            __schematics_control._ptr_root.EnableRedraw(_mivitro_internal_disable_redraw_guid, True)
        End If
    End Sub

    ''' <summary>
    ''' Stores the node for the click handlers, then sets the floating item. Non-db nodes, motor
    ''' starters and single sources get a disabled "Disconnect". Busbar trunking sections hide both
    ''' items, and coupled switchboards hide the floating item. Orphaned groups show "Connect" plus
    ''' the reconnect item; the rest show "Disconnect".
    ''' </summary>
    Protected Sub _prepare_floating_menu_item_internal(_node As ElectricalOMCommon.Tree.TreeNode)
        Dim _layout_object = TryCast(_node.Tag, LayoutOM)
        _pending_node = _node
        If _layout_object IsNot Nothing AndAlso
            Not TypeOf _layout_object Is SingleSourceOM AndAlso
        TypeOf _node Is ElectricalOMCommon.db AndAlso
        Not CType(_node, db).IsMotorStarter Then
            If Not TypeOf _layout_object Is BusBarTrunkingSectionOM Then
                FloatingToolStripMenuItem.Enabled = True
                FloatingToolStripMenuItem.Visible = True
                If TypeOf _layout_object Is SwitchBoardOM Then
                    If CType(_layout_object, SwitchBoardOM).IsCoupled Then
                        FloatingToolStripMenuItem.Enabled = False
                        FloatingToolStripMenuItem.Visible = False
                    End If
                End If
                If CType(_layout_object, GroupOM).Orphaned Then
                    ToolStripMenuItemRecconectOrph.Visible = True
                    FloatingToolStripMenuItem.Text = FloatingActivateText
                    FloatingToolStripMenuItem.Image = My.Resources.connect_circuit
                Else
                    ToolStripMenuItemRecconectOrph.Visible = False
                    FloatingToolStripMenuItem.Text = FloatingDeactivateText
                    FloatingToolStripMenuItem.Image = My.Resources.remove_supply
                End If
            Else
                ToolStripMenuItemRecconectOrph.Visible = False
                FloatingToolStripMenuItem.Visible = False
            End If
        Else
            ToolStripMenuItemRecconectOrph.Visible = False
            FloatingToolStripMenuItem.Enabled = False
            FloatingToolStripMenuItem.Text = FloatingDeactivateText
            FloatingToolStripMenuItem.Image = My.Resources.remove_supply
        End If
    End Sub

    ''' <summary>
    ''' When the tree has no selection, the schematic's selected layout object supplies the node.
    ''' Only db nodes update the menu.
    ''' </summary>
    Sub prepare_floating_menu_item()
        Dim _selected_node = TreeView1.SelectedNode
        If _selected_node Is Nothing AndAlso
            _schematics_control IsNot Nothing AndAlso
            _schematics_control._ptr_root IsNot Nothing AndAlso
            _schematics_control._ptr_root._selection IsNot Nothing AndAlso
            TypeOf _schematics_control._ptr_root._selection Is LayoutOM Then
            _selected_node = _schematics_control._ptr_root._selection.TreeNode()
        End If
        If _selected_node IsNot Nothing AndAlso TypeOf _selected_node Is db Then
            _prepare_floating_menu_item_internal(_selected_node)
        End If
    End Sub

    Sub NeedsFloatingMenuItemUpdateHandler(_node As ElectricalOMCommon.Tree.TreeNode) Handles _TreeView1.NeedsFloatingMenuItemUpdate
        _prepare_floating_menu_item_internal(_node)
    End Sub

    ''' <summary>
    ''' Treats a missing schematics control or root the same as the form closing, so callers can
    ''' bail out early.
    ''' </summary>
    Function IsClosing() As Boolean
        If UnderCloasing Then Return True
        If _schematics_control Is Nothing Then Return True
        If _schematics_control._ptr_root Is Nothing Then Return True
        Return False
    End Function


End Class
