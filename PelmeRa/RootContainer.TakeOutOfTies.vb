Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports System.Runtime.Serialization
Imports System.Text.RegularExpressions

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner

    '...all drawn ties at this root
    '...the boards whose cubicles moved off in the move in progress, to be laid out again
    '...the boards brought back into service by the move in progress, to be arranged again right away
    '...the board being moved out of the ties right now

    ''' <summary>
    ''' Take a switchboard out of the ties, feeding from other supplies when they can.
    ''' </summary>
    Public Function _take_out_of_ties(_board As SwitchBoardOM, Optional _check_only As Boolean = False, Optional _excluding As TieConnection = Nothing) As Boolean
        If _board Is Nothing OrElse _ties.Count = 0 Then Return True
        Dim _going = _board.ActiveSwitchboard
        Dim _at_board = _ties.Where(Function(_t) _t.Ties(_going)).ToList
        If _at_board.Count = 0 Then Return True
        Dim _shifting = _at_board.Where(Function(_t) _t IsNot _excluding).ToList
        Dim _rail As TieConnection = _at_board.FirstOrDefault(Function(_t) _t.Ring)
        ' A plain pair is exactly two ties whose far boards are neither the same board nor already
        ' tied to each other; only then can they be joined without making a self link or a second
        ' link between the same two boards.
        Dim _plain_pair As Boolean = _at_board.Count = 2 AndAlso Not AreTied(_far_board(_at_board(0), _going), _far_board(_at_board(1), _going)) AndAlso Not _far_board(_at_board(0), _going) Is _far_board(_at_board(1), _going)
        ' In a plain pair nothing is carried with the board; otherwise every tie except _excluding
        ' stays with it.
        Dim _carries_with As List(Of TieConnection) = If(_plain_pair, New List(Of TieConnection)(), _at_board.Where(Function(_t) Not _t Is _excluding).ToList)

        Dim _keeps = Function(_t As TieConnection) _carries_with.Contains(_t)

        '...every board the move would leave unsupplied
        Dim _lost_supply As New List(Of String)

        For Each _tie In _at_board
            Dim _far As SwitchBoardOM = _tie.OtherEnd(_end_at(_tie, _going))
            Dim _dead = _tie.DeadEnd Is _far

            ' In a plain pair that has a Ring tie, no far board is checked for loss of supply.
            If Not _plain_pair OrElse _rail Is Nothing Then
                ' Outside a plain pair, only the _excluding tie gets past this test, because every
                ' other tie is carried with the board.
                If Not _keeps(_tie) Then
                    If _dead AndAlso Not _plain_pair Then
                        Dim _why As String = "de-energised on its tie to " & _board_text(_going)
                        _lost_supply.Add(_board_text(_far) & " (" & _why & ")")
                    ElseIf _shifting.Contains(_tie) AndAlso _other_supply_slots(_far).Count = 0 Then
                        '...a moved link that fed this far only from the departing board
                        If _plain_pair AndAlso Not _shifting.Any(Function(_t) _t IsNot _tie AndAlso _other_supply_slots(_t.OtherEnd(_end_at(_t, _going))).Count = 0) Then
                            ' In a plain pair, a far board that alone lacks other supply is not
                            ' reported, because the joined link can feed it from the other leg. It
                            ' is reported only when both moved legs lack other supply.
                            If _shifting.Count <> 2 Then
                                Continue For
                            End If
                            If Not _shifting.All(Function(_t) _other_supply_slots(_t.OtherEnd(_end_at(_t, _going))).Count = 0) Then
                                Continue For
                            End If
                        End If
                        _lost_supply.Add(_board_text(_far))
                    End If
                End If
            End If
        Next

        If _lost_supply.Count > 0 Then
            MessageBox.Show(_board_text(_going) & " cannot be disconnected: " & String.Join(", ", _lost_supply) & " would be left with no supply." & vbCrLf & "Give it another supply, or remove its tie to " & _board_text(_going) & " first.", "Disconnect", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Return False
        End If

        ' A check-only call returns before the undo snapshot and before any tie is changed.
        If _check_only Then Return True

        ' The undo state is taken before the first change, so one undo restores the ties as they
        ' were.
        _copy_for_undo()
        _check_undo_ties()

        '...remember everything that moves off, so its cubicles can be laid out again once the ties settle
        If _laid_out_after_taking_out Is Nothing Then _laid_out_after_taking_out = New List(Of SwitchBoardOM)
        ' This list grows across calls and is cleared only by _after_taking_out_of_ties.
        _laid_out_after_taking_out.AddRange(_at_board.Where(Function(_t) Not _carries_with.Contains(_t)).Select(Function(_t) _t.OtherEnd(_end_at(_t, _going))))

        '...which board it is coming out of
        _being_taken_out = _going

        ' The chain edit ends in Finally, so it is closed even if a step throws.
        _begin_chain_edit()
        Try
            If _plain_pair Then
                '...two ties meeting on us is a through connection to another board, keep it as a single link between them
                _join_ties(_going, _at_board(0), _at_board(1))
            Else
                '...the moved links are opened, their far boards fed from other supplies
                For Each _tie In _shifting.Where(Function(_t) Not _carries_with.Contains(_t))
                    Dim _far As SwitchBoardOM = _tie.OtherEnd(_end_at(_tie, _going))
                    _quiet_open(_tie)
                    _feed_from_other_supply(_far, -1)
                Next
                'remember the boards to keep in service
                For Each _tie In _at_board
                    If _carries_with.Contains(_tie) Then
                        If _kept_through_disconnect Is Nothing Then
                            _kept_through_disconnect = New HashSet(Of Object)
                        End If
                        ' The stored value is the tie's end at the departing board, not the far
                        ' board; _kept_on_disconnect is asked with that end.
                        _kept_through_disconnect.Add(_end_at(_tie, _going))
                    Else
                        _drop_far_end(_tie, _going)
                    End If
                Next
            End If
        Finally
            _end_chain_edit()
        End Try

        _redraw_all_tie_lines()
        Return True
    End Function

    Public Function _kept_on_disconnect(_slot As SwitchBoardOM) As Boolean
        Return Not _kept_through_disconnect Is Nothing AndAlso Not _slot Is Nothing AndAlso _kept_through_disconnect.Contains(_slot)
    End Function
    Public Function _taken_out_of_ties(_board As SwitchBoardOM) As Boolean
        ' True for any board whose Switchboards contains the board being taken out.
        Return Not _being_taken_out Is Nothing AndAlso Not _board Is Nothing AndAlso _board.Switchboards.Contains(_being_taken_out)
    End Function

    ''' <summary>
    ''' The move is done: reorder the supplies of a board kept in service, and lay out again the boards that moved off.
    ''' </summary>
    Public Sub _after_taking_out_of_ties()
        ' Cleared first, so _taken_out_of_ties is false for anything the reordering below asks.
        _being_taken_out = Nothing
        '...one of these stayed in service: seat its arrangement again
        If Not _kept_through_disconnect Is Nothing Then
            ' Only the first kept end that is still alive and has a slot index of 0 or more is
            ' rearranged.
            Dim _kept As SwitchBoardOM = _kept_through_disconnect.OfType(Of SwitchBoardOM).FirstOrDefault(Function(_s) Not _s.Disposed AndAlso Not TieConnection.SlotOf(_s) < 0)
            If Not _kept Is Nothing Then
                Dim _board As SwitchBoardOM = _kept.ActiveSwitchboard
                _board._perform_supplies_reordering()
                _sync_ties_at(_board)

                Dim _group As GroupOM = _board
                If _group.Orphaned Then
                    _group._show_disconnected_label()
                End If
            End If
        End If
        _kept_through_disconnect = Nothing
        '...the cubicles that moved off: arranged again, and the ties connecting to them redrawn
        If _laid_out_after_taking_out IsNot Nothing Then
            ' The list is moved to a local and the field cleared before layout, so each entry is
            ' laid out once.
            Dim _to_layout = _laid_out_after_taking_out
            _laid_out_after_taking_out = Nothing
            For Each _was_taken In _to_layout
                If _was_taken Is Nothing OrElse _was_taken.Disposed Then Continue For
                Dim _board As SwitchBoardOM = _was_taken.ActiveSwitchboard
                If _board Is Nothing OrElse _board.Disposed Then Continue For
                _board.Regrow()
                DirectCast(_board, LayoutOM)._RunLayout(True)
            Next
            _redraw_all_tie_lines()
        End If
    End Sub

    'the boards that a board's ties leave without supply, followed on from board to board
    Private Function _carried_with(_board As SwitchBoardOM, _excluding As TieConnection) As List(Of String)
        Dim _carried As New List(Of String)
        ' The start board is marked as seen, so a tie leading back to it is not followed again.
        Dim _seen As New HashSet(Of SwitchBoardOM) From {_board.ActiveSwitchboard}
        Dim _queue As New Queue(Of SwitchBoardOM)
        _queue.Enqueue(_board.ActiveSwitchboard)
        While _queue.Count > 0
            Dim _from As SwitchBoardOM = _queue.Dequeue
            Dim _ties_at As List(Of TieConnection) = _ties.Where(Function(_t) _t IsNot _excluding AndAlso _t.Ties(_from)).ToList
            ' A start board with exactly two ties is a through connection that will be joined, so
            ' nothing is carried.
            If _from Is _board.ActiveSwitchboard AndAlso _ties_at.Count = 2 Then Exit While
            For Each _tie In _ties_at
                Dim _far As SwitchBoardOM = _tie.OtherEnd(_end_at(_tie, _from))
                ' A far board is carried when the tie is dead at it, or when a conducting non-ring
                ' tie feeds it and it has no other supply.
                Dim _fed_by_it = _tie.DeadEnd Is _far OrElse (_tie.Conducts AndAlso Not _tie.Ring AndAlso _tie.FedEnd Is _far AndAlso _other_supply_slots(_far).Count = 0)
                If _fed_by_it AndAlso _seen.Add(_far.ActiveSwitchboard) Then
                    _carried.Add(_board_text(_far))
                    _queue.Enqueue(_far.ActiveSwitchboard)
                End If
            Next
        End While
        Return _carried
    End Function
    Private Shared Function _far_board(_tie As TieConnection, _board As SwitchBoardOM) As SwitchBoardOM
        Dim _end As SwitchBoardOM = _end_at(_tie, _board)
        ' Nothing when _board is not an end of _tie.
        Return If(_end Is Nothing, Nothing, _tie.OtherEnd(_end).ActiveSwitchboard)
    End Function

    '...remove a tie and cable meeting a board on the far side, replacing it with nothing, or with other boards.
    Private Sub _drop_far_end(_tie As TieConnection, _going As SwitchBoardOM, ParamArray _replacing As SwitchBoardOM())
        _remove_tie_end(_tie.OtherEnd(_end_at(_tie, _going)), _replacing)
    End Sub

    '...two ties meeting on a board being taken out are a through connection (a custom move): the pair is kept as a single link between
    '...the boards left at the outer ends - a new link goes in, the old ties go
    Private Sub _join_ties(_x As SwitchBoardOM, _tp As TieConnection, _tq As TieConnection)
        '...the fed leg goes first
        If _tq.FedEnd Is _end_at(_tq, _x) Then
            Dim _swap = _tp
            _tp = _tq
            _tq = _swap
        End If

        Dim _xp As SwitchBoardOM = _end_at(_tp, _x)
        Dim _xq As SwitchBoardOM = _end_at(_tq, _x)
        Dim _p As SwitchBoardOM = _tp.OtherEnd(_xp)
        Dim _q As SwitchBoardOM = _tq.OtherEnd(_xq)
        Dim _u As SwitchBoardOM = _p.ActiveSwitchboard
        Dim _v As SwitchBoardOM = _q.ActiveSwitchboard
        '...the new link is hidden down to its switches only when both old ties were
        Dim _hidden As Boolean = _tp.SwitchesHidden AndAlso _tq.SwitchesHidden
        Dim _through As TieConnection = _install_tie(_u, _v)
        ' When no link can be installed, the two old ties are left in place.
        If _through Is Nothing Then Exit Sub

        '...the cable is taken from _tp
        _copy_tie_cable(_tp, _through)
        Dim _ep As SwitchBoardOM = _end_at(_through, _p.ActiveSwitchboard)
        Dim _eq As SwitchBoardOM = _end_at(_through, _q.ActiveSwitchboard)
        ' _x took its supply through _tp, so supply ran from _p through _x to _q; the new link
        ' carries that path.
        If _tp.FedEnd Is _xp Then
            Dim _x_was_dead As Boolean = _tp.DeadEnd Is _xp
            If _x_was_dead Then
                ' Both switches are closed before re-energising, so the old leg conducts again
                ' while its state is moved.
                _tp.ClosedA = True
                _tp.ClosedB = True
                _re_energise(_tp, _xp)
            End If
            Dim _q_was_dead As Boolean = _tq.DeadEnd Is _q
            If _q_was_dead Then
                _tq.ClosedA = True
                _tq.ClosedB = True
                _re_energise(_tq, _q)
            End If
            ' The feed _tq gave to _q moves onto the new link at _q's end.
            If _tq.Conducts AndAlso Not _tq.Ring AndAlso _tq.FedEnd Is _q Then
                _quiet_open(_tq)
                _feed_on(_through, _eq)
                ' The new link is opened de-energising when either old leg was dead.
                If _x_was_dead OrElse _q_was_dead Then _open_de_energising(_through, _eq)
            ElseIf _tq.Ring AndAlso Not _x_was_dead Then
                '..._tq was a ring: the through link is a ring too
                _quiet_open(_tq)
                _through.ClosedA = True
                _through.ClosedB = True
                _through.Ring = True
            End If
        Else
            '...no tie supplied _x
            Dim _other_need As New List(Of Tuple(Of TieConnection, SwitchBoardOM, SwitchBoardOM))

            For Each _entry In {Tuple.Create(_tp, _p, _eq), Tuple.Create(_tq, _q, _ep)}
                Dim _old As TieConnection = _entry.Item1
                Dim _far_x As SwitchBoardOM = _entry.Item2
                ' _far_keep is the new link's end at the same board as _far_x; a feed is put on
                ' there when no other supply is found.
                Dim _far_keep As SwitchBoardOM = If(_far_x Is _p, _ep, _eq)

                If _old.Conducts AndAlso Not _old.Ring AndAlso _old.FedEnd Is _far_x Then
                    _quiet_open(_old)
                    '...feed the far board from another supply, else through the new link
                    If Not _feed_from_other_supply(_far_x, -1) Then
                        _other_need.Add(Tuple.Create(_old, _far_x, _far_keep))
                    End If
                ElseIf _old.Ring Then
                    _quiet_open(_old)
                End If
            Next
            ' These feeds go on only after both old legs are opened, so the new link never feeds
            ' alongside an old feed.
            For Each _need In _other_need
                _feed_on(_through, _need.Item3)
            Next
        End If

        ' The old ties are removed only after the new link exists, with its two ends given as
        ' replacements.
        _drop_far_end(_tp, _x, _ep, _eq)
        _drop_far_end(_tq, _x, _ep, _eq)
        ' Settled with the hidden state worked out from both old ties.
        _settle_new_ties({_through}, _hidden)
    End Sub


    ''' <summary>
    ''' Why _node may not be replaced by a copy of _pasted, or "" when it may.
    ''' </summary>
    Public Function _paste_replace_refusal(_node As element, _pasted As element) As String
        ' An empty string means the replacement is allowed.
        If _node Is Nothing Then Return ""
        If _node.isOpenTie Then
            Return "The grey node of an open tie cannot be replaced: it stands for the tie, not a circuit."
        End If

        '...is _node itself a tied-in switchboard?
        Dim _tied As SwitchBoardOM = _tied_board_of(_node)
        Dim _below As String = _tied_below(_node, _tied)
        ' A tied board anywhere below blocks the replacement, even when _node itself is not tied.
        If _below <> "" Then
            Return _below & ", below " & _node_name(_node) & ", is tied to other boards: it cannot be replaced with them." & vbCrLf & "Remove those tie connections first."
        End If

        If _tied Is Nothing Then Return ""

        '...only a switchboard of the same type, and DC or AC alike, may replace a tied board
        Dim _board As DistributionBoard = TryCast(_tied.ActiveSwitchboard.TreeNode, DistributionBoard)
        Dim _pasted_branch As DistributionBoard = TryCast(_pasted, DistributionBoard)
        Dim _name As String = _board_text(_tied)
        ' Motor starters and busbar trunking sections or systems are refused, even though they are
        ' distribution boards.
        If _pasted_branch Is Nothing OrElse Not _pasted_branch.isSwitchboard OrElse _pasted_branch.IsMotorStarter OrElse _pasted_branch.BusBarTrunkingSection OrElse _pasted_branch.BusBarTrunkingSystem Then
            Return _name & " is tied to " & _tied_to_text(_tied) & ": what was copied cannot be tied (only a switchboard can), so it cannot replace it."
        End If
        ' type is compared as is and shown with "ph" after it, for example "3ph".
        If Not _board Is Nothing AndAlso DirectCast(_pasted_branch, element).type <> DirectCast(_board, element).type Then
            Return _name & " is tied to " & _tied_to_text(_tied) & ": the board copied is " & DirectCast(_pasted_branch, element).type & "ph, " & _name & " is " & DirectCast(_board, element).type & "ph, so it cannot replace it."
        End If
        If Not _board Is Nothing AndAlso DirectCast(_pasted_branch, element).DC <> DirectCast(_board, element).DC Then
            Return _name & " is tied to " & _tied_to_text(_tied) & ": the board copied is " & If(DirectCast(_pasted_branch, element).DC, "DC", "AC") & ", " & _name & " is " & If(DirectCast(_board, element).DC, "DC", "AC") & ", so it cannot replace it."
        End If
        Return ""
    End Function

    '...the tied-in switchboard that _node stands for, if any
    Private Function _tied_board_of(_node As ElectricalOMCommon.Tree.TreeNode) As SwitchBoardOM
        Dim _type As DistributionBoard = TryCast(_node, DistributionBoard)
        If _type Is Nothing OrElse Not _type.isSwitchboard Then Return Nothing
        Dim _board As SwitchBoardOM = TryCast(DirectCast(_type, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, SwitchBoardOM)
        ' A board with no tie text counts as not tied.
        If _board Is Nothing OrElse _tied_to_text(_board) = "" Then Return Nothing
        Return _board.ActiveSwitchboard
    End Function

    '...the text of the first tied-in switchboard under _node, leaving out those whose feeding tie
    '...reaches _board
    Private Function _tied_below(_node As ElectricalOMCommon.Tree.TreeNode, _board As SwitchBoardOM) As String
        For Each _child As ElectricalOMCommon.Tree.TreeNode In _node.Nodes
            Dim _type As DistributionBoard = TryCast(_child, DistributionBoard)
            Dim _child_board As SwitchBoardOM = If(_type Is Nothing OrElse Not _type.isSwitchboard, Nothing, TryCast(DirectCast(_type, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, SwitchBoardOM))
            If Not _child_board Is Nothing Then
                '...the tie connection _board forms to this other board stays
                Dim _tie As TieConnection = _tie_feeding(_child_board)
                ' A child fed by a tie that reaches _board is skipped, because that tie goes with
                ' _board itself.
                If Not _board Is Nothing AndAlso Not _tie Is Nothing AndAlso _tie.Ties(_board.ActiveSwitchboard) Then
                    Continue For
                End If
                If _tied_to_text(_child_board) <> "" Then Return _board_text(_child_board)
            End If
            ' Deeper levels pass Nothing, so this skip applies only to direct children of _node.
            Dim _deeper As String = _tied_below(_child, Nothing)
            If _deeper <> "" Then Return _deeper
        Next
        Return ""
    End Function

    Private Shared Function _node_name(_node As ElectricalOMCommon.Tree.TreeNode) As String
        ' Removes one leading bracketed tag and the spaces after it: "[A1]  Board 2" becomes
        ' "Board 2".
        Return Regex.Replace(DirectCast(_node, System.Windows.Forms.TreeNode).Text.Trim, "^\[[^\]]*\]\s*", "")
    End Function

End Class
