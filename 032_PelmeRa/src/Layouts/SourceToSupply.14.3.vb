Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable()>
    Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)}) : Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Instance Members"
#Region ":::::::::::::::Abstract Functions"
        ''' <summary>
        ''' _check_undo runs before the label moves.
        ''' </summary>
        Public Sub MoveCoupledDeviceLabelBefore(_u As UInteger, _cursor_pos As gPoint)
            _check_undo()
            Me.Internal._move_coupled_device_label_before(_u, _cursor_pos)
        End Sub

        Public Sub MoveCoupledDeviceLabelAfter(_u As UInteger, _cursor_pos As gPoint)
            _check_undo()
            Me.Internal._move_coupled_device_label_after(_u, _cursor_pos)
        End Sub

#End Region

#Region "Conductors"
        Public Sub _add_conductors_below_left(_box As Box)
            If (Me._previous_switchboard._val IsNot Nothing) Then
                Me._get_active_previous._add_conductors_below(_box)
                Me._get_active_previous._add_conductors_below_left(_box)
            End If
        End Sub

        Public Sub _add_conductors_below_right(_box As Box)
            If (Me._next_switchboard._val IsNot Nothing) Then
                Me._get_active_next._add_conductors_below(_box)
                Me._get_active_next._add_conductors_below_right(_box)
            End If
        End Sub

        Public Overrides Sub _add_conductors_below_internal(_box As Box)
            ' Only the active board of a coupled chain adds conductors. Any other board hands the
            ' work to it.
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = DirectCast(Me.ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If _active IsNot Me Then
                _active._add_conductors_below_internal(_box)
            Else
                Dim _index As Integer = Me.LayoutManagerSupplyIndex
                Dim _conductor
                ' A negative supply index means no supply, and then neither the conductor nor the
                ' neighbours are added.
                If (_index >= 0) Then
                    _conductor = ConductorArray(_index)
                    If (_conductor IsNot Nothing) Then
                        Algo._add_conductor_internal(_conductor, _box)
                    End If
                    ' Each neighbour adds its own conductors and then continues only in the same
                    ' direction, so no board is visited twice.
                    Me._add_conductors_below_left(_box)
                    Me._add_conductors_below_right(_box)
                End If
            End If
        End Sub

#End Region

#Region "Layout"
        Public Shadows Sub _handle_adjustment_dbs(Optional _clean_up As Boolean = False)
            MyBase._handle_adjustment_dbs(_clean_up)
        End Sub

        Protected Overrides Sub _f(circuit As CircuitOM)
            ' The layout handler stays disabled while the circuit is laid out, and the adjustment
            ' runs once afterwards.
            Dim _identifier As Guid = DisableLayoutHandlerAfter()
            LayoutFinalCircuit(circuit, False)
            EnableLayoutHandlerAfter(_identifier)
            If (_is_central) Then
                _handle_adjustment_dbs(True)
            Else
                ' A non-central board updates itself before the central board adjusts, so the
                ' central board sees current geometry.
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub _f(circuit As CircuitOM, index As UInteger)
            Dim _identifier As Guid = DisableLayoutHandlerAfter()
            LayoutFinalCircuit(circuit, index, False)
            EnableLayoutHandlerAfter(_identifier)
            If (_is_central) Then
                MyBase._handle_adjustment_dbs(True)
            Else
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        ''' <summary>
        ''' Only the central board lays circuits out. Any other board passes just the circuit to the
        ''' central board.
        ''' </summary>
        Protected Overrides Sub _d(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            If Not (_is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
            Else
                MyBase._d(circuit)
            End If
        End Sub
        Protected Overrides Sub _d(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            If Not (_is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
            Else
                MyBase._d(circuit, index)
            End If
        End Sub

        ''' <summary>
        ''' Non-central boards update and then have the central board run the whole layout.
        ''' </summary>
        Protected Overrides Sub _l(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout()
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub _l(_final_circuits As Boolean, _side As VDFTypes.FeederSide, Optional _do_clean_up As Boolean = True)
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout()
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If
        End Sub

        Public Overrides Sub AfterModification()
            ' Update runs on every board before the notification is passed on.
            Update()
            If Not (_is_central) Then
                Dim _switchboard As SwitchBoardOM = _obtain_central_switchboard()
                _switchboard.AfterModification()
            Else
                Dim _manager As LayoutOM = LayoutManager
                ' The layout manager is notified only when it sits on the same layer as this
                ' board.
                If (_manager IsNot Nothing AndAlso _manager.Layer Is Layer) Then _manager.AfterModification()
            End If
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._HandleAdjustment()
            Else
                MyBase._HandleAdjustment()
            End If
        End Sub

        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._HandleAdjustmentDistributionCircuits()
            Else
                MyBase._HandleAdjustmentDistributionCircuits()
            End If
        End Sub

        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            ' Nothing is laid out while _no_layout is set.
            If (_no_layout) Then Return
            Dim _identifier As Guid
            ' The identifier is assigned and used only on non-central boards. There the adjustment
            ' waits until the handler is re-enabled, and then the central board runs it.
            If Not (_is_central) Then _identifier = DisableLayoutHandlerAfter()
            MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, False)
            If Not (_is_central) Then
                EnableLayoutHandlerAfter(_identifier)
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub


        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)
            If (_is_central) Then
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            Else
                DirectCast(_obtain_central_switchboard(), ExtendableOM).LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If
        End Sub

        ''' <summary>
        ''' Gets the complete set of circuits on the board
        ''' </summary>
        Public Function _obtain_atoms_extended_from_right() As List(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            _list.AddRange(MyBase._obtain_atoms_extended)
            ' Own circuits come first, followed by everything to the right, which gives
            ' left-to-right order.
            If (Me._next_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = Me._get_active_next
                _list.AddRange(_switchboard._obtain_atoms_extended_from_right)
            End If
            Return _list
        End Function

        Public Function _obtain_atoms_extended_from_left(Optional _downstream As Boolean = True) As List(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            ' With _downstream False, the list holds only the boards to the left.
            If (_downstream) Then _list.AddRange(MyBase._obtain_atoms_extended)
            If (Me._previous_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = Me._get_active_previous
                ' The previous chain is inserted at position 0, so the list stays ordered left to
                ' right.
                _list.InsertRange(0, _switchboard._obtain_atoms_extended_from_left)
            End If
            Return _list
        End Function

        ''' <summary>
        ''' Gets the complete set of circuits on the board
        ''' </summary>
        Protected Overrides Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM)
            Dim _list As List(Of CircuitOM) = _obtain_atoms_extended_from_right()
            ' The final order runs left neighbours, then this board, then right neighbours. For
            ' A-B-C called on B, the list is A's circuits, B's, then C's. Passing False keeps B's
            ' own circuits from being added twice.
            _list.InsertRange(0, _obtain_atoms_extended_from_left(False))
            Return _list
        End Function
#End Region

#Region "Layering"

        ReadOnly Property _next_board() As SwitchBoardOM
            Get
                Return Me._switchboard_next._val
            End Get
        End Property

        ReadOnly Property _previous_board() As SwitchBoardOM
            Get
                Return Me._switchboard_previous._val
            End Get
        End Property


        Public Property _formerly_active_to_left() As Boolean
            Get
                Return Me._formerly_active_left._val
            End Get
            Set(ByVal value As Boolean)
                ' _check_undo runs before the flag changes.
                Me._check_undo()
                Me._formerly_active_left._val = value
            End Set
        End Property

        Public Property _formerly_active_to_right() As Boolean
            Get
                Return Me._formerly_active_right._val
            End Get
            Set(ByVal value As Boolean)
                Me._check_undo()
                Me._formerly_active_right._val = value
            End Set
        End Property

        Public Function _placing_switchboard() As Boolean
            Return Me._placing
        End Function


#End Region

#Region "Retrieval/Coupling"

        ''' <summary>
        ''' Retrieves switchboard from left
        ''' </summary>
        Public Function _retrieve_switchboard_from_left(_diff As UInteger, ByRef _switchboard As SwitchBoardOM)
            ' _diff counts the remaining steps. The chain must contain at least that many boards
            ' in this direction.
            If _diff = 0 Then
                _switchboard = Me._retrieve_active_switchboard
            Else
                _diff -= 1
                Me._get_active_previous._retrieve_switchboard_from_left(_diff, _switchboard)
            End If
        End Function

        ''' <summary>
        ''' Retrieves switchboard from right
        ''' </summary>
        Public Function _retrieve_switchboard_from_right(_diff As UInteger, ByRef _switchboard As SwitchBoardOM)
            If (_diff = 0) Then
                _switchboard = Me._retrieve_active_switchboard
            Else
                _diff -= 1
                Me._get_active_next._retrieve_switchboard_from_right(_diff, _switchboard)
            End If
        End Function

        ''' <summary>
        ''' Retrieves switchboard from the appropriate side
        ''' </summary>
        Protected Sub _retrieve_switchboard_internal(_index As UInteger, ByRef _switchboard As SwitchBoardOM)
            ' The central index is read from this board's own coord at the position equal to the
            ' layout manager's coordinate count. If that read throws, _central_index stays equal
            ' to _index and the board resolves to Me.
            Dim _central_coordinates As IntRef() = Me._coord_from_layout_manager()
            Dim _central As IntRef() = coord
            Dim _central_index As UInteger = _index
            With _central_coordinates
                If (_central_coordinates IsNot Nothing) Then
                    Try
                        _central_index = _central(.Length)._val
                    Catch ex As Exception
                    End Try
                End If
            End With
            If (_index = _central_index) Then
                _switchboard = Me
            ElseIf (_index < _central_index) Then
                Me._retrieve_switchboard_from_left(_central_index - _index, _switchboard)
            Else
                Me._retrieve_switchboard_from_right(_index - _central_index, _switchboard)
            End If
        End Sub

        ''' <summary>
        ''' Retrieves switchboard
        ''' </summary>
        Public Function _retrieve_switchboard(_index As UInteger, ByRef _switchboard As SwitchBoardOM) As Boolean
            ' If the board was never coupled, False is returned and _switchboard is left
            ' untouched.
            If (_coupled = False And _coupled_previously = False) Then Return False
            Me._retrieve_switchboard_internal(_index, _switchboard)
            Return True
        End Function

        Public ReadOnly Property TerminalForPlacement(_supply As LayoutOM) As gPoint
            Get
                ' Update runs first so that the bounding boxes used below are current.
                Me.Internal.Update()
                Dim _box As New Box
                _box.AddBox(Me._source.BoundingBox)
                Me._add_supplies_boxes(_box)
                Dim _terminal As gPoint = Me.Terminal(_supply)
                Dim _source_pivot As gPoint = T1._pivot(_box)
                ' On each axis the result is terminal + pivot - terminal * factor. A factor of 1
                ' snaps that axis to the pivot, and a factor of 0 adds the pivot as an offset. For
                ' example, pivot (10,5), terminal (2,3) and factors (1,0) give (10,8).
                Dim _diff As New gPoint(_source_pivot.x - _terminal.x * T1._plX, _source_pivot.y - _terminal.y * T1._plY)
                Return _terminal + _diff
            End Get
        End Property
#End Region

#Region "Management"
        Public ReadOnly Property LayoutManagerSupplyIndex() As Integer
            Get
                ' Non-central boards always report the central board's value. A negative value
                ' means no supply.
                If Not (_is_central) Then Return _obtain_central_switchboard.LayoutManagerSupplyIndex
                Return Me._layout_manager_supply_index._val
            End Get
        End Property

        Public ReadOnly Property LayoutManagerFromIndex() As Integer
            Get
                If Not (_is_central) Then Return _obtain_central_switchboard.LayoutManagerFromIndex
                Dim _index As Integer = Me._layout_manager_index._val
                ' Negative stored indices are clamped to 0.
                If _index < 0 Then _index = 0
                Return _index
            End Get
        End Property

        Public Function _find_switchboard_from_supply(_supply As LayoutOM, _index As UInteger) As SwitchBoardOM
            Dim _cast_switchboard As SwitchBoardOM = TryCast(_supply, SwitchBoardOM)
            If (_cast_switchboard IsNot Nothing) Then _supply = _cast_switchboard.ActiveSwitchboard
            Dim _group As GroupOM
            Dim _g As SwitchBoardOM
            ' _supplies, _supplies_indices and _switchboards are read as parallel arrays. Both
            ' sides are compared through ActiveSwitchboard, so any board of a coupled chain
            ' matches. If nothing matches, the result is Nothing.
            For _counter As Integer = 0 To Me._supplies.Length - 1
                _group = Me._supplies.Item(_counter)
                _g = TryCast(_group, SwitchBoardOM)
                If (_g IsNot Nothing) Then _group = _g.ActiveSwitchboard
                If _group Is _supply Then
                    ' The length check guards against _supplies_indices being shorter than
                    ' _supplies.
                    If _counter < Me._supplies_indices.Length AndAlso Me._supplies_indices(_counter) = _index Then _
                        Return Me._switchboards.Item(_counter)
                End If
            Next
        End Function

        ''' <summary>
        ''' Disposes a layout manager following a disposal in its side to which the latter retains no reference
        ''' </summary>
        Protected Sub _inactive_supply_disposal_pre_op_internal(_supply As LayoutOM)
            ' Each match goes to _remove_supply_pre_op, and then the scan restarts from the first
            ' entry, so every duplicate of _supply is handled. Exit For stops the loop that was
            ' running over the entries as they stood before.
            For _count As Integer = 0 To Me._supplies.Length - 1
                If Me._supplies.Item(_count) Is _supply Then
                    Me._remove_supply_pre_op(_count)
                    Me._inactive_supply_disposal_pre_op_internal(_supply)
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Disposes a layout manager following a disposal in its side to which the latter retains no reference
        ''' </summary>
        Public Sub _inactive_supply_disposal_pre_op(_supply As LayoutOM)
            ' Supplies are not removed while this board is disposing. The post operation runs
            ' once, after every pre operation.
            If (Me._begun_dispose) Then Return
            Me._check_undo()
            Me._inactive_supply_disposal_pre_op_internal(_supply)
            Me._remove_supply_post_op()
        End Sub

        Public Sub _reset_index_for_supply(_index As UInteger, _supply As LayoutOM)
            Me._check_undo()
            With DirectCast(Me.ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
                ' This writes into the active board's indices at the position of this board in its
                ' _switchboards. If this board is not listed there, entry 0 is overwritten.
                Dim _sought As Integer = ._switchboards.IndexOf(Me)
                If _sought < 0 Then _sought = 0
                ._supplies_indices(_sought) = _index
            End With
        End Sub

        Public Sub _reset_layout_manager_index(_index As UInteger)
            Me._check_undo()
            Me._layout_manager_index._val = _index
            Me._handle_change_of_index_post_op()
        End Sub

        Public Function _number_of_switches_effective_layout() As UInteger
        End Function

        Public Function _distribution_supplies() As UInteger
            ' Only supplies that are RegularCircuit are counted.
            Return Aggregate _supply As CircuitOM In Me.Supplies Where TypeOf _supply Is RegularCircuit Into Count()
        End Function
#End Region

#Region "Coupling"

        ''' <summary>
        ''' Traverses the set of switchboards
        ''' </summary>
        Protected Sub _traverse_switchboards()
            Dim _next As SwitchBoardOM = Me._get_active_next
            If _next Is Nothing Then Return
            ' An open switch ends the traversal here, and the next board is forced onto its own
            ' layout manager. With the switch closed, traversal continues unless the next board is
            ' in the middle of removing this one, which stops the walk from coming back.
            If _switch_open Then
                _next._force_layout_manager_for_coupling()
            Else
                If _next._removing_coupled_switchboard IsNot Me Then _next._traverse_switchboards
            End If
        End Sub

        ''' <summary>
        ''' This is the explicit interface member, and it forwards to the protected traversal.
        ''' </summary>
        Private Sub _Implements_SwitchBoardOM__traverse_switchboards() Implements SwitchBoardOM._traverse_switchboards
            Me._traverse_switchboards()
        End Sub

        ''' <summary>
        ''' States whether the given circuit is eventually supplied from this switchboard
        ''' </summary>
        ''' <param name="_circuit"></param>
        Public Function _eventually_supplied_from_here(_circuit As CircuitOM)
            ' This walks left only. At the leftmost board the result is Nothing.
            Dim _sob As SwitchBoardOM = Me._get_active_previous
            If _sob IsNot Nothing Then
                Return _sob Is _circuit Or _sob._eventually_supplied_from_here(_circuit)
            End If
        End Function

        Protected Sub _prepare_for_layers_transfer()
        End Sub
    
        Public Overrides Sub _remove_as_supply_to_downstream_switchboards()
            MyBase._remove_as_supply_to_downstream_switchboards()
        End Sub
#End Region

#Region "Interaction with Event"

        ''' <summary>
        ''' Gets the set of leveled devices
        ''' </summary>
        Function _leveled_supplies() As List(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            Dim _leveled As LeveledOM
            For _counter As Integer = 0 To Me._supplies.Length - 1
                _leveled = TryCast(Me._supplies.Item(_counter), LeveledOM)
                ' A leveled device counts only if it has at least one level.
                If (_leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0) Then _list.Add(_leveled)
            Next
            Return _list
        End Function

        ''' <summary>
        ''' States whether this switchboard has leveled devices
        ''' </summary>
        Function _has_leveled_supply_internal() As Boolean
            Dim _leveled As LeveledOM
            For _counter As Integer = 0 To Me._supplies.Length - 1
                _leveled = TryCast(Me._supplies.Item(_counter), LeveledOM)
                ' If no supply qualifies, the default result is False.
                If (_leveled IsNot Nothing AndAlso _leveled.NumberOfLevels > 0) Then Return True
            Next
        End Function

        ''' <summary>
        ''' States whether any board to the left has an analogical device
        ''' </summary>
        Function _has_leveled_supply_from_left(Optional _inclusive As Boolean = True) As Boolean
            Dim _sob As SwitchBoardOM = Me._get_active_previous
            Dim _info As Boolean = False
            If _inclusive Then _info = _info Or Me._has_leveled_supply_internal()
            If _sob IsNot Nothing Then _info = _info Or _sob._has_leveled_supply_from_left
            Return _info
        End Function

        ''' <summary>
        ''' States whether any board to the right has a leveled device
        ''' </summary>
        Function _has_leveled_supply_from_right(Optional _inclusive As Boolean = True) As Boolean
            Dim _sob As SwitchBoardOM = Me._get_active_next
            Dim _info As Boolean = False
            If _inclusive Then _info = _info Or Me._has_leveled_supply_internal()
            If _sob IsNot Nothing Then _info = _info Or _sob._has_leveled_supply_from_right
            Return _info
        End Function

        Function _has_leveled_supply() As Boolean
            Dim _info As Boolean = False
            ' The left walk already includes this board, so the right walk excludes it.
            _info = Me._has_leveled_supply_from_left()
            _info = _info Or Me._has_leveled_supply_from_right(False)
            Return _info
        End Function

        Public Overridable Function _downstream_for_layout_management(_circuit As CircuitOM) As Boolean
            ' This is a re-entrancy guard. A nested call on the same board returns False instead
            ' of recursing through the coupled chain again.
            If (Me._going_downstream_for_layout_management = False) Then
                Me._going_downstream_for_layout_management = True
                Dim _group As GroupOM
                For Each _pos As PositionInformation In Me._position_information(False)
                    If _pos._circuit Is _circuit Then
                        _downstream_for_layout_management = True
                    Else
                        _group = TryCast(_pos._circuit, GroupOM)
                        If (_group IsNot Nothing AndAlso _group._downstream(_circuit)) Then _downstream_for_layout_management = True
                        Dim _layout_sob As SwitchBoardOM = TryCast(_pos._circuit, SwitchBoardOM)
                        ' A match also counts when the circuit is any board coupled to a
                        ' switchboard found at one of the positions.
                        If (_layout_sob IsNot Nothing AndAlso _layout_sob.ActiveSwitchboard IsNot Nothing) AndAlso _layout_sob.ActiveSwitchboard._coupled_switchboards_contains(_circuit) Then _downstream_for_layout_management = True
                    End If
                Next
                Me._going_downstream_for_layout_management = False
            End If
        End Function

        Function _downstream_group_not_eligible_for_layout_management(_circuit As CircuitOM) As Boolean
            Dim _next As SwitchBoardOM = Me._get_active_next
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            ' The result combines this board's own check with walks outward on both sides. Each
            ' walk continues only away from this board.
            _downstream_group_not_eligible_for_layout_management = Me._downstream_for_layout_management(_circuit)
            If _next IsNot Nothing Then
                _downstream_group_not_eligible_for_layout_management = _downstream_group_not_eligible_for_layout_management Or _
                    _next._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
            End If
            If _previous IsNot Nothing Then
                _downstream_group_not_eligible_for_layout_management = _downstream_group_not_eligible_for_layout_management Or _
                    _previous._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
            End If
        End Function

        Function _downstream_group_not_eligible_for_layout_management_from_left(_circuit As CircuitOM) As Boolean
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            _downstream_group_not_eligible_for_layout_management_from_left = Me._downstream_for_layout_management(_circuit)
            If _previous IsNot Nothing Then
                _downstream_group_not_eligible_for_layout_management_from_left = _downstream_group_not_eligible_for_layout_management_from_left Or _
                    _previous._downstream_group_not_eligible_for_layout_management_from_left(_circuit)
            End If
        End Function

        Function _downstream_group_not_eligible_for_layout_management_from_right(_circuit As CircuitOM) As Boolean
            Dim _next As SwitchBoardOM = Me._get_active_next
            _downstream_group_not_eligible_for_layout_management_from_right = Me._downstream_for_layout_management(_circuit)
            If _next IsNot Nothing Then
                _downstream_group_not_eligible_for_layout_management_from_right = _downstream_group_not_eligible_for_layout_management_from_right Or _
                    _next._downstream_group_not_eligible_for_layout_management_from_right(_circuit)
            End If
        End Function

        Function _coupled_switchboards_contains(_circuit As CircuitOM)
            Dim _next As SwitchBoardOM = Me._get_active_next
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            ' This checks identity across the whole coupled chain, including this board.
            _coupled_switchboards_contains = _circuit Is Me
            If _previous IsNot Nothing Then _coupled_switchboards_contains = _coupled_switchboards_contains Or _previous._coupled_switchboards_contains_from_left(_circuit)
            If _next IsNot Nothing Then _coupled_switchboards_contains = _coupled_switchboards_contains Or _next._coupled_switchboards_contains_from_right(_circuit)
        End Function

        Function _coupled_switchboards_contains_from_left(_circuit As CircuitOM)
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            _coupled_switchboards_contains_from_left = _circuit Is Me
            If _previous IsNot Nothing Then _coupled_switchboards_contains_from_left = _coupled_switchboards_contains_from_left Or _
                _previous._coupled_switchboards_contains_from_left(_circuit)
        End Function

        Function _coupled_switchboards_contains_from_right(_circuit As CircuitOM)
            Dim _next As SwitchBoardOM = Me._get_active_next
            _coupled_switchboards_contains_from_right = _circuit Is Me
            If _next IsNot Nothing Then _coupled_switchboards_contains_from_right = _coupled_switchboards_contains_from_right Or _
                _next._coupled_switchboards_contains_from_right(_circuit)
        End Function

        Function _coupled_switchboards_not_contained_by(_groups As List(Of GroupOM))

            ' This board itself is not checked, only its neighbours. The result is True if any of
            ' them is missing from _groups.
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            Dim _next As SwitchBoardOM = Me._get_active_next
            Dim _c As Boolean
            If _previous IsNot Nothing Then _c = _c Or _previous._coupled_switchboards_not_contained_by_from_left(_groups)
            If _next IsNot Nothing Then _c = _c Or _next._coupled_switchboards_not_contained_by_from_right(_groups)
            Return _c
        End Function

        Function _coupled_switchboards_not_contained_by_from_left(_groups As List(Of GroupOM))
            Dim _previous As SwitchBoardOM = Me._get_active_previous
            ' This is True when this board is missing from the list.
            Dim _c = Not _groups.Contains(Me)
            If _previous IsNot Nothing Then
                _c = _c Or _previous._coupled_switchboards_not_contained_by_from_left(_groups)
            End If
            Return _c
        End Function

        Function _coupled_switchboards_not_contained_by_from_right(_groups As List(Of GroupOM))
            Dim _next As SwitchBoardOM = Me._get_active_next
            Dim _c = Not _groups.Contains(Me)
            If _next IsNot Nothing Then
                _c = _c Or _next._coupled_switchboards_not_contained_by_from_right(_groups)
            End If
            Return _c
        End Function

        Protected Overrides Sub _handle_conductors_on_separate_pages(_hide_conductor As Boolean)
            ' Orphaned boards are skipped. Conductors are hidden or shown only when the active
            ' supply is on a different layer.
            If (Me.Orphaned) Then Return
            Me._check_undo()
            If (Not Me.ActiveSupply.Layer Is Me.Layer) Then _
                If (_hide_conductor) Then Me.ActiveSupply._hide_conductor_on_separate_page(Me._supplies_indices(Me._active_supply_index._val)) _
                Else Me.ActiveSupply._show_conductor_on_separate_page(Me._supplies_indices(Me._active_supply_index._val))

        End Sub
#End Region

#End Region
    End Class
End Namespace
