Option Strict Off
Option Explicit On

Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Partial Public Class RootContainer

#Region "Tie sync"

    'bring the switchboard supply models in line with a tie: a lighting column drops the
    'switches of all its slots, a hidden tie drops the switch of its slot, any other tie
    'gets an open or closed switch on its slot and is forced into the tie's state
    Public Sub _sync_tie(_tie As TieConnection)
        For Each _sw In {_tie.EndA, _tie.EndB}
            Dim _slot As Integer = TieConnection.SlotOf(_sw)
            Dim _ps As MultiPowerSource = TryCast(_sw.ActiveSwitchboard.Internal, MultiPowerSource)
            ' An end with no slot, or whose board isn't a MultiPowerSource, keeps its supply model
            ' as it is but is still redrawn below.
            If _slot >= 0 AndAlso _ps IsNot Nothing Then
                If _is_lighting_column(_sw) Then
                    ' Every occupied slot of the column loses its switch, not only the tie's slot.
                    For _i As Integer = 0 To _sw.ActiveSwitchboard.Switchboards.Length - 1
                        If _sw.ActiveSwitchboard.Switchboards(CUInt(_i)) IsNot Nothing Then
                            _ps._find_and_remove_switch(CUInt(_i), Nothing)
                        End If
                    Next
                ElseIf _tie.SwitchesHidden Then
                    _ps._find_and_remove_switch(CUInt(_slot), Nothing)
                Else
                    ' A switch is only created when the slot has none. The forcing below sets the
                    ' state either way, so an existing switch in the wrong state is corrected too.
                    If Not _ps._find_switch_any(CUInt(_slot)) Then _ps._replace_existing_switch(CUInt(_slot), If(Not _tie.IsClosed(_sw), CType(New OpenSwitch(_ps.PenColor), Switch), New ClosedSwitch(_ps.PenColor)))
                    If _tie.IsClosed(_sw) Then
                        _ps._force_make_closed(CUInt(_slot))
                    Else
                        _ps._force_make_open(CUInt(_slot))
                    End If
                End If
            End If
        Next
        _refresh_tie_cable(_tie)

        ' _sw is Object, so these calls bind late under Option Strict Off. Each step runs on both
        ' ends before the next step starts on either: devices and labels, then Regrow, then
        ' conductors.
        For Each _sw As Object In {_tie.EndA, _tie.EndB}
            _sw._tie_redraw_devices()
            _sw.ActiveSwitchboard._recreate_db_labels()
        Next
        For Each _sw As SwitchBoardOM In {_tie.EndA, _tie.EndB}
            _sw.ActiveSwitchboard.Regrow()
        Next
        For Each _sw As SwitchBoardOM In {_tie.EndA, _tie.EndB}
            _sw.ActiveSwitchboard.RaiseDrawConductor()
        Next

        ' Redraws every tie line touching either board, not only this tie's.
        _redraw_tie_lines_at(_tie.EndA.ActiveSwitchboard, _tie.EndB.ActiveSwitchboard)
    End Sub

    'settle the tie sections of the given boards: pasted sections are placed first, then
    'each affected section is kept beside its layout manager (twice, so moves settle),
    'the affected ties re-sync and the rows under the listed sections are cleared
    Public Sub _settle_ties_of(_boards As IEnumerable(Of SwitchBoardOM))
        Dim _touched = _boards.Where(Function(_b) _b IsNot Nothing).ToList()
        ' With no boards or no ties nothing is moved or synced, and the pasted places stay noted.
        If _touched.Count = 0 OrElse _ties.Count = 0 Then Exit Sub

        ' Pasted sections go first so the keep-beside passes start from their placed positions.
        _place_pasted_sections(_touched)

        ' One pass can move a section whose layout manager is itself a section. The second pass
        ' lets such moves settle.
        For _ITER = 1 To 2
            For Each _sw In _tie_sections().Keys.Where(Function(_t) _touched.Contains(_t.ActiveSwitchboard)).ToList()
                _keep_beside(_sw, CType(_sw.LayoutManager, SwitchBoardOM).ActiveSwitchboard, True, False)
            Next
        Next
        ' Only valid ties touching a touched board are handled, and supplies are reordered on both
        ' of their boards before the sync.
        For Each _tie In _ties.Where(Function(_t) _t.IsValid() AndAlso (_touched.Contains(_t.EndA.ActiveSwitchboard) OrElse _touched.Contains(_t.EndB.ActiveSwitchboard))).ToList()
            _tie.EndA.ActiveSwitchboard._perform_supplies_reordering()
            _tie.EndB.ActiveSwitchboard._perform_supplies_reordering()
            _sync_tie(_tie)
        Next
        ' Only sections that are themselves touched boards get their rows cleared.
        _clear_rows_under(_tie_sections().Keys.Where(Function(_t) _touched.Contains(_t)).ToList())
    End Sub

    'redraw every tie's pipes (only visible ones draw anything)
    Public Sub _redraw_all_tie_lines()
        For Each _tie In _ties.Where(Function(_x) _x.IsValid()).ToList()
            _draw_tie_line_now(_tie)
        Next
    End Sub

    Public Sub _redraw_tie_lines_at(ParamArray _boards() As SwitchBoardOM)
        For Each _tie In _ties.Where(Function(_x) _boards.Contains(_x.EndA.ActiveSwitchboard) OrElse _boards.Contains(_x.EndB.ActiveSwitchboard)).ToList()
            _draw_tie_line_now(_tie)
        Next
    End Sub

    Private Shared Sub _draw_tie_line_now(_tie As TieConnection)
        ' A tie is not drawn while the board at either end is being disposed.
        If Not _tie.EndB.ActiveSwitchboard.BegunDispose AndAlso Not _tie.EndA.ActiveSwitchboard.BegunDispose Then
            Layouts.Algo.LayoutEngine(Of Layouts.Algo.Bottom, Layouts.Algo.Horizontal)._draw_tie_line(_tie)
        End If
    End Sub

    'after _board had its slots switched, the conducting ties that lost their fed end need
    'resolving: they are fed through from the other end, or opened. the choice comes from
    '_decided, or under _ask from a menu that lists opening the tie first
    Private Sub _resolve_ties_after_switching(_ties_feeding As List(Of TieConnection), _board As SwitchBoardOM, _ask As Boolean, Optional _decided As Dictionary(Of TieConnection, Boolean) = Nothing)
        For Each _tie In _ties_feeding
            'a ring can keep both ends live through the loop even with its switch open, it has
            'no fed end to lose and keeps feeding the open end
            If _tie.Conducts() AndAlso _tie.FedEnd() Is Nothing AndAlso Not _tie.Ring Then
                ' Undo state for the ties is taken before this tie changes.
                _check_undo_ties()
                ' The end on _board. When EndA isn't among its sections, EndB is taken.
                Dim _here As SwitchBoardOM = If(_board.Switchboards.Contains(_tie.EndA), _tie.EndA, _tie.EndB)
                Dim _other As SwitchBoardOM = _tie.OtherEnd(_here)
                If _tie.SwitchesHidden Then
                    'a hidden tie has no switch of its own to open, it is resolved separately
                    _resolve_hidden_tie(_tie, _here, _other, _ask)
                Else
                    ' Stays False when nothing decides it. Not asking, or a slot on the other end
                    ' that can't be activated, both open the tie.
                    Dim _feed As Boolean = False
                    If _decided IsNot Nothing AndAlso _decided.ContainsKey(_tie) Then
                        _feed = _decided(_tie)
                    ElseIf _ask AndAlso _other.ActiveSwitchboard._allowable_activation(CUInt(TieConnection.SlotOf(_other))) Then
                        Dim _pick = _pick_tie_choice({New TieChoice(Nothing, "Open the tie", Nothing, False, -1),
                            New TieChoice(_other, _feed_text(_board_text(_here), _other, Nothing), Nothing, False, -1)}, True)
                        ' Closing the menu without a pick counts as opening the tie.
                        _feed = _pick IsNot Nothing AndAlso _pick.Fed IsNot Nothing
                    End If
                    ' The feed-through is only tried when feeding was chosen. If it fails, the tie
                    ' is opened just as if opening had been chosen.
                    If Not _feed OrElse Not _feed_through_tie(_tie, _other, Nothing) Then
                        ' Both ends are opened, not only the side that lost its feed.
                        _tie.ClosedA = False
                        _tie.ClosedB = False
                    End If
                    _sync_tie(_tie)
                End If
            End If
        Next
    End Sub

    'before a switchboard head slot opens, ask about the conducting, non-ring, non-hidden ties
    'whose fed end is on the head. a tie isn't fed through when the slot has no supply, or the
    'supply is the other end or lies below it. returns nothing when the menu is cancelled
    Private Function _ask_ties_before_switching(_ties_feeding As List(Of TieConnection), _board As SwitchBoardOM, _slot As Integer) As Dictionary(Of TieConnection, Boolean)
        Dim _decided As New Dictionary(Of TieConnection, Boolean)
        Dim _head As SwitchBoardOM = _board.ActiveSwitchboard
        ' A slot outside the head's supplies counts as no supply, so every asked tie is decided
        ' open without a menu.
        Dim _own As CircuitOM = If(_slot >= 0 AndAlso _slot < _head.Supplies.Length, _head.Supplies(CUInt(_slot)), Nothing)
        For Each _tie In _ties_feeding
            'hidden ties aren't asked yet, they're handled after the switching with a menu
            If _tie.Conducts() AndAlso Not _tie.Ring AndAlso Not _tie.SwitchesHidden Then
                Dim _here As SwitchBoardOM = If(_head.Switchboards.Contains(_tie.EndA), _tie.EndA, _tie.EndB)
                If _tie.FedEnd() Is _here Then
                    Dim _other As SwitchBoardOM = _tie.OtherEnd(_here)
                    Dim _board_b As CircuitOM = _other.ActiveSwitchboard
                    If _own Is Nothing OrElse _own Is _board_b OrElse _is_below_in_tree(_own, _board_b) Then
                        _decided(_tie) = False
                    Else
                        Dim _pick = _pick_tie_choice({New TieChoice(Nothing, "Open the tie", Nothing, False, -1),
                            New TieChoice(_other, _feed_text(_board_text(_here), _other, Nothing), Nothing, False, -1)}, True)
                        ' A cancelled menu aborts the whole switch, and the decisions already made
                        ' for earlier ties are dropped with it.
                        If _pick Is Nothing Then Return Nothing
                        _decided(_tie) = _pick.Fed IsNot Nothing
                    End If
                End If
            End If
        Next
        Return _decided
    End Function

    'a hidden tie that lost its fed end: re-feed it from the other end or through a ring.
    'when nothing applies, _here stays fed through the tie and the user is told so
    Private Sub _resolve_hidden_tie(_tie As TieConnection, _here As SwitchBoardOM, _other As SwitchBoardOM, _ask As Boolean)
        Dim _choices As New List(Of TieChoice)
        If _other.ActiveSwitchboard._allowable_activation(CUInt(TieConnection.SlotOf(_other))) Then _choices.Add(New TieChoice(_other, _feed_text(_board_text(_here), _other, Nothing), Nothing, False, -1))
        Dim _ring = _ring_choice(_tie, -1)
        If _ring IsNot Nothing Then _choices.Add(_ring)

        Dim _choice As TieChoice = Nothing
        ' A single choice is taken without a menu. With several choices and no asking, the first
        ' wins, which is feeding from the other end whenever that is allowed.
        If _choices.Count = 1 OrElse (_choices.Count > 1 AndAlso Not _ask) Then
            _choice = _choices(0)
        ElseIf _choices.Count > 1 Then
            _choice = _pick_tie_choice(_choices.ToArray(), True)
        End If
        ' When there is no choice, or the choice can't be applied, _here keeps feeding the tie and
        ' the user gets a warning.
        If _choice Is Nothing OrElse Not _apply_tie_choice(_tie, _choice) Then
            _feed_through_tie(_tie, _here, Nothing)
            MessageBox.Show(_hidden_tie_text(_tie) & vbCrLf & _board_text(_here) & " stays fed through it.",
                "Tie", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
        _sync_tie(_tie)
    End Sub

    'the ties whose fed end is _board
    Private Function _ties_feeding(_board As SwitchBoardOM) As List(Of TieConnection)
        Dim _list_return As New List(Of TieConnection)
        For Each _tie In _ties
            Dim _fed = _tie.FedEnd()
            ' Ties with no fed end are never listed.
            If _fed IsNot Nothing AndAlso _board.Switchboards.Contains(_fed) Then _list_return.Add(_tie)
        Next
        Return _list_return
    End Function

    'install one new tie end on _board, fed from _supply. _install_power_supply can put the
    'new section before the old supply model, so find it by what ISN'T already in _board
    Private Function _install_tie_end(_board As SwitchBoardOM, _supply As SwitchBoardOM) As SwitchBoardOM
        Dim _before As New List(Of SwitchBoardOM)
        For Each _s As SwitchBoardOM In _board.Switchboards
            If _s IsNot Nothing Then _before.Add(_s)
        Next
        _install_power_supply_to_switchboard(_board, Nothing, True, _supply, -1, False)
        ' Returns the first non-empty section that wasn't there before the install, or Nothing
        ' when the install added none.
        For Each _s As SwitchBoardOM In _board.ActiveSwitchboard.Switchboards
            If _s IsNot Nothing AndAlso Not _before.Contains(_s) Then Return _s
        Next
        Return Nothing
    End Function

    'rebuild a copied tie between a and b from its record. endHere is the end on a,
    'endThere the end on b. a slot that already holds a tie isn't reused, a new tie end
    'is installed instead
    Public Function _tie_copied(a As SwitchBoardOM, b As SwitchBoardOM, record As DistributionBoard.CopiedTie) As TieConnection
        a = a.ActiveSwitchboard
        b = b.ActiveSwitchboard
        ' The end on a is a's slot fed from b, found with the record's WayThere. The end on b
        ' mirrors it with WayHere.
        Dim _endHere As SwitchBoardOM = _slot_fed_from(a, b, record.WayThere)
        Dim _endThere As SwitchBoardOM = _slot_fed_from(b, a, record.WayHere)
        'a slot stands for at most one tie, _install_tie_end puts a supply model there instead
        If _endHere IsNot Nothing AndAlso TieOfSlot(_endHere) IsNot Nothing Then _endHere = Nothing
        If _endThere IsNot Nothing AndAlso TieOfSlot(_endThere) IsNot Nothing Then _endThere = Nothing
        ' Each missing end gets a new tie end installed, the end on b first.
        If _endThere Is Nothing Then _endThere = _install_tie_end(b, a)
        If _endHere Is Nothing Then _endHere = _install_tie_end(a, b)
        'recycled selections carry models instead of circuits
        a = a.ActiveSwitchboard
        b = b.ActiveSwitchboard
        ' If either install found no new section, no tie is added and Nothing is returned.
        If _endHere Is Nothing OrElse _endThere Is Nothing Then Return Nothing

        _check_undo_ties()
        Dim _tie As New TieConnection(_endHere, _endThere) With {
            .ClosedA = record.ClosedHere,
            .ClosedB = record.ClosedThere,
            .CableHolder = If(record.CableHere, _endHere, _endThere),
            .Ring = record.Ring,
            .SwitchesHidden = record.SwitchesHidden
        }
        ' A value of 1 shows the cable at the end on a, any other non-zero value at the end on b,
        ' and 0 shows it nowhere.
        If record.CableShownHere <> 0 Then
            _tie.CableShownAt = If(record.CableShownHere = 1, _endHere, _endThere)
        Else
            _tie.CableShownAt = Nothing
        End If
        _ties.Add(_tie)

        'don't leave a supply cable where the tie goes
        a.DeleteConductor(CUInt(TieConnection.SlotOf(_endHere)))

        'carry the cable's layout across the mirror
        For Each _pair As KeyValuePair(Of SwitchBoardOM, DistributionBoard) In {New KeyValuePair(Of SwitchBoardOM, DistributionBoard)(_endHere, record.EndHere), New KeyValuePair(Of SwitchBoardOM, DistributionBoard)(_endThere, record.EndThere)}
            Dim _tree_node As DistributionBoard = TryCast(_pair.Key.TreeNode, DistributionBoard)
            If _tree_node IsNot Nothing AndAlso _pair.Value IsNot Nothing Then
                _tree_node._mirror_conductor(_pair.Value, False, True, True)
                _tree_node._mirror_devices(_pair.Value, True, True, True, True, True, True)
            End If
        Next

        'the end that was fed when copied gets its slot closed again; with no fed end
        'recorded, the tie's fed end is fed from another supply
        Dim _fed As SwitchBoardOM = If(record.FedHere, _endHere, If(record.FedThere, _endThere, Nothing))
        ' The recorded fed end isn't the fed end now, so its slot is closed again, but only when
        ' it can be activated.
        If _fed IsNot Nothing AndAlso _tie.FedEnd() IsNot _fed Then
            If _fed.ActiveSwitchboard._allowable_activation(CUInt(TieConnection.SlotOf(_fed))) Then _fed.ActiveSwitchboard.MakeClosed(CUInt(TieConnection.SlotOf(_fed)), False, False)
        ElseIf _fed Is Nothing AndAlso _tie.FedEnd() IsNot Nothing Then
            _feed_from_other_supply(_tie.FedEnd(), -1)
        End If

        ' Supplies are reordered on both boards before the sync, which finds slots through SlotOf.
        a.ActiveSwitchboard._perform_supplies_reordering()
        b.ActiveSwitchboard._perform_supplies_reordering()
        _sync_tie(_tie)

        'note where the pasted section sits on the page
        If record.Placed Then _pasted_section_places.Add(New PastedSectionPlace With {
            .Tie = _tie,
            .Offset = New gPoint(record.OffsetX, record.OffsetY, 0),
            .Upright = record.Upright
        })
        Return _tie
    End Function

    'forget where pasted tie sections were placed
    Public Sub _forget_pasted_section_places()
        _pasted_section_places.Clear()
    End Sub

    'offset between a tie's two ends, and whether its first end is upright
    Public Function _tie_offset(_tie As TieConnection, ByRef _upright As Boolean) As gPoint
        Dim _here As SwitchBoardOM = _tie.EndA.ActiveSwitchboard
        _upright = _is_upright(_here)
        ' Example: EndA's board at (10, 5) and EndB's at (30, 5) give (20, 0).
        Return (_tie.EndB.ActiveSwitchboard).Indexer(False) - _here.Indexer(False)
    End Function

    'the layer-1 switchboard whose section model holds _tie's end, _section_is_a is which end it holds
    Private Function _section_of_tie(_tie As TieConnection, _sections As Dictionary(Of SwitchBoardOM, gPoint), ByRef _section_is_a As Boolean) As SwitchBoardOM
        For Each _which In {False, True}
            Dim _end As SwitchBoardOM = If(_which, _tie.EndA, _tie.EndB)
            Dim _layer_1 As SwitchBoardOM = _end.ActiveSwitchboard
            Dim _other_layer_1 As SwitchBoardOM = If(_which, _tie.EndB, _tie.EndA).ActiveSwitchboard
            ' A board counts as the section only if it is listed, its layout manager's active
            ' board is the other end's board, and the slot at LayoutManagerSupplyIndex holds this
            ' very end. EndB is checked before EndA.
            If _sections.ContainsKey(_layer_1) AndAlso CType(_layer_1.LayoutManager, SwitchBoardOM).ActiveSwitchboard Is _other_layer_1 AndAlso _layer_1.Switchboards(CUInt(_layer_1.LayoutManagerSupplyIndex)) Is _end Then
                _section_is_a = _which
                Return _layer_1
            End If
        Next
        ' When nothing matches, _section_is_a is left unchanged.
        Return Nothing
    End Function

    'place the section of each pasted tie in _list, shallowest first: with the same
    'orientation as when copied, the section moves back to its copied offset from the
    'other end, otherwise it is placed beside the other end
    Private Sub _place_pasted_sections(_list As List(Of SwitchBoardOM))
        Dim _sections = _tie_sections()
        Dim _pasted As New List(Of KeyValuePair(Of PastedSectionPlace, Boolean))
        For Each _place In _pasted_section_places
            If _place.Tie.IsValid() Then
                Dim _section_is_a As Boolean
                Dim _section = _section_of_tie(_place.Tie, _sections, _section_is_a)
                If _section IsNot Nothing AndAlso _list.Contains(_section) Then _pasted.Add(New KeyValuePair(Of PastedSectionPlace, Boolean)(_place, _section_is_a))
            End If
        Next

        ' Shallowest first, so a deeper section is placed against a parent that has already been
        ' moved.
        For Each _pair In _pasted.OrderBy(Function(_x) _tree_depth((If(_x.Value, _x.Key.Tie.EndA, _x.Key.Tie.EndB)).ActiveSwitchboard))
            Dim _place = _pair.Key
            Dim _section_is_a = _pair.Value
            Dim _layer_1 As SwitchBoardOM = (If(_section_is_a, _place.Tie.EndA, _place.Tie.EndB)).ActiveSwitchboard
            Dim _other_layer_1 As SwitchBoardOM = (If(_section_is_a, _place.Tie.EndB, _place.Tie.EndA)).ActiveSwitchboard
            ' Upright is read from EndA's board now and compared with the value noted when copied.
            If _is_upright(_place.Tie.EndA.ActiveSwitchboard) = _place.Upright Then
                ' Offset counts from EndA to EndB, so a section on EndA goes to EndB's point minus
                ' the offset and a section on EndB to EndA's point plus it. Example: offset (20,
                ' 0), section on EndB, EndA at (100, 50): the target is (120, 50), and the move is
                ' the target less the section's current point.
                Dim _move As gPoint = (If(_section_is_a, _other_layer_1.Indexer(False) - _place.Offset, _other_layer_1.Indexer(False) + _place.Offset)) - _layer_1.Indexer(False)
                ' A move under 0.001 on both axes is skipped.
                If Math.Abs(_move.x) > 0.001 OrElse Math.Abs(_move.y) > 0.001 Then _move_board(_layer_1, _move)
            Else
                ' The orientation changed, so the side comes from the offset's sign: y below zero
                ' when upright, x above zero otherwise, flipped when the section is on EndA.
                Dim _adjust As Boolean = If(_place.Upright, _place.Offset.y < 0, _place.Offset.x > 0)
                _place_beside(_layer_1, _other_layer_1, If(_section_is_a, Not _adjust, _adjust))
            End If
        Next
    End Sub

#End Region

End Class
