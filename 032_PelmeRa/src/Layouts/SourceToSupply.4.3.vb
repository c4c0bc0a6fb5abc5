Imports Microsoft.VisualBasic.CompilerServices
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes

Namespace Layouts
    <Serializable()> _
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        ''' <summary>
        ''' Only the board that is its own active switchboard repairs containers and
        ''' cross-references. Any other board passes the call to its source.
        ''' </summary>
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            Dim board As SourceToSupply(Of SourceType, ContainerType)
            If DirectCast(_original, SwitchBoardOM).ActiveSwitchboard Is _original Then
                MyBase._presentation_mode_mirror_post_op(_original)
                _obtain_root_container()
                _repair_container(_supplies)
                _repair_container(_switchboards)
                ' Each held cross-reference is replaced by what _repaired_circuit returns for it,
                ' so the pointers follow the repaired model.
                _layout_manager._val = DirectCast(_repaired_circuit(DirectCast(_layout_manager._val, CircuitOM)), LayoutOM)
                _active_supply._val = DirectCast(_repaired_circuit(DirectCast(_active_supply._val, CircuitOM)), LayoutOM)
                _next_switchboard._val = DirectCast(_repaired_circuit(_next_switchboard._val), SwitchBoardOM)
                _previous_switchboard._val = DirectCast(_repaired_circuit(_previous_switchboard._val), SwitchBoardOM)
                _switchboard_next._val = DirectCast(_repaired_circuit(_switchboard_next._val), SwitchBoardOM)
                _switchboard_previous._val = DirectCast(_repaired_circuit(_switchboard_previous._val), SwitchBoardOM)
                ' Linked boards are pointed at this board's objects only after its own references
                ' are repaired, so they pick up the repaired ones. This board and empty slots are
                ' skipped.
                For i As Integer = 0 To CInt(_switchboards.Length - 1)
                    board = DirectCast(_switchboards.Item(CUInt(i)), SourceToSupply(Of SourceType, ContainerType))
                    If board IsNot Nothing AndAlso board IsNot Me Then board._point_to_same_objects(Me)
                Next
                board = DirectCast(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                If board IsNot Nothing AndAlso board IsNot Me Then board._point_to_same_objects(Me)
                board = DirectCast(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                If board IsNot Nothing AndAlso board IsNot Me Then board._point_to_same_objects(Me)
            Else
                _source._presentation_mode_mirror_post_op(_original)
            End If
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' The movement pre-op delegate starts as a no-op, so raising it does nothing until it
            ' is replaced.
            _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub

        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub

        ''' <summary>
        ''' Search order: listed boards flagged active, then the next link, then the previous link.
        ''' After that comes the first listed board whose supply at its own list position is not a
        ''' hidden single source, and finally the first listed board. It returns Nothing when there
        ''' are no listed boards at all.
        ''' </summary>
        Public ReadOnly Property ActiveSwitchboard As SwitchBoardOM Implements SwitchBoardOM.ActiveSwitchboard
            Get
                Dim board As SourceToSupply(Of SourceType, ContainerType)
                If _switchboards IsNot Nothing Then
                    For i As Integer = 0 To CInt(_switchboards.Length - 1)
                        board = DirectCast(_switchboards.Item(CUInt(i)), SourceToSupply(Of SourceType, ContainerType))
                        If board IsNot Nothing Then
                            If board._active_switchboard Then Return board
                        End If
                    Next
                    If _switchboard_next IsNot Nothing AndAlso _switchboard_next._val IsNot Nothing Then
                        board = DirectCast(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                        If board._active_switchboard Then Return board
                    End If
                    If _switchboard_previous IsNot Nothing AndAlso _switchboard_previous._val IsNot Nothing Then
                        board = DirectCast(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                        If board._active_switchboard Then Return board
                    End If
                    If _switchboards IsNot Nothing Then
                        For Each u As SwitchBoardOM In _switchboards
                            Dim index As Integer = _switchboards.IndexOf(u)
                            ' A board is passed over only when its supply at that position is a
                            ' SingleSourceOM with a source and a hidden supply.
                            If Not (u.Supplies IsNot Nothing AndAlso TypeOf u.Supplies.Item(CUInt(index)) Is SingleSourceOM AndAlso DirectCast(u.Supplies.Item(CUInt(index)), SingleSourceOM).Source IsNot Nothing AndAlso u.Supplies.Item(CUInt(index)).Internal._hide_supply) Then
                                Return u
                            End If
                        Next
                        ' When every listed board was passed over, the first one is used, or
                        ' Nothing if the list is empty.
                        Return DirectCast(_switchboards.FirstOrDefault(), SwitchBoardOM)
                    Else
                        Return Nothing
                    End If
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' The same list is passed along the chain of active previous boards, so each board's final
        ''' circuits go into one list.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_left(ByVal _final_circuits As List(Of CircuitOM)) Implements SwitchBoardOM._layout_final_circuits_from_left
            _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            Dim active_previous As SwitchBoardOM = _get_active_previous()
            If active_previous IsNot Nothing Then active_previous._layout_final_circuits_from_left(_final_circuits)
        End Sub

        ''' <summary>
        ''' _downstream False skips only this board; every neighbour further right is laid out.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_right(ByVal _final_circuits As List(Of CircuitOM), Optional ByVal _downstream As Boolean = True) Implements SwitchBoardOM._layout_final_circuits_from_right
            If _downstream Then _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            Dim active_next As SwitchBoardOM = _get_active_next()
            If active_next IsNot Nothing Then active_next._layout_final_circuits_from_right(_final_circuits, True)
        End Sub

        Protected Overridable Sub _draw_conductors_final_circuits_from_left() Implements SwitchBoardOM._draw_conductors_final_circuits_from_left
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim active_previous As SwitchBoardOM = _get_active_previous()
            If active_previous IsNot Nothing Then active_previous._draw_conductors_final_circuits_from_left()
        End Sub

        Protected Overridable Sub _draw_conductors_final_circuits_from_right(Optional ByVal _downstream As Boolean = True) Implements SwitchBoardOM._draw_conductors_final_circuits_from_right
            If _downstream Then _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim active_next As SwitchBoardOM = _get_active_next()
            If active_next IsNot Nothing Then active_next._draw_conductors_final_circuits_from_right(True)
        End Sub

        Protected Overridable Overloads Sub _draw_conductors_final_circuits()
            _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_right(False)
        End Sub

        ''' <summary>
        ''' The left pass includes this board and the right pass is told to skip it, so each board
        ''' is laid out once. The shared list then holds the whole chain's final circuits before
        ''' alignment. Conductors are drawn only after alignment so they follow the aligned
        ''' positions.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits()
            Dim final_circuits As New List(Of CircuitOM)()
            _layout_final_circuits_from_left(final_circuits)
            _layout_final_circuits_from_right(final_circuits, False)
            _palign_final_circuits(final_circuits, Internal)
            _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_right(False)
        End Sub

        ''' <summary>
        ''' Final circuits are laid out before the box is measured, because distribution circuits
        ''' are placed relative to the box that contains them. triplets starts as Nothing and is
        ''' passed to the later filter and drawing steps.
        ''' </summary>
        Public Overrides Sub Layout(Optional ByVal _do_final_circuits As Boolean = True)
            Dim triplets As List(Of Algo.Triplet) = Nothing
            Dim managed_dbs As IEnumerable(Of CircuitOM) = _obtain_managed_dbs(triplets, FeederSide.One, False)
            If _do_final_circuits Then _layout_final_circuits()
            Dim final_box As Box = _box_with_final_circuits()
            _playout_distribution_circuits_auto_mode_extension_board(managed_dbs, Internal, final_box, pX, pY)
            _filter_managed_dbs(managed_dbs, triplets)
            _pdraw_conductors_groups_auto_mode(Me, managed_dbs, triplets, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        Public ReadOnly Property LayoutManagerInternal As LayoutOM Implements SwitchBoardOM.LayoutManagerInternal
            Get
                If _layout_manager IsNot Nothing Then
                    Return _layout_manager._val
                Else
                    Return Nothing
                End If
            End Get
        End Property

        ''' <summary>
        ''' A non-central board uses the central board's layout manager.
        ''' </summary>
        Public ReadOnly Property LayoutManager As LayoutOM
            Get
                If _is_central Then
                    Return LayoutManagerInternal
                Else
                    Return _obtain_central_switchboard().LayoutManagerInternal
                End If
            End Get
        End Property

        Public Overrides Function Redo() As Boolean
            MyBase.Redo()
        End Function

        Public Overrides Function Undo() As Boolean
            MyBase.Undo()
        End Function

        Protected Overrides Sub _store_figure_for_undo()
            MyBase._store_figure_for_undo()
        End Sub

        Public Overrides ReadOnly Property Orientation() As Algo.Relative
            Get
                Return T1
            End Get
        End Property

        ''' <summary>
        ''' The index is ignored, so every position shares the board's single orientation.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Algo.Relative
            Get
                Return T1
            End Get
        End Property

        ''' <summary>
        ''' Every Ptr holder is created here, before any code reads its _val.
        ''' </summary>
        Protected Sub _init_ptrs()
            _check_undo()
            _layout_manager = New Ptr(Of LayoutOM)()
            _layout_manager_index = New Ptr(Of Integer)()
            _layout_manager_supply_index = New Ptr(Of Integer)()
            _active_supply = New Ptr(Of LayoutOM)()
            _active_supply_index = New Ptr(Of Integer)()
            _closed = New Ptr(Of Boolean)()
            _switchboard_next = New Ptr(Of SwitchBoardOM)()
            _switchboard_previous = New Ptr(Of SwitchBoardOM)()
            _next_switchboard = New Ptr(Of SwitchBoardOM)()
            _previous_switchboard = New Ptr(Of SwitchBoardOM)()
            _formerly_active_left = New Ptr(Of Boolean)()
            _formerly_active_right = New Ptr(Of Boolean)()
            ' A new board starts as its own central switchboard.
            _central_switchboard = New Ptr(Of Boolean)(True)
            _former_active_switchboard = New Ptr(Of SwitchBoardOM)()
        End Sub

        ''' <summary>
        ''' The flag stops endless recursion when linked boards refer back to each other. A
        ''' re-entrant call returns an empty set.
        ''' </summary>
        Public Overrides Function _upstream_groups() As OrderedSet(Of GroupOM)
            Dim uplinks As New OrderedSet(Of GroupOM)()
            If _getting_upstream_groups Then Return uplinks
            _getting_upstream_groups = True
            For Each g As GroupOM In _supplies
                uplinks.Add(g)
                uplinks.AddMany(g._upstream_groups())
            Next
            _getting_upstream_groups = False

            Return uplinks
        End Function

        ''' <summary>
        ''' Only the active board raises a layout request.
        ''' </summary>
        Protected Sub _RaiseNeedLayoutInternal() Implements SwitchBoardOM._RaiseNeedLayoutInternal
            If _active_switchboard Then MyBase.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Requests from non-central boards go through the central board.
        ''' </summary>
        Public Overrides Sub RaiseNeedLayout()
            If Not _is_central Then
                _obtain_central_switchboard()._RaiseNeedLayoutInternal()
            Else
                _RaiseNeedLayoutInternal()
            End If
        End Sub

        Public Property ChangingSupply As Boolean
            Get
                Return _changing_supply
            End Get
            Set(ByVal value As Boolean)
                _changing_supply = value
            End Set
        End Property

        ''' <summary>
        ''' Inactive boards never lay out, and non-central boards defer to the central board.
        ''' </summary>
        Public Overrides Sub _RunLayout(Optional ByVal _final_circuits As Boolean = True)

            'Layout active switchboard
            If Not _active_switchboard Then
                Return
            End If


            If Not _is_central Then
                DirectCast(_obtain_central_switchboard(), LayoutOM)._RunLayout(_final_circuits)
                Return
            End If

            _check_undo()
            MyBase._RunLayout(True)
        End Sub

        ''' <summary>
        ''' Side One uses the base lookup. Any other side reads the phase of the supply at idx, and
        ''' returns Nothing for an empty slot.
        ''' </summary>
        Public Overrides Function _phase_of(ByVal idx As UInteger, ByVal side As FeederSide) As Object
            If side = FeederSide.One Then
                Return MyBase._phase_of(idx, side)
            Else
                Dim supply As CircuitOM = _supplies.Item(idx)
                If supply IsNot Nothing Then
                    Return supply.Phase
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' Adds one per board along the chain of active previous boards. Called on the first board
        ''' to the left, with B to the left of A, it leaves _coupled_index at 2, which is the number
        ''' of boards to the left.
        ''' </summary>
        Public Sub _coord_from_left(ByRef _coupled_index As UInteger) Implements SwitchBoardOM._coord_from_left
            _coupled_index += 1
            If _previous_switchboard._val IsNot Nothing Then _get_active_previous()._coord_from_left(_coupled_index)
        End Sub

        ''' <summary>
        ''' Returns Nothing when there is no manager, when the supply index is negative, or when any
        ''' exception is thrown. The supply index is mapped through _supplies_indices to pick the
        ''' manager's coordinate slot.
        ''' </summary>
        Protected Function _coord_from_layout_manager() As IntRef() Implements SwitchBoardOM._coord_from_layout_manager
            Dim manager As LayoutOM = LayoutManager
            If manager IsNot Nothing Then
                Try
                    If _layout_manager_supply_index._val >= 0 Then
                        Return _extended_coord(manager.coord, CUInt(_supplies_indices(_layout_manager_supply_index._val)))
                    End If
                    Return Nothing
                Catch ex As Exception
                    Return Nothing
                End Try
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' coupled_index starts at 0 and counts the boards to the left.
        ''' </summary>
        Protected Function _coupled_coord() As IntRef()
            Dim coupled_index As UInteger
            If LayoutManager Is Nothing Then
                Return Nothing
            Else
                Dim manager_coord As IntRef() = _coord_from_layout_manager()
                If _previous_switchboard._val IsNot Nothing Then _get_active_previous()._coord_from_left(coupled_index)
                Return _extended_coord(manager_coord, coupled_index)
            End If
        End Function

        Public Overrides Sub _add_coords_to_page(Optional ByRef visited As List(Of Object) = Nothing)
            MyBase._add_coords_to_page(visited)
            Dim active_next As SwitchBoardOM = _get_active_next()
            If active_next IsNot Nothing Then DirectCast(active_next, GroupOM)._add_coords_to_page(visited)
        End Sub

        Public Overrides Sub _add_group_below_to_page(Optional ByRef visited As List(Of Object) = Nothing)
            MyBase._add_group_below_to_page()
            If visited Is Nothing Then visited = New List(Of Object)()
            If Not visited.Contains(Me) Then
                visited.Add(Me)
                Dim active_next As SwitchBoardOM = _get_active_next()
                If active_next IsNot Nothing Then DirectCast(active_next, GroupOM)._add_group_below_to_page(visited)
            End If
        End Sub

        ''' <summary>
        ''' Every linked board reports the active board's coordinate, which is taken from its
        ''' source. The result is Nothing when no board is active.
        ''' </summary>
        Public Overrides Property coord As IntRef()
            Get
                Dim active As SwitchBoardOM = ActiveSwitchboard
                If active Is Me Then
                    Return Source.coord
                Else
                    If active IsNot Nothing Then
                        Return active.coord
                    Else
                        Return Nothing
                    End If
                End If
            End Get
            Set(ByVal value As IntRef())
                ' The guard blocks re-entry. When a layout manager exists, the value passed in is
                ' ignored and coordinates are recomputed from the manager.
                If Not _setting_coords Then
                    _setting_coords = True
                    _check_undo()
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
            Set(ByVal value As IntRef())
                ' Same rule as coord: re-entry is blocked, and the given value applies only
                ' without a layout manager.
                If Not _setting_coord_no_order Then
                    _setting_coord_no_order = True
                    _check_undo()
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
        ''' Right pass: _set_coord False lets the central board skip itself, because the left pass
        ''' already set its coordinate and advanced the index. Neighbours further right are always
        ''' called with True.
        ''' </summary>
        Public Sub _reset_coords_from_right(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger, Optional ByVal _set_coord As Boolean = True) Implements SwitchBoardOM._reset_coords_from_right
            If _set_coord Then
                MyBase.coord = _extended_coord(_coord, _coupled_index)
                _coupled_index += 1
            End If
            If _next_switchboard._val IsNot Nothing Then
                Dim active_next As SwitchBoardOM = _get_active_next()
                If active_next IsNot Nothing Then active_next._reset_coords_from_right(_coord, _coupled_index, True)
            End If
        End Sub

        ''' <summary>
        ''' Left pass: previous boards are reset first, so the leftmost board gets index 0 and each
        ''' board to its right gets one more. For example, with B to the left of A to the left of
        ''' the central board, B gets 0, A gets 1, the central board 2, and boards to the right 3, 4
        ''' and so on.
        ''' </summary>
        Public Sub _reset_coords_from_left(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger) Implements SwitchBoardOM._reset_coords_from_left
            If _previous_switchboard._val IsNot Nothing Then
                Dim active_previous As SwitchBoardOM = _get_active_previous()
                If active_previous IsNot Nothing Then active_previous._reset_coords_from_left(_coord, _coupled_index)
            End If
            MyBase.coord = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub

        Public Sub _reset_coords_no_order_from_right(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger, Optional ByVal _set_coord As Boolean = True)
            If _set_coord Then
                MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
                _coupled_index += 1
            End If
            If _next_switchboard._val IsNot Nothing Then _get_active_next()._reset_coords_from_right(_coord, _coupled_index, True)
        End Sub

        Public Sub _reset_coords_no_order_from_left(ByVal _coord As IntRef(), ByRef _coupled_index As UInteger)
            If _previous_switchboard._val IsNot Nothing Then _get_active_previous()._reset_coords_from_left(_coord, _coupled_index)
            MyBase.coord_no_order = _extended_coord(_coord, _coupled_index)
            _coupled_index += 1
        End Sub

        ''' <summary>
        ''' Same scheme as _reset_coords, but it sets coord_no_order.
        ''' </summary>
        Public Sub _reset_coords_no_order() Implements SwitchBoardOM._reset_coords_no_order
            Dim central As SwitchBoardOM
            Dim coupled_index As UInteger
            If Not _resetting_coords_no_order Then
                _resetting_coords_no_order = True
                central = _obtain_central_switchboard()
                If central Is Me Then
                    Dim manager_coord As IntRef() = _coord_from_layout_manager()
                    If manager_coord IsNot Nothing Then
                        If _coupled Or _coupled_previously Then
                            _reset_coords_no_order_from_left(manager_coord, coupled_index)
                            _reset_coords_no_order_from_right(manager_coord, coupled_index, False)
                        Else
                            MyBase.coord_no_order = manager_coord
                        End If
                    End If
                Else
                    central._reset_coords_no_order()
                End If
                _resetting_coords_no_order = False
            End If
        End Sub

        ''' <summary>
        ''' Only the central board computes coordinates; any other board forwards the call to it.
        ''' The flag stops re-entry when setting the base coordinate leads back here. With no
        ''' manager coordinate nothing changes. An uncoupled board takes the manager coordinate
        ''' unchanged.
        ''' </summary>
        Public Sub _reset_coords() Implements SwitchBoardOM._reset_coords
            Dim central As SwitchBoardOM
            Dim coupled_index As UInteger
            If Not _resetting_coords Then
                _resetting_coords = True
                central = _obtain_central_switchboard()
                If central Is Me Then
                    Dim manager_coord As IntRef() = _coord_from_layout_manager()
                    If manager_coord IsNot Nothing Then
                        If _coupled Or _coupled_previously Then
                            _reset_coords_from_left(manager_coord, coupled_index)
                            _reset_coords_from_right(manager_coord, coupled_index, False)
                        Else
                            MyBase.coord = manager_coord
                        End If
                    End If
                Else
                    central._reset_coords()
                End If
                _resetting_coords = False
            End If
        End Sub

        ''' <summary>
        ''' Returns -1 when the active supply is a neighbouring board rather than one of this
        ''' board's own supplies.
        ''' </summary>
        Public ReadOnly Property ActiveSupplyIndex As Integer
            Get
                Dim active_previous As SwitchBoardOM = _get_active_previous()
                Dim active_next As SwitchBoardOM = _get_active_next()
                If (active_previous IsNot Nothing AndAlso _active_supply._val Is active_previous) Or (active_next IsNot Nothing AndAlso _active_supply._val Is active_next) Then
                    Return -1
                Else
                    Return _active_supply_index._val
                End If
            End Get
        End Property

        Public Property ActiveSupply As LayoutOM
            Get
                Return _active_supply._val
            End Get
            Set(ByVal value As LayoutOM)
                _active_supply._val = value
            End Set
        End Property

        Public ReadOnly Property Supplies As BasicContainer(Of CircuitOM) Implements SwitchBoardOM.Supplies
            Get
                Return _supplies
            End Get
        End Property

        Public ReadOnly Property Switchboards As BasicContainer(Of CircuitOM)
            Get
                Return _switchboards
            End Get
        End Property

        Public ReadOnly Property _is_active As Boolean Implements SwitchBoardOM._is_active
            Get
                Return _active_switchboard
            End Get
        End Property

        ''' <summary>
        ''' Every listed board other than this one, and the previous and next boards, are made to
        ''' point to this board's objects.
        ''' </summary>
        Protected Sub _mirror_other_switchboards_unconditional()
            Dim previous_board As SourceToSupply(Of SourceType, ContainerType)
            Dim next_board As SourceToSupply(Of SourceType, ContainerType)
            For Each board As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                If board IsNot Me Then board._point_to_same_objects(Me)
            Next
            previous_board = DirectCast(_previous_board, SourceToSupply(Of SourceType, ContainerType))
            If previous_board IsNot Nothing Then previous_board._point_to_same_objects(Me)
            next_board = DirectCast(_next_board, SourceToSupply(Of SourceType, ContainerType))
            If next_board IsNot Nothing Then next_board._point_to_same_objects(Me)
        End Sub

        ''' <summary>
        ''' An inactive board copies from the first active board found: listed boards first, then
        ''' the next board, and the previous board only when there is no next board.
        ''' </summary>
        Protected Sub _mirror_other_switchboards()
            If _active_switchboard Then
                _mirror_other_switchboards_unconditional()
            Else
                For Each board As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                    If board._active_switchboard Then
                        _point_to_same_objects(board)
                        Return
                    End If
                Next
                If _next_board IsNot Nothing Then
                    If _next_board._is_active Then _point_to_same_objects(DirectCast(_next_board, SourceToSupply(Of SourceType, ContainerType)))
                ElseIf _previous_board IsNot Nothing Then
                    If _previous_board._is_active Then _point_to_same_objects(DirectCast(_previous_board, SourceToSupply(Of SourceType, ContainerType)))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Figures of inactive boards are removed so that only the active board stays in the model.
        ''' </summary>
        Protected Sub _remove_other_switchboards_from_model()
            For Each board As SourceToSupply(Of SourceType, ContainerType) In Switchboards
                If Not board._active_switchboard Then board._RemoveFigure()
            Next
            If _switchboard_previous._val IsNot Nothing AndAlso Not _switchboard_previous._val._is_active Then _switchboard_previous._val._RemoveFigure()
            If _switchboard_next._val IsNot Nothing AndAlso Not _switchboard_next._val._is_active Then _switchboard_next._val._RemoveFigure()
        End Sub

        Public Overridable Shadows Sub _prepare_for_undo_redo()
            MyBase._prepare_for_undo_redo()
        End Sub

        ''' <summary>
        ''' Boards are mirrored before inactive ones are removed, so they share the active board's
        ''' objects first.
        ''' </summary>
        Public Overrides Sub _restore_old_state()
            MyBase._restore_old_state()
            _mirror_other_switchboards()
            _remove_other_switchboards_from_model()
        End Sub

        ''' <summary>
        ''' With no active board, undo treats the figure as floating.
        ''' </summary>
        Protected Overrides Function _floating_for_undo() As Boolean
            Dim active As SourceToSupply(Of SourceType, ContainerType) = _retrieve_active_switchboard()
            If active IsNot Nothing Then
                Return active.Floating
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Same search order as _mirror_other_switchboards: listed boards, then next, then
        ''' previous.
        ''' </summary>
        Protected Function _retrieve_active_switchboard() As SourceToSupply(Of SourceType, ContainerType)
            For Each board As SourceToSupply(Of SourceType, ContainerType) In _switchboards
                If board._active_switchboard Then Return board
            Next
            If _next_board IsNot Nothing AndAlso _next_board._is_active Then
                Return DirectCast(_next_board, SourceToSupply(Of SourceType, ContainerType))
            Else
                If _previous_board IsNot Nothing AndAlso _previous_board._is_active Then
                    Return DirectCast(_previous_board, SourceToSupply(Of SourceType, ContainerType))
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' An inactive board hands removal to the active one, and nothing is removed when no board
        ''' is active. A supply with no Supply is removed as itself.
        ''' </summary>
        Protected Overrides Sub _remove_figures()
            Dim active As SourceToSupply(Of SourceType, ContainerType)
            If Not _active_switchboard Then
                active = _retrieve_active_switchboard()
                If active IsNot Nothing Then active._remove_figures()
            Else
                _check_undo()
                MyBase._remove_figures()
                For Each supply_group As GroupOM In Supplies
                    If supply_group.Supply Is Nothing Then
                        _remove_figure_internal(DirectCast(supply_group, CircuitOM))
                    Else
                        _remove_figure_internal(supply_group.Supply)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' An inactive board hands this to the active one. Only supplies that have a Supply are
        ''' restored.
        ''' </summary>
        Protected Overrides Sub _redocument_figures()
            Dim active As SourceToSupply(Of SourceType, ContainerType)
            If Not _active_switchboard Then
                active = _retrieve_active_switchboard()
                If active IsNot Nothing Then active._redocument_figures()
            Else
                _check_undo()
                MyBase._redocument_figures()
                For Each supply_group As GroupOM In Supplies
                    If supply_group.Supply IsNot Nothing Then _restore_figure_internal(supply_group.Supply)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Only SingleSourceOM supplies add figures to the group.
        ''' </summary>
        Protected Sub _add_supply_figure_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then
                _RAddItem(supply.Internal)
            End If
        End Sub

        ''' <summary>
        ''' Only SingleSourceOM supplies are removed from the group.
        ''' </summary>
        Protected Sub _remove_supply_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then
                _LRemoveItem(supply.Internal, New List(Of Object)())
            End If
        End Sub

        ''' <summary>
        ''' The group is rebuilt from scratch: each single source's vdGroup first, then Internal
        ''' last.
        ''' </summary>
        Protected Sub _initialize_vdgroup() Implements SwitchBoardOM._initialize_vdgroup
            _check_undo_vdgroup()
            _group.RemoveAll()
            For Each single_source As SingleSourceOM In _supplies.Where(Function(circuit As CircuitOM) TypeOf circuit Is SingleSourceOM)
                _group.AddRange(single_source.vdGroup)
            Next
            _group.Add(Internal)
        End Sub
    End Class
End Namespace
