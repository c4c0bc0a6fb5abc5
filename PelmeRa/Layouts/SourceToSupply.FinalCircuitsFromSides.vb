' Lays out the final circuits of a chain of coupled switchboards, draws their conductors, and runs
' layout, undo checks and figure removal on the board that is active. Layout and conductor drawing
' walk the chain in both directions: the left pass recurses through the active previous boards and
' the right pass through the active next boards, and both add to one shared circuit list. Inactive
' boards forward work to the active or central board, or copy its shared objects through
' _point_to_same_objects. On sides other than FeederSide.One, supplies provide the phases and the
' coordinate offsets.
Imports Microsoft.VisualBasic.CompilerServices
Imports MiviTro.Geometry
Imports Wintellect.PowerCollections
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Imports PelmeRa.VDFTypes

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        ''' <summary>
        ''' Installs a no-op pre-move conductor handler, then sets defaults, pointers, size and
        ''' supply indices in that order; the other constructor repeats the same sequence.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub

        ''' <summary>
        ''' Same initialization order as the first constructor, with the orientation also passed to
        ''' the base.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            _raise_draw_conductor_for_movement_preop = New raiseDrawConductorForMovementPreop(AddressOf _do_nothing)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub

        ''' <summary>
        ''' Lays out this board's circuits into the shared list without aligning them or drawing
        ''' conductors, then recurses into the active previous board; the chain stops at the first
        ''' board with no active previous.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_left(ByVal _final_circuits As List(Of CircuitOM)) Implements SwitchBoardOM._layout_final_circuits_from_left
            _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            Dim active_previous As SwitchBoardOM = _get_active_previous()
            If active_previous IsNot Nothing Then active_previous._layout_final_circuits_from_left(_final_circuits)
        End Sub

        ''' <summary>
        ''' When _downstream is False the caller has already laid itself out in the left pass, so it
        ''' is skipped and only the boards to its right are added. Every recursive call passes True.
        ''' For a chain A-B-C started from B, the left pass covers B then A, and the right pass with
        ''' False covers only C.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_right(ByVal _final_circuits As List(Of CircuitOM), Optional ByVal _downstream As Boolean = True) Implements SwitchBoardOM._layout_final_circuits_from_right
            If _downstream Then _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            Dim active_next As SwitchBoardOM = _get_active_next()
            If active_next IsNot Nothing Then active_next._layout_final_circuits_from_right(_final_circuits, True)
        End Sub

        ''' <summary>
        ''' Draws this board's conductors, then recurses leftward through the active previous
        ''' boards, like the left layout pass.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits_from_left() Implements SwitchBoardOM._draw_conductors_final_circuits_from_left
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim active_previous As SwitchBoardOM = _get_active_previous()
            If active_previous IsNot Nothing Then active_previous._draw_conductors_final_circuits_from_left()
        End Sub

        ''' <summary>
        ''' Mirrors the right layout pass: False skips this board, which the left pass has already
        ''' drawn, so no board in the chain is drawn twice.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits_from_right(Optional ByVal _downstream As Boolean = True) Implements SwitchBoardOM._draw_conductors_final_circuits_from_right
            If _downstream Then _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor, False)
            Dim active_next As SwitchBoardOM = _get_active_next()
            If active_next IsNot Nothing Then active_next._draw_conductors_final_circuits_from_right(True)
        End Sub

        ''' <summary>
        ''' Draws conductors across the whole chain, this board included exactly once.
        ''' </summary>
        Protected Overridable Overloads Sub _draw_conductors_final_circuits()
            _draw_conductors_final_circuits_from_left()
            _draw_conductors_final_circuits_from_right(False)
        End Sub

        ''' <summary>
        ''' Collects the circuits of every board in the chain into one list before aligning, so
        ''' alignment covers the whole chain and not each board alone. Conductors are drawn only
        ''' after alignment has placed the circuits.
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
        ''' Unwraps the referenced layout manager, or returns Nothing when no reference is held.
        ''' </summary>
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
        ''' Returns T1 as the orientation.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation() As Algo.Relative Implements Primitives.LayoutOM.Orientation
            Get
                Return T1
            End Get
        End Property

        ''' <summary>
        ''' Ignores the index and returns the same T1 as the parameterless overload.
        ''' </summary>
        Public Overrides ReadOnly Property Orientation(ByVal index As UInteger) As Algo.Relative Implements Primitives.LayoutOM.Orientation
            Get
                Return T1
            End Get
        End Property

        ''' <summary>
        ''' Only the active board passes the layout request on to the base.
        ''' </summary>
        Protected Sub _RaiseNeedLayoutInternal() Implements SwitchBoardOM._RaiseNeedLayoutInternal
            If _active_switchboard Then MyBase.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Inactive boards do nothing. A non-central active board forwards to the central board
        ''' with its own flag, and only the central board checks undo and runs the base layout,
        ''' always with True.
        ''' </summary>
        Public Overrides Sub _RunLayout(Optional ByVal _final_circuits As Boolean = True) Implements Primitives.LayoutOM._RunLayout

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
        ''' Side One is answered by the base. Any other side reads the phase of the supply at idx,
        ''' or returns Nothing if that entry is Nothing.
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
        ''' A negative supply index yields Nothing. Otherwise the index is mapped through
        ''' _supplies_indices and used to extend the manager's coordinates. Any exception, for
        ''' example an index outside the array, also yields Nothing, as does a missing manager.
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
        ''' _coupled_index is passed ByRef and goes up by one for each board that sets its
        ''' coordinates, so the boards down the right chain get consecutive offsets. Starting at 0
        ''' with _set_coord True, this board takes 0, the next 1 and the one after 2.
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
        ''' Makes every other board in _switchboards, and the previous and next boards, share this
        ''' board's objects.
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
        ''' The active board pushes its objects to the others. An inactive board takes them from the
        ''' first active board in _switchboards. Failing that, it takes them from the next board if
        ''' it is active; the previous board is consulted only when there is no next board at all,
        ''' not when the next board exists but is inactive.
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
        ''' Reports the active board's Floating, or True when no active board is found.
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
        ''' Searches _switchboards first, then the next board, then the previous board, and returns
        ''' the first one that is active.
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
        ''' Inactive boards delegate to the active board, if any. The active board checks undo,
        ''' removes its base figures, then removes each supply group's Supply, or the group itself
        ''' as a circuit when it has no Supply.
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
        ''' Supplies that are not SingleSourceOM are ignored.
        ''' </summary>
        Protected Sub _add_supply_figure_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then
                _RAddItem(supply.Internal)
            End If
        End Sub

        ''' <summary>
        ''' Like the add method, this acts only on SingleSourceOM supplies.
        ''' </summary>
        Protected Sub _remove_supply_to_group(ByVal supply As CircuitOM)
            If TypeOf supply Is SingleSourceOM Then
                _LRemoveItem(supply.Internal, New List(Of Object)())
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds the group from empty: the vdGroup items of each single-source supply, in supply
        ''' order, followed by this board's Internal figure as the last item.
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
