Imports PelmeRa.Primitives
Imports MiviTro.Geometry

Partial Public Class RootContainer

    Private Sub _remove_disconnected_supply(ByVal _xb As SwitchBoardOM, ByVal _dummy As CircuitOM, ByVal _dummy_node As ElectricalOMCommon.Tree.TreeNode)
        If _dummy Is Nothing Then Return
        For _i As Integer = 0 To _xb.Switchboards.Length - 1
            If Not _xb.Switchboards(_i) Is Nothing AndAlso _xb.Supplies(_i) Is _dummy Then
                Dim _owner As Object = _xb
                ' Supply slots are numbered after the owner's atoms. With 4 atoms, slot 1 is
                ' passed as index 5.
                RemoveSupplyFromSwitchboad(_owner, _i + CInt(_owner.Atoms.Length), False, False)
                Exit For
            End If
        Next
        ' The circuit is deleted only when its node is still in a tree view and has nothing under
        ' it.
        If Not _dummy_node Is Nothing AndAlso Not CType(_dummy_node, System.Windows.Forms.TreeNode).TreeView Is Nothing AndAlso _dummy_node.Nodes.Count = 0 Then
            CType(_dummy, LayoutOM).Deleted = True
            Atoms.Remove(_dummy)
            _dummy_node.Remove()
        End If
    End Sub
    Public Sub _connect_into_tie(ByVal _board As SwitchBoardOM, ByVal _tie As TieConnection)
        'connecting a board into a tie: the tie is split into two new ties through
        'the board, and the board's own supply circuit, if left unused, is removed
        If _board Is Nothing OrElse _tie Is Nothing OrElse Not _tie.IsValid Then Return
        Dim _b = _board.ActiveSwitchboard
        Dim _choice As OpenPointChoice = Nothing
        ' Only an open tie asks for an open point. Cancelling returns before any undo step or
        ' redraw change.
        If Not _tie.Conducts Then
            Dim _cancelled As Boolean = False
            _choice = _ask_open_point(_tie, _board_text(_b), _cancelled)
            If _cancelled Then Return
        End If
        Dim _tp As SwitchBoardOM, _tq As SwitchBoardOM
        _sides_of(_tie, _tp, _tq)
        Dim _sup_circ = TryCast(_b.ActiveSupply, CircuitOM)
        Dim _dummy_node As ElectricalOMCommon.Tree.TreeNode = If(_sup_circ Is Nothing, Nothing, _sup_circ.TreeNode)
        Dim _ida = DisableRedraw()
        _schematics_control._main.Cursor = Cursors.WaitCursor
        Dim _undo As Integer
        TreeView._RaiseNeedsBeginUndo("Connect into tie", True, _undo)
        _copy_for_undo()
        _check_undo_ties()
        Dim _failed As Boolean
        _begin_chain_edit()
        Try
            _b.Orphaned = False
            _b._hide_disconnected_label()
            Dim _t1 = _install_tie(_tp.ActiveSwitchboard, _b.ActiveSwitchboard)
            Dim _t2 = If(_t1 Is Nothing, Nothing, _install_tie(_b.ActiveSwitchboard, _tq.ActiveSwitchboard))
            ' If either new tie can't be installed, the split is skipped and the old tie stays.
            If _t1 Is Nothing OrElse _t2 Is Nothing Then
                If Not _t1 Is Nothing Then _drop_tie(_t1)
                Exit Try
            End If
            _feed_on(_t1, _t1.EndB)
            _remove_disconnected_supply(_t1.EndB.ActiveSwitchboard, _sup_circ, _dummy_node)
            'carry the old tie's cable over to the two new ties
            _split_tie(_tie, _t1, _t2, _end_at(_tie, _tp.ActiveSwitchboard), _end_at(_tie, _tq.ActiveSwitchboard), If(_choice Is Nothing, Nothing, _choice.Feeder))
            _settle_new_ties({_t1, _t2})
        Catch
            _failed = True
            Throw
        Finally
            _end_chain_edit()
            If _failed Then
                TreeView._RaiseNeedsEndUndo(_undo)
                EnableRedraw(_ida, True)
                _schematics_control._main.Cursor = Cursors.Default
            End If
        End Try
        ' The selection is made after the chain edit has ended, and only when the node is in a
        ' tree view.
        Dim _node = _board.ActiveSwitchboard.TreeNode
        If Not _node Is Nothing AndAlso Not CType(_node, System.Windows.Forms.TreeNode).TreeView Is Nothing Then TreeView.SelectedNode = _node
        TreeView._RaiseNeedsEndUndo(_undo)
        EnableRedraw(_ida, True)
        _schematics_control._main.Cursor = Cursors.Default
        _schematics_control._main.RecalculateAllSupplies()
        TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        _doc.Redraw(True)
    End Sub
    ''' <summary>
    ''' The tie, if any, in the slot of <paramref name="_board"/>'s active
    ''' switchboard that conducts, is not a ring and feeds that switchboard.
    ''' </summary>
    Public Function _tie_feeding(ByVal _board As SwitchBoardOM) As TieConnection
        Dim _b = If(_board Is Nothing, Nothing, _board.ActiveSwitchboard)
        If _b Is Nothing Then Return Nothing
        Dim _t = TieOfSlot(_b)
        ' Open, ring, or feeding the other end: Nothing.
        If _t Is Nothing OrElse Not _t.Conducts OrElse _t.Ring OrElse Not _t.FedEnd Is _b Then Return Nothing
        Return _t
    End Function
    Public Function _tied_to_text(ByVal _board As SwitchBoardOM) As String
        Dim _b = If(_board Is Nothing, Nothing, _board.ActiveSwitchboard)
        If _b Is Nothing Then Return ""
        'the boards at the other ends of the ties of _board, each named once
        Return String.Join(", ", (From _t In _ties Where Not _t Is Nothing AndAlso (_t.EndA Is _b OrElse _t.EndB Is _b) _
            Select _board_text(_t.OtherEnd(_b)) Distinct))
    End Function
    Public Sub _remove_tie_connection(ByVal _tie As TieConnection)
        If _tie Is Nothing OrElse Not _tie.IsValid Then Return
        'the end losing the supply: the fed end of a conducting tie that is not a
        'ring, otherwise the dead end
        Dim _lost As SwitchBoardOM = If(_tie.Conducts AndAlso Not _tie.Ring, _tie.FedEnd, _tie.DeadEnd)
        ' True only when the losing end is the dead end. That end is energised before removal and
        ' de-energised again on cancel.
        Dim _lost_only_supply As Boolean = Not _lost Is Nothing AndAlso _tie.DeadEnd Is _lost
        Dim _going_disconnected As Boolean = False, _warning As String = ""
        If Not _lost Is Nothing Then
            Dim _b = _lost.ActiveSwitchboard, _slot = TieConnection.SlotOf(_lost)
            If _slots_but(_b, _slot, Nothing).Any(Function(_x) _is_supply_feed(_b, _x)) Then
                _warning = _board_text(_lost) & " is fed from another of its supplies."
            ElseIf _kept_through_ties(_b, _slot) Then
                _warning = _board_text(_lost) & " is fed through another of its ties (asked)."
            Else
                _going_disconnected = True
                Dim _carried = _carried_with(_b, _tie)
                _warning = _board_text(_lost) & " has no other supply: it is disconnected, with its circuits" & If(_carried.Count = 0, ".", " and " & String.Join(", ", _carried) & " tied to it (no supply of their own).")
                'cancel leaves the tie in place
                If Not _take_out_of_ties(_b, True, _tie) Then Return
            End If
        End If
        ' The default button is No, so Enter keeps the tie. Any answer but Yes returns before an
        ' undo step is opened.
        If Not MessageBox.Show("Remove the tie between " & _board_text(_tie.EndA) & " and " & _board_text(_tie.EndB) & "?" & If(_warning = "", "", vbNewLine & _warning), _remove_tie_caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.Yes Then Return
        Dim _undo As Integer, _ida = DisableRedraw()
        Dim _cancel As Boolean
        'Display wait cursor since this process might take a while...
        _schematics_control._main.Cursor = Cursors.WaitCursor
        TreeView._RaiseNeedsBeginUndo(_remove_tie_caption, True, _undo)
        _copy_for_undo()
        _check_undo_ties()
        _begin_chain_edit()
        Try
            If Not _lost Is Nothing Then
                If _lost_only_supply Then
                    'the dead end is re-energised before the tie is removed
                    _tie.ClosedA = True
                    _tie.ClosedB = True
                    _re_energise(_tie, _lost)
                End If
                If Not _going_disconnected Then
                    _quiet_open(_tie)
                    If Not _take_other_supply_before_removal(_lost.ActiveSwitchboard, TieConnection.SlotOf(_lost), _cancel, Nothing, True) Then
                        'cancel - the tie reverts to its former state
                        If _lost_only_supply Then
                            _de_energise(_tie, _lost)
                        Else
                            _tie.ClosedA = True
                            _tie.ClosedB = True
                        End If
                        ' This skips the removal. The Finally block still closes the undo step and
                        ' restores redraw and the cursor.
                        Exit Try
                    End If
                End If
            End If
            If _going_disconnected Then
                Dim _b = _lost.ActiveSwitchboard, _other = _tie.OtherEnd(_lost)
                ' Only the other end's supply is removed here; the losing board is handed to
                ' DisconnectForTieRemoval.
                _remove_tie_end(_other, Nothing)
                _ties.Remove(_tie)
                _being_taken_out = _b
                ' Created on first use and kept until the layout after the disconnection.
                If _laid_out_after_taking_out Is Nothing Then _laid_out_after_taking_out = New List(Of SwitchBoardOM)
                _laid_out_after_taking_out.Add(_other)
                _schematics_control._main.DisconnectForTieRemoval(_b)
            Else
                _drop_tie(_tie)
            End If
            _redraw_all_tie_lines()
        Finally
            _end_chain_edit()
            TreeView._RaiseNeedsEndUndo(_undo)
            EnableRedraw(_ida, True)
            _schematics_control._main.Cursor = Cursors.Default
        End Try
        _schematics_control._main.RecalculateAllSupplies()
        TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        _doc.Redraw(True)
    End Sub
    Private Shared Function _tie_state_text(ByVal _tie As TieConnection) As String
        ' A ring is described before its switch states.
        If _tie.Ring Then Return "a closed ring"
        Dim _fed = _tie.FedEnd
        If _tie.Conducts Then Return If(_fed Is Nothing, "closed, feeding neither", "closed, feeding " & _board_text(_fed))
        Return If(_fed Is Nothing, "open", "open, " & _board_text(_fed) & " de-energised")
    End Function

    '--split of a tie at its chosen open point---------

    ''' <summary>
    ''' Splits tie <paramref name="_tie"/>, whose two new ties
    ''' <paramref name="_t1"/> and <paramref name="_t2"/> are already installed:
    ''' the old tie's cable is carried over to the new ties, their switches are
    ''' set from the old tie's state (<paramref name="_tp"/> and
    ''' <paramref name="_tq"/> being its ends, <paramref name="_feeder"/> the
    ''' chosen feeder, if any), and the old tie is dropped.
    ''' </summary>
    Private Sub _split_tie(ByVal _tie As TieConnection, ByVal _t1 As TieConnection, ByVal _t2 As TieConnection, ByVal _tp As SwitchBoardOM, ByVal _tq As SwitchBoardOM, ByVal _feeder As SwitchBoardOM)
        'the end of _t1 at the first end of _t2, and the other end of _t1
        Dim _side = _end_at(_t1, _t2.EndA.ActiveSwitchboard)
        Dim _tc = _t1.OtherEnd(_side)
        Dim _nc = _t2.EndA, _nd = _t2.EndB
        'carry the tied cable (and its objects) from the old tie onto the new ties
        For Each _t In {_t1, _t2} : _copy_tie_cable(_tie, _t) : Next
        ' Read before the dead end is re-energised, because that changes both values.
        Dim _was_open = Not _tie.Conducts, _dead = _tie.DeadEnd
        ' The dead end is energised only for the split. If the old tie was open, it is opened
        ' again below.
        If Not _dead Is Nothing Then
            _tie.ClosedA = True
            _tie.ClosedB = True
            _re_energise(_tie, _dead)
        End If
        If _tie.Ring Then
            _quiet_open(_tie)
            _t2.ClosedA = True : _t2.ClosedB = True
            _t2.Ring = True
        Else
            ' If the old tie conducts but feeds neither _tp nor _tq, no new tie is fed.
            If _tie.Conducts Then
                If _tie.FedEnd Is _tq Then
                    _quiet_open(_tie)
                    _feed_on(_t2, _nd)
                ElseIf _tie.FedEnd Is _tp Then
                    _quiet_open(_t1)
                    _feed_on(_t2, _nc)
                    _quiet_open(_tie)
                    _feed_on(_t1, _tc)
                End If
            End If
        End If
        ' An old open tie leaves its dead side open again. With no chosen feeder, both new ties
        ' are opened. With _tp as feeder, the ties stay as set above.
        If _was_open Then
            If Not _dead Is Nothing Then
                Dim _k As TieConnection = If(_dead Is _tq, _t2, _t1), _fed As SwitchBoardOM = If(_dead Is _tq, _nd, _tc)
                _open_de_energising(_k, _fed)
                If _feeder Is Nothing Then _open_de_energising(If(_k Is _t2, _t1, _t2), If(_k Is _t2, _side, _nc))
            ElseIf _feeder Is _tq Then
                _quiet_open(_t1)
                _feed_on(_t2, _nc)
            ElseIf _feeder Is Nothing Then
                _open_de_energising(_t1, _side)
            End If
        End If
        ' _tc and _nd replace the old ends, so they can take over the layout manager.
        _drop_tie(_tie, _tc, _nd)
    End Sub
    ''' <summary>
    ''' This only sets the switch flags; unlike _open_de_energising, it de-energises nothing.
    ''' </summary>
    Private Shared Sub _quiet_open(ByVal _tie As TieConnection)
        _tie.ClosedA = False
        _tie.ClosedB = False
        _tie.Ring = False
    End Sub
    Private Sub _feed_on(ByVal _tie As TieConnection, ByVal _fed As SwitchBoardOM)
        'the tie is closed only when the supply reaches _fed through it
        If _feed_through_tie(_tie, _fed, Nothing) Then
            _tie.ClosedA = True
            _tie.ClosedB = True
            _tie.Ring = False
        End If
    End Sub
    Private Sub _open_de_energising(ByVal _tie As TieConnection, ByVal _fed As SwitchBoardOM)
        ' A no-op unless _fed is the end the tie now feeds.
        If _tie.FedEnd Is _fed Then
            _quiet_open(_tie)
            _de_energise(_tie, _fed)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the cable and devices of the cable-holding end of
    ''' <paramref name="_from"/> onto that of <paramref name="_to"/>, recording
    ''' the latter for undo first.
    ''' </summary>
    Private Sub _copy_tie_cable(ByVal _from As TieConnection, ByVal _to As TieConnection)
        ' The cable holder is used when it is an end of the tie, otherwise EndB.
        Dim _db1 = TryCast((If(_from.IsEnd(_from.CableHolder), _from.CableHolder, _from.EndB)).TreeNode, ElectricalOMCommon.db)
        Dim _db2 = TryCast((If(_to.IsEnd(_to.CableHolder), _to.CableHolder, _to.EndB)).TreeNode, ElectricalOMCommon.db)
        ' Nothing is copied unless both ends are distribution boards and different ones.
        If _db1 Is Nothing OrElse _db2 Is Nothing OrElse _db1 Is _db2 Then Return
        _record_tie_end_for_undo(_db2)
        _db2._mirror_conductor(_db1, False, True, True) 'mirror cables
        _db2._mirror_devices(_db1, True, True, True, True, True, True) 'mirror all obj options, labels, etc
    End Sub
    ''' <summary>
    ''' Drops tie <paramref name="_tie"/>, removing the supply of each of its
    ''' ends; <paramref name="_replacing"/> are the ends of the ties that take
    ''' its place.
    ''' </summary>
    Private Sub _drop_tie(ByVal _tie As TieConnection, ParamArray ByVal _replacing As SwitchBoardOM())
        For Each _end In {_tie.EndA, _tie.EndB}
            _remove_tie_end(_end, _replacing)
        Next
        _ties.Remove(_tie)
    End Sub
    Private Sub _remove_tie_end(ByVal _end As SwitchBoardOM, ByVal _replacing As SwitchBoardOM())
        ' Null or disposed ends, and ends with no slot (below 0), are skipped.
        If _end Is Nothing OrElse _end.Disposed OrElse TieConnection.SlotOf(_end) < 0 Then Return
        Dim _b = _end.ActiveSwitchboard
        ' An end that is its own active switchboard has no tie supply to remove.
        If _b Is _end Then Return
        ' Read before the supply is removed, since the removal changes the slots.
        Dim _was_active = _b.LayoutManagerSupplyIndex = TieConnection.SlotOf(_end)
        ' A null _replacing counts as empty. The end itself is never chosen.
        Dim _shown = If(_replacing, New SwitchBoardOM() {}).FirstOrDefault(Function(_x) Not _x Is _end AndAlso _x.ActiveSwitchboard Is _b)
        Dim _owner As Object = _b
        ' Same numbering as the supplies: the slot is offset by the board's atom count.
        RemoveSupplyFromSwitchboad(_owner, TieConnection.SlotOf(_end) + CInt(_owner.Atoms.Length), False, False)
        'when the removed supply held the layout manager, a replacing end on the
        'same board takes it over
        If _was_active AndAlso Not _shown Is Nothing Then
            Dim _i = _shown.ActiveSwitchboard, _s = TieConnection.SlotOf(_shown)
            ' Only a valid slot that isn't already the manager, holding a GroupOM, can take over.
            If _s >= 0 AndAlso _i.LayoutManagerSupplyIndex <> _s Then
                Dim _gm = TryCast(_i.Supplies(_s), GroupOM)
                If Not _gm Is Nothing Then
                    _i._change_layout_manager(_gm, CUInt(_i.SuppliesIndexesArray(_s)), CUInt(_s))
                End If
            End If
        End If
    End Sub
    Private Sub _settle_new_ties(ByVal _new As IEnumerable(Of TieConnection), Optional ByVal _hidden As Boolean = False)
        'a conducting tie hides its switches when asked to, when they were hidden
        'already, or by default; both ends re-order their supplies
        For Each _t In _new.Where(Function(_x) Not _x Is Nothing AndAlso _x.IsValid).ToList
            ' A tie that doesn't conduct always shows its switches.
            _t.SwitchesHidden = _t.Conducts AndAlso (_hidden OrElse _t.SwitchesHidden OrElse _tie_hidden_by_default(_t.EndA, _t.EndB))
            _t.EndA.ActiveSwitchboard._perform_supplies_reordering()
            _t.EndB.ActiveSwitchboard._perform_supplies_reordering()
            _sync_tie(_t)
        Next
        _redraw_all_tie_lines()
    End Sub
    Private Sub _take_place_of(ByVal _x As SwitchBoardOM, ByVal _was As Outline, ByVal _upright As Boolean, ByVal _after As Boolean)
        'the board is moved so that its facing edge lines up with that of the
        'outline it had on the same layer
        Dim _o = _outline_of(_x.ActiveSwitchboard)
        ' A board on another layer, or with no outline, is left where it is.
        If _o Is Nothing OrElse _was Is Nothing OrElse _o.Layer <> _was.Layer Then Return
        Dim _o_smallest As Integer
        Dim _gap = _facing_edge(_o, _upright, _after, False, _o_smallest)
        Dim _was_edge = _facing_edge(_was, _upright, _after, False, _o_smallest)
        ' The out value from the edge calls acts as a multiplier. With -1 and edges 10 and 14, the
        ' shift is -1 * (10 - 14) = 4 and the motion is -4, so the board only moves towards the
        ' old outline.
        Dim _shift = _o_smallest * (_was_edge - _gap)
        If _shift <= 0.001 Then Return
        Dim _motion = If(_upright, New gPoint(0, _o_smallest * _shift, 0), New gPoint(_o_smallest * _shift, 0, 0))
        _move_board(_x.ActiveSwitchboard, _motion)
    End Sub
    ''' <summary>
    ''' Moves <paramref name="_moves"/>'s board, together with the boards fed
    ''' through its ties that lie further on, until its parts are clear of the
    ''' parts of <paramref name="_x"/>'s board; <paramref name="_stays"/>'s
    ''' board is never moved.
    ''' </summary>
    Private Sub _move_on_beyond(ByVal _x As SwitchBoardOM, ByVal _stays As SwitchBoardOM, ByVal _moves As SwitchBoardOM, ByVal _upright As Boolean, ByVal _after As Boolean)
        Dim _step As Integer
        Dim _b = _x.ActiveSwitchboard, _mb = _moves.ActiveSwitchboard
        Dim _bo = _outline_of(_b), _mo = _outline_of(_mb)
        ' Nothing moves unless both outlines share a layer and overlap across the move direction.
        If _bo Is Nothing OrElse _mo Is Nothing OrElse _bo.Layer <> _mo.Layer OrElse Not If(_upright, _bo.OverlapsX(_mo), _bo.OverlapsY(_mo)) Then Return
        'the distance that takes the outline _moving clear of the outline _fixed
        Dim _outline_gap As MergeFunction(Of Outline, Outline, Double, Double) =
            Function(_moving As Outline, _fixed As Outline, _clearance As Double) As Double
                Dim _other_side As Integer
                Dim _fixed_edge = _facing_edge(_fixed, _upright, _after, False, _step)
                Dim _moving_edge = _facing_edge(_moving, _upright, Not _after, False, _other_side)
                ' With a fixed edge of 20, a moving edge of 18 and a step of 1, the gap is 20 - 18
                ' + 6 = 8.
                Return _step * (_fixed_edge - _moving_edge) + _clearance
            End Function
        'the widest of the facing gaps between the parts
        Dim _gap = _outline_gap(_mo, _bo, 6)
        Dim _fixed_parts = _part_outlines(_b)
        For Each _p In _part_outlines(_mb)
            For Each _q In _fixed_parts
                If Not If(_upright, _p.OverlapsX(_q), _p.OverlapsY(_q)) Then Continue For
                _gap = Math.Max(_gap, _outline_gap(_p, _q, 3))
            Next
        Next
        ' A gap of 0.001 or less moves nothing.
        If _gap <= 0.001 Then Return
        Dim _motion = If(_upright, New gPoint(0, _step * _gap, 0), New gPoint(_step * _gap, 0, 0))
        'the position of a board along the direction of the move
        Dim _axis_of As ValueMapper(Of CircuitOM, Double) = Function(_c As CircuitOM) If(_upright, DirectCast(_c, BaseOM)(False).y, DirectCast(_c, BaseOM)(False).x)
        Dim _start = _axis_of(_mb)
        'the moving board and the boards fed through its ties further on, on its layer
        Dim _group As New List(Of SwitchBoardOM) From {_mb}
        Dim _queue As New Queue(Of SwitchBoardOM)
        _queue.Enqueue(_mb)
        While _queue.Count > 0
            Dim _z = _queue.Dequeue()
            ' Only conducting, non-ring ties are followed.
            For Each _t In _ties.Where(Function(_x2) _x2.IsEnd(_z) AndAlso Not _x2.Ring AndAlso _x2.Conducts).ToList
                Dim _y = _t.OtherEnd(_end_at(_t, _z)).ActiveSwitchboard
                ' The group takes in only boards further along the move direction, on the same
                ' layer, and never the staying board or _x's board. Each board is taken once.
                If Not _y Is _stays.ActiveSwitchboard AndAlso Not _y Is _b AndAlso Not _group.Contains(_y) AndAlso Not _step * (_axis_of(_y) - _start) <= 0 AndAlso DirectCast(_y, BaseOM).Layer(False) Is DirectCast(_mb, BaseOM).Layer(False) Then
                    _group.Add(_y)
                    _queue.Enqueue(_y)
                End If
            Next
        End While
        ' Positions are taken before any board moves, so the remainders below are measured against
        ' where each board started.
        Dim _o = _group.ToDictionary(Function(_k) _k, Function(_k) New gPoint(DirectCast(_k, BaseOM)(False)))
        'each board is moved by what is left of the motion after the moves before
        For Each _y In _group
            Dim _c = DirectCast(_y, BaseOM)(False) - _o(_y)
            Dim _d = _motion - _c
            If Not Math.Abs(_d.x) < 0.001 OrElse Not Math.Abs(_d.y) < 0.001 Then _move_board(_y, _d)
        Next
        _redraw_all_tie_lines()
    End Sub
    'the outlines of a board's parts on its layer: its own and those of its
    'arrangement parts
    Private Function _part_outlines(ByVal _board As SwitchBoardOM) As List(Of Outline)
        Dim _result As New List(Of Outline)
        Dim _main = _outline_of(_board)
        ' A board with no outline gives an empty list. Parts on other layers are left out.
        If _main Is Nothing Then Return _result
        _result.Add(_main)
        For Each _c In _arrangement_parts(_board)
            Dim _o = _outline_of(_c)
            If Not _o Is Nothing AndAlso _o.Layer = _main.Layer Then _result.Add(_o)
        Next
        Return _result
    End Function
    ''' <summary>
    ''' Calls are compiled out unless DEBUG is defined.
    ''' </summary>
    <Conditional("DEBUG")>
    Private Sub _trace_move_on_beyond(ByVal _new_board As SwitchBoardOM, ByVal _board As SwitchBoardOM, ByVal _after As Boolean, ByVal _bo As Outline, ByVal _xo As Outline, ByVal _amount As Double)
        Dim _new_outline = _arrangement_outline_of(_new_board)
        Dim _board_outline = _arrangement_outline_of(_board)
        Dim _text As ValueTransform(Of Outline, String) = Function(_o As Outline) If(_o Is Nothing, "none", CStr(Math.Round(_o.MinX, 2)) & ".." & CStr(Math.Round(_o.MaxX, 2)) & " x " & CStr(Math.Round(_o.MinY, 2)) & ".." & CStr(Math.Round(_o.MaxY, 2)))
        Dim _manager = _new_board.LayoutManager
    End Sub
End Class
