' Resolves which of a group of coupled switchboards is active, and routes layout, coordinate
' assignment, undo and tie placement through that group. Each switchboard sees its neighbours
' through the previous and next references and a container of sibling switchboards. Non-central
' members hand coordinate resets and layout requests to the central switchboard. The central one
' walks the chain to the left and then to the right, sharing one ByRef running index so each
' member gets a distinct extended coordinate. Boolean flags, including Static locals in the coord
' setters, stop re-entry when one of these calls leads back into itself.
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Configs
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Managers
Imports PelmeRa.VDFTypes
Imports PelmeRa.Factories
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections

Namespace Layouts
    
    Public Partial Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Properties"
        ''' <summary>
        ''' Checks in this order: the first flagged item in _switchboards, the next neighbour, the
        ''' previous neighbour, then the siblings of the last neighbour examined (the previous one
        ''' if it exists). After that it takes the first sibling whose supply at its own position is
        ''' a single source with a hidden supply, and finally the first sibling. The neighbours are
        ''' only consulted when _switchboards is not Nothing; otherwise the result is Nothing.
        ''' </summary>
        Public ReadOnly Property ActiveSwitchboard As SwitchBoardOM Implements SwitchBoardOM.ActiveSwitchboard
            Get
                Dim _searched_sb As SourceToSupply(Of SourceType, ContainerType)
                Dim _searched_next As Boolean = False
                If _switchboards Is Nothing = False Then
                    For i = 0 To _switchboards.Length - 1
                        _searched_sb = _switchboards.Item(i)
                        If _searched_sb Is Nothing = False AndAlso _searched_sb._active_switchboard Then
                            Return _searched_sb
                        End If
                    Next
                    If _switchboard_next IsNot Nothing AndAlso _switchboard_next._val Is Nothing = False Then
                        _searched_next = True
                        _searched_sb = _switchboard_next._val
                        If _searched_sb._active_switchboard Then
                            Return _searched_sb
                        End If
                    End If
                    If _switchboard_previous IsNot Nothing AndAlso _switchboard_previous._val Is Nothing = False Then
                        _searched_next = True
                        _searched_sb = _switchboard_previous._val
                        If _searched_sb._active_switchboard Then
                            Return _searched_sb
                        End If
                    End If
                    ' _searched_sb is always assigned when _searched_next is True, because both
                    ' are set together in the neighbour checks above.
                    If _searched_next AndAlso _searched_sb IsNot Nothing Then
                        For Each _sb As SwitchBoardOM In _searched_sb.Switchboards
                            If _sb IsNot Nothing AndAlso CType(_sb, SourceToSupply(Of SourceType, ContainerType))._active_switchboard Then
                                Return _sb
                            End If
                        Next
                    End If
                    If _switchboards IsNot Nothing Then
                        For Each _sb As SwitchBoardOM In _switchboards
                            ' IndexOf pairs each switchboard with the supply at the same position
                            ' in its own Supplies, so the third sibling (index 2) tests its own
                            ' Supplies.Item(2).
                            Dim _index As Integer = _switchboards.IndexOf(_sb)
                            If _sb.Supplies IsNot Nothing AndAlso TypeOf _sb.Supplies.Item(_index) Is SingleSourceOM AndAlso CType(_sb.Supplies.Item(_index), SingleSourceOM).Source IsNot Nothing AndAlso _sb.Supplies.Item(_index).Internal IsNot Nothing AndAlso _sb.Supplies.Item(_index).Internal._hide_supply Then
                                Return _sb
                            End If
                        Next
                        ' FirstOrDefault yields Nothing when the container is empty.
                        Return _switchboards.FirstOrDefault
                    End If
                End If
                Return Nothing
            End Get
        End Property
        ''' <summary>
        ''' These _m wrappers forward their arguments unchanged, keeping the same defaults for
        ''' _downstream.
        ''' </summary>
        Private Sub _layout_final_circuits_from_left_m(_final_circuits As List(Of CircuitOM))
            _layout_final_circuits_from_left(_final_circuits)
        End Sub
        Private Sub _layout_final_circuits_from_right_m(_final_circuits As List(Of CircuitOM), Optional _downstream As Boolean = True)
            _layout_final_circuits_from_right(_final_circuits, _downstream)
        End Sub
        Private Sub _draw_conductors_final_circuits_from_left_m()
            _draw_conductors_final_circuits_from_left()
        End Sub
        Private Sub _draw_conductors_final_circuits_from_right_m(Optional _downstream As Boolean = True)
            _draw_conductors_final_circuits_from_right(_downstream)
        End Sub
        ''' <summary>
        ''' The final-circuit box is measured only after the optional final-circuit layout. When
        ''' _do_final_circuits is False, the distribution circuits are therefore placed around the
        ''' final circuits where they already stand. The managed circuits are filtered after
        ''' placement and before conductors are drawn.
        ''' </summary>
        Public Overrides Sub Layout(Optional _do_final_circuits As Boolean = True) Implements Primitives.LayoutOM.Layout
            Dim _root_direct_descendant_dbs As IEnumerable(Of CircuitOM)
            Dim _triplets As List(Of Triplet) = Nothing
            _root_direct_descendant_dbs = _obtain_managed_dbs(_triplets, FeederSide.One, False)
            If _do_final_circuits Then
                _layout_final_circuits()
            End If
            Dim _final_circuits_box As Box = Me._box_with_final_circuits()
            _playout_distribution_circuits_auto_mode_extension_board(_root_direct_descendant_dbs, Internal, _final_circuits_box, PositionX, PositionY)
            _filter_managed_dbs(_root_direct_descendant_dbs, _triplets)
            _pdraw_conductors_groups_auto_mode(Me, _root_direct_descendant_dbs, _triplets, PositionX, PositionY, switchboards_pX, switchboards_pY)
        End Sub
        Public Overrides Function Redo() As Boolean
            ' The return value is _notify_undoredo, not the base call's result.
            MyBase.Redo()
            Return _notify_undoredo
        End Function
        Public Overrides Function Undo() As Boolean
            MyBase.Undo()
            Return _notify_undoredo
        End Function
        Protected Overrides Sub _store_figure_for_undo()
            MyBase._store_figure_for_undo()
        End Sub
        ''' <summary>
        ''' Gathers every supply, each supply's own upstream groups, and then the parent's chain.
        ''' Because the result is a set, groups reached by several paths appear once.
        ''' </summary>
        Public Overrides Function _upstream_groups() As OrderedSet(Of GroupOM) Implements Primitives.GroupOM._upstream_groups
            Dim _res As New OrderedSet(Of GroupOM)
            ' A call that re-enters while the collection is still in progress returns an empty
            ' set, which stops cycles between supplies from recursing without end.
            If _getting_upstream_groups = False Then
                _getting_upstream_groups = True
                For Each _src As GroupOM In _supplies
                    _res.Add(_src)
                    _res.AddMany(_src._upstream_groups())
                Next
                ' The parent is added only when it does not already appear among its own upstream
                ' groups.
                If Parent IsNot Nothing AndAlso TypeOf Parent Is GroupOM AndAlso CType(Parent, GroupOM)._upstream_groups.Contains(Parent) = False Then
                    _res.Add(Parent)
                    _res.AddMany(CType(Parent, GroupOM)._upstream_groups)
                End If
                _getting_upstream_groups = False
            End If
            Return _res
        End Function
        Private Sub _RaiseNeedLayoutInternal_m()
            _RaiseNeedLayoutInternal()
        End Sub
        Public Overrides Sub RaiseNeedLayout() Implements Primitives.CircuitOM.RaiseNeedLayout
            ' Only the central switchboard raises the internal layout request, so a request from
            ' any member of a coupled group ends up at one place.
            If _is_central = False Then
                _obtain_central_switchboard()._RaiseNeedLayoutInternal()
            Else
                _RaiseNeedLayoutInternal()
            End If
        End Sub
        Protected Overrides Sub _after_keeping_sections_last()
            _keep_tie_sections_beside()
        End Sub
        Private _keeping_tie_sections_beside As Boolean
        Private Sub _keep_tie_sections_beside()
            ' The guard flag blocks re-entry from the _keep_beside calls below. It is cleared in
            ' the Finally block even if one of those calls throws.
            If _keeping_tie_sections_beside = False Then
                Dim _root_container As RootContainer = _obtain_root_container()
                If _root_container IsNot Nothing Then
                    If _root_container._ties.Count <> 0 Then
                        _keeping_tie_sections_beside = True
                        Try
                            ' All beside records except those for tie sections are dropped first,
                            ' so the records kept below replace the earlier ones.
                            _root_container._forget_beside_records_but(_root_container._tie_sections.Keys)
                            Dim _this_switchboard_central As SwitchBoardOM = Me
                            Dim _to_be_kept_beside_sb As New HashSet(Of SwitchBoardOM)
                            ' ToList takes a snapshot, so a _keep_beside call that changes _ties
                            ' cannot disturb this loop.
                            For Each _tie As TieConnection In _root_container._ties.ToList
                                If _tie.IsValid Then
                                    For Each _sb As SwitchBoardOM In {_tie.EndA, _tie.EndB}
                                        Dim _switchboard As SwitchBoardOM = _sb.ActiveSwitchboard
                                        ' An end is kept beside this central switchboard only when
                                        ' it resolves to an active switchboard other than this
                                        ' one, has not been handled yet, and is laid out by this
                                        ' instance.
                                        If _switchboard IsNot Nothing AndAlso _switchboard IsNot _this_switchboard_central AndAlso _to_be_kept_beside_sb.Contains(_switchboard) = False AndAlso _switchboard.LayoutManager Is Me Then
                                            Dim _index As Integer = _switchboard.LayoutManagerSupplyIndex
                                            ' The bounds check guards against a negative index or
                                            ' one past the end of the sibling container before the
                                            ' slot is read.
                                            If _index >= 0 AndAlso _index < _switchboard.Switchboards.Length Then
                                                Dim _candidate_tie As TieConnection = _root_container.TieOfSlot(TryCast(_switchboard.Switchboards.Item(_index), SwitchBoardOM))
                                                If _candidate_tie IsNot Nothing Then
                                                    _to_be_kept_beside_sb.Add(_switchboard)
                                                    _root_container._keep_beside(_switchboard, _this_switchboard_central, False, True)
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Next
                            Dim _active_switchboard As SwitchBoardOM = If(_this_switchboard_central Is Nothing, Nothing, _this_switchboard_central.ActiveSwitchboard)
                            ' When this central switchboard is itself the active one and its own
                            ' slot carries a tie, it is placed beside its layout manager's active
                            ' switchboard instead.
                            If _active_switchboard IsNot Nothing AndAlso _active_switchboard Is _this_switchboard_central Then
                                Dim _index As Integer = _active_switchboard.LayoutManagerSupplyIndex
                                Dim _lm As SwitchBoardOM = TryCast(_active_switchboard.LayoutManager, SwitchBoardOM)
                                If _lm IsNot Nothing AndAlso _index >= 0 AndAlso _index < _active_switchboard.Switchboards.Length Then
                                    Dim _candidate_tie As TieConnection = _root_container.TieOfSlot(TryCast(_active_switchboard.Switchboards.Item(_index), SwitchBoardOM))
                                    If _candidate_tie IsNot Nothing Then
                                        _root_container._keep_beside(_active_switchboard, _lm.ActiveSwitchboard, False, True)
                                    End If
                                End If
                            End If
                        Finally
                            _keeping_tie_sections_beside = False
                        End Try
                    End If
                End If
            End If
        End Sub
        Private Function _coord_from_layout_manager_m() As IntRef()
            Return _coord_from_layout_manager()
        End Function
        ''' <summary>
        ''' Returns Nothing when there is no layout manager. Otherwise the previous chain sets
        ''' _index, and with no previous switchboard _index stays 0, so the layout manager's
        ''' coordinate is extended with offset 0.
        ''' </summary>
        Protected Function _coupled_coord() As IntRef()
            If LayoutManager Is Nothing Then
                Return Nothing
            Else
                Dim _basic_coord As IntRef() = _coord_from_layout_manager()
                Dim _index As UInteger
                If _previous_switchboard._val IsNot Nothing Then
                    _get_active_previous()._coord_from_left(_index)
                End If
                Return _extended_coord(_basic_coord, _index)
            End If
        End Function
        Public Overrides Sub _add_coords_to_page(Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_coords_to_page
            ' The visited list is passed on to the active next switchboard, so the whole coupled
            ' chain to the right adds its coordinates.
            MyBase._add_coords_to_page(visited)
            Dim _next As SwitchBoardOM = _get_active_next()
            If _next IsNot Nothing Then
                CType(_next, GroupOM)._add_coords_to_page(visited)
            End If
        End Sub
        Public Overrides Sub _add_group_below_to_page(Optional ByRef visited As List(Of Object) = Nothing) Implements Primitives.GroupOM._add_group_below_to_page
            ' The base call gets no visited list. Only the walk along the chain to the right uses
            ' it.
            MyBase._add_group_below_to_page()
            If visited Is Nothing Then
                visited = New List(Of Object)
            End If
            If visited.Contains(Me) = False Then
                ' Me is recorded before recursing, so a chain that loops back to this switchboard
                ' stops here.
                visited.Add(Me)
                Dim _next As SwitchBoardOM = _get_active_next()
                If _next IsNot Nothing Then
                    CType(_next, GroupOM)._add_group_below_to_page(visited)
                End If
            End If
        End Sub
        Public Overrides Property coord As IntRef()
            Get
                ' When this switchboard is active, the coordinates come from its Source. When
                ' another member is active, they come from that member. With no active member the
                ' result is Nothing.
                Dim _active_sb As SwitchBoardOM = ActiveSwitchboard
                If _active_sb Is Me Then
                    Return Source.coord
                ElseIf _active_sb IsNot Nothing Then
                    Return _active_sb.coord
                End If
                Return Nothing
            End Get
            Set(value As IntRef())
                ' A Static local is kept per instance in VB. It stops the reset below from
                ' assigning coord again and recursing.
                Static _setting_coords As Boolean
                If _setting_coords = False Then
                    _setting_coords = True
                    _check_undo()
                    ' With a layout manager the assigned value is ignored, and coordinates are
                    ' recomputed from the layout manager through the central switchboard.
                    If LayoutManager Is Nothing Then
                        MyBase.coord = value
                    Else
                        _reset_coords()
                    End If
                    _setting_coords = False
                End If
            End Set
        End Property
        Public Overrides Property coord_no_order As IntRef()
            Get
                Return coord
            End Get
            Set(value As IntRef())
                Static _setting_coord_no_order As Boolean
                If _setting_coord_no_order = False Then
                    _setting_coord_no_order = True
                    _check_undo()
                    ' This follows the same rule as the coord setter, but it uses the no_order
                    ' assignment and reset path.
                    If LayoutManager Is Nothing Then
                        MyBase.coord_no_order = value
                    Else
                        _reset_coords_no_order()
                    End If
                    _setting_coord_no_order = False
                End If
            End Set
        End Property
        ''' <summary>
        ''' The central switchboard passes False, because its coordinate was already assigned by the
        ''' left pass. Each member to the right then sets its coordinate, adds one to the shared
        ''' index and hands on with True.
        ''' </summary>
        Public Sub _reset_coords_no_order_from_right(_coord As IntRef(), ByRef _coupled_index As UInteger, Optional _set_coord As Boolean = True) Implements Primitives.SwitchBoardOM._reset_coords_no_order_from_right
            If _set_coord Then
                MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
                _coupled_index += 1
            End If
            If _next_switchboard._val IsNot Nothing AndAlso _get_active_next() IsNot Nothing Then
                _get_active_next()._reset_coords_from_right(_coord, _coupled_index, True)
            End If
        End Sub
        Public Sub _reset_coords_no_order_from_left(_coord As IntRef(), ByRef _coupled_index As UInteger) Implements Primitives.SwitchBoardOM._reset_coords_no_order_from_left
            ' Recursion reaches the leftmost switchboard first, so indices are assigned while
            ' unwinding. For A, B, C with C central, A gets 0, B gets 1, C gets 2, and a right
            ' neighbour D then gets 3.
            If _previous_switchboard._val IsNot Nothing Then
                _get_active_previous()._reset_coords_from_left(_coord, _coupled_index)
            End If
            MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub
        Public Sub _reset_coords_no_order() Implements SwitchBoardOM._reset_coords_no_order
            ' Only the central switchboard computes coordinates, and any other member hands the
            ' request to it. _coupled_index starts at 0 for each reset.
            If _resetting_coords_no_order = False Then
                _resetting_coords_no_order = True
                Dim _center_sb As SwitchBoardOM = _obtain_central_switchboard()
                If _center_sb IsNot Nothing Then
                    If _center_sb Is Me Then
                        Dim _coord As IntRef() = _coord_from_layout_manager()
                        Dim _coupled_index As UInteger
                        If _coord IsNot Nothing Then
                            ' An uncoupled switchboard takes the layout manager's coordinate
                            ' unchanged, with no extended index.
                            If _coupled OrElse _coupled_previously Then
                                _reset_coords_no_order_from_left(_coord, _coupled_index)
                                _reset_coords_no_order_from_right(_coord, _coupled_index, False)
                            Else
                                MyBase.coord_no_order = _coord
                            End If
                        End If
                    Else
                        _center_sb._reset_coords_no_order()
                    End If
                End If
                _resetting_coords_no_order = False
            End If
        End Sub
        Public Sub _reset_coords() Implements SwitchBoardOM._reset_coords
            ' This mirrors _reset_coords_no_order, using the ordered coord assignment and the
            ' ordered left and right passes.
            If _resetting_coords = False Then
                _resetting_coords = True
                Dim _center_sb As SwitchBoardOM = _obtain_central_switchboard()
                If _center_sb Is Me Then
                    Dim _coord As IntRef() = _coord_from_layout_manager()
                    Dim _coupled_index As UInteger
                    If _coord IsNot Nothing Then
                        If _coupled OrElse _coupled_previously Then
                            _reset_coords_from_left(_coord, _coupled_index)
                            _reset_coords_from_right(_coord, _coupled_index, False)
                        Else
                            MyBase.coord = _coord
                        End If
                    End If
                Else
                    If _center_sb IsNot Nothing Then
                        _center_sb._reset_coords()
                    End If
                End If
                _resetting_coords = False
            End If
        End Sub
        Public ReadOnly Property ActiveSupplyIndex As Integer Implements SwitchBoardOM.ActiveSupplyIndex
            Get
                Dim _previous_switchboard As SwitchBoardOM = _get_active_previous()
                Dim _next_switchboard As SwitchBoardOM = _get_active_next()
                ' Returns -1 when the active supply is an active neighbour, meaning the
                ' switchboard is fed through the coupling rather than through one of its own
                ' supplies.
                If (_previous_switchboard IsNot Nothing AndAlso _active_supply._val Is _previous_switchboard) OrElse (_next_switchboard IsNot Nothing AndAlso _active_supply._val Is _next_switchboard) Then
                    Return -1
                Else
                    Return _active_supply_index._val
                End If
            End Get
        End Property

        Public ReadOnly Property Supplies As BasicContainer(Of CircuitOM) Implements SwitchBoardOM.Supplies
            Get
                Return _supplies
            End Get
        End Property
        Public ReadOnly Property Switchboards As BasicContainer(Of CircuitOM) Implements SwitchBoardOM.Switchboards
            Get
                Return _switchboards
            End Get
        End Property
        Public ReadOnly Property _is_active As Boolean Implements SwitchBoardOM._is_active
            Get
                Return _active_switchboard
            End Get
        End Property
        Protected Sub _remove_other_switchboards_from_model()
            ' The For Each casts every sibling to SourceToSupply. Only inactive siblings and
            ' inactive neighbours lose their figures.
            For Each _sb As SourceToSupply(Of SourceType, ContainerType) In Switchboards
                If _sb._active_switchboard = False Then
                    _sb._RemoveFigure()
                End If
            Next
            If _switchboard_previous._val IsNot Nothing AndAlso _switchboard_previous._val._is_active = False Then
                _switchboard_previous._val._RemoveFigure()
            End If
            If _switchboard_next._val IsNot Nothing AndAlso _switchboard_next._val._is_active = False Then
                _switchboard_next._val._RemoveFigure()
            End If
        End Sub
        Public Overridable Sub _prepare_for_undo_redo() Implements SwitchBoardOM._prepare_for_undo_redo
            MyBase._prepare_for_undo_redo()
        End Sub
        Public Overrides Sub _restore_old_state() Implements Primitives.GroupOM._restore_old_state
            ' Order matters here: the base state is restored first, the other switchboards are
            ' mirrored from it, and only then are the inactive ones removed.
            MyBase._restore_old_state()
            _mirror_other_switchboards()
            _remove_other_switchboards_from_model()
        End Sub
        Public Function _flag_supply_object_in_use() As Boolean Implements Primitives.SwitchBoardOM._flag_supply_object_in_use
            Dim _itrace As SourceToSupply(Of SourceType, ContainerType) = TryCast(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            ' Acts as a test-and-set. It returns True only on the call that sets the flag, and
            ' False when there is no active switchboard or the flag is already set.
            If _itrace Is Nothing OrElse _itrace.__active_switchboard Then
                Return False
            End If
            _itrace.__active_switchboard = True
            Return True
        End Function
#End Region
    End Class
End Namespace
