Imports MiviTro.Geometry
Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports PelmeRa.Properties
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports System.Collections.Generic
Imports PelmeRa.Coupling
Imports ElectricalOMCommon.Elements
Imports MiviTro.Serialize

Namespace Layouts
    <Serializable()> Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
        ''' <summary>
        ''' Only single sources are taken out of the root container, and only when they appear in
        ''' its list, so repeating the call has no effect.
        ''' </summary>
        Protected Sub _remove_supply_from_root_container(ByVal _supply As CircuitOM)
            If TypeOf _supply Is SingleSourceOM Then
                Dim _root_container As RootContainer = _obtain_root_container()
                Dim _new_manager As Object = _root_container.List
                Dim _index As Object = _new_manager.IndexOf(_supply)
                If Not _index = -1 Then
                    _root_container._RemoveNoLayout(_supply, True)
                End If
            End If
        End Sub
        Protected Sub _delete_conductor_from_supply(ByVal u As UInteger)
            Source.DeleteConductor(u)
        End Sub
        Protected Sub _handle_supply_switchboard(ByVal _supply As CircuitOM, ByVal u As UInteger)
            Dim _el = TryCast(_supply, SwitchBoardOM)
            If _el IsNot Nothing Then
                _el._switchboard_removed_handler(u, Me)
            End If
        End Sub
        ''' <summary>
        ''' Prefers the first supply that is not a SingleSourceOM. Failing that, it takes the first
        ''' SingleSourceOM. With no supplies it returns Nothing and both indices as 0.
        ''' </summary>
        Protected Sub _find_appropriate_layout_manager(ByRef _new_manager As LayoutOM, ByRef _new_from_index As Integer, ByRef _new_supply_index As Integer)
            Dim _first_multi_usage As LayoutOM
            Dim _first_multi_from As UInteger
            Dim _first_multi_supply_index As UInteger
            For i1 As Integer = 0 To _supplies.Length - 1
                _new_manager = _supplies(i1)
                If _new_manager IsNot Nothing Then
                    If TypeOf _new_manager IsNot SingleSourceOM Then
                        _new_from_index = _supplies_indices(i1)
                        _new_supply_index = i1
                        Exit Sub
                    Else
                        If _first_multi_usage Is Nothing Then
                            _first_multi_usage = _new_manager
                            _first_multi_from = _supplies_indices(i1)
                            _first_multi_supply_index = i1
                        End If
                    End If
                End If
            Next
            ' Reached only when every non-empty slot holds a SingleSourceOM, or when all slots are
            ' empty.
            _new_manager = _first_multi_usage
            _new_from_index = CInt(_first_multi_from)
            _new_supply_index = CInt(_first_multi_supply_index)
        End Sub
        ''' <summary>
        ''' Acts only when the supply being removed is the current layout manager. Padding is
        ''' removed with the old supply index before the supply is unregistered.
        ''' </summary>
        Protected Sub _repair_layout_manager(ByVal _supply As LayoutOM)
            Dim _new_manager As LayoutOM
            Dim _new_from_index As Integer
            Dim _new_supply_index As Integer
            If _supply Is _layout_manager._val Then
                _check_undo()
                _remove_conductor_padding(_supply, _layout_manager_supply_index._val)
                _remove_as_layout_manager(_supply, True)
                _find_appropriate_layout_manager(_new_manager, _new_from_index, _new_supply_index)
                If _new_manager IsNot Nothing Then
                    _make_layout_manager(_new_manager, _new_from_index, _new_supply_index)
                    If DirectCast(Me, BaseExtensionBoard(Of SourceType, ContainerType))._acting_extension Then
                        _supply.Regrow()
                    End If
                End If
            End If
        End Sub
        Public Overrides Sub _recreate_db_labels()
            _check_undo()
            Dim _current_supply As CircuitOM
            For i As Integer = 0 To _supplies.Length - 1
                _current_supply = _supplies(i)
                ' Only supplies that are not single sources have their phase connections reset,
                ' and this happens before the base class rebuilds the labels.
                If _current_supply IsNot Nothing And TryCast(_current_supply, SingleSourceOM) Is Nothing Then
                    _reset_connections_from_phase(CUInt(i), _current_supply.Phase, FeederSide.Two)
                End If
            Next
            MyBase._recreate_db_labels()
        End Sub
        Private Sub _layout_manager_padding_adjustment_internal()
            Dim _manager As LayoutOM = _layout_manager._val
            If _manager IsNot Nothing Then
                _manager._padding_adjustment_handler()
            End If
        End Sub

        ''' <summary>
        ''' Indices at or above n move down by one block of _number() slots. With _number() = 3 and
        ''' a removal at u = 3, n is 6 and index 7 becomes 4.
        ''' </summary>
        Protected Sub _correct_index(ByRef _u As UInteger, ByVal _n As UInteger)
            If _u >= _n Then
                _u = _u - _number()
            End If
        End Sub
        Protected Sub _shift_down_indices(ByVal u As UInteger)
            Dim n As UInteger = u + _number()
            If _layout_manager_supply_index._val <> -1 Then
                _correct_index(_layout_manager_supply_index._val, n)
            End If
            If _active_supply_index._val <> -1 Then
                _correct_index(_active_supply_index._val, n)
            End If
        End Sub
        ''' <summary>
        ''' With no active supply, the position of the former active switchboard in _switchboards is
        ''' used instead.
        ''' </summary>
        Protected Function _effective_active_supply_index() As UInteger
            If _active_supply_index._val = -1 Then
                'ie this is not connected on the left hand side
                Return CUInt(_switchboards.IndexOf(_former_active_switchboard._val))
            Else
                Return _active_supply_index._val
            End If
        End Function
        Protected Sub _enforce_supply_requirement()
            _check_undo()
        End Sub

        ''' <summary>
        ''' Each list from u + _number() onward moves down by _number() slots, and an empty list is
        ''' left in its old place. Ascending order is used because each target slot lies below its
        ''' source.
        ''' </summary>
        Protected Sub _shift_down_references(ByVal u As UInteger)
            Dim number As UInteger = Me._number
            Dim _final_u As UInteger = u + number
            If _final_u < Me._references_configurations.Length Then
                For i1 As Integer = CInt(_final_u) To Me._references_configurations.Length - 1
                    For Each _item In Me._references_configurations(i1)
                        If _item._supply_index <> -1 Then
                            ' Only items that already carry a supply index are renumbered.
                            _item._supply_index = i1 - number
                        End If
                    Next
                    _references_configurations(i1 - number) = _references_configurations(i1)
                    _references_configurations(i1) = New List(Of SwitchesConfigurationItem)
                Next
            End If
        End Sub
        ''' <summary>
        ''' Items are first removed from the root container and then the list is cleared. The list
        ''' object stays in place for the shift that follows.
        ''' </summary>
        Protected Sub _remove_references(ByVal u As UInteger)
            _check_undo()
            If (Me._references_configurations IsNot Nothing AndAlso Me._references_configurations.Length > 0 AndAlso Me._references_configurations(u) IsNot Nothing) Then
                Dim _root_container As RootContainer = Me._obtain_root_container
                Dim _list As List(Of SwitchesConfigurationItem) = Me._references_configurations(u)
                For Each _item As SwitchesConfigurationItem In _list
                    _root_container._remove_switches_item(_item)
                Next
                Me._references_configurations(u).Clear()
            End If

        End Sub
        ''' <summary>
        ''' Removal runs in a fixed order. Side and internal index are read before any index shifts,
        ''' padding is removed while _supplies_indices(u) still names the removed slot, and
        ''' references are cleared before later slots are shifted onto them.
        ''' </summary>
        Protected Overridable Sub _remove_supply(ByVal u As UInteger)
            If Not _begun_dispose Then
                _check_undo()
                _enforce_supply_requirement()
                Dim _supply As CircuitOM = _supplies(u)
                Dim _layout_supply As LayoutOM = _supply
                Dim _internal_index As Object = _supplies_indices(u)
                Dim _side As FeederSide = _layout_supply._side(_internal_index)
                Dim _left_internal_index As UInteger = _layout_supply._internal_index(_internal_index)
                Dim _count As Integer = _supplies.Count - 1
                ' True when _supplies.Count - 1 equals 1 and a supply is active. In that case the
                ' switch at the active index is removed before any other state changes.
                Dim _second_product As Boolean = _count = 1 And _active_supply_index._val <> -1
                If _second_product Then
                    Internal._find_and_remove_switch(_active_supply_index._val)
                End If

                _make_supply_nodes_unoccupied(u)
                _remove_conductor_padding(_supply, _supplies_indices(u))
                _delete_conductor_from_supply(u)
                _remove_to_supply_sbs(_supply, _internal_index)
                _shift_down_indices(u)
                _supplies.RemoveAt(u)
                _switchboards.RemoveAt(u)
                _supplies._shift_down(u, False)
                _switchboards._shift_down(u, False)
                _shift_down_supplies_indices(u)
                _shift_devices(u, FeederSide.Two)
                _shift_conductors(u)
                _remove_references(u)

                ' This runs after _remove_references, so the cleared list at u is overwritten by
                ' the next slot's list.
                _shift_down_references(u)
                ' This runs after _supplies has been shifted, so a replacement layout manager is
                ' picked only from the remaining supplies.
                _repair_layout_manager(_supply)
                _handle_resizing_for_removal()
                _resize_by_phase(CType(_switchboards, BasicContainer(Of CircuitOM)), Phase)
                _remove_supply_to_group(_supply)

                If TypeOf _supply Is SingleSourceOM Then
                    _obtain_root_container()._RemoveNoLayout(_supply, True)
                Else
                    If Not _layout_supply.BegunDispose Then

                        If TypeOf _supply IsNot SwitchBoardOM Then
                            ' Any exception from removing devices or regrowing is discarded, so
                            ' the padding adjustment below still runs.
                            Try
                                With _layout_supply
                                    .RemoveAllDevices(_left_internal_index, Phase, _side)
                                    If .CompactedMode Then
                                        .Regrow()
                                    End If

                                End With
                            Catch ex As Exception
                            End Try
                        Else
                            _handle_supply_switchboard(_supply, _internal_index)
                        End If
                    End If
                End If
                _layout_manager_padding_adjustment_internal()
            End If
        End Sub
        Private Sub _SwitchBoardOM_remove_supply(ByVal u As UInteger) Implements SwitchBoardOM._remove_supply
            _remove_supply(u)
        End Sub

        ''' <summary>
        ''' Walks the chain of next switchboards to the right, stopping at the first matching
        ''' ActiveSwitchboard or at the end of the chain.
        ''' </summary>
        Public Function _switchboard_already_appears_in_coupling_arrangement_from_right(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._switchboard_already_appears_in_coupling_arrangement_from_right
            If _switchboard.ActiveSwitchboard Is ActiveSwitchboard Then Return True
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                Return _next._switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
            End If
            Return False
        End Function

        ''' <summary>
        ''' The index arrives in overall numbering, so Atoms.Length is subtracted to make it
        ''' supply-relative. Up passes the negated reversed flag and down passes the flag itself, so
        ''' in a reversed layout the two directions swap.
        ''' </summary>
        Public Sub _move_supply_up(ByVal _index As Integer)
            _check_undo()
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout = Internal._determine_if_reversed_layout
            Dim _assign_information As New SuppliesOrderingInformation(Me, _index, Not _determine_if_reversed_layout)
            _perform_supplies_reordering_internal(_assign_information._from_order, _assign_information._to_order) 'shift the element
            _replace_supplies(True, False)
            RaiseDrawConductor()
        End Sub
        Public Sub _move_supply_down(ByVal _index As Integer)
            _check_undo()
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout = Internal._determine_if_reversed_layout
            Dim _assign_information As New SuppliesOrderingInformation(Me, _index, _determine_if_reversed_layout)
            _perform_supplies_reordering_internal(_assign_information._from_order, _assign_information._to_order) 'shift the element
            _replace_supplies(True, False)
            RaiseDrawConductor()
        End Sub

        ''' <summary>
        ''' In a normal layout the index must lie below the start of the last slot. With Count = 3
        ''' and _n = 3 that means index &lt; 6. In a reversed layout it must lie above 0.
        ''' </summary>
        Public Function _can_move_supply_up(ByVal _index As Integer) As Boolean
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout As Object = Internal._determine_if_reversed_layout
            Dim _count = Supplies.Count
            Dim _n As UInteger = _number()
            If Not _determine_if_reversed_layout Then
                Return (_index < (_count - 1) * _n)
            Else
                Return _index > 0
            End If
        End Function
        Public Function _can_move_supply_down(ByVal _index As Integer) As Boolean
            _index = _index - Atoms.Length
            Dim _determine_if_reversed_layout As Object = Internal._determine_if_reversed_layout
            Dim _count = Supplies.Count
            Dim _n As UInteger = _number()
            If Not _determine_if_reversed_layout Then
                Return (_index > 0)
            Else
                Return _index < (_count - 1) * _n
            End If
        End Function

        Public Function _switchboard_already_appears_in_coupling_arrangement(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._switchboard_already_appears_in_coupling_arrangement
            Return _switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
        End Function
        ''' <summary>
        ''' Count, slot size, group and layout manager are captured before InstallPowerSupplyLast
        ''' can change them.
        ''' </summary>
        Public Sub _prepare_to_be_orphaned()
            Dim _count = _supplies.Count
            Dim _n As UInteger = _number()
            Dim _manager As LayoutOM = Group
            Dim _active_previous As SwitchBoardOM = _get_active_previous()
            If _active_previous IsNot Nothing Then
                _active_previous._remove_next_switchboard(True)
            End If
            Dim _active_next As SwitchBoardOM = _get_active_next()
            If _active_next IsNot Nothing Then
                _remove_next_switchboard(True)
            End If

            Dim _layout_mgr As LayoutOM = LayoutManager
            SkipRaiseDrawConductor = True
            ' Conductor redraws are suppressed only while the power supply is installed.
            InstallPowerSupplyLast(Me._obtain_root_container, TreeNode.type, False, False, False)
            SkipRaiseDrawConductor = False

            'the code below will fixup the supplies
            MakeClosed(_count * _n, False, True)
            For i As Integer = 0 To _count - 1
                ' Each removal shifts the next supply into slot 0, so slot 0 is removed _count
                ' times.
                Me.ActiveSwitchboard._RemoveSupply(0)
            Next
            If _layout_mgr IsNot Nothing Then
                _layout_mgr._RunLayout(True)
            End If
            If _manager Is Nothing = False Then
                _manager.Layout(True)
            End If

        End Sub
        ''' <summary>
        ''' Grows the containers when slot u is out of range or not available for the supply's
        ''' phase. All four arrays are resized together so their lengths stay aligned.
        ''' </summary>
        Protected Sub _handle_resizing(ByVal supply As CircuitOM, ByVal u As UInteger)
            If Not (u < _supplies.Length And _supplies._available_index(u, supply.Phase)) Then
                _check_undo()
                If TypeOf _supplies Is WaysContainer(Of CircuitOM) Then
                    ' Rounds up to the next multiple of 3 that is strictly above u. For u = 3, 4
                    ' or 5 this gives 6, so slot u always fits.
                    Dim _upper_final As Long = u + 3 - u Mod 3
                    _resize_supply_container(CUInt(_upper_final))
                    _resize_supplies_indices(CUInt(_upper_final))
                    _switchboards._resize(CUInt(_upper_final))
                    _resize_references(CUInt(_upper_final))
                Else
                    _resize_supply_container(u + 1)
                    _resize_supplies_indices(u + 1)
                    _switchboards._resize(u + 1)
                    _resize_references(u + 1)
                End If
            End If
        End Sub
        Public Sub _handle_placement(ByVal _supply As LayoutOM, ByVal u As UInteger)
            _check_undo()
            _reset_external_connection(Internal, u, 0, FeederSide.Two)
            If TypeOf _supply Is SingleSourceOM Then
                Internal._place_supply(u, _supply)
            End If
        End Sub
        Protected Sub _set_switchboard_for_supply(ByVal supply As CircuitOM, ByVal _switchboard As SwitchBoardOM)
            Dim _single_source As SingleSourceOM = TryCast(supply, SingleSourceOM)
            If _single_source IsNot Nothing Then
                _single_source.switch_board = _switchboard
            End If
        End Sub
        ''' <summary>
        ''' Hands out a new token only when no lock is held.
        ''' </summary>
        Protected Function DisableSuppliesDocuments() As Guid
            If _disable_supplies_lock Is Nothing Then
                _disable_supplies_lock = Guid.NewGuid()
                Return _disable_supplies_lock
            Else
            End If

        End Function
        ''' <summary>
        ''' Only the token that took the lock can release it. Any other Guid leaves the lock in
        ''' place.
        ''' </summary>
        Protected Sub EnableSuppliesDocuments(ByVal _guid As Guid)
            If _disable_supplies_lock IsNot Nothing Then
                If _guid.Equals(_disable_supplies_lock) Then
                    _disable_supplies_lock = Nothing
                End If
            End If
        End Sub

        Protected Function _create_switchboard() As SourceToSupply(Of SourceType, ContainerType)
            _check_undo()
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType) = clone_for_new_supply()
            Dim _base As LayoutOM = _switchboard
            Dim _node As TreeNode
            ' The tree node is copied from the active set's first switchboard when one exists, and
            ' otherwise from this board's own node.
            If ActiveSwitchboard IsNot Nothing AndAlso ActiveSwitchboard.Switchboards.Length > 0 AndAlso ActiveSwitchboard.Switchboards(0) IsNot Nothing Then
                _obtain_tree_view().NeedCopyDistributionCircuit(ActiveSwitchboard.Switchboards(0).TreeNode, _node)
            Else
                _obtain_tree_view().NeedCopyDistributionCircuit(TreeNode, _node)
            End If
            _apply_unique_id(_node)
            _switchboard.TreeNode = _node
            _node.ExtendedTag = _switchboard
            Dim _guid As Guid = _switchboard.DisableSuppliesDocuments
            _switchboard.Document = Document
            _switchboard.EnableSuppliesDocuments(_guid)
            _switchboard.RemoveFigure()
            _switchboard.Internal.Deleted = False
            _switchboard.Internal.Layer = Layer(False)
            _switchboard._point_to_same_objects(Me)
            Return _switchboard
        End Function

        Public Sub _create_switchboard_for_supply(ByVal supply As CircuitOM, ByVal u As UInteger)
            _check_undo()
            Dim _single_source As SingleSourceOM = TryCast(supply, SingleSourceOM)
            Dim _switchboard As SourceToSupply(Of SourceType, ContainerType) = _create_switchboard()
            ' When this board is not in its own _switchboards list, protective device information
            ' is taken from the former active switchboard's node.
            If Not _switchboards.Contains(Me) Then
                _switchboard._copy_protective_devices_information(Me._former_active_switchboard._val.TreeNode)
            End If
            _set_switchboard_for_supply(supply, _switchboard)
            _switchboards.Q(u, _switchboard)
            _switchboard._undo_active = True
        End Sub
        Protected Sub _resize_switchboards_side_two(ByVal u As UInteger)
            For Each _board As CircuitOM In _switchboards
                _board.Internal._resize(u, FeederSide.Two)
            Next
        End Sub
        ''' <summary>
        ''' ReDim takes an upper bound, so the array ends up with length u + 1.
        ''' </summary>
        Protected Sub _redim_preserve_supplies_indices(ByVal u As UInteger)
            ReDim Preserve _supplies_indices(u)
            _mirror_other_switchboards()
        End Sub
        Public Sub _supply_container_resized_handler(ByVal u As UInteger, ByVal _container As BasicContainer(Of CircuitOM)) Implements SwitchBoardOM._supply_container_resized_handler
            If _active_switchboard Then
                ' Passes u - 1 so that the indices array ends up with length u, matching the
                ' container.
                _redim_preserve_supplies_indices(u - 1)
                _resize_switchboards_side_two(u)
            End If
        End Sub

        ''' <summary>
        ''' Only grows the array and never shrinks it. The upper bound u - 1 gives length u.
        ''' </summary>
        Protected Sub _resize_supplies_indices(ByVal u As UInteger)
            If u - 1 >= _supplies_indices.Length Then
                ReDim Preserve _supplies_indices(u - 1)
            End If
        End Sub
        Public Sub _resize_supply_container(ByVal u As UInteger)
            _check_undo()
            _supplies._resize(u)
        End Sub
        ''' <summary>
        ''' Skipped entirely while copying for undo. Ways containers are reset to 3 slots and all
        ''' others to 1. Afterwards this board is its only switchboard and the active index is 0.
        ''' </summary>
        Public Sub _clear_supplies_for_copy()
            If CopyingForUndo Then Exit Sub
            _check_undo()
            Internal._remove_all_coupler_devices()
            For Each _supply In _supplies
                _supply.Dispose()
            Next
            If TypeOf _supplies Is WaysContainer(Of CircuitOM) Or
                TypeOf _supplies Is WaysContainerPair(Of CircuitOM) Then
                _supplies._resize(3)
                _redim_preserve_supplies_indices(2)

                Internal._resize(3, FeederSide.Two)
                Internal._remove_all_devices(0, FeederSide.Two)
                Internal._remove_all_devices(1, FeederSide.Two)
                Internal._remove_all_devices(2, FeederSide.Two)
            Else
                _supplies._resize(1)
                _redim_preserve_supplies_indices(0)
                Internal._resize(1, FeederSide.Two)
                Internal._remove_all_devices(0, FeederSide.Two)
            End If
            _supplies.Clear()
            _switchboards.Clear()
            _switchboards.Insert(0, Me)
            _active_supply._val = Nothing
            _active_supply_index._val = 0
            _closed._val = False
            DeleteConductors()

            Internal._find_and_remove_switch(0)

            NoRegrow = False
        End Sub
        Protected Sub _resize_references(ByVal u As UInteger)
            _check_undo()
            ' Sets the length to u. New entries get empty lists and existing ones are kept.
            ReDim Preserve _references_configurations(u - 1)
            For i1 As Integer = 0 To u - 1
                If _references_configurations(i1) Is Nothing Then
                    _references_configurations(i1) = New List(Of SwitchesConfigurationItem)
                End If
            Next
        End Sub

        Public Sub _handle_resizing_for_removal()
            _check_undo()
            Dim _upper_final As Integer
            ' A single-phase board drops one slot and any other drops three. For example, a length
            ' of 6 becomes 3 for a three-phase board.
            If Me.Phase = Global.ElectricalOMCommon.Elements.Phase.A Or Me.Phase = Global.ElectricalOMCommon.Elements.Phase.B Or Me.Phase = Global.ElectricalOMCommon.Elements.Phase.C Then
                _upper_final = _supplies.Length - 1
            Else
                _upper_final = _supplies.Length - 3
            End If
            _supplies._resize(_upper_final)
            _resize_references(_upper_final)
            _resize_side_two()
        End Sub
        ''' <summary>
        ''' The index is made supply-relative before comparing. The active supply cannot be removed
        ''' until its switch is opened.
        ''' </summary>
        Public Function CanRemoveSupply(ByVal u As Integer) As Boolean
            u = u - Atoms.Length

            If u = _active_supply_index._val Then
                MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        End Function
        Public Sub RemoveSupplyAdjusted(ByVal u As UInteger)
            _check_undo()
            u -= Atoms.Length
            RemoveSupply(u)

        End Sub

        Protected Sub _reorder_supplies_internal()
        End Sub
        Protected Sub _reorder_supplies_internal(ByVal _supply As CircuitOM, ByVal _index As UInteger, ByVal _old_index As UInteger)
        End Sub
    End Class

End Namespace
