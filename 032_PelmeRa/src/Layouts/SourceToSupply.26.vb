Imports System.Drawing
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Serialize
Imports PelmeRa.Elements
Namespace Layouts
    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        Implements System.Runtime.Serialization.ISerializable
#Region "Properties"
        Public Property _IsImediatedCouplingSection As Boolean Implements SwitchBoardOM._IsImediatedCouplingSection
        Public Property IsImediatedCouplingSection As Boolean
            Get
                Return _IsImediatedCouplingSection
            End Get
            Set(value As Boolean)
                _IsImediatedCouplingSection = value
            End Set
        End Property
        Public Sub CheckFixLayoutManager(Optional force As Boolean = False) Implements SwitchBoardOM.CheckFixLayoutManager
            'dummy function as it is always the layout manager

        End Sub

        ''' <summary>
        ''' Walks left first until a board with no previous one is found, then sets reached_left,
        ''' which is ByRef so callers see it, and walks right adding each next board's
        ''' ActiveSwitchboard. A board is only added when reached as a neighbour, so a lone board
        ''' with no neighbours leaves the list unchanged.
        ''' </summary>
        Public Sub _optain_all_coupled_switchboards(ByRef list As List(Of SwitchBoardOM), ByRef reached_left As Boolean)
            If reached_left Then
                ' In the rightward pass the Contains checks also stop the recursion, so a board
                ' already listed is not walked again.
                If Me._next_switchboard._val IsNot Nothing Then
                    If Not list.Contains(_next_switchboard._val) Then
                        If Not list.Contains(_next_switchboard._val.ActiveSwitchboard) Then
                            list.Add(_next_switchboard._val.ActiveSwitchboard)
                            _next_switchboard._val._optain_all_coupled_switchboards(list, reached_left)
                        End If
                    End If
                End If
            Else
                If Me._previous_switchboard._val Is Nothing Then
                    If Me._next_switchboard._val IsNot Nothing Then
                        reached_left = True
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
        Public Sub _condition_for_sections()
            Dim tmp_switchboard As SwitchBoardOM
            For Each tmp_switchboard In Switchboards
                For Each _supply As CircuitOM In tmp_switchboard.Supplies
                    If TypeOf _supply Is BusBarTrunkingSectionOM Then
                        ' Clears the occupied flag on every bus-bar trunking section supply of
                        ' every switchboard.
                        DirectCast(_supply, BusBarTrunkingSectionOM).HasOccupiedSupplyBySwitchboard = False
                    End If
                Next
            Next

        End Sub
        Public Function GetIsClosedSwitch(index As UInteger) As Boolean
            ' Goes through Internal, so the switch state comes from the active switchboard when
            ' another board is active.
            Return Internal._find_switch_closed(index)
        End Function
#End Region
#Region "Functions Handles"
        Protected Overrides Sub _force_normal_layout_post_op()

            Dim tmp_group As LayoutOM = _effective_group()
            Dim tmp = _obtain_upstream_db()
            Dim tmp_db As LeveledOM = TryCast(tmp, LeveledOM)
            If tmp_group IsNot Nothing Then
                If tmp_db IsNot Nothing Then
                    ' Untethering only happens when there is an effective group and the upstream
                    ' DB is leveled with at least one level.
                    If tmp_db.NumberOfLevels > 0 Then
                        _handle_untether_internal()
                    End If
                End If
            End If
        End Sub


#End Region
        Public ReadOnly Property FormerIndexFromSupply As UInteger
            Get
                Return _former_index_from_supply
            End Get
        End Property
        Protected Overrides Sub _post_modify_conductor_op()
            ' The base conductor handling runs first, then the supplies are replaced.
            MyBase._post_modify_conductor_op()
            _replace_supplies(True, False)
        End Sub
        Public Function _number_of_switches() As Integer
            Dim tmp_coun As Integer = 0
            Dim _layout As LayoutOM
            For I As Integer = 0 To _supplies.Length - 1
                _layout = _supplies(I)
                If _layout IsNot Nothing Then
                    ' Counts supplies that are not Nothing and not SingleSourceOM. For example,
                    ' three supplies of which one is a single source and one is Nothing give 1.
                    If Not TypeOf _layout Is SingleSourceOM Then
                        tmp_coun += 1
                    End If
                End If
            Next
            Return tmp_coun
        End Function
        Public Function _number_of_switches_incl() As Integer Implements SwitchBoardOM._number_of_switches_incl
            Dim tmp_coun As Integer = _number_of_switches()
            ' Adds the counts of every active board further right.
            Dim tmp_switch = _get_active_next()
            If tmp_switch IsNot Nothing Then
                tmp_coun += tmp_switch._number_of_switches_incl
            End If
            Return tmp_coun
        End Function
        Protected Overrides Sub _reorientate_to_parent()
            Dim _layout As LayoutOM = _layout_manager._val
            If Not TypeOf _layout Is SingleSourceOM Then
                ' Finds the side of the layout manager that feeds this board. The orientation is
                ' made the same only when this board's T1 terminal type differs from that side's
                ' terminal; the flag is True for side Two.
                Dim tmp_side = _layout._side(_layout._index_of(_switchboards(_layout_manager_supply_index._val)))
                If Me.T1.GetType IsNot _layout.Terminal(tmp_side).GetType Then
                    _layout._make_orientation_same(Me, tmp_side = FeederSide.Two, False)
                End If
            End If
        End Sub

        Protected Overrides Function _exceptional_treatment_for_way(ByVal _circuit As CircuitOM) As Object
            ' Circuits to the active neighbours are treated as exceptional. Or evaluates both
            ' lookups.
            Return _circuit Is _get_active_next() Or _circuit Is _get_active_previous()
        End Function
        Public Overrides Function _allow_change_to_way(ByVal _element As ElectricalOMCommon.element) As Boolean

            Dim _com = DirectCast(_element, ElectricalOMCommon.Tree.TreeNode).ExtendedTag
            ' The way to a coupled neighbour cannot be changed.
            If _com Is _get_active_next() Or _com Is _get_active_previous() Then Return False

            Return True
        End Function
        Public Overrides ReadOnly Property Coupled As Boolean Implements PelmeRa.Primitives.SwitchBoardOM.Coupled
            Get
                ' Always False here; IsCoupled gives the real coupling state.
                Return False

            End Get
        End Property
        Public Overrides ReadOnly Property IsCoupled As Boolean
            Get
                Try
                    ' Taken together this is true when either coupling flag is set or the active
                    ' switchboard is the previous or next board. Any exception while reading the
                    ' neighbours yields False.
                    If _coupled_after OrElse (_coupled_previously AndAlso ActiveSwitchboard Is _switchboard_next._val) OrElse
           ActiveSwitchboard Is _switchboard_previous._val OrElse _coupled_previously OrElse
          (_coupled_after AndAlso Me.ActiveSwitchboard Is _switchboard_previous._val) OrElse
           ActiveSwitchboard Is _switchboard_next._val Then Return True
                    Return False
                Catch ex As Exception
                    Return False
                End Try
            End Get
        End Property
        Public Overrides Property Source As Object
            Get
                Dim _active As SwitchBoardOM = ActiveSwitchboard
                ' An active board that is Nothing also falls back to this board's own value. The
                ' setter always writes this board's own value.
                If _active Is Me Or _active Is Nothing Then Return MyBase.Source

                Return ActiveSwitchboard.Source

            End Get
            Set(value As Object)
                MyBase.Source = value
            End Set
        End Property
        Public Overrides Property Conductor(index As UInteger) As ConductorOM
            Get
                Dim _active As SwitchBoardOM = ActiveSwitchboard
                ' While another board is active, conductors are read from it, so the coupled row
                ' shows one set of conductors.
                If _active IsNot Me Then
                    Return ActiveSwitchboard.Conductor(index)
                Else
                    Return MyBase.Conductor(index)

                End If
            End Get
            Set(ByVal value As ConductorOM)
                Dim _active As SwitchBoardOM = ActiveSwitchboard
                If _active IsNot Me Then
                    ' Writes go to the active board's source. The undo check only runs when this
                    ' board is the active one.
                    ActiveSwitchboard.Source.Conductor(index) = value
                Else
                    _check_undo()
                    MyBase.Conductor(index) = value


                End If
            End Set
        End Property
        Public Overrides ReadOnly Property ConductorArray() As ConductorOM()
            Get
                Dim _active As SwitchBoardOM = ActiveSwitchboard
                If _active IsNot Me Then
                    Return _active.ConductorArray
                Else
                    Return MyBase.ConductorArray
                End If
            End Get
        End Property
        Public Overrides Property Internal As Object
            Get
                Dim _active As SwitchBoardOM = ActiveSwitchboard
                If _active Is Me Or _active Is Nothing Then Return MyBase.Internal
                Return _active.Internal
            End Get
            Set(value As Object)
                MyBase.Internal = value
            End Set
        End Property
        ''' <summary>
        ''' Gives this board's own Internal, bypassing the delegation to the active switchboard.
        ''' </summary>
        ReadOnly Property InternalThis As Object
            Get
                Return MyBase.Internal
            End Get
        End Property
#Region "Positioning"
        Public Function _find_from_left(_switchboard As SwitchBoardOM) As Boolean
            If _previous_switchboard._val IsNot Nothing Then
                Dim tmp_switch = _get_active_previous()
                ' Or evaluates both sides, so the recursion always runs to the leftmost board.
                ' With no previous board the function returns the default False.
                Return _switchboard Is tmp_switch Or tmp_switch._find_from_left(_switchboard)
            End If
        End Function
        Public Function _find_from_right(_switchboard As SwitchBoardOM) As Boolean
            If _next_switchboard._val IsNot Nothing Then
                Dim tmp_switch = _get_active_next()
                Return _switchboard Is tmp_switch Or tmp_switch._find_from_right(_switchboard)

            End If
        End Function
#End Region
        Protected Overrides Function _effective_group() As LayoutOM
            Return Me.LayoutManager
        End Function
        Public Overrides Sub NeedsRearrangement()
            CType(_effective_group(), LayoutOM).Rearrangement = True
        End Sub
        Protected Overrides Function _can_perform_phase_change() As Boolean
            ' A phase change is refused when there is more than one supply or either coupling flag
            ' is set.
            If (_supplies.Count > 1) Or _coupled_previously Or _coupled_after Then Return False
            Return MyBase._can_perform_phase_change()
        End Function
        Protected Overrides Sub _change_of_phase_handler_post_op()
            Dim _root_container = _obtain_root_container()
            If _root_container IsNot Nothing Then
                For I As Integer = 0 To _supplies.Length - 1
                    Dim _db As CircuitOM = _supplies(I)
                    If _db IsNot Nothing Then
                        ' _supplies and _switchboards share the index I. A supply is handled when
                        ' its switchboard has the same tree node, or is listed as a parallel
                        ' switch while parallel sources are allowed.
                        Dim _same As Boolean = (_switchboards(I).TreeNode Is Me.TreeNode)
                        If Not _same AndAlso TypeOf Me.TreeNode Is ElectricalOMCommon.db AndAlso TypeOf _switchboards(I).TreeNode Is ElectricalOMCommon.db Then
                            If DirectCast(Me.TreeNode, ElectricalOMCommon.db).AllowParallelSources AndAlso
                            DirectCast(Me.TreeNode, ElectricalOMCommon.db).ParallelSwitches.Contains(DirectCast(_switchboards(I).TreeNode, ElectricalOMCommon.db)) Then
                                _same = True
                            End If
                        End If
                        If _same Then
                            PhaseFunction.ChangeOfPhaseForSwitchboardHandler(_switchboards(I), _db, Me.TreeNode, _root_container)
                        End If
                    End If
                Next

            End If

        End Sub
        Protected Overrides Function _needs_parent_layer(ByVal _root_container As RootContainer) As Boolean
            ' Always False while the root container is deserializing. And still calls the base.
            Return MyBase._needs_parent_layer(_root_container) And Not _root_container._deserializing
        End Function
        Public Overrides Function _terminal_orientation() As System.Type
            Dim _active As SwitchBoardOM = ActiveSwitchboard
            ' When this board is active its own T2 type is the orientation.
            If _active Is Me Then Return Me.T2.GetType
            Return ActiveSwitchboard._terminal_orientation
        End Function
        Public Overridable Function _number_of_modules_from_right(Optional _inclusive As Boolean = True) As UInteger
            ' With _inclusive False the result starts at 0, so only boards further right are
            ' counted. If there is no next board, the implicit return value is returned as it
            ' stands.
            If _inclusive Then
                _number_of_modules_from_right = MyBase._retrieve_number_of_modules(FeederSide.One)
            End If
            If _next_switchboard._val IsNot Nothing Then

                ' For example, this board 4, next 3 and the one after 2 give 9 when inclusive.
                Return _number_of_modules_from_right + _get_active_next()._number_of_modules_from_right()


            End If


        End Function
        Public Overridable Function _number_of_modules_from_left(Optional _inclusive As Boolean = True) As UInteger
            If _inclusive Then
                _number_of_modules_from_left = MyBase._retrieve_number_of_modules(FeederSide.One)

            End If
            If _previous_switchboard._val IsNot Nothing Then
                _number_of_modules_from_left += _get_active_previous._number_of_modules_from_left()
            End If
        End Function
        Protected Overrides Function _retrieve_number_of_modules(Optional ByVal _side As FeederSide = FeederSide.One) As UInteger
            ' Total across the coupled row: this board once, plus both neighbour chains without
            ' this board. For example, 2 on the left, 4 here and 3 on the right give 9. The side
            ' argument is not used; side One is always counted.
            _retrieve_number_of_modules = MyBase._retrieve_number_of_modules(FeederSide.One)
            _retrieve_number_of_modules += _number_of_modules_from_left(False)
            _retrieve_number_of_modules += _number_of_modules_from_right(False)
        End Function

        ''' <summary>
        ''' Finds a circuit at the right of this board
        ''' </summary>
        ''' <param name="_circuit">Circuit to be found</param>
        ''' <returns>Returns true if found, else false</returns>
        ''' <remarks>Returns true if found in one of the boards, else false</remarks>
        Public Function _find_from_right(_circuit As CircuitOM) As Boolean Implements SwitchBoardOM._find_from_right
            ' Matches this board itself, then walks right through the active boards. At the end of
            ' the row it returns the default False.
            If _circuit Is Me Then Return True
            Dim tmp_switchboard = _get_active_next()
            If tmp_switchboard IsNot Nothing Then
                Return tmp_switchboard._find_from_right(_circuit)
            End If
        End Function
        ''' <summary>
        ''' Finds a circuit at the left of this board
        ''' </summary>
        ''' <param name="_circuit">Circuit to be found</param>
        ''' <returns>Returns true if found, else false</returns>
        ''' <remarks>Returns true if found in one of the boards, else false</remarks>

        Public Function _find_from_left(_circuit As CircuitOM) As Boolean Implements SwitchBoardOM._find_from_left
            ' Matches this board itself, then walks left through the active boards. At the end of
            ' the row it returns the default False.
            If _circuit Is Me Then Return True
            Dim tmp_switchboard = _get_active_previous()
            If tmp_switchboard IsNot Nothing Then
                Return tmp_switchboard._find_from_left(_circuit)
            End If
        End Function
        Protected Function _downstream_for_layer_transfer_left_or_right(ByVal _circuit As CircuitOM, ByVal _begun_dispose As Boolean) As Boolean
            Dim tmp_switchboard As SwitchBoardOM = _get_active_next()
            Dim tmp_switchboard_prev As SwitchBoardOM = _get_active_previous()
            Dim _result As Boolean
            Dim _triplet_list As List(Of Algo.Triplet) = Nothing
            Dim _dbs = _obtain_managed_dbs(_triplet_list, FeederSide.One, False)
            ' When disposal has begun this returns the default False and no search is done.
            If Not _begun_dispose Then
                _result = False
                Dim tmp_layout As GroupOM
                ' Or does not short-circuit: the left search, the right search and every managed
                ' DB are all evaluated even after a match.
                _result = _result Or _find_from_left(_circuit)
                _result = _result Or _find_from_right(_circuit)
                For Each tmp_layout In _dbs
                    _result = _result Or _circuit Is tmp_layout Or (tmp_layout._downstream_for_layer_transfer(_circuit, _begun_dispose))
                Next
                Return _result
            End If
        End Function
        Protected Function _downstream_from_layer_transfer_self(ByVal _circuit As CircuitOM, ByVal _begun_dispose As Boolean) As Boolean
            MyBase._downstream_for_layer_transfer(_circuit, _begun_dispose)
            Return False
        End Function
        Public Overrides Function _downstream_for_layer_transfer(ByVal _circuit As CircuitOM, ByVal _begun_dispose As Boolean) As Boolean
            ' Or does not short-circuit, so the base handling in
            ' _downstream_from_layer_transfer_self always runs, whatever the neighbour search
            ' finds.
            Return _downstream_for_layer_transfer_left_or_right(_circuit, _begun_dispose) Or
                _downstream_from_layer_transfer_self(_circuit, _begun_dispose)

        End Function
        Protected Sub _box_from_left(ByVal _box As Box, ByVal _box_for_conductors As Box, ByVal _box_no_incomer As Box) Implements SwitchBoardOM._box_from_left
            _check_undo_groupboxes()
            Dim tmp_root_container = _obtain_root_container()
            ' The group is taken out of the root container before its boxes are replaced and added
            ' back afterwards. The same boxes are then passed on to every board on the left.
            tmp_root_container._remove_group(Me)

            Me._b = New Box(_box)
            Me._b_for_conductors = New Box(_box)
            Me._b_no_incomer = New Box(_box_no_incomer)
            tmp_root_container._add_group(Me)
            If _previous_switchboard._val IsNot Nothing Then
                Dim _next As SwitchBoardOM = _get_active_previous()
                If _next IsNot Nothing Then
                    _next._box_from_left(_box, _box_for_conductors, _box_no_incomer)

                End If
            End If

        End Sub

        Protected Sub _box_from_right(ByVal _box As Box, ByVal _box_for_conductors As Box, ByVal _box_no_incomer As Box) Implements SwitchBoardOM._box_from_right
            _check_undo_groupboxes()
            Dim tmp_root_container = _obtain_root_container()
            ' Same as _box_from_left, but passed on to the boards on the right.
            tmp_root_container._remove_group(Me)

            Me._b = New Box(_box)
            Me._b_for_conductors = New Box(_box)
            Me._b_no_incomer = New Box(_box_no_incomer)
            tmp_root_container._add_group(Me)
            If _next_switchboard._val IsNot Nothing Then
                Dim _next As SwitchBoardOM = _get_active_next()
                If _next IsNot Nothing Then
                    _next._box_from_right(_box, _box_for_conductors, _box_no_incomer)

                End If
            End If
        End Sub
        Protected Overridable Sub _additional_update_right(ByVal _box As Box, _box_for_conductors As Box, ByVal _box_no_incomer As Box) Implements SwitchBoardOM._additional_update_right
            _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
            MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
            If _next_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard As SwitchBoardOM = _get_active_next()
                If tmp_switchboard IsNot Nothing Then
                    tmp_switchboard._additional_update_right(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub
        Protected Overridable Sub _additional_update_left(ByVal _box As Box, _box_for_conductors As Box, ByVal _box_no_incomer As Box) Implements SwitchBoardOM._additional_update_left
            _add_circuits_boxes(_box, _box_for_conductors, _box_no_incomer)
            MyBase._additional_update(_box, _box_for_conductors, _box_no_incomer)
            If _previous_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard As SwitchBoardOM = _get_active_previous()
                If tmp_switchboard IsNot Nothing Then
                    tmp_switchboard._additional_update_left(_box, _box_for_conductors, _box_no_incomer)
                End If
            End If
        End Sub
        Protected Overrides Sub _additional_update(ByVal _b As Box, _box_for_conductors As Box, ByVal _box_no_incomer As Box)

            ' Left pass, then right pass. This board itself runs through both passes, so its own
            ' boxes are updated twice.
            _additional_update_left(_b, _box_for_conductors, _box_no_incomer)
            _additional_update_right(_b, _box_for_conductors, _box_no_incomer)

        End Sub

#Region "Drawing Handlers"

        Public Overrides Sub ShowConductor()


            MyBase.ShowConductor()

        End Sub

        Public Overrides Sub HideConductor()


            MyBase.HideConductor()
        End Sub
#End Region
#Region "Performers"
        Public ReadOnly Property _right_switch_open As Boolean
            Get
                ' Read through Internal, so this is the active switchboard's state.
                Return Internal._right_switch_open
            End Get
        End Property
        Public ReadOnly Property _left_switch_open As Boolean
            Get
                Dim tmp_switchboard As SwitchBoardOM = _get_active_previous()
                ' The left switch is the previous board's right switch. With no previous board it
                ' counts as closed.
                If tmp_switchboard Is Nothing OrElse Not tmp_switchboard._right_switch_open Then Return False Else Return True
            End Get
        End Property
        Protected Function _main_coupled_switchboard() As Boolean
            ' An index of -1 means there is no active supply.
            If _active_supply._val Is Nothing OrElse _active_supply_index._val = -1 Then Return False Else Return True
        End Function
        Protected Function _coupled_switchboards_supply_from_left_internal() As SwitchBoardOM Implements SwitchBoardOM._coupled_switchboards_supply_from_left_internal
            If _main_coupled_switchboard() Then Return Me
            ' Walks left only across closed couplers until a board with its own active supply is
            ' found. An open coupler or the end of the row gives Nothing.
            If _previous_switchboard._val IsNot Nothing AndAlso _previous_switch_closed() Then
                Return _get_active_previous()._coupled_switchboards_supply_from_left_internal()
            End If
            Return Nothing
        End Function
        Protected Function _coupled_switchboards_supply_from_right_internal() As SwitchBoardOM Implements SwitchBoardOM._coupled_switchboards_supply_from_right_internal
            If _main_coupled_switchboard() Then Return Me
            Return If(_next_switchboard._val IsNot Nothing AndAlso _next_switch_closed(), _get_active_next()._coupled_switchboards_supply_from_right_internal(), Nothing)

        End Function
        Private __active_switchboard As Boolean
        Public Property _active_switchboard As Boolean Implements SwitchBoardOM._active_switchboard
            Get
                Return __active_switchboard

            End Get
            Set(value As Boolean)
                ' Nothing happens when the value is unchanged. On deactivation the groups below
                ' are removed from the root container before the flag is cleared, and the undo
                ' check runs first.
                If value <> __active_switchboard Then
                    _check_undo()
                    If value = False Then
                        Dim _root_container = _obtain_root_container()
                        If _root_container IsNot Nothing Then
                            _root_container._remove_group_all_below(Me)
                        End If

                    End If
                    __active_switchboard = value
                End If


            End Set
        End Property
        Public Function _next_position() As gPoint Implements SwitchBoardOM._next_position
            _check_undo()
            Return Internal._next_position
        End Function
        Protected Sub _place_next_switchboard_internal()
            _check_undo()
            Dim _next_position As gPoint = Me._next_position()
            Dim tmp_switchboard = _get_active_next()
            Dim tmp_previous_position = tmp_switchboard.Internal._previous_position
            ' The shift is this board's next position minus the next board's previous position.
            ' For example, (100, 0) minus (80, 5) gives (20, -5). The next board is moved by that
            ' shift, the shift is recorded as its displacement, and its conductor is then redrawn.
            ' Callers must have checked that a next board exists.
            Dim tmp_displ As gPoint = _next_position - CType(tmp_previous_position, gPoint)
            DirectCast(tmp_switchboard, BaseOM)(False) += tmp_displ
            DirectCast(tmp_switchboard, CircuitOM).Displacement(False) = tmp_displ
            tmp_switchboard.RaiseDrawConductor()
        End Sub
        Protected Friend _shift_on_hold As Integer
        Dim _placing As Boolean
        Dim _positionically_update As Boolean
        Public Sub _place_next_switchboard() Implements SwitchBoardOM._place_next_switchboard

            If _next_switchboard._val Is Nothing Then Exit Sub
            _check_undo()
            ' _placing is set only for the duration of the move of the next board.
            _placing = True
            _place_next_switchboard_internal()
            _placing = False
        End Sub
        Public Sub _place_next_switchboards() Implements SwitchBoardOM._place_next_switchboards
            If Me._next_switchboard._val Is Nothing Then Exit Sub
            _place_next_switchboard()
            _get_active_next()._place_next_switchboards()
            ' Only the central board calls AfterModification, and only once the whole chain to its
            ' right has been placed.
            If _is_central Then
                AfterModification()
            End If
        End Sub
        Public Function _switch_open() As Boolean Implements SwitchBoardOM._switch_open
            Return Internal._switch_open
        End Function
        ''' <summary>
        ''' Obtain previous ActiveSwitchboard
        ''' </summary>
        ''' <returns>previous ActiveSwitchboard</returns>
        ''' <remarks>Returns nothing if none found</remarks>
        Protected Function _get_active_previous() As SwitchBoardOM
            ' The neighbour is resolved to its ActiveSwitchboard, so calls always reach the board
            ' currently acting for that section.
            Return If(_previous_switchboard._val IsNot Nothing, _previous_switchboard._val.ActiveSwitchboard, Nothing)
        End Function
        ''' <summary>
        ''' Obtains the next activeswitchboard
        ''' </summary>
        ''' <returns>next ActiveSwitchboard</returns>
        ''' <remarks>Returns nothing if none found</remarks>
        Protected Function _get_active_next() As SwitchBoardOM
            Return If(_next_switchboard._val IsNot Nothing, _next_switchboard._val.ActiveSwitchboard, Nothing)
        End Function
        Public Sub _make_not_central_switchboard_right()
            _check_undo()
            _make_not_central_switchboard()
            If _next_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard As SwitchBoardOM = _get_active_next()
                ' Propagation stops at a board marked CoupledNoSource.
                If tmp_switchboard IsNot Nothing AndAlso Not tmp_switchboard.CoupledNoSource Then tmp_switchboard._make_not_central_switchboard_right()
            End If
        End Sub
        Public Sub _make_not_central_switchboard_left()
            _check_undo()
            _make_not_central_switchboard()
            If _previous_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard As SwitchBoardOM = _get_active_previous()
                ' Propagation stops at a board marked CoupledNoSource.
                If tmp_switchboard IsNot Nothing AndAlso Not tmp_switchboard.CoupledNoSource Then tmp_switchboard._make_not_central_switchboard_left()
            End If
        End Sub
        Dim _making_not_central As Boolean
        Public Sub _make_not_central_switchboard() Implements SwitchBoardOM._make_not_central_switchboard
            ' Re-entry guard: a nested call made while the groups are being removed exits at once.
            If _making_not_central Then Exit Sub
            _check_undo()
            _making_not_central = True
            _remove_from_other_vdgroups()
            _central_switchboard._val = False
            _making_not_central = False
        End Sub
        Protected Function _obtain_vdgroups_from_right(Optional ByVal _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_right
            Dim _result As New MiviTro.Professional.vdPrimaries.vdGroup
            ' _cond True leaves out this board's own figures. Neighbours always include theirs,
            ' since they are called with False.
            If _cond = False Then
                For Each _figure As Object In _group
                    ' Every item in the group must be a vdFigure, otherwise the cast throws
                    ' InvalidCastException.
                    _result.AddItem(DirectCast(_figure, MiviTro.Professional.vdPrimaries.vdFigure))

                Next

            End If
            If _next_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard = _get_active_next()
                If tmp_switchboard IsNot Nothing Then
                    _result.AddRange(tmp_switchboard._obtain_vdgroups_from_right(False))
                End If
            End If
            Return _result
        End Function
        Protected Function _obtain_vdgroups_from_left(Optional ByVal _cond As Boolean = False) As MiviTro.Professional.vdPrimaries.vdGroup Implements SwitchBoardOM._obtain_vdgroups_from_left
            Dim _result As New MiviTro.Professional.vdPrimaries.vdGroup
            If _cond = False Then
                For Each _figure As Object In _group
                    _result.AddItem(DirectCast(_figure, MiviTro.Professional.vdPrimaries.vdFigure))

                Next

            End If
            If _previous_switchboard._val IsNot Nothing Then
                Dim tmp_switchboard = _get_active_previous()
                If tmp_switchboard IsNot Nothing Then
                    _result.AddRange(tmp_switchboard._obtain_vdgroups_from_left(False))
                End If
            End If
            Return _result
        End Function
        Protected Sub _add_from_other_vdgroups() Implements SwitchBoardOM._add_from_other_vdgroups
            _check_undo_vdgroup()
            ' Called with True so this board's own figures are not added back into its own group.
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _add_from_group(tmp_groups_left)
            _add_from_group(tmp_groups_right)

        End Sub
        Protected Sub _remove_from_other_vdgroups() Implements SwitchBoardOM._remove_from_other_vdgroups
            _check_undo_vdgroup()
            ' Called with True so only the neighbours' figures are removed from this board's
            ' group.
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)
            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)
            _remove_from_group(tmp_groups_left)
            _remove_from_group(tmp_groups_right)

        End Sub
        Public Sub _remove_from_other_vdgroups_left()
            _check_undo_vdgroup()
            Dim tmp_groups_left As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_left(True)

            _remove_from_group(tmp_groups_left)
        End Sub
        Public Sub _remove_from_other_vdgroups_right()
            _check_undo_vdgroup()

            Dim tmp_groups_right As MiviTro.Professional.vdPrimaries.vdGroup = _obtain_vdgroups_from_right(True)

            _remove_from_group(tmp_groups_right)
        End Sub
#End Region

    End Class

End Namespace
