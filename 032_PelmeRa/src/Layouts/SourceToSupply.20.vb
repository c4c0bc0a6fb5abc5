Imports PelmeRa.ElectricObjects
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements

Imports MiviTro.Geometry

Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Overrides"

#Region "Obtain Managed DBS"

#Region "Obtain Parent DBs"

        Public Function _obtain_all_dbs_from_left(Optional _include_downstream As Boolean = True) As List(Of CircuitOM)

            Dim _return_list As List(Of CircuitOM)

            If _include_downstream Then
                _return_list = MyBase._obtain_all_dbs(FeederSide.One)
            Else
                _return_list = New List(Of CircuitOM)
            End If ''' Main Dbs gets using the _obtain_all_dbs (as only children boards)

            ' The previous board is called with the default True, so its own dbs are always
            ' included; only this board's can be left out.
            If _previous_switchboard._val IsNot Nothing Then _return_list.InsertRange(0, _get_active_previous._obtain_all_dbs_from_left) ''' Supply could also hold DBS so we need to include it

            Return _return_list

        End Function

        Public Function _obtain_managed_dbs_from_right(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False) As List(Of CircuitOM)

            Dim _new_pairs As List(Of Triplet)

            ' The base call fills _new_pairs through its ByRef argument.
            Dim _return_list As List(Of CircuitOM) = MyBase._obtain_managed_dbs(_new_pairs, , _inclusive)

            ' Pairs gathered from boards to the left go before this board's pairs, keeping
            ' left-to-right order as the list grows along the chain.
            If _pairs IsNot Nothing Then _new_pairs.InsertRange(0, _pairs)
            _pairs = _new_pairs

            If _next_switchboard._val IsNot Nothing Then _return_list.AddRange(_get_active_next._obtain_managed_dbs_from_right(_pairs, _inclusive))

            Return _return_list

        End Function

        ''' <summary>
        ''' Each step puts its own pairs before the incoming ones, and earlier boards are prepended
        ''' to the list. Pairs and dbs therefore both end in left-to-right order.
        ''' </summary>
        Protected Function _obtain_managed_dbs_from_left(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False, Optional _include_downstream As Boolean = True) As List(Of CircuitOM) Implements SwitchBoardOM._obtain_managed_dbs_from_left

            Dim _new_pairs As List(Of Triplet)

            Dim _return_list As List(Of CircuitOM)

            If _include_downstream Then
                _return_list = MyBase._obtain_managed_dbs(_new_pairs, , _inclusive)
            Else
                _return_list = New List(Of CircuitOM)
                _new_pairs = New List(Of Triplet)
            End If

            If _pairs IsNot Nothing Then _new_pairs.AddRange(_pairs)
            _pairs = _new_pairs

            ' Previous boards are always called with _include_downstream True, so only the
            ' starting board can leave out its own dbs.
            If _previous_switchboard._val IsNot Nothing Then _return_list.InsertRange(0, _get_active_previous._obtain_managed_dbs_from_left(_pairs, _inclusive, True))

            Return _return_list

        End Function

#End Region

#End Region

        Protected Sub _add_from_coupled_switchboards_left(_pairs As List(Of Triplet), _list As List(Of CircuitOM), _source As CircuitOM, Optional _inclusive As Boolean = True) Implements SwitchBoardOM._add_from_coupled_switchboards_left

            ' Inserting at 0 keeps the leftmost board first. Recursive calls use the default True,
            ' so only the starting board can be excluded.
            If _inclusive Then _pairs.Insert(0, New Triplet(_source, Me)) : _list.Insert(0, Me) ''' Consider the new pair

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous._add_from_coupled_switchboards_left(_pairs, _list, _source)
            End If

        End Sub


        Protected Sub _add_from_coupled_switchboards_right(_pairs As List(Of Triplet), _list As List(Of CircuitOM), _source As CircuitOM, Optional _inclusive As Boolean = True) Implements SwitchBoardOM._add_from_coupled_switchboards_right

            If _inclusive Then _pairs.Add(New Triplet(_source, Me)) : _list.Add(Me) ''' Consider the new pair

            If _next_switchboard._val IsNot Nothing Then
                ' The active next board is checked for Nothing as well as the stored next board.
                If _get_active_next() IsNot Nothing Then _get_active_next()._add_from_coupled_switchboards_right(_pairs, _list, _source)
            End If

        End Sub

        ''' <summary>
        ''' The left walk excludes this board's own dbs because the right walk already includes
        ''' them. The result runs left boards, this board, then right boards, and the pairs follow
        ''' the same order.
        ''' </summary>
        Protected Function _obtain_managed_dbs_internal(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False) As List(Of CircuitOM)

            Dim _new_pairs_left As List(Of Triplet)
            Dim _new_pairs_right As List(Of Triplet)

            Dim _list_right As List(Of CircuitOM) = _obtain_managed_dbs_from_right(_new_pairs_right, _inclusive)
            Dim _return_list As List(Of CircuitOM) = _obtain_managed_dbs_from_left(_new_pairs_left, _inclusive, False)
            _return_list.AddRange(_list_right)

            _new_pairs_left.AddRange(_new_pairs_right)
            _pairs = _new_pairs_left

            Return _return_list

        End Function

        ''' <summary>
        ''' This board's own dbs come only from the right walk; the left walk is told to skip them
        ''' so nothing is listed twice.
        ''' </summary>
        Protected Function _obtain_all_dbs_internal() As List(Of CircuitOM)

            Dim _list_right As List(Of CircuitOM) = _obtain_all_dbs_from_right()
            Dim _return_list As List(Of CircuitOM) = _obtain_all_dbs_from_left(False)
            _return_list.AddRange(_list_right)

            Return _return_list

        End Function

        ''' <summary>
        ''' A non-central board returns the central board's full list, so any board in the chain
        ''' gives the same result. _side is not passed on.
        ''' </summary>
        Public Overrides Function _obtain_all_dbs(Optional _side As FeederSide = FeederSide.One) As IEnumerable(Of CircuitOM)
            If Not (_is_central) Then
                Return _obtain_central_switchboard._obtain_all_dbs()
            End If
            Return _obtain_all_dbs_internal()
        End Function

        ''' <summary>
        ''' Forwarded with FeederSide.One whatever _side holds.
        ''' </summary>
        Public Overrides Function _obtain_managed_dbs(ByRef _pairs As List(Of Triplet), Optional _side As FeederSide = FeederSide.One, Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)
            If Not (_is_central) Then
                Return _obtain_central_switchboard._obtain_managed_dbs(_pairs, FeederSide.One, _inclusive)
            End If
            Return _obtain_managed_dbs_internal(_pairs, _inclusive)
        End Function

#End Region

#Region "Placement"

        ''' <summary>
        ''' When there is a previous board, placement starts there instead of here, so this board is
        ''' placed again as well.
        ''' </summary>
        Protected Sub _have_placement()
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous._place_next_switchboards()
            Else
                _place_next_switchboards()
            End If
        End Sub

#End Region

#Region "Coupled Devices"

        Public Sub InstallCoupledDeviceAfter(_device As BaseShape)

            Internal._install_device_next(_device)

            ' Devices after this board only move the boards that follow it.
            Me._place_next_switchboards()

        End Sub

        Public Sub InstallCoupledDeviceAfter(_device As BaseShape, _u As UInteger)

            Internal._install_device_next(_device, _u)

            Me._place_next_switchboards()

        End Sub

        Public Sub InstallCoupledDeviceBefore(_device As BaseShape)

            Internal._install_device_previous(_device)

            ' Devices before this board change the gap to the previous board, so placement goes
            ' through _have_placement.
            Me._have_placement()

        End Sub

        Public Sub InstallCoupledDeviceBefore(_device As BaseShape, _u As UInteger)

            Internal._install_device_previous(_device, _u)

            Me._have_placement()

        End Sub

        Public Sub RemoveCoupledDeviceAfter(_u As UInteger)

            ' The batch is removed before the remaining devices are repositioned, and both happen
            ' before the boards are placed.
            Internal._remove_coupled_batch_next(_u)
            Internal._reposition_coupled_devices_next()

            Me._place_next_switchboards()

        End Sub

        Public Sub RemoveCoupledDeviceBefore(_u As UInteger)

            Internal._remove_coupled_batch_previous(_u)
            Internal._reposition_coupled_devices_previous()

            Me._have_placement()

        End Sub

        Public Sub ChangeCoupledDeviceLabelOrientationBefore(_u As UInteger)

            ' _check_undo runs before the change, the same order the property setters below use.
            _check_undo()

            Internal._change_coupled_device_label_orientation_before(_u)

        End Sub

        Public Sub ChangeCoupledDeviceLabelOrientationAfter(_u As UInteger)

            _check_undo()

            Internal._change_coupled_device_label_orientation_after(_u)

        End Sub

        Public Sub MoveCoupledDeviceLabelBefore(_u As UInteger, _cursor_pos As gPoint)

            _check_undo()

            Internal._move_coupled_device_label_before(_u, _cursor_pos)

        End Sub

        Public Sub MoveCoupledDeviceLabelAfter(_u As UInteger, _cursor_pos As gPoint)

            _check_undo()

            Internal._move_coupled_device_label_after(_u, _cursor_pos)

        End Sub

#End Region

#Region "Layout"

        ''' <summary>
        ''' Adds each previous board's conductors and continues leftwards, so the box collects every
        ''' board on that side.
        ''' </summary>
        Public Sub _add_conductors_below_left(_box As Box)

            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous._add_conductors_below(_box)
                _get_active_previous._add_conductors_below_left(_box)
            End If

        End Sub

        Public Sub _add_conductors_below_right(_box As Box)

            If _next_switchboard._val IsNot Nothing Then
                _get_active_next._add_conductors_below(_box)
                _get_active_next._add_conductors_below_right(_box)
            End If

        End Sub

        ''' <summary>
        ''' Only the active switchboard adds conductors; any other board redirects to it.
        ''' </summary>
        Public Overrides Sub _add_conductors_below_internal(_box As Box)

            Dim _active As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard

            If _active IsNot Me Then
                _active._add_conductors_below_internal(_box) : Exit Sub
            End If

            Dim atomicSupply = Me.LayoutManagerSupplyIndex
            ' A negative supply index means there is no supply, and then neighbouring boards add
            ' nothing either.
            If atomicSupply < 0 Then Exit Sub

            ' For a non-central board the index is the central board's, through
            ' LayoutManagerSupplyIndex.
            Dim _expected_conductor = ConductorArray(atomicSupply)

            If _expected_conductor IsNot Nothing Then
                Algo._add_conductor_internal(_expected_conductor, _box)
            End If

            _add_conductors_below_left(_box)
            _add_conductors_below_right(_box)

        End Sub

        Public Sub _handle_adjustment_dbs(Optional _clean_up As Boolean = False)
            MyBase._handle_adjustment_dbs(_clean_up)
        End Sub

#Region "Layout Final Circuit"

        ''' <summary>
        ''' Layout Final Circuit
        ''' </summary>
        ''' <param name="circuit"></param>
        Protected Overrides Sub LayoutFinalCircuitIfVisible(circuit As CircuitOM)

            ' The handler is disabled during the layout, and the token g must be handed back to
            ' re-enable it.
            Dim g = DisableLayoutHandlerAfter()
            Me.LayoutFinalCircuit(circuit)
            EnableLayoutHandlerAfter(g)
            If _is_central Then
                Me._handle_adjustment_dbs(True)
            Else
                ' Updates this board before the central board adjusts its dbs, so the central
                ' board sees the new circuit.
                Me.Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        ''' <summary>
        ''' Layout Final Circuit
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        Protected Overrides Sub LayoutFinalCircuitIfVisible(circuit As CircuitOM, index As UInteger)

            Dim g = DisableLayoutHandlerAfter()
            Me.LayoutFinalCircuit(circuit, index)
            EnableLayoutHandlerAfter(g)

            If _is_central Then
                MyBase._handle_adjustment_dbs(True)
            Else
                Me.Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, Optional _do_clean_up As Boolean = True)
            If Not (Me._is_central) Then
                ' A non-central board hands the circuit to the central board; the index and
                ' clean-up arguments are not forwarded.
                _obtain_central_switchboard._SendForLayout(circuit)
                Exit Sub
            End If
            ' Clean-up is always requested here, whatever _do_clean_up holds.
            MyBase.LayoutDistributionCircuitWithRearrangement(circuit, True)
        End Sub

        ''' <summary>
        ''' Distribution Circuit Layout
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        Protected Overrides Sub LayoutDistributionCircuitWithRearrangement(circuit As CircuitOM, index As UInteger, Optional _do_clean_up As Boolean = True)
            If Not (Me._is_central) Then
                _obtain_central_switchboard._SendForLayout(circuit)
                Exit Sub
            End If
            MyBase.LayoutDistributionCircuitWithRearrangement(circuit, index, True)
        End Sub

        ''' <summary>
        ''' Layout Final and Maybe Distribution Circuits either from Atomic Supplies or Distribution Extension
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, Optional _do_clean_up As Boolean = True)
            If Not (Me._is_central) Then
                ' Update first, then the central board runs the whole layout; _final_circuits and
                ' _side are not forwarded.
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._RunLayout(True)
                Exit Sub
            End If
            MyBase.RunLayoutPass(_final_circuits, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Layout Final and Maybe Distribution Circuits either from Atomic Supplies or Distribution Extension
        ''' </summary>
        ''' <param name="_final_circuits"></param>
        ''' <param name="_side"></param>
        Protected Overrides Sub RunLayoutPass(_final_circuits As Boolean, _side As FeederSide, Optional _do_clean_up As Boolean = True)
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, LayoutOM)._RunLayout(True)
                Exit Sub
            End If
            MyBase.RunLayoutPass(_final_circuits, _side, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Reset Layout of Manager
        ''' </summary>
        ''' <param name="_side"></param>
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, ExtendableOM)._HandleAdjustment()
                Exit Sub
            End If
            MyBase._HandleAdjustment()
        End Sub

        ''' <summary>
        ''' Reset Layout of Manager
        ''' </summary>
        ''' <param name="_side"></param>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            If Not (Me._is_central) Then
                Me.Update()
                DirectCast(_obtain_central_switchboard, ExtendableOM)._HandleAdjustmentDistributionCircuits()
                Exit Sub
            End If
            MyBase._HandleAdjustmentDistributionCircuits()
        End Sub

        ''' <summary>
        ''' Layout final circuit depending on the supply index and the extension
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <param name="_extension_board"></param>
        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            ' Nothing is laid out while _no_layout is set.
            If _no_layout Then Exit Sub

            Dim handler As Guid
            If Not Me._is_central Then
                handler = DisableLayoutHandlerAfter()
            End If
            ' The base call never adjusts here. Only a non-central board requests adjustment, from
            ' the central board, once its handler is re-enabled.
            MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, False)
            If Not Me._is_central Then
                EnableLayoutHandlerAfter(handler)
                Me._obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

#End Region

#Region "Layout Distribution Circuit"

        ''' <summary>
        ''' Layout distribution circuit from an extension board atomic supply
        ''' </summary>
        ''' <param name="circuit"></param>
        ''' <param name="index"></param>
        ''' <param name="_extension_board"></param>
        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)
            If Me._is_central Then
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index) : Exit Sub
            End If
            Me._obtain_central_switchboard.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
        End Sub

#End Region

        ''' <summary>
        ''' _under_after_modification blocks re-entry while the central board or the layout manager
        ''' runs its own AfterModification.
        ''' </summary>
        Public Overrides Sub AfterModification()
            If Not Me._no_layout_handler_after AndAlso Not Me._under_after_modification Then

                Me._under_after_modification = True

                Try
                    ' Update runs before forwarding so the central board reads this board's
                    ' current state.
                    Me.Update()

                    If Not (Me._is_central) Then
                        _obtain_central_switchboard.AfterModification()
                        Exit Sub
                    End If

                    Dim _supply_layout_manager = Me.LayoutManager

                    ' The layout manager is only notified when it lives on this board's layer.
                    If _supply_layout_manager IsNot Nothing AndAlso _supply_layout_manager.Layer Is Me.Layer Then _supply_layout_manager.AfterModification()

                Finally
                    ' Finally also runs on the Exit Sub inside Try, so the flag is always cleared.
                    Me._under_after_modification = False
                End Try

            End If
        End Sub

#End Region

#Region "Atoms Extension Recover"

        ''' <summary>
        ''' Returns the atoms to the right from it's active state
        ''' </summary>
        ''' <returns></returns>
        Public Function _obtain_atoms_extended_from_right() As List(Of CircuitOM)

            Dim e As New List(Of CircuitOM)
            e.AddRange(MyBase._obtain_atoms_extended)

            If _next_switchboard._val IsNot Nothing Then
                Dim q As SwitchBoardOM = _get_active_next()
                e.AddRange(q._obtain_atoms_extended_from_right())
            End If

            Return e

        End Function

        ''' <summary>
        ''' Returns the atoms to the left from it's active state
        ''' </summary>
        ''' <returns></returns>
        Public Function _obtain_atoms_extended_from_left(Optional _downstream As Boolean = True) As List(Of CircuitOM)

            Dim e As New List(Of CircuitOM)
            If _downstream Then e.AddRange(MyBase._obtain_atoms_extended)

            If _previous_switchboard._val IsNot Nothing Then
                Dim q As SwitchBoardOM = _get_active_previous()
                ' Previous boards are called with the default True, so only this board's own atoms
                ' can be skipped; theirs are prepended to keep left-to-right order.
                e.InsertRange(0, q._obtain_atoms_extended_from_left)
            End If

            Return e

        End Function

        Protected Overrides Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM)

            ' This board's atoms come from the right walk, so the left walk is called with False
            ' to avoid listing them twice.
            Dim e As List(Of CircuitOM) = _obtain_atoms_extended_from_right()
            e.InsertRange(0, _obtain_atoms_extended_from_left(False))

            Return e

        End Function

#End Region

#Region "Access Switchboards"

#Region "From InterField"

        Public ReadOnly Property _next_board() As SwitchBoardOM Implements SwitchBoardOM._next_board
            Get
                Return _switchboard_next._val
            End Get
        End Property
        Public ReadOnly Property _previous_board() As SwitchBoardOM Implements SwitchBoardOM._previous_board
            Get
                Return _switchboard_previous._val
            End Get
        End Property

#End Region

        Public Property _formerly_active_to_left() As Boolean Implements SwitchBoardOM._formerly_active_to_left
            Get
                Return _formerly_active_left._val
            End Get
            Set(value As Boolean)
                _check_undo()
                _formerly_active_left._val = value
            End Set
        End Property

        Public Property _formerly_active_to_right() As Boolean Implements SwitchBoardOM._formerly_active_to_right
            Get
                Return _formerly_active_right._val
            End Get
            Set(value As Boolean)
                _check_undo()
                _formerly_active_right._val = value
            End Set
        End Property

        Public Function _placing_switchboard() As Boolean Implements SwitchBoardOM._placing_switchboard

            Return _placing

        End Function

        ''' <summary>
        ''' Each step moves to the active previous board and lowers _diff by one; at 0 that board's
        ''' active switchboard is written to _switchboard.
        ''' </summary>
        Public Function _retrieve_switchboard_from_left(_diff As UInteger, ByRef _switchboard As SwitchBoardOM) As Object

            If _diff = 0 Then
                _switchboard = _retrieve_active_switchboard()
            Else
                _diff -= 1

                _get_active_previous._retrieve_switchboard_from_left(_diff, _switchboard)
            End If

        End Function

        Public Function _retrieve_switchboard_from_right(_diff As UInteger, ByRef _switchboard As SwitchBoardOM) As Object


            If _diff = 0 Then
                _switchboard = _retrieve_active_switchboard()
            Else
                _diff -= 1

                _get_active_next._retrieve_switchboard_from_right(_diff, _switchboard)
            End If

        End Function

        ''' <summary>
        ''' Finds the board at _index by stepping from this board's own position. If this board sits
        ''' at 3 and _index is 1, it steps two boards to the left. If the coord lookup throws,
        ''' _index is taken as this board's position, so this board is returned.
        ''' </summary>
        Protected Sub _retrieve_switchboard_internal(_index As UInteger, ByRef _switchboard As SwitchBoardOM)

            Dim _index_list = _coord_from_layout_manager()
            Dim _current_index As UInteger = _index

            If _index_list IsNot Nothing Then
                Dim _q = _index_list.Length
                Try
                    _current_index = coord(_q)._val
                Catch ex As Exception

                End Try

            End If

            ' The branches keep each UInteger subtraction non-negative, so neither difference can
            ' underflow.
            If _index = _current_index Then
                _switchboard = CType(Me, SwitchBoardOM)
            ElseIf _index < _current_index Then
                _retrieve_switchboard_from_left(_current_index - _index, _switchboard)
            Else
                _retrieve_switchboard_from_right(_index - _current_index, _switchboard)
            End If

        End Sub

        Public Function _retrieve_switchboard(_index As UInteger, ByRef _switchboard As SwitchBoardOM) As Boolean

            ' A board that was never coupled returns itself and False without walking the chain.
            If Not (_coupled) And Not (_coupled_previously) Then
                _switchboard = Me : Return False
            End If

            _retrieve_switchboard_internal(_index, _switchboard)

            Return True

        End Function

#Region "Left or Right Replacement"

        ''' <summary>
        ''' The result works out to pivot + relative × (1 − pl) on each axis. With pivot (10, 0),
        ''' relative terminal (2, 3), _plX = 1 and _plY = −1, the offset point is (8, 3) and the
        ''' result is (10, 6).
        ''' </summary>
        Public ReadOnly Property TerminalForPlacement(_supply As LayoutOM) As gPoint
            Get
                ' Internal is updated first so the bounding box reflects current geometry.
                Internal.Update()
                Dim _total_box As New Box
                _total_box.AddBox(_source.BoundingBox)
                _add_supplies_boxes(_total_box)

                Dim _relative_terminal As gPoint = Me.Terminal(_supply)
                Dim _pivot As gPoint = Orientation2._pivot(_total_box)
                Dim _absolute_terminal_wrt_pivot As New gPoint(_pivot.x - _relative_terminal.x * Orientation2._plX, _pivot.y - _relative_terminal.y * Orientation2._plY)

                Return _relative_terminal + _absolute_terminal_wrt_pivot
            End Get
        End Property

#End Region


#End Region

#Region "Inherited Interface"

        ''' <summary>
        ''' Non-central boards report the central board's index, so the whole chain shares one
        ''' supply index.
        ''' </summary>
        Public ReadOnly Property LayoutManagerSupplyIndex() As Integer Implements SwitchBoardOM.LayoutManagerSupplyIndex
            Get
                If Not Me._is_central Then
                    Return _obtain_central_switchboard.LayoutManagerSupplyIndex
                End If
                Return _layout_manager_supply_index._val
            End Get
        End Property

#End Region

    End Class
End Namespace
