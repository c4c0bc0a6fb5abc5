' Compiled only when the VDRAW_NOARCH symbol matches one of the two listed values. Each board sits
' in a chain of coupled switchboards joined by previous and next references, and one board in the
' chain is central. On a non-central board, most layout, adjustment and db queries call Update and
' then forward to the central board, so any board in the chain gives the same result. Walks along
' the chain are recursive: left walks follow _get_active_previous, right walks follow
' _get_active_next, and merged results put the left part first so lists come out in chain order.
' Edits that change state call _check_undo first.
#If VDRAW_NOARCH = "vdNet48" OrElse VDRAW_NOARCH = "vdNetCore" Then
#Region "Imports"
Imports ElectricalOM.AbstractsOM
Imports PelmeRa.Layouts.Algo
Imports ElectricalOM.Elements
Imports System.ComponentModel
Imports ElectricalOM.Groups
Imports ElectricalOM.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Category
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOM.Modules.Layering
Imports MiviTro.Geometry
Imports ElectricalOM.Modules.Int
Imports ElectricalOM.Layering
Imports ElectricalOM.Elements.Controls
Imports System.Linq
Imports System.Reflection.Emit

#End Region

Namespace Layouts
    ''' <summary>
    ''' Works on two generic types: SourceType must be a reference type derived from FeederOM with a
    ''' parameterless constructor, and ContainerType must be a BasicContainer of CircuitOM. It also
    ''' implements SwitchBoardOM, so the rest of the chain reaches it through that interface.
    ''' </summary>
    <Serializable()> Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                                    ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Old Private Methods"
        ''' <summary>
        ''' Each board inserts at index 0 and then recurses to the board before it, so the
        ''' further-left boards end up first. For a chain A-B-C called on C with an empty list, the
        ''' list grows as [C], then [B,C], then [A,B,C]. The triplet is always built from the same
        ''' _source and this board.
        ''' </summary>
        Protected Sub _add_from_coupled_switchboards_left(_pairs As List(Of Triplet),
                                                          _list As List(Of CircuitOM), _source As CircuitOM,
                                                          Optional _inclusive As Boolean = True)
            If (_inclusive) Then
                _pairs.Insert(0, New Triplet(_source, Me, Nothing))
                _list.Insert(0, Me)
            End If
            ' The recursion always passes True, so every board to the left is included even when
            ' the first call excluded this one. It stops at a board whose previous reference is
            ' empty.
            If (_previous_switchboard._val IsNot Nothing) Then _
                _get_active_previous._add_from_coupled_switchboards_left(_pairs, _list, _source, True)
        End Sub

        ''' <summary>
        ''' Implements the interface member by forwarding to the protected method, so calls through
        ''' SwitchBoardOM and calls from inside the class run the same walk.
        ''' </summary>
        Private Sub _add_from_coupled_switchboards_left1(_pairs As List(Of Triplet),
                                                         _list As List(Of CircuitOM), _source As CircuitOM,
                                                         Optional _inclusive As Boolean = True) _
            Implements SwitchBoardOM._add_from_coupled_switchboards_left
            _add_from_coupled_switchboards_left(_pairs, _list, _source, _inclusive)
        End Sub

        ''' <summary>
        ''' This mirrors the left walk but appends, so boards come out from near to far. For A-B-C
        ''' called on A, the list is [A,B,C].
        ''' </summary>
        Protected Sub _add_from_coupled_switchboards_right(_pairs As List(Of Triplet),
                                                           _list As List(Of CircuitOM), _source As CircuitOM,
                                                           Optional _inclusive As Boolean = True)
            If (_inclusive) Then
                _pairs.Add(New Triplet(_source, Me, Nothing))
                _list.Add(Me)
            End If
            If (_next_switchboard._val IsNot Nothing) Then _
                _get_active_next._add_from_coupled_switchboards_right(_pairs, _list, _source, True)
        End Sub

        Private Sub _add_from_coupled_switchboards_right1(_pairs As List(Of Triplet),
                                                          _list As List(Of CircuitOM), _source As CircuitOM,
                                                          Optional _inclusive As Boolean = True) _
            Implements SwitchBoardOM._add_from_coupled_switchboards_right
            _add_from_coupled_switchboards_right(_pairs, _list, _source, _inclusive)
        End Sub

        ''' <summary>
        ''' The right side is gathered first, then the right results are appended to the left
        ''' results, so the final order runs from the left part to the right part. The ByRef _pairs
        ''' is replaced by the merged left pairs, which relies on both helpers filling their pair
        ''' lists.
        ''' </summary>
        Protected Function _obtain_managed_dbs_internal(ByRef _pairs As List(Of Triplet),
                                                        Optional _inclusive As Boolean = False) As List(Of CircuitOM)
            Dim _right_pairs As List(Of Triplet) = Nothing
            Dim _right_list As List(Of CircuitOM) = _obtain_managed_dbs_from_right(_right_pairs, _inclusive)
            Dim _left_pairs As List(Of Triplet) = Nothing
            Dim _left_list As List(Of CircuitOM) = _obtain_managed_dbs_from_left(_left_pairs, _inclusive, False)
            _left_list.AddRange(_right_list)
            _left_pairs.AddRange(_right_pairs)
            _pairs = _left_pairs
            Return _left_list
        End Function

        ''' <summary>
        ''' Uses the same merge as the managed walk: the right list is appended after the left list,
        ''' without any pairs.
        ''' </summary>
        Protected Function _obtain_all_dbs_internal() As List(Of CircuitOM)
            Dim _right_list As List(Of CircuitOM) = _obtain_all_dbs_from_right()
            Dim _list As List(Of CircuitOM) = _obtain_all_dbs_from_left(False)
            _list.AddRange(_right_list)
            Return _list
        End Function

        ''' <summary>
        ''' The _side argument is not used here. Non-central boards always ask the central board
        ''' with FeederSide.One.
        ''' </summary>
        Public Overrides Function _obtain_all_dbs(Optional _side As FeederSide = FeederSide.One) _
            As IEnumerable(Of CircuitOM)
            If (Not _is_central) Then Return _obtain_central_switchboard._obtain_all_dbs(FeederSide.One) _
            Else Return _obtain_all_dbs_internal()
        End Function

        ''' <summary>
        ''' Non-central boards pass _pairs ByRef through to the central board, so the caller gets
        ''' the central board's pairs. The central board builds them with
        ''' _obtain_managed_dbs_internal.
        ''' </summary>
        Public Overrides Function _obtain_managed_dbs(ByRef _pairs As List(Of Triplet),
                                                      Optional _side As FeederSide = FeederSide.One,
                                                      Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)
            If (Not _is_central) Then Return _obtain_central_switchboard._obtain_managed_dbs(_pairs, _side, _inclusive) _
            Else Return _obtain_managed_dbs_internal(_pairs, _inclusive)
        End Function

        ''' <summary>
        ''' When a previous board exists, the placement pass runs from that board instead of from
        ''' this one; otherwise this board places the boards that follow it.
        ''' </summary>
        Protected Sub _have_placement()
            If (_previous_switchboard._val IsNot Nothing) Then _get_active_previous._place_next_switchboards() _
            Else _place_next_switchboards()
        End Sub

#End Region

#Region "New methods required for dynamic devices"

        ''' <summary>
        ''' A device added after this board only touches the right side, so placement starts from
        ''' this board.
        ''' </summary>
        Sub InstallCoupledDeviceAfter(_device As BaseShape)
            Internal._install_device_next(_device)
            _place_next_switchboards()
        End Sub

        ''' <summary>
        ''' Same as the overload above, but _u is passed through to Internal with the device.
        ''' </summary>
        Sub InstallCoupledDeviceAfter(_device As BaseShape, _u As UInt32)
            Internal._install_device_next(_device, _u)
            _place_next_switchboards()
        End Sub

        ''' <summary>
        ''' A device added before this board changes the left side, so placement goes through
        ''' _have_placement, which starts from the previous board when there is one.
        ''' </summary>
        Sub InstallCoupledDeviceBefore(_device As BaseShape)
            Internal._install_device_previous(_device)
            _have_placement()
        End Sub

        Sub InstallCoupledDeviceBefore(_device As BaseShape, _u As UInt32)
            Internal._install_device_previous(_device, _u)
            _have_placement()
        End Sub

        ''' <summary>
        ''' The remaining coupled devices are repositioned before switchboard placement, so
        ''' placement uses their updated positions.
        ''' </summary>
        Sub RemoveCoupledDeviceAfter(_u As UInt32)
            Me.Internal._remove_coupled_batch_next(_u)
            Me.Internal._reposition_coupled_devices_next()
            _place_next_switchboards()
        End Sub

        ''' <summary>
        ''' Mirrors RemoveCoupledDeviceAfter for the left side and ends with _have_placement instead
        ''' of placing from this board.
        ''' </summary>
        Sub RemoveCoupledDeviceBefore(_u As UInt32)
            Me.Internal._remove_coupled_batch_previous(_u)
            Me.Internal._reposition_coupled_devices_previous()
            _have_placement()
        End Sub

        ''' <summary>
        ''' _check_undo runs before Internal changes the label, so the undo record holds the state
        ''' from before the change; the three similar methods below follow the same order.
        ''' </summary>
        Sub ChangeCoupledDeviceLabelOrientationBefore(_u As UInt32)
            _check_undo()
            Internal._change_coupled_device_label_orientation_before(_u)
        End Sub

        Sub ChangeCoupledDeviceLabelOrientationAfter(_u As UInt32)
            _check_undo()
            Internal._change_coupled_device_label_orientation_after(_u)
        End Sub

        Sub MoveCoupledDeviceLabelBefore(_u As UInt32, _cursor_pos As gPoint)
            _check_undo()
            Internal._move_coupled_device_label_before(_u, _cursor_pos)
        End Sub

        Sub MoveCoupledDeviceLabelAfter(_u As UInt32, _cursor_pos As gPoint)
            _check_undo()
            Internal._move_coupled_device_label_after(_u, _cursor_pos)
        End Sub

#End Region

#Region "Override new methods for layering"

        ''' <summary>
        ''' For each board to the left, that board first adds its own conductors through the
        ''' interface and then continues the walk further left.
        ''' </summary>
        Sub _add_conductors_below_left(_box As Box)
            If (_previous_switchboard._val IsNot Nothing) Then
                DirectCast(_get_active_previous(), SwitchBoardOM)._add_conductors_below(_box)
                _get_active_previous._add_conductors_below_left(_box)
            End If
        End Sub

        Sub _add_conductors_below_right(_box As Box)
            If (_next_switchboard._val IsNot Nothing) Then
                DirectCast(_get_active_next(), SwitchBoardOM)._add_conductors_below(_box)
                _get_active_next._add_conductors_below_right(_box)
            End If
        End Sub

        ''' <summary>
        ''' Only the active switchboard does this work; any other board hands the call to it and
        ''' returns. A negative supply index means there is no supply slot in a layout manager, so
        ''' nothing is added. Otherwise the conductor at that slot is added if it exists, and then
        ''' the boards to the left and to the right are processed.
        ''' </summary>
        Public Overrides Sub _add_conductors_below_internal(_box As Box)
            Dim _active_db As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If (_active_db IsNot Me) Then
                _active_db._add_conductors_below_internal(_box)
                Exit Sub
            End If
            Dim _index As Integer = LayoutManagerSupplyIndex
            If (_index < 0) Then Exit Sub
            Dim _conductor = ConductorArray(_index)
            If (_conductor IsNot Nothing) Then Algo._add_conductor_internal(_conductor, _box)
            _add_conductors_below_left(_box)
            _add_conductors_below_right(_box)
        End Sub

#End Region

#Region "Override handle adjustment in order to include all switchboards when implementing layout related actions"

        ''' <summary>
        ''' Implements the interface member by calling the base version directly, so this class adds
        ''' no behaviour of its own here.
        ''' </summary>
        Sub _handle_adjustment_dbs(Optional _clean_up As Boolean = False) Implements _
            SwitchBoardOM._handle_adjustment_dbs
            MyBase._handle_adjustment_dbs(_clean_up)
        End Sub

        ''' <summary>
        ''' The layout handler is switched off around LayoutFinalCircuit, which is called with False
        ''' as its last argument, and switched back on with the Guid that was returned. Adjustment
        ''' then runs once for the whole chain with clean-up True: directly on a central board, or
        ''' after Update on the central board.
        ''' </summary>
        Protected Overrides Sub _f(circuit As CircuitOM)
            Dim _eh As Guid = DisableLayoutHandlerAfter()
            MyBase.LayoutFinalCircuit(circuit, False)
            EnableLayoutHandlerAfter(_eh)
            If (_is_central) Then
                _handle_adjustment_dbs(True)
            Else
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        Protected Overrides Sub _f(circuit As CircuitOM, index As UInt32)
            Dim _eh As Guid = DisableLayoutHandlerAfter()
            MyBase.LayoutFinalCircuit(circuit, index, False)
            EnableLayoutHandlerAfter(_eh)
            If (_is_central) Then
                MyBase._handle_adjustment_dbs(True)
            Else
                Update()
                _obtain_central_switchboard._handle_adjustment_dbs(True)
            End If
        End Sub

        ''' <summary>
        ''' The central board lays out the circuit itself, always passing True for clean-up. Other
        ''' boards send the circuit to the central board's _SendForLayout.
        ''' </summary>
        Protected Overrides Sub _d(circuit As CircuitOM,
                                   Optional _do_clean_up As Boolean = True)
            If (_is_central) Then MyBase._d(circuit, True) Else _obtain_central_switchboard._SendForLayout(circuit)
        End Sub

        Protected Overrides Sub _d(circuit As CircuitOM, index As UInt32,
                                   Optional _do_clean_up As Boolean = True)
            If (_is_central) Then MyBase._d(circuit, index, True) Else _obtain_central_switchboard._SendForLayout(circuit)
        End Sub

        ''' <summary>
        ''' Non-central boards call Update first and then run the central board's layout with True;
        ''' only the central board reaches the base implementation.
        ''' </summary>
        Protected Overrides Sub _l(_final_circuits As Boolean,
                                   Optional _do_clean_up As Boolean = True)
            If (Not _is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout(True)
                Return
            End If
            MyBase._l(_final_circuits, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Forwards exactly as the overload above. On the central path it calls the base overload
        ''' that takes no side.
        ''' </summary>
        Protected Overrides Sub _l(_final_circuits As Boolean, _side As FeederSide,
                                   Optional _do_clean_up As Boolean = True)
            If (Not _is_central) Then
                Update()
                _obtain_central_switchboard._RunLayout(True)
                Return
            End If
            MyBase._l(_final_circuits, _do_clean_up)
        End Sub

        ''' <summary>
        ''' Adjustment always uses FeederSide.One, on whichever board ends up running it.
        ''' </summary>
        Public Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If (Not _is_central) Then
                Update()
                _obtain_central_switchboard._HandleAdjustment(FeederSide.One)
                Return
            End If
            MyBase._HandleAdjustment(FeederSide.One)
        End Sub

        ''' <summary>
        ''' Follows the same pattern as _HandleAdjustment: Update, forward to the central board, and
        ''' always use FeederSide.One.
        ''' </summary>
        Public Overrides Sub _HandleAdjustmentDistributionCircuits(Optional _side As FeederSide = FeederSide.One)
            If (Not _is_central) Then
                Update()
                _obtain_central_switchboard._HandleAdjustmentDistributionCircuits(FeederSide.One)
                Return
            End If
            MyBase._HandleAdjustmentDistributionCircuits(FeederSide.One)
        End Sub

        ''' <summary>
        ''' Nothing happens when _no_layout is set. The base call gets False as its last argument.
        ''' Only non-central boards switch the layout handler off and on again, and only they then
        ''' run _handle_adjustment_dbs(True) on the central board.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInt32,
                                                                  _extension_board As LayoutOM,
                                                                  _extension_index As UInt32,
                                                                  Optional _handle_adjustment As Boolean = True)
            If (Not _no_layout) Then
                Dim _eh As Guid
                If (Not _is_central) Then _eh = DisableLayoutHandlerAfter()
                MyBase.LayoutFinalCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index, False)
                If (Not _is_central) Then
                    EnableLayoutHandlerAfter(_eh)
                    _obtain_central_switchboard._handle_adjustment_dbs(True)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Non-central boards pass the call to the central board cast as ExtendableOM, keeping the
        ''' same circuit and indices.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInt32,
                                                                        _extension_board As LayoutOM,
                                                                        _extension_index As UInt32)
            If (_is_central) Then _
                MyBase.LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index) _
            Else DirectCast(_obtain_central_switchboard(), ExtendableOM).LayoutDistributionCircuitFromExtensionBoard(circuit, index, _extension_board, _extension_index)
        End Sub

#End Region


#Region "Override functionalities for adding unmanaged switchboard"

        ''' <summary>
        ''' Update always runs first. A non-central board then passes the notification to the
        ''' central board. The central board notifies its layout manager only when the manager's
        ''' layer is the same object as this board's layer.
        ''' </summary>
        Public Overrides Sub AfterModification()
            Update()
            If (Not _is_central) Then
                Dim _central As SwitchBoardOM = _obtain_central_switchboard()
                _central.AfterModification()
            Else
                Dim _mng As LayoutOM = LayoutManager
                If (_mng Is Nothing) Then Return
                If (_mng.Layer(False) Is [Layer](False)) Then
                    _mng.AfterModification()
                End If
            End If
        End Sub

        ''' <summary>
        ''' This board's own atoms come first, then those of the boards to the right, from near to
        ''' far.
        ''' </summary>
        Function _obtain_atoms_extended_from_right() As List(Of CircuitOM)
            Dim _result As New List(Of CircuitOM)
            _result.AddRange(MyBase._obtain_atoms_extended())
            If (_next_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = _get_active_next()
                _result.AddRange(_switchboard._obtain_atoms_extended_from_right())
            End If
            Return _result
        End Function

        ''' <summary>
        ''' Boards further left are inserted at index 0, so the farthest left come first. With A-B-C
        ''' called on C and _downstream False: B returns [A atoms, B atoms], and C's result is just
        ''' those, without C's own atoms.
        ''' </summary>
        Function _obtain_atoms_extended_from_left(Optional _downstream As Boolean = True) As List(Of CircuitOM)
            Dim _result As New List(Of CircuitOM)
            If (_downstream) Then _result.AddRange(MyBase._obtain_atoms_extended())
            If (_previous_switchboard._val IsNot Nothing) Then
                Dim _switchboard As SwitchBoardOM = _get_active_previous()
                _result.InsertRange(0, _switchboard._obtain_atoms_extended_from_left(True))
            End If
            Return _result
        End Function

        ''' <summary>
        ''' Combines the left walk without this board's atoms and the right walk that starts with
        ''' them. Each board's atoms therefore appear once, in chain order.
        ''' </summary>
        Protected Overrides Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM)
            Dim _result As List(Of CircuitOM) = _obtain_atoms_extended_from_right()
            _result.InsertRange(0, _obtain_atoms_extended_from_left(False))
            Return _result
        End Function

        ''' <summary>
        ''' Serves the interface's _next_switchboard from the value held in _switchboard_next.
        ''' </summary>
        ReadOnly Property _next_board As SwitchBoardOM Implements SwitchBoardOM._next_switchboard
            Get
                Return _switchboard_next._val
            End Get
        End Property

        ReadOnly Property _previous_board As SwitchBoardOM Implements SwitchBoardOM._previous_switchboard
            Get
                Return _switchboard_previous._val
            End Get
        End Property

        ''' <summary>
        ''' The setter records undo before the stored flag changes; the right-hand property below
        ''' works the same way.
        ''' </summary>
        Property _formerly_active_to_left As Boolean Implements SwitchBoardOM._formerly_active_to_left
            Get
                Return _formerly_active_left._val
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                _formerly_active_left._val = value
            End Set
        End Property

        Property _formerly_active_to_right As Boolean Implements SwitchBoardOM._formerly_active_to_right
            Get
                Return _formerly_active_right._val
            End Get
            Set(ByVal value As Boolean)
                _check_undo()
                _formerly_active_right._val = value
            End Set
        End Property

        Function _placing_switchboard() As Boolean Implements SwitchBoardOM._placing_switchboard
            Return _placing
        End Function

        ''' <summary>
        ''' Each step subtracts one from _diff and delegates to the previous active board. The board
        ''' reached at zero writes its active switchboard into the ByRef argument. With _diff = 2,
        ''' the result comes from two boards to the left.
        ''' </summary>
        Function _retrieve_switchboard_from_left(_diff As UInt32, ByRef _switchboard As SwitchBoardOM) As Object _
            Implements SwitchBoardOM._retrieve_switchboard_from_left
            If (_diff = 0) Then
                _switchboard = _retrieve_active_switchboard()
            Else
                _diff -= 1
                _get_active_previous._retrieve_switchboard_from_left(_diff, _switchboard)
            End If
        End Function

        ''' <summary>
        ''' Mirror of the left search, stepping through the next active boards.
        ''' </summary>
        Function _retrieve_switchboard_from_right(_diff As UInt32, ByRef _switchboard As SwitchBoardOM) As Object _
            Implements SwitchBoardOM._retrieve_switchboard_from_right
            If (_diff = 0) Then
                _switchboard = _retrieve_active_switchboard()
            Else
                _diff -= 1
                _get_active_next._retrieve_switchboard_from_right(_diff, _switchboard)
            End If
        End Function

        ''' <summary>
        ''' Finds this board's own position in the chain. If there is no layout-manager coordinate,
        ''' or reading coord at that position fails, _current_index stays equal to _index, so the
        ''' method returns this board.
        ''' </summary>
        Protected Sub _retrieve_switchboard_internal(_index As UInt32, ByRef _switchboard As SwitchBoardOM)
            Dim _current_coord_from_layout = _coord_from_layout_manager()
            Dim _supply_index = 0
            Dim _current_coord = coord
            Dim _current_index As UInt32 = _index
            If (_current_coord_from_layout IsNot Nothing) Then
                ' The slot read from coord comes right after the layout manager's coordinate. For
                ' a manager coordinate of length 2, coord(2) holds this board's position.
                _supply_index = _current_coord_from_layout.Length
                Try
                    _current_index = _current_coord(_supply_index)._val
                Catch ex As Exception

                End Try

            End If
            If _index = _current_index Then
                _switchboard = Me
                Exit Sub
            End If
            ' The subtraction is ordered so that the UInt32 difference stays positive. With a
            ' position of 3, index 1 walks left 2 boards and index 5 walks right 2 boards.
            If _index < _current_index Then _retrieve_switchboard_from_left(_current_index - _index, _switchboard) _
            Else _
                _retrieve_switchboard_from_right(_index - _current_index, _switchboard)
        End Sub

        Function _retrieve_switchboard(_index As UInt32, ByRef _switchboard As SwitchBoardOM) As Boolean _
            Implements SwitchBoardOM._retrieve_switchboard
            ' A board that has never been coupled leaves _switchboard untouched and returns False.
            ' Otherwise the search always reports True.
            If (Not _coupled And Not _coupled_previously) Then Return False
            _retrieve_switchboard_internal(_index, _switchboard)
            Return True
        End Function

        ReadOnly Property TerminalForPlacement(_supply As LayoutOM) As gPoint Implements _
            SwitchBoardOM.TerminalForPlacement
            Get
                ' Internal.Update runs first so that the bounding boxes are current. The box
                ' covers the source plus the supply boxes.
                Internal.Update()
                Dim _sourceBox As New Box()
                _sourceBox.AddBox(_source.BoundingBox)
                _add_supplies_boxes(_sourceBox)
                Dim _terminal As gPoint = Terminal(_supply)
                Dim _P1 As gPoint = T1._pivot(_sourceBox)
                ' P2 is the pivot moved back by the terminal scaled with T1._plX and T1._plY, and
                ' the result adds the terminal again. So x = P1.x - t.x*_plX + t.x: with _plX = 1
                ' the result is P1.x, and with _plX = 0 it is P1.x + t.x.
                Dim _P2 As New gPoint(_P1.x - _terminal.x * T1._plX, _P1.y - _terminal.y * T1._plY)
                Return _terminal + _P2

            End Get
        End Property

#Region "Override to include cases of being internal supply of extension board that is not the central board"

        ''' <summary>
        ''' Non-central boards report the central board's slot. A negative value means there is no
        ''' slot, which _add_conductors_below_internal relies on.
        ''' </summary>
        ReadOnly Property LayoutManagerSupplyIndex As Integer Implements LayoutOM.LayoutManagerSupplyIndex
            Get
                If (Not _is_central) Then Return _obtain_central_switchboard.LayoutManagerSupplyIndex
                Return _layout_manager_supply_index._val
            End Get
        End Property

        ''' <summary>
        ''' A negative stored index is clamped to 0, so callers always get a usable index.
        ''' </summary>
        ReadOnly Property LayoutManagerFromIndex As Integer Implements LayoutOM.LayoutManagerFromIndex
            Get
                If (Not _is_central) Then Return _obtain_central_switchboard.LayoutManagerFromIndex
                Dim index As Integer = _layout_manager_index._val
                If (index < 0) Then index = 0
                Return index
            End Get
        End Property

        ''' <summary>
        ''' Obtains the switchboard associated to a particular combination of layout manager and index
        ''' </summary>
        Function _find_switchboard_from_supply(
            _supply As LayoutOM,
            _index As UInt32) As SwitchBoardOM Implements SwitchBoardOM._find_switchboard_from_supply
            ' Both the requested supply and each stored supply are turned into their active
            ' switchboard when they are switchboards, so any board of a coupled chain matches. A
            ' match also needs a stored index at the same position equal to _index. The first
            ' match wins, and Nothing is returned when none matches.
            Dim _switchboard As SwitchBoardOM
            Dim _block_switchboard As SwitchBoardOM = TryCast(_supply, SwitchBoardOM)
            If (_block_switchboard IsNot Nothing) Then _supply = _block_switchboard.ActiveSwitchboard
            For _k As Integer = 0 To _supplies.Length - 1
                Dim _circuit = _supplies(_k)
                _block_switchboard = TryCast(_circuit, SwitchBoardOM)
                If (_block_switchboard IsNot Nothing) Then _circuit = _block_switchboard.ActiveSwitchboard
                If (_circuit Is _supply) AndAlso (_k < _supplies_indices.Length) AndAlso _
                    (_supplies_indices(_k) = _index) Then
                    _switchboard = _switchboards(_k)
                    Exit For
                End If
            Next
            Return _switchboard
        End Function


        ''' <summary>
        ''' After removing the matching entry, the scan restarts from the beginning through
        ''' recursion and the current loop exits. This avoids stale positions after the removal and
        ''' takes out every entry for the supply, including duplicates.
        ''' </summary>
        Protected Sub _inactive_supply_disposal_pre_op_internal(_supply As LayoutOM)
            For _k As Integer = 0 To _supplies.Length - 1
                If (_supplies(_k) Is _supply) Then
                    _remove_supply_pre_op(_k)
                    _inactive_supply_disposal_pre_op_internal(_supply)
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Skipped once disposal has begun. Undo is recorded once, all matching entries are
        ''' removed, and then a single post-operation follows.
        ''' </summary>
        Sub _inactive_supply_disposal_pre_op(_supply As LayoutOM) Implements SwitchBoardOM._inactive_supply_disposal_pre_op
            If (_begun_dispose) Then Exit Sub
            _check_undo()
            _inactive_supply_disposal_pre_op_internal(_supply)
            _remove_supply_post_op()
        End Sub

        ''' <summary>
        ''' _switchboards and _supplies_indices on the active board are read as parallel arrays, so
        ''' this board's position in one gives the slot to change in the other.
        ''' </summary>
        Public Sub _reset_index_for_supply(_index As UInt32, _supply As LayoutOM)
            _check_undo()
            Dim _active_db As  _
                SourceToSupply(Of SourceType, ContainerType) = DirectCast(ActiveSwitchboard(), _
                                                                          SourceToSupply(Of SourceType, ContainerType))
            ' This board's slot in the active board's list. If the board is absent, nothing is
            ' changed.
            Dim _current_index As Integer = _active_db._switchboards.IndexOf(Me)
            If (_current_index < 0) Then Exit Sub
            _active_db._supplies_indices(_current_index) = _index
        End Sub

        ''' <summary>
        ''' The unsigned index is stored as an Integer, and the change-of-index post-operation runs
        ''' after it.
        ''' </summary>
        Public Sub _reset_layout_manager_index(_index As UInt32)
            _check_undo()
            _layout_manager_index._val = CInt(_index)
            _handle_change_of_index_post_op()
        End Sub

        Function _number_of_switches_effective_layout() As UInt32
        End Function

        ''' <summary>
        ''' Counts supplies that are not Nothing and are not SingleSourceOM. For supplies {a
        ''' SingleSourceOM, Nothing, another circuit} the count is 1.
        ''' </summary>
        Function _distribution_supplies() As UInt32

            Return (From _circuit As CircuitOM In Supplies
                    Where _circuit IsNot Nothing AndAlso TryCast(_circuit, SingleSourceOM) Is Nothing).Count

        End Function

        ''' <summary>
        ''' Walks to the right until there is no next board. When the switch is open, the next board
        ''' is told to force its layout manager for coupling and the walk stops there. The walk also
        ''' stops if the next board is removing this board.
        ''' </summary>
        Protected Sub _traverse_switchboards()
            Dim _next_switchboard As SwitchBoardOM = _get_active_next()
            If (_next_switchboard Is Nothing) Then Exit Sub
            If (_switch_open()) Then
                _next_switchboard._force_layout_manager_for_coupling()
                Exit Sub
            End If
            If (_next_switchboard._removing_coupled_switchboard Is Me) Then Exit Sub
            _next_switchboard._traverse_switchboards()
        End Sub

        Private Sub _traverse_switchboards1()
            _traverse_switchboards()
        End Sub

        ''' <summary>
        ''' Checks the boards to the left: it is True if the previous board is the circuit, or if
        ''' that board is itself supplied from it. With no previous board, the function returns
        ''' Nothing.
        ''' </summary>
        Function _eventually_supplied_from_here(_circuit As CircuitOM) As Object Implements _
            SwitchBoardOM._eventually_supplied_from_here
            Dim _switchboard As SwitchBoardOM = _get_active_previous()
            If (_switchboard IsNot Nothing) Then _
                Return _switchboard Is _circuit Or _
                        _switchboard._eventually_supplied_from_here(_circuit)
        End Function

        Protected Sub _prepare_for_layers_transfer()
            Dim _root_container As RootContainer
            Dim _central_switchboard As SwitchBoardOM
            Dim _active As Boolean
        End Sub

#End Region

#End Region

#Region "Overrides to facilitate coupling exporting to navisworks"
        ''' <summary>
        ''' Calls the base behaviour unchanged.
        ''' </summary>
        Public Overrides Sub _remove_as_supply_to_downstream_switchboards()
            MyBase._remove_as_supply_to_downstream_switchboards()
        End Sub
#End Region
    End Class


End Namespace
#End If
