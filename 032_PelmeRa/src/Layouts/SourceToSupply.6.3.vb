Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Render
Imports MiviTro.Actions
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports PelmeRa.Algo
Imports PelmeRa.Layout
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Elements

Namespace Layouts

    <Serializable()> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable

        ''' <summary>
        ''' The index is made relative to the supplies by subtracting Atoms.Length. A normal layout
        ''' allows a move while the index is above 0. A reversed one requires index &lt; (count - 1)
        ''' * standard number, e.g. 3 supplies and 3 give index &lt; 6.
        ''' </summary>
        Public Function _can_move_supply_down(_index As Integer) As Boolean
            _index = _index - Atoms.Length
            Dim _top_index As Integer
            Dim _direction_down As Object
            Dim _standard_number As UInt32
            _direction_down = Internal._determine_if_reversed_layout
            _top_index = Supplies.Count
            _standard_number = _number()
            If Not _direction_down Then Return _index > 0
            Return _index < (_top_index - 1) * _standard_number
        End Function
        Public Function _switchboard_already_appears_in_coupling_arrangement(_switchboard As SwitchBoardOM) As Boolean
            Return _switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard)
        End Function
        ''' <summary>
        ''' Counts are read before anything is unlinked or removed, because the loop below changes
        ''' them.
        ''' </summary>
        Public Sub _prepare_to_be_orphaned()
            Dim _switchboard_previous As SwitchBoardOM
            Dim _switchboard_next As SwitchBoardOM
            Dim _layout_manager As LayoutOM
            Dim _standard_number As UInt32
            Dim _supplies_count As Integer = _supplies.Count
            _standard_number = _number()
            Dim _parent_layout_manager As LayoutOM = Group
            _switchboard_previous = _get_active_previous()
            If _switchboard_previous IsNot Nothing Then _switchboard_previous._remove_next_switchboard(True)
            _switchboard_next = _get_active_next()
            If _switchboard_next IsNot Nothing Then _remove_next_switchboard(True)
            _layout_manager = LayoutManager
            ' Conductor drawing is suppressed only while the power supply is installed, then
            ' turned back on.
            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
            InstallPowerSupplyLast(_obtain_root_container(), TreeNode.type, False, False, False)
            ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
            ' For example, 2 supplies with a standard number of 3 close over 6 ways.
            MakeClosed(_supplies_count * _standard_number, False, True)
            ' Each removal shifts the remaining supplies down, so slot 0 is removed once per
            ' original supply.
            For _inner_index = 0 To _supplies_count - 1
                ActiveSwitchboard._RemoveSupply(0)
            Next
            If _layout_manager IsNot Nothing Then
                _layout_manager._RunLayout(True)
            End If
            If _parent_layout_manager IsNot Nothing Then
                Call _parent_layout_manager.Layout(True)
            End If
        End Sub
        ''' <summary>
        ''' Grows the containers only when slot u is past the end or is not free for the supply's
        ''' phase. All four structures get the same size so they stay index-aligned.
        ''' </summary>
        Protected Sub _handle_resizing(supply As CircuitOM, u As UInt32)
            Dim _u As UInt32
            _u = u
            If _u >= _supplies.Length Or Not _supplies._available_index(u, supply.Phase()) Then
                _check_undo()
                If TypeOf _supplies Is WaysContainer(Of CircuitOM) Then
                    Dim _size As Long
                    ' Rounds up to the next multiple of 3 after u, so u = 4 or 5 gives 6, and u =
                    ' 3 also gives 6.
                    _size = u + 3 - (u Mod 3)
                    _resize_supply_container(_size)
                    _resize_supplies_indices(_size)
                    _switchboards._resize(_size)
                    _resize_references(_size)
                Else
                    _resize_supply_container(u + 1)
                    _resize_supplies_indices(u + 1)
                    _switchboards._resize(u + 1)
                    _resize_references(u + 1)
                End If
            End If
        End Sub
        Public Sub _handle_placement(_supply As LayoutOM, u As UInt32)
            _check_undo()
            Call _reset_external_connection(Internal, u, 0, FeederSide.Two)
            If TypeOf _supply Is SingleSourceOM Then
                Internal._place_supply(u, _supply)
            End If
        End Sub
        Protected Sub _set_switchboard_for_supply(supply As CircuitOM, _switchboard As SwitchBoardOM)
            Dim _single_source As SingleSourceOM
            _single_source = TryCast(supply, SingleSourceOM)
            If _single_source IsNot Nothing Then _single_source.switch_board = _switchboard
        End Sub
        ''' <summary>
        ''' Only the caller that gets the token issued here can clear the lock in
        ''' EnableSuppliesDocuments.
        ''' </summary>
        Protected Function DisableSuppliesDocuments() As Guid
            If _disable_supplies_lock Is Nothing Then
                _disable_supplies_lock = Guid.NewGuid()
                Return _disable_supplies_lock
            End If
        End Function
        Protected Sub EnableSuppliesDocuments(_guid As Guid)
            If _disable_supplies_lock IsNot Nothing AndAlso _
            _guid.Equals(_disable_supplies_lock) Then _disable_supplies_lock = Nothing
        End Sub
        Protected Function _create_switchboard() As SourceToSupply(Of SourceType, ContainerType)
            Dim _new_switchboard As SourceToSupply(Of SourceType, ContainerType)
            Dim _obj_layout_manager As LayoutOM
            Dim _added_node As TreeNode
            Dim parent_guid As Guid

            _check_undo()
            _new_switchboard = clone_for_new_supply
            _new_switchboard.IsImediatedCouplingSection = IsImediatedCouplingSection
            _obj_layout_manager = _new_switchboard
            ' The tree node is copied from the first switchboard of the active switchboard, given
            ' a unique id, then linked both ways with the new switchboard.
            _obtain_tree_view().NeedCopyDistributionCircuit(ActiveSwitchboard.Switchboards(0).TreeNode, _added_node)
            ElectricalOMCommon.Functions._apply_unique_id(_added_node)
            _new_switchboard.TreeNode = _added_node
            _added_node.ExtendedTag = _new_switchboard
            ' The document is assigned while the new switchboard holds its own supplies-documents
            ' lock, and the lock is released right after.
            parent_guid = _new_switchboard.DisableSuppliesDocuments()
            _new_switchboard.Document = Document
            _new_switchboard.EnableSuppliesDocuments(parent_guid)
            _new_switchboard.RemoveFigure()
            _new_switchboard.Internal.Deleted = False
            _new_switchboard.Internal.Layer = Layer(False)
            _new_switchboard._point_to_same_objects(Me)
            Return _new_switchboard
        End Function
        Public Sub _create_switchboard_for_supply(supply As CircuitOM, u As UInt32)
            _check_undo()
            Dim _new_switchboard As SourceToSupply(Of SourceType, ContainerType)
            Dim _single_source As SingleSourceOM
            _single_source = TryCast(supply, SingleSourceOM)
            _new_switchboard = _create_switchboard()
            ' When this switchboard is not in its own list, protective device data is taken from
            ' the former active switchboard's tree node.
            If Not _switchboards.Contains(Me) Then
                _new_switchboard._copy_protective_devices_information(_former_active_switchboard._val.TreeNode)
            End If
            _set_switchboard_for_supply(supply, _new_switchboard)
            _switchboards.Q(u, _new_switchboard)
            _new_switchboard._undo_active = True
        End Sub
        Protected Sub _resize_switchboards_side_two(u As UInt32)
            Dim _switchboard As CircuitOM
            For Each _switchboard In _switchboards
                _switchboard.Internal._resize(u, FeederSide.Two)
            Next
        End Sub
        ''' <summary>
        ''' u is an upper bound, so the array ends up u + 1 long before the other switchboards
        ''' mirror it.
        ''' </summary>
        Protected Sub _redim_preserve_supplies_indices(u As UInt32)
            ReDim Preserve _supplies_indices(u)
            _mirror_other_switchboards()
        End Sub
        ''' <summary>
        ''' Only the active switchboard reacts. u is the new count and must be at least 1, since u -
        ''' 1 is computed in UInt32. Passing u - 1 as the upper bound makes the indices array u
        ''' long.
        ''' </summary>
        Public Sub _supply_container_resized_handler(u As UInt32, _container As BasicContainer(Of CircuitOM)) Implements Layout._supply_container_resized_handler
            If _active_switchboard Then
                _redim_preserve_supplies_indices(u - 1)
                _resize_switchboards_side_two(u)
            End If
        End Sub
        ''' <summary>
        ''' Grows only, never shrinks, and u is the required length.
        ''' </summary>
        Protected Sub _resize_supplies_indices(u As UInt32)
            If u - 1 >= _supplies_indices.Length Then
                ReDim Preserve _supplies_indices(u - 1)
            End If
        End Sub
        Public Sub _resize_supply_container(u As UInt32)
            _check_undo()
            _supplies._resize(u)
        End Sub
        ''' <summary>
        ''' Does nothing while copying for undo. Ways containers go back to 3 slots, one per way,
        ''' and others to 1. Afterwards the switchboard list holds only this switchboard, the active
        ''' index is 0 and the board is open.
        ''' </summary>
        Public Sub _clear_supplies_for_copy()
            If Me.CopyingForUndo Then Exit Sub
            _check_undo()
            Internal._remove_all_coupler_devices()
            For Each _supply In _supplies
                Call _supply.Dispose()
            Next
            If TypeOf _supplies Is WaysContainer(Of CircuitOM) OrElse _
            TypeOf _supplies Is WaysContainerPair(Of CircuitOM) Then
                _supplies._resize(3)
                _redim_preserve_supplies_indices(2)
                Call Internal._resize(3, FeederSide.Two)
                Call Internal._remove_all_devices(0, FeederSide.Two)
                Call Internal._remove_all_devices(1, FeederSide.Two)
                Call Internal._remove_all_devices(2, FeederSide.Two)
            Else
                _supplies._resize(1)
                _redim_preserve_supplies_indices(0)
                Call Internal._resize(1, FeederSide.Two)
                Call Internal._remove_all_devices(0, FeederSide.Two)
            End If
            _supplies.Clear()
            _switchboards.Clear()
            _switchboards.Insert(0, Me)
            _active_supply._val = Nothing
            _active_supply_index._val = 0
            _closed._val = False
            DeleteConductors()
            Call Internal._find_and_remove_switch(0)
            NoRegrow = False
        End Sub
        ''' <summary>
        ''' u is the new length, and every slot is left holding a list, never Nothing.
        ''' </summary>
        Protected Sub _resize_references(u As UInt32)
            Dim _index As Int32
            _check_undo()
            ReDim Preserve _references_configurations(u - 1)
            For _index = 0 To u - 1
                If _references_configurations(_index) Is Nothing Then
                    _references_configurations(_index) = New List(Of SwitchesConfigurationItem)
                End If
            Next
        End Sub
        ''' <summary>
        ''' A single-phase board (B, R or Y) drops one slot, and any other drops three, e.g. length
        ''' 6 becomes 3.
        ''' </summary>
        Public Sub _handle_resizing_for_removal()
            Dim _u As Int32
            _check_undo()
            If Phase() = Phase.B_Phase Or _
            Phase() = Phase.R_Phase Or _
            Phase() = Phase.Y_Phase Then
                _u = _supplies.Length - 1
            Else
                _u = _supplies.Length - 3
            End If
            _supplies._resize(_u)
            _resize_references(_u)
            _resize_side_two()
        End Sub
        ''' <summary>
        ''' The active supply cannot be removed until its switch is opened.
        ''' </summary>
        Public Function CanRemoveSupply(u As Int32) As Boolean
            u = u - Atoms.Length
            If u = _active_supply_index._val Then
                MessageBox.Show("Please first deactivate the supply (open the switch)", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If
            Return True
        End Function
        Public Sub RemoveSupplyAdjusted(u As UInt32)
            _check_undo()
            u = u - Atoms.Length
            RemoveSupply(u)
        End Sub
        Protected Sub _reorder_supplies_internal()
        End Sub
        Protected Sub _reorder_supplies_internal(_supply As CircuitOM, _index As UInt32, _old_index As UInt32)
        End Sub
        ''' <summary>
        ''' A three-phase supply also moves the two ways that follow the base index. Connections for
        ''' the phase are then reset at the new index.
        ''' </summary>
        Protected Sub _reconstruct_devices(_copy_graphic As DeviceManager, _index As UInt32, _old_index As UInt32, _single_phase As Boolean)
            If Not _single_phase Then
                Call Internal._copy_devices_at(_copy_graphic, _old_index + 1, _index + 1, FeederSide.Two, FeederSide.Two, _
                                 False, _
                                 False, _
                                 False)
                Call Internal._copy_devices_at(_copy_graphic, _old_index + 2, _index + 2, FeederSide.Two, FeederSide.Two, _
                                 False, _
                                 False, _
                                 False)
            End If
            Call Internal._copy_devices_at(_copy_graphic, _old_index, _index, FeederSide.Two, FeederSide.Two, _
                                 False, _
                                 False, _
                                 False)
            _reset_all_connections_from_phase(_index, Phase, FeederSide.Two)
        End Sub
        ''' <summary>
        ''' The stored entry in _supplies_indices selects the internal way index and side on the
        ''' supply at slot u.
        ''' </summary>
        Public Function _way_from_supply_index(_u As UInt32) As gPoint
            Dim _side As FeederSide
            Dim _item As Object
            Dim _supply As LayoutOM
            Dim _index As UInt32
            _item = _supplies_indices(_u)
            _supply = _supplies(_u)
            _index = _supply._internal_index(_item)
            _side = _supply._side(_item)
            Return _supply.Internal.Way(_index, _side)
        End Function
        ''' <summary>
        ''' Exact type comparison is used, so only Horizontal itself gets the horizontal comparer.
        ''' </summary>
        Protected Function _comparer_from_cumulative() As IComparer(Of UInt32)
            If Cumulative.GetType() Is GetType(Horizontal) Then
                Return New HorizontalComparer(Me)
            End If
            Return New VerticalComparer(Me)
        End Function
        Protected Function _comparer_from_index() As IComparer(Of UInt32)
            Return New SwitchboardFromIndexComparer(Me)
        End Function
        ''' <summary>
        ''' Sorts a copy, so the caller's array keeps its order.
        ''' </summary>
        Protected Function _obtain_standard_sort(_array() As UInt32) As UInt32()
            Dim _result As Object
            _result = _array.Clone
            System.Array.Sort(_result)
            Return _result
        End Function
        ''' <summary>
        ''' Only non-empty slots that are not SingleSourceOM are collected.
        ''' </summary>
        Protected Function _sort_by_supply_terminal() As UInt32()
            Dim _sorted As Boolean
            Dim _supply As CircuitOM
            Dim _index As Int32
            Dim _alltrunking As Boolean
            Dim _list As List(Of UInt32)
            Dim _results() As UInt32
            _sorted = False
            _alltrunking = False
            _list = New List(Of UInt32)
            For _index = 0 To _supplies.Length - 1
                _supply = _supplies(_index)
                If _supply IsNot Nothing And Not TypeOf _supply Is SingleSourceOM Then
                    _list.Add(_index)
                End If
            Next
            _results = _list.ToArray
            Array.Sort(_results, _comparer_from_index())

            Return _results
        End Function
        ''' <summary>
        ''' Items whose _supply_index is -1 keep it. The target slot then takes the snapshot list of
        ''' the source slot.
        ''' </summary>
        Protected Sub _move_references(_references_clone() As List(Of SwitchesConfigurationItem), _from_index As UInt32, _to_index As UInt32)
            For Each _item In _references_configurations(_from_index)
                If _item._supply_index <> -1 Then
                    _item._supply_index = _to_index
                End If
            Next
            _references_configurations(_to_index) = _references_clone(_from_index)
        End Sub
        ''' <summary>
        ''' Both loops read only from the snapshots taken below, because the first loop overwrites
        ''' slots that later iterations still read. For example, result [2, 0] with standard sort
        ''' [0, 2] puts old supply 2 into slot 0 and old supply 0 into slot 2. The active and layout
        ''' supply indices follow their supply.
        ''' </summary>
        Protected Sub _perform_supplies_reordering_internal(_resulting_array() As UInt32, _standard_sort() As UInt32)
            Dim _index_new As UInt32
            Dim _index_old As UInt32
            Dim _index As UInt32
            Dim _switchboard As CircuitOM
            Dim _supply As CircuitOM
            Dim _references_configurations_clone As Object
            Dim _switchboards_clone As BasicContainer(Of CircuitOM)
            Dim _supplies_clone As BasicContainer(Of CircuitOM)
            Dim _supplies_indices_clone As Object
            Dim _active_index_clone As Ptr(Of Int32)
            Dim _layout_index_clone As Ptr(Of Int32)
            Dim _clone As Object
            Dim _is_single_phase As Boolean
            _check_undo()

            _references_configurations_clone = _references_configurations.Clone()
            _switchboards_clone = _switchboards.ShallowCopy()
            _supplies_clone = _supplies.ShallowCopy()
            _supplies_indices_clone = _supplies_indices.Clone()
            _active_index_clone = _active_supply_index._clone()
            _layout_index_clone = _layout_manager_supply_index._clone()
            _is_single_phase = _single_ph()
            _clone = Internal._clone()
            ' Devices on side two are removed before the moves, and the second loop rebuilds them
            ' from the copy of Internal taken just above.
            Call Internal._remove_indexed_devices_from_side(_resulting_array, FeederSide.Two)
            DeleteConductors()

            For _index = 0 To _resulting_array.Length - 1
                _index_new = _standard_sort(_index)
                _index_old = _resulting_array(_index)
                _supply = _supplies_clone(_index_old)
                _switchboard = _switchboards_clone(_index_old)
                Call _supplies.NoQ(_index_new)
                Call _supplies.Q(_index_new, _supply)
                Call _switchboards.NoQ(_index_new)
                Call _switchboards.Q(_index_new, _switchboard)
                _move_references(_references_configurations_clone, _index_old, _index_new)
                _supplies_indices(_index_new) = _supplies_indices_clone(_index_old)
                If _active_index_clone._val = _index_old Then
                    _active_supply_index._val = _index_new
                End If
                If _layout_index_clone._val = _index_old Then
                    _layout_manager_supply_index._val = _index_new
                End If
            Next
            ' Devices are rebuilt only after every supply and switchboard has reached its new
            ' slot.
            For _index = 0 To _resulting_array.Length - 1
                _index_new = _standard_sort(_index)
                _index_old = _resulting_array(_index)
                _reconstruct_devices(_clone, _index_new, _index_old, _is_single_phase)
            Next
        End Sub
        ''' <summary>
        ''' The second array must be at least as long as the first.
        ''' </summary>
        Protected Function _same_order(_array_a As UInt32(), _array_b As UInt32()) As Object
            Dim _index As Int32
            For _index = 0 To _array_a.Length - 1
                If _array_a(_index) <> _array_b(_index) Then
                    Return False
                End If
            Next
            Return True
        End Function
        ''' <summary>
        ''' Supplies are moved only when the order differs, but _replace_supplies always runs.
        ''' </summary>
        Public Sub _perform_supplies_reordering()
            Dim _result_array() As UInt32
            Dim _resulting_array() As UInt32
            _check_undo()
            _result_array = _sort_by_supply_terminal()
            _resulting_array = _obtain_standard_sort(_result_array)
            If Not _same_order(_result_array, _resulting_array) Then
                _perform_supplies_reordering_internal(_result_array, _resulting_array)
            End If
            _replace_supplies(True, False)
        End Sub
        Public Sub _perform_supplies_reordering_and_redraw_conductors()
            _check_undo()
            ' The central switchboard is obtained before the reordering. Manual mode only redraws
            ' conductors, while other modes request a full layout.
            Dim _central_switchboard As SwitchBoardOM = _obtain_central_switchboard()
            _perform_supplies_reordering()
            If IsManualMode() Then
                _central_switchboard.RaiseDrawConductor()
            Else
                _central_switchboard.RaiseNeedLayout()
            End If
        End Sub
        Public Sub _perform_supplies_reordering_for_coupled_arrangement()
            ' The next switchboard is taken before reordering and then handled the same way, along
            ' the chain.
            Dim _next_switchboard As SwitchBoardOM = _get_active_next()
            _perform_supplies_reordering()
            If _next_switchboard IsNot Nothing Then
                _next_switchboard._perform_supplies_reordering_for_coupled_arrangement()
            End If
        End Sub
        Protected Overridable Overloads Sub _remove_supply_pre_op(_u As UInt32)
            _remove_supply(_u)
        End Sub
        Protected Overridable Overloads Sub _remove_supply_post_op()
            Call Regrow()
        End Sub
        ''' <summary>
        ''' u is both the switchboard slot and the supply slot on that switchboard. Any exception is
        ''' ignored and the flag stays as it was.
        ''' </summary>
        Protected Sub _remove_has_occupied_spare_btssection(u As UInt32)
            Dim _supply As CircuitOM
            Try
                _supply = _switchboards(u)
                If TypeOf _supply Is SwitchBoardOM Then
                    Dim _switchboard As SwitchBoardOM
                    _switchboard = _supply
                    If TypeOf _switchboard.Supplies(u) Is BusBarTrunkingSectionOM Then
                        DirectCast(_switchboard.Supplies(u), BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                End If
            Catch ex As Exception
            End Try
        End Sub
    End Class

End Namespace
