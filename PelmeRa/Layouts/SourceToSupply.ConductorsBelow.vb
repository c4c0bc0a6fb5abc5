' Manages one board in a chain of switchboards linked to a previous board on the left and a next
' board on the right. Conductor collection starts at the active board, adds that board's supply
' conductor, then walks outward in both directions into one shared box. Layout requests are
' carried out only on the central board; any other board calls Update on itself and hands the
' request to the central board. Circuit lists and board lookups recurse along the chain one
' neighbour at a time. Label moves and the two flag setters call _check_undo before they change
' anything.
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)}) : Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Instance Members"
#Region ":::::::::::::::Abstract Functions"
        ''' <summary>
        ''' _check_undo runs before the Internal call, so it sees the state from before the label
        ''' moves.
        ''' </summary>
        Public Sub MoveCoupledDeviceLabelBefore(_u As UInteger, _cursor_pos As gPoint) Implements Primitives.SwitchBoardOM.MoveCoupledDeviceLabelBefore
            _check_undo()
            Me.Internal._move_coupled_device_label_before(_u, _cursor_pos)
        End Sub

        Public Sub MoveCoupledDeviceLabelAfter(_u As UInteger, _cursor_pos As gPoint) Implements Primitives.SwitchBoardOM.MoveCoupledDeviceLabelAfter
            _check_undo()
            Me.Internal._move_coupled_device_label_after(_u, _cursor_pos)
        End Sub

#End Region

#Region "Conductors"
        ''' <summary>
        ''' Each step adds the previous board's conductors and then recurses into that board's own
        ''' left side. Every board to the left therefore adds to the same box, and the walk stops at
        ''' the first board whose _previous_switchboard._val is Nothing.
        ''' </summary>
        Public Sub _add_conductors_below_left(_box As Box) Implements Primitives.SwitchBoardOM._add_conductors_below_left
            If (Me._previous_switchboard._val IsNot Nothing) Then
                Me._get_active_previous._add_conductors_below(_box)
                Me._get_active_previous._add_conductors_below_left(_box)
            End If
        End Sub

        ''' <summary>
        ''' Mirrors the left walk, following _next_switchboard until it reaches a board with no next
        ''' board.
        ''' </summary>
        Public Sub _add_conductors_below_right(_box As Box) Implements Primitives.SwitchBoardOM._add_conductors_below_right
            If (Me._next_switchboard._val IsNot Nothing) Then
                Me._get_active_next._add_conductors_below(_box)
                Me._get_active_next._add_conductors_below_right(_box)
            End If
        End Sub

        Public Overrides Sub _add_conductors_below_internal(_box As Box) Implements Primitives.LayoutOM._add_conductors_below_internal
            ' ActiveSwitchboard must have this same generic SourceToSupply type, otherwise
            ' DirectCast throws; a non-active board forwards the whole call, so only the active
            ' board collects.
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = DirectCast(Me.ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If _active IsNot Me Then
                _active._add_conductors_below_internal(_box)
            Else
                Dim _index As Integer = Me.LayoutManagerSupplyIndex
                Dim _conductor
                ' A negative LayoutManagerSupplyIndex adds nothing at all, not even the
                ' neighbours. A Nothing entry in ConductorArray skips only this board's own
                ' conductor, and both sides are still walked.
                If (_index >= 0) Then
                    _conductor = ConductorArray(_index)
                    If (_conductor IsNot Nothing) Then
                        Algo._add_conductor_internal(_conductor, _box)
                    End If
                    Me._add_conductors_below_left(_box)
                    Me._add_conductors_below_right(_box)
                End If
            End If
        End Sub

#End Region

#Region "Layout"
        ''' <summary>
        ''' Only forwards to the base implementation so that the interface member maps onto it.
        ''' </summary>
        Public Shadows Sub _handle_adjustment_dbs(Optional _clean_up As Boolean = False) Implements Primitives.SwitchBoardOM._handle_adjustment_dbs
            MyBase._handle_adjustment_dbs(_clean_up)
        End Sub

        Protected Overrides Sub _f(circuit As CircuitOM)
            ' The identifier returned by DisableLayoutHandlerAfter must be passed back to
            ' EnableLayoutHandlerAfter, so the after-layout handler stays off only while
            ' LayoutFinalCircuit runs.
            Dim _identifier As Guid = DisableLayoutHandlerAfter()
            LayoutFinalCircuit(circuit, False)
            EnableLayoutHandlerAfter(_identifier)
            ' The central board adjusts itself with clean-up on. Any other board refreshes itself
            ' with Update first and then asks the central board to adjust.
            If (_is_central) Then
                _handle_adjustment_dbs(True)
            Else
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub _f(circuit As CircuitOM, index As UInteger)
            Dim _identifier As Guid = DisableLayoutHandlerAfter()
            LayoutFinalCircuit(circuit, index, False)
            EnableLayoutHandlerAfter(_identifier)
            If (_is_central) Then
                ' Calls the base directly, but the shadowing member above only forwards to the
                ' base, so this matches the overload without an index.
                MyBase._handle_adjustment_dbs(True)
            Else
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub _d(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            ' A non-central board passes only the circuit to _SendForLayout on the central board.
            If Not (_is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
            Else
                MyBase._d(circuit)
            End If
        End Sub
        Protected Overrides Sub _d(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            ' In the non-central branch, index is not sent on; the central board receives the
            ' circuit alone.
            If Not (_is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
            Else
                MyBase._d(circuit, index)
            End If
        End Sub

        Protected Overrides Sub _l(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            ' In the non-central branch, _final_circuits and _do_clean_up are not used; the
            ' central board runs its full layout instead.
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout()
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If
        End Sub

        Protected Overrides Sub _l(_final_circuits As Boolean, _side As VDFTypes.FeederSide, Optional _do_clean_up As Boolean = True)
            ' _side is never read, so this behaves exactly like the overload without a side.
            If Not (_is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout()
            Else
                MyBase._l(_final_circuits, _do_clean_up)
            End If
        End Sub


        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)
            If (_is_central) Then
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            Else
                ' The central board is cast to ExtendableOM to reach this method, so it must
                ' implement that interface.
                DirectCast(_obtain_central_switchboard(), ExtendableOM).LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
            End If
        End Sub

        ''' <summary>
        ''' Gets the complete set of circuits on the board
        ''' </summary>
        Public Function _obtain_atoms_extended_from_right() As List(Of CircuitOM) Implements Primitives.SwitchBoardOM._obtain_atoms_extended_from_right
            Dim _list As New List(Of CircuitOM)
            ' This board's circuits come first and the right neighbour's recursive list is
            ' appended after them. Starting from A in the chain A-B-C gives A, B, C.
            _list.AddRange(MyBase._obtain_atoms_extended)
            If (Me._next_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = Me._get_active_next
                _list.AddRange(_switchboard._obtain_atoms_extended_from_right)
            End If
            Return _list
        End Function

        Public Function _obtain_atoms_extended_from_left(Optional _downstream As Boolean = True) As List(Of CircuitOM) Implements Primitives.SwitchBoardOM._obtain_atoms_extended_from_left
            Dim _list As New List(Of CircuitOM)
            ' The previous board's recursive list is inserted at index 0, so the result runs from
            ' the leftmost board. The recursion uses the default True, so neighbours always
            ' include their own circuits. Starting from C with False gives A, B.
            If (_downstream) Then _list.AddRange(MyBase._obtain_atoms_extended)
            If (Me._previous_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = Me._get_active_previous
                _list.InsertRange(0, _switchboard._obtain_atoms_extended_from_left)
            End If
            Return _list
        End Function
#End Region

#Region "Layering"



        Public Property _formerly_active_to_left() As Boolean Implements SwitchBoardOM._formerly_active_to_left
            Get
                Return Me._formerly_active_left._val
            End Get
            Set(ByVal value As Boolean)
                ' Calls _check_undo before writing the flag; the getter has no such step.
                Me._check_undo()
                Me._formerly_active_left._val = value
            End Set
        End Property

        Public Property _formerly_active_to_right() As Boolean Implements SwitchBoardOM._formerly_active_to_right
            Get
                Return Me._formerly_active_right._val
            End Get
            Set(ByVal value As Boolean)
                Me._check_undo()
                Me._formerly_active_right._val = value
            End Set
        End Property


#End Region

#Region "Retrieval/Coupling"


        ''' <summary>
        ''' Retrieves switchboard from right
        ''' </summary>
        Public Function _retrieve_switchboard_from_right(_diff As UInteger, ByRef _switchboard As SwitchBoardOM) Implements Primitives.SwitchBoardOM._retrieve_switchboard_from_right
            ' _diff counts steps to the right. Zero returns this board's active switchboard, and
            ' each further step decrements the local copy and recurses into the active next board.
            ' A _diff of 2 resolves two boards to the right.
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
            Dim _central_coordinates As IntRef() = Me._coord_from_layout_manager()
            Dim _central As IntRef() = coord
            Dim _central_index As UInteger = _index
            ' _central_index defaults to _index. When the layout manager supplies coordinates, the
            ' entry of coord at the position equal to their length is used instead. Any exception
            ' is swallowed and leaves the default, so the lookup then resolves to Me.
            With _central_coordinates
                If (_central_coordinates IsNot Nothing) Then
                    Try
                        _central_index = _central(.Length)._val
                    Catch ex As Exception
                    End Try
                End If
            End With
            ' The order of the comparisons keeps each UInteger subtraction non-negative. With
            ' index 5 and central 3, the lookup walks 2 steps right; with index 1, it walks 2
            ' steps left.
            If (_index = _central_index) Then
                _switchboard = Me
            ElseIf (_index < _central_index) Then
                Me._retrieve_switchboard_from_left(_central_index - _index, _switchboard)
            Else
                Me._retrieve_switchboard_from_right(_index - _central_index, _switchboard)
            End If
        End Sub

        Public ReadOnly Property TerminalForPlacement(_supply As LayoutOM) As gPoint Implements Primitives.SwitchBoardOM.TerminalForPlacement
            Get
                ' The box combines the source's bounding box with the supply boxes. The offset is
                ' the box pivot minus the terminal scaled by _plX and _plY: terminal (2,3), pivot
                ' (10,10) and factors 1,1 give (8,7).
                Me.Internal.Update()
                Dim _box As New Box
                _box.AddBox(Me._source.BoundingBox)
                Me._add_supplies_boxes(_box)
                Dim _terminal As gPoint = Me.Terminal(_supply)
                Dim _source_pivot As gPoint = T1._pivot(_box)
                Dim _diff As New gPoint(_source_pivot.x - _terminal.x * T1._plX, _source_pivot.y - _terminal.y * T1._plY)
                Return _terminal + _diff
            End Get
        End Property
#End Region

#Region "Management"

        ''' <summary>
        ''' Disposes a layout manager following a disposal in its side to which the latter retains no reference
        ''' </summary>
        Protected Sub _inactive_supply_disposal_pre_op_internal(_supply As LayoutOM)
            ' On the first match this calls _remove_supply_pre_op for that index, then recurses
            ' and leaves the loop. Further occurrences of the same supply are found by a fresh
            ' scan rather than by indices taken before the removal.
            For _count As Integer = 0 To Me._supplies.Length - 1
                If Me._supplies.Item(_count) Is _supply Then
                    Me._remove_supply_pre_op(_count)
                    Me._inactive_supply_disposal_pre_op_internal(_supply)
                    Exit For
                End If
            Next
        End Sub
#End Region

#Region "Coupling"


        Private Sub _Implements_SwitchBoardOM__traverse_switchboards()
            ' Private wrapper that only calls _traverse_switchboards.
            Me._traverse_switchboards()
        End Sub
#End Region

#Region "Interaction with Event"


        Function _has_leveled_supply() As Boolean Implements Global.PelmeRa.Primitives.SwitchBoardOM._has_leveled_supply
            ' Both sides are always evaluated, and the right side is asked with False; the result
            ' is True if either side reports a leveled supply.
            Dim _info As Boolean = False
            _info = Me._has_leveled_supply_from_left()
            _info = _info Or Me._has_leveled_supply_from_right(False)
            Return _info
        End Function
#End Region

#End Region
    End Class
End Namespace
