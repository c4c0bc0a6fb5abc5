' Keeps section boards spaced from the boards beside them and runs the switching of tie
' connections between switchboards: closing, opening, hiding and dissolving ties, and finding
' another supply before one is removed. _switch_tie_end and _hide_tie_switches build lists of
' TieChoice from _closing_feed_choices, _opening_choices and _ring_choice. When there is more than
' one choice, or a ring choice, the user picks one through _pick_tie_choice; the choice is then
' applied inside a _begin_switching/_end_switching pair, an undo step and suspended redraw. If
' applying fails, the previous ClosedA/ClosedB are restored before _sync_tie. Shared state is the
' _ties list and the _beside_records dictionary, and the switching paths call _check_undo_ties
' before changing tie state.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional

Partial Public Class RootContainer : Implements System.Runtime.Serialization.ISerializable, IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Pushes _section away from _board when they have grown into each other since the last record.
    ''' A first sighting, or a change of board, axis or side, only records. Otherwise the push is at
    ''' most what the facing edges grew, and only enough to restore a 6 unit gap. _record_beside
    ''' runs at the end in every case, so the next call measures growth from this state.
    ''' </summary>
    Private Sub _follow_beside(_section As SwitchBoardOM, _board As SwitchBoardOM, _outline As Outline, _other As Outline, _upright As Boolean, _after As Boolean)
        ' The dictionary is created lazily, on the first call.
        If _beside_records Is Nothing Then _beside_records = New Dictionary(Of SwitchBoardOM, BesideRecord)()
        Dim __record As BesideRecord = Nothing
        Dim _sense As Integer
        ' _sense comes back ByRef from _facing_edge and turns edge differences into a separation
        ' that grows as the section moves clear of the board on the chosen side.
        Dim _board_facing As Double = _facing_edge(_other, _upright, _after, True, _sense)
        Dim _section_facing As Double = _facing_edge(_outline, _upright, _after, False, _sense)
        Dim _separation As Double = _sense * (_section_facing - _board_facing)
        ' Upright boards stack along Y, so they face each other only if their X ranges overlap;
        ' boards that don't overlap across the axis are never pushed.
        Dim _disjoint As Boolean = If(_upright, _outline.MaxX < _other.MinX OrElse _outline.MinX > _other.MaxX, _outline.MaxY < _other.MinY OrElse _outline.MinY > _other.MaxY)
        Dim _adjustment As Double = 0.0
        Dim _cause As String = ""
        ' A missing record, or one made for another board, axis or side, gives no push, because
        ' there is no earlier edge to measure growth against.
        If Not _beside_records.TryGetValue(_section, __record) OrElse __record.Board IsNot _board OrElse __record.Upright <> _upright OrElse __record.After <> _after Then
            _cause = "seen for the first time, " & Math.Round(_separation, 3) & " apart"
        ElseIf Not _disjoint Then
            ' The section's own location along the axis is subtracted from its edge, because
            ' SectionEdge is kept relative to it; the section moving therefore doesn't count as
            ' growth.
            Dim _location As gPoint = _section(False)
            Dim _record_b As Double = If(_upright, _location.y, _location.x)
            ' Only growth toward the other board counts; shrinking is clamped to 0. Example with
            ' _sense 1: board edge now 110, recorded 104, gives 6, plus nothing if the section's
            ' relative edge is unchanged.
            Dim _grow As Double = Math.Max(0.0, _sense * (_board_facing - __record.BoardEdge)) + Math.Max(0.0, -_sense * (_section_facing - _record_b - __record.SectionEdge))
            ' Example: separation 4 and grow 6 gives min(2, 6) = 2, enough to restore the 6 gap. A
            ' separation already at 6 or more gives 0.
            _adjustment = Math.Min(Math.Max(0.0, 6.0 - _separation), _grow)
            _cause = "boards " & Math.Round(_separation, 3) & " apart, grown " & Math.Round(_grow, 3) & " (edge " & Math.Round(_board_facing, 3) & " was " & Math.Round(__record.BoardEdge, 3) & ")"
            ' The predicate tells which parts were not known when the record was made.
            Dim _not_known As Func(Of CircuitOM, Boolean) = Function(_ac) Not __record.Parts.Contains(_ac)
            Dim _parts_board As List(Of CircuitOM) = _arrangement_parts(_board)
            Dim _parts_section As List(Of CircuitOM) = _arrangement_parts(_section)
            Dim _outline_section As Outline = _outline_of_parts(_section, _parts_section, Nothing)
            Dim _outline_board As Outline = _outline_of_parts(_board, _parts_board, Nothing)
            ' The slices hold only parts missing from the record's Parts, so the hanging
            ' growth below measures new parts only.
            Dim _outline_section_slice As Outline = _outline_of_parts(_section, _parts_section, _not_known)
            Dim _outline_board_slice As Outline = _outline_of_parts(_board, _parts_board, _not_known)
            ' Any missing outline skips the hanging-part check and keeps the board-edge
            ' adjustment.
            If _outline_section IsNot Nothing AndAlso _outline_board IsNot Nothing AndAlso _outline_section_slice IsNot Nothing AndAlso _outline_board_slice IsNot Nothing Then
                Dim _hanging As Double = _parts_gap(_section, _parts_section, _board, _parts_board, _upright, _after)
                ' Hanging parts get a smaller clearance of 3 units than the boards' 6.
                If _hanging < 3.0 Then
                    Dim _hanging_grow As Double = Math.Max(0.0, _sense * (_facing_edge(_outline_board_slice, _upright, _after, True, _sense) - __record.HangingEdge)) + Math.Max(0.0, -_sense * (_facing_edge(_outline_section_slice, _upright, _after, False, _sense) - _record_b - __record.SectionHangingEdge))
                    ' The larger of the two pushes wins, so satisfying one gap never undoes the
                    ' other.
                    _adjustment = Math.Max(_adjustment, Math.Min(Math.Max(0.0, 3.0 - _hanging), _hanging_grow))
                    _cause &= "; hanging " & Math.Round(_hanging, 3) & " apart, grown " & Math.Round(_hanging_grow, 3) & " (board's " & Math.Round(_facing_edge(_outline_board_slice, _upright, _after, True, _sense), 3) & " was " & Math.Round(__record.HangingEdge, 3) & ", section's " & Math.Round(_facing_edge(_outline_section_slice, _upright, _after, False, _sense) - _record_b, 3) & " was " & Math.Round(__record.SectionHangingEdge, 3) & ")"
                    ' Parts that newly overlap, after the recorded gap was not overlapping, are
                    ' pushed fully clear regardless of growth. Example: hanging -2 gives an
                    ' adjustment of at least 5.
                    If _hanging < -0.001 AndAlso __record.HangingGap >= -0.001 Then
                        _adjustment = Math.Max(_adjustment, 3.0 - _hanging)
                        _cause &= "; overlapping, cleared"
                    End If
                End If
            End If
        End If
        ' Sub-0.001 adjustments are ignored, which avoids moving boards and redrawing for rounding
        ' noise.
        If _adjustment > 0.001 Then
            ' The move runs along Y for upright layouts and along X otherwise, in the _sense
            ' direction.
            Dim __move As gPoint = If(_upright, New gPoint(0.0, _sense * _adjustment, 0.0), New gPoint(_sense * _adjustment, 0.0, 0.0))
            _move_board(_section, __move)
            _redraw_tie_lines_at(New SwitchBoardOM() {_section})
        End If

        _record_beside(_section, _board)
    End Sub

    ''' <summary>
    ''' Moves _board so that its outline sits 6 units from _next_to, after or before it. It is
    ''' aligned with _next_to's location on the other axis. It does nothing if either outline is
    ''' missing.
    ''' </summary>
    Private Sub _place_beside(_board As SwitchBoardOM, _next_to As SwitchBoardOM, _after As Boolean)
        Dim _outline_board As Outline = _outline_of(_board)
        Dim _outline_next_to As Outline = _outline_of(_next_to)
        If _outline_board Is Nothing OrElse _outline_next_to Is Nothing Then Exit Sub
        Dim _ot As Type = _next_to.LayoutOrientation
        ' Right and Left orientations stack boards along Y; all others place them along X.
        Dim _is_upright As Boolean = CType(_ot Is GetType(Layouts.Algo.Right) OrElse _ot Is GetType(Layouts.Algo.Left), Boolean)
        Dim _location_board As gPoint = _board(False)
        Dim _location_next_to As gPoint = _next_to(False)
        ' Example along X with _after: next_to MaxX 100 and board MinX 40 give dx = 100 + 6 - 40 =
        ' 66.
        Dim _sb_vector As gPoint = If(_is_upright, New gPoint(_location_next_to.x - _location_board.x, If(_after, _outline_next_to.MinY - 6.0 - _outline_board.MaxY, _outline_next_to.MaxY + 6.0 - _outline_board.MinY), 0.0), New gPoint(If(_after, _outline_next_to.MaxX + 6.0 - _outline_board.MinX, _outline_next_to.MinX - 6.0 - _outline_board.MaxX), _location_next_to.y - _location_board.y, 0.0))
        _move_board(_board, _sb_vector)
    End Sub

    ''' <summary>
    ''' Refreshes the incomer conductors on the active switchboard of both tie ends.
    ''' </summary>
    Public Sub _refresh_tie_cable(_tie As TieConnection)
        For Each _board As SwitchBoardOM In New SwitchBoardOM() {_tie.EndA, _tie.EndB}
            ' The call is late-bound through Object.
            CType(_board.ActiveSwitchboard, Object)._incomer_conductor_handler()
        Next _board
    End Sub

    ''' <summary>
    ''' Removes the tie and puts each surviving end's former tie slot into a settled switch state,
    ''' then redraws its conductors.
    ''' </summary>
    Public Sub _dissolve_tie(_tie As TieConnection)
        ' Undo state for ties is captured before the list changes.
        _check_undo_ties()
        _ties.Remove(_tie)
        For Each _b As SwitchBoardOM In New SwitchBoardOM() {_tie.EndA, _tie.EndB}
            ' Ends that are gone, disposed or have no tie slot are skipped, since SlotOf would
            ' give no usable index.
            If _b Is Nothing OrElse _b.Disposed OrElse TieConnection.SlotOf(_b) < 0 Then Continue For
            Dim _s As MultiPowerSource = TryCast(_b.ActiveSwitchboard.Internal, MultiPowerSource)
            If _s IsNot Nothing Then
                ' The slot is force-closed on a board that is its own active switchboard and
                ' force-opened on any other.
                If _b.ActiveSwitchboard Is _b Then
                    _s._force_make_closed(CType(TieConnection.SlotOf(_b), UInteger))
                Else
                    _s._force_make_open(CType(TieConnection.SlotOf(_b), UInteger))
                End If
            End If
            CType(_b.ActiveSwitchboard, Object)._incomer_conductor_handler()
            ' Regrow comes after the conductor handler, so the rebuilt board sees the updated
            ' incomer.
            _b.ActiveSwitchboard.Regrow()
            _b.ActiveSwitchboard.RaiseDrawConductor()
        Next _b
    End Sub

    ''' <summary>
    ''' Grip indices after the board's ways are tie slots. Example: number_ways 12 and grip 13 give
    ''' slot 1.
    ''' </summary>
    Private Function _tie_device_owner(_board As SwitchBoardOM, _grip_index As Integer) As TreeNode
        If _board Is Nothing Then Return Nothing
        Return TieDeviceOwnerOfSlot(_board, _grip_index - CInt(_board.Internal.number_ways))
    End Function

    Public Function TieDeviceOwnerOfSlot(_board As SwitchBoardOM, _slot As Integer) As TreeNode
        ' Slots outside the Switchboards array give Nothing.
        If _board Is Nothing OrElse _slot < 0 OrElse _slot >= _board.Switchboards.Length Then Return Nothing
        Dim _fed_slot As SwitchBoardOM = TryCast(_board.Switchboards(CType(_slot, UInteger)), SwitchBoardOM)
        Dim _tie As TieConnection = TieOfSlot(_fed_slot)
        ' Only a conducting tie has a device owner.
        If _tie Is Nothing OrElse Not _tie.Conducts() Then Return Nothing
        Dim _fed_end As SwitchBoardOM = _tie.FedEnd()
        ' When the slot's own board is the fed end, the tie feeds this board rather than through
        ' it, so there is no other owner.
        If _fed_end Is Nothing OrElse _fed_end Is _fed_slot Then Return Nothing
        Dim _owner As TreeNode = _fed_end.ActiveSwitchboard.TreeNode
        ' The node is returned only while it is attached to a TreeView.
        Return If(_owner IsNot Nothing AndAlso CType(_owner, System.Windows.Forms.TreeNode).TreeView IsNot Nothing, _owner, Nothing)
    End Function

    ''' <summary>
    ''' Maps a grip to its tie slot, as _tie_device_owner does. It returns the tie and, through
    ''' _end, the slot's board.
    ''' </summary>
    Public Function TieOfSwitch(ByVal g As Object, ByVal grip_index As Integer, Optional ByRef _end As SwitchBoardOM = Nothing) As TieConnection
        ' _end is cleared first, so every early exit leaves it Nothing.
        _end = Nothing
        Dim _board As SwitchBoardOM = TryCast(g, SwitchBoardOM)
        If _board Is Nothing Then Return Nothing
        Dim _slot As Integer = grip_index - CInt(_board.Internal.number_ways)
        If _slot < 0 OrElse _slot >= _board.Switchboards.Length Then Return Nothing
        _end = TryCast(_board.Switchboards(CType(_slot, UInteger)), SwitchBoardOM)
        Return TieOfSlot(_end)
    End Function

    Private Shared Function _board_text(_end As SwitchBoardOM) As String
        Dim _ac As element = TryCast(_end.ActiveSwitchboard.TreeNode, element)
        Return If(_ac IsNot Nothing, _ac.Description, "?")
    End Function

    ''' <summary>
    ''' Closes or opens a tie after the user has picked how the supplies rearrange; _confirm asks
    ''' only when a single plain choice would otherwise apply silently.
    ''' </summary>
    Public Sub _switch_tie_end(_tie As TieConnection, _end As SwitchBoardOM, _close As Boolean, Optional _confirm As Boolean = False)
        ' A hidden tie must stay closed, so opening it is refused with the reason.
        If _tie.SwitchesHidden AndAlso Not _close Then
            MessageBox.Show(_hidden_tie_text(_tie), "Tie", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            Exit Sub
        End If
        Dim _choices As List(Of TieChoice) = If(_close, _closing_choices(_tie), _opening_choices(_tie))
        ' Nothing or an empty list means nothing to do; _closing_choices gives Nothing for a tie
        ' that already conducts.
        If _choices Is Nothing OrElse _choices.Count = 0 Then Exit Sub
        Dim _choice As TieChoice
        ' A ring choice always goes through the picker, even alone, so a ring is never closed
        ' without the user seeing it.
        If _choices.Count > 1 OrElse _choices(0).Ring Then
            _choice = _pick_tie_choice(_choices.ToArray())
        Else
            _choice = _choices(0)
            If _confirm AndAlso MessageBox.Show(If(_close, "Close the tie?", "Open the tie?"), "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions)) <> System.Windows.Forms.DialogResult.OK Then _choice = Nothing
        End If
        If _choice Is Nothing Then Exit Sub
        ' _begin_switching is called before Try, so the Finally always pairs it with
        ' _end_switching.
        _begin_switching()
        Try
            Dim _suspd As Guid = DisableRedraw()
            Dim _rc As Integer
            TreeView._RaiseNeedsBeginUndo(If(_close, "Make tie closed", "Make tie open"), True, _rc)
            _check_undo_ties()
            ' The switch states are saved so that a rejected choice can be undone before
            ' _sync_tie.
            Dim _closed_a As Boolean = _tie.ClosedA
            Dim _closed_b As Boolean = _tie.ClosedB
            Dim _ok As Boolean = _apply_tie_choice(_tie, _choice)
            ' A failed apply means the choice would make a loop.
            If Not _ok Then
                _tie.ClosedA = _closed_a
                _tie.ClosedB = _closed_b
            End If
            _sync_tie(_tie)
            TreeView._RaiseNeedsEndUndo(_rc)
            EnableRedraw(_suspd, True)
            ' Supplies and calculations are recalculated only after a change that took effect.
            If _ok Then
                _schematics_control._main.RecalculateAllSupplies()
                TreeView._RaiseNeedsUpdateCalcs()
                _schematics_control._main.is_save()
            Else
                ' The switching wait display is cleared before the modal error appears.
                _hide_switching_wait(Nothing)
                MessageBox.Show("This cannot be done: it would make a loop.", "Tie", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            End If
            _doc.Redraw(True)
        Finally
            _end_switching()
        End Try
    End Sub

    Private Function _closing_choices(_tie As TieConnection) As List(Of TieChoice)
        If _tie.Conducts() Then Return Nothing
        Return _closing_feed_choices(_tie, True)
    End Function

    ''' <summary>
    ''' Opening either lists one choice per other supply of the fed end, a single de-energising
    ''' choice, or a single plain open (with ring wording when the tie conducts without a fed end).
    ''' </summary>
    Private Function _opening_choices(_tie As TieConnection) As List(Of TieChoice)
        Dim __opt As New List(Of TieChoice)()
        ' A tie with both sides open gives an empty list, so _switch_tie_end does nothing.
        If Not _tie.ClosedA AndAlso Not _tie.ClosedB Then Return __opt
        Dim _fed As SwitchBoardOM = _tie.FedEnd()
        If _fed IsNot Nothing AndAlso _tie.Conducts() Then
            Dim _choice As List(Of Integer) = _other_supply_slots(_fed)
            ' No other supply means opening leaves the fed board de-energised, and the choice says
            ' so.
            If _choice.Count = 0 Then
                __opt.Add(New TieChoice(Nothing, "Open the tie: " & _board_text(_fed) & " de-energised", _fed, False, -1) With {.DeEnergise = True})
                Return __opt
            End If
            For Each _ap As Integer In _choice
                __opt.Add(New TieChoice(Nothing, "Open the tie (" & _closed_text(_fed, _ap) & ")", _fed, False, _ap))
            Next
        ElseIf _tie.Conducts() Then
            __opt.Add(New TieChoice(Nothing, "Open the tie (ring opened)", _tie.EndA, False, -1))
        Else
            __opt.Add(New TieChoice(Nothing, "Open the tie", _tie.EndA, False, -1))
        End If
        Return __opt
    End Function

    Private Shared Function _hidden_tie_text(_tie As TieConnection) As String
        Return "The switches of the tie between " & _board_text(_tie.EndA) & " and " & _board_text(_tie.EndB) & " are hidden: it stays closed." & vbCrLf & "Show its switches (the board's Tie functions) to open it."
    End Function

    '. show or hide a tie's switches. A hidden tie must conduct, so hiding a tie
    '. that doesn't conduct asks which feed closes it first (the same choice
    '. a close would ask).
    Public Sub _hide_tie_switches(_tie As TieConnection, _hide As Boolean)
        ' Invalid ties and no-change calls return before any undo step starts.
        If _tie Is Nothing OrElse Not _tie.IsValid() OrElse _tie.SwitchesHidden = _hide Then Exit Sub
        ' Only hiding a tie that doesn't conduct needs it closed first.
        Dim _ask As Boolean = _hide AndAlso Not _tie.Conducts()
        ' The choice is made before switching begins, so any dialog comes before the undo step.
        Dim _close_choice As TieChoice = If(_ask, _choose_on_closing(_tie), Nothing)
        _begin_switching()
        Try
            Dim _suspd As Guid = DisableRedraw()
            Dim _rc As Integer
            TreeView._RaiseNeedsBeginUndo(If(_hide, "Hide tie switches", "Show tie switches"), True, _rc)
            _check_undo_ties()
            Dim _ok As Boolean = True
            If _ask Then
                Dim _closed_a As Boolean = _tie.ClosedA
                Dim _closed_b As Boolean = _tie.ClosedB
                ' Both sides are marked closed before the choice is applied, and restored below if
                ' it fails or was cancelled.
                _tie.ClosedA = True
                _tie.ClosedB = True
                If _close_choice Is Nothing OrElse Not _apply_tie_choice(_tie, _close_choice) Then
                    _tie.ClosedA = _closed_a
                    _tie.ClosedB = _closed_b
                    _ok = False
                End If
            End If
            If _ok Then _tie.SwitchesHidden = _hide  '. hide only once the tie conducts.
            _sync_tie(_tie)
            TreeView._RaiseNeedsEndUndo(_rc)
            EnableRedraw(_suspd, True)
            If _ok Then
                _schematics_control._main.RecalculateAllSupplies()
                TreeView._RaiseNeedsUpdateCalcs()
                _schematics_control._main.is_save()
            End If
            _doc.Redraw(True)
        Finally
            _end_switching()
        End Try
    End Sub

    ''' <summary>
    ''' Returns a single plain choice directly and shows the picker otherwise; it gives Nothing when
    ''' there is no choice or the picker is cancelled.
    ''' </summary>
    Private Function _choose_on_closing(_tie As TieConnection) As TieChoice
        Dim __choices As List(Of TieChoice) = _closing_feed_choices(_tie, True)
        If __choices Is Nothing Then Return Nothing
        Return If(__choices.Count = 1 AndAlso Not __choices(0).Ring, __choices(0), _pick_tie_choice(__choices.ToArray()))
    End Function

    ''' <summary>
    ''' With _needed, an empty result shows the loop error and gives Nothing; without it, an empty
    ''' list comes back.
    ''' </summary>
    Private Function _closing_feed_choices(_tie As TieConnection, _needed As Boolean) As List(Of TieChoice)
        Dim __choices As New List(Of TieChoice)()
        Dim _dead As SwitchBoardOM = _tie.DeadEnd()
        ' A dead end gets only the choice that energises it again, and no ring.
        If _dead IsNot Nothing Then
            '. a de-energised board: close one feed to energise it again.
            __choices.Add(New TieChoice(_dead, _board_text(_tie.OtherEnd(_dead)) & " supplies " & _board_text(_dead) & " (" & _board_text(_dead) & " energised again)", Nothing, False, -1))
            Return __choices
        End If
        ' EndB is listed before EndA, which sets the order shown in the picker.
        For Each _fed As SwitchBoardOM In New SwitchBoardOM() {_tie.EndB, _tie.EndA}
            ' An end is offered only if its active switchboard allows activating its tie slot.
            If _fed.ActiveSwitchboard._allowable_activation(CType(TieConnection.SlotOf(_fed), UInteger)) Then __choices.Add(New TieChoice(_fed, _feed_text(_board_text(_tie.OtherEnd(_fed)), _fed, Nothing), Nothing, False, -1))
        Next _fed
        ' With slot -1, _ring_choice gives a choice only when the tie has no fed end.
        Dim _ring As TieChoice = _ring_choice(_tie, -1)
        If _ring IsNot Nothing Then __choices.Add(_ring)
        If __choices.Count = 0 AndAlso _needed Then
            MessageBox.Show("Closing the tie would make a loop: neither board can be fed through it." & vbCrLf & "A closed ring needs the Advanced Nodal Matrix Analysis (Options) for its fault levels.", "Tie", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
            Return Nothing
        End If
        Return __choices
    End Function

    Private Function _ring_choice(_tie As TieConnection, _slot As Integer) As TieChoice
        ' Rings are offered only with advanced calculations on, and never for a tie that is
        ' already a ring.
        If Not ElectricalOMCommon.GlobalData.AdvancedCalcs OrElse _tie.Ring Then Return Nothing
        Dim _fed As SwitchBoardOM = _tie.FedEnd()
        Dim _text As String = "Close the ring: " & _board_text(_tie.EndA) & " and " & _board_text(_tie.EndB) & " each on its own supply"
        If _fed IsNot Nothing Then
            ' A tie with a fed end needs a real slot to name the supply that stays closed.
            If _slot < 0 Then Return Nothing
            _text &= " (" & _closed_text(_fed, _slot) & ")"
        End If
        Return New TieChoice(Nothing, _text, Nothing, False, _slot) With {.Ring = True}
    End Function

    ''' <summary>
    ''' The callback records the selected object and accepts it only if it is a TieChoice; the
    ''' form's DialogResult is read right after construction.
    ''' </summary>
    Private Function _pick_tie_choice(_choices As TieChoice(), Optional _always_show As Boolean = True) As TieChoice
        Dim _picked As TieChoice = Nothing
        Dim _form As New ElectricalOMCommon.SupplySelector(Function(_obj)
                                                               _picked = TryCast(_obj, TieChoice)
                                                               Return _picked IsNot Nothing
                                                           End Function, _choices.Cast(Of Object).ToArray(), "Tie Supply Selection", True)
        ' Any result other than OK gives Nothing, even if something was selected.
        Return If(CType(_form, Form).DialogResult = System.Windows.Forms.DialogResult.OK, _picked, Nothing)
    End Function

    Private Shared Function _supply_text(_end As SwitchBoardOM) As String
        Return _circuit_text(TryCast(_end.ActiveSwitchboard.ActiveSupply, CircuitOM))
    End Function

    Private Shared Function _circuit_text(_supply As CircuitOM) As String
        ' A supply without a tree node is named generically; otherwise its element description, or
        ' else the node text, is used.
        If _supply Is Nothing OrElse _supply.TreeNode Is Nothing Then Return "its supply"
        Dim _element As element = TryCast(_supply.TreeNode, element)
        Return If(_element IsNot Nothing, _element.Description, CType(_supply.TreeNode, System.Windows.Forms.TreeNode).Text)
    End Function

    '. the chain of boards from _fed back along the ties that feed them: each board,
    '. then the board feeding it through a conducting tie that is not a ring, until a
    '. board is met a second time or is not fed through a tie.
    Private Function _chain_taken_along(_fed As SwitchBoardOM) As List(Of SwitchBoardOM)
        Dim __chain As New List(Of SwitchBoardOM)()
        Dim _b As SwitchBoardOM = _fed.ActiveSwitchboard
        ' The Contains check stops the walk at a repeated board, so a loop of ties can't spin
        ' forever.
        While _b IsNot Nothing AndAlso Not __chain.Contains(_b)
            __chain.Add(_b)
            Dim _t As TieConnection = TieOfSlot(_b)
            ' The walk stops at a board not fed through a conducting, non-ring tie that names it
            ' as the fed end.
            If _t Is Nothing OrElse Not _t.Conducts() OrElse _t.Ring OrElse _t.FedEnd() IsNot _b Then Exit While
            _b = _t.OtherEnd(_b).ActiveSwitchboard
        End While
        Return __chain
    End Function

    '. for each other board whose chain of ties ends at _board, a choice per other
    '. supply of that board: it takes over supplying the boards of its chain, and
    '. _board's own supply is opened.
    Private Function _takeover_choices(_board As SwitchBoardOM) As List(Of TieChoice)
        Dim __choices As New List(Of TieChoice)()
        Dim _self As SwitchBoardOM = _board.ActiveSwitchboard
        For Each _group As ComparableBaseOM In _all_groups(Nothing)
            Dim _supplier As SwitchBoardOM = TryCast(_group, SwitchBoardOM)
            If _supplier Is Nothing Then Continue For
            _supplier = _supplier.ActiveSwitchboard
            ' Each active supplier is considered once; a supplier already holding choices is
            ' skipped.
            If _supplier Is Nothing OrElse _supplier Is _self OrElse __choices.Any(Function(ac) ac.Fed Is _supplier) Then Continue For
            Dim _chain As List(Of SwitchBoardOM) = _chain_taken_along(_supplier)
            ' A chain must reach _board through at least one tie; chains ending elsewhere are
            ' ignored.
            If _chain.Count < 2 OrElse _chain.Last() IsNot _self Then Continue For
            Dim _served As List(Of String) = _chain.Skip(1).Select(Function(_b) _board_text(_b)).ToList()
            ' Example: two served boards X and Y read "X and Y"; three read "X, Y and Z"; four or
            ' more read "X … W".
            Dim _names As String = If(_served.Count = 1, _served(0), If(_served.Count <= 3, String.Join(", ", _served.Take(_served.Count - 1)) & " and " & _served.Last(), _served.First() & " … " & _served.Last()))
            Dim _descr As String = _switch_text(_self, TryCast(_self.ActiveSupply, CircuitOM)) & " opened"
            ' A supplier with no other supply slots adds no choice.
            For Each _ap As Integer In _other_supply_slots(_supplier)
                __choices.Add(New TieChoice(_supplier, _closed_text(_supplier, _ap) & ": " & _board_text(_supplier) & " supplies " & _names & " (" & _descr & ")", Nothing, False, _ap))
            Next
        Next _group
        Return __choices
    End Function

    Private Sub _take_over(_choice As TieChoice)
        _begin_switching()
        Try
            _check_undo_ties()
            Dim _taken As SwitchBoardOM = _choice.Fed.ActiveSwitchboard
            ' The picked slot is closed on the supplier's active switchboard, then ties are
            ' followed from it so the chain's boards are re-fed.
            _taken.MakeClosed(CType(_choice.Slot, UInteger), False, False)
            _follow_ties_from(_taken, Nothing)
            ' ToList takes a snapshot of the matching ties before _sync_tie runs on each.
            For Each _tie As TieConnection In _ties.Where(Function(_t) _t.EndA Is _taken OrElse _t.EndB Is _taken).ToList()
                _sync_tie(_tie)
            Next _tie
            _draw_conductors_to_incomers(_taken)
        Finally
            _end_switching()
        End Try
    End Sub

    ''' <summary>
    ''' Tries to keep _board supplied before slot _going is removed, and returns True once another
    ''' supply is arranged. Without _ask, the takeover picker is not offered. _cancelled is True
    ''' only when the user closes the picker.
    ''' </summary>
    Public Function _take_other_supply_before_removal(_board As SwitchBoardOM, _going As Integer, ByRef _cancelled As Boolean, Optional _excluded As Func(Of Integer, Boolean) = Nothing, Optional _ask As Boolean = True) As Boolean
        _cancelled = False
        Dim _sb As SwitchBoardOM = _board.ActiveSwitchboard
        ' _excluded lets the caller rule out further slots besides _going.
        Dim _others As List(Of Integer) = _slots_but(_sb, _going, _excluded)
        '. a directly fed other supply: just close it.
        For Each _o As Integer In _others
            Dim _osb As SwitchBoardOM = CType(_sb.Switchboards(CUInt(_o)), SwitchBoardOM)
            ' The first allowed slot without a tie is closed directly and wins over any tied
            ' supply.
            If TieOfSlot(_osb) Is Nothing AndAlso _sb._allowable_activation(CUInt(_o)) Then
                _close_switch_action(_sb, _o, False, True, True)
                Return True
            End If
        Next _o
        '. else, another supply fed via its own tie: close its tie instead.
        For Each _o As Integer In _others
            Dim _osb As SwitchBoardOM = CType(_sb.Switchboards(CUInt(_o)), SwitchBoardOM)
            Dim _tie As TieConnection = TieOfSlot(_osb)
            ' A tied supply is used only when no direct one was allowed, by feeding this board
            ' through that tie.
            If _tie IsNot Nothing AndAlso _sb._allowable_activation(CUInt(_o)) Then
                _feed_board_through_tie(_tie, _osb, False)
                Return True
            End If
        Next _o
        '. else: a choice to take over another board's supply before the removal.
        If Not _ask Then Return False
        Dim _choices As List(Of TieChoice) = _takeover_choices(_sb)
        If _choices.Count = 0 Then Return False
        Dim _choice As TieChoice = _pick_tie_choice(_choices.ToArray())
        ' A cancelled picker differs from having no choices, and the caller can tell them apart
        ' through _cancelled.
        If _choice Is Nothing Then
            _cancelled = True
            Return False
        End If
        _take_over(_choice)
        Return True
    End Function

End Class
