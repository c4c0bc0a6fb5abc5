' Tracks nested edit sessions on tie connections between switchboards, holds the UI during a
' switch, and carries out two tie edits: putting a board in between the ends of a tie, and
' connecting a board by a new tie. _begin_chain_edit and _end_chain_edit count nesting. The
' outermost begin snapshots the existing switchboards so _made_in_chain_edit can tell which ones
' are new, and the outermost end makes each tie section record its neighbour. _begin_switching
' opens a chain edit and saves the wait form, tree position and selection, and colour box document
' in a SwitchingState, which _end_switching restores. Both public edits open an undo step and
' disable redraw, run their steps inside a chain edit, and on success select the result, close the
' undo step, recalculate supplies and redraw.
Imports MiviTro.Geometry


Imports MiviTro.Professional.vdCollections


Partial Public Class RootContainer
    Implements Runtime.Serialization.ISerializable
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner



    '''<summary>Counts the nested edit sessions; the outermost one records the switchboards 
    '''that exist before the edit.</summary>
    Private Sub _begin_chain_edit()
        ' Both counters rise on every call, but only _chain_edit_depth decides whether the
        ' snapshot is taken.
        _chain_edits_running += 1
        _chain_edit_depth += 1
        ' A nested begin (depth 2 or more) keeps the outermost snapshot, so boards made by an
        ' inner step still count as new until the outermost session ends.
        If _chain_edit_depth <= 1 Then
            _keeping_boards_in_place = True
            _slots_before_edit = New Generic.HashSet(Of Object)
            ' Only SwitchBoardOM groups contribute; null slots are skipped, and the HashSet
            ' absorbs a board that is reached twice.
            For Each _gp In _all_groups(Nothing)
                Dim _owner = TryCast(_gp, Primitives.SwitchBoardOM)
                If _owner IsNot Nothing Then
                    For Each _board In _owner.Switchboards
                        If _board IsNot Nothing Then _slots_before_edit.Add(_board)
                    Next
                End If
            Next
        End If
    End Sub

    '''<summary>The chain edit ends: once the outermost session is over, every tie section's 
    '''board records the board it stands beside.</summary>
    Private Sub _end_chain_edit()
        ' The clamps keep both counters at zero or above, so an unmatched end cannot put later
        ' begin/end pairs out of step.
        _chain_edits_running = Math.Max(0, _chain_edits_running - 1)
        _chain_edit_depth = Math.Max(0, _chain_edit_depth - 1)
        ' The snapshot is dropped only when the outermost session closes, so _made_in_chain_edit
        ' returns False from then on.
        If _chain_edit_depth <= 0 Then
            _keeping_boards_in_place = False
            _slots_before_edit = Nothing
            ' Tie sections whose LayoutManager is not a SwitchBoardOM are skipped.
            For Each _board_root In _tie_sections().Keys
                Dim _top = TryCast(_board_root.LayoutManager, Primitives.SwitchBoardOM)
                If _top IsNot Nothing Then _record_beside(_board_root, _top.ActiveSwitchboard)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Outside a chain edit, or for a Nothing node, this is always False; otherwise it is True only
    ''' when the node's Tag is a SwitchBoardOM that was missing from the snapshot. The DirectCast
    ''' throws if the node is not a TreeNode.
    ''' </summary>
    Private Function _made_in_chain_edit(_node As ElectricalOMCommon.element) As Boolean
        If _slots_before_edit Is Nothing OrElse _node Is Nothing Then Return False
        Dim _board = TryCast(DirectCast(_node, ElectricalOMCommon.Tree.TreeNode).Tag, Primitives.SwitchBoardOM)
        Return _board IsNot Nothing AndAlso Not _slots_before_edit.Contains(_board)
    End Function

    '''<summary>Counts the nested parts of one switch; the outermost one shows the wait form, holds 
    '''the tree view and takes the colour box's document; _end_switching restores everything once the 
    '''last part is over.</summary>
    Private Sub _begin_switching()
        ' The switch depth is counted apart from the chain-edit depth; each begin here also opens
        ' a chain edit, which only _end_switching closes.
        _switching_depth += 1
        _begin_chain_edit()
        If _switching_depth <= 1 Then
            ' The state is published before it is filled, so _hide_switching_wait can find it
            ' through the field.
            Dim _state As New SwitchingState
            _switching_state = _state
            'Show the 'Switching...' form while the switch runs.
            Try
                Dim _main = ElectricalOMCommon.Functions._GlobalData._MainFormObject.SplashScreenManager1
                ' The wait form is shown only when no splash form is visible already; otherwise
                ' Wait stays Nothing, and this switch never closes a form it did not open. The
                ' empty Catch keeps a failure here from stopping the switch.
                If Not CBool(_main.IsSplashFormVisible) Then
                    _main.ShowWaitForm()
                    _main.SetWaitFormDescription("Switching...")
                    _state.Wait = _main
                End If
            Catch
            End Try
            'Hold the tree view while the switch runs.
            If TreeView IsNot Nothing Then
                ' The top node is stored as a visible-row number, not as a node, so _shown_row_at
                ' can bring the view back by position.
                _state.TopRow = _shown_row_of(TreeView, CType(TreeView, System.Windows.Forms.TreeView).TopNode)
                _state.Selected = TreeView.SelectedNode
                _state.ZoomToNodeAllow = TreeView.ZoomToNodeAllow
                _state.SkipTreeSelectEvent = TreeView.SkipTreeSelectEvent
                ' The original settings are saved above, so _end_switching can put them back;
                ' TreeHeld marks that an EndUpdate is owed.
                TreeView.ZoomToNodeAllow = False
                TreeView.SkipTreeSelectEvent = True
                CType(TreeView, System.Windows.Forms.TreeView).BeginUpdate()
                _state.TreeHeld = True
            End If
            Try 'check in case colour box combo was not created
                ' Late binding through Object with null-conditional access; a missing command
                ' object or combo gives Nothing, and anything else that throws is swallowed.
                Dim _coml As Object = _schematics_control?._DrawingCommands
                Dim _colorbox = _coml?.mColorComboBox
                If _colorbox IsNot Nothing AndAlso _colorbox.ColorDocument IsNot Nothing Then
                    'Stop the switch from mucking with the colour box where the circuits turn on or off.'
                    _state.ColourBox = _colorbox
                    _state.ColourDocument = _colorbox.ColorDocument
                    ' The document stays detached until _end_switching hands it back.
                    _colorbox.ColorDocument = Nothing
                End If
            Catch
            End Try
        End If
    End Sub

    '''<summary>Restores the switch's UI state once its last part is over: the colour box gets its 
    '''document back, the tree view is released and the wait form is closed.</summary>
    Private Sub _end_switching()
        ' The chain edit opened in _begin_switching closes first, so tie sections record their
        ' neighbours before the UI is released.
        _end_chain_edit()
        _switching_depth = Math.Max(0, _switching_depth - 1)
        If _switching_depth <= 0 Then
            ' The field is cleared before the restore, so a later begin starts from fresh state.
            Dim _state = _switching_state
            _switching_state = Nothing
            If _state IsNot Nothing Then
                Try
                    If _state.ColourBox IsNot Nothing Then _state.ColourBox.ColorDocument = _state.ColourDocument
                Catch
                End Try
                If _state.TreeHeld AndAlso TreeView IsNot Nothing Then
                    Dim _selected = TreeView.SelectedNode
                    ' The saved selection comes back only if the current selection is missing or
                    ' belongs to another tree, and only if the saved node is still in this tree.
                    If _selected Is Nothing OrElse CType(_selected, System.Windows.Forms.TreeNode).TreeView IsNot TreeView Then
                        If _state.Selected IsNot Nothing AndAlso _state.Selected.TreeView Is TreeView Then
                            TreeView.SelectedNode = CType(_state.Selected, ElectricalOMCommon.Tree.TreeNode)
                        End If
                    End If
                    ' EndUpdate runs before the scroll position is set, and the saved row is
                    ' mapped back to a node. For example, row 12 in a tree that now shows 8 rows
                    ' gives the last visible node.
                    CType(TreeView, System.Windows.Forms.TreeView).EndUpdate()
                    Dim _top_row = _shown_row_at(TreeView, _state.TopRow)
                    If _top_row IsNot Nothing AndAlso CType(TreeView, System.Windows.Forms.TreeView).TopNode IsNot _top_row Then CType(TreeView, System.Windows.Forms.TreeView).TopNode = _top_row
                    TreeView.ZoomToNodeAllow = _state.ZoomToNodeAllow
                    TreeView.SkipTreeSelectEvent = _state.SkipTreeSelectEvent
                End If
                ' The state is passed explicitly because _switching_state is already Nothing at
                ' this point.
                _hide_switching_wait(_state)
            End If
        End If
    End Sub

    '''<summary>Closes the wait form of the switch, if it showed one.</summary>
    Private Sub _hide_switching_wait(Optional _state As SwitchingState = Nothing)
        ' Called without an argument, it uses the current switch's state.
        If _state Is Nothing Then _state = _switching_state
        If _state IsNot Nothing AndAlso _state.Wait IsNot Nothing Then
            Try
                If CBool(_state.Wait.IsSplashFormVisible) Then _state.Wait.CloseWaitForm()
            Catch
            End Try
            _state.Wait = Nothing
        End If
    End Sub

    '''<summary>The row a tree node lies on among the tree's visible nodes, -1 if none.</summary>
    Private Shared Function _shown_row_of(_tree As System.Windows.Forms.TreeView, _node As System.Windows.Forms.TreeNode) As Integer
        ' Rows are counted from the first root along NextVisibleNode, so children of collapsed
        ' nodes take no row. With roots A (expanded, child A1) and B, the rows are A=0, A1=1, B=2.
        If _node Is Nothing Then Return -1
        Dim _row As Integer = 0
        Dim _n = _tree.Nodes.Cast(Of System.Windows.Forms.TreeNode)().FirstOrDefault()
        Do While _n IsNot Nothing
            If _n Is _node Then Return _row
            _row += 1
            _n = _n.NextVisibleNode
        Loop
        Return -1
    End Function

    '''<summary>The visible node at a shown row; the last visible node if the row lies beyond it.</summary>
    Private Shared Function _shown_row_at(_tree As System.Windows.Forms.TreeView, _row As Integer) As System.Windows.Forms.TreeNode
        ' A row of -1, which _shown_row_of gives for no node, yields Nothing, so _end_switching
        ' leaves TopNode alone; an empty tree also gives Nothing.
        If _row < 0 Then Return Nothing
        Dim _n = _tree.Nodes.Cast(Of System.Windows.Forms.TreeNode)().FirstOrDefault()
        Dim _last = _n
        ' With rows A, A1, B: row 2 walks A to A1 to B and returns B; row 5 runs off the end and
        ' returns _last, which is B.
        Do While _n IsNot Nothing AndAlso _row > 0
            _last = _n
            _n = _n.NextVisibleNode
            _row -= 1
        Loop
        Return If(_n, _last)
    End Function

    ''' <summary>
    ''' Returns the tree node of the end holding the cable of the tie on that slot. It gives Nothing
    ''' for an out-of-range slot, when there are no ties, when the slot has no tie, or when the
    ''' slot's own board holds the cable.
    ''' </summary>
    Public Function TieCableOwnerOfSlot(_board As Primitives.SwitchBoardOM, _slot As Integer) As ElectricalOMCommon.Tree.TreeNode
        If _board Is Nothing OrElse _ties.Count = 0 OrElse _slot < 0 OrElse _slot >= _board.Switchboards.Length Then Return Nothing
        Dim _gp = TryCast(_board.Switchboards(CUInt(_slot)), Primitives.SwitchBoardOM)
        Dim _tie = TieOfSlot(_gp)
        If _tie Is Nothing Then Return Nothing
        ' If CableHolder is not one of the tie's ends, EndB is taken as the owner.
        Dim _owner = If(_tie.IsEnd(_tie.CableHolder), _tie.CableHolder, _tie.EndB)
        If _owner Is _gp Then Return Nothing 'The cable-owner is _gp itself
        ' When the owner is not its own active switchboard, the active switchboard's node is
        ' returned.
        If _owner.ActiveSwitchboard IsNot _owner Then Return _owner.ActiveSwitchboard.TreeNode
        Return _owner.TreeNode
    End Function

    '''<summary>Every valid tie whose cable is shown at neither of its ends gets it shown at the end 
    '''that has a cable into the tie's slot, otherwise at its supply end.</summary>
    Private Sub _settle_tie_cable_ends()
        ' Only valid ties whose CableShownAt is neither end are changed.
        If _ties Is Nothing OrElse _ties.Count = 0 Then Return
        For Each _tie In _ties
            If _tie.IsValid() AndAlso Not _tie.IsEnd(_tie.CableShownAt) Then
                Dim _keep As Primitives.SwitchBoardOM = Nothing
                ' EndA is checked first, so when both ends have a cable into the slot, EndA keeps
                ' it.
                For Each _end In New Primitives.SwitchBoardOM() {_tie.EndA, _tie.EndB}
                    Dim _ms = TryCast(_end.ActiveSwitchboard.Internal, VDFTypes.MultiPowerSource)
                    Dim _slot = TieConnection.SlotOf(_end)
                    'Does this end have a cable into the tie's slot?
                    If _ms IsNot Nothing AndAlso _slot >= 0 Then
                        ' ElementAtOrDefault gives Nothing for a slot beyond the list, and that
                        ' end is then passed over.
                        Dim _list = _ms._external_devices_b.ElementAtOrDefault(_slot)
                        Dim _label As VDFTypes.BaseShape = Nothing
                        If _list IsNot Nothing AndAlso _ms._conductor_label_q_internal(Of VDFTypes.Cable)(_label, _list) Then _keep = _end : Exit For
                    End If
                Next
                _tie.CableShownAt = If(_keep, _tie.SupplyEnd())
            End If
        Next
    End Sub

    '''<summary>True if some tie connection of _circuit's line of boards actually connects it to the
    ''' rest of the system.</summary>
    Private Function _has_ties(_circuit As Object) As Boolean
        ' A GroupOM is resolved through the first entry of ListAllSwitchboards; any exception
        ' there leaves _sb Nothing and yields False.
        If _ties.Count = 0 OrElse _circuit Is Nothing Then Return False
        Dim _sb = TryCast(_circuit, Primitives.SwitchBoardOM)
        If _sb Is Nothing Then
            Dim _gp = TryCast(_circuit, Primitives.GroupOM)
            If _gp Is Nothing Then Return False
            Try
                _sb = DirectCast(_gp.ListAllSwitchboards(0UI), Primitives.SwitchBoardOM)
            Catch
            End Try
        End If
        If _sb Is Nothing Then Return False
        Dim _active = _sb.ActiveSwitchboard
        ' A tie counts only if its CableHolder is one of its ends and one of its ends is among the
        ' active switchboard's switchboards.
        Return _ties.Any(Function(_t) _t.IsEnd(_t.CableHolder) AndAlso _t.IsEnd(_end_at(_t, _active)))
    End Function

    Private Function _insert_between_text(_tie As TieConnection) As String
        ' The result is the caption, then EndA's text, then EndB's text.
        Return _insert_between_caption & _board_text(_tie.EndA) & " and " & _board_text(_tie.EndB)
    End Function

    '''<summary>The end of _tie that is one of _board's switchboards, Nothing if neither is.</summary>
    Private Shared Function _end_at(_tie As TieConnection, _board As Primitives.SwitchBoardOM) As Primitives.SwitchBoardOM
        ' EndA is tested first, so if both ends belong to _board, EndA is returned.
        If _tie Is Nothing OrElse _board Is Nothing Then Return Nothing
        If _board.Switchboards.Contains(_tie.EndA) Then Return _tie.EndA
        If _board.Switchboards.Contains(_tie.EndB) Then Return _tie.EndB
        Return Nothing
    End Function

    '''<summary>Asks which side supplies a board put into a tie that does not conduct.</summary>
    Private Function _ask_open_point(_tie As TieConnection, _new_board As String, ByRef _cancelled As Boolean) As OpenPointChoice
        ' One choice is offered for each end that is not DeadEnd, with that end supplying the new
        ' board, plus a final choice with no feeder. With ends X (EndA) and Y (EndB) and no dead
        ' end, the list is: "X supplies the new board (open between the new board and Y)", "Y
        ' supplies the new board (open between X and the new board)", and "the new board
        ' de-energised (both ties open)".
        _cancelled = False
        Dim _choices As New Generic.List(Of OpenPointChoice)
        Dim _dead = _tie.DeadEnd()
        For Each _side In New Tuple(Of Primitives.SwitchBoardOM, Primitives.SwitchBoardOM)() {Tuple.Create(_tie.EndA, _tie.EndB), Tuple.Create(_tie.EndB, _tie.EndA)}
            If _side.Item1 IsNot _dead Then
                Dim _supplier = _board_text(_side.Item1)
                Dim _other = _board_text(_side.Item2)
                Dim _open = If(_side.Item1 Is _tie.EndA, _new_board & " and " & _other, _other & " and " & _new_board)
                _choices.Add(New OpenPointChoice(_side.Item1, _supplier & " supplies " & _new_board & " (open between " & _open & If(_side.Item2 Is _dead, ", " & _other & " de-energised", "") & ")"))
            End If
        Next
        _choices.Add(New OpenPointChoice(Nothing, _new_board & " de-energised (both ties open" & If(_dead IsNot Nothing, ", " & _board_text(_dead) & " de-energised", "") & ")"))
        Dim _choice As OpenPointChoice = Nothing
        ' The callback records the picked item and accepts only an OpenPointChoice. DialogResult
        ' is read right after construction; anything but OK, or no recorded choice, counts as a
        ' cancel.
        Dim _selector As System.Windows.Forms.Form = New ElectricalOMCommon.SupplySelector(Function(_picked As Object)
                                                                                              _choice = TryCast(_picked, OpenPointChoice)
                                                                                              Return _choice IsNot Nothing
                                                                                          End Function, _choices.Cast(Of Object)().ToArray(), "Tie Supply Selection", True)
        If _selector.DialogResult <> System.Windows.Forms.DialogResult.OK OrElse _choice Is Nothing Then
            _cancelled = True
            Return Nothing
        End If
        Return _choice
    End Function

    '''<summary>Which end of _tie keeps its place and which one moves when a board is put in between.</summary>
    Private Sub _sides_of(_tie As TieConnection, ByRef _stays As Primitives.SwitchBoardOM, ByRef _moves As Primitives.SwitchBoardOM)
        ' Rule one applies when one end's active board is a tie section whose layout manager's
        ' active board is the other end's active board: the section end moves and the other end
        ' stays. The A-stays pairing is tried first.
        Dim _sections = _tie_sections()
        For Each _side In New Tuple(Of Primitives.SwitchBoardOM, Primitives.SwitchBoardOM)() {Tuple.Create(_tie.EndA, _tie.EndB), Tuple.Create(_tie.EndB, _tie.EndA)}
            Dim _section = _side.Item2.ActiveSwitchboard
            If _sections.ContainsKey(_section) Then
                If TryCast(_section.LayoutManager, Primitives.SwitchBoardOM)?.ActiveSwitchboard Is _side.Item1.ActiveSwitchboard Then
                    _stays = _side.Item1
                    _moves = _side.Item2
                    Return
                End If
            End If
        Next
        Dim _outline_a = _outline_of(_tie.EndA.ActiveSwitchboard)
        Dim _outline_b = _outline_of(_tie.EndB.ActiveSwitchboard)
        ' Rule two: if A's outline stands after B's, judged with EndB's orientation, B stays and A
        ' moves. The fallback keeps A and moves B.
        If _outline_a IsNot Nothing AndAlso _outline_b IsNot Nothing AndAlso _stands_after(_outline_a, _outline_b, _is_upright(_tie.EndB.ActiveSwitchboard)) Then
            _stays = _tie.EndB
            _moves = _tie.EndA
            Return
        End If
        _stays = _tie.EndA
        _moves = _tie.EndB
    End Sub

    ''' <summary>Puts a new tie board (or an in-between junction box) into _tie, between its two ends.</summary>
    Public Sub _install_tie_board_between(_tie As TieConnection, Optional _junction_box As Boolean = False)
        Dim _stays As Primitives.SwitchBoardOM = Nothing, _moves As Primitives.SwitchBoardOM = Nothing
        Dim _undo As Integer
        Dim _cancelled As Boolean
        ' An invalid tie returns before any undo step or redraw change is made.
        If _tie Is Nothing OrElse Not _tie.IsValid() Then Return
        _sides_of(_tie, _stays, _moves)
        Dim _upright = _is_upright(_stays.ActiveSwitchboard)
        Dim _stays_outline = _outline_of(_stays.ActiveSwitchboard)
        Dim _moves_outline = _outline_of(_moves.ActiveSwitchboard)
        ' When either outline is missing, _after defaults to True.
        Dim _after = _stays_outline Is Nothing OrElse _moves_outline Is Nothing OrElse _stands_after(_moves_outline, _stays_outline, _upright)
        Dim _open As OpenPointChoice = Nothing
        ' For a tie that does not conduct, the user chooses the open point before anything
        ' changes; a cancel returns with nothing opened.
        If Not _tie.Conducts() Then
            _open = _ask_open_point(_tie, "the new board", _cancelled)
            If _cancelled Then Return
        End If
        Dim _rd As Guid = DisableRedraw()
        _schematics_control._main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TreeView._RaiseNeedsBeginUndo(If(_junction_box, "In-between JB", "Install tie board between"), True, _undo)
        ' Undo copies are taken before any change, inside the undo step opened above.
        _copy_for_undo()
        _check_undo_ties()
        Dim _new_board As Primitives.SwitchBoardOM = Nothing
        Dim _failed As Boolean
        ' The chain edit makes the boards created below count as new, and its close in Finally has
        ' the tie sections record their neighbours.
        _begin_chain_edit()
        Try
            ' The steps are: install a section beside the staying board, take the new board from
            ' it, tie the new board to the moving board, split the old tie over the two new ties
            ' with the chosen feeder, put the new board in the moving board's place and shift what
            ' lies beyond, then settle the ties. Exit Try skips the remaining steps but still runs
            ' Finally and the closing steps after the Try.
            Dim _first = _install_tie_section(_stays.ActiveSwitchboard, _after, _junction_box)
            If _first Is Nothing Then Exit Try
            _new_board = _end_at(_first, _first.EndB.ActiveSwitchboard)
            Dim _second = _install_tie(_new_board.ActiveSwitchboard, _moves.ActiveSwitchboard)
            If _second Is Nothing Then Exit Try
            Dim _far = _second.EndB
            _split_tie(_tie, _first, _second, _end_at(_tie, _stays.ActiveSwitchboard), _end_at(_tie, _moves.ActiveSwitchboard), If(_open Is Nothing, Nothing, _open.Feeder))
            _take_place_of(_new_board, _moves_outline, _upright, _after)
            _move_on_beyond(_new_board, _first.EndA, _far, _upright, _after)
            _settle_new_ties(New TieConnection() {_first, _second}, False)
            _clear_rows_under(New Primitives.SwitchBoardOM() {_new_board.ActiveSwitchboard})
        Catch
            _failed = True
            Throw
        Finally
            _end_chain_edit()
            If _failed Then
                TreeView._RaiseNeedsEndUndo(_undo)
                EnableRedraw(_rd, True)
                _schematics_control._main.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End Try

        ' The new board is selected only if its tree node is attached to a tree.
        If _new_board IsNot Nothing AndAlso _new_board.ActiveSwitchboard.TreeNode IsNot Nothing AndAlso CType(_new_board.ActiveSwitchboard.TreeNode, System.Windows.Forms.TreeNode).TreeView IsNot Nothing Then
            TreeView.SelectedNode = _new_board.ActiveSwitchboard.TreeNode
        End If
        TreeView._RaiseNeedsEndUndo(_undo)
        EnableRedraw(_rd, True)
        _schematics_control._main.Cursor = System.Windows.Forms.Cursors.Default
        ' Supplies are recalculated even when a step ended early through Exit Try.
        _schematics_control._main.RecalculateAllSupplies()
        TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        _doc.Redraw(True)
    End Sub

    ''' <summary>The ways _picked can be tied to _board: directly, or in between _picked and the other 
    ''' end of each of its ties; empty if the two boards cannot be tied.</summary>
    Public Function _tie_ways_to_connect(_board As Primitives.SwitchBoardOM, _picked As Primitives.SwitchBoardOM) As System.Collections.Generic.List(Of SupplySelectionX.TieWayItem)
        Dim _w As Generic.List(Of SupplySelectionX.TieWayItem)
        _w = New Generic.List(Of SupplySelectionX.TieWayItem)
        If _board Is Nothing OrElse _picked Is Nothing Then Return _w
        Dim _sb = _board.ActiveSwitchboard
        Dim _boards = _picked.ActiveSwitchboard
        Dim _sb_self = TryCast(_sb.TreeNode, ElectricalOMCommon.db)
        Dim _picked_self = TryCast(_boards.TreeNode, ElectricalOMCommon.db)
        ' The board's own node must be a db switchboard that is neither a motor starter nor busbar
        ' trunking; otherwise the empty list is returned.
        If _sb_self Is Nothing OrElse _picked_self Is Nothing OrElse Not _sb_self.isSwitchboard OrElse _sb_self.IsMotorStarter OrElse _sb_self.BusBarTrunkingSection OrElse _sb_self.BusBarTrunkingSystem Then Return _w
        'Circuit must exist
        'No busbar trunking
        'No motor starters(should not be switched too)

        If Not CanBeTied(_boards) OrElse _boards.Phase <> _sb.Phase OrElse CType(_picked_self, ElectricalOMCommon.element).DC <> CType(_sb_self, ElectricalOMCommon.element).DC OrElse _sb.Switchboards.Contains(_boards) Then Return _w
        'Can the picked Board actually be tied?
        'Are the phases and current type the same?
        'The picked board must not already be one of the board's switchboards

        _w.Add(New SupplySelectionX.TieWayItem(_boards, Nothing, "Tie"))
        ' The ToList snapshot fixes the set of ties. Each tie touching the picked board adds an
        ' option to go in between the picked board and that tie's far end, after the direct "Tie"
        ' option.
        For Each _t In _ties.Where(Function(_q) _q.Ties(_boards)).ToList()
            _w.Add(New SupplySelectionX.TieWayItem(_boards, _t, "Tie, in between " & _board_text(_boards) & " and " & _board_text(_t.OtherEnd(_end_at(_t, _boards)))))
        Next

        Return _w
    End Function

    Public Sub _connect_by_tie(_board As Primitives.SwitchBoardOM, _to As Primitives.SwitchBoardOM)
        Dim _undo As Integer
        If _board Is Nothing OrElse _to Is Nothing Then Return
        Dim _sb = _board.ActiveSwitchboard
        ' The old supply and its node are captured before any change, because
        ' _remove_disconnected_supply needs them after the new tie is in place.
        Dim _supply_board = TryCast(_sb.ActiveSupply, Primitives.CircuitOM)
        Dim _supply_node = If(_supply_board Is Nothing, Nothing, _supply_board.TreeNode)
        Dim _rd As Guid = DisableRedraw()
        _schematics_control._main.Cursor = System.Windows.Forms.Cursors.WaitCursor
        TreeView._RaiseNeedsBeginUndo("Connect by tie", True, _undo)
        _copy_for_undo()
        _check_undo_ties()
        Dim _failed As Boolean
        _begin_chain_edit()
        Try
            ' The board is marked as no longer orphaned, and its disconnected label is hidden,
            ' before the tie is installed.
            _sb.Orphaned = False
            _sb._hide_disconnected_label()
            Dim _tie = _install_tie(_to.ActiveSwitchboard, _sb.ActiveSwitchboard)
            If _tie Is Nothing Then Exit Try
            ' Supply is fed on towards the tie's EndB, and the old supply is then removed from
            ' EndB's board.
            _feed_on(_tie, _tie.EndB)
            _remove_disconnected_supply(_tie.EndB.ActiveSwitchboard, _supply_board, _supply_node)
            _settle_new_ties(New TieConnection() {_tie}, False)
        Catch
            ' On an exception the undo step, redraw and cursor are restored here before the
            ' rethrow, because the steps after End Try do not run.
            _failed = True
            Throw
        Finally
            _end_chain_edit()
            If _failed Then
                TreeView._RaiseNeedsEndUndo(_undo)
                EnableRedraw(_rd, True)
                _schematics_control._main.Cursor = System.Windows.Forms.Cursors.Default
            End If
        End Try


        Dim _tn = _board.ActiveSwitchboard.TreeNode
        ' The board is selected only if its node is attached to a tree; supplies are then
        ' recalculated and the document redrawn, even after an early Exit Try.
        If _tn IsNot Nothing AndAlso CType(_tn, System.Windows.Forms.TreeNode).TreeView IsNot Nothing Then TreeView.SelectedNode = _tn
        TreeView._RaiseNeedsEndUndo(_undo)
        EnableRedraw(_rd, True)
        _schematics_control._main.Cursor = System.Windows.Forms.Cursors.Default
        _schematics_control._main.RecalculateAllSupplies()
        TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        _doc.Redraw(True)
    End Sub

End Class
