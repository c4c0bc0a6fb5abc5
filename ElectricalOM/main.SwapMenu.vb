' Implements the Swap menu command on the main form, which exchanges two circuit nodes picked by
' drag and drop (Functions._MainForm.e_dropnode and e_targetnode) in the tree and in their parent
' layouts. The click handler first runs a chain of refusal checks and offers the swap to the
' section-specific handlers. It then either hands the work to _perform_swap_procedure or does the
' exchange inline. The inline path suspends redraw, layout, regrow, device installation and
' circuit add/remove handling through guid tokens, moves the two nodes, and lets _handle_swap
' carry the device groups across from childless clones. It then re-enables everything and reruns
' layout, all inside one undo group opened by BeginUndo and closed by EndUndo.
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraBars
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Common
Imports ElectricalOMCommon.Forms
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MiviTro.Generics

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner



#Region "Swap"

    ''' <summary>
    ''' Reads the pair of nodes stored on Functions._MainForm rather than taking them as arguments,
    ''' so the drag code must have set e_dropnode and e_targetnode before this menu item is clicked.
    ''' Each refusal shows a message box and returns before any undo group or redraw suspension has
    ''' been started.
    ''' </summary>
    Private Sub SwapToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwapToolStripMenuItem.Click
        ' Both nodes must belong to the same TreeView, because the exchange re-inserts each node
        ' into the other's parent collection.
        If Functions._MainForm.e_dropnode.TreeView IsNot Functions._MainForm.e_targetnode.TreeView Then
            MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        Dim _drop_node As ElectricalOMCommon.element
        Dim _target_node As ElectricalOMCommon.element
        Dim _new_pos_drop As Integer
        Dim _new_pos_target As Integer
        Dim _target_parent As TreeNode
        Dim _drop_parent As TreeNode
        Dim _drop_tree_node As TreeNode
        Dim _target_tree_node As TreeNode
        Dim _target_db As db
        Dim _drop_db As db
        Dim flag_do_delete_after_swap As Boolean
        Dim _mi_undo As Integer
        Dim _mi_undo_object As Integer
        Dim _targete_layout_om As LayoutOM
        Dim _drop_layout_om As LayoutOM
        Dim _drop_node_index As UInteger
        Dim target_node_index As UInteger
        Dim _track_all_sector_switchboards As Boolean
        Dim _target_form As main
        Dim _disable_redraw_guid As Guid
        Dim _target_layout_expand As Boolean
        Dim _drop_layout_expand As Boolean
        Dim _target_circuit_om As CircuitOM
        Dim _drop_circuitOM As CircuitOM
        Dim _target_node_parent As TreeNode
        Dim _target_switchboard_om As SwitchBoardOM
        Dim _drop_switchboard_om As SwitchBoardOM
        Dim _target_extension_om As ExtensionBoardOM
        Dim _drop_extension_om As ExtensionBoardOM
        Dim _is_SwitchBoardOM_target As SwitchBoardOM
        Dim _is_SwitchBoardOM_drop As SwitchBoardOM
        Dim _disable_group_left_guid As Guid
        Dim _disable_group_right_guid As Guid
        Dim _disable_circuit_add_remove_left_guid As Guid
        Dim _disable_circuit_add_remove_right_guid As Guid
        Dim _disable_layout_right_guid As Guid
        Dim _disable_layout_left_guid As Guid
        Dim _disable_regrow_right_guid As Guid
        Dim _disable_regrow_left_guid As Guid
        Dim _disable_layout_guid As Guid
        Dim _dgc_left As Object
        Dim _dgc_right As Object
        Dim _has_extension_board As Boolean
        Dim _has_tph As Boolean

        ' _refused_tie_move gets the first chance to refuse the pair; when it returns True,
        ' nothing has been changed yet.
        If _refused_tie_move(Functions._MainForm.e_dropnode, Functions._MainForm.e_targetnode) Then Exit Sub

        'exit if handled
        If _try_section_tap_swap() OrElse _try_section_cross_swap() Then Exit Sub


        'continue with normal swap

        _target_node = Functions._MainForm.e_targetnode
        ' The circuit objects are read from the nodes and their parents before any move, because
        ' the later index lookups and orientation checks need the pre-swap positions.
        _drop_node = Functions._MainForm.e_dropnode

        ' DirectCast raises an exception when ExtendedTag holds something other than a CircuitOM,
        ' so both nodes are expected to carry circuit objects.
        _drop_circuitOM = DirectCast(_drop_node.ExtendedTag, CircuitOM)
        _target_circuit_om = DirectCast(_target_node.ExtendedTag, CircuitOM)


        'determine the parent of the node that is dropped
        _drop_parent = Functions._MainForm.e_dropnode.Parent
        ' The parent's layout object is the container that the disable/enable tokens, index
        ' lookups and relayout calls below all work on.
        _drop_layout_om = DirectCast(_drop_parent.ExtendedTag, LayoutOM)

        'detect parent of node that is dragged on top of
        _target_parent = Functions._MainForm.e_targetnode.Parent
        _targete_layout_om = DirectCast(_target_parent.ExtendedTag, LayoutOM)

        If Not (mainform.e_targetnode Is Nothing) Then

            Dim _te_circuit = DirectCast(mainform.e_targetnode.ExtendedTag, ExposedOM)

            'apply boiler plate

            If Functions._MainForm.e_targetnode.TreeNodeType = TreeNode.EnumTreeNodeType.Spare Or Functions._MainForm.e_targetnode.TreeNodeType = TreeNode.EnumTreeNodeType.NotDefined Then
                'exit if was device node was  target ( swapping in between devices)
                Exit Sub
            End If

#Region "Boiler Plate"

            ' Refuses the swap when either parent is of type db and has both IsInverter and DC
            ' set; the same test is repeated for the drop side below.
            If _target_parent IsNot Nothing AndAlso _target_parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim _test As db = DirectCast(_target_parent, db)
                If _test.IsInverter AndAlso _test.DC Then
                    MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            If _drop_parent IsNot Nothing AndAlso _drop_parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim _test As db = DirectCast(_drop_parent, db)
                If _test.IsInverter AndAlso _test.DC Then
                    MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
            End If

            ' Cleared for the duration of the swap and set back to True after redraw and
            ' recalculation on the completed path.
            flag_do_refresh_panel = False

#End Region

            _target_form = Nothing
            _target_node_parent = Nothing

            If Functions._MainForm.e_dropnode.TreeView IsNot Functions._MainForm.e_targetnode.TreeView Then
                MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


            ' The switchboard objects are taken from Tag, not ExtendedTag, and a coupled
            ' switchboard on either side cannot be swapped.
            _target_switchboard_om = TryCast(_target_node.Tag, SwitchBoardOM)
            _drop_switchboard_om = TryCast(_drop_node.Tag, SwitchBoardOM)

            If _target_switchboard_om IsNot Nothing AndAlso _target_switchboard_om.IsCoupled Then
                MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            If _drop_switchboard_om IsNot Nothing AndAlso _drop_switchboard_om.IsCoupled Then
                MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

            ' When the parents differ, each node ends up under the other's parent layout. A
            ' switchboard being moved must therefore list its new parent layout among its
            ' _available_supplies and must not be _coupled.
            If Not _drop_layout_om Is _targete_layout_om Then

                If _target_switchboard_om IsNot Nothing AndAlso (Array.IndexOf(__schematics_control._ptr_root._available_supplies(_target_switchboard_om), _drop_layout_om) = -1 Or _target_switchboard_om._coupled) Then
                    MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

                If _drop_switchboard_om IsNot Nothing AndAlso (Array.IndexOf(__schematics_control._ptr_root._available_supplies(_drop_switchboard_om), _targete_layout_om) = -1 Or _drop_switchboard_om._coupled) Then
                    MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If

            End If

            ' flag_do_delete_after_swap is only ever given a value by this call within the method,
            ' so it decides whether the inline exchange below runs or _perform_swap_procedure
            ' handles the swap.
            If Not _check_for_special_swap(_drop_node, _target_node, flag_do_delete_after_swap) Then

                MessageBox.Show("Cannot perform swap", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Exit Sub

            End If

            ' first set the expected return of the function to avoid validation errors

            If Not flag_do_delete_after_swap Then

                ' These flags are reset to False once both nodes have been re-inserted, after the
                ' tree move.
                _target_circuit_om.Swapped = True
                _drop_circuitOM.Swapped = True

            End If

            If Not DragDropCheckFucntions() Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            ' The returned id is closed by EndUndo near the end, so the whole swap undoes as one
            ' step.
            _mi_undo = BeginUndo("Swap", True, False)


            If Not _target_form Is Nothing Then

                _target_form.__schematics_control._ptr_root.DisableRedraw()

                _mi_undo_object = _target_form.BeginUndo("Swap", True, False)

            End If

            ' DisableRedraw returns a token that must be passed back to EnableRedraw. The
            ' Disable/Enable pairs below follow the same pattern, each guid matched to the call
            ' that produced it.
            _disable_redraw_guid = __schematics_control._ptr_root.DisableRedraw()

            _target_tree_node = _target_node
            _drop_tree_node = _drop_node

            ' Both circuits default to keeping their orientation, and the orientation checks below
            ' clear this only where the layouts call for it.
            If Not _drop_circuitOM Is Nothing Then _drop_circuitOM.RetainOrientation = True
            If Not _target_circuit_om Is Nothing Then _target_circuit_om.RetainOrientation = True

            If Not flag_do_delete_after_swap Then


                _drop_extension_om = TryCast(_drop_circuitOM, ExtensionBoardOM)

                _target_extension_om = TryCast(_target_circuit_om, ExtensionBoardOM)

                Dim _drop_element As element = DirectCast(_drop_tree_node, element)
                Dim _target_element As element = DirectCast(_target_tree_node, element)

                ' _has_extension_board picks the relayout strategy after the move: Regrow of the
                ' layouts when True, _RunLayout when False.
                If (Not _drop_extension_om Is Nothing AndAlso DirectCast(_drop_circuitOM, LayoutOM)._acting_extension) Or
                        (Not _target_extension_om Is Nothing AndAlso DirectCast(_target_circuit_om, LayoutOM)._acting_extension) Then
                    _has_extension_board = True
                End If


                ' A non-group element whose type has the Auto three-phase setting also forces
                ' regrowth, and _has_tph adds a _check_reset of the affected slots before it.
                If ((Not TypeOf _drop_circuitOM Is GroupOM) AndAlso Not _drop_element.TypeElement Is Nothing AndAlso _drop_element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Auto) Or
                    ((Not TypeOf _target_circuit_om Is GroupOM) AndAlso Not _target_element.TypeElement Is Nothing AndAlso _target_element.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Auto) Then
                    _has_extension_board = True
                    _has_tph = True
                End If


                ' Layout and regrow are suspended on both parent layouts and on the schematic
                ' root, so that nothing recomputes while the nodes are half moved. The matching
                ' Enable calls come after _handle_swap.
                _disable_layout_left_guid = DirectCast(_drop_layout_om, ExposedLayoutOM).DisableLayout()
                _disable_regrow_left_guid = DirectCast(_drop_layout_om, ExposedLayoutOM).DisableRegrow()
                _disable_layout_right_guid = DirectCast(_targete_layout_om, ExposedLayoutOM).DisableLayout()
                _disable_regrow_right_guid = DirectCast(_targete_layout_om, ExposedLayoutOM).DisableRegrow()
                _disable_layout_guid = __schematics_control._ptr_root.DisableLayout()

                _is_SwitchBoardOM_drop = TryCast(_drop_layout_om, SwitchBoardOM)
                ' The layout index is looked up before the nodes leave their parents, and it may
                ' differ from the tree index. _handle_swap and the orientation checks both use
                ' these values.
                _drop_node_index = _drop_parent.ExtendedTag._find_real_index_from_node_index(Functions._MainForm.e_dropnode, _drop_parent)
                _is_SwitchBoardOM_target = TryCast(_targete_layout_om, SwitchBoardOM)
                target_node_index = _target_parent.ExtendedTag._find_real_index_from_node_index(Functions._MainForm.e_targetnode, _target_parent)

                ' The collapsed state of each slot is captured now and restored with
                ' _persist_collapse after the move.
                _drop_layout_expand = CObj(_drop_layout_om).Collapsed(_drop_node_index)
                _target_layout_expand = CObj(_targete_layout_om).Collapsed(target_node_index)

                Dim _drop_circuit_layout_om As LayoutOM = TryCast(_drop_circuitOM, LayoutOM)
                Dim _target_circuit_layout_om As LayoutOM = TryCast(_target_circuit_om, LayoutOM)

                'ORIENTATION CHECK
                If Not _targete_layout_om Is _drop_layout_om Then

                    ' Across different parents both circuits leave manual mode. A circuit whose
                    ' own orientation type matches the orientation of the slot it is leaving stops
                    ' retaining it, so it takes up the orientation of its new slot instead.
                    _drop_circuitOM.IsManualMode = False

                    If Not _drop_circuit_layout_om Is Nothing Then
                        If _drop_layout_om.Orientation(_drop_node_index).GetType = _drop_circuit_layout_om.Orientation.GetType Then
                            _drop_circuitOM.RetainOrientation = False
                        End If
                    End If

                    _target_circuit_om.IsManualMode = False
                    If Not _target_circuit_layout_om Is Nothing Then
                        If _targete_layout_om.Orientation(target_node_index).GetType = _target_circuit_layout_om.Orientation.GetType Then
                            _target_circuit_om.RetainOrientation = False
                        End If
                    End If
                Else
                    ' Within one parent the drop circuit's orientation is compared with the target
                    ' slot it moves into, and the target circuit is checked only when the drop
                    ' circuit is not a LayoutOM. A mismatch resets manual mode and orientation
                    ' retention on both circuits.
                    If Not _drop_circuit_layout_om Is Nothing Then
                        If Not _drop_layout_om.Orientation(target_node_index).GetType = _drop_circuit_layout_om.Orientation.GetType Then
                            _drop_circuitOM.IsManualMode = False
                            _drop_circuitOM.RetainOrientation = False
                            _target_circuit_om.IsManualMode = False
                            _target_circuit_om.RetainOrientation = False
                        End If
                    ElseIf Not _target_circuit_layout_om Is Nothing Then
                        If Not _targete_layout_om.Orientation(_drop_node_index).GetType = _target_circuit_layout_om.Orientation.GetType Then
                            _drop_circuitOM.IsManualMode = False
                            _drop_circuitOM.RetainOrientation = False
                            _target_circuit_om.IsManualMode = False
                            _target_circuit_om.RetainOrientation = False
                        End If
                    End If
                End If

                ' Circuit add/remove handling is only suspended where the parent layout is a
                ' SwitchBoardOM, while device installation is suspended on both parents for the
                ' whole move.
                If Not _is_SwitchBoardOM_drop Is Nothing Then _disable_circuit_add_remove_left_guid = _is_SwitchBoardOM_drop.DisableCircuitAddRemoveHandler()
                _disable_group_left_guid = DirectCast(_drop_layout_om, ExposedGroupOM).DisableInstallDevices()
                If Not _is_SwitchBoardOM_target Is Nothing Then _disable_circuit_add_remove_right_guid = _is_SwitchBoardOM_target.DisableCircuitAddRemoveHandler()
                _disable_group_right_guid = DirectCast(_targete_layout_om, ExposedGroupOM).DisableInstallDevices()

                'clone the objects
                _dgc_left = Functions._MainForm.e_dropnode.ExtendedTag.Group.clone_no_children
                ' Childless clones of both groups are taken before the move and their figures
                ' removed. _handle_swap later transfers the devices from these clones to the moved
                ' nodes.
                _dgc_right = Functions._MainForm.e_targetnode.ExtendedTag.Group.clone_no_children

                _dgc_left.RemoveFigure()
                _dgc_right.RemoveFigure()

                'move node FROM  LEFT TO RIGHT
                _new_pos_drop = _target_node.Index
                ' Each node's new position is the other's current tree index.
                _new_pos_target = _drop_node.Index

                ' The parents are read again from the live nodes, just before the nodes are
                ' detached.
                _target_parent = _target_node.Parent
                _drop_parent = _drop_node.Parent


                'doing the move
                _target_node.RemoveNoDisposal()
                ' RemoveNoDisposal detaches the nodes so that they can be inserted again.
                _drop_node.RemoveNoDisposal()

                ' The lower index is inserted first so that the higher index is still correct. For
                ' example, in a parent [A,B,D,C,E,T,F] with D at 2 and T at 5, removing both
                ' leaves [A,B,C,E,F]. Inserting T at 2 and then D at 5 gives [A,B,T,C,E,D,F].
                ' Inserting D at 5 first would leave it at index 6.
                If _new_pos_target < _new_pos_drop Then
                    _drop_parent.Nodes.Insert(_new_pos_target, _target_node)
                    _target_parent.Nodes.Insert(_new_pos_drop, _drop_node)
                Else
                    _target_parent.Nodes.Insert(_new_pos_drop, _drop_node)
                    _drop_parent.Nodes.Insert(_new_pos_target, _target_node)
                End If

                ' Colours are fixed once per distinct db parent, so a same-parent swap is not
                ' processed twice.
                If TypeOf _target_parent Is db Then EOMFunctions.FixDbColors(_target_parent, False)
                If Not _drop_parent Is _target_parent AndAlso TypeOf _drop_parent Is db Then EOMFunctions.FixDbColors(_drop_parent, False)


                ' Selecting the moved drop node, and scrolling it into view below, keeps the
                ' user's focus on the item they dragged.
                TreeView1.SelectedNode = _drop_node

                ' now set the expected return of the function to avoid validation errors

                _target_circuit_om.Swapped = False
                _drop_circuitOM.Swapped = False
                ' DirectCast requires both parents to be of type db here. _FixDBWays runs on the
                ' drop parent only when it differs from the target parent.
                DirectCast(_target_parent, db)._FixDBWays(False)

                If Not _drop_parent Is _target_parent Then
                    DirectCast(_drop_parent, db)._FixDBWays(False)
                End If

                If Not TreeView1.SelectedNode Is Nothing AndAlso TreeView1.SelectedNode.IsVisible = False Then TreeView1.SelectedNode.EnsureVisible()

                ' True whenever no second form is involved; it is forwarded to _handle_swap as its
                ' last argument.
                _track_all_sector_switchboards = _target_form Is Nothing

                ' Device installation is re-enabled before the phase updates and device transfer,
                ' using the same tokens returned when it was disabled.
                DirectCast(_targete_layout_om, ExposedGroupOM).EnableInstallDevices(_disable_group_right_guid)
                DirectCast(_drop_layout_om, ExposedGroupOM).EnableInstallDevices(_disable_group_left_guid)

                'update the node that moved under the drop switchboard
                If Not _is_SwitchBoardOM_drop Is Nothing Then
                    _is_SwitchBoardOM_drop.EnableCircuitAddRemoveHandler(_disable_circuit_add_remove_left_guid)
                    _target_tree_node.ExtendedTag.ChangeOfPhaseForSwitchboard()
                End If

                'update the node that moved under the target switchboard
                If Not _is_SwitchBoardOM_target Is Nothing Then
                    _is_SwitchBoardOM_target.EnableCircuitAddRemoveHandler(_disable_circuit_add_remove_right_guid)
                    _drop_tree_node.ExtendedTag.ChangeOfPhaseForSwitchboard()
                End If

                ' The original nodes and the moved nodes are the same objects here, and the two
                ' layout indexes are passed in swap order so that each group's devices land in its
                ' new slot.
                _handle_swap(_dgc_left, _dgc_right, Functions._MainForm.e_dropnode, Functions._MainForm.e_targetnode, _drop_node_index, target_node_index, _drop_tree_node, _target_tree_node, _track_all_sector_switchboards)

                ' A slot recorded as collapsed before the move is collapsed again on the node that
                ' now occupies it.
                If _drop_layout_expand Then
                    'reexpand node
                    _persist_collapse(_drop_node)
                End If

                If _target_layout_expand Then
                    'reexpand node
                    _persist_collapse(_target_node)
                End If

                ' Other pages are notified for db parents that are not switchboards, once per
                ' distinct parent.
                If TypeOf _target_parent Is db AndAlso Not DirectCast(_target_parent, db).isSwitchboard Then
                    _target_parent.Tag._notify_other_pages()
                End If
                If (Not _drop_parent Is _target_parent) AndAlso TypeOf _drop_parent Is db AndAlso Not DirectCast(_drop_parent, db).isSwitchboard Then
                    _drop_parent.Tag._notify_other_pages()
                End If

                'enable layout
                __schematics_control._ptr_root.EnableLayout(_disable_layout_guid)

                ' Each layout re-enables regrow and layout with its own tokens; the root layout
                ' was re-enabled just before.
                DirectCast(_drop_layout_om, ExposedLayoutOM).EnableRegrow(_disable_regrow_left_guid)
                DirectCast(_drop_layout_om, ExposedLayoutOM).EnableLayout(_disable_layout_left_guid)
                DirectCast(_targete_layout_om, ExposedLayoutOM).EnableRegrow(_disable_regrow_right_guid)
                DirectCast(_targete_layout_om, ExposedLayoutOM).EnableLayout(_disable_layout_right_guid)

                ' With extension boards or Auto three-phase elements the layouts are regrown, each
                ' distinct layout once. Otherwise _RunLayout recomputes them, and circuits still
                ' in manual mode redraw their conductors.
                If _has_extension_board Then
                    If _has_tph Then
                        ' _check_reset runs on the slot where each circuit now sits, the target
                        ' circuit in the drop layout and the drop circuit in the target layout.
                        _drop_layout_om._check_reset(DirectCast(_drop_layout_om, ExposedGroupOM)._index_of(_target_circuit_om))
                        _targete_layout_om._check_reset(DirectCast(_targete_layout_om, ExposedGroupOM)._index_of(_drop_circuitOM))
                    End If
                    DirectCast(_drop_layout_om, ExposedLayoutOM).Regrow()
                    If Not _drop_layout_om Is _targete_layout_om Then DirectCast(_targete_layout_om, ExposedLayoutOM).Regrow()
                Else
                    _drop_layout_om._RunLayout(True)
                    If Not _drop_layout_om Is _targete_layout_om Then
                        _targete_layout_om._RunLayout(True)
                    End If
                    ' After a cross-parent swap both circuits have already left manual mode, so
                    ' this redraw only applies within a single parent.
                    If _drop_circuitOM.IsManualMode Then _drop_circuitOM.RaiseDrawConductor()
                    If _target_circuit_om.IsManualMode Then _target_circuit_om.RaiseDrawConductor()
                End If

                ' Switchboards fed from a moved layout circuit have their supply order rebuilt to
                ' match its new position.
                If Not _drop_circuit_layout_om Is Nothing Then _drop_circuit_layout_om._reorder_downstream_switchboards_supplies()
                If Not _target_circuit_layout_om Is Nothing Then _target_circuit_layout_om._reorder_downstream_switchboards_supplies()

            Else


                ' This path bypasses all of the inline disabling and tree moves above;
                ' _perform_swap_procedure does the whole exchange.
                _perform_swap_procedure(_drop_node, _target_node, False)


            End If

            ' For each parent layout whose tree node is a db with a kind other than "0" and
            ' numerically below 100, three-phase, with Small3ph set, bridges and breadth are
            ' refreshed after the swap.
            If DirectCast(_drop_layout_om, CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                _drop_db = DirectCast(DirectCast(_drop_layout_om, CircuitOM).TreeNode, db)
                If _drop_db.kind <> "0" Then
                    If CDbl(_drop_db.kind) < 100 Then
                        If _drop_db.type = ElectricalOMCommon.element.EnumType.ThreePhase Then

                            If DirectCast(_drop_db.ExtendedTag, LayoutOM).Small3ph Then
                                _drop_db.ExtendedTag.FixBridges()
                                _drop_db.ExtendedTag.SetBreadth(0, True)
                            End If

                        End If

                    End If
                End If
            End If

            ' The same refresh is applied to the target-side parent layout.
            If DirectCast(_targete_layout_om, CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                _target_db = DirectCast(DirectCast(_targete_layout_om, CircuitOM).TreeNode, db)
                If _target_db.kind <> "0" Then
                    If CDbl(_target_db.kind) < 100 Then
                        If _target_db.type = ElectricalOMCommon.element.EnumType.ThreePhase Then

                            If DirectCast(_target_db.ExtendedTag, LayoutOM).Small3ph Then
                                _target_db.ExtendedTag.FixBridges()
                                _target_db.ExtendedTag.SetBreadth(0, True)
                            End If

                        End If

                    End If
                End If
            End If


            ' Redraw resumes only now, so that the user sees the final arrangement rather than the
            ' intermediate states.
            __schematics_control._ptr_root.EnableRedraw(_disable_redraw_guid, True)

            ' Calculations are refreshed and the save state is updated before the undo group is
            ' closed, so both are part of the recorded step.
            updatecalcs(False)

            is_save()

            flag_do_refresh_panel = True

            EndUndo(_mi_undo)

            ' When a second form is involved, its selection, undo group, calculations and save
            ' state are finalised the same way as this form's.
            If Not _target_form Is Nothing Then

                If Not Functions._MainForm.e_dropnode Is Nothing Then
                    _target_form.TreeView1.SelectedNode = Functions._MainForm.e_dropnode
                Else
                    If Not _target_node_parent Is Nothing Then
                        _target_form.TreeView1.SelectedNode = _target_node_parent
                    End If
                End If

                _target_form.EndUndo(_mi_undo_object)
                _target_form.Select()
                _target_form.updatecalcs(False)
                _target_form.is_save()

            End If

            ' The wait cursor set before the undo group started is cleared here on the completed
            ' path.
            Me.Cursor = Cursors.Default

        End If


    End Sub


    ''' <summary>
    ''' Moves device groups across after a swap. Each moved node's group receives the devices held
    ''' in its clone, given its old and new layout indexes in opposite order for the two sides. The
    ''' last parameter is passed straight through to _transfer_devices.
    ''' </summary>
    Private Sub _handle_swap(ByVal _drop_group_clone As Object, ByVal _target_group_clone As Object, ByVal _original_drop_node As TreeNode, ByVal _original_target_node As TreeNode, _drop_node_index As UInteger, _target_node_index As UInteger, _drop_node As TreeNode, _target_node As TreeNode, ByVal _placeholder As Boolean)
        Dim _source_om = _original_drop_node.ExtendedTag
        Dim _target_om = _original_target_node.ExtendedTag

        Dim _drop_tag = _drop_node.ExtendedTag
        Dim _target_tag = _target_node.ExtendedTag


        ' The drop-side transfer uses the drop clone and moves from the drop index to the target
        ' index.
        _drop_tag.Group._transfer_devices(_drop_group_clone, _drop_node_index, _target_node_index, _drop_tag,
                                          _placeholder, True)


        ' The target-side transfer mirrors the drop side, using the target clone and moving from
        ' the target index to the drop index.
        _target_tag.Group._transfer_devices(_target_group_clone, _target_node_index, _drop_node_index, _target_tag,
                                            _placeholder, True)
    End Sub

#End Region


End Class
