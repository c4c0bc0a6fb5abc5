' Joins switchboard sections into a chain through previous and next references, and walks that
' chain recursively in both directions. Each neighbour is read through ActiveSwitchboard on the
' stored reference, so every walk follows the active variant of each section. The walks find
' circuits and sections, spread bounding boxes and updates to each section, find the supplying
' section across closed couplings, and move the following sections into position. The
' layer-transfer search shares a visited list, so sections and groups reached again by another
' path are skipped. Installing a next section clones one when none is given, wires both links and
' then relays out the whole chain.
Namespace Layouts

Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements Primitives.SwitchBoardOM
    ''' <summary>
    ''' Walks left through the active previous sections and returns True as soon as the given
    ''' switchboard is one of them. The walk ends only at a section with no active previous, so the
    ''' previous links must not form a loop.
    ''' </summary>
    Public Function _find_from_left(_switchboard As Primitives.SwitchBoardOM) As Boolean Implements Primitives.SwitchBoardOM._find_from_left
        ' Nothing returned from a Boolean function becomes False, so a section with no previous
        ' reference reports not found.
        If _previous_switchboard._val Is Nothing Then Return Nothing
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim pa = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If pa Is Nothing Then
            Return False
        End If
        Return _switchboard Is pa OrElse pa._find_from_left(_switchboard)
    End Function
    ''' <summary>
    ''' Mirror of the leftward search. It recurses through the active next sections until it finds
    ''' the given switchboard or reaches a section with no active next.
    ''' </summary>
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
    ''' <summary>
    ''' And does not short-circuit, so the base check always runs. The result is forced to False
    ''' while the root container is deserializing.
    ''' </summary>
    Protected Overrides Function _needs_parent_layer(_root_container As RootContainer) As Boolean
        Return MyBase._needs_parent_layer(_root_container) And Not RootContainer._deserializing
    End Function
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Succeeds when the circuit is this section itself, and otherwise asks the active next
    ''' section. With no next section the function ends without a Return and yields the default
    ''' False.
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
    ''' <summary>
    ''' Leftward counterpart of the circuit search, using the active previous section.
    ''' </summary>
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

    ''' <summary>
    ''' Extends the layer-transfer search beyond this section: first along the chain to the left and
    ''' right, then into each managed group of feeder side One.
    ''' </summary>
    Protected Function _downstream_for_layer_transfer_left_or_right(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ns As Primitives.SwitchBoardOM = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ps As Primitives.SwitchBoardOM = _get_active_previous()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim triplets As List(Of Algo.Triplet) = Nothing
        Dim all_circs = _obtain_managed_dbs(triplets, VDFTypes.FeederSide.One, False)
        ' The managed groups are still gathered when disposal has begun, but the function then
        ' returns False without searching.
        If _begun_dispose Then Return Nothing
        Dim res As Boolean = False
        ' OrElse short-circuits, so the rightward walk runs only if the leftward one fails.
        res = res OrElse _find_from_left(_circuit) OrElse _find_from_right(_circuit)
        For Each item As Primitives.GroupOM In all_circs
            ' Once res is True, the identity test and the recursive call are skipped for the
            ' remaining items. Every recursive call shares visited, so a group reached again
            ' returns at once.
            res = res OrElse (_circuit Is item) OrElse item._downstream_for_layer_transfer(_circuit, _begun_dispose, visited)
        Next
        _downstream_for_layer_transfer_left_or_right = res
    End Function
    ''' <summary>
    ''' Gives the combined override a way to run the base-class traversal for this section alone.
    ''' </summary>
    Protected Function _downstream_from_layer_transfer_self(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean
        Return MyBase._downstream_for_layer_transfer(_circuit, _begun_dispose, visited)
    End Function
    ''' <summary>
    ''' Adds itself to visited before recursing, so a path that leads back here through a neighbour
    ''' or group stops. A section already visited yields False. Its own base traversal runs before
    ''' the neighbour and group search.
    ''' </summary>
    Public Overrides Function _downstream_for_layer_transfer(_circuit As Primitives.CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of Primitives.CircuitOM)) As Boolean Implements Primitives.GroupOM._downstream_for_layer_transfer
        If visited.Contains(Me) Then Return Nothing
        visited.Add(Me)
        Return _downstream_from_layer_transfer_self(_circuit, _begun_dispose, visited) OrElse _downstream_for_layer_transfer_left_or_right(_circuit, _begun_dispose, visited)
    End Function

    ''' <summary>
    ''' Gives this section the supplied bounds and the box without incomer, and registers it with
    ''' the root container. It then hands the same boxes to the active previous section, so every
    ''' section to the left gets identical bounds.
    ''' </summary>
    Protected Sub _box_from_left(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._box_from_left
        _check_undo_groupboxes()
        Dim root_container As RootContainer = _obtain_root_container()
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
    ''' <summary>
    ''' Rightward twin of the box spread, passing the same boxes to each active next section in
    ''' turn.
    ''' </summary>
    Protected Sub _box_from_right(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box) Implements Primitives.SwitchBoardOM._box_from_right
        _check_undo_groupboxes()
        Dim root_container As RootContainer = _obtain_root_container()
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

    ''' <summary>
    ''' Adds this section's circuit boxes and runs the base update, then repeats the same steps on
    ''' the active next section, moving right to the end of the chain.
    ''' </summary>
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
    ''' <summary>
    ''' Leftward counterpart: updates this section, then each active previous section in turn.
    ''' </summary>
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
    ''' Runs the left pass and then the right pass. Each pass starts with this section itself before
    ''' moving outward.
    ''' </summary>
    Protected Overrides Sub _additional_update(_b As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box)
        Call _additional_update_left(_b, _box_for_conductors, _box_no_incomer)
        Call _additional_update_right(_b, _box_for_conductors, _box_no_incomer)
    End Sub
    ''' <summary>
    ''' The coupling switch on the right of a section is stored in its own internal state.
    ''' </summary>
    Public ReadOnly Property _right_switch_open() As Boolean Implements Primitives.SwitchBoardOM._right_switch_open
        Get
            Return Internal._right_switch_open
        End Get
    End Property
    ''' <summary>
    ''' A section's left switch is the right switch of its active previous section. With no previous
    ''' section this returns Nothing, which reads as False.
    ''' </summary>
    Public ReadOnly Property _left_switch_open() As Boolean Implements Primitives.SwitchBoardOM._left_switch_open
        Get
            Dim pa As Primitives.SwitchBoardOM = _get_active_previous()
            If pa Is Nothing Then
                Return Nothing
            End If
            Return pa._right_switch_open
        End Get
    End Property
    ''' <summary>
    ''' A section counts as the supplying section of a coupled group only when an active supply is
    ''' set and its index is not -1.
    ''' </summary>
    Protected Function _main_coupled_switchboard() As Boolean
        If _active_supply._val Is Nothing Then Return False
        If _active_supply_index._val = -1 Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Moves left across closed couplings until it reaches the supplying section. It returns
    ''' Nothing when the chain ends or the next coupling to the left is open.
    ''' </summary>
    Protected Function _coupled_switchboards_supply_from_left_internal() As Primitives.SwitchBoardOM Implements Primitives.SwitchBoardOM._coupled_switchboards_supply_from_left_internal
        If _main_coupled_switchboard() Then
            Return Me
        ElseIf _previous_switchboard._val IsNot Nothing AndAlso _previous_switch_closed() Then
            Return _get_active_previous()._coupled_switchboards_supply_from_left_internal()
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Rightward version of the supply search, crossing only closed couplings toward the next
    ''' sections.
    ''' </summary>
    Protected Function _coupled_switchboards_supply_from_right_internal() As Primitives.SwitchBoardOM Implements Primitives.SwitchBoardOM._coupled_switchboards_supply_from_right_internal
        If _main_coupled_switchboard() Then
            Return Me
        ElseIf _next_switchboard._val IsNot Nothing AndAlso _next_switch_closed() Then
            Return _get_active_next()._coupled_switchboards_supply_from_right_internal()
        End If
        Return Nothing
    End Function
    Public Function _next_position() As MiviTro.Geometry.gPoint
        _check_undo()
        Return Internal._next_position
    End Function
    ''' <summary>
    ''' Shifts the active next section so that its stored previous position lands on this section's
    ''' next position. Example: next position (10,0) and old previous position (7,0) give delta
    ''' (3,0); that offset is added, recorded as its displacement, and its conductor is redrawn.
    ''' </summary>
    Protected Sub _place_next_switchboard_internal()
        _check_undo()
        Dim new_point = _next_position()
#Disable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        Dim ns = _get_active_next()
#Enable Warning BC42016 ' Conversion from 'Object' to 'PelmeRa.Primitives.SwitchBoardOM'.
        If ns IsNot Nothing Then
            Dim old_point As Object = ns.Internal._previous_position
            Dim delta As MiviTro.Geometry.gPoint = new_point - CType(old_point, MiviTro.Geometry.gPoint)
            ns(False) += delta
            ns.Displacement(False) = delta
            ns.RaiseDrawConductor()
        End If
    End Sub
    ''' <summary>
    ''' Places each following section in turn, down to the end of the chain. AfterModification runs
    ''' only at the level whose section is flagged central.
    ''' </summary>
    Public Sub _place_next_switchboards() Implements Primitives.SwitchBoardOM._place_next_switchboards
        If _next_switchboard._val Is Nothing Then Return
        _place_next_switchboard()
        If _get_active_next() IsNot Nothing Then _get_active_next()._place_next_switchboards()
        If _is_central Then
            AfterModification()
        End If
    End Sub
    Public Function _switch_open() As Boolean Implements Primitives.SwitchBoardOM._switch_open
        Return Internal._switch_open
    End Function
    ''' <summary>
    ''' Resolves the previous reference to its active switchboard. Returns Nothing when there is no
    ''' previous reference.
    ''' </summary>
    Protected Function _get_active_previous() As Primitives.SwitchBoardOM
        If _previous_switchboard._val Is Nothing Then
            Return Nothing
        End If
        Return _previous_switchboard._val.ActiveSwitchboard()
    End Function
    ''' <summary>
    ''' Same resolution for the next reference.
    ''' </summary>
    Protected Function _get_active_next() As Primitives.SwitchBoardOM
        If _next_switchboard._val Is Nothing Then
            Return Nothing
        End If
        Return _next_switchboard._val.ActiveSwitchboard()
    End Function
    ''' <summary>
    ''' Records the circuit's layer only when the root container already holds that circuit. True
    ''' selects the from-left layers dictionary and False the from-right one.
    ''' </summary>
    Protected Sub _check_for_layer(_circuit As Primitives.CircuitOM, _direction As Boolean)
        Dim root_container As RootContainer = _obtain_root_container()
        Dim layer As MiviTro.Professional.vdPrimaries.vdLayer = _circuit.Layer(False)
        If root_container._contains_key(_circuit) Then
            If _direction Then
                _add_to_layers_dictionary_from_left(root_container, layer)
            Else
                _add_to_layers_dictionary_from_right(root_container, layer)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Couples a new section to the right of this one and rebuilds the layout of the chain.
    ''' </summary>
    Public Sub _install_next_switchboard(_switchboard As Primitives.SwitchBoardOM) Implements Primitives.SwitchBoardOM._install_next_switchboard
        ' No section given: clone this one without children, give the clone a fresh db tree node
        ' mirrored from this one with the default show length, and mark both nodes as locally
        ' divided busbar sections.
        If _switchboard Is Nothing Then
            If TypeOf TreeNode Is ElectricalOMCommon.db Then
                DirectCast(TreeNode, ElectricalOMCommon.db).BusbarSectionDivLocal = True
            End If
            _switchboard = DirectCast(clone_no_children(), Primitives.SwitchBoardOM)
            _switchboard.TreeNode = New ElectricalOMCommon.db()
            _switchboard.TreeNode._mirror(TreeNode)
            DirectCast(_switchboard.TreeNode, ElectricalOMCommon.db)._ShowLength = ElectricalOMCommon.GlobalData.Options_DefaultShowLength
            DirectCast(_switchboard.TreeNode, ElectricalOMCommon.db).BusbarSectionDivLocal = True
            _switchboard._make_previous_switchboard(Me)
        End If
        _check_undo()
        Dim left As Primitives.SwitchBoardOM = _obtain_central_switchboard_left()
        _formerly_active_to_right = False
        ' The central section on the left leaves the other groups before the links and the central
        ' role change. It rejoins them only after the new section is wired and removed from the
        ' layers dictionary.
        left._remove_from_other_vdgroups()
        _make_next_switchboard(_switchboard)
        left._make_central_switchboard(left)
        _create_switchboard_for_next_switchboard()
        _switchboard._create_switchboard_for_previous_switchboard()
        ' The previous link is set again on both paths, including for a section passed in by the
        ' caller.
        _switchboard._make_previous_switchboard(Me)
        _switchboard._initialize_previous_array()
        _switchboard._remove_layout_manager()
        _switchboard._remove_conductor_paddings()
        _remove_next_switchboard_from_layers_dictionary(_switchboard)
        left._add_from_other_vdgroups()
        ' Coordinates are reset and coupling is prepared before the new section is placed from
        ' this one's next position.
        _reset_coords()
        _prepare_for_coupling()
        Call _place_next_switchboard()
        _padding_adjustment_handler()
        ' A layout manager may be absent, so its padding adjustment is conditional.
        If LayoutManager IsNot Nothing Then
            LayoutManager._padding_adjustment_handler()
        End If
        ' Update and layout run last, once the links, positions and paddings are final.
        Update()
        _RunLayout(True)
        RaiseNeedLayout()
        _switchboard.RaiseDrawConductor()
    End Sub
    ''' <summary>
    ''' Returns the first non-Nothing supply and leaves its position in index. Example: {Nothing, A,
    ''' B} gives A and index 1. With no supply the result is Nothing and index ends at
    ''' _supplies.Length, which is 0 for an empty array.
    ''' </summary>
    Protected Function _first_available_supply(ByRef index As Integer) As Primitives.LayoutOM
        _first_available_supply = Nothing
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
