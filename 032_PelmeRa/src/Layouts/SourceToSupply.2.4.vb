Imports System.Windows.Forms
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Namespace Layouts
    <Serializable>
    Partial Public Class SourceToSupply(Of SourceType As {Class, New, Primitives.FeederOM},
                                                      ContainerType As {New, BasicContainer(Of Primitives.CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, System.Runtime.Serialization.ISerializable

#Region "Overrides"
        Public Sub _add_from_other_vdgroups_left() Implements Primitives.SwitchBoardOM._add_from_other_vdgroups_left
            _check_undo_vdgroup()
            Dim _g As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            _add_from_group(_g)
        End Sub
        Public Sub _add_from_other_vdgroups_right() Implements Primitives.SwitchBoardOM._add_from_other_vdgroups_right
            _check_undo_vdgroup()
            Dim _g As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _add_from_group(_g)
        End Sub

        ''' <summary>
        ''' Order matters: the former central board drops its group first, then both neighbours are
        ''' demoted, and only after the flag is set is this board's own group rebuilt (removed, then
        ''' re-added).
        ''' </summary>
        Public Sub _make_central_switchboard(_former_central_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._make_central_switchboard
            _check_undo()
            If _former_central_switchboard IsNot Nothing Then _former_central_switchboard._remove_from_other_vdgroups()
            _make_not_central_switchboard_left()
            _make_not_central_switchboard_right()
            Me._central_switchboard._val = True
            _remove_from_other_vdgroups()
            _add_from_other_vdgroups()
        End Sub

        Public ReadOnly Property _is_central As Boolean Implements Primitives.SwitchBoardOM._is_central
            Get
                ' A board whose central flag holder is Nothing counts as central, so an uncoupled
                ' board is its own central board.
                Return Me._central_switchboard Is Nothing OrElse Me._central_switchboard._val
            End Get
        End Property


        ''' <summary>
        ''' True when this board's orientation type equals the layout manager's orientation type or
        ''' the type of its mirror. With no layout manager it is always True.
        ''' </summary>
        Protected Function _condition_for_managed_conductors() As Object
            If Me.LayoutManager IsNot Nothing Then
                With Me.LayoutManager
                    Dim _ot As Type
                    Dim _orientation As Algo.Relative = .Orientation
                    Dim _t As Type = _orientation.GetType
                    _ot = Algo._mirror(_orientation).GetType
                    Dim _orientationtype As Type = Me.Orientation.GetType
                    Return _orientationtype Is _t Or _orientationtype Is _ot
                End With
            Else
                Return True
            End If
        End Function

        Protected Sub _switchboard_reorientation_post_op()
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._padding_adjustment_handler()
        End Sub
        Protected Overrides Sub _reorientation_before_layout_operation()
            _check_undo()
            ' The condition is returned as Object, so it is converted before use.
            If CBool(_condition_for_managed_conductors()) Then Me._perform_supplies_reordering_for_coupled_arrangement()
        End Sub

        Public Overrides Sub Reorientate(_matrix As MiviTro.Geometry.Matrix,
                                         Optional ByVal _upstream As Boolean = True,
                                         Optional ByVal _layout As Boolean = True,
                                         Optional ByVal _reapply_receiver As Boolean = True)

            ' Boards other than the central one pass the matrix to the central board, so the
            ' coupled boards are reoriented as one.
            If Me._is_central Then
                MyBase.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            Else
                Dim _sw As Primitives.LayoutOM = Me._obtain_central_switchboard
                _sw.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
            End If
        End Sub

        ''' <summary>
        ''' Deliberately empty: conductor paddings are not copied for this board.
        ''' </summary>
        Public Overrides Sub _copy_from_conductor_paddings(_circuit As Primitives.LayoutOM,
                                                           ByVal _old_ecs As MiviTro.Geometry.Matrix,
                                                           ByVal _new_ecs As MiviTro.Geometry.Matrix)
        End Sub

        ''' <summary>
        ''' Assigning a previous board clears the formerly-active-to-left flag.
        ''' </summary>
        Public Sub _make_previous_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._make_previous_switchboard
            _check_undo()
            Me._previous_switchboard._val = _switchboard
            Me._formerly_active_to_left = False
            Me.AfterModification()
        End Sub

        ''' <summary>
        ''' Assigning a next board clears the formerly-active-to-right flag.
        ''' </summary>
        Protected Sub _make_next_switchboard(_switchboard As Primitives.SwitchBoardOM)
            _check_undo()
            Me._next_switchboard._val = _switchboard
            Me._formerly_active_to_right = False
            Me.AfterModification()
        End Sub
        ''' <summary>
        ''' A coupling board carries no protective or isolating devices of its own, and its
        ''' conductor is hidden.
        ''' </summary>
        Protected Sub _remove_devices_from_coupling_swb(ByVal s As Primitives.SwitchBoardOM)
            Dim _node As db = s.TreeNode
            With _node
                ._use_rcd = False
                ._useCPD = False
                ._useIncomerEarth = False
                ._useIncomerSC = False
                ._use_isolating_switch = False
                ._HideConductor = True
            End With
        End Sub

        Protected Sub _create_switchboard_for_next_switchboard()
            _check_undo()
            Me._switchboard_next._val = Me._create_switchboard
            Me._remove_devices_from_coupling_swb(Me._switchboard_next._val)
            Me._switchboard_next._val._undo_active = True

        End Sub
        Protected Sub _create_switchboard_for_previous_switchboard() Implements Primitives.SwitchBoardOM._create_switchboard_for_previous_switchboard
            _check_undo()
            Me._switchboard_previous._val = Me._create_switchboard
            Me._remove_devices_from_coupling_swb(Me._switchboard_previous._val)
            Me._switchboard_previous._val._undo_active = True

        End Sub
        Protected Sub _prepare_for_coupling()
            _check_undo()
            Me.Internal._initialize_next_array()
            Me.Internal._make_coupler_open()
        End Sub
        Public Sub _initialize_previous_array() Implements SwitchBoardOM._initialize_previous_array
            _check_undo()
            Me.Internal._initialize_previous_array()
        End Sub
        Protected Sub _check_for_layer(_circuit As CircuitOM, ByVal _direction As Boolean)
            Dim _root As RootContainer
            _root = Me._obtain_root_container
            Dim _layer As MiviTro.Professional.vdPrimaries.vdLayer = _circuit.Layer
            If _root._contains_key(_circuit) Then
                If _direction Then
                    Me._add_to_layers_dictionary_from_left(_root, _layer)
                Else
                    Me._add_to_layers_dictionary_from_right(_root, _layer)
                End If
            End If
        End Sub
        Public Sub _remove_conductor_paddings()
            _check_undo()
            Dim _supply As LayoutOM
            ' Empty supply slots are skipped. Each supply is paired with the index stored at the
            ' same position in _supplies_indices.
            For _m As Integer = 0 To Me._supplies.Length - 1
                _supply = CType(Me._supplies(_m), LayoutOM)
                If _supply IsNot Nothing Then Me._remove_conductor_padding(_supply, Me._supplies_indices(_m))
            Next
        End Sub
        Protected Sub _remove_conductors_other_layers()

            Dim _supply As CircuitOM
            For _m As Integer = 0 To Me._supplies.Length - 1
                _supply = Me._supplies(_m)
                If _supply IsNot Nothing Then
                    ' A conductor whose supply sits on a layer other than this board's is deleted
                    ' by its slot index.
                    If _supply.Layer IsNot Me.Layer Then Me.Source.DeleteConductor(_m)
                End If
            Next
        End Sub
        Protected Sub _remove_next_switchboard_from_layers_dictionary(ByVal _switchboard As Primitives.SwitchBoardOM)
            Me._obtain_root_container._remove_from_layers_dictionary(_switchboard)
        End Sub
#End Region

        ''' <summary>
        ''' A Nothing argument creates the neighbour here: a childless clone with a fresh tree node
        ''' mirrored from this one, already linked back to this board.
        ''' </summary>
        Public Sub _install_next_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._install_next_switchboard
            If _switchboard Is Nothing Then
                _switchboard = clone_no_children()
                _switchboard.TreeNode = New db
                _switchboard.TreeNode._mirror(Me.TreeNode)
                _switchboard._make_previous_switchboard(Me)
            End If
            ' The central board loses its group membership before the next link changes, and
            ' rebuilds it only after the new board is stripped of its layout manager, paddings and
            ' layer entry. That way the group and layers end up held by the central board alone.
            _check_undo()
            Dim swb1 As Primitives.SwitchBoardOM
            swb1 = _obtain_central_switchboard_left()
            _formerly_active_to_right = False
            swb1._remove_from_other_vdgroups()
            _make_next_switchboard(_switchboard)
            ' The board passes itself as the former central board, so its own groups are cleared
            ' again before the central flag is reset.
            swb1._make_central_switchboard(swb1)
            _create_switchboard_for_next_switchboard()
            _switchboard._create_switchboard_for_previous_switchboard()
            ' This runs again even for a created neighbour, so a board passed in by the caller is
            ' linked back the same way.
            _switchboard._make_previous_switchboard(Me)
            _switchboard._initialize_previous_array()
            _switchboard._remove_layout_manager()
            _switchboard._remove_conductor_paddings()
            _remove_next_switchboard_from_layers_dictionary(_switchboard)
            swb1._add_from_other_vdgroups()
            Me._reset_coords()
            ' A new coupling always starts with the coupler open, so neither side supplies the
            ' other until it is closed.
            Me._prepare_for_coupling()
            Me._place_next_switchboard()
            Me._padding_adjustment_handler()


            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._padding_adjustment_handler()
            Me.Update()
            Me._RunLayout(True)
            Me.RaiseNeedLayout()
            _switchboard.RaiseDrawConductor()
        End Sub
        ''' <summary>
        ''' Returns the first non-Nothing supply with its slot in index. If every slot is empty it
        ''' returns Nothing, and index ends at Length, e.g. 3 for three empty slots.
        ''' </summary>
        Protected Function _first_available_supply(ByRef index As Integer) As LayoutOM
            For index = 0 To Me._supplies.Length - 1
                If Me._supplies(index) IsNot Nothing Then Return Me._supplies(index)
            Next
        End Function

        ''' <summary>
        ''' If the layout manager lies on another layer, this board is reassigned to its own layer
        ''' in the root container.
        ''' </summary>
        Protected Sub _repair_pages(_former_central_switchboard As Primitives.SwitchBoardOM)
            Dim _root As RootContainer = Me._obtain_root_container
            If Not Me._layout_manager._val.Layer Is Me.Layer Then
                _root._appoint_new_circuit_to_layer(Me, Me.Layer)
            End If
        End Sub
        ''' <summary>
        ''' The central board is captured before the links are cut. If no central board remains to
        ''' the right, this board becomes central, and the captured one is the board whose groups
        ''' are cleared. Always returns True.
        ''' </summary>
        Protected Function _remove_previous_switchboard_internal() As Boolean
            _check_undo()
            Dim _formerly_central As Primitives.SwitchBoardOM = Me._obtain_central_switchboard
            Me._previous_switchboard._val = Nothing
            Me._switchboard_previous._val = Nothing
            Me._remove_all_references_previous()
            If Me._obtain_central_switchboard_right Is Nothing Then
                Me._make_central_switchboard(_formerly_central)
            End If
            Dim _new_central As Primitives.SwitchBoardOM
            _new_central = Me._obtain_central_switchboard
            _new_central._add_from_other_vdgroups()
            Dim _manger_not_actuall As Boolean
            _manger_not_actuall = Me._check_layout_manager()
            Me._repair_pages(_formerly_central)
            Me._reset_coords()
            Me._padding_adjustment_handler()
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._padding_adjustment_handler()
            Me.Internal._remove_all_coupler_devices_a()
            Me.AfterModification()
            Return True
        End Function
        Public Function _remove_previous_switchboard() As Boolean
            _check_undo()
            Return _remove_previous_switchboard_internal()
        End Function

        ''' <summary>
        ''' Makes this board central when no central board is found to its left.
        ''' </summary>
        Protected Sub _check_central()
            If Me._obtain_central_switchboard_left Is Nothing Then
                _check_undo()
                Me._make_central_switchboard(Nothing)
            End If
        End Sub
        Protected Sub _manage_vdgroup_for_decoupling_left() Implements Primitives.SwitchBoardOM._manage_vdgroup_for_decoupling_left

            _check_undo()
            Me._remove_from_other_vdgroups_left()
        End Sub
        Protected Sub _manage_vdgroup_for_decoupling_right() Implements Primitives.SwitchBoardOM._manage_vdgroup_for_decoupling_right
            _check_undo()
            Me._remove_from_other_vdgroups_right()
        End Sub
        ''' <summary>
        ''' The active next board is read before the links are cleared, because _get_active_next
        ''' depends on them. The central board's group is removed before and rebuilt after, so it
        ''' reflects the shortened chain.
        ''' </summary>
        Public Sub _remove_next_switchboard_internal(Optional ByVal _clear_next_switchboard As Boolean = True)
            _check_undo()
            Dim _switchboard As Primitives.SwitchBoardOM = Me._get_active_next()
            Dim _central As Primitives.SwitchBoardOM = Me._obtain_central_switchboard
            _central._remove_from_other_vdgroups()
            Me._next_switchboard._val = Nothing
            Me._switchboard_next._val = Nothing
            Me._remove_all_references_next()
            _central._add_from_other_vdgroups()
            ' The neighbour drops its own back link unless the caller opts out or it is being
            ' disposed. It is laid out again only when that removal reports success.
            If _clear_next_switchboard And (Not _switchboard._disposing) Then
                If _switchboard._remove_previous_switchboard Then
                    _switchboard.RaiseNeedLayout()
                End If
            End If
            Me.Internal._remove_all_coupler_devices_b()
            Me._padding_adjustment_handler()
            If Me.LayoutManager IsNot Nothing Then Me.LayoutManager._padding_adjustment_handler()
            Me._reset_coords()
            Me.AfterModification()
        End Sub
        ''' <summary>
        ''' Decoupling is refused while either side supplies the other. for_orphan only suppresses
        ''' the warning, and the method still exits.
        ''' </summary>
        Public Sub _remove_next_switchboard(Optional ByVal for_orphan As Boolean = False)
            _check_undo()
            Dim _switchboard As Primitives.SwitchBoardOM = Me._get_active_next()
            If Me._active_supply._val Is _switchboard Or _switchboard.ActiveSupply Is Me Then
                If for_orphan Then
                Else
                    MessageBox.Show("Operation cannot be performed until coupler is made open.", "Coupling", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                Exit Sub
            End If
            Dim tr As ElectricalOMCommon.Tree.TreeView
            tr = Me._obtain_tree_view
            Dim _mcommand As Integer
            ' The whole removal is recorded as one "Decoupling" undo step, and conductor redraws
            ' are skipped until it finishes.
            tr._RaiseNeedsBeginUndo("Decoupling", False, _mcommand)
            Functions.SkipRaiseDrawConductor = True
            Me._remove_next_switchboard_internal()
            Functions.SkipRaiseDrawConductor = False
            tr._RaiseNeedsEndUndo(_mcommand)
        End Sub
        ''' <summary>
        ''' Reflects the next side only. A board coupled only to a previous board reports False.
        ''' </summary>
        Public ReadOnly Property _coupled As Boolean
            Get
                Return Not Me._next_switchboard._val Is Nothing
            End Get
        End Property
        Public ReadOnly Property _coupled_previously As Boolean
            Get
                Return Not Me._previous_switchboard._val Is Nothing
            End Get
        End Property

        Public ReadOnly Property _coupled_after As Boolean
            Get
                Return Not Me._next_switchboard._val Is Nothing
            End Get
        End Property

        ''' <summary>
        ''' When a neighbour supplies this board, the source's CPD is forwarded to that neighbour:
        ''' Before for the next board, After for the previous one. Passing Nothing for the name and
        ''' description clears it there. Otherwise the base handling applies.
        ''' </summary>
        Public Overrides Sub _handle_cpd_from_source(node As element)
            _check_undo()

            Dim _node As db = CType(node, db)
            Dim sw1 As Primitives.SwitchBoardOM = Me._get_active_next
            Dim sw2 As Primitives.SwitchBoardOM = Me._get_active_previous
            Dim _name As String
            If Me.ActiveSupply Is sw1 Then
                Dim _storage As Object = node.Tag
                ' The CPD is forwarded only when it is in use. Otherwise the neighbour's coupled
                ' device is cleared.
                If _node.useCPD Then 'we use the cpd from source only incase we couple it yes
                    _name = _node.DeviceInSC.SymbolName.Clone
                    Dim _desc As String = _node.DeviceInSC.getShortDescription(_node.DeviceSettings, _node.CPDPoles, _node.ParallelProtection, _node._AFDD, _node._rcbo_type, False, False, True, Nothing, _node.HideKA).Clone
                    sw1._handle_coupled_sc(_node, _name, _desc, CoupledSide.Before)
                Else
                    sw1._handle_coupled_sc(_node, Nothing, Nothing, CoupledSide.Before)
                End If
            ElseIf Me.ActiveSupply Is sw2 Then
                Dim _storage As Object = node.Tag
                If _node.useCPD Then 'we use the cpd from source only incase we couple it yes
                    _name = _node.DeviceInSC.SymbolName.Clone
                    Dim _desc As String = _node.DeviceInSC.getShortDescription(_node.DeviceSettings, _node.CPDPoles, _node.ParallelProtection, _node._AFDD, _node._rcbo_type, False, False, True, Nothing, _node.HideKA).Clone
                    sw2._handle_coupled_sc(_node, _name, _desc, CoupledSide.After)
                Else
                    sw2._handle_coupled_sc(_node, Nothing, Nothing, CoupledSide.After)
                End If
            Else
                MyBase._handle_cpd_from_source(node)
            End If
        End Sub
        ''' <summary>
        ''' Same routing as _handle_cpd_from_source, applied to the RCD and the coupled earth
        ''' device.
        ''' </summary>
        Public Overrides Sub _handle_rcd_from_source(node As element)
            _check_undo()
            Dim _node As db = CType(node, db)
            Dim sw1 As Primitives.SwitchBoardOM = Me._get_active_next
            Dim sw2 As Primitives.SwitchBoardOM = Me._get_active_previous
            Dim _name As String
            If Me.ActiveSupply Is sw1 Then
                Dim _storage As Object = node.Tag
                If _node.use_rcd Then
                    _name = _node.DeviceInRCD.SymbolName.Clone
                    Dim _desc As String = _node.getUseRCDDescription(False, True).Clone
                    sw1._handle_coupled_earth(_node, _name, _desc, CoupledSide.Before)
                Else
                    sw1._handle_coupled_earth(_node, Nothing, Nothing, CoupledSide.Before)
                End If
            ElseIf Me.ActiveSupply Is sw2 Then
                Dim _storage As Object = node.Tag
                If _node.use_rcd Then
                    _name = _node.DeviceInRCD.SymbolName.Clone
                    Dim _desc As String = _node.getUseRCDDescription(False, True).Clone
                    sw2._handle_coupled_earth(_node, _name, _desc, CoupledSide.After)
                Else
                    sw2._handle_coupled_earth(_node, Nothing, Nothing, CoupledSide.After)
                End If
            Else
                MyBase._handle_rcd_from_source(node)
            End If
        End Sub

        Public Function _find_formerly_active_right() As Boolean
            Return Me._formerly_active_right._val
        End Function
        Public Function _find_formerly_active_left() As Boolean
            Return Me._formerly_active_left._val
        End Function

        ''' <summary>
        ''' Incomer and outgoing settings are swapped. The other node's outgoing RCD/CPD become this
        ''' node's incomer ones, and its incomer ones become this node's outgoing ones.
        ''' _pre_make_close_op is raised only while these assignments run.
        ''' </summary>
        Protected Sub _maintain_devices_internal(ByVal _other_node As db)
            Dim _node As db
            _node = CType(Me.TreeNode, db)
            With _node
                ._pre_make_close_op = True
                .RCDIncomerId = _other_node._RCDId
                .PDSCIncomerId = _other_node._PDSCId
                .RCDId = _other_node._RCDIncomerId
                .PDSCID = _other_node._PDSCIncomerId
                .use_rcd = _other_node.useIncomerEarth
                .useCPD = _other_node.useIncomerSC
                .useIncomerEarth = _other_node.use_rcd
                .useIncomerSC = _other_node.useCPD
                ._pre_make_close_op = False
            End With
        End Sub

        Protected Sub _maintain_coupled_devices_next()
            _check_undo()
            If Me._find_formerly_active_right Then
                Dim _current As Primitives.SwitchBoardOM
                Dim _other As Primitives.SwitchBoardOM
                _current = Me._get_active_next
                _other = _current._previous_board
                Dim _node As db = CType(_other.TreeNode, db)
                Me._maintain_devices_internal(_node)
            End If
        End Sub
        Protected Sub _maintain_coupled_devices_previous()
            _check_undo()
            If Me._find_formerly_active_left Then
                Dim _current As Primitives.SwitchBoardOM
                Dim _other As Primitives.SwitchBoardOM
                _current = Me._get_active_previous
                _other = _current._next_board
                Dim _node As db = CType(_other.TreeNode, db)
                Me._maintain_devices_internal(_node)
            End If
        End Sub
        Public Sub _coupler_devices_reversed_a(ByVal _reversed As Boolean)
            _check_undo()
            Me.Internal._coupler_devices_reversed_a(_reversed)
        End Sub

        Public Sub _coupler_devices_reversed_b(ByVal _reversed As Boolean)
            _check_undo()
            Me.Internal._coupler_devices_reversed_b(_reversed)
        End Sub

        ''' <summary>
        ''' Does nothing when the next board already supplies this one. _formerly_active is read
        ''' before the flags are reset, because the device repair and _shift_down depend on the
        ''' earlier value.
        ''' </summary>
        Protected Sub _qmake_closed_next() Implements Primitives.SwitchBoardOM._qmake_closed_next
            If ActiveSupply Is Me._get_active_next Then Exit Sub
            _check_undo()
            Dim _other_swb As SourceToSupply(Of SourceType, ContainerType) = Me._switchboard_next._val
            Dim _active As Primitives.SwitchBoardOM
            _active = Me._get_active_next()
            Dim _root As RootContainer
            _root = Me._obtain_root_container
            Dim _contains As Object
            _contains = _root._contains_object(_other_swb)
            Dim _formerly_active As Boolean
            _formerly_active = Me._formerly_active_to_right
            Dim _guid As Guid
            Me._open_close_pre_op(_guid, _root, _other_swb, False, True)
            Me._formerly_active_to_right = False
            _active._formerly_active_to_left = True
            ' Both flags are set before closing, so the next board is recorded as formerly active
            ' from its left.
            _other_swb.MakeClosedForNextSwitchboard()
            Me._make_closed_post_op(_other_swb, _active, -1, _obtain_root_container, _guid)
            _other_swb._coupled_devices_reparations_through_left(_formerly_active)
            If _formerly_active Then _shift_down()
        End Sub

        ''' <summary>
        ''' Mirror of _qmake_closed_next for the previous side, with the left and right flags
        ''' exchanged.
        ''' </summary>
        Protected Sub _qmake_closed_previous() Implements Primitives.SwitchBoardOM._qmake_closed_previous
            If ActiveSupply Is Me._get_active_previous Then Exit Sub
            _check_undo()
            Dim _other_swb As SourceToSupply(Of SourceType, ContainerType) = Me._switchboard_previous._val
            Dim _active As Primitives.SwitchBoardOM
            _active = Me._get_active_previous()
            Dim _root As RootContainer
            _root = Me._obtain_root_container
            Dim _formerly_active As Boolean
            _formerly_active = Me._formerly_active_to_left
            Dim _guid As Guid
            Me._open_close_pre_op(_guid, _root, _other_swb, False, True)

            Me._formerly_active_to_left = False
            _active._formerly_active_to_right = True
            _other_swb.MakeClosedForPreviousSwitchboard()
            Me._make_closed_post_op(_other_swb, _active, -1, _obtain_root_container, _guid)
            _other_swb._coupled_devices_reparations_through_right(_formerly_active)
            If _formerly_active Then _shift_down()
        End Sub

        ''' <summary>
        ''' Boards other than the central one report the central board's spacing, or 0 when none is
        ''' found. The central board uses the base value.
        ''' </summary>
        Public Overrides ReadOnly Property SwitchboardspX As Double
            Get
                Dim _main As Primitives.SwitchBoardOM
                _main = Me._obtain_central_switchboard
                If CObj(_main) IsNot CObj(Me) Then
                    If _main Is Nothing Then
                        Return 0
                    Else
                        Return _main.SwitchboardspX
                    End If
                Else
                    Return MyBase.SwitchboardspX
                End If
            End Get
        End Property
        Public Overrides ReadOnly Property SwitchboardspY As Double
            Get
                Dim _main As Primitives.SwitchBoardOM
                _main = Me._obtain_central_switchboard
                If CObj(_main) IsNot CObj(Me) Then
                    If _main Is Nothing Then
                        Return 0
                    Else
                        Return _main.SwitchboardspY
                    End If
                Else
                    Return MyBase.SwitchboardspY
                End If
            End Get
        End Property

        Public ReadOnly Property SwitchboardPrevious() As Primitives.CircuitOM Implements Primitives.SwitchBoardOM.SwitchboardPrevious
            Get
                Return Me._switchboard_previous._val
            End Get

        End Property
        Public ReadOnly Property SwitchboardNext() As Primitives.CircuitOM Implements Primitives.SwitchBoardOM.SwitchboardNext
            Get
                Return Me._switchboard_next._val

            End Get

        End Property

        ''' <summary>
        ''' The source's device handlers are rerun after coupled devices change, so CPD, RCD,
        ''' isolator and incomer settings are rebuilt from the new state.
        ''' </summary>
        Protected Sub _coupled_devices_reparations()
            Me.Source.CPDHandler()
            Me.Source.RCDHandler()
            Me.Source.IncomerIsolatorHandler()
            Me.Source.IncomerEarthHandler()
            Me.Source.IncomerSCHandler()
        End Sub
        Public Sub _reset_coupled_devices_previous() Implements Primitives.SwitchBoardOM._reset_coupled_devices_previous

            Me.Internal._remove_all_coupler_devices_a()
            Me.Internal._initialize_previous_array()

        End Sub
        Public Sub _reset_coupled_devices_next() Implements Primitives.SwitchBoardOM._reset_coupled_devices_next

            Me.Internal._remove_all_coupler_devices_b()

        End Sub
        Protected Sub _copy_protective_devices_information(_supply As db)
            Me._copy_node_protective_devices_usage_internal(_supply, Me.TreeNode)
            Me._copy_node_protective_devices_ids(_supply, Me.TreeNode)
        End Sub
        ''' <summary>
        ''' Both ends of the coupling are reset before the reversed side-b devices and the closed
        ''' coupler are installed on this board. Protective device data is copied from the coupling
        ''' board only when this board was formerly active to the supply.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_left(ByVal _formerly_active_to_supply As Boolean)
            Dim _active As Primitives.SwitchBoardOM
            _active = Me._get_active_next
            _active._reset_coupled_devices_previous()
            Me._reset_coupled_devices_next()
            Me._coupler_devices_reversed_b(True)
            Me._install_closed_coupler()
            If _formerly_active_to_supply Then
                Me._copy_protective_devices_information(_active.SwitchboardPrevious.TreeNode)
            End If
            Me._coupled_devices_reparations()
        End Sub

        ''' <summary>
        ''' Unlike the left case, the closed coupler is installed on the previous board, and side a
        ''' of this board is reversed.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_right(ByVal _formerly_active_to_supply As Boolean)
            Dim _active As Primitives.SwitchBoardOM
            _active = Me._get_active_previous
            _active._reset_coupled_devices_next()
            _active._install_closed_coupler()
            Me._reset_coupled_devices_previous()
            Me._coupler_devices_reversed_a(True)
            If _formerly_active_to_supply Then
                Me._copy_protective_devices_information(_active.SwitchboardNext.TreeNode)

            End If
            Me._coupled_devices_reparations()

        End Sub

        ''' <summary>
        ''' Recorded as the former active board only when this board is in _switchboards.
        ''' </summary>
        Protected Sub _pre_activation()
            If Me._switchboards.Contains(Me) Then
                Me._former_active_switchboard._val = Me
            End If
        End Sub

        ''' <summary>
        ''' Walks right: each board closes onto its previous board and passes the activation on
        ''' while its right switch is closed and a next board exists.
        ''' </summary>
        Public Sub _follow_activations_through_right()
            _check_undo()
            Me._pre_activation()
            Me._qmake_closed_previous()
            If Not Me._next_switchboard._val Is Nothing And Not Me._right_switch_open Then
                Me._get_active_next._follow_activations_through_right()
            End If
        End Sub

        ''' <summary>
        ''' Mirror walk to the left: each board closes onto its next board.
        ''' </summary>
        Public Sub _follow_activations_through_left()
            _check_undo()
            Me._pre_activation()
            Me._qmake_closed_next()
            If Not Me._previous_switchboard._val Is Nothing AndAlso Not Me._left_switch_open Then
                Me._get_active_previous._follow_activations_through_left()
            End If
        End Sub
        ''' <summary>
        ''' Closes onto the slot of the available supply. When none is found, nothing is changed.
        ''' </summary>
        Protected Sub _qmake_active(Optional ByVal from_couple_open As Boolean = False)

            _check_undo()

            Dim _s As GroupOM = Me._find_available_supply_for_opening
            If _s Is Nothing Then
                If Not from_couple_open Then Exit Sub
            Else
                Me.MakeClosed(Me._supplies.IndexOf(Me._find_available_supply_for_opening), False, False)
            End If

        End Sub

        ''' <summary>
        ''' Starts the activation walk in both directions from this board, crossing only closed
        ''' switches.
        ''' </summary>
        Public Sub _follow_passage_of_current()
            _check_undo()
            If Not Me._next_switchboard._val Is Nothing AndAlso Not Me._right_switch_open Then
                Me._get_active_next._follow_activations_through_right()
            End If
            If Not Me._previous_switchboard._val Is Nothing AndAlso Not Me._left_switch_open Then
                Me._get_active_previous._follow_activations_through_left()
            End If
        End Sub
        Protected Sub _close_next_switch_internal()
            _check_undo()
            Me.Internal._make_coupler_closed()
        End Sub

        ''' <summary>
        ''' Whether this board may be supplied across the coupling depends on which downstream
        ''' groups are not eligible for supply.
        ''' </summary>
        Public Function _can_be_supplied_by_previous_switchboard() As Boolean
            Return Me._allowable_activation_internal(Me._downstream_groups_not_eligible_for_supply, Me._get_active_previous)
        End Function
        Public Function _can_be_supplied_by_next_switchboard() As Boolean
            Return Me._allowable_activation_internal(Me._downstream_groups_not_eligible_for_supply, Me._get_active_next)
        End Function

        ''' <summary>
        ''' Boards marked IsImediatedCouplingSection are dropped as candidates. A double click with
        ''' two candidates narrows the list to this board. An empty list falls back to this board,
        ''' so at least one candidate is always offered.
        ''' </summary>
        Public Sub _bring_up_decision_about_supply(Optional ByVal from_double_click As Boolean = False)
            Dim _other As Primitives.SwitchBoardOM
            _other = Me._get_active_next
            Dim _groups As List(Of Object)
            _groups = New List(Of Object)
            _groups.Add(Me)
            _groups.Add(_other)
            If Me.IsImediatedCouplingSection Then _groups.Remove(Me)
            If _other.IsImediatedCouplingSection Then _groups.Remove(_other)
            If from_double_click AndAlso _groups.Count > 1 Then
                _groups.Clear()
                _groups.Add(Me)
            End If
            If _groups.Count = 0 Then _groups.Add(Me)
            Dim _mSupply As SupplySelector
            _mSupply = New SupplySelector(AddressOf ij, _groups.ToArray, "Coupled Switchboard Supply Selection")
        End Sub
    End Class
End Namespace
