' Changes the phase colour of a distribution board and its descendants, and rebuilds a board after
' a phase change by swapping it for a copy. changeDBPhase walks a snapshot of a board's children,
' recolours elements and nested boards (recursing into the latter), and can insert spare pairs.
' _db_phase_change and the recursive _move_nodes detach children with _transfer_nodes_to_list,
' replace each board with a copy, move the children under it, and carry layer and position across
' with _handle_layers and _handle_layout. Layout, restore, regrow and handler suppression use Guid
' tokens returned by Disable* calls and handed back to the matching Enable* calls.
Imports ElectricalOM.AuxFunctions
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Attributes
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Interfaces
Imports ElectricalOMCommon.Tree.TreeNode
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.UndoRedoSchematicsHandler
Imports ElectricalOMCommon.UndoState
Imports JalnoRix
Imports JalnoRix.v0_2.Forms
Imports PelmeRa.Primitives
Imports Microsoft.Win32
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports System.Runtime.CompilerServices

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner


    ''' <summary>
    ''' Recolours the board's direct children and recurses into nested boards whose colour
    ''' qualifies. _disable_events is only passed down to the recursive call and to ChangePhase on
    ''' nested boards; elements are recoloured with it set to False.
    ''' </summary>
    Private Sub changeDBPhase(ByVal DB As db, ByVal phase As Color, Optional _disable_events As Boolean = False)
        _add_fields_replacement_action(DB)
        Dim _index As UInteger = CType(DB.Parent.Nodes.IndexOf(DB), UInteger)
        Dim exposedLayoutOM As ExposedLayoutOM = CType(DB.ExtendedTag, ExposedLayoutOM)
        Dim old_guid As System.Guid

        ' The layout is held off while children change, and the returned token is handed back to
        ' EnableLayout after the spares are inserted.
        If Not exposedLayoutOM Is Nothing Then
            old_guid = exposedLayoutOM.DisableLayout()
        End If

        ' True only when the target phase is White and the board's type is 1; it gates the spare
        ' insertion below.
        Dim _change_sub_colors As Boolean = phase = Color.White And DB.type = 1

        ' The snapshot fixes which children are visited and how many spare pairs are inserted
        ' later, independent of changes made to DB.Nodes afterwards.
        Dim copied_list As New List(Of ElectricalOMCommon.Tree.TreeNode)

        For Each _sub_item As ElectricalOMCommon.Tree.TreeNode In DB.Nodes
            copied_list.Add(_sub_item)
        Next

        For Each _item_to_update In copied_list
            If _item_to_update.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.checkable Then
                Dim _temp_element As element = CType(_item_to_update, element)
                ' Elements of kind "999" are passed to ChangePhase whatever their current colour,
                ' with different flags from the ordinary case.
                If _temp_element.kind = "999" Then
                    ChangePhase(CType(_item_to_update, element), True, phase, True, False)
                Else
                    Dim _do_change As Boolean = False

                    ' A White element takes any non-White phase, and a coloured element takes a
                    ' different non-White phase. A White target never changes these elements: Red
                    ' to White stays Red, White to Blue changes, and Blue to Blue stays.
                    If _temp_element.Color = Color.White And phase <> Color.White Then
                        _do_change = True
                    ElseIf _temp_element.Color <> phase And _temp_element.Color <> Color.White And phase <> Color.White Then
                        _do_change = True
                    End If

                    If _do_change Then
                        ChangePhase(CType(_item_to_update, element), False, phase, False, False)

                        ' Inside a motor starter the recoloured element's kind is reset ("16" for
                        ' type 1, "0" otherwise), and its Tag handler is told the phase found for
                        ' the node.
                        If DB.IsMotorStarter Then
                            If CType(_item_to_update, element).type = 1 Then
                                CType(_item_to_update, element)._kind = "16"
                            Else
                                CType(_item_to_update, element)._kind = "0"
                            End If
                            If _item_to_update.Tag IsNot Nothing Then
                                Dim _temp = element._find_phase(_item_to_update)
                                _item_to_update.Tag.ChangeOfKindHandler(_temp)
                            End If
                        End If
                    End If
                End If
            ElseIf _item_to_update.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                Dim _temp_db As ElectricalOMCommon.db = CType(_item_to_update, db)

                Dim _do_change As Boolean = False

                ' Same colour rule as for elements, applied to a nested board.
                If _temp_db.Color = Color.White And phase <> Color.White Then
                    _do_change = True
                ElseIf _temp_db.Color <> phase And _temp_db.Color <> Color.White And phase <> Color.White Then
                    _do_change = True
                End If

                If _do_change Then
                    Dim _find_phase As Phase = element._find_phase(_item_to_update)

                    ' The nested board's own children are recoloured first, then the board itself.
                    changeDBPhase(_item_to_update, phase, _disable_events)
                    If _change_sub_colors Then
                        ChangePhase(CType(_item_to_update, element), False, Color.Sienna, False, _disable_events)
                    Else
                        ChangePhase(CType(_item_to_update, element), False, phase, False, _disable_events)
                    End If
                End If
            End If
        Next

        ' Each original child gets a Black and then a Gray spare right after it. With children
        ' [A,B], cont goes 1,2 then 4,5, so the list becomes [A,Black,Gray,B,Black,Gray].
        If Not DB.isSwitchboard Then
            If _change_sub_colors Then
                Dim cont As Integer = 0
                For Each _item In copied_list
                    cont += 1

                    Dim my_spare_5 As New spare
                    my_spare_5.__color = Color.Black
                    my_spare_5.type = 1
                    DB.Nodes.Insert(cont, my_spare_5)
                    cont += 1

                    Dim my_spare_6 As New spare
                    my_spare_6.__color = Color.Gray
                    my_spare_6.type = 1
                    DB.Nodes.Insert(cont, my_spare_6)

                    cont += 1
                Next
            End If
        End If

        If Not exposedLayoutOM Is Nothing Then
            exposedLayoutOM.EnableLayout(old_guid)
        End If

        ' Incomer handlers run after the layout is re-enabled, one for each incomer option the
        ' board uses.
        With DB
            If .useIncomerSC Then .Tag.Source.IncomerSCHandler()      '\\ This doesn't have to be resolved
            If .useIncomerEarth Then .Tag.Source.IncomerEarthHandler() '\\ This doesn't have to be resolved
            If .use_isolating_switch Then .Tag.Source.IncomerIsolatorHandler() '\\ This doesn't have to be resolved
            If .useIncomerSPD Then .Tag.Source.IncomerSPDHandler() '\\ This doesn't have to be resolved
        End With
    End Sub


    Sub _prepare_devices(ByVal _node As element, ByVal _old_node As element)

    End Sub

    ''' <summary>
    ''' The new board takes the ECS matrix of the old board's layout object, so the old ExtendedTag
    ''' must be an ExposedLayoutOM that is also a BaseOM.
    ''' </summary>
    Private Sub _prepare_orientation(_node As db, ByVal _old_node As db)
        Dim _old_out As ExposedLayoutOM = CType(_old_node.ExtendedTag, ExposedLayoutOM)

        _node._ecs_matrix = New Matrix(CType(CType([_old_out], PelmeRa.Primitives.BaseOM).Internal.ECSMatrix, Matrix))
        _node.OrientationAvailable = True
    End Sub


    ''' <summary>
    ''' Contacts are copied between the internal objects of the two circuits, not between the
    ''' CircuitOM wrappers.
    ''' </summary>
    Protected Sub _copy_contacts_from_old_circuit(_new_circuit As CircuitOM, _old_circuit As CircuitOM)
        _new_circuit.Internal._copy_contact_from(_old_circuit.Internal)
    End Sub

    ''' <summary>
    ''' Only a circuit in manual mode carries its position over to the copy; automatic circuits keep
    ''' the position the copy was given.
    ''' </summary>
    Private Sub _handle_layout(_old_db As db, _new_db As db, _parent_circuit As LayoutOM)

        Dim _old_circuit As CircuitOM = CType(_old_db.ExtendedTag, CircuitOM)
        Dim _new_circuit As CircuitOM = CType(_new_db.ExtendedTag, CircuitOM)

        If _old_circuit.IsManualMode Then
            ' The offset is taken before Origin is reassigned. An old origin (10,5) and a new
            ' origin (0,0) give a Displacement of (10,5).
            Dim _move_p As gPoint = _old_circuit.Origin - _new_circuit.Origin
            _new_circuit.IsManualMode = True
            _new_circuit.Origin = New gPoint(CType(_new_db.ExtendedTag.Origin, gPoint))
            _new_circuit.Displacement = _move_p
            _new_circuit.RaiseDrawConductor()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds a board after its change of phase, as _move_nodes rebuilds the boards below it: the
    ''' devices at its old slot in a parent board are cleared, its children are detached, a copy of
    ''' the board takes its slot under _parent, and the children are moved under the copy. The copy
    ''' keeps the old board's orientation, layer and position and comes back in new_board, with undo
    ''' still held off (_activate_for_undo turns it on). The parent's add/remove handler is held off
    ''' only around the removal of the old board.
    ''' </summary>
    Private Sub _db_phase_change(_parent As ElectricalOMCommon.Tree.TreeNode, _board As db, _old_phase As Phase, disable_circuit_add_remove_handler As Boolean, local As Boolean, ByRef new_board As db)
        Dim _parent_layout = _parent.ExtendedTag
        Dim ix As Integer = _parent.Nodes.IndexOf(_board)
        If TypeOf _parent Is db Then
            ' The board's slot in the parent layout gives the internal index and side used to
            ' clear the devices drawn for the old phase.
            Dim __index = _parent_layout._index_of(_board.ExtendedTag)
            _parent_layout.RemoveAllDevices(_parent_layout._internal_index(__index), _old_phase, _parent_layout._side(__index))
        End If

        Dim _old_nodes As New List(Of ElectricalOMCommon.Tree.TreeNode)
        Dim _children As List(Of ElectricalOMCommon.Tree.TreeNode) = Nothing
        Dim _copy As ElectricalOMCommon.Tree.TreeNode = Nothing
        ' A board with ways_factor set multiplies its ways by 3 in the copy, so 2 ways become 6;
        ' otherwise the value is kept.
        Dim _ways_value As UInteger = If(_board.ways_factor, 3UI, 1UI)
        _transfer_nodes_to_list(_board, _children, _old_nodes)
        _copy_switchboard(_board, _copy)
        new_board = CType(_copy, db)
        _prepare_devices(new_board, _board)
        _prepare_orientation(new_board, _board)
        new_board._ways_value = _board._ways_value * _ways_value
        new_board._prevent_undo_active = True

        ' Tree selection events are suppressed during the swap, and the new board is selected once
        ' they are back on.
        TreeView1.SkipTreeSelectEvent = True
        If disable_circuit_add_remove_handler Then _parent_layout._disable_circuit_add_remove_handler = True
        _parent.Nodes.RemoveWithoutDisposing(_board)
        If disable_circuit_add_remove_handler Then _parent_layout._disable_circuit_add_remove_handler = False
        ' Reinserting at the old index keeps the board's place among its siblings.
        _parent.Nodes.Insert(ix, new_board)
        _move_nodes(new_board, _children, _old_nodes, local)
        If _board.IsExpanded() Then new_board.Expand()
        _handle_layers(_board, new_board)
        _handle_layout(_board, new_board, _parent_layout)
        ' The old layout object is disposed only after _handle_layers and _handle_layout have read
        ' its layer and origin.
        _board.ExtendedTag.Dispose()
        TreeView1.SkipTreeSelectEvent = False
        TreeView1.SelectedNode = new_board
    End Sub

    ''' <summary>
    ''' Re-parents the nodes in _list under _to. Boards are replaced by copies that receive their
    ''' own children recursively, and other nodes are moved as they are. Restore, layout, the
    ''' after-layout handler and, for dynamic layouts, regrow are held off on _to's layout until all
    ''' nodes are placed.
    ''' </summary>
    Protected Sub _move_nodes(ByVal _to As ElectricalOMCommon.Tree.TreeNode, _list As List(Of ElectricalOMCommon.Tree.TreeNode), _old_nodes As List(Of ElectricalOMCommon.Tree.TreeNode), local As boolean)
        Dim copied_old_node As db = Nothing
        Dim copied_new_node As db

        Dim _list_of_links As List(Of ElectricalOMCommon.Tree.TreeNode) = Nothing

        Dim _parent_circuit As LayoutOM = _to.ExtendedTag
        Dim _normal_skip As System.Guid = CType(_parent_circuit, ExposedLayoutOM).DisableRestore()
        Dim _disable_layout As System.Guid = CType(_parent_circuit, ExposedLayoutOM).DisableLayout()

        Dim _old_action As System.Guid = CType(_parent_circuit, ExposedLayoutOM).DisableLayoutHandlerAfter

        Dim _m As System.Guid
        If TypeOf (_parent_circuit) Is DynamicOM Then
            _m = CType(_parent_circuit, ExposedLayoutOM).DisableRegrow
        End If

        ' The flag's previous value is kept so that nested calls hand the outer call's setting
        ' back on exit.
        Dim old_latest_move_position As Boolean = SkipRaiseDrawConductor

        SkipRaiseDrawConductor = True
        For Each _item In _list
            copied_old_node = TryCast(_item, db)

            If Not copied_old_node Is Nothing Then
                Dim _ways_value As UInteger = 1

                If copied_old_node.ways_factor Then
                    _ways_value = 3
                End If

                ' Detaches this board's children into _list_of_links and adds nested boards to the
                ' shared _old_nodes list.
                _transfer_nodes_to_list(_item, _list_of_links, _old_nodes)

                _copy_switchboard(_item, copied_new_node)

                _prepare_devices(copied_new_node, copied_old_node)
                _prepare_orientation(copied_new_node, copied_old_node)
                copied_new_node._ways_value = copied_old_node._ways_value * _ways_value
                copied_new_node._prevent_undo_active = True
                ' Copies are appended, so children end up in the same order as in _list.
                _to.Nodes().Add(copied_new_node)

                _move_nodes(copied_new_node, _list_of_links, _old_nodes, local)
                If _item.IsExpanded() Then
                    copied_new_node.Expand()
                End If
                _handle_layers(_item, copied_new_node)
                _handle_layout(CType(_item, db), copied_new_node, _to.ExtendedTag)
                copied_old_node.ExtendedTag.Dispose()
            Else
                _to.Nodes.Add(_item)
            End If
        Next

        SkipRaiseDrawConductor = old_latest_move_position
        CType(_parent_circuit, ExposedLayoutOM).EnableRestore(_normal_skip)
        CType(_parent_circuit, ExposedLayoutOM).EnableLayout(_disable_layout)

        ' Dynamic layouts mark every index for reset and regrow once; other layouts run the layout
        ' in a single pass.
        If TypeOf (_parent_circuit) Is DynamicOM Then
            CType(_parent_circuit, ExposedLayoutOM).EnableRegrow(_m)
            _parent_circuit._add_all_indexes_for_reset()
            CType(_parent_circuit, ExposedLayoutOM).Regrow()
        Else
            _parent_circuit._RunLayout(True)
        End If

        'restaura
        CType(_parent_circuit, ExposedLayoutOM).EnableLayoutHandlerAfter(_old_action)
        CType(_parent_circuit, CircuitOM).NoRegrow = True
    End Sub

    ''' <summary>
    ''' Detaches every child of _from into a newly allocated _list, replacing whatever the caller
    ''' passed. Child boards are also appended to _old_nodes, which accumulates across recursive
    ''' calls. Layout, regrow and, for dynamic layouts, the add/remove handler are held off during
    ''' the removal.
    ''' </summary>
    Protected Sub _transfer_nodes_to_list(ByVal _from As ElectricalOMCommon.Tree.TreeNode, ByRef _list As List(Of ElectricalOMCommon.Tree.TreeNode), _old_nodes As List(Of ElectricalOMCommon.Tree.TreeNode))
        Dim _old_db As db = CType(_from, db)
        Dim _from_circuit As ExposedLayoutOM = CType(_from.ExtendedTag, ExposedLayoutOM)
        Dim _old_layout As Guid = _from_circuit.DisableLayout()
        Dim _old_add_remove_circuit As Object

        Dim _is_dynamic As Boolean = TypeOf (_old_db.ExtendedTag) Is DynamicOM

        If _is_dynamic Then
            _old_add_remove_circuit = _old_db.ExtendedTag.DisableCircuitAddRemoveHandler

        End If

        _list = New List(Of ElectricalOMCommon.Tree.TreeNode)

        Dim _item As Object

        ' The children are copied first because they are removed from _from.Nodes in the next
        ' loop.
        For Each _item In _from.Nodes
            _list.Add(_item)
        Next

        Dim _guid = _from_circuit.DisableRegrow()

        For Each ele As ElectricalOMCommon.Tree.TreeNode In _list
            ' Spares are not prepared for copying; every other child's ExtendedTag is.
            If Not TypeOf (ele) Is spare Then _
                ele.ExtendedTag.PrepareForCopy()
            _from.Nodes.RemoveWithoutDisposing(ele)
            If TypeOf (ele) Is db Then _old_nodes.Add(ele)
        Next

        ' Restored only in the dynamic case, matching the condition under which it was disabled.
        If _is_dynamic Then
            _old_db.ExtendedTag.EnableCircuitAddRemoveHandler(_old_add_remove_circuit)
        End If

        _from_circuit.EnableRegrow(_guid)
        _from_circuit.EnableLayout(_old_layout)
    End Sub


    ''' <summary>
    ''' Acts only when the old layout object has an entry in the root's layer dictionary. The entry
    ''' is recreated for the new layout object, the layer is copied, the conductors are deleted, and
    ''' the new object's origin and displacement are set from the old origin.
    ''' </summary>
    Protected Sub _handle_layers(_old_db As ElectricalOMCommon.Tree.TreeNode, _new_db As ElectricalOMCommon.Tree.TreeNode)
        With __schematics_control._ptr_root
            If ._layers_dictionary.ContainsKey(_old_db.ExtendedTag) Then
                ._recreate_layers_item(_old_db.ExtendedTag, _new_db.ExtendedTag)
                _new_db.ExtendedTag.Layer = _old_db.ExtendedTag.Layer

                _new_db.ExtendedTag.DeleteConductors()

                Dim vct As gPoint = _old_db.ExtendedTag.Origin - _new_db.ExtendedTag.Origin
                _new_db.ExtendedTag.Origin = New gPoint(CType(_old_db.ExtendedTag.Origin, gPoint))
                _new_db.ExtendedTag.Displacement = vct
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sets res to True when this board or any board below it is busbar trunking. res is never set
    ''' back to False, so the caller must initialise it. A match in one child does not stop the loop
    ''' over the remaining children.
    ''' </summary>
    Public Sub HasBusbarDownstream(ByRef res As Boolean, db As db)

        If db.BusBarTrunkingSection OrElse db.BusBarTrunkingSystem Then
            res = True
            Return
        End If


        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If TypeOf (n) Is db Then
                HasBusbarDownstream(res, CType(n, db))
            End If
        Next

    End Sub


End Class
