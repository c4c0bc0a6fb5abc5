Imports PelmeRa.Primitives, PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon, ElectricalOMCommon.Tree, MiviTro.Geometry
Imports System.Runtime.CompilerServices
Namespace Layouts
    <Serializable> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                                 ContainerType As {BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.SwitchBoardOM, System.Runtime.Serialization.ISerializable

        ''' <summary>
        ''' Each result entry is a two-item ArrayList: the supplying db tree node, then the colour
        ''' of its child that feeds Switchboards(i). Indexes with a missing switchboard or supply,
        ''' and supplies that are not GroupOM over a db, add nothing. An empty list means no match.
        ''' </summary>
        Public Function getConnectedSuppliesColors() As List(Of ArrayList)
            Dim listtocheck As New List(Of ArrayList)
            For i As Integer = 0 To Switchboards.Length - 1
                If Switchboards(i) Is Nothing OrElse Supplies(i) Is Nothing Then Continue For
                Dim item_supply As CircuitOM = Supplies(i)
                'get supply's treenode for each supplied switchboard

                If TypeOf item_supply Is GroupOM AndAlso TypeOf item_supply.TreeNode Is db Then
                    Dim treenode_supply As db = item_supply.TreeNode
                    For Each child As TreeNode In CType(treenode_supply, TreeNode).Nodes
                        'check for supplied nodes
                        'handle spares
                        Dim item_to_check As TreeNode = child
                        ' A spare occupied by a switchboard counts as that switchboard's node, but
                        ' the colour is still taken from the spare itself.
                        If TypeOf child Is spare Then
                            Dim sp As spare = child
                            If sp.OccupiedBySwitchboard Then
                                item_to_check = sp.Switchboard.Treenode
                            End If
                        End If
                        If item_to_check Is Switchboards(i).Treenode AndAlso TypeOf item_to_check Is db Then
                            'matched
                            Dim data As New ArrayList
                            data.Add(treenode_supply)
                            data.Add(CType(child, element).Color)
                            listtocheck.Add(data)
                        End If
                    Next
                End If

            Next
            Return listtocheck
        End Function
        ''' <summary>
        ''' True as soon as any coupled section has a single source with a hidden supply at that
        ''' position.
        ''' </summary>
        Public ReadOnly Property IsImediatedCouplingSection As Boolean Implements SwitchBoardOM.IsImediatedCouplingSection
            Get
                If IsCoupled Then
                    For Each item As SwitchBoardOM In _switchboards
                        ' IndexOf gives the first position of the section; that position is used
                        ' to pick the matching supply from the coupled section's own list.
                        Dim index = _switchboards.IndexOf(item)
                        If TypeOf item.Supplies(index) Is SingleSourceOM AndAlso item.Supplies(index).Internal._hide_supply Then
                            Return True
                        End If
                    Next
                End If
                Return False
            End Get
        End Property
        Public Sub CheckFixLayoutManager(Optional ByVal force As Boolean = False) Implements SwitchBoardOM.CheckFixLayoutManager
        End Sub
        ''' <summary>
        ''' Walks in two phases: first left through the previous links to the left end, then right
        ''' from there to the right end. The starting section is added only if a neighbour's walk
        ''' reaches it.
        ''' </summary>
        Public Sub _optain_all_coupled_switchboards(ByRef list As List(Of SwitchBoardOM), ByRef reached_left As Boolean) Implements SwitchBoardOM._optain_all_coupled_switchboards
            If reached_left Then
                'go right
                If _next_switchboard._val Is Nothing OrElse list.Contains(_next_switchboard._val) Then

                ElseIf list.Contains(_next_switchboard._val.ActiveSwitchboard) Then

                Else
                    list.Add(_next_switchboard._val.ActiveSwitchboard)
                    _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left)
                End If
            Else
                'go left
                If _previous_switchboard._val Is Nothing Then
                    'reached end
                    If _next_switchboard._val IsNot Nothing Then
                        ' reached_left is ByRef, so setting it here turns every later recursive
                        ' call, and the caller's copy, into the rightward branch. A lone section
                        ' with no next leaves it False and adds nothing.
                        reached_left = True
                        'now go right
                        If Not list.Contains(_next_switchboard._val.ActiveSwitchboard) Then
                            list.Add(_next_switchboard._val.ActiveSwitchboard)
                        End If
                        _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left)
                    End If
                Else
                    If Not list.Contains(_previous_switchboard._val.ActiveSwitchboard) Then
                        list.Add(_previous_switchboard._val.ActiveSwitchboard)
                    End If
                    _previous_switchboard._val._optain_all_coupled_switchboards(list, reached_left)
                End If
            End If
        End Sub
        Public Sub _condition_for_sections() Implements SwitchBoardOM._condition_for_sections
            ' Clears the occupied flag on every busbar trunking supply of every coupled section.
            For Each swt As SwitchBoardOM In Switchboards
                For Each item As PelmeRa.Primitives.CircuitOM In swt.Supplies
                    If TypeOf item Is BusBarTrunkingSectionOM Then
                        CType(item, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                Next
            Next
        End Sub
        Public Function GetIsClosedSwitch(ByVal index As UInt32) As Boolean Implements SwitchBoardOM.GetIsClosedSwitch
            Return Internal._find_switch_closed(index)
        End Function
        Protected Overrides Sub _force_normal_layout_post_op()
            Dim lag = _effective_group()
            Dim r As LeveledOM = TryCast(_obtain_upstream_db(), LeveledOM)
            ' Untethering needs the effective group and an upstream leveled db with at least one
            ' level.
            If lag IsNot Nothing AndAlso r IsNot Nothing _
                    AndAlso r.NumberOfLevels > 0 Then
                _handle_untether_internal()
            End If
        End Sub
        Public ReadOnly Property FormerIndexFromSupply As UInt32
            Get
                Return _former_index_from_supply
            End Get
        End Property

        Protected Overrides Sub _post_modify_conductor_op()
            MyBase._post_modify_conductor_op()
            ' Supplies are replaced only after the base conductor work has finished.
            _replace_supplies(True, False)
        End Sub
        Public Function _number_of_switches() As Integer Implements SwitchBoardOM._number_of_switches
            Dim sum As Integer
            For i As Integer = 0 To _supplies.Length - 1
                Dim supply As LayoutOM = _supplies(i)
                If supply IsNot Nothing AndAlso _
                    TypeOf supply Is SingleSourceOM = False Then
                    sum += 1
                End If
            Next
            Return sum
        End Function
        ''' <summary>
        ''' Counts this section and every active section to its right. For example, 2 here, 3 next
        ''' and 1 after give 6.
        ''' </summary>
        Public Function _number_of_switches_incl() As Integer Implements SwitchBoardOM._number_of_switches_incl
            Dim switches = _number_of_switches()
            Dim p = _get_active_next()
            If p IsNot Nothing Then
                switches += p._number_of_switches_incl()
            End If
            Return switches
        End Function
        Protected Overrides Sub _reorientate_to_parent()
            Dim manager = _layout_manager._val
            If TypeOf manager Is SingleSourceOM = False Then
                ' The orientation is aligned only when the part on the manager's side for this
                ' section's supply is not of T1's type. The flag passed is True for side Two.
                Dim side = manager._side(manager._index_of(_switchboards(_layout_manager_supply_index._val)))
                Dim p = manager(side)
                If Not T1.GetType = p.GetType Then
                    manager._make_orientation_same(Me, side = FeederSide.Two, False)
                End If
            End If
        End Sub
        ''' <summary>
        ''' True, boxed as Object, for the active neighbours on either side.
        ''' </summary>
        Protected Overrides Function _exceptional_treatment_for_way(ByVal _circuit As CircuitOM) As Object
            'handle here anchored left and anchored right
            Return _circuit Is _get_active_next() Or _circuit Is _get_active_previous()
        End Function
        Public Overrides Function _allow_change_to_way(ByVal _element As element) As Boolean
            Dim p = CType(_element, TreeNode).ExtendedTag
            ' The active neighbour sections cannot be changed as ways.
            If p Is _get_active_next() Or p Is _get_active_previous() Then Return False
            Return True
        End Function
        Public Overrides ReadOnly Property Coupled As Boolean Implements SwitchBoardOM.Coupled
            Get
                ' Always False here; IsCoupled holds the coupling state.
                Return False
            End Get
        End Property
        Public Overrides ReadOnly Property IsCoupled As Boolean Implements SwitchBoardOM.IsCoupled
            Get
                Try
                    ' The expression reduces to: coupled after, or coupled previously, or the
                    ' active switchboard is the next or the previous neighbour. Any exception
                    ' while reading these fields yields False.
                    Return _coupled_after OrElse
                                _coupled_previously AndAlso ActiveSwitchboard Is _switchboard_next._val OrElse
                                ActiveSwitchboard Is _switchboard_previous._val OrElse
                                Not (Not _coupled_previously AndAlso (Not _coupled_after OrElse ActiveSwitchboard IsNot _switchboard_previous._val)) OrElse
                                ActiveSwitchboard Is _switchboard_next._val
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        ''' <summary>
        ''' The getter follows the active switchboard, but the setter always writes this section's
        ''' own value, so a read may not return what was just set.
        ''' </summary>
        Public Overrides Property Source As Object
            Get
                Dim switchboard = ActiveSwitchboard
                If switchboard Is Me Or switchboard Is Nothing Then Return MyBase.Source
                Return ActiveSwitchboard.Source
            End Get
            Set(value As Object)
                MyBase.Source = value
            End Set
        End Property
        ''' <summary>
        ''' When another section is active, reads go to that section and writes go to its Source.
        ''' Only the local branch records undo here.
        ''' </summary>
        Default Public Overrides Property Conductor(ByVal index As UInt32) As Primitives.ConductorOM
            Get
                Dim switchboard = ActiveSwitchboard
                If ActiveSwitchboard IsNot Nothing AndAlso
                    Not switchboard Is Me Then
                    Return ActiveSwitchboard(index)
                End If
                Return MyBase.Conductor(index)
            End Get
            Set(value As Primitives.ConductorOM)
                Dim switchboard = ActiveSwitchboard
                If ActiveSwitchboard IsNot Nothing AndAlso
                    Not switchboard Is Me Then
                    ActiveSwitchboard.Source.Conductor(index) = value
                Else
                    _check_undo()
                    MyBase.Conductor(index) = value
                End If
            End Set
        End Property
        Public Overrides ReadOnly Property ConductorArray As Primitives.ConductorOM()
            Get
                Dim switchboard = ActiveSwitchboard
                If ActiveSwitchboard IsNot Nothing AndAlso
                    Not switchboard Is Me Then
                    Return switchboard.ConductorArray
                Else
                    Return MyBase.ConductorArray
                End If
            End Get
        End Property
        Public Overrides Property Internal As Object
            Get
                Dim switchboard = ActiveSwitchboard
                If switchboard Is Me Or switchboard Is Nothing Then Return MyBase.Internal
                Return switchboard.Internal
            End Get
            Set(value As Object)
                MyBase.Internal = value
            End Set
        End Property
        ''' <summary>
        ''' Always this section's own Internal, whichever section is active; Internal itself follows
        ''' the active switchboard.
        ''' </summary>
        Public ReadOnly Property InternalThis As Object Implements SwitchBoardOM.InternalThis
            Get
                Return MyBase.Internal
            End Get
        End Property

        Public Function _find_from_left(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._find_from_left
            If Not _previous_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_previous()
                ' Or does not short-circuit, so the walk always runs to the left end even after a
                ' match.
                Return _switchboard Is switchboard Or switchboard._find_from_left(_switchboard)

            Else
                Return False
            End If
        End Function
        Public Function _find_from_right(ByVal _switchboard As SwitchBoardOM) As Boolean Implements SwitchBoardOM._find_from_right
            If Not _next_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_next()
                Return _switchboard Is switchboard Or switchboard._find_from_right(_switchboard)

            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' The layout manager is the effective group, so NeedsRearrangement flags the manager.
        ''' </summary>
        Protected Overrides Function _effective_group() As LayoutOM
            Return LayoutManager
        End Function
        Public Overrides Sub NeedsRearrangement()
            _effective_group().Rearrangement = True
        End Sub
        Protected Overrides Function _can_perform_phase_change() As Boolean
            ' A phase change is refused with more than one supply or with coupling on either side.
            If _supplies.Count > 1 Or _coupled_previously Or _coupled_after Then
                Return False
            End If
            Return MyBase._can_perform_phase_change()
        End Function
        Protected Overrides Sub _change_of_phase_handler_post_op()

            Dim p = _obtain_root_container()
            If p IsNot Nothing Then
                'perform this change on each supply
                Dim supply As CircuitOM
                For i As Integer = 0 To _supplies.Length - 1
                    supply = _supplies(i)
                    If supply IsNot Nothing Then
                        'handle current supply
                        Dim do_it As Boolean = _switchboards.Item(i).TreeNode Is TreeNode
                        If Not do_it Then
                            ' The TypeOf checks come first so the db casts that follow cannot
                            ' fail.
                            If TypeOf Treenode Is db AndAlso TypeOf _switchboards(i).TreeNode Is db AndAlso
                                CType(Treenode, db).AllowParallelSources AndAlso
                                CType(Treenode, db).ParallelSwitches.Contains(_switchboards(i).TreeNode) Then
                                do_it = True
                            End If
                        End If
                        If do_it Then
                            'take into account phase change
                            Elements.PhaseFunction.ChangeOfPhaseForSwitchboardHandler(Me._switchboards(i), supply, TreeNode, p)
                        End If
                    End If
                Next
            End If

        End Sub
        Protected Overrides Function _needs_parent_layer(ByVal _root_container As RootContainer) As Boolean
            ' While the root container is deserializing, no parent layer is needed; And still runs
            ' the base check.
            Return MyBase._needs_parent_layer(_root_container) And Not RootContainer._deserializing
        End Function
        Public Overrides Function _terminal_orientation() As Type
            Dim switchboard = ActiveSwitchboard
            If switchboard Is Me Then Return T2.GetType
            Return ActiveSwitchboard._terminal_orientation()
        End Function
        Overridable Function _number_of_modules_from_right(Optional ByVal _inclusive As Boolean = True) As UInt32
            If _inclusive Then
                ' When not inclusive, the result starts at 0, so only the sections further right
                ' are summed. For example, next 4 and the one after 3 give 7.
                _number_of_modules_from_right = MyBase._retrieve_number_of_modules(FeederSide.One)
            End If
            If Not _next_switchboard._val Is Nothing Then
                _number_of_modules_from_right += _get_active_next()._number_of_modules_from_right(True)
            End If
        End Function
        Overridable Function _number_of_modules_from_left(Optional ByVal _inclusive As Boolean = True) As UInt32
            If _inclusive Then
                _number_of_modules_from_left = MyBase._retrieve_number_of_modules(FeederSide.One)
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _number_of_modules_from_left += _get_active_previous()._number_of_modules_from_left(True)
            End If
        End Function
        ''' <summary>
        ''' Total is own modules plus every section to the left and right, each counted once. For
        ''' example, left 2, self 5 and right 3 give 10. The side argument is ignored;
        ''' FeederSide.One is always used.
        ''' </summary>
        Protected Overrides Function _retrieve_number_of_modules(Optional ByVal _side As FeederSide = FeederSide.One) As UInteger
            _retrieve_number_of_modules = MyBase._retrieve_number_of_modules(FeederSide.One)
            _retrieve_number_of_modules += _number_of_modules_from_left(False)
            _retrieve_number_of_modules += _number_of_modules_from_right(False)
        End Function
        ''' <summary>
        ''' This overload counts the section itself as found; the SwitchBoardOM overload checks
        ''' neighbours only.
        ''' </summary>
        Public Function _find_from_right(ByVal _circuit As CircuitOM) As Boolean
            If _circuit Is Me Then
                Return True
            Else
                Dim _switchboard = _get_active_next()
                If _switchboard IsNot Nothing Then
                    Return _switchboard._find_from_right(_circuit)
                Else
                    Return False
                End If
            End If
        End Function
        Public Function _find_from_left(ByVal _circuit As CircuitOM) As Boolean
            If _circuit Is Me Then
                Return True
            Else
                Dim _switchboard = _get_active_previous()
                If _switchboard IsNot Nothing Then
                    Return _switchboard._find_from_left(_circuit)
                Else
                    Return False
                End If

            End If
        End Function
        ''' <summary>
        ''' When disposal has begun, nothing is walked and the function returns the default False.
        ''' </summary>
        Protected Function _downstream_for_layer_transfer_left_or_right(ByVal _circuit As CircuitOM, _begun_dispose As Boolean) As Boolean
            Dim _next_swt = _get_active_next()
            Dim _previous_swt = _get_active_previous()
            'handle normal start node
            Dim tr As List(Of Algo.Triplet) = Nothing
            Dim l = Me._obtain_managed_dbs(tr, FeederSide.One, False)
            Dim ret_val As Boolean
            If Not _begun_dispose Then
                'first handle dbs from left and right
                ret_val = False
                ' _circuit is a CircuitOM, so the overloads that include Me are chosen here.
                ret_val = ret_val Or _find_from_left(_circuit) Or _find_from_right(_circuit)
                For Each _manager As GroupOM In l
                    ' Or evaluates both sides, so every manager's transfer runs even after a
                    ' match.
                    ret_val = ret_val Or _circuit Is _manager Or _manager._downstream_for_layer_transfer(_circuit, _begun_dispose)
                Next
                Return ret_val
            End If
        End Function
        Protected Function _downstream_from_layer_transfer_self(ByVal _circuit As CircuitOM, _begun_dispose As Boolean) As Boolean
            MyBase._downstream_for_layer_transfer(_circuit, _begun_dispose)
        End Function
        Public Overrides Function _downstream_for_layer_transfer(ByVal _circuit As CircuitOM,
                                                   ByVal _begun_dispose As Boolean) As Boolean Implements SwitchBoardOM._downstream_for_layer_transfer
            'handle db at left and right manually
            'get db managers at left and right
            Return _downstream_for_layer_transfer_left_or_right(_circuit, _begun_dispose) Or
                                _downstream_from_layer_transfer_self(_circuit, _begun_dispose)
        End Function
        Protected Sub _box_from_left(ByVal _box As Box, _box_for_conductors As Box, _box_no_incomer As Box) Implements SwitchBoardOM._box_from_left
            _check_undo_groupboxes()
            Dim p = _obtain_root_container()
            ' The group is taken out of the root container while its boxes are replaced and added
            ' back afterwards. The same boxes then go to every section to the left.
            p._remove_group(Me)
            Me._b = New Box(_box)
            _box_for_conductors = New Box(_box)
            _b_no_incomer = New Box(_box_no_incomer)
            p._add_group(Me)
            If Not _previous_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_previous()
                If switchboard IsNot Nothing Then
                    switchboard._box_from_left(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub

        Protected Sub _box_from_right(ByVal _box As Box, _box_for_conductors As Box, _box_no_incomer As Box) Implements SwitchBoardOM._box_from_right
            _check_undo_groupboxes()
            Dim p = _obtain_root_container()
            p._remove_group(Me)
            Me._b = New Box(_box)
            _b_for_conductors = New Box(_box)
            _b_no_incomer = New Box(_box_no_incomer)
            p._add_group(Me)
            If Not _next_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_next()
                If switchboard IsNot Nothing Then
                    switchboard._box_from_right(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub
        Protected Overridable Sub _additional_update_right(ByVal _box As Box, _box_for_conductors As Box, _box_no_incomer As Box) Implements SwitchBoardOM._additional_update_right
            'here am able to deal with additional updating
            'I will relocate style box for supplies also for section
            'to the left as well
            _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
            MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
            If Not _next_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_next()
                If switchboard IsNot Nothing Then
                    switchboard._additional_update_right(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub
        Protected Overridable Sub _additional_update_left(ByVal _box As Box, _box_for_conductors As Box, _box_no_incomer As Box) Implements SwitchBoardOM._additional_update_left
            _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
            MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
            If Not _previous_switchboard._val Is Nothing Then
                Dim switchboard = _get_active_previous()
                If switchboard IsNot Nothing Then
                    switchboard._additional_update_left(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Both passes include this section, so its circuit boxes and base update run twice.
        ''' </summary>
        Protected Overrides Sub _additional_update(ByVal _b As Box, _box_for_conductors As Box, _box_no_incomer As Box)
            _additional_update_left(_b, _box_for_conductors, _box_no_incomer)
            _additional_update_right(_b, _box_for_conductors, _box_no_incomer)
        End Sub

        Public Overrides Sub ShowConductor(node As TreeNode)
            Dim db = CType(node, ElectricalOMCommon.db)
            Dim _active_switchboard_next = _get_active_next()
            Dim _active_switchboard_previous = _get_active_previous()
            ' When the active supply is a neighbour, that neighbour draws the coupled conductor:
            ' the next one on its Before side, the previous one on its After side.
            If ActiveSupply Is _active_switchboard_next Then
                _active_switchboard_next._handle_coupled_conductor(node, Nothing, Nothing, CoupledSide.Before)
            ElseIf ActiveSupply Is _active_switchboard_previous Then
                _active_switchboard_previous._handle_coupled_conductor(node, Nothing, Nothing, CoupledSide.After)
            Else
                MyBase.ShowConductor(node)
            End If
        End Sub
        Public Overrides Sub HideConductor()
            Dim _active_switchboard_next = _get_active_next()
            Dim _active_switchboard_previous = _get_active_previous()
            If ActiveSupply Is _active_switchboard_next Then
                _active_switchboard_next._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.Before)
            ElseIf ActiveSupply Is _active_switchboard_previous Then
                _active_switchboard_previous._handle_coupled_conductor(Nothing, Nothing, Nothing, CoupledSide.After)
            Else
                MyBase.HideConductor()
            End If
        End Sub
        Public ReadOnly Property _right_switch_open As Boolean Implements SwitchBoardOM._right_switch_open
            Get
                Return Internal._right_switch_open

            End Get

        End Property

        Public ReadOnly Property _left_switch_open As Boolean Implements SwitchBoardOM._left_switch_open
            Get
                ' This section's left switch is the previous neighbour's right switch; it is False
                ' at the left end.
                Dim _switchboard = _get_active_previous()
                Return _switchboard IsNot Nothing AndAlso _switchboard._right_switch_open

            End Get

        End Property
        Protected Function _main_coupled_switchboard() As Boolean
            ' A main coupled section has an active supply whose index is not -1.
            Return _active_supply._val IsNot Nothing AndAlso _active_supply_index._val <> -1
        End Function

        ''' <summary>
        ''' Walks left through closed switches until a main coupled section is found. Returns
        ''' Nothing at an open switch or at the left end.
        ''' </summary>
        Protected Function _coupled_switchboards_supply_from_left_internal() As SwitchBoardOM Implements SwitchBoardOM._coupled_switchboards_supply_from_left_internal
            If _main_coupled_switchboard() Then
                'is main coupled switchboard
                Return Me
            Else
                If _previous_switchboard._val IsNot Nothing AndAlso _previous_switch_closed() Then
                    Return _get_active_previous()._coupled_switchboards_supply_from_left_internal()
                End If
            End If
            Return Nothing
        End Function
        Protected Function _coupled_switchboards_supply_from_right_internal() As SwitchBoardOM Implements SwitchBoardOM._coupled_switchboards_supply_from_right_internal
            If _main_coupled_switchboard() Then
                'is main coupled switchboard
                Return Me
            Else
                If _next_switchboard._val IsNot Nothing AndAlso _
                    _next_switch_closed() Then
                    Return _get_active_next()._coupled_switchboards_supply_from_right_internal()
                End If
            End If
            Return Nothing
        End Function
        Public Property _active_switchboard As Boolean Implements SwitchBoardOM._active_switchboard
            Get
                Return __active_switchboard
            End Get
            Set(ByVal value As Boolean)
                ' An unchanged value returns early, so no undo step is recorded.
                If value = __active_switchboard Then
                    Exit Property
                End If
                _check_undo()
                ' When deactivating, the groups below this section are removed from the root
                ' container before the flag changes.
                If Not value Then
                    Dim cont = _obtain_root_container()
                    If cont IsNot Nothing Then
                        cont._remove_group_all_below(Me)
                    End If
                End If
                __active_switchboard = value
            End Set
        End Property
        Public Function _next_position() As gPoint Implements SwitchBoardOM._next_position
            ' Undo is recorded before the position is read.
            _check_undo()
            Return Internal._next_position
        End Function
        Protected Sub _place_next_switchboard_internal()
            _check_undo()
            Dim p = _next_position()
            Dim switchboard = _get_active_next()
            ' The offset moves the neighbour so its previous position meets this section's next
            ' position. For example, next position (100,0) and previous position (80,0) shift the
            ' neighbour by (20,0).
            Dim d = p - CType(switchboard.Internal._previous_position, gPoint)
            CType(switchboard, BaseOM)(False) += d
            CType(switchboard, CircuitOM).Displacement(False) = d
            switchboard.RaiseDrawConductor()
        End Sub
        Public Sub _place_next_switchboard()
            If _next_switchboard._val IsNot Nothing Then
                _check_undo()
                ' _placing is True only while the neighbour is being moved.
                _placing = True
                _place_next_switchboard_internal()
                _placing = False
            End If
        End Sub

        ''' <summary>
        ''' Order matters: each section is placed before it places its own next, since the offset is
        ''' taken from its already moved position. Only the central section runs AfterModification,
        ''' once for the chain.
        ''' </summary>
        Public Sub _place_next_switchboards()
            If _next_switchboard._val IsNot Nothing Then
                _place_next_switchboard()
                _get_active_next()._place_next_switchboards()
                If _is_central Then
                    AfterModification()
                End If
            End If
        End Sub
        Public Function _switch_open() As Boolean Implements SwitchBoardOM._switch_open
            Return Internal._switch_open
        End Function
        Protected Function _get_active_previous() As SwitchBoardOM Implements SwitchBoardOM._get_active_previous
            If _previous_switchboard._val Is Nothing Then
                Return Nothing
            End If
            Return _previous_switchboard._val.ActiveSwitchboard
        End Function
        Protected Function _get_active_next() As SwitchBoardOM Implements SwitchBoardOM._get_active_next
            If _next_switchboard._val Is Nothing Then
                Return Nothing
            End If
            Return _next_switchboard._val.ActiveSwitchboard
        End Function
        ''' <summary>
        ''' Walks right making each section non-central and stops at a section that is coupled with
        ''' no source.
        ''' </summary>
        Public Sub _make_not_central_switchboard_right() Implements SwitchBoardOM._make_not_central_switchboard_right
            _check_undo()
            _make_not_central_switchboard()
            If _next_switchboard._val IsNot Nothing Then
                Dim switchboard = _get_active_next()
                If switchboard IsNot Nothing Then
                    If switchboard.CoupledNoSource = False Then
                        switchboard._make_not_central_switchboard_right()
                    End If
                End If
            End If
        End Sub
        Public Sub _make_not_central_switchboard_left() Implements SwitchBoardOM._make_not_central_switchboard_left
            _check_undo()
            _make_not_central_switchboard()
            If _previous_switchboard._val IsNot Nothing Then
                Dim switchboard = _get_active_previous()
                If switchboard IsNot Nothing Then
                    If switchboard.CoupledNoSource = False Then
                        switchboard._make_not_central_switchboard_left()
                    End If
                End If
            End If
        End Sub
        Public Sub _make_not_central_switchboard() Implements SwitchBoardOM._make_not_central_switchboard
            ' A call made while the flag is set returns at once, so the groups are not removed
            ' again.
            If _making_not_central Then
                Exit Sub
            End If
            _check_undo()
            _making_not_central = True
            _remove_from_other_vdgroups()
            _central_switchboard._val = False
            _making_not_central = False
        End Sub
    End Class
End Namespace
