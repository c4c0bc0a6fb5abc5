' Decides which supply of this board serves as its layout manager, and which board in a coupled
' group lays out the shared arrangement. It also covers relabelling, removing and reordering
' supplies. When a supply goes away, `_remove_supply` shifts every per-index collection down
' first, then calls `_repair_layout_manager`. The repair first looks for a direct replacement with
' `_find_appropriate_layout_manager`. If none is found, it tries to reverse a chain of boards laid
' out by this one. For a coupled board, it instead hands the arrangement to another coupled board
' through `_section_to_lay_out_arrangement` and `_take_arrangement_layout`. Most mutating members
' call `_check_undo` before touching state.
Namespace Layouts

Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {Groups.BasicContainer(Of Primitives.CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements Primitives.SwitchBoardOM, System.Runtime.Serialization.ISerializable


    ''' <summary>
    ''' Returns the first usable supply that is not a single source, together with its position in
    ''' `_supplies` and its entry in `_supplies_indices`. Usable means the supply passes eligibility
    ''' when coupled, is not a board whose layout chain leads back here, and does not share an
    ''' active switchboard with `_but`. If only single sources qualify, the first of them is
    ''' returned. If nothing qualifies, the manager comes back as Nothing and both indices as 0.
    ''' </summary>
    Protected Sub _find_appropriate_layout_manager(ByRef _new_manager As Primitives.LayoutOM, ByRef _new_from_index As Integer, ByRef _new_supply_index As Integer, Optional ByVal _but As Primitives.SwitchBoardOM = Nothing)
        ' Holds the first single-source candidate seen; it is used only when the loop finds no
        ' other kind of supply.
        Dim _backup As Primitives.LayoutOM = Nothing,
            _backup_from_index As UInt32 = Nothing,
            _backup_supplyindex As UInt32 = Nothing
        For i As Integer = 0 To _supplies.Length - 1
            _new_manager = _supplies(i)

            If _new_manager IsNot Nothing Then
                ' On a coupled board, a supply that fails the arrangement eligibility rule is
                ' discarded before any other test.
                If IsCoupled AndAlso Not _eligible_to_lay_out_arrangement(i) Then
                    _new_manager = Nothing
                End If
            End If

            Dim _load As Primitives.SwitchBoardOM = TryCast(_new_manager, Primitives.SwitchBoardOM)
            If _load IsNot Nothing Then
                ' Rejects a board whose layout-manager chain already reaches this board, because
                ' taking it would close a loop. `_but` lets a caller exclude the board it is
                ' moving away from.
                If _laid_out_by_me(_load) OrElse
                        (_but IsNot Nothing AndAlso _load.ActiveSwitchboard Is _but.ActiveSwitchboard) Then 'In this case, it will create a circular reference since the _load is already laid out by us
                    _new_manager = Nothing
                End If
            End If

            If _new_manager IsNot Nothing Then
                Dim _single_src As Primitives.SingleSourceOM = TryCast(_new_manager, Primitives.SingleSourceOM)
                ' A supply that is not a single source wins immediately. Single sources are only
                ' kept as a fallback.
                If _single_src Is Nothing Then
                    _new_from_index = _supplies_indices(i)
                    _new_supply_index = i
                    Exit Sub
                Else
                    If _backup Is Nothing Then
                        _backup = _new_manager
                        _backup_from_index = _supplies_indices(i)
                        _backup_supplyindex = i
                    End If
                End If
            End If
        Next

        ' Runs only when no non-single-source candidate was found. It copies the fallback, which
        ' may be Nothing with both indices at 0.
        _new_manager = _backup
        _new_from_index = _backup_from_index
        _new_supply_index = _backup_supplyindex
    End Sub


    ''' <summary>
    ''' Acts only when `_supply` is the current layout manager; removing any other supply needs no
    ''' repair. The old manager's padding and role are cleared first, so the search below starts
    ''' from a board with no manager.
    ''' </summary>
    Protected Sub _repair_layout_manager(_supply As Primitives.LayoutOM)
        If _supply Is _layout_manager._val Then
            _check_undo()
            _remove_conductor_padding(_supply,
                                      _layout_manager_supply_index._val)
            _remove_as_layout_manager(_supply, True)
            Dim _new_layout_manager As Primitives.LayoutOM = Nothing,
                _new_index As Integer = Nothing,
                _new_supply_index As Integer = Nothing
            _find_appropriate_layout_manager(_new_layout_manager,
                                             _new_index,
                                             _new_supply_index,
                                             Nothing)
            If _new_layout_manager IsNot Nothing Then
                _make_layout_manager(_new_layout_manager,
                                     _new_index,
                                     _new_supply_index)
                ' When this board acts as an extension, the old supply is regrown and the method
                ' returns, skipping the coupled handover.
                If MyBase._acting_extension Then
                    'In this case, we should regrow by being the layout manager
                    _supply.Regrow()
                    Exit Sub
                End If
            ElseIf IsCoupled OrElse Not _lay_out_by_turning_chain(Nothing, New List(Of Object)) Then
                If IsCoupled Then
                    Dim _arrangement_supply_index As Integer = Nothing
                    Dim _new_arrangement_manager As SourceToSupply(Of SourceType, ContainerType) =
                     _section_to_lay_out_arrangement(_arrangement_supply_index, False)
                    If _new_arrangement_manager IsNot Nothing Then
                        _new_arrangement_manager._take_arrangement_layout(_arrangement_supply_index)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows layout managers upward from the board's active switchboard, one active switchboard
    ''' at a time. It returns True if the walk reaches this board's active switchboard. Example: B
    ''' is laid out by C and C by this board, so B → C → this gives True. `_seen` ends the walk if
    ''' the chain loops back on itself.
    ''' </summary>
    Protected Function _laid_out_by_me(_board As Primitives.SwitchBoardOM) As Boolean

        Dim _my_active_sb As Primitives.SwitchBoardOM = ActiveSwitchboard
        Dim _seen As New HashSet(Of Primitives.SwitchBoardOM)
        Dim _sb As Primitives.SwitchBoardOM = If(_board Is Nothing, Nothing, _board.ActiveSwitchboard)

        While _sb IsNot Nothing AndAlso _seen.Add(_sb)
            If _sb Is _my_active_sb Then Return True
            Dim _lay As Primitives.SwitchBoardOM = TryCast(_sb.LayoutManager, Primitives.SwitchBoardOM)
            _sb = If(_lay Is Nothing, Nothing, _lay.ActiveSwitchboard)
        End While

        Return False
    End Function


    ''' <summary>
    ''' Frees this board from depending on a board it lays out by reversing the chain. A child board
    ''' laid out by this one is asked, recursively, to find itself another manager while excluding
    ''' this board, passed as `_away`. If the child succeeds, this board takes that child group as
    ''' its own manager. `_seen` collects active switchboards so that no board is revisited. A
    ''' nested call first tries a direct replacement, using `_change_layout_manager`, since it
    ''' already has a manager.
    ''' </summary>
    Protected Function _lay_out_by_turning_chain(_away As Primitives.SwitchBoardOM, _seen As List(Of Object)) As Boolean
        _seen.Add(ActiveSwitchboard)
        If _away IsNot Nothing Then
            Dim backup As Primitives.LayoutOM = Nothing

            Dim _to_find_from_index As Integer, _to_find_supply_index As Integer
            _find_appropriate_layout_manager(backup,
                                             _to_find_from_index,
                                             _to_find_supply_index,
                                             _away)


            If backup IsNot Nothing Then
                _change_layout_manager(backup,
                                       _to_find_from_index,
                                       _to_find_supply_index)
                Return True
            End If
        End If


        For i As Integer = 0 To _supplies.Length - 1
            Dim _sb As Primitives.SwitchBoardOM = TryCast(_supplies(i), Primitives.SwitchBoardOM)
            Dim gp As Primitives.GroupOM = TryCast(_supplies(i), Primitives.GroupOM)
            ' Only a supply that is both a switchboard and a group can serve in a reversed chain,
            ' because the group becomes the new layout manager.
            If _sb IsNot Nothing AndAlso gp IsNot Nothing Then
                If _laid_out_by_me(_sb) Then
                    Dim _src2sup As SourceToSupply(Of SourceType, ContainerType) =
                        TryCast(_sb.ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
                    If _src2sup IsNot Nothing AndAlso Not _seen.Contains(_src2sup) AndAlso _src2sup._lay_out_by_turning_chain(Me, _seen) Then
                        ' The outermost call has no manager left after the repair, so it makes
                        ' one. Nested calls replace an existing manager instead.
                        If _away Is Nothing Then
                            _make_layout_manager(gp,
                                                 _supplies_indices(i),
                                                 i)
                        Else

                            _change_layout_manager(gp,
                                                   _supplies_indices(i),
                                                   i)
                        End If
                        Return True
                    End If
                End If
            End If
        Next
        Return False
    End Function


    ''' <summary>
    ''' Out-of-range indices and empty slots are not eligible; single sources always are. A
    ''' switchboard supply is not eligible when its active switchboard is in the coupled set.
    ''' Otherwise its active switchboard replaces it in the final downstream-group check.
    ''' </summary>
    Protected Function _eligible_to_lay_out_arrangement(_supply_index As Integer) As Boolean
        If _supply_index < 0 OrElse _supply_index >= _supplies.Length Then Return False
        Dim _supply As Primitives.CircuitOM = _supplies(_supply_index)
        If _supply Is Nothing Then Return False
        If TypeOf _supply Is Primitives.SingleSourceOM Then Return True
        Dim _sb_sup As Primitives.SwitchBoardOM = TryCast(_supply, Primitives.SwitchBoardOM)
        If _sb_sup IsNot Nothing AndAlso _sb_sup.ActiveSwitchboard IsNot Nothing Then
            If _coupled_switchboards_contains(_sb_sup.ActiveSwitchboard) Then Return False
            _supply = _sb_sup.ActiveSwitchboard
        End If
        Return Not _downstream_group_not_eligible_for_layout_management(_supply)
    End Function

    ''' <summary>
    ''' True only when a manager exists, its supply index is zero or more, it is the active supply,
    ''' and that supply's switch is not open. In other words, the manager actually feeds the
    ''' arrangement.
    ''' </summary>
    Protected Function _layout_manager_feeds_arrangement() As Boolean
        Dim _idx As Integer = _layout_manager_supply_index._val
        Return Not (_layout_manager._val Is Nothing OrElse _idx < 0) AndAlso
            (_active_supply_index._val = _idx AndAlso Not Internal._find_switch_opened(_idx))
    End Function

    ''' <summary>
    ''' Lists the distinct active boards of every coupled switchboard other than this one. The first
    ''' pass prefers a board whose active supply is eligible and closed. With `_feeding_only`, the
    ''' search stops there. Otherwise the first eligible supply of any listed board is taken.
    ''' `_supply_index` is written only when a board is returned.
    ''' </summary>
    Protected Function _section_to_lay_out_arrangement(ByRef _supply_index As Integer, Optional _feeding_only As Boolean = False) As SourceToSupply(Of SourceType, ContainerType)
        Dim _coupled As New List(Of Primitives.SwitchBoardOM) From {Me}
        _optain_all_coupled_switchboards(_coupled, False, False, False)

        Dim _coupled_sources As New List(Of SourceToSupply(Of SourceType, ContainerType))
        For Each item As Primitives.SwitchBoardOM In _coupled
            Dim _active_sb As Primitives.SwitchBoardOM = item.ActiveSwitchboard
            ' A switchboard with no active switchboard stands for itself.
            If _active_sb Is Nothing Then _active_sb = item
            Dim _src_to_sup As SourceToSupply(Of SourceType, ContainerType) = TryCast(_active_sb, SourceToSupply(Of SourceType, ContainerType))
            If _src_to_sup IsNot Nothing AndAlso Not _src_to_sup Is Me AndAlso Not _coupled_sources.Contains(_src_to_sup) Then
                _coupled_sources.Add(_src_to_sup)
            End If
        Next

        For Each _sw_board As SourceToSupply(Of SourceType, ContainerType) In _coupled_sources
            Dim _opening_switch As Integer = _sw_board._active_supply_index._val
            If _sw_board._eligible_to_lay_out_arrangement(_opening_switch) AndAlso
                Not _sw_board.Internal._find_switch_opened(_opening_switch) Then
                _supply_index = _opening_switch
                Return _sw_board
            End If
        Next

        If _feeding_only Then Return Nothing

        For Each _sw_board As SourceToSupply(Of SourceType, ContainerType) In _coupled_sources
            For i As Integer = 0 To _sw_board._supplies.Length - 1
                If _sw_board._eligible_to_lay_out_arrangement(i) Then
                    _supply_index = i
                    Return _sw_board
                End If
            Next
        Next

        Return Nothing
    End Function


    ''' <summary>
    ''' Makes this board the central switchboard and gives it the arrangement layout through the
    ''' supply at `_supply_index`. The previous central board first loses its layout manager, so
    ''' only one board in the group manages the arrangement at a time.
    ''' </summary>
    Protected Sub _take_arrangement_layout(_supply_index As Integer)
        _check_undo()

        Dim _the_central_board As SourceToSupply(Of SourceType, ContainerType) =
            TryCast(_obtain_central_switchboard(), SourceToSupply(Of SourceType, ContainerType))
        If _the_central_board IsNot Nothing AndAlso _the_central_board._layout_manager._val IsNot Nothing Then
            _the_central_board._remove_as_layout_manager(_the_central_board._layout_manager._val, True)
        End If
        ' Also true when no central board was found, in which case Nothing is passed on.
        If Not _the_central_board Is Me Then
            _make_central_switchboard(_the_central_board)
        End If

        _make_layout_manager(_supplies(_supply_index),
                             _supplies_indices(_supply_index),
                        _supply_index)
        _repair_pages(Nothing)
    End Sub

    ''' <summary>
    ''' Runs when a switch is closed on a coupled board. This board takes the layout only if its
    ''' active supply is eligible and closed, and the central board does not already have a fitting
    ''' manager. A manager fits when this board is central and already uses the active index, or
    ''' when the central manager feeds the arrangement and is still eligible. Returns True only when
    ''' the layout moved.
    ''' </summary>
    Public Function _take_arrangement_layout_on_close() As Boolean Implements Primitives.SwitchBoardOM._take_arrangement_layout_on_close
        If Not IsCoupled Then Return False

        Dim _active_index As Integer = _active_supply_index._val
        If Not _eligible_to_lay_out_arrangement(_active_index) OrElse Internal._find_switch_opened(_active_index) Then
            Return False
        End If

        Dim _the_central_board As SourceToSupply(Of SourceType, ContainerType) = TryCast(_obtain_central_switchboard(), SourceToSupply(Of SourceType, ContainerType))

        If _the_central_board Is Nothing Then Return False

        If _the_central_board._layout_manager._val IsNot Nothing Then
            If Me Is _the_central_board AndAlso Me._layout_manager_supply_index._val = _active_index Then
                Return False
            ElseIf _the_central_board._layout_manager_feeds_arrangement() AndAlso
                        _the_central_board._eligible_to_lay_out_arrangement(_the_central_board._layout_manager_supply_index._val) Then

                Return False
            End If
        End If

        _take_arrangement_layout(_active_index)
        Return True
    End Function

    ''' <summary>
    ''' Makes sure the coupled group is laid out from a supply that actually feeds it. It returns
    ''' False when the central board's manager is eligible and already feeding. It next tries the
    ''' central board's own active supply. Failing that, it searches the other coupled boards.
    ''' </summary>
    Public Function _lay_out_arrangement_from_feeding_supply() As Boolean Implements Primitives.SwitchBoardOM._lay_out_arrangement_from_feeding_supply

        If Not IsCoupled Then Return False

        Dim _the_central_board As SourceToSupply(Of SourceType, ContainerType) =
          TryCast(_obtain_central_switchboard(), SourceToSupply(Of SourceType, ContainerType))

        If _the_central_board Is Nothing Then
            Return False
        End If


        Dim _has_layout_manager As Boolean = _the_central_board._layout_manager._val IsNot Nothing AndAlso
                                             _the_central_board._eligible_to_lay_out_arrangement(_the_central_board._layout_manager_supply_index._val)

        If _has_layout_manager AndAlso
                _the_central_board._layout_manager_feeds_arrangement() Then
            'No need for layout arrangement changes, already laid out by active switchboard, if any
            Return False
        End If


        ' This local shadows the field of the same name and is passed by reference below, so it
        ' ends up holding the index that the search chooses.
        Dim _active_supply_index As Integer = _the_central_board._active_supply_index._val
        If _the_central_board._eligible_to_lay_out_arrangement(_active_supply_index) AndAlso Not _the_central_board.Internal._find_switch_opened(_active_supply_index) Then
            _the_central_board._take_arrangement_layout(_active_supply_index)
            Return True
        End If

        ' When the central board already has an eligible but non-feeding manager, only a feeding
        ' replacement is accepted. A merely eligible one would not improve on it.
        Dim _src_sb As SourceToSupply(Of SourceType, ContainerType) = _the_central_board._section_to_lay_out_arrangement(_active_supply_index, _has_layout_manager)
        If _src_sb Is Nothing Then
            Return False
        End If

        _src_sb._take_arrangement_layout(_active_supply_index)
        Return True
    End Function

    <Conditional("DEBUG")>
    Private Sub _trace_arrangement_layout_taken(_former As SourceToSupply(Of SourceType, ContainerType), _supply_index As Integer)
    End Sub


#Region "Value Recreation"

    ''' <summary>
    ''' Rebuilds side-Two connections for every supply that is present and not a single source, then
    ''' runs the base relabelling. An inverter board is always reset as three-phase without neutral.
    ''' Every other circuit uses its own phase.
    ''' </summary>
    Public Overrides Sub _recreate_db_labels()
        _check_undo()
        For i As Integer = 0 To _supplies.Length - 1
            Dim _circ As Primitives.CircuitOM = _supplies(i)
            ' `And` evaluates both sides, but `TryCast` of Nothing is Nothing, so an empty slot is
            ' still skipped.
            If _circ IsNot Nothing And TryCast(_circ, Primitives.SingleSourceOM) Is Nothing Then
                If _circ.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(_circ.TreeNode, ElectricalOMCommon.db).IsInverter Then
                    _reset_connections_from_phase(i, ElectricalOMCommon.Elements.Phase.Three_P_WithoutNeutral_OneByThreeQuarters, VDFTypes.FeederSide.Two)
                Else
                    _reset_connections_from_phase(i, _circ.Phase, VDFTypes.FeederSide.Two)
                End If
            End If
        Next
        MyBase._recreate_db_labels()
    End Sub

#End Region

    Private Sub _layout_manager_padding_adjustment_internal()
        Dim _lm As Primitives.LayoutOM = _layout_manager._val
        If _lm IsNot Nothing Then
            _lm._padding_adjustment_handler()
        End If
    End Sub

    Protected Sub _enforce_supply_requirement()
        _check_undo()
    End Sub


    ''' <summary>
    ''' The circuit, its directory entry, side and internal index are read before anything is
    ''' shifted. After the shift, position `u` belongs to another supply. The layout-manager repair
    ''' runs only after `_supplies` has dropped the circuit, so the search cannot pick it again.
    ''' </summary>
    Protected Overridable Sub _remove_supply(u As UInt32) Implements Primitives.SwitchBoardOM._remove_supply
        If _begun_dispose Then Exit Sub
        _check_undo()
        _enforce_supply_requirement()
        Dim _ciruit As Primitives.CircuitOM = _supplies(u),
            _layout_manager As Primitives.LayoutOM = _ciruit,
            _directory As Object = _supplies_indices(u),
            _supp_side As VDFTypes.FeederSide = _layout_manager._side(_directory),
            _index As UInt32 = _layout_manager._internal_index(_directory)


        ' When exactly one supply will remain and an active supply is set, the switch at the
        ' active index is removed.
        If _supplies.Count - 1 = 1 And _active_supply_index._val <> -1 Then
            'we will open the remaining switch
            Internal._find_and_remove_switch(_active_supply_index._val)
        End If
        _make_supply_nodes_unoccupied(u)
        _remove_conductor_padding(_ciruit, _supplies_indices(u))
        _delete_conductor_from_supply(u)
        _remove_to_supply_sbs(_ciruit, _directory)
        ' Indices, the supply and switchboard lists, devices, conductors and references are all
        ' shifted down together, keeping every per-index structure aligned.
        _shift_down_indices(u)
        _supplies.RemoveAt(u)
        _switchboards.RemoveAt(u)
        _supplies._shift_down(u, False)
        _switchboards._shift_down(u, False)
        _shift_down_supplies_indices(u)

        _shift_devices(u, VDFTypes.FeederSide.Two)
        _shift_conductors(u)
        _remove_references(u)
        _shift_down_references(u)
        _repair_layout_manager(_ciruit)
        _handle_resizing_for_removal()
        _resize_by_phase(_switchboards, Phase)
        _remove_supply_to_group(_ciruit)

        ' A single source is either force-removed as a switchboard, when multi-tree sources are
        ' allowed and removal is not forced, or removed from the root without layout. With
        ' multi-tree sources and forced removal, it is also dropped from the atoms, and its tree
        ' node is removed when attached to a tree view.
        If TypeOf _ciruit Is Primitives.SingleSourceOM Then
            Dim _root As RootContainer = _obtain_root_container()
            If _root.TreeView.AllowMultiTreeSources AndAlso Not _root._force_remove_supply_source Then
                DirectCast(_ciruit, Primitives.SingleSourceOM)._force_remove_as_switchboard()
            Else
                _root._RemoveNoLayout(_ciruit, True)
                'Remove _ciruit from atoms in this case.
                If _root.TreeView.AllowMultiTreeSources AndAlso _root._force_remove_supply_source Then
                    _root.Atoms.Remove(_ciruit)
                    'Make sure that the tree node is removed only when attached to the treeview
                    If _ciruit.TreeNode IsNot Nothing AndAlso _ciruit.TreeNode.TreeView IsNot Nothing Then _ciruit.TreeNode.RemoveWithCircuit()
                End If
            End If
        ElseIf Not _layout_manager.BegunDispose Then
            ' A plain circuit's devices are cleared from the old manager at the captured index,
            ' phase and side. A compacted layout is then regrown. Any exception here is swallowed,
            ' so removal still finishes.
            If Not TypeOf _ciruit Is Primitives.SwitchBoardOM Then
                Try
                    Dim exp_layout As Primitives.LayoutOM = _layout_manager
                    DirectCast(exp_layout, Primitives.ExposedLayoutOM).RemoveAllDevices(_index, Phase, _supp_side)
                    If exp_layout.CompactedMode Then exp_layout.Regrow()
                Catch ex As Exception
                End Try
            Else
                _handle_supply_switchboard(_ciruit, _directory)
            End If

        End If

        ' Runs against whatever manager the repair left in place.
        _layout_manager_padding_adjustment_internal()
    End Sub

    Private Sub SwitchBoardOM_remove_supply(u As UInt32)
        _remove_supply(u)
    End Sub

    ''' <summary>
    ''' Re-places all supplies with both flags set, then redraws the conductors.
    ''' </summary>
    Public Sub _refresh_supplies() Implements Primitives.SwitchBoardOM._refresh_supplies
        _check_undo()
        _replace_supplies(True, True)
        RaiseDrawConductor()
    End Sub


    <Conditional("DEBUG")>
    Private Sub _trace_supply_move(_way As String, _index As Integer)
        Try
            Dim _new_supplies As New List(Of String)

            For i As Integer = 0 To _supplies.Length - 1
                If _supplies(i) IsNot Nothing Then
                    _new_supplies.Add(i.ToString())
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' `_index` arrives counted after the atoms, so `Atoms.Length` is subtracted to get a supply
    ''' position. With 3 atoms, 5 becomes supply 2. Moving up passes the negated reversed-layout
    ''' flag and moving down passes it as is. The same reordering code therefore serves both
    ''' directions whichever way the layout is drawn.
    ''' </summary>
    Public Sub _move_supply_up(_index As Integer) Implements Primitives.SwitchBoardOM._move_supply_up
        _check_undo()
        _index -= Atoms.Length
        Dim _atleast_down_top As Object = Internal._determine_if_reversed_layout()
        Dim _inf As SourceToSupply(Of SourceType, ContainerType).SuppliesOrderingInformation = New SourceToSupply(Of SourceType, ContainerType).SuppliesOrderingInformation(Me, _index, Not _atleast_down_top)
        _perform_supplies_reordering_internal(_inf._from_order, _inf._to_order)
        _replace_supplies(True, False)
        RaiseDrawConductor()
    End Sub
    ''' <summary>
    ''' Mirrors `_move_supply_up` with the direction flag not negated. Both re-place supplies with
    ''' the second flag False, unlike `_refresh_supplies`.
    ''' </summary>
    Public Sub _move_supply_down(_index As Integer) Implements Primitives.SwitchBoardOM._move_supply_down
        _check_undo()
        _index -= Atoms.Length
        Dim _atleast_down_top As Object = Internal._determine_if_reversed_layout()
        Dim _inf As SourceToSupply(Of SourceType, ContainerType).SuppliesOrderingInformation = New SourceToSupply(Of SourceType, ContainerType).SuppliesOrderingInformation(Me, _index, _atleast_down_top)
        _perform_supplies_reordering_internal(_inf._from_order, _inf._to_order)
        _replace_supplies(True, False)
        RaiseDrawConductor()
    End Sub

End Class
End Namespace
