Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdObjects

Partial Public Class RootContainer
    Implements ISerializable, ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    'One tie-cable connection between two switchboards.

    ''' <summary>
    ''' Time the Sub _row_box_without_tie_sections
    ''' </summary>
    Public Function _row_box_without_tie_sections(_circuit As CircuitOM) As Box

        Dim sw = Stopwatch.StartNew()

        Dim box = _row_box_without_tie_sections_internal(_circuit)

        Return box

    End Function

    'The bounding box of the row _circuit would have once the switchboard
    'sections fed across the ties are cut out of it, or Nothing when there
    'is nothing to cut out for _circuit.
    Private Function _row_box_without_tie_sections_internal(_circuit As CircuitOM) As Box

        'Nothing to do:
        If _ties.Count = 0 OrElse Not TypeOf _circuit Is LayoutOM Then Return Nothing

        Dim _section_boards = New HashSet(Of SwitchBoardOM)(_tie_sections.Keys)
        If _section_boards.Count = 0 Then Return Nothing

        'Visit the layouts the tie sections are pulled along by:
        Dim _pulled_along = New HashSet(Of Object)
        For Each _board In _section_boards
            Dim _layout As LayoutOM = _board.LayoutManager
            Dim _risk As Integer = 0
            ' The walk goes up the parents and stops at the top, after 100 steps, or at a layout
            ' already collected. A cycle in the parents therefore ends, and boards with shared
            ' ancestors walk the shared part once.
            While _layout IsNot Nothing AndAlso _risk < 100 AndAlso _pulled_along.Add(RootContainer._active_of(_layout))
                Dim _switchboard = TryCast(_layout, SwitchBoardOM)
                _layout = If(_switchboard IsNot Nothing, _switchboard.ActiveSwitchboard.LayoutManager, DirectCast(_layout, CircuitOM).Group)
                _risk += 1
            End While
        Next

        'Only newly built when our circuit is part of the pull of a switchboard section:
        If Not _pulled_along.Contains(RootContainer._active_of(_circuit)) Then Return Nothing

        'Recursively: total - (sub sections) + (any pulled subsection of that section's row):
        Return RootContainer._box_without_sections(DirectCast(RootContainer._active_of(_circuit), LayoutOM), _section_boards, _pulled_along)

    End Function

    'The active switchboard of _o when it is a switchboard, else _o itself:
    Private Shared Function _active_of(_o As Object) As Object
        ' Every set and comparison in the box code goes through this, so the alternate
        ' switchboards of one board count as one. Any new lookup in _sections or _holding must use
        ' it as well.
        Dim _board = TryCast(_o, SwitchBoardOM)
        If _board Is Nothing Then Return _o
        Return _board.ActiveSwitchboard
    End Function

    'Recursively: parent_total - sub_board.SourceWithFinalCircuits + other_row_for_that_subboard
    Private Shared Function _box_without_sections(_layout As LayoutOM, _sections As HashSet(Of SwitchBoardOM), _holding As HashSet(Of Object)) As Box

        Dim _total As New Box(_layout.SourceWithFinalCircuits)

        'Add the boxes of any supplies (on their side of the tie):
        Dim _board = TryCast(_layout, SwitchBoardOM)
        If _board IsNot Nothing Then
            For Each _incomer In _board.Supplies
                If TypeOf _incomer Is SingleSourceOM Then _total.AddBox(_incomer.BoundingBox)
            Next
        End If

        'Add the row subsections recursively:
        For Each subboard In _layout.List
            Dim sub_layout = TryCast(subboard, LayoutOM)
            If sub_layout Is Nothing Then Continue For
            Dim sub_board = TryCast(sub_layout, SwitchBoardOM)
            ' A sub-switchboard off the pulled path is left out when it is a tie section, or when
            ' its layout manager's active board is not this layout's active board. Layouts on the
            ' pulled path are never skipped here, even if they are sections themselves.
            If sub_board IsNot Nothing AndAlso Not _holding.Contains(RootContainer._active_of(sub_layout)) AndAlso
                    (_sections.Contains(sub_board.ActiveSwitchboard) OrElse RootContainer._active_of(sub_board.LayoutManager) IsNot RootContainer._active_of(_layout)) Then
                Continue For
            End If

            ' Layouts on a pulled path recurse, so tie sections deeper down are cut out too. Any
            ' other layout adds its whole bounding box.
            Dim sub_box = If(_holding.Contains(RootContainer._active_of(sub_layout)),
                                RootContainer._box_without_sections(DirectCast(RootContainer._active_of(sub_layout), LayoutOM), _sections, _holding),
                                CType(subboard, CircuitOM).BoundingBox)

            ' Nothing and empty boxes add nothing to the total.
            If sub_box IsNot Nothing AndAlso Not sub_box.IsEmpty Then _total.AddBox(sub_box)

        Next
        Return _total
    End Function

    'The slots of _active other than _going that hold a board and are not _excluded.
    Private Shared Function _slots_but(_active As SwitchBoardOM, _going As Integer, _excluded As Func(Of Integer, Boolean)) As List(Of Integer)
        Dim _slots As New List(Of Integer)
        For _slot As Integer = 0 To _active.Switchboards.Length - 1
            ' A Nothing _excluded filters nothing. Empty slots and _going are always left out.
            If _slot <> _going AndAlso _active.Switchboards(_slot) IsNot Nothing AndAlso (_excluded Is Nothing OrElse Not _excluded(_slot)) Then _slots.Add(_slot)
        Next
        Return _slots
    End Function

    'True when _board, losing the supply in slot _going, is kept live only through
    'a tie: no untied slot can take over, but a tied slot can, or a supply can be
    'taken across a tie.
    Public Function _kept_through_ties(_board As SwitchBoardOM, _going As Integer) As Boolean

        Dim _active = _board.ActiveSwitchboard
        Dim _others = RootContainer._slots_but(_active, _going, Nothing)

        'A functioning slot without a tie takes the load on its own:
        For Each _slot In _others
            ' Untied slots are tried before tied ones, so a tied slot only counts when no untied
            ' slot can take over.
            If TieOfSlot(DirectCast(_active.Switchboards(_slot), SwitchBoardOM)) Is Nothing AndAlso
                    _active._allowable_activation(CUInt(_slot)) Then Return False
        Next
        'Otherwise a functioning tied slot can take over:
        For Each _slot In _others
            If TieOfSlot(DirectCast(_active.Switchboards(_slot), SwitchBoardOM)) IsNot Nothing AndAlso
                    _active._allowable_activation(CUInt(_slot)) Then Return True
        Next
        ' This is the last resort: some board can take a supply across a tie.
        Return _takeover_choices(_active).Count > 0

    End Function

    'The text naming _supply (a supply of _board) without the closed bit:
    Private Shared Function _switch_text(_board As SwitchBoardOM, _supply As CircuitOM) As String
        Return _circuit_text(_supply) & " > " & _board_text(_board)
    End Function
    'The text naming _slot of _board closed:
    Private Shared Function _closed_text(_board As SwitchBoardOM, _slot As Integer) As String
        Return _switch_text(_board, _board.ActiveSwitchboard.Supplies(_slot)) & " closed"
    End Function

    'The "... supplies ... (... opened)" text for a board fed by _feeder across
    'the tie. The switch that opens is the active supply of the chain's last board:
    Private Function _feed_text(_feeder As String, _fed As SwitchBoardOM, Optional _also As String = Nothing) As String
        Dim _chain = _chain_taken_along(_fed)
        Dim _boards As List(Of String) = (From _b In _chain Select _board_text(_b)).ToList()
        Dim _names As String = Nothing
        Dim _count As String = ""
        ' Examples of the names: 1 board gives "A"; 2 give "A and B"; 3 give "A, B and C"; 5 give
        ' "A … E" with "5 boards, " put in front of the details.
        If _boards.Count = 1 Then
            _names = _boards(0)
        ElseIf _boards.Count <= 3 Then
            _names = String.Join(", ", _boards.Take(_boards.Count - 1)) & " and " & _boards.Last()
        Else
            _names = _boards.First() & " … " & _boards.Last()
            _count = CStr(_boards.Count) & " boards, "
        End If

        Dim _chain_switch = _switch_text(_chain.Last(), TryCast(_chain.Last().ActiveSupply, CircuitOM)) & " opened"
        ' The result looks like "F supplies A and B (S > F closed, P > B opened)". The middle part
        ' is present only when _also is given.
        Return _feeder & " supplies " & _names & " (" & _count & (If(_also Is Nothing, "", _also & ", ")) & _chain_switch & ")"
    End Function

    ''' <summary>
    ''' The ways _tie can be switched, offered for a click on it (_first is the end listed first).
    ''' </summary>
    Private Function _tie_choices(_tie As TieConnection, Optional _first As SwitchBoardOM = Nothing) As List(Of TieChoice)

        Dim _choices As New List(Of TieChoice)
        Dim _fed As SwitchBoardOM = _tie.FedEnd()
        ' When _first is EndB, EndB is listed first. In every other case, including Nothing, EndA
        ' is first.
        Dim _ends As SwitchBoardOM() = If(_first Is _tie.EndB, New SwitchBoardOM() {_tie.EndB, _tie.EndA}, New SwitchBoardOM() {_tie.EndA, _tie.EndB})

        If _tie.DeadEnd() IsNot Nothing Then

            'Dead end: the closing feed choices, and opening while the tie is closed:
            _choices.AddRange(_closing_feed_choices(_tie, False))
            If _tie.ClosedA OrElse _tie.ClosedB Then _choices.Add(New TieChoice(Nothing, "Open the tie", _tie.EndA, False, -1))
            Return _choices

        Else

            'The de-energise version if _fed has no other supply at all:
            If _fed IsNot Nothing AndAlso Not _tie.SwitchesHidden AndAlso _other_supply_slots(_fed).Count = 0 Then _choices.Add(New TieChoice(Nothing, "Open the tie: " & _board_text(_fed) & " de-energised", _fed, False, -1) With {.DeEnergise = True})

            For Each _end In _ends
                ' Only an end that is not already fed can be fed. When no end is fed, both ends
                ' are offered.
                If _end IsNot _fed Then
                    Dim _taken = _tie.OtherEnd(_end)

                    ' The other end is the one currently fed, so feeding _end reverses the tie.
                    ' _taken must first close one of its own supplies, and there is one choice per
                    ' such slot.
                    If _fed Is _taken Then
                        'Reversing: _taken closes one of its own supplies and feeds _end through the tie:
                        For Each _slot In _other_supply_slots(_taken)
                            _choices.Add(New TieChoice(_end, _feed_text(_board_text(_taken), _end, _closed_text(_taken, _slot)), Nothing, True, _slot))
                        Next
                    Else
                        'Feeding _end through the tie from _taken:
                        If _end.ActiveSwitchboard._allowable_activation(TieConnection.SlotOf(_end)) Then _choices.Add(New TieChoice(_end, _feed_text(_board_text(_taken), _end, Nothing), Nothing, False, -1))
                    End If
                End If
            Next

            'A board fed through the tie can take back one of its own supplies:
            If _fed IsNot Nothing Then

                For Each _slot In _other_supply_slots(_fed)

                    Dim _still_fed = " (" & _closed_text(_fed, _slot) & ")"
                    ' Hidden switches suppress the open choices, but the ring is still offered.
                    If Not _tie.SwitchesHidden Then _choices.Add(New TieChoice(Nothing, "Open the tie" & _still_fed, _fed, False, _slot))

                    'A possible ring gets its own entry:
                    Dim _ring As TieChoice = _ring_choice(_tie, _slot)
                    If _ring IsNot Nothing Then _choices.Add(_ring)

                Next
            Else

                'No board is fed through the tie:
                If _tie.ClosedA OrElse _tie.ClosedB Then If Not _tie.SwitchesHidden Then _choices.Add(New TieChoice(Nothing, If(_tie.Conducts(), "Open the tie (ring opened)", "Open the tie"), _tie.EndA, False, -1))
                ' -1 means no own supply slot is taken for the ring.
                Dim _ring As TieChoice = _ring_choice(_tie, -1)
                If _ring IsNot Nothing Then _choices.Add(_ring)

            End If

            Return _choices
        End If

    End Function

    ''' <summary>
    ''' Applies one picked tie choice to the tie. False when what it would take
    ''' is not possible or makes a loop.
    ''' </summary>
    Private Function _apply_tie_choice(_tie As TieConnection, _choice As TieChoice) As Boolean

        If _choice.Ring Then

            Dim _fed As SwitchBoardOM = _tie.FedEnd()
            ' The fed board closes one of its own supplies before the ring is set. If it cannot,
            ' the tie is left unchanged.
            If _fed IsNot Nothing AndAlso Not _feed_from_other_supply(_fed, _choice.Slot) Then Return False

            _tie.ClosedA = True
            _tie.ClosedB = True
            _tie.Ring = True
            Return True

        Else

            ' Every non-ring choice takes the tie out of ring mode.
            _tie.Ring = False

            If _choice.Fed Is Nothing Then

                Dim _fed = If(_tie.Conducts(), _tie.FedEnd(), Nothing)
                ' Unless the board is de-energised, the fed board must close its own supply before
                ' the tie opens. On failure the switches stay as they were.
                If _fed IsNot Nothing AndAlso Not _choice.DeEnergise AndAlso Not _feed_from_other_supply(_fed, _choice.Slot) Then Return False

                _tie.ClosedA = False
                _tie.ClosedB = False
                ' This runs after the switches are open, so the board is removed only once it has
                ' truly lost its feed.
                If _fed IsNot Nothing AndAlso _choice.DeEnergise Then _de_energise(_tie, _fed)
                Return True

            ElseIf _choice.Fed Is _tie.FedEnd() Then

                'Closing the tie again to the board fed through it:
                _tie.ClosedA = True
                _tie.ClosedB = True
                _re_energise(_tie, _choice.Fed)
                Return True

            Else

                Dim _other As SwitchBoardOM = _tie.OtherEnd(_choice.Fed)

                If _choice.Reverse Then

                    'The other end takes its own supply slot first:
                    If Not _feed_from_other_supply(_other, _choice.Slot) Then Return False
                    If Not _feed_through_tie(_tie, _choice.Fed) Then
                        ' Feeding the chosen end failed, so the tie is fed back to _other and the
                        ' cable and tie slot return to its side. The own supply closed just before
                        ' stays closed.
                        _feed_through_tie(_tie, _other)
                        Return False
                    End If

                Else
                    'Feeding the chosen board through the tie:
                    If Not _feed_through_tie(_tie, _choice.Fed) Then Return False
                End If

                _tie.ClosedA = True
                _tie.ClosedB = True
                Return True

            End If

        End If
    End Function

    ''' <summary>
    ''' The click on a tie: the possible ways of switching it are offered as one
    ''' choice, the picked one is applied (_asked is the end that was clicked and
    ''' is listed first).
    ''' </summary>
    ''' <returns>True when the switching happened.</returns>
    Public Function _edit_tie(_tie As TieConnection, Optional _asked As SwitchBoardOM = Nothing, Optional _with_undo As Boolean = True) As Boolean

        'The possible ways for this click on this tie:
        Dim _choices As List(Of TieChoice) = _tie_choices(_tie, _asked)

        '1. Nothing can be done with the tie:
        If _choices.Count = 0 Then
            Dim _fed = _tie.FedEnd()
            MessageBox.Show(If(_fed Is Nothing, "The tie cannot be closed: feeding either board through it would make a loop.", _board_text(_fed) & " is fed through the tie and has no other supply to take over: the tie stays as it is."), "Tie", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Return False
        End If

        '2. Every possible way is offered, the picked choice is applied:
        Dim _chosen As TieChoice = _pick_tie_choice(_choices.ToArray(), True)
        ' When the pick is cancelled, no undo step is begun and nothing changes.
        If _chosen Is Nothing Then Return False

        _begin_switching()
        Try
            Dim redrawID As Guid = DisableRedraw()
            Dim _subaction As Integer
            ' The undo step begins before _check_undo_ties and the switching, so the whole change
            ' is undone as one step.
            If _with_undo = True Then TreeView._RaiseNeedsBeginUndo("Tie switching", True, _subaction)
            _check_undo_ties()
            Dim _ok As Boolean = _apply_tie_choice(_tie, _chosen)
            ' This is synced even when the apply failed, because some flags such as Ring may
            ' already have changed.
            _sync_tie(_tie)
            If _with_undo = True Then TreeView._RaiseNeedsEndUndo(_subaction)
            EnableRedraw(redrawID, True)
            If Not _ok Then
                _hide_switching_wait(Nothing)
                MessageBox.Show("This cannot be done: it would make a loop.", "Tie", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            ElseIf _with_undo = True Then
                _schematics_control._main.RecalculateAllSupplies()
                TreeView._RaiseNeedsUpdateCalcs()
                _schematics_control._main.is_save()
            End If
            _doc.Redraw(True)
            Return _ok
        Finally
            ' This is in Finally, so switching always ends, even when an exception is thrown.
            _end_switching()
        End Try

    End Function

    ''' <summary>
    ''' Feeds _end through _tie. When _end cannot take its tie slot the choices of the tie are offered instead.
    ''' </summary>
    Public Sub _feed_board_through_tie(_tie As TieConnection, _end As SwitchBoardOM, Optional _with_undo As Boolean = True)

        '_end is the tie's dead end: it is brought back:
        Dim _have_already As Boolean = _tie.DeadEnd() Is _end

        'On undo (_with_undo false) just do what was done.
        If _have_already = False AndAlso _with_undo = True Then

            ' When _end cannot close its tie slot, the choices are offered instead. That call
            ' makes its own undo step, and nothing is switched here.
            If Not _end.ActiveSwitchboard._allowable_activation(TieConnection.SlotOf(_end)) Then
                'Give the user options:
                _edit_tie(_tie, _end)
                Return
            End If

        End If

        _begin_switching()
        Try

            Dim _subaction As Integer
            If _with_undo Then TreeView._RaiseNeedsBeginUndo("Supply through tie", True, _subaction)
            _check_undo_ties()

            ' A dead end comes back by closing the tie and re-energising the node. No slot is
            ' closed and the cable is not carried.
            If _have_already Then

                _tie.ClosedA = True
                _tie.ClosedB = True
                _tie.Ring = False
                _re_energise(_tie, _end)

            ElseIf _feed_through_tie(_tie, _end) Then

                _tie.ClosedA = True
                _tie.ClosedB = True
                _tie.Ring = False

            Else

                'Feeding would make a loop:
                _hide_switching_wait(Nothing)
                MessageBox.Show(_board_text(_end) & " cannot be fed through the tie: it would make a loop.", "Tie", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

            End If
            ' This is synced even when the feed failed, so the drawing shows the tie's actual
            ' state.
            _sync_tie(_tie)

            If _with_undo = True Then
                TreeView._RaiseNeedsEndUndo(_subaction)
                _schematics_control._main.RecalculateAllSupplies()
                _schematics_control._main.updatecalcs()
                _schematics_control._main.isSave = "*" ' Changes have been done.
            End If

        Finally
            _end_switching()
        End Try

    End Sub

    ''' <summary>
    ''' Feeds _fed through _tie: carries the tie cable to _fed, closes _fed's tie slot
    ''' and follows the other ties from _fed.
    ''' </summary>
    ''' <returns>False when _fed's tie slot cannot be closed.</returns>
    Private Function _feed_through_tie(_tie As TieConnection, _fed As SwitchBoardOM, Optional _visited As HashSet(Of SwitchBoardOM) = Nothing) As Boolean

        Dim switchboard As SwitchBoardOM = _fed.ActiveSwitchboard

        Dim _slot = TieConnection.SlotOf(_fed) 'The slot at which _fed connects to the other end...
        ' A negative slot means _fed has no tie slot.
        If _slot < 0 OrElse Not switchboard._allowable_activation(_slot) Then Return False

        ' The cable is carried first because that step records the undo end. The slot closes next,
        ' and the walk on from _fed shares _visited so the recursion stops on revisits.
        _carry_tie_cable(_tie, _fed)
        switchboard.MakeClosed(_slot, False, False)
        _follow_ties_from(_fed, _visited)

        Return True

    End Function

    ''' <summary>
    ''' Closing a supply slot energises _board: the conducting ties at it that feed
    ''' no board yet feed their other end through the tie. Where that is not possible
    ''' the tie becomes a ring (when it can) or is opened.
    ''' </summary>
    Private Sub _follow_ties_from(_board As SwitchBoardOM, Optional _visited As HashSet(Of SwitchBoardOM) = Nothing)

        If _visited Is Nothing Then _visited = New HashSet(Of SwitchBoardOM)

        Dim _active_board = _board.ActiveSwitchboard
        ' Visits are keyed by active switchboard. A revisit returns at once, which ends any cycle
        ' of ties.
        If Not _visited.Add(_active_board) Then Return

        For Each tie In _ties.Where(Function(x) _active_board.Switchboards.Contains(x.EndA) OrElse _active_board.Switchboards.Contains(x.EndB)).ToList()
            ' Only conducting, non-ring ties that feed no board yet are followed.
            If tie.Conducts() AndAlso Not tie.Ring AndAlso tie.FedEnd() Is Nothing Then

                'Feed through the tie to the other end's board
                Dim _end As SwitchBoardOM = If(_active_board.Switchboards.Contains(tie.EndA), tie.EndA, tie.EndB)
                Dim _other As SwitchBoardOM = tie.OtherEnd(_end)
                ' An end already visited already has a supply in this pass, so feeding it through
                ' the tie would close a loop.
                If _visited.Contains(_other.ActiveSwitchboard) OrElse Not _feed_through_tie(tie, _other, _visited) Then

                    'Closing the tie would mean the boards both have their own supply through it (a loop).
                    If tie.SwitchesHidden AndAlso _ring_choice(tie, -1) IsNot Nothing Then
                        ' A tie with hidden switches becomes a ring when it can. Otherwise its
                        ' switches are shown and it is opened, so the open state is visible.
                        tie.Ring = True
                    Else
                        If tie.SwitchesHidden Then tie.SwitchesHidden = False
                        tie.ClosedA = False
                        tie.ClosedB = False
                    End If

                End If

                _sync_tie(tie)

            End If

        Next

    End Sub

    ''' <summary>
    ''' Remember the end of the tie-cable where a move displaces it, so undoing
    ''' brings the cable back to its original end.
    ''' </summary>
    ''' <param name="_node">The board the caller is about to move.</param>
    Public Sub _record_tie_end_for_undo(_node As ElectricalOMCommon.element)
        ' Boards made in a chain edit are not recorded.
        If _node Is Nothing OrElse _schematics_control Is Nothing OrElse _schematics_control._main Is Nothing OrElse _made_in_chain_edit(_node) Then Return
        _schematics_control._main.RecordTieEndForUndo(_node)
    End Sub

    ''' <summary>
    ''' Makes sure the tie cable is on the side of _tie of _to.
    ''' </summary>
    Private Sub _carry_tie_cable(_tie As TieConnection, _to As SwitchBoardOM)
        ' When CableHolder is not an end of this tie, EndB counts as the one holding the cable.
        Dim _from As SwitchBoardOM = If(_tie.IsEnd(_tie.CableHolder), _tie.CableHolder, _tie.EndB)
        If _from IsNot _to Then

            Dim _node = TryCast(_to.TreeNode, element)
            If _node IsNot Nothing Then
                ' This is recorded before the move, so undo can put the cable back on its old end.
                _record_tie_end_for_undo(_node)
                Call CObj(_to)._tie_take_from(_from) 'Moving the tie cable from _from
            End If

        End If
        ' This is set even when _to has no element node and the cable was not moved in the tree.
        _tie.CableHolder = _to
    End Sub

    ''' <summary>
    ''' Closes one of _fed's own supply slots (_slot, or the first one when none is given).
    ''' </summary>
    ''' <returns>If that can be done.</returns>
    Private Function _feed_from_other_supply(_fed As SwitchBoardOM, Optional _slot As Integer = -1) As Boolean

        Dim others = _other_supply_slots(_fed)
        ' With -1 the first closable slot is taken. If there is none, or the given slot is not
        ' closable, the result is False and nothing is closed.
        If _slot < 0 AndAlso others.Count > 0 Then _slot = others(0)
        If Not others.Contains(_slot) Then Return False

        _fed.ActiveSwitchboard.MakeClosed(_slot, False, False)

        Return True

    End Function

    ''' <summary>
    ''' Makes _fed dead: its node is removed with its circuit and the other end of the tie sets its spare autonodes.
    ''' </summary>
    Private Sub _de_energise(_tie As TieConnection, _fed As SwitchBoardOM)
        Dim _node As Tree.TreeNode = _fed.TreeNode
        ' A node that is not in a tree is already de-energised, so nothing is done.
        If _node Is Nothing OrElse DirectCast(_node, System.Windows.Forms.TreeNode).TreeView Is Nothing Then Return
        ' The other end is taken before the node is removed. Its spares are reset afterwards.
        Dim _other As SwitchBoardOM = _tie.OtherEnd(_fed).ActiveSwitchboard
        _node.RemoveWithCircuit()
        _other.SetSpareAutonodes()
    End Sub

    ''' <summary>
    ''' Re-energises the dead end board _slot by feeding it through its tie.
    ''' </summary>
    ''' <returns>False when _slot is not the dead end of a tie.</returns>
    Public Function _energise_dead_tie_board(_slot As SwitchBoardOM) As Boolean
        Dim _tie As TieConnection = TieOfSlot(_slot)
        If _tie Is Nothing OrElse _tie.DeadEnd() IsNot _slot Then Return False
        _feed_board_through_tie(_tie, _slot)
        Return True
    End Function

    ''' <summary>
    ''' Re-energise the _fed board: its node goes back under the other end's node, at the place of its autospare.
    ''' </summary>
    Private Sub _re_energise(_tie As TieConnection, _fed As SwitchBoardOM)

        Dim _node As Tree.TreeNode = _fed.TreeNode
        ' Only a node that is outside a tree, meaning a dead board, is put back.
        If _node Is Nothing OrElse DirectCast(_node, System.Windows.Forms.TreeNode).TreeView IsNot Nothing Then Return
        Dim _other As SwitchBoardOM = _tie.OtherEnd(_fed).ActiveSwitchboard
        Dim _fed_node As Tree.TreeNode = _other.TreeNode
        If _fed_node Is Nothing Then Return

        'Count the nodes before _fed's autospare, autospares left out:
        Dim _index As Integer = 0 ' Default
        Dim _relative As Tree.TreeNode = _fed.AutoSpareNode

        ' _index counts the nodes before _fed's autospare, with auto-spares left out, because they
        ' are cleared just before the insert. For [A, auto-spare, B, _fed's autospare] it is 2.
        ' When the autospare is not found, all the non-auto-spare nodes are counted.
        For Each _listnode In _fed_node.Nodes
            '_fed's autospare: insert here
            If _listnode Is _relative Then Exit For
            'Node is an AutoSpare
            If TypeOf _listnode Is spare AndAlso CType(_listnode, spare)._auto_node Then Continue For

            _index += 1
        Next

        _other.ClearAutoSpareNodes()
        ' The Min keeps the index in range after the auto-spares are cleared.
        _fed_node.Nodes.InsertWithCircuit(Math.Min(_index, _fed_node.Nodes.Count), _node)
        _other.SetSpareAutonodes()

    End Sub

    ''' <summary>
    ''' Lists the other supply slots of _fed's active switchboard that can be closed (_fed and tied slots left out).
    ''' </summary>
    Private Function _other_supply_slots(_fed As SwitchBoardOM) As List(Of Integer)
        Dim _slots As New List(Of Integer)
        Dim _supply As SwitchBoardOM = _fed.ActiveSwitchboard
        For Each _circuit In _supply.Switchboards
            ' DirectCast of Nothing gives Nothing, so empty slots are dropped by the check below.
            Dim supply = DirectCast(_circuit, SwitchBoardOM)
            ' _fed's own slot and slots holding a tie are left out, so only independent supplies
            ' are listed.
            If supply IsNot Nothing AndAlso supply IsNot _fed AndAlso TieOfSlot(supply) Is Nothing Then
                Dim _slot = _supply.Switchboards.IndexOf(supply)
                If _supply._allowable_activation(_slot) Then _slots.Add(_slot)
            End If
        Next
        Return _slots
    End Function

    ''' <summary>
    ''' Syncs every tie that ends at _board, then draws the conductors to its incomers.
    ''' </summary>
    Public Sub _sync_ties_at(_board As SwitchBoardOM)
        If _board Is Nothing OrElse _ties.Count = 0 Then Return

        Dim _affected = _ties.Where(Function(x) x.IsEnd(_board)).ToList()
        For Each _tie In _affected
            _sync_tie(_tie)
        Next

        ' The conductors are redrawn only when some tie ends at _board.
        If _affected.Count > 0 Then _draw_conductors_to_incomers(_board)
    End Sub

End Class
