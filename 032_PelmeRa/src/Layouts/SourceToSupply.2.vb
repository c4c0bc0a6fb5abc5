Namespace Layouts
<Serializable>
Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements Primitives.SwitchBoardOM
    Public Overrides ReadOnly Property ConductorArray As Primitives.ConductorOM()
        Get
#Disable Warning IDE0079 ' Remove unnecessary suppression
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim as_switchboard As Primitives.SwitchBoardOM = ActiveSwitchboard
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Enable Warning IDE0079 ' Remove unnecessary suppression
            ' The conductors come from the active switchboard unless that is this section or none
            ' is set.
            If ActiveSwitchboard IsNot Nothing AndAlso
                Not as_switchboard Is Me Then
                Return as_switchboard.ConductorArray
            End If
            Return MyBase.ConductorArray
        End Get
    End Property
    Public Overrides Property [Internal] As Object
        Get
#Disable Warning IDE0079 ' Remove unnecessary suppression
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim as_switchboard As Primitives.SwitchBoardOM = ActiveSwitchboard
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Enable Warning IDE0079 ' Remove unnecessary suppression
            ' Reads fall through to the active switchboard, but the setter always writes this
            ' section's own value. A value just set can therefore differ from what the getter
            ' returns.
            If as_switchboard Is Me OrElse as_switchboard Is Nothing Then
#Disable Warning IDE0079 ' Remove unnecessary suppression
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
                Return MyBase.Internal
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Enable Warning IDE0079 ' Remove unnecessary suppression
            End If
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Return as_switchboard.Internal
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        End Get
        Set(value As Object)
            MyBase.Internal = value
        End Set
    End Property
    ''' <summary>
    ''' Always this section's own value, whatever switchboard is active.
    ''' </summary>
    Public ReadOnly Property InternalThis As Object
        Get
            Return MyBase.Internal
        End Get
    End Property
    ''' <summary>
    ''' Only neighbours to the left are matched, never this section itself. With no previous section
    ''' the result is False.
    ''' </summary>
    Public Function _find_from_left(_switchboard As Primitives.SwitchBoardOM) As Boolean Implements Primitives.SwitchBoardOM._find_from_left
        If _previous_switchboard._val Is Nothing Then Return Nothing
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim pa = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If pa Is Nothing Then
            Return False
        End If
        ' The walk follows each slot's active switchboard, not the stored neighbour.
        Return _switchboard Is pa OrElse pa._find_from_left(_switchboard)
    End Function
    Public Function _find_from_right(_switchboard As Primitives.SwitchBoardOM) As Boolean Implements Primitives.SwitchBoardOM._find_from_right
        If _next_switchboard._val Is Nothing Then Return Nothing
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim n = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If n Is Nothing Then
            Return Nothing
        End If
        Return _switchboard Is n OrElse n._find_from_right(_switchboard)
    End Function
    Protected Overrides Function _effective_group() As Primitives.LayoutOM
        Return LayoutManager
    End Function
    Public Overrides Sub NeedsRearrangement()
        _effective_group().Rearrangement = True
    End Sub
    Protected Overrides Function _can_perform_phase_change() As Boolean
        ' A phase change is refused for a section fed by more than one supply or coupled on either
        ' side. Only a lone single-supply section may change phase.
        If _supplies.Count > 1 Then Return False
        If _coupled_previously OrElse _coupled_after Then Return False
        Return MyBase._can_perform_phase_change()
    End Function
    Protected Overrides Sub _change_of_phase_handler_post_op()
        Dim root_container = _obtain_root_container()
        If root_container Is Nothing Then Return
        Dim supply As Primitives.CircuitOM
        ' _supplies and _switchboards are indexed together, so position i in one must match
        ' position i in the other.
        For i As Integer = 0 To _supplies.Length - 1
            supply = _supplies(i)
            If supply Is Nothing Then Continue For
            Dim cond = _switchboards(i).TreeNode Is TreeNode
            ' A supply whose switchboard belongs to another tree node still counts when this board
            ' allows parallel sources and lists that board among its parallel switches.
            If Not cond AndAlso TreeNode IsNot Nothing AndAlso TypeOf TreeNode Is ElectricalOMCommon.DistributionBoard AndAlso TypeOf _switchboards(i).TreeNode Is ElectricalOMCommon.DistributionBoard AndAlso DirectCast(TreeNode, ElectricalOMCommon.DistributionBoard).AllowParallelSources AndAlso DirectCast(TreeNode, ElectricalOMCommon.DistributionBoard).ParallelSwitches.Contains(DirectCast(_switchboards(i).TreeNode, ElectricalOMCommon.DistributionBoard)) Then cond = True
            If Not cond Then Continue For
            Elements.PhaseFunction.ChangeOfPhaseForSwitchboardHandler(_switchboards(i), supply, TreeNode, root_container)
        Next
    End Sub
    Protected Overrides Function _needs_parent_layer(_root_container As Groups.RootContainer) As Boolean
        ' And evaluates both sides. The result is False whenever the root container is
        ' deserializing.
        Return MyBase._needs_parent_layer(_root_container) And Not Groups.RootContainer._deserializing
    End Function
    Public Overrides Function _terminal_orientation() As Type
        If ActiveSwitchboard Is Me Then Return MirroredOrientation.GetType()
        Return ActiveSwitchboard._terminal_orientation()
    End Function

    Public Overridable Function _number_of_modules_from_right(Optional _inclusive As Boolean = True) As UInteger
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        If _inclusive Then
            ' With _inclusive False this section's own modules are left out and the count starts
            ' at zero, so only the sections to the right are summed. Each neighbour is always
            ' asked inclusively, so the whole chain to the right end is counted once.
            _number_of_modules_from_right = MyBase._retrieve_number_of_modules()
        End If
        If _next_switchboard._val IsNot Nothing Then
            _number_of_modules_from_right += _get_active_next._number_of_modules_from_right(True)
        End If
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    Public Overridable Function _number_of_modules_from_left(Optional _inclusive As Boolean = True) As UInteger
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        If _inclusive Then
            _number_of_modules_from_left = MyBase._retrieve_number_of_modules()
        End If
#Enable Warning BC42105 ' Function doesn't return a value on all code paths
        If _previous_switchboard._val IsNot Nothing Then
            _number_of_modules_from_left += _get_active_previous._number_of_modules_from_left(True)
        End If
    End Function

    Protected Overrides Function _retrieve_number_of_modules(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
        ' The whole coupled board is counted from any section: own modules plus every section to
        ' the left plus every section to the right. For example, own 4, left chain 3 and 2, right
        ' chain 5 gives 4 + 5 + 5 = 14.
        Return MyBase._retrieve_number_of_modules() + _number_of_modules_from_left(False) + _number_of_modules_from_right(False)
    End Function
    ''' <summary>
    ''' Unlike the switchboard overload, this one also matches this section itself. Reaching the
    ''' right end returns False.
    ''' </summary>
    Public Function _find_from_right(_circuit As Primitives.CircuitOM) As Boolean Implements Primitives.SwitchBoardOM._find_from_right
        If _circuit Is Me Then
            Return True
        End If
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim a As Primitives.SwitchBoardOM = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If a IsNot Nothing Then
            Return a._find_from_right(_circuit)
        End If
    End Function
    Public Function _find_from_left(_circuit As Primitives.CircuitOM) As Boolean Implements Primitives.SwitchBoardOM._find_from_left
        If _circuit Is Me Then
            Return True
        End If
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim a As Primitives.SwitchBoardOM = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If a IsNot Nothing Then
            Return a._find_from_left(_circuit)
        End If
    End Function

    Protected Function _downstream_for_layer_transfer_left_or_right(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ns As Primitives.SwitchBoardOM = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ps As Primitives.SwitchBoardOM = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim triplets As List(Of Algo.Triplet) = Nothing
        Dim all_circs = _obtain_managed_dbs(triplets, VDFTypes.FeederSide.One, False)
        ' The managed boards are still gathered before this check, but during dispose the search
        ' stops with False.
        If _begun_dispose Then Return Nothing
        Dim res As Boolean = False
        res = res OrElse _find_from_left(_circuit) OrElse _find_from_right(_circuit)
        For Each item As Primitives.GroupOM In all_circs
            res = res OrElse (_circuit Is item) OrElse item._downstream_for_layer_transfer(_circuit, _begun_dispose, visited)
        Next
        _downstream_for_layer_transfer_left_or_right = res
    End Function
    Protected Function _downstream_from_layer_transfer_self(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean
        Return MyBase._downstream_for_layer_transfer(_circuit, _begun_dispose, visited)
    End Function
    Public Overrides Function _downstream_for_layer_transfer(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean
        ' Neighbours link back to each other, so without the visited list the left and right walks
        ' would bounce between two sections forever. A section already visited yields False.
        If visited.Contains(Me) Then Return Nothing
        visited.Add(Me)
        Return _downstream_from_layer_transfer_self(_circuit, _begun_dispose, visited) OrElse _downstream_for_layer_transfer_left_or_right(_circuit, _begun_dispose, visited)
    End Function

    Protected Sub _box_from_left(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._box_from_left
        _check_undo_groupboxes()
        Dim root_container As Groups.RootContainer = _obtain_root_container()
        ' Every section along the walk gets the same boxes. Each one registers itself with the
        ' root container before passing them on to the left.
        Bounds = New MiviTro.Geometry.Box(_box)
        _b_for_conductors = New MiviTro.Geometry.Box(_box)
        _b_no_incomer = New MiviTro.Geometry.Box(_box_no_incomer)
        root_container._add_group(Me)
        If _previous_switchboard._val IsNot Nothing Then
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim pa = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            If pa IsNot Nothing Then
                pa._box_from_left(_box, _box_for_conductors, _box_no_incomer)
            End If
        End If
    End Sub
    Protected Sub _box_from_right(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._box_from_right
        ' This mirrors _box_from_left, walking to the right.
        _check_undo_groupboxes()
        Dim root_container As Groups.RootContainer = _obtain_root_container()
        Bounds = New MiviTro.Geometry.Box(_box)
        _b_for_conductors = New MiviTro.Geometry.Box(_box)
        _b_no_incomer = New MiviTro.Geometry.Box(_box_no_incomer)
        root_container._add_group(Me)
        If _next_switchboard._val IsNot Nothing Then
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim na As Primitives.SwitchBoardOM = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            If na IsNot Nothing Then
                na._box_from_right(_box, _box_for_conductors, _box_no_incomer)
            End If
        End If
    End Sub

    Protected Overridable Sub _additional_update_right(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._additional_update_right
        _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
        MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
        If _next_switchboard._val IsNot Nothing Then
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim na As Primitives.SwitchBoardOM = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            If na IsNot Nothing Then
                na._additional_update_right(_box, _box_for_conductors, _box_no_incomer)
            End If
        End If
    End Sub
    Protected Overridable Sub _additional_update_left(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._additional_update_left
        _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
        MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
        If _previous_switchboard._val IsNot Nothing Then
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            Dim pa As Primitives.SwitchBoardOM = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
            If pa IsNot Nothing Then
                pa._additional_update_left(_box, _box_for_conductors, _box_no_incomer)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both walks start with this section, so its own circuit boxes and base update run once for
    ''' each direction.
    ''' </summary>
    Protected Overrides Sub _additional_update(_b As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box)
        Call _additional_update_left(_b, _box_for_conductors, _box_no_incomer)
        Call _additional_update_right(_b, _box_for_conductors, _box_no_incomer)
    End Sub
    Public Overrides Sub ShowConductor(node As ElectricalOMCommon.Tree.TreeNode)
#Disable Warning BC42016 ' Conversion from 'Object' to 'ElectricalOMCommon.DistributionBoard'.
        Dim db As ElectricalOMCommon.DistributionBoard = node
#Enable Warning BC42016 ' Conversion from 'Object' to 'ElectricalOMCommon.DistributionBoard'.
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _next = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _previous = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        ' When the active supply is a neighbour, the coupled conductor is drawn by that neighbour:
        ' the right one on its Before side, the left one on its After side. Otherwise this section
        ' draws its own incomer.
        If ActiveSupply Is _next Then
            _next._handle_coupled_conductor(node, Nothing, Nothing, CoupledSide.Before)
        ElseIf ActiveSupply Is _previous Then
            _previous._handle_coupled_conductor(node, Nothing, Nothing, CoupledSide.After)
        Else
            MyBase.ShowConductor(node)
        End If
    End Sub
    Public Overrides Sub HideConductor()
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _next = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _previous = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        ' This mirrors ShowConductor, passing Nothing so the neighbour hides the coupled
        ' conductor.
        If ActiveSupply Is _next Then
            _next._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before)
        ElseIf ActiveSupply Is _previous Then
            _previous._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)
        Else
            MyBase.HideConductor()
        End If
    End Sub
    Public ReadOnly Property _right_switch_open() As Boolean Implements Primitives.SwitchBoardOM._right_switch_open
        Get
            Return Internal._right_switch_open
        End Get
    End Property
    Public ReadOnly Property _left_switch_open() As Boolean Implements Primitives.SwitchBoardOM._left_switch_open
        Get
            ' The coupler to the left is stored on the previous section as its right switch. With
            ' no previous section the result is False.
            Dim pa As Primitives.SwitchBoardOM = _get_active_previous()
            If pa Is Nothing Then
                Return Nothing
            End If
            Return pa._right_switch_open
        End Get
    End Property
    Protected Function _main_coupled_switchboard() As Boolean
        ' A section counts as main only when it has an active supply and a valid supply index. -1
        ' means none.
        If _active_supply._val Is Nothing Then Return False
        If _active_supply_index._val = -1 Then Return False
        Return True
    End Function
    Protected Function _coupled_switchboards_supply_from_left_internal() As Primitives.SwitchBoardOM Implements Primitives.SwitchBoardOM._coupled_switchboards_supply_from_left_internal
        ' The walk goes left across closed couplers until it reaches a section with its own
        ' supply. It returns Nothing if an open coupler or the end of the chain comes first.
        If _main_coupled_switchboard() Then
            Return Me
        ElseIf _previous_switchboard._val IsNot Nothing AndAlso _previous_switch_closed() Then
            Return _get_active_previous()._coupled_switchboards_supply_from_left_internal()
        End If
        Return Nothing
    End Function
    Protected Function _coupled_switchboards_supply_from_right_internal() As Primitives.SwitchBoardOM Implements Primitives.SwitchBoardOM._coupled_switchboards_supply_from_right_internal
        If _main_coupled_switchboard() Then
            Return Me
        ElseIf _next_switchboard._val IsNot Nothing AndAlso _next_switch_closed() Then
            Return _get_active_next()._coupled_switchboards_supply_from_right_internal()
        End If
        Return Nothing
    End Function
    Public Property _active_switchboard As Boolean
        Get
            Return __active_switchboard
        End Get
        Set(value As Boolean)
            ' Nothing happens unless the value changes. The undo snapshot is taken before anything
            ' else is touched.
            If value <> __active_switchboard Then
                _check_undo()
                ' Deactivating removes this section and all groups below it from the root
                ' container.
                If Not value Then
                    Dim container As Groups.RootContainer = _obtain_root_container()
                    If container IsNot Nothing Then
                        container._remove_group_all_below(Me)
                    End If
                End If
                __active_switchboard = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' _check_undo runs before the position is read, because callers go on to move the next
    ''' section.
    ''' </summary>
    Public Function _next_position() As MiviTro.Geometry.gPoint
        _check_undo()
        Return Internal._next_position
    End Function
    Protected Sub _place_next_switchboard_internal()
        _check_undo()
        Dim new_point = _next_position()
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ns = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If ns IsNot Nothing Then
            Dim old_point As Object = ns.Internal._previous_position
            ' The next section is moved by the gap between where this section says the next should
            ' start and where the next one records its previous position. For example, new point
            ' (120, 0) and old point (100, 0) give a delta of (20, 0).
            Dim delta As MiviTro.Geometry.gPoint = new_point - CType(old_point, MiviTro.Geometry.gPoint)
            ns(False) += delta
            ns.Displacement(False) = delta
            ns.RaiseDrawConductor()
        End If
    End Sub
    Public Sub _place_next_switchboard()
        If _next_switchboard._val Is Nothing Then Return
        _check_undo()
        ' _placing is True only while the next section is being moved.
        _placing = True
        Call _place_next_switchboard_internal()
        _placing = False
    End Sub
    Public Sub _place_next_switchboards()
        If _next_switchboard._val Is Nothing Then Return
        ' Placement walks the whole chain to the right. AfterModification runs only on the central
        ' section.
        _place_next_switchboard()
        If _get_active_next() IsNot Nothing Then _get_active_next()._place_next_switchboards()
        If _is_central Then
            AfterModification()
        End If
    End Sub
    Public Function _switch_open() As Boolean Implements Primitives.SwitchBoardOM._switch_open
        Return Internal._switch_open
    End Function
    Protected Function _get_active_previous() As Primitives.SwitchBoardOM
        If _previous_switchboard._val Is Nothing Then
            Return Nothing
        End If
        ' Callers get whichever switchboard is currently active in the left slot, not necessarily
        ' the one that was linked.
        Return _previous_switchboard._val.ActiveSwitchboard()
    End Function
    Protected Function _get_active_next() As Primitives.SwitchBoardOM
        If _next_switchboard._val Is Nothing Then
            Return Nothing
        End If
        Return _next_switchboard._val.ActiveSwitchboard()
    End Function
    Public Sub _make_not_central_switchboard_right()
        _check_undo()
        _make_not_central_switchboard()
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _next = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        ' Propagation stops at a neighbour marked CoupledNoSource, so sections beyond it keep
        ' their central state.
        If _next_switchboard._val IsNot Nothing AndAlso _next IsNot Nothing AndAlso Not _next.CoupledNoSource Then
            _next._make_not_central_switchboard_right()
        End If
    End Sub
    Public Sub _make_not_central_switchboard_left()
        _check_undo()
        _make_not_central_switchboard()
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim _previous = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If _previous_switchboard._val IsNot Nothing AndAlso _previous IsNot Nothing AndAlso Not _previous.CoupledNoSource Then
            _previous._make_not_central_switchboard_left()
        End If
    End Sub

    Public Sub _make_not_central_switchboard()
        ' The flag stops re-entry while the left and right walks reach back into a section that is
        ' already being demoted.
        If _making_not_central Then Return
        _check_undo()
        _making_not_central = True
        _remove_from_other_vdgroups()
        _central_switchboard._val = False
        _making_not_central = False
    End Sub
    Protected Function _obtain_vdgroups_from_right(Optional _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements Primitives.SwitchBoardOM._obtain_vdgroups_from_right
    End Function
    Protected Function _obtain_vdgroups_from_left(Optional _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements Primitives.SwitchBoardOM._obtain_vdgroups_from_left
    End Function
    Protected Sub _add_from_other_vdgroups() Implements Primitives.SwitchBoardOM._add_from_other_vdgroups
    End Sub
    Protected Sub _remove_from_other_vdgroups() Implements Primitives.SwitchBoardOM._remove_from_other_vdgroups
    End Sub

    Public Sub _remove_from_other_vdgroups_left()
    End Sub
    Public Sub _remove_from_other_vdgroups_right()
    End Sub
    Public Sub _add_from_other_vdgroups_left()
    End Sub
    Public Sub _add_from_other_vdgroups_right()
    End Sub

    Public Sub _make_central_switchboard(_former_central_switchboard As Primitives.SwitchBoardOM)
        _check_undo()
        ' Every section reachable on both sides, this one included, loses its central flag before
        ' this one is set. That leaves a single central section in the chain.
        _make_not_central_switchboard_left()
        _make_not_central_switchboard_right()
        _central_switchboard._val = True
    End Sub
    Public ReadOnly Property _is_central() As Boolean
        Get
            If _central_switchboard IsNot Nothing Then
                ' Presentation mode makes every section report as central. Without a central flag
                ' holder a section also counts as central.
                Return _central_switchboard._val OrElse _presentation_mode
            End If
            Return True
        End Get
    End Property
    Protected Function _condition_for_managed_conductors()
        ' Without a layout manager the conductors are always managed. Otherwise this section's
        ' orientation type must match the manager's orientation or its mirror.
        If LayoutManager Is Nothing Then Return True
        Dim a As Algo.Relative = LayoutManager.Orientation
        Dim aType As Type = a.GetType()
        Dim bType As Type = Algo._mirror(a).GetType
        Dim own_type As Type = Orientation.GetType()
        Return own_type Is aType OrElse own_type Is bType
    End Function
    Protected Sub _switchboard_reorientation_post_op()
        If LayoutManager Is Nothing Then Return
        LayoutManager._padding_adjustment_handler()
    End Sub
    Protected Overrides Sub _reorientation_before_layout_operation()
        _check_undo()
        ' Supplies are reordered for the coupled arrangement only when the orientation check
        ' passes.
        If Not _condition_for_managed_conductors() Then Return
        Call _perform_supplies_reordering_for_coupled_arrangement()
    End Sub
    Public Overrides Sub Reorientate(_matrix As MiviTro.Geometry.Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True)
        ' Non-central sections hand the reorientation to the central one, so the whole coupled
        ' board turns together.
        If _is_central Then
            Call MyBase.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
        Else
            _obtain_central_switchboard.Reorientate(_matrix, _upstream, _layout, _reapply_receiver)
        End If
    End Sub
    Public Overrides Sub _copy_from_conductor_paddings(_circuit As Primitives.LayoutOM, _old_ecs As MiviTro.Geometry.Matrix, _new_ecs As MiviTro.Geometry.Matrix)
    End Sub
    Public Sub _make_previous_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._make_previous_switchboard
        _check_undo()
        ' Relinking the left neighbour clears the flag recording that the left side was formerly
        ' active.
        _previous_switchboard._val = _switchboard
        _formerly_active_to_left = False
        AfterModification()
    End Sub
    Protected Sub _make_next_switchboard(_switchboard As Primitives.SwitchBoardOM)
        _check_undo()
        _next_switchboard._val = _switchboard
        _formerly_active_to_right = False
        AfterModification()
    End Sub

    Protected Sub _remove_devices_from_coupling_swb(s As Primitives.SwitchBoardOM)
        ' TreeNode must be a distribution board. A coupling switchboard carries no RCD, CPD,
        ' incomer earth, incomer short circuit or isolating switch, and its conductor is hidden.
        Dim _db As ElectricalOMCommon.DistributionBoard = s.TreeNode
        _db._use_rcd = False
        _db._useCPD = False
        _db._useIncomerEarth = False
        _db._useIncomerSC = False
        _db._use_isolating_switch = False
        _db._HideConductor = True
    End Sub

    Protected Sub _create_switchboard_for_next_switchboard()
        _check_undo()
        _switchboard_next._val = _create_switchboard(Nothing)
        _remove_devices_from_coupling_swb(_switchboard_next._val)
        _switchboard_next._val._undo_active = True
    End Sub
    Protected Sub _create_switchboard_for_previous_switchboard() Implements Primitives.SwitchBoardOM._create_switchboard_for_previous_switchboard
        _check_undo()
        _switchboard_previous._val = _create_switchboard(Nothing)
        _remove_devices_from_coupling_swb(_switchboard_previous._val)
        _switchboard_previous._val._undo_active = True
    End Sub
    Protected Sub _prepare_for_coupling()
        _check_undo()
        Internal._initialize_next_array()
        ' A new coupler starts open.
        Internal._make_coupler_open()
    End Sub
    Public Sub _initialize_previous_array()
        _check_undo()
        Internal._initialize_previous_array()
    End Sub
    Protected Sub _check_for_layer(_circuit As Primitives.CircuitOM, _direction As Boolean)
        Dim root_container As Groups.RootContainer = _obtain_root_container()
        Dim layer As MiviTro.Professional.vdPrimaries.vdLayer = _circuit.Layer(False)
        ' Only circuits already registered in the root container have their layer recorded.
        ' _direction True records it from the left, False from the right.
        If root_container._contains_key(_circuit) Then
            If _direction Then
                _add_to_layers_dictionary_from_left(root_container, layer)
            Else
                _add_to_layers_dictionary_from_right(root_container, layer)
            End If
        End If
    End Sub
    Public Sub _remove_conductor_paddings()
        _check_undo()
        Dim circ As Primitives.LayoutOM
        For i As Integer = 0 To _supplies.Length - 1
            circ = _supplies(i)
            If circ Is Nothing Then Continue For
            ' _supplies_indices(i) belongs to _supplies(i), so the two arrays must stay aligned.
            _remove_conductor_padding(circ, _supplies_indices(i))
        Next
    End Sub
    Protected Sub _remove_conductors_other_layers()
        Dim circ As Primitives.CircuitOM
        For i As Integer = 0 To _supplies.Length - 1
            circ = _supplies(i)
            ' Only conductors of supplies drawn on a layer other than this section's are deleted,
            ' by supply index.
            If circ Is Nothing OrElse circ.Layer(False) Is Layer(False) Then Continue For
            Source.DeleteConductor(i)
        Next
    End Sub
    Protected Sub _remove_next_switchboard_from_layers_dictionary(_switchboard As Primitives.SwitchBoardOM)
        _obtain_root_container()._remove_from_layers_dictionary(_switchboard)
    End Sub
    Public Sub _install_next_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._install_next_switchboard
        If _switchboard Is Nothing Then
            If TypeOf TreeNode Is ElectricalOMCommon.DistributionBoard Then
                DirectCast(TreeNode, ElectricalOMCommon.DistributionBoard).BusbarSectionDivLocal = True
            End If
            ' With no section given, a childless clone becomes the new right section. Its
            ' distribution board mirrors this one's, and both boards are marked as locally divided
            ' busbar sections.
            _switchboard = DirectCast(clone_no_children(), Primitives.SwitchBoardOM)
            _switchboard.TreeNode = New ElectricalOMCommon.DistributionBoard()
            _switchboard.TreeNode._mirror(TreeNode)
            DirectCast(_switchboard.TreeNode, ElectricalOMCommon.DistributionBoard)._ShowLength = ElectricalOMCommon.GlobalData.Options_DefaultShowLength
            DirectCast(_switchboard.TreeNode, ElectricalOMCommon.DistributionBoard).BusbarSectionDivLocal = True
            _switchboard._make_previous_switchboard(Me)
        End If
        ' The steps below run in order. The chain links and coupling switchboards are set before
        ' the new section loses its own layout manager and paddings, and positions are reset
        ' before the coupler is prepared and the next section is placed. Layout runs only at the
        ' end.
        _check_undo()
        Dim left As Primitives.SwitchBoardOM = _obtain_central_switchboard_left()
        _formerly_active_to_right = False
        left._remove_from_other_vdgroups()
        _make_next_switchboard(_switchboard)
        left._make_central_switchboard(left)
        _create_switchboard_for_next_switchboard()
        _switchboard._create_switchboard_for_previous_switchboard()
        _switchboard._make_previous_switchboard(Me)
        _switchboard._initialize_previous_array()
        ' The new section keeps no layout manager or conductor paddings of its own. Its layout
        ' comes from this chain.
        _switchboard._remove_layout_manager()
        _switchboard._remove_conductor_paddings()
        _remove_next_switchboard_from_layers_dictionary(_switchboard)
        left._add_from_other_vdgroups()
        _reset_coords()
        _prepare_for_coupling()
        Call _place_next_switchboard()
        _padding_adjustment_handler()
        If LayoutManager IsNot Nothing Then
            LayoutManager._padding_adjustment_handler()
        End If
        Update()
        _RunLayout(True)
        RaiseNeedLayout()
        _switchboard.RaiseDrawConductor()
    End Sub
    Protected Function _first_available_supply(ByRef index As Integer) As Primitives.LayoutOM
        _first_available_supply = Nothing
        ' index is returned ByRef. It holds the first non-Nothing supply's position. If there is
        ' none, the result is Nothing and index ends at _supplies.Length, for example 0 for an
        ' empty array.
        For index = 0 To _supplies.Length - 1
            If _supplies(index) IsNot Nothing Then
#Disable Warning BC42017 ' Narrowing conversion from object to Primitives.LayoutOM.
                _first_available_supply = _supplies(index)
#Enable Warning BC42017 ' Narrowing conversion from object to Primitives.LayoutOM.
                Exit For
            End If
        Next
    End Function
End Class
End Namespace
