' Installs tie sections beside switchboards and keeps them placed next to their boards later on.
' An install copies the board under a switchboard into the tree and gives the copy a fresh
' numbered prefix. If the root board can take a tie end, it then records a closed TieConnection,
' puts a closed switch in the tie slot, and regrows and lays out both boards. All of this runs
' inside one undo group with redraw off, and both are released at the end. A capture from
' _tie_section_sides can be passed back to _keep_tie_sections_in_place, together with saved
' origins, to put sections back after boards move or turn.
Imports System.Linq
Imports System.Runtime.Serialization
Imports PelmeRa.VDFTypes
Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo

Partial Public Class RootContainer
    Implements ISerializable
    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner

#Region "Tie sections"

#Region "Installing tie sections"

    '''Installs a tie section beside _switchboard, copied from the node under it, and ties the two with a closed tie.
    Public Function _install_tie_section(ByVal _switchboard As SwitchBoardOM, ByVal _after As Boolean, Optional ByVal _junction_box As Boolean = False) As TieConnection
        ' Everything after this works on the active switchboard of the passed board, not on the
        ' passed object itself.
        Dim _root = _switchboard.ActiveSwitchboard
        _copy_for_undo()
        Dim _undo_group As Int32
        Dim _disable_redraw_id As Guid = Me.DisableRedraw()
        _schematics_control._main.Cursor = Cursors.WaitCursor
        ' The undo group opened here is closed with the same id near the end, after the tree
        ' selection is restored and before redraw is enabled again.
        Me.TreeView._RaiseNeedsBeginUndo(If(_after, "Install tie board after", "Install tie board before"), True, _undo_group)
        _check_undo_ties()
        ' Tree select events are muted while nodes are added and turned back on just before _root
        ' is selected, so only that final selection is seen.
        Me.TreeView.SkipTreeSelectEvent = True
        _make_manual_for_tie(_root, "Tie section " & If(_after, "after ", "before ") & _board_text(_root))
        'cache widths outlines
        Dim _oldwidth = _outline_of(_root)

        ' The copy is taken from the first child switchboard's tree node when there is one,
        ' otherwise from the root's own node.
        Dim _new_under_me = If(_root.Switchboards(0) IsNot Nothing, _root.Switchboards(0).TreeNode, _root.TreeNode)

        Dim _db_copy As DistributionBoard = _schematics_control._main.copy_db(_new_under_me, False)
        ' Undo tracking on the copy stays off while its fields are reset and while it is added to
        ' the tree, and is turned back on once it is in place.
        _db_copy.ExtendedTag._undo_active = False
        _db_copy._HideConductor = False
        ' A junction box becomes kind "100", a switchboard without isolating switch or street
        ' lighting, with prefix "JB". _new_board_prefix keeps that "JB" because the kind is not
        ' "0" and StreetLight is false.
        If _junction_box Then
            _db_copy.kind = "100"
            _db_copy.isSwitchboard = True
            _db_copy.use_isolating_switch = False
            _db_copy.StreetLight = False
            _db_copy._PlanPrefix = "JB"
        End If
        _db_copy._PlanPrefix = _new_board_prefix(_db_copy)
        _db_copy._Description = ""

        ' The copy becomes a child of the root's tree node.
        CType(_root.TreeNode, DistributionBoard).Nodes.Add(_db_copy)
        _db_copy.Text = _db_copy.Description
        _db_copy.RefreshNote(False)
        CType(_db_copy.ExtendedTag, CircuitOM).GeneralDescription(False)
        _db_copy.ExtendedTag._undo_active = True

        Dim _other As SwitchBoardOM = CType(_db_copy.ExtendedTag, SwitchBoardOM).ActiveSwitchboard
        Dim _tie_upper As SwitchBoardOM = _other
        Dim _tie As TieConnection = Nothing

        ' If the root side yields no tie end, or the new board has a negative slot, no tie is
        ' made. The copy stays in the tree, both boards are still regrown and redrawn, and Nothing
        ' is returned.
        Dim _existing_tie As SwitchBoardOM = _install_tie_end(_root, _other)
        If _existing_tie IsNot Nothing AndAlso TieConnection.SlotOf(_tie_upper) >= 0 Then
            ' Both sides start closed, and whether the switches are hidden follows
            ' _tie_hidden_by_default for this pair.
            _tie = New TieConnection(_existing_tie, _tie_upper) With {.ClosedA = True, .ClosedB = True, _
                                                                      .SwitchesHidden = _tie_hidden_by_default(_root, _other)}
            _ties.Add(_tie)
            ' Internal is used late-bound, so these member calls are resolved at run time.
            Dim _internal As Object = _other.ActiveSwitchboard.Internal
            _internal._show_powersources_side_b()
            Dim _switch As Int32 = TieConnection.SlotOf(_tie_upper)
            ' A closed switch in the internal pen colour is put in the tie slot only when no
            ' switch of any kind is found there.
            If Not _internal._find_switch_any(_switch) Then
                _internal._replace_existing_switch(_switch, New ClosedSwitch(CType(_internal, MultiPowerSource).PenColor))
            End If
            ' The root's conductor at its own tie slot is removed, since the tie now takes that
            ' position.
            _root.ActiveSwitchboard.DeleteConductor(CUInt(TieConnection.SlotOf(_existing_tie)))
            For Each _tie_board As Object In {_existing_tie, _tie_upper}
                _tie_board._tie_strip_devices()
                _tie_board._tie_redraw_devices()
            Next

            _root.ActiveSwitchboard.Regrow()
            _other.ActiveSwitchboard.Regrow()

            ' The root is shifted for its change in width, measured against the outline cached
            ' before the change, unless boards are being kept in place.
            If _oldwidth IsNot Nothing AndAlso Not _keeping_boards_in_place Then _shift_widened_board(_root.ActiveSwitchboard, _oldwidth, New Dictionary(Of CircuitOM, Outline) From {{_root.ActiveSwitchboard, _oldwidth}})

            _place_beside(_other.ActiveSwitchboard, _root.ActiveSwitchboard, _after)
            _root.ActiveSwitchboard._perform_supplies_reordering()
            _other.ActiveSwitchboard._perform_supplies_reordering()

            _sync_ties_at(_root.ActiveSwitchboard)
            _root.ActiveSwitchboard._RunLayout(True)

            If Not _keeping_boards_in_place Then _clear_rows_under({_other.ActiveSwitchboard, _root.ActiveSwitchboard})

        End If

        ' These regrows and redraws run whether or not a tie was made.
        _root.ActiveSwitchboard.Regrow()
        _other.ActiveSwitchboard.Regrow()
        _root.RaiseDrawConductor()
        _other.RaiseDrawConductor()

        Me.TreeView.SkipTreeSelectEvent = False
        Me.TreeView.SelectedNode = _root.TreeNode
        Me.TreeView._RaiseNeedsEndUndo(_undo_group)
        Me.EnableRedraw(_disable_redraw_id, True)
        _schematics_control._main.Cursor = Cursors.Default
        ' Supplies are recalculated only after redraw is back on and the cursor is reset.
        _schematics_control._main.RecalculateAllSupplies()
        Me.TreeView._RaiseNeedsUpdateCalcs()
        _schematics_control._main.is_save()
        Return _tie
    End Function

    '''Picks the prefix of a new switchboard: the first number after the count of boards that no board in use already holds.
    Private Function _next_switchboard_prefix() As String
        Return _next_numbered_prefix("SB", "TotalDbs")
    End Function

    Private Function _new_board_prefix(ByVal _node As DistributionBoard) As String
        ' Kind "0" boards get the next free SB number and street-light boards the next free LC
        ' number. Any other board keeps its current prefix.
        If _node.kind = "0" Then Return _next_switchboard_prefix()
        If _node.StreetLight Then Return _next_numbered_prefix("LC", "TotalLCs")
        Return _node._PlanPrefix
    End Function

    ''' <summary>
    ''' Example: with TotalDbs = 3 and SB4 and SB5 in use, the search starts at SB4 and returns SB6.
    ''' The comparison ignores case, and used prefixes are trimmed.
    ''' </summary>
    Private Function _next_numbered_prefix(ByVal _stem As String, ByVal _count As String) As String
        Dim _used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        Dim _collect As System.Action(Of System.Collections.IEnumerable) = Nothing
        _collect = Sub(_nodes As System.Collections.IEnumerable)
                       For Each _node As System.Windows.Forms.TreeNode In _nodes
                           If TypeOf _node Is element Then
                               Dim _element As element = CType(_node, element)
                               If Not String.IsNullOrEmpty(_element.PlanPrefix) Then _used.Add(_element.PlanPrefix.Trim)
                           End If
                           _collect(_node.Nodes)
                       Next
                   End Sub
        ' The whole tree is walked depth first through the recursive lambda.
        _collect(TreeView.Nodes)
        For Each _tie As TieConnection In _ties.Where(Function(_x) _x.IsValid).ToList
            For Each _board As SwitchBoardOM In {_tie.EndA, _tie.EndB}
                Dim _tn As System.Windows.Forms.TreeNode = _board.ActiveSwitchboard.TreeNode
                ' Tie boards whose node has no TreeView are not reached by the tree walk, so their
                ' prefixes and those of their children are added here.
                If _tn IsNot Nothing AndAlso _tn.TreeView Is Nothing Then
                    If TypeOf _tn Is element Then
                        Dim _element As element = CType(_tn, element)
                        If Not String.IsNullOrEmpty(_element.PlanPrefix) Then _used.Add(_element.PlanPrefix.Trim)
                    End If
                    _collect(_tn.Nodes)
                End If
            Next
        Next
        Dim _next As Int32 = 1
        ' The count property is read by name. If that read fails, the search starts from 1.
        Try
            _next = CInt(CallByName(_schematics_control._main, _count, CallType.Get)) + 1
        Catch
        End Try
        While _used.Contains(_stem & _next)
            _next += 1
        End While
        Return _stem & _next
    End Function

#End Region

#Region "Keeping tie sections in place"

    '''The origin of the active switchboard of _board, rounded to two places.
    Private Shared Function _origin_text(ByVal _board As SwitchBoardOM) As String
        ' The default indexer with False gives the board's origin point. Example: x = 12.346, y =
        ' 7 gives "(12.35, 7)".
        Dim _point As gPoint = CType(_board.ActiveSwitchboard, BaseOM)(False)
        Return "(" & Math.Round(_point.x, 2) & ", " & Math.Round(_point.y, 2) & ")"
    End Function

    '''Puts each tie section back beside its board: a section whose board was turned goes to the side kept in _sides, the others go back to their origin in _origins.
    Public Sub _keep_tie_sections_in_place(Optional ByVal _origins As Dictionary(Of SwitchBoardOM, gPoint) = Nothing, _
                                           Optional ByVal _sides As Dictionary(Of SwitchBoardOM, TieSectionSide) = Nothing)
        ' With no ties nothing is moved and tie lines are not redrawn.
        If _ties.Count = 0 Then Return
        Dim _changed As New List(Of SwitchBoardOM)
        ' The keys are copied to a list first, so moving boards does not disturb the loop.
        For Each _tie_section As SwitchBoardOM In _tie_sections().Keys.ToList
            Dim _board As SwitchBoardOM = CType(_tie_section.LayoutManager, SwitchBoardOM).ActiveSwitchboard
            Dim _side As TieSectionSide = Nothing
            ' A section is treated as turned only when it has a saved side and its board's
            ' uprightness now differs from the saved value.
            If _sides IsNot Nothing AndAlso _sides.TryGetValue(_tie_section, _side) AndAlso _side.Upright <> _is_upright(_board) Then
                'the board was turned: the section goes back to the side it stood on.
                _place_beside(_tie_section, _board, _side.After)
                _changed.Add(_tie_section)
                _changed.Add(_board)
            Else
                Dim _origin As gPoint = Nothing
                If _origins IsNot Nothing AndAlso _origins.TryGetValue(_tie_section, _origin) Then
                    Dim _location As gPoint = CType(_tie_section, BaseOM)(False)
                    ' A section is moved back only when it has drifted more than 0.001 from its
                    ' saved origin. Either way, _keep_beside then realigns it with its board.
                    If _location.Distance2D(_origin) > 0.001 Then _move_board(_tie_section, _origin - _location)
                End If
                _keep_beside(_tie_section, _board, False, False)
            End If
        Next
        ' Only turned sections and their boards are settled, each once.
        If _changed.Count > 0 Then _settle_ties_of(_changed.Distinct)
        _redraw_all_tie_lines()
    End Sub

    '''Which side of its board each tie section stands on, and whether that board is upright.
    Public Function _tie_section_sides() As Dictionary(Of SwitchBoardOM, TieSectionSide)
        Dim _sides As New Dictionary(Of SwitchBoardOM, TieSectionSide)
        For Each _tie_section As SwitchBoardOM In _tie_sections().Keys
            Dim _board As SwitchBoardOM = CType(_tie_section.LayoutManager, SwitchBoardOM).ActiveSwitchboard
            Dim _section_outline As Outline = _outline_of(_tie_section)
            Dim _board_outline As Outline = _outline_of(_board)
            ' Sections or boards with no outline get no entry, so a later keep call handles them
            ' through the origin path.
            If _section_outline IsNot Nothing AndAlso _board_outline IsNot Nothing Then
                Dim _upright As Boolean = _is_upright(_board)
                _sides.Add(_tie_section, New TieSectionSide With {.Upright = _upright, .After = _stands_after(_section_outline, _board_outline, _upright)})
            End If
        Next
        Return _sides
    End Function

    Private Shared Function _is_upright(ByVal _board As SwitchBoardOM) As Boolean
        ' Boards laid out to the Right or Left count as upright.
        Return _board.LayoutOrientation Is GetType(Right) OrElse _board.LayoutOrientation Is GetType(Left)
    End Function

    Private Shared Function _stands_after(ByVal _outline As Outline, ByVal _other As Outline, ByVal _upright As Boolean) As Boolean
        ' The sums are twice the centres. Example: a section spanning X 10 to 14 (sum 24) beside a
        ' board spanning 0 to 8 (sum 8) stands after. On upright boards, after means a smaller
        ' centre Y.
        If Not _upright Then Return _outline.MinX + _outline.MaxX > _other.MinX + _other.MaxX
        Return _outline.MinY + _outline.MaxY < _other.MinY + _other.MaxY
    End Function

    '''Every board at either end of a valid tie, but for those in _but and their active switchboards.
    Public Function _tie_boards_but(ByVal _but As IEnumerable(Of CircuitOM)) As List(Of CircuitOM)
        Dim _boards As New List(Of CircuitOM)
        If _ties.Count = 0 Then Return _boards
        ' Both each listed board and its active switchboard are excluded.
        Dim _taken As New HashSet(Of Object)
        For Each _b As CircuitOM In _but
            _taken.Add(_b)
            Dim _sb As SwitchBoardOM = TryCast(_b, SwitchBoardOM)
            If _sb IsNot Nothing Then _taken.Add(_sb.ActiveSwitchboard)
        Next
        For Each _tie As TieConnection In _ties.Where(Function(_x) _x.IsValid).ToList
            For Each _end As SwitchBoardOM In {_tie.EndA, _tie.EndB}
                Dim _board As SwitchBoardOM = _end.ActiveSwitchboard
                ' Active switchboards of valid tie ends are listed once each, in the order of the
                ' ties.
                If _board IsNot Nothing AndAlso Not _taken.Contains(_board) AndAlso Not _boards.Contains(_board) Then _boards.Add(_board)
            Next
        Next
        Return _boards
    End Function

    '''Whether _circuit stands somewhere under _above in the tree.
    Public Shared Function _is_below_in_tree(ByVal _circuit As CircuitOM, ByVal _above As CircuitOM) As Boolean
        Dim _above_node As System.Windows.Forms.TreeNode = If(_above IsNot Nothing, _above.TreeNode, Nothing)
        Dim _node As System.Windows.Forms.TreeNode = If(_circuit IsNot Nothing, _circuit.TreeNode, Nothing)
        If _above_node Is Nothing OrElse _node Is Nothing Then Return False
        ' The search starts at the parent, so a circuit is never below itself, and a missing node
        ' on either side gives False.
        _node = _node.Parent
        While _node IsNot Nothing
            If _node Is _above_node Then Return True
            _node = _node.Parent
        End While
        Return False
    End Function

#End Region

#End Region

End Class
