' Repositions tied switchboard sections so that they sit beside the board they are tied to, along
' the stacking axis chosen by _is_upright: the Y axis when upright, otherwise the X axis.
' _clear_rows_under is the batch pass for newly placed boards. It re-runs layout for groups that
' overlap a new board, pushes overlapping tied sections out of the way, and then slides each new
' tied board clear of its neighbours. _keep_beside moves a single section next to its board.
' _record_beside stores the resulting edges, parts and gaps in _beside_records, keyed by section,
' and _forget_beside_records_but prunes that store. Gaps of 6 units are kept between outlines, and
' 3 units between arrangement outlines, which are a board plus the tree parts hanging under it.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Undo
Imports System.Runtime.CompilerServices
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports System.Windows.Forms

Partial Public Class RootContainer
    Implements ISerializable, IUndoRedo, IUndoHistoryOwner



#Region "Layout"

    ''' <summary>
    ''' Takes the newly placed boards and clears whatever overlaps them, in up to three passes.
    ''' Groups lying on a new board have their owning layout re-run, and tied sections are shifted 6
    ''' units past it. Each new tied board is then moved clear of neighbours, the ties of every
    ''' moved section are resequenced and synchronized, and all tie lines are redrawn.
    ''' </summary>
    Public Sub _clear_rows_under(_new_boards As IEnumerable(Of SwitchBoardOM))

        ' Null entries are dropped and boards are reduced to their active switchboard, so two
        ' inputs sharing one active board count once.
        Dim _new_switchboards As List(Of SwitchBoardOM) = (From _b In _new_boards Where _b IsNot Nothing Select _b.ActiveSwitchboard).Distinct.ToList
        If _new_switchboards.Count = 0 Then Exit Sub

        ' Snapshot of the tied sections, taken once before anything moves; membership in it
        ' decides whether a board is shifted directly or handled by re-running its owner's layout.
        Dim _section_positions As Dictionary(Of SwitchBoardOM, gPoint) = _tie_sections()

        ' A section can be added once per pass or per retry, so this list may hold duplicates; it
        ' is passed through Distinct before the ties are resynchronized.
        Dim _changed_sections As New List(Of SwitchBoardOM)

        'Determine all items connected by a tie to the changed boards
        Dim _overlaps = Function(_p As RootContainer.Outline, _q As RootContainer.Outline) _p IsNot Nothing AndAlso _q IsNot Nothing AndAlso _p.Layer Is _q.Layer AndAlso _p.MinX < _q.MaxX AndAlso _q.MinX < _p.MaxX AndAlso _p.MinY < _q.MaxY AndAlso _q.MinY < _p.MaxY

        ' Candidates are all groups plus the active switchboard at each end of every valid tie,
        ' with no duplicates added from the ties.
        Dim _checks_list As New List(Of Object)(_all_groups(Nothing))
        For Each _tie In _ties.Where(Function(_x) _x.IsValid).ToList
            For Each _end In {_tie.EndA, _tie.EndB}
                If Not _checks_list.Contains(_end.ActiveSwitchboard) Then _checks_list.Add(_end.ActiveSwitchboard)
            Next
        Next

        ' Pass counter for the REDO_METHOD loop; with the check against 3 below, the scan runs at
        ' most three times.
        Dim _counter As Integer = 1

' The jump back lands above the two declarations below, so each pass starts with an empty repeat
' list and a cleared flag.
REDO_METHOD:    'Run on groups below boards'

        'Run layout for all materials on top-down rows
        Dim _repeating_list As New List(Of SwitchBoardOM)
        Dim _repeat_required As Boolean = False
        For Each _entity In _checks_list
            Dim _switchboard As SwitchBoardOM = TryCast(_entity, SwitchBoardOM)
            If _switchboard Is Nothing Then Continue For

            _switchboard = _switchboard.ActiveSwitchboard

            'Not deal with switchboard if itself or its top is a tied one'
            If _switchboard IsNot Nothing AndAlso Not _new_switchboards.Contains(_switchboard) Then
                ' Manual-mode boards are left alone unless they are tied sections, which are
                ' always eligible to be pushed.
                If _switchboard.IsManualMode = False OrElse _section_positions.ContainsKey(_switchboard) Then

                    'Get top mode'
                    Dim _top As SwitchBoardOM = TryCast(_switchboard.LayoutManager, SwitchBoardOM)
                    ' A board whose owner is already queued for a layout re-run in this pass is
                    ' skipped, because the re-run will reposition it anyway.
                    If _top IsNot Nothing AndAlso _repeating_list.Contains(_top.ActiveSwitchboard) = False Then
                        'Get outline of item
                        Dim _outline = _outline_of(_switchboard)
                        If _outline IsNot Nothing Then
                            For Each _tied_board In _new_switchboards
                                ' Boards in an ancestor or descendant relation with the new board
                                ' are skipped, since a parent always contains its children's
                                ' outlines.
                                If _is_below_in_tree(_tied_board, _switchboard) = False AndAlso _is_below_in_tree(_switchboard, _tied_board) = False Then
                                    'Check if there is any item that lays on the way'
                                    Dim _overlap_outline = _outline_of(_tied_board)
                                    ' The overlap test is strict and layer-bound: outlines that
                                    ' only touch edges, or that lie on different layers, do not
                                    ' count.
                                    Dim _overlaps_result As Boolean = _overlaps(_overlap_outline, _outline)
                                    ' A tied section that does not overlap gets a second test
                                    ' against the new board's outline padded by 5.99 on the
                                    ' stacking axis, so a section closer than the 6-unit gap still
                                    ' counts as in the way.
                                    If _overlaps_result = False AndAlso _section_positions.ContainsKey(_switchboard) Then
                                        If _overlap_outline IsNot Nothing Then
                                            Dim _section_manager As SwitchBoardOM = TryCast(_switchboard.LayoutManager, SwitchBoardOM)
                                            Dim _section_upright As Boolean = _section_manager IsNot Nothing AndAlso _is_upright(_section_manager.ActiveSwitchboard)
                                            ' Example: for a non-upright manager and a new board
                                            ' spanning X 0..10, the padded outline spans X
                                            ' -5.99..15.99 with Y unchanged, so a section starting
                                            ' at X 14 now overlaps.
                                            Dim _padded_outline As New RootContainer.Outline() With {.Layer = _overlap_outline.Layer, .MinX = _overlap_outline.MinX - If(_section_upright, 0, 5.99), .MaxX = _overlap_outline.MaxX + If(_section_upright, 0, 5.99), .MinY = _overlap_outline.MinY - If(_section_upright, 5.99, 0), .MaxY = _overlap_outline.MaxY + If(_section_upright, 5.99, 0)}
                                            _overlaps_result = _overlaps(_padded_outline, _outline)
                                        End If
                                    End If
                                    ' Only the first overlapping new board is acted on (Exit For
                                    ' below). Tied sections are moved directly; any other board
                                    ' queues its owner for a layout re-run.
                                    If _overlaps_result Then
                                        If _section_positions.ContainsKey(_switchboard) Then
                                            Dim _board_switchboard As SwitchBoardOM = DirectCast(_switchboard.LayoutManager, SwitchBoardOM).ActiveSwitchboard
                                            Dim _upright As Boolean = _is_upright(_board_switchboard)
                                            Dim _tied_outline = _outline_of(_board_switchboard)
                                            ' Without an outline for the section's owner the side
                                            ' cannot be decided, so this board is dropped for the
                                            ' pass.
                                            If _tied_outline Is Nothing Then Exit For
                                            Dim _after As Boolean = _stands_after(_outline, _tied_outline, _upright)
                                            ' Upright layouts stack with "after" pointing toward
                                            ' smaller Y, so the sense is inverted to decide
                                            ' whether the section goes past the new board's
                                            ' maximum edge or its minimum edge.
                                            Dim _greater_than = If(_upright, _after = False, _after)
                                            ' Example, not upright and _greater_than: new board X
                                            ' 0..10 and section X 8..20 give 10 + 6 - 8 = 8,
                                            ' leaving the section at X 16..28, 6 units clear.
                                            Dim _shift_by As Double = If(_upright,
                                                                         If(_greater_than, _overlap_outline.MaxY + 6 - _outline.MinY, _overlap_outline.MinY - 6 - _outline.MaxY),
                                                                         If(_greater_than, _overlap_outline.MaxX + 6 - _outline.MinX, _overlap_outline.MinX - 6 - _outline.MaxX))

                                            _move_board(_switchboard, If(_upright, New gPoint(0, _shift_by, 0), New gPoint(_shift_by, 0, 0)))
                                            _record_beside(_switchboard, DirectCast(_switchboard.LayoutManager, SwitchBoardOM).ActiveSwitchboard)
                                            _changed_sections.Add(_switchboard)
                                            _repeat_required = True
                                        Else : _repeating_list.Add(_top.ActiveSwitchboard)
                                        End If
                                        Exit For
                                    End If
                                End If
                            Next
                        End If
                    End If
                End If
            End If
        Next

        ' Count is used as a Boolean here, so any queued owner or any directly moved section
        ' triggers the re-runs and another pass.
        If _repeating_list.Count OrElse _repeat_required Then
            For Each _switchboard In _repeating_list
                DirectCast(_switchboard, LayoutOM)._RunLayout(True)
            Next
            ' After the third pass the loop stops even if overlaps remain, and processing
            ' continues with the stacking step.
            If _counter < 3 Then
                _counter += 1
                GoTo REDO_METHOD
            End If
        End If

        'Stack boards beside tie'
        For Each _board In _new_switchboards
            'Get the corresponding tie'
            If _section_positions.ContainsKey(_board) Then
                ' A tied board's layout manager is the board holding the tie slot; the new board
                ' is stacked beside that manager's active switchboard.
                Dim _section As SwitchBoardOM = TryCast(_board.LayoutManager, SwitchBoardOM)
                If _section Is Nothing Then Continue For

                _section = _section.ActiveSwitchboard
                ' Retry counter for REDO_FOLLOWING; each board is moved at most ten times, because
                ' one move can create a new overlap.
                Dim _counter_2 As Integer = 1

REDO_FOLLOWING:

                'Reposition base outline'
                Dim _board_outline = _outline_of(_board)
                Dim _section_outline = _outline_of(_section)
                ' Continue For here ends work on this board entirely and moves to the next new
                ' board, not to another retry.
                If _board_outline Is Nothing OrElse _section_outline Is Nothing Then Continue For

                Dim _upright = _is_upright(_section)
                ' The side of the section that the board sits on fixes the direction in which the
                ' board is pushed.
                Dim _after = _stands_after(_board_outline, _section_outline, _upright)
                ' Reset on every retry, so each attempt computes a fresh shift from the current
                ' outlines.
                Dim _shift_by As Double = 0.0

                For Each _entity In _checks_list
                    Dim _checked As SwitchBoardOM = TryCast(_entity, SwitchBoardOM)
                    If _checked Is Nothing Then Continue For
                    _checked = _checked.ActiveSwitchboard

                    'Not deal with switchboard if itself or its top is a tied one'
                    If _checked Is Nothing OrElse _checked Is _board OrElse _checked Is _section _
                    OrElse _is_below_in_tree(_checked, _board) OrElse _is_below_in_tree(_board, _checked) Then Continue For

                    'Get outline of component'
                    Dim _checked_outline = _outline_of(_checked)
                    ' Only switchboards overlapping the board's current outline, strictly and on
                    ' the same layer, contribute to the shift.
                    If _checked_outline Is Nothing _
                    OrElse Not (_checked_outline.Layer Is _board_outline.Layer _
                                AndAlso _board_outline.MinX < _checked_outline.MaxX _
                                AndAlso _checked_outline.MinX < _board_outline.MaxX _
                                AndAlso _board_outline.MinY < _checked_outline.MaxY _
                                AndAlso _checked_outline.MinY < _board_outline.MaxY) _
                    Then Continue For

                    ' The shift grows toward the board's side only: Max keeps it at or above 0 and
                    ' Min keeps it at or below 0. Example, not upright and _after: board X 20..30
                    ' overlapping a switchboard at X 25..40 gives 40 + 6 - 20 = 26, placing the
                    ' board at X 46..56.
                    If _upright Then
                        'For sections, align left side'
                        _shift_by = If(_after, Math.Min(_shift_by, _checked_outline.MinY - 6 - _board_outline.MaxY), Math.Max(_shift_by, _checked_outline.MaxY + 6 - _board_outline.MinY))
                    Else : _shift_by = If(_after, Math.Max(_shift_by, _checked_outline.MaxX + 6 - _board_outline.MinX), Math.Min(_shift_by, _checked_outline.MinX - 6 - _board_outline.MaxX))
                    End If

                Next

                ' Nothing overlapped, or the shift is negligible, so this board is settled and no
                ' record or retry is needed.
                If Math.Abs(_shift_by) < 0.001 Then Continue For

                _move_board(_board, If(_upright, New gPoint(0, _shift_by, 0), New gPoint(_shift_by, 0, 0)))

                _record_beside(_board, _section)

                'Track it as a modified board'
                _changed_sections.Add(_board)

                'Move up to 10 times'
                If _counter_2 < 10 Then
                    _counter_2 += 1
                    ' Jumps back to recompute the outlines after the move and check for new
                    ' overlaps.
                    GoTo REDO_FOLLOWING
                End If
            End If
        Next

        ' Every tie touching a moved section has the supplies at both of its ends reordered before
        ' it is synced, so tie order follows the new positions.
        For Each _section As SwitchBoardOM In _changed_sections.Distinct.ToList
            For Each _tie In (From _x As TieConnection In _ties Where _x.IsValid AndAlso (_x.EndA.ActiveSwitchboard Is _section OrElse _x.EndB.ActiveSwitchboard Is _section)).ToList
                'Resequence tied units'
                _tie.EndA.ActiveSwitchboard._perform_supplies_reordering()
                _tie.EndB.ActiveSwitchboard._perform_supplies_reordering()
                'Synchronize tie'
                _sync_tie(_tie)
            Next
        Next

        ' Tie lines are redrawn once at the end, after all moves and syncs.
        _redraw_all_tie_lines()

    End Sub

    ''' <summary>
    ''' Maps each tied section to its current location. A tie end qualifies when its active
    ''' switchboard has a SwitchBoardOM layout manager and its supply index falls inside
    ''' Switchboards. The slot at that index must also have a tie according to TieOfSlot.
    ''' </summary>
    Public Function _tie_sections() As Dictionary(Of SwitchBoardOM, gPoint)
        Dim _result As New Dictionary(Of SwitchBoardOM, gPoint)
        For Each _tie In _ties.Where(Function(_t) _t.IsValid).ToList
            For Each _item In {_tie.EndA, _tie.EndB}
                Dim _switchboard As SwitchBoardOM = _item.ActiveSwitchboard
                ' SKIP_TIE sits just before the inner Next, so this skips only the current tie
                ' end; it keeps a board reached through two ties from being added twice, which
                ' Dictionary.Add would reject.
                If _result.ContainsKey(_switchboard) Then GoTo SKIP_TIE
                'Make sure it is a tied section'
                If TypeOf _switchboard.LayoutManager Is SwitchBoardOM Then
                    Dim _index As Integer = _switchboard.LayoutManagerSupplyIndex
                    ' A negative or out-of-range index means the board is not in a slot, so it is
                    ' not treated as a tied section.
                    If _index >= 0 AndAlso _index < _switchboard.Switchboards.Length Then
                        'A tie section'

                        'Get the tie'
                        If TieOfSlot(TryCast(_switchboard.Switchboards.Item(CUInt(_index)), SwitchBoardOM)) Is Nothing Then Continue For

                        'Add to list'
                        _result.Add(_switchboard, New gPoint(DirectCast(_switchboard, BaseOM)(False)))
                    End If
                End If
SKIP_TIE:
            Next
        Next
        Return _result
    End Function


    ''' <summary>
    ''' Moves a section beside a board, or records the follow-up of a board move. When _following is
    ''' set, the work goes to _follow_beside, and only if _keeping_boards_in_place is off. Otherwise
    ''' the section is placed directly and its position is recorded. Nothing happens when either
    ''' outline is missing.
    ''' </summary>
    Public Sub _keep_beside(_section As SwitchBoardOM, _board As SwitchBoardOM, Optional ByVal _level As Boolean = False, Optional ByVal _following As Boolean = False)
        Dim _outline = _outline_of(_section)
        Dim _other_outline = _outline_of(_board)
        If _outline Is Nothing OrElse _other_outline Is Nothing Then Exit Sub
        Dim _upright As Boolean = _is_upright(_board)
        Dim _after As Boolean = _stands_after(_outline, _other_outline, _upright)
        If _following Then
            'This was a part of the following process of the board'
            If _keeping_boards_in_place = False Then
                'Move the new section into its position'
                _follow_beside(_section, _board, _outline, _other_outline, _upright, _after)
            End If
        Else
            'Self sufficient movement to keep the board beside the section'
            Try
                ' The Finally block records the position even if placement throws, so the stored
                ' record matches wherever the section ended up.
                _keep_beside_placed(_section, _board, _level, _outline, _other_outline, _upright, _after)
            Finally
                'Record new position'
                _record_beside(_section, _board)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Computes one combined shift for the section and applies it in a single move. An optional
    ''' cross-axis alignment comes first, then a 6-unit gap between the two outlines, then a 3-unit
    ''' gap between their arrangement outlines where those overlap on the cross axis.
    ''' </summary>
    Private Sub _keep_beside_placed(_section As SwitchBoardOM, _board As SwitchBoardOM, _level As Boolean, _outline As Outline, _other As Outline, _upright As Boolean, _after As Boolean)
        'Move the section as a whole so that it is always beside the board'
        Dim _location_of_section As gPoint = DirectCast(_section, BaseOM)(False)
        Dim _board_location As gPoint = DirectCast(_board, BaseOM)(False)
        ' Beside means the outlines are disjoint on the cross axis, X when upright and Y
        ' otherwise. Such a section is left where it is unless _level asks for it to be aligned to
        ' the board's cross-axis coordinate.
        Dim _beside As Boolean = If(_upright, _outline.MaxX < _other.MinX OrElse _outline.MinX > _other.MaxX, _outline.MaxY < _other.MinY OrElse _outline.MinY > _other.MaxY)
        Dim _shift As New gPoint(0, 0, 0)
        If _beside Then
            If Not _level Then Exit Sub
            _shift = If(_upright, New gPoint(_board_location.x - _location_of_section.x, 0, 0), New gPoint(0, _board_location.y - _location_of_section.y, 0))
        End If
        Dim _minY As Double
        Dim _maxY As Double
        If _upright Then
            _minY = _outline.MinY + _shift.y
            _maxY = _outline.MaxY + _shift.y
            ' Example, upright and _after: board Y 50..80 and section Y 30..48 give 48 > 44, so
            ' shift.y becomes -4 and the section lies at Y 26..44.
            If _after AndAlso _maxY > (_other.MinY - 6) Then
                _shift.y += (_other.MinY - 6 - _maxY)
            End If
            If Not _after AndAlso _minY < (_other.MaxY + 6) Then
                _shift.y += (_other.MaxY + 6 - _minY)
            End If
        Else
            Dim _minX As Double = _outline.MinX + _shift.x
            Dim _maxX As Double = _outline.MaxX + _shift.x
            ' Example, not upright and _after: board X 0..10 and section X 12..20 give 12 < 16, so
            ' shift.x becomes 4 and the section lies at X 16..24.
            If _after AndAlso _minX < (_other.MaxX + 6) Then
                _shift.x += (_other.MaxX + 6 - _minX)
            End If
            If Not _after AndAlso _maxX > (_other.MinX - 6) Then
                _shift.x += (_other.MinX - 6 - _maxX)
            End If
        End If

        Dim _arrangement_outline = _arrangement_outline_of(_section)
        Dim _other_arrangement_outline = _arrangement_outline_of(_board)
        ' The arrangement check builds on the shift already computed, so parts hanging under
        ' either board end up at least 3 units apart along the stacking axis.
        If _arrangement_outline IsNot Nothing AndAlso _other_arrangement_outline IsNot Nothing Then
            'Move the section as a whole so that it is always beside the board'
            If _upright Then

                _minY = _arrangement_outline.MinY + _shift.y
                _maxY = _arrangement_outline.MaxY + _shift.y
                If _arrangement_outline.MaxX > _other_arrangement_outline.MinX AndAlso _
                    _arrangement_outline.MinX < _other_arrangement_outline.MaxX Then

                    If _after AndAlso _maxY > (_other_arrangement_outline.MinY - 3) Then
                        _shift.y += (_other_arrangement_outline.MinY - 3 - _maxY)
                    End If
                    If Not _after AndAlso _minY < (_other_arrangement_outline.MaxY + 3) Then
                        _shift.y += (_other_arrangement_outline.MaxY + 3 - _minY)
                    End If
                End If

            Else
                Dim _minX As Double = _arrangement_outline.MinX + _shift.x
                Dim _maxX As Double = _arrangement_outline.MaxX + _shift.x
                If _arrangement_outline.MaxY > _other_arrangement_outline.MinY AndAlso _
                    _arrangement_outline.MinY < _other_arrangement_outline.MaxY Then

                    If _after AndAlso _minX < (_other_arrangement_outline.MaxX + 3) Then
                        _shift.x += (_other_arrangement_outline.MaxX + 3 - _minX)
                    End If
                    If Not _after AndAlso _maxX > (_other_arrangement_outline.MinX - 3) Then
                        _shift.x += (_other_arrangement_outline.MinX - 3 - _maxX)
                    End If

                End If
            End If
        End If

        ' Shifts below 0.001 on both axes are ignored, so a section already in place is not moved
        ' and its tie lines are not redrawn.
        If Not (Math.Abs(_shift.x) < 0.001) OrElse Not (Math.Abs(_shift.y) < 0.001) Then
            _move_board(_section, _shift)

            _redraw_tie_lines_at({_section})
        End If

    End Sub

    ''' <summary>
    ''' Outline of the board grown to cover every arrangement part on the same layer.
    ''' </summary>
    Private Function _arrangement_outline_of(ByVal _board As SwitchBoardOM) As Outline
        Return _outline_of_parts(_board, _arrangement_parts(_board), Nothing)
    End Function

    ''' <summary>
    ''' Collects the board and its tree descendants depth-first. Descent stops at nested tied
    ''' sections, which are included but not their children, and at any node whose Tag is not a
    ''' CircuitOM. The result is empty when the board has no tree node.
    ''' </summary>
    Private Function _arrangement_parts(ByVal _board As SwitchBoardOM) As List(Of CircuitOM)
        Dim _result As New List(Of CircuitOM)
        Dim _board_node = _board.TreeNode
        If _board_node Is Nothing Then Return _result
        ' Tied sections are recomputed on every call, so membership reflects the current ties.
        Dim _tied_sections = _tie_sections()
        Dim _iterate As Action(Of TreeNode) = Nothing
        _iterate = Sub(_node As TreeNode)
                       Dim _section As CircuitOM = TryCast(_node.Tag, CircuitOM)
                       If _section Is Nothing Then Exit Sub
                       'Add info to the outline'
                       _result.Add(_section)
                       'Add parts to top section'
                       If _node IsNot _board_node AndAlso TypeOf _section Is SwitchBoardOM AndAlso _tied_sections.ContainsKey(DirectCast(_section, SwitchBoardOM)) Then Exit Sub
                       'Iterate its children'
                       For Each _child As TreeNode In _node.Nodes
                           _iterate(_child)
                       Next
                   End Sub
        _iterate(_board_node)
        Return _result
    End Function

    ''' <summary>
    ''' Starts from the board's own outline and widens it by each part that passes _counted, with
    ''' Nothing meaning every part. Parts on another layer or without an outline are ignored, and
    ''' Nothing is returned if the board has no outline.
    ''' </summary>
    Private Function _outline_of_parts(ByVal _board As SwitchBoardOM, ByVal _parts As List(Of CircuitOM), ByVal _counted As Func(Of CircuitOM, Boolean)) As Outline
        Dim _result As Outline = _outline_of(_board)
        If _result Is Nothing Then Return Nothing
        For Each _section As CircuitOM In _parts
            If _counted Is Nothing OrElse _counted(_section) Then
                Dim _section_outline = _outline_of(_section)
                If _section_outline IsNot Nothing AndAlso _section_outline.Layer Is _result.Layer Then
                    _result.MinX = Math.Min(_result.MinX, _section_outline.MinX)
                    _result.MaxX = Math.Max(_result.MaxX, _section_outline.MaxX)
                    _result.MinY = Math.Min(_result.MinY, _section_outline.MinY)
                    _result.MaxY = Math.Max(_result.MaxY, _section_outline.MaxY)
                End If
            End If
        Next
        Return _result
    End Function

    ''' <summary>
    ''' Returns the edge coordinate where board and section face each other, and sets _towards to
    ''' the direction from board to section. Example, not upright and _after: the board side is
    ''' MaxX, the section side is MinX, and _towards is +1, so _towards times (section edge - board
    ''' edge) is the clearance.
    ''' </summary>
    Private Shared Function _facing_edge(ByVal _o As Outline, ByVal _upright As Boolean, ByVal _after As Boolean, ByVal _board_side As Boolean, ByRef _towards As Integer) As Double
        Dim _result As Double
        If _upright Then
            _towards = If(_after, -1, +1)
            If _after Then
                _result = If(_board_side, _o.MinY, _o.MaxY)
            Else
                _result = If(_board_side, _o.MaxY, _o.MinY)
            End If
        Else
            _towards = If(_after, +1, -1)
            If _after Then
                _result = If(_board_side, _o.MaxX, _o.MinX)
            Else
                _result = If(_board_side, _o.MinX, _o.MaxX)
            End If
        End If
        Return _result
    End Function

    ''' <summary>
    ''' Adds the board's tree node and every node beneath it to _into and returns that same set, so
    ''' calls can be chained; a board without a tree node leaves the set unchanged.
    ''' </summary>
    Private Shared Function _nodes_below(ByVal _board As SwitchBoardOM, ByVal _into As HashSet(Of TreeNode)) As HashSet(Of TreeNode)
        Dim _do_it As Action(Of TreeNode) = Nothing
        _do_it = Sub(_n As TreeNode)
                     'Not handle twice'
                     _into.Add(_n)
                     'Cover all children'
                     For Each _sub As TreeNode In _n.Nodes
                         _do_it(_sub)
                     Next
                 End Sub
        Dim _node As TreeNode = _board.TreeNode
        If _node IsNot Nothing Then
            _do_it(_node)
        End If
        Return _into
    End Function

    ''' <summary>
    ''' Stores, keyed by section, how the section currently sits beside its board: side, facing
    ''' edges, parts, known tree nodes and the smallest close gap. Any earlier record for the
    ''' section is replaced.
    ''' </summary>
    Private Sub _record_beside(ByVal _section As SwitchBoardOM, ByVal _board As SwitchBoardOM)
        If _beside_records Is Nothing Then
            _beside_records = New Dictionary(Of SwitchBoardOM, BesideRecord)
        End If
        Dim _outline = _outline_of(_section)
        Dim _other_outline = _outline_of(_board)
        ' Both statements belong to the single-line If, so a missing outline drops the stale
        ' record and nothing new is stored.
        If _outline Is Nothing OrElse _other_outline Is Nothing Then _
            _beside_records.Remove(_section) : Exit Sub
        Dim _upright As Boolean = _is_upright(_board)
        Dim _after As Boolean = _stands_after(_outline, _other_outline, _upright)
        'Consider parts of the tied as well to keep their gap'
        Dim _board_parts = _arrangement_parts(_board)
        Dim _section_parts = _arrangement_parts(_section)
        Dim _section_location As gPoint = DirectCast(_section, BaseOM)(False)
        Dim _toward As Integer
        Dim _record As New BesideRecord With {.Board = _board, .Upright = _upright, .After = _after}
        _record.BoardEdge = _facing_edge(_other_outline, _upright, _after, True, _toward)
        ' Same edge as BoardEdge but taken from the board together with its hanging parts.
        _record.HangingEdge = _facing_edge(_outline_of_parts(_board, _board_parts, Nothing), _upright, _after, True, _toward)
        Dim _section_coordinate As Double = If(_upright, _section_location.y, _section_location.x)
        ' Section edges are stored relative to the section's location on the stacking axis, so
        ' they stay valid after the section is moved as a whole.
        _record.SectionEdge = _facing_edge(_outline, _upright, _after, False, _toward) - _section_coordinate
        _record.SectionHangingEdge = _facing_edge(_outline_of_parts(_section, _section_parts, Nothing), _upright, _after, False, _toward) - _section_coordinate

        _record.Parts = New HashSet(Of CircuitOM)(_board_parts.Concat(_section_parts))

        ' Known holds every tree node under the board and the section at record time.
        _record.Known = _nodes_below(_section, _nodes_below(_board, New HashSet(Of TreeNode)))
        _record.HangingGap = _parts_gap(_section, _section_parts, _board, _board_parts, _upright, _after)
        _beside_records(_section) = _record
    End Sub

    ''' <summary>
    ''' Drops beside records for every section not in _sections; the keys are copied first because
    ''' removing entries while enumerating a Dictionary is not allowed.
    ''' </summary>
    Public Sub _forget_beside_records_but(ByVal _sections As IEnumerable(Of SwitchBoardOM))
        If _beside_records Is Nothing OrElse _beside_records.Count = 0 Then Exit Sub
        Dim _keeping As New HashSet(Of SwitchBoardOM)(_sections)
        For Each _section In _beside_records.Keys.ToList
            If Not _keeping.Contains(_section) Then
                _beside_records.Remove(_section)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Smallest stacking-axis clearance, below 3, between any section part and any board part that
    ''' overlap on the cross axis; Double.MaxValue when no such pair exists. The board's and
    ''' section's own outlines are included with their same-layer parts.
    ''' </summary>
    Private Function _parts_gap(ByVal _section As SwitchBoardOM, ByVal _section_parts As List(Of CircuitOM), ByVal _board As SwitchBoardOM, ByVal _board_parts As List(Of CircuitOM), ByVal _upright As Boolean, ByVal _after As Boolean) As Double
        Dim _parts_outlines = _
        Function(_top As SwitchBoardOM, _ps As List(Of CircuitOM)) As List(Of Outline)
            Dim _result As New List(Of Outline)
            Dim _top_outline As Outline = _outline_of(_top)
            If _top_outline Is Nothing Then Return _result
            _result.Add(_top_outline)
            For Each _part As CircuitOM In _ps
                Dim _part_outline As Outline = _outline_of(_part)
                If _part_outline IsNot Nothing AndAlso _part_outline.Layer Is _top_outline.Layer Then
                    _result.Add(_part_outline)
                End If
            Next
            Return _result
        End Function

        Dim _gap As Double = Double.MaxValue
        Dim _toward As Integer

        Dim _board_outlines As List(Of Outline) = _parts_outlines(_board, _board_parts)
        For Each _outl As Outline In _parts_outlines(_section, _section_parts)
            Dim _sect_edge As Double = _facing_edge(_outl, _upright, _after, False, _toward)
            ' _fill is the section part's edge farthest from the board, used below to tell whether
            ' the part reaches past the board part's facing edge.
            Dim _fill As Double = If(_upright, If(_after, _outl.MinY, _outl.MaxY), If(_after, _outl.MaxX, _outl.MinX))
            For Each _other As Outline In _board_outlines
                If If(_upright, _outl.MaxX > _other.MinX AndAlso _outl.MinX < _other.MaxX, _outl.MaxY > _other.MinY AndAlso _outl.MinY < _other.MaxY) Then
                    Dim _board_edge As Double = _facing_edge(_other, _upright, _after, True, _toward)
                    ' Example, not upright and _after (_toward = +1): board part X 0..10 and
                    ' section part X 12..20 give 20 - 10 > 0, so the pair counts.
                    If _toward * (_fill - _board_edge) <= 0 Then Continue For 'This part is not facing the section over at _this end'
                    Dim _cand As Double = _toward * (_sect_edge - _board_edge)
                    ' Continuing that example, the candidate is 12 - 10 = 2, which is below 3 and
                    ' becomes the gap; overlapping parts give negative candidates.
                    If _cand < 3 Then _gap = Math.Min(_gap, _cand)
                End If
            Next
        Next
        Return _gap
    End Function


#End Region

End Class
