Option Explicit On

Imports PelmeRa.Bases
Imports PelmeRa.Groups
Imports PelmeRa.Components
Imports PelmeRa.Primitives
Imports PelmeRa.Algo

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions

Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Render

Imports vdNamespace = MiviTro.Professional.ComponentModel


Namespace Layouts

#Region "SourceToSupply"
    ''' <summary>
    ''' Module for the single board layout.
    ''' Consists of feeder to the left and direct supplies to the right
    ''' </summary>
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {New, Class, Primitives.FeederOM},
                                               ContainerType As {New, Groups.BasicContainer(Of Primitives.CircuitOM)})
        Inherits Layouts.BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM
#Region "Inheritance"
        ''' <summary>
        ''' Property for sub-classes
        ''' </summary>
        Public Overloads Function _next_position() As gPoint
            _check_undo()
            Return Internal._next_position
        End Function
        Protected Sub _place_next_switchboard_internal()
            _check_undo()
            'new coordinates
            Dim p As gPoint = _next_position()
            'deduct actual coordinates of destination switchboard
            Dim ether As SwitchBoardOM = _get_active_next()
            ' Offset from the next board's last placed position to the new one, e.g. new (120, 0)
            ' and previous (100, 0) give (20, 0).
            Dim t As gPoint = p - CType(ether.Internal._previous_position, gPoint)
            ether.Displacement += t
            ether.Displacement = t
            ether.RaiseDrawConductor()

        End Sub
        Public Sub _place_next_switchboard()
            If _next_switchboard._val IsNot Nothing Then
                _check_undo()
                _placing = True

                _place_next_switchboard_internal()

                _placing = False
            End If
        End Sub
        ''' <summary>
        ''' Recurses along the active next boards until one has no next link; only a central board
        ''' runs AfterModification.
        ''' </summary>
        Public Sub _place_next_switchboards()
            If _next_switchboard._val IsNot Nothing Then
                _place_next_switchboard()
                _get_active_next._place_next_switchboards()
                If _is_central Then
                    AfterModification()
                End If
            End If

        End Sub

#End Region
#Region "Position"
        Public Function _switch_open() As Boolean Implements SwitchBoardOM._switch_open
            Return Internal._switch_open
        End Function

        ''' <summary>
        ''' Returns the active board behind the link, or Nothing when not coupled on this side.
        ''' </summary>
        Protected Function _get_active_previous() As SwitchBoardOM
            If _previous_switchboard._val IsNot Nothing Then
                Return _previous_switchboard._val.ActiveSwitchboard
            Else
                Return Nothing
            End If
        End Function
        Protected Function _get_active_next() As SwitchBoardOM
            If _next_switchboard._val IsNot Nothing Then
                Return _next_switchboard._val.ActiveSwitchboard
            Else
                Return Nothing
            End If
        End Function
        ''' <summary>
        ''' Proceed on all switchboards toward right
        ''' </summary>
        Public Sub _make_not_central_switchboard_right()
            _check_undo()
            _make_not_central_switchboard()
            If _next_switchboard._val IsNot Nothing Then
                Dim t = _get_active_next()
                ' The walk stops before a board with CoupledNoSource set, leaving that board and
                ' those beyond it untouched.
                If t IsNot Nothing AndAlso t.CoupledNoSource = False Then
                    t._make_not_central_switchboard_right()
                End If
            End If
        End Sub
        ''' <summary>
        ''' Proceed on all switchboards toward left
        ''' </summary>
        Public Sub _make_not_central_switchboard_left()
            _check_undo()
            _make_not_central_switchboard()
            If _previous_switchboard._val IsNot Nothing Then
                Dim t = _get_active_previous()
                ' Same stop rule as the walk to the right.
                If t IsNot Nothing AndAlso t.CoupledNoSource = False Then
                    t._make_not_central_switchboard_left()
                End If
            End If
        End Sub
        ''' <summary>
        ''' Make this swb NOT Central.
        ''' </summary>
        Public Sub _make_not_central_switchboard()
            ' The flag makes a nested call during the group removal a no-op, so each board is
            ' demoted once.
            If _making_not_central = False Then
                _check_undo()
                _making_not_central = True
                _remove_from_other_vdgroups()
                _central_switchboard._val = False
                _making_not_central = False
            End If
        End Sub

        ''' <summary>
        ''' _cond True leaves out this board's own entities; every board further right is called
        ''' with False, so their entities are always included, down to the end of the chain.
        ''' </summary>
        Protected Function _obtain_vdgroups_from_right(Optional _cond As Boolean = False) As vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_right
            Dim r As New vdGroup
            If _cond = False Then
                For Each e In _group
                    r.AddItem(e)
                Next
            End If
            If _next_switchboard._val IsNot Nothing Then
                Dim sp = _get_active_next()
                If sp IsNot Nothing Then
                    r.AddRange(sp._obtain_vdgroups_from_right(False))
                End If
            End If
            Return r
        End Function
        Protected Function _obtain_vdgroups_from_left(Optional _cond As Boolean = False) As vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_left
            Dim r As New vdGroup
            If _cond = False Then
                For Each e In _group
                    r.AddItem(e)
                Next
            End If
            If _previous_switchboard._val IsNot Nothing Then
                Dim sp = _get_active_previous()
                If sp IsNot Nothing Then
                    r.AddRange(sp._obtain_vdgroups_from_left(False))
                End If
            End If
            Return r
        End Function
        ''' <summary>
        ''' In case of Central Switchboard, update layers from other switchboards right and left. This should be done from active switchboard.
        ''' </summary>
        Protected Sub _add_from_other_vdgroups() Implements SwitchBoardOM._add_from_other_vdgroups
            _check_undo_vdgroup()
            ' True on both sides so the central board never gathers its own entities into itself.
            Dim t = _obtain_vdgroups_from_left(True)
            Dim e = _obtain_vdgroups_from_right(True)
            _add_from_group(t)
            _add_from_group(e)
        End Sub
        ''' <summary>
        ''' In case of Central Switchboard, update layers from other switchboards to right and left. This should be done from active switchboard.
        ''' </summary>
        Protected Sub _remove_from_other_vdgroups() Implements SwitchBoardOM._remove_from_other_vdgroups
            _check_undo_vdgroup()
            Dim t = _obtain_vdgroups_from_left(True)
            Dim e = _obtain_vdgroups_from_right(True)
            _remove_from_group(t)
            _remove_from_group(e)
        End Sub
        Public Sub _remove_from_other_vdgroups_left()
            _check_undo_vdgroup()
            Dim t = _obtain_vdgroups_from_left(True)
            _remove_from_group(t)
        End Sub
        Public Sub _remove_from_other_vdgroups_right()
            _check_undo_vdgroup()
            Dim e = _obtain_vdgroups_from_right(True)
            _remove_from_group(e)
        End Sub
        Public Sub _add_from_other_vdgroups_left()
            _check_undo_vdgroup()
            Dim t = _obtain_vdgroups_from_left(True)
            _add_from_group(t)
        End Sub
        Public Sub _add_from_other_vdgroups_right()
            _check_undo_vdgroup()
            Dim e = _obtain_vdgroups_from_right(True)
            _add_from_group(e)
        End Sub
        ''' <summary>
        ''' Order matters: the former central board strips its gathered groups, both directions are
        ''' demoted, and only then is this board flagged central.
        ''' </summary>
        Public Sub _make_central_switchboard(_former_central_switchboard As SwitchBoardOM)
            _check_undo()
            If _former_central_switchboard IsNot Nothing Then
                _former_central_switchboard._remove_from_other_vdgroups()
            End If
            _make_not_central_switchboard_left()
            _make_not_central_switchboard_right()
            ' Must follow the two walks above, which also clear this board's own central flag.
            _central_switchboard._val = True
            ' Removing before adding leaves this board holding the neighbours' entities once,
            ' whether or not it held them already.
            _remove_from_other_vdgroups()
            _add_from_other_vdgroups()
        End Sub
#End Region
#Region "Layout"
        ''' <summary>
        ''' With no central flag holder, a board counts as central; in presentation mode every board
        ''' does.
        ''' </summary>
        Public ReadOnly Property _is_central As Boolean
            Get
                If _central_switchboard IsNot Nothing Then
                    Return _central_switchboard._val OrElse _presentation_mode
                Else
                    Return True
                End If
            End Get
        End Property
        ''' <summary>
        ''' Returns Object, so callers convert with CBool; True when this board's orientation type
        ''' equals the manager's or its mirror, and True with no layout manager.
        ''' </summary>
        Protected Function _condition_for_managed_conductors()
            If LayoutManager IsNot Nothing Then
                Dim myOrientation As Algo.Relative = LayoutManager.Orientation
                Dim myOrientation_1 = myOrientation.GetType
                Dim myOrientation_2 = Algo._mirror(myOrientation).GetType
                Dim my As Object = Orientation.GetType
                Return my Is myOrientation_1 Or my Is myOrientation_2
            Else
                Return True
            End If
        End Function
        Protected Sub _switchboard_reorientation_post_op()
            If LayoutManager IsNot Nothing Then
                LayoutManager._padding_adjustment_handler()
            End If
        End Sub
        Protected Overrides Sub _reorientation_before_layout_operation()
            _check_undo()
            If CBool(_condition_for_managed_conductors) Then
                _perform_supplies_reordering_for_coupled_arrangement()
            End If
        End Sub
        ''' <summary>
        ''' A non-central board passes the rotation to its central board, so the coupled group is
        ''' rotated once from there.
        ''' </summary>
        Public Overrides Sub Reorientate(_matrix As Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True)
            If _is_central Then
                MyBase.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            Else
                _obtain_central_switchboard.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            End If
        End Sub
        Public Overrides Sub _copy_from_conductor_paddings(_circuit As Primitives.LayoutOM, _old_ecs As Matrix, _new_ecs As Matrix)
        End Sub
#End Region
#Region "Coupling"
        Public Sub _make_previous_switchboard(_switchboard As SwitchBoardOM) Implements SwitchBoardOM._make_previous_switchboard
            _check_undo()
            _previous_switchboard._val = _switchboard
            _formerly_active_to_left = False
            AfterModification()
        End Sub
        Protected Sub _make_next_switchboard(_switchboard As SwitchBoardOM)
            _check_undo()
            _next_switchboard._val = _switchboard
            _formerly_active_to_right = False
            AfterModification()
        End Sub
        ''' <summary>
        ''' A coupling board has no incoming devices of its own, and its incoming conductor is
        ''' hidden.
        ''' </summary>
        Protected Sub _remove_devices_from_coupling_swb(s As SwitchBoardOM)
            Dim node = CType(s.TreeNode, db)
            node._use_rcd = False
            node._useCPD = False
            node._useIncomerEarth = False
            node._useIncomerSC = False
            node._use_isolating_switch = False
            node._HideConductor = True
        End Sub
        Protected Sub _create_switchboard_for_next_switchboard()
            _check_undo()
            _switchboard_next._val = _create_switchboard(Nothing)
            _remove_devices_from_coupling_swb(_switchboard_next._val)
            _switchboard_next._val._undo_active = True
        End Sub
        Protected Sub _create_switchboard_for_previous_switchboard() Implements SwitchBoardOM._create_switchboard_for_previous_switchboard
            _check_undo()
            _switchboard_previous._val = _create_switchboard(Nothing)
            _remove_devices_from_coupling_swb(_switchboard_previous._val)
            _switchboard_previous._val._undo_active = True
        End Sub
        Protected Sub _prepare_for_coupling()
            _check_undo()
            Internal._initialize_next_array()
            Internal._make_coupler_open()
        End Sub

        Sub _initialize_previous_array()
            _check_undo()
            Internal._initialize_previous_array()
        End Sub

        Protected Sub _check_for_layer(_circuit As CircuitOM, _direction As Boolean)
            Dim r = _obtain_root_container()
            Dim lay = _circuit.Layer
            If r._contains_key(_circuit) Then
                If _direction Then
                    _add_to_layers_dictionary_from_left(r, lay)
                Else
                    _add_to_layers_dictionary_from_right(r, lay)
                End If
            End If
        End Sub
        Public Sub _remove_conductor_paddings()
            _check_undo()
            Dim t As LayoutOM

            ' Empty slots are skipped; each padding is removed with the index stored at the same
            ' position.
            For i = 0 To _supplies.Length - 1
                t = _supplies(i)
                If t IsNot Nothing Then
                    _remove_conductor_padding(t, _supplies_indices(i))
                End If
            Next
        End Sub
        Protected Sub _remove_conductors_other_layers()
            For i = 0 To _supplies.Length - 1
                Dim _circuit = _supplies(i)
                ' Only supplies on another layer than this board lose their conductor; the index
                ' is passed so the source deletes the matching conductor.
                If _circuit IsNot Nothing AndAlso _circuit.Layer IsNot Layer Then
                    Source.DeleteConductor(i)
                End If
            Next
        End Sub
        Protected Sub _remove_next_switchboard_from_layers_dictionary(_switchboard As SwitchBoardOM)
            _obtain_root_container._remove_from_layers_dictionary(_switchboard)
        End Sub
        ''' <summary>
        ''' initialize the next switchboard, remove it from layers dictionary of active page, store it to _next_board property
        ''' and update my previous board
        ''' </summary>
        ''' <param name="_switchboard"></param>
        ''' <remarks></remarks>
        Public Sub _install_next_switchboard(_switchboard As SwitchBoardOM) Implements SwitchBoardOM._install_next_switchboard
            ' With no board given, a copy without children is made whose tree node mirrors this
            ' board's node.
            If _switchboard Is Nothing Then
                'create new switchboard
                _switchboard = clone_no_children()
                _switchboard.TreeNode = New db
                _switchboard.TreeNode._mirror(TreeNode)
                CType(_switchboard.TreeNode, db)._ShowLength = GlobalData.Options_DefaultShowLength
                _switchboard._make_previous_switchboard(Me)
            End If
            _check_undo()

            ' The central board to the left is fetched before the new board is linked, so its
            ' groups can be stripped against the old chain and rebuilt against the new one.
            Dim ether = _obtain_central_switchboard_left()

            _formerly_active_to_right = False

            '1.---remove it from other layers
            ether._remove_from_other_vdgroups()

            'note _switchboard._make_previous_switchboard(Me) is not done in next line.........
            _make_next_switchboard(_switchboard)

            '2.---add from other layers
            ether._make_central_switchboard(ether)
            _create_switchboard_for_next_switchboard()
            _switchboard._create_switchboard_for_previous_switchboard()
            ' Called again once the coupling boards exist; it also resets the new board's
            ' _formerly_active_to_left and runs AfterModification.
            _switchboard._make_previous_switchboard(Me)


            _switchboard._initialize_previous_array()
            _switchboard._remove_layout_manager()
            _switchboard._remove_conductor_paddings()

            ' After this the new board is reached only through this chain, not through the root
            ' container's layers dictionary.
            _remove_next_switchboard_from_layers_dictionary(_switchboard)
            ether._add_from_other_vdgroups()
            _reset_coords()
            _prepare_for_coupling()
            _place_next_switchboard()

            _padding_adjustment_handler()
            If LayoutManager IsNot Nothing Then
                LayoutManager._padding_adjustment_handler()
            End If
            Update()
            _RunLayout(True)
            RaiseNeedLayout()
            _switchboard.RaiseDrawConductor()
        End Sub
        ''' <summary>
        ''' index is the loop variable: it holds the found slot, _supplies.Length when every slot is
        ''' Nothing, or 0 when the array is empty.
        ''' </summary>
        Protected Function _first_available_supply(ByRef index As Integer) As LayoutOM
            For index = 0 To _supplies.Length - 1
                If _supplies(index) IsNot Nothing Then
                    Return _supplies(index)
                End If
            Next
            Return Nothing
        End Function
        Protected Sub _repair_pages(_former_central_switchboard As SwitchBoardOM)
            Dim r = _obtain_root_container()
            ' The board is reassigned to its own layer only when the layout manager sits on
            ' another one.
            If _layout_manager._val.Layer IsNot Layer Then
                r._appoint_new_circuit_to_layer(Me, Layer)
            End If
        End Sub
        Public Function _remove_previous_switchboard() As Boolean
            _check_undo()
            Return _remove_previous_switchboard_internal()
        End Function
        Protected Function _remove_previous_switchboard_internal() As Boolean
            _check_undo()
            ' The central board is captured before the left link is cleared, since afterwards the
            ' search to the left can no longer reach it.
            Dim t = _obtain_central_switchboard()

            _previous_switchboard._val = Nothing
            _switchboard_previous._val = Nothing
            _remove_all_references_previous()
            ' With no central board on the right, this board takes over and the former central
            ' board t strips the groups it gathered.
            If _obtain_central_switchboard_right() Is Nothing Then _make_central_switchboard(t)
            _obtain_central_switchboard._add_from_other_vdgroups()
            _check_layout_manager()

            _repair_pages(t)
            _reset_coords()
            _padding_adjustment_handler()
            If LayoutManager IsNot Nothing Then
                LayoutManager._padding_adjustment_handler()
            End If
            Internal._remove_all_coupler_devices_a()
            AfterModification()
            Return True
        End Function
        ''' <summary>
        ''' Becomes central only when no central board is found to the left.
        ''' </summary>
        Protected Sub _check_central()

            'If Not Central Switchboard
            If _obtain_central_switchboard_left() Is Nothing Then
                _check_undo()
                _make_central_switchboard(Nothing)
            End If
        End Sub

        Protected Sub _manage_vdgroup_for_decoupling_left() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_left
            'optional operation
            _check_undo()
            _remove_from_other_vdgroups_left()
        End Sub

        Protected Sub _manage_vdgroup_for_decoupling_right() Implements SwitchBoardOM._manage_vdgroup_for_decoupling_right
            'optional operation
            _check_undo()
            _remove_from_other_vdgroups_right()
        End Sub
        ''' <summary>
        ''' internal routine
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub _remove_next_switchboard_internal(Optional _clear_next_switchboard As Boolean = True)
            _check_undo()
            ' Captured before the link is cleared below, because _get_active_next returns Nothing
            ' once _next_switchboard._val is Nothing.
            Dim ether = _get_active_next()
            'find the central switchboard
            Dim another = _obtain_central_switchboard()

            'remove it from other layers
            another._remove_from_other_vdgroups()

            _next_switchboard._val = Nothing
            _switchboard_next._val = Nothing
            _remove_all_references_next()
            another._add_from_other_vdgroups()
            ' The next board drops its own back link here, unless it is being disposed; layout is
            ' redrawn only when that removal reports True.
            If _clear_next_switchboard And ether._disposing = False Then
                If ether._remove_previous_switchboard Then ether.RaiseNeedLayout()
            End If
            Internal._remove_all_coupler_devices_b()
            _padding_adjustment_handler()
            If LayoutManager IsNot Nothing Then
                LayoutManager._padding_adjustment_handler()
            End If
            _reset_coords()
            AfterModification()
        End Sub
        Public Sub _remove_next_switchboard(Optional for_orphan As Boolean = False)
            _check_undo()
            Dim t = _get_active_next()
            ' Decoupling is refused while either board feeds the other across the coupler; with
            ' for_orphan the refusal is silent.
            If _active_supply._val Is t Or t.ActiveSupply Is Me Then
                If for_orphan = True Then Return
                MessageBox.Show("Operation cannot be performed until coupler is made open.", "Coupling", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Dim tr = _obtain_tree_view()
            Dim _a As Integer

            ' The whole decoupling is one undo step; _a carries the token from the begin call to
            ' the end call.
            tr._RaiseNeedsBeginUndo("Decoupling", False, _a)

            ' Conductor redraws are suppressed only for the duration of the internal removal.
            SkipRaiseDrawConductor = True
            _remove_next_switchboard_internal()
            SkipRaiseDrawConductor = False
            tr._RaiseNeedsEndUndo(_a)
        End Sub
#End Region
#Region "Miscellaneous"
        ''' <summary>
        ''' _coupled and _coupled_after both test only the link to the right.
        ''' </summary>
        Public ReadOnly Property _coupled As Boolean
            Get
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property _coupled_previously As Boolean
            Get
                Return _previous_switchboard._val IsNot Nothing
            End Get
        End Property

        Public ReadOnly Property _coupled_after As Boolean
            Get
                Return _next_switchboard._val IsNot Nothing
            End Get
        End Property
        Public Overrides Sub _handle_cpd_from_source(node As element)
            _check_undo()
            Dim nodeElement = CType(node, element)
            Dim b = _get_active_next()
            Dim c = _get_active_previous()
            ' When the next board is the active supply, this board is fed from the right, so its
            ' device goes to that board's Before side; fed from the left, it goes to the previous
            ' board's After side.
            If ActiveSupply Is b Then
                ' Without a CPD, Nothing is passed so the coupled board clears its device.
                If nodeElement.useCPD = True Then
                    Dim _id = nodeElement.DeviceInSC.SymbolName.Clone
                    Dim TextVal = nodeElement.DeviceInSC.getShortDescription(nodeElement.DeviceSettings, nodeElement.CPDPoles, nodeElement.ParallelProtection, nodeElement._AFDD, nodeElement._rcbo_type, False, False, True, Nothing, nodeElement.HideKA, nodeElement, False).Clone
                    b._handle_coupled_sc(node, _id, TextVal, CoupledSide.Before, False)
                Else
                    b._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.Before, False)
                End If
            ElseIf ActiveSupply Is c Then
                If nodeElement.useCPD = True Then
                    Dim _id = nodeElement.DeviceInSC.SymbolName.Clone
                    Dim TextVal = nodeElement.DeviceInSC.getShortDescription(nodeElement.DeviceSettings, nodeElement.CPDPoles, nodeElement.ParallelProtection, nodeElement._AFDD, nodeElement._rcbo_type, False, False, True, Nothing, nodeElement.HideKA, nodeElement, False).Clone
                    c._handle_coupled_sc(node, _id, TextVal, CoupledSide.After, False)
                Else
                    c._handle_coupled_sc(node, Nothing, Nothing, CoupledSide.After, False)
                End If
            Else
                MyBase._handle_cpd_from_source(node)
            End If
        End Sub
        Public Overrides Sub _handle_rcd_from_source(node As element)
            _check_undo()
            Dim nodeElement = CType(node, element)
            Dim b = _get_active_next()
            Dim c = _get_active_previous()
            ' Same routing as for the CPD, applied to the RCD and earth data.
            If ActiveSupply Is b Then
                If nodeElement.use_rcd = True Then
                    Dim _id = nodeElement.DeviceInRCD.SymbolName.Clone
                    Dim TextVal = nodeElement.getUseRCDDescription(False, True).Clone
                    b._handle_coupled_earth(node, _id, TextVal, CoupledSide.Before, False)
                Else
                    b._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.Before, False)
                End If
            ElseIf ActiveSupply Is c Then
                If nodeElement.use_rcd = True Then
                    Dim _id = nodeElement.DeviceInRCD.SymbolName.Clone
                    Dim TextVal = nodeElement.getUseRCDDescription(False, True).Clone
                    c._handle_coupled_earth(node, _id, TextVal, CoupledSide.After, False)
                Else
                    c._handle_coupled_earth(node, Nothing, Nothing, CoupledSide.After, False)
                End If
            Else
                MyBase._handle_rcd_from_source(node)
            End If
        End Sub
        Public Function _find_formerly_active_right() As Boolean
            Return _formerly_active_right._val
        End Function
        Public Function _find_formerly_active_left() As Boolean
            Return _formerly_active_left._val
        End Function

        Protected Sub _maintain_devices_internal(_other_node As db)
            Dim t = CType(TreeNode, db)
            ' The flag is set only while usage and device ids are copied; usage is copied before
            ' the ids.
            t._pre_make_close_op = True

            'maintain used switches
            _copy_node_protective_devices_usage_internal(_other_node, t)

            'maintain used protective devices
            _copy_node_protective_devices_ids(_other_node, t)


            t._pre_make_close_op = False

        End Sub
        Protected Sub _maintain_coupled_devices_next()
            _check_undo()
            ' Devices are copied only when the right side was formerly active.
            If _find_formerly_active_right() Then
                Dim node = CType(_get_active_next._previous_board.TreeNode, db)
                _maintain_devices_internal(node)
            End If
        End Sub
        Protected Sub _maintain_coupled_devices_previous()
            _check_undo()
            ' Same rule as for the next side, using the left flag.
            If _find_formerly_active_left() Then
                Dim node = CType(_get_active_previous._next_board.TreeNode, db)
                _maintain_devices_internal(node)
            End If
        End Sub
        Public Sub _coupler_devices_reversed_a(_reversed As Boolean)
            _check_undo()
            Internal._coupler_devices_reversed_a(_reversed)
        End Sub
        Public Sub _coupler_devices_reversed_b(_reversed As Boolean)
            _check_undo()
            Internal._coupler_devices_reversed_b(_reversed)
        End Sub
        ''' <summary>
        ''' Apply Closed state for next switchboard while previously applied Open state
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub _qmake_closed_next() Implements SwitchBoardOM._qmake_closed_next
            ' Skipped when the next board already feeds this one, so closing twice changes
            ' nothing.
            If Not ActiveSupply Is _get_active_next() Then
                _check_undo()
                Dim _switchboard As SwitchBoardOM = _switchboard_next._val
                Dim t_coupled_board_previous = CType(_switchboard, SourceToSupply(Of SourceType, ContainerType))

                _handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)

                Dim _board As SwitchBoardOM = _get_active_next()
                Dim r = _obtain_root_container()

                ' Read before _coupling_swb_care and the flag reset below, because only the
                ' earlier value decides whether to shift down.
                Dim _previously_Formerly_active_to_right = _formerly_active_to_right
                _coupling_swb_care(DirectCast(_switchboard, SwitchBoardOM))

                Dim _index As Guid
                _open_close_pre_op(_index, r, _switchboard, False, True)
                ' The active side moves across: this board is no longer marked active to the
                ' right, the next board becomes marked active to the left.
                _formerly_active_to_right = False
                _board._formerly_active_to_left = True
                t_coupled_board_previous.MakeClosedForNextSwitchboard()
                _make_closed_post_op(_switchboard, _board, -1, _obtain_root_container, _index)
                _copy_coupling_board_devices(False)
                If _previously_Formerly_active_to_right Then
                    _shift_down()
                End If
            End If
        End Sub
        Protected Sub _qmake_closed_previous() Implements SwitchBoardOM._qmake_closed_previous
            If Not ActiveSupply Is _get_active_previous() Then
                _check_undo()
                Dim _switchboard As SwitchBoardOM = _switchboard_previous._val
                Dim t_coupled_board_next = CType(_switchboard, SourceToSupply(Of SourceType, ContainerType))

                _handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before)
                Dim _board As SwitchBoardOM = _get_active_previous()
                Dim r = _obtain_root_container()

                ' Read before the flag is reset, mirroring _qmake_closed_next.
                Dim _previously_Formerly_active_to_left = _formerly_active_to_left
                _coupling_swb_care(DirectCast(_switchboard, SwitchBoardOM))

                Dim _index As Guid
                _open_close_pre_op(_index, r, _switchboard, False, True)
                ' Mirror of the closing to the right: the previous board becomes marked active to
                ' the right.
                _formerly_active_to_left = False
                _board._formerly_active_to_right = True
                t_coupled_board_next.MakeClosedForPreviousSwitchboard()
                _make_closed_post_op(_switchboard, _board, -1, _obtain_root_container, _index)
                _copy_coupling_board_devices(True)
                If _previously_Formerly_active_to_left Then
                    _shift_down()
                End If
            End If
        End Sub
        ''' <summary>
        ''' True handles the coupling board on the previous side, as _qmake_closed_previous passes;
        ''' False handles the next side.
        ''' </summary>
        Public Sub _copy_coupling_board_devices(right As Boolean)
            If right Then
                Dim t_coupled_board_right = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                t_coupled_board_right._exchange_couple_switchboard_devices(CType(t_coupled_board_right._get_active_previous.SwitchboardNext.TreeNode, db), CType(t_coupled_board_right.TreeNode, db))
            Else
                Dim t_coupled_board_left = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                t_coupled_board_left._exchange_couple_switchboard_devices(CType(t_coupled_board_left._get_active_next.SwitchboardPrevious.TreeNode, db), CType(t_coupled_board_left.TreeNode, db))
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Non-central boards report the central board's spacing, or 0 when no central board is
        ''' found.
        ''' </summary>
        Public Overrides ReadOnly Property SwitchboardspX As Double
            Get
                Dim central As SwitchBoardOM = _obtain_central_switchboard()
                If central IsNot Me Then
                    If central Is Nothing Then Return 0
                    Return central.SwitchboardspX
                End If
                Return MyBase.SwitchboardspX
            End Get
        End Property
    End Class
#End Region
End Namespace
