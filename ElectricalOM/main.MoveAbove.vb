' Moves a circuit item above another item under the same board in the tree, with phase-keeping
' variants for when single and three phase items would be mixed on a three phase board. The menu
' handler validates the nodes held in the main form's e_dropnode and e_targetnode, then either
' runs the ordinary layout move or hands off to _move_keeping_phases. The shift, move and replace
' helpers share one pattern: a first layout call with False decides whether to go on, then the
' same call with True runs inside a BeginUndo/EndUndo group, after which new spares get the
' default spare text. _move_keeping_phases and _replace_keeping_phases also suspend schematic
' redraw around the change. Refusals are shown as message boxes in English or Greek depending on
' lang.
Imports ElectricalOMCommon
Imports PelmeRa

Imports ElectricalOMCommon.Undo
Imports PelmeRa.Primitives
Imports System.Runtime.InteropServices

Partial Public Class main
    Inherits Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    ''' <summary>
    ''' Moves the node in e_dropnode to sit above e_targetnode. It is also reached with sender set
    ''' to ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem, which skips the drag-drop and tie/section-tap
    ''' checks, only reports phase conflicts instead of resolving them, and at the end removes the
    ''' node in e_targetnode.
    ''' </summary>
    Friend Sub AboveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AboveToolStripMenuItem.Click
        Dim i As Integer
        Dim parent_board As ElectricalOMCommon.Tree.TreeNode
        Dim ln As LayoutOM
        Dim flag_is_three_phase_replace_single As Boolean = False

        ' Outside the paste-and-replace path, a failed DragDropCheckFucntions aborts before
        ' anything changes.
        If sender IsNot ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem AndAlso Not DragDropCheckFucntions() Then Exit Sub
        ' Only siblings under the same parent are handled; a missing or root target, or nodes on
        ' different parents, make the click do nothing.
        If Not Functions._MainForm.e_targetnode Is Nothing AndAlso Functions._MainForm.e_targetnode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Root AndAlso Functions._MainForm.e_targetnode.Parent Is Functions._MainForm.e_dropnode.Parent Then

            If sender IsNot ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem Then
                ' _refused_tie_move and _try_section_tap_move each end the click when they return
                ' True, so the regular move below runs only when neither applies.
                If _refused_tie_move(Functions._MainForm.e_dropnode, Functions._MainForm.e_targetnode) Then
                    Exit Sub
                End If
                If _try_section_tap_move(False) Then Exit Sub
            End If

            ' Panel refreshing is held off from here; every exit after this point sets it back to
            ' True.
            Me.flag_do_refresh_panel = False

            parent_board = Functions._MainForm.e_dropnode.Parent
            If parent_board IsNot Nothing Then ln = parent_board.ExtendedTag : Dim parent_circuit_kind As String = CType(parent_board, element).kind

            Dim i_src As element = Functions._MainForm.e_dropnode
            Dim i_trg As element = Functions._MainForm.e_targetnode
            Dim p_trg As Integer
            Dim s_src As Integer
            Dim s_trg As Integer
            Dim p_src As Integer


            Dim min_sp As Integer
            Dim max_sp As Integer
            ' min_sp..max_sp covers the indices strictly between the two items, whichever comes
            ' first; e.g. source 5 and target 2 give 3 to 4, while adjacent items give an empty
            ' range and the loop body never runs.
            If i_src.Index > i_trg.Index Then
                min_sp = i_trg.Index + 1
                max_sp = i_src.Index - 1
            Else
                min_sp = i_src.Index + 1
                max_sp = i_trg.Index - 1
            End If

            ' Only a type 1 source is scanned, and nodes whose name starts with RCD are ignored.
            If i_src.type = 1 Then
                Dim i_sp As Integer
                For i_sp = min_sp To max_sp
                    If Not i_src.Parent.Nodes(i_sp).Name.StartsWith("RCD") Then

                        ' A spare occupied by a switchboard lying between the two items blocks the
                        ' move outright.
                        If TypeOf i_src.Parent.Nodes(i_sp) Is spare AndAlso CType(i_src.Parent.Nodes(i_sp), spare).OccupiedBySwitchboard Then

                            If lang = "_en" Then
                                MessageBox.Show("Please make sure that there is no disconnected switching item between them", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Βεβαιωθήτε ότι δεν υπάρχει στοιχείο μη ενεργού switch ενδιάμεσα", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.flag_do_refresh_panel = True
                            Exit Sub
                        End If

                        ' A type 3 item between them on a board that is not a switchboard does not
                        ' block the move; it sends it to the phase-keeping path below.
                        If CType(i_src.Parent.Nodes(i_sp), element).type = 3 And Not (CType(i_src.Parent, ElectricalOMCommon.db).isSwitchboard) Then flag_is_three_phase_replace_single = True
                    End If
                Next
            End If
            ' Differing types on a three phase non-switchboard board also take the phase-keeping
            ' path; paste-and-replace only reports the conflict.
            If flag_is_three_phase_replace_single OrElse _phases_differ_on_board_with_spares(i_src, i_trg) Then

                If sender Is ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem Then
                    _show_no_three_phase_between()
                Else
                    _move_keeping_phases(ln, i_src, i_trg, True)
                End If
                flag_do_refresh_panel = True
                Return
            End If

            ' dragged_element holds e_targetnode and targeted_element holds e_dropnode, and they
            ' are passed in that order to the layout calls.
            Dim dragged_element As element = Functions._MainForm.e_targetnode
            Dim targeted_element As element = Functions._MainForm.e_dropnode

            Dim sP As Object = Nothing, sPN As Object = Nothing
            Dim sN As Object = Nothing, sNN As Object = Nothing
            Dim bP As Object = Nothing, bN As Object = Nothing, bNN As Object = Nothing
            ' The seven placeholders are handed to _pre_shift_op first, and the same variables
            ' then go on to _check_move_above and _do_move_internal.
            ln._pre_shift_op(sP, sPN, sN, sNN, bP, bN, bNN)


            ' DC inverter circuits refuse the move, with an English-only message.
            If ln.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then
                Dim c As ElectricalOMCommon.db = CType(ln.TreeNode, ElectricalOMCommon.db)
                If (c.IsInverter AndAlso c.DC) Then MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) : Me.flag_do_refresh_panel = True : Exit Sub

            End If

            ' -1 is passed when the dragged item is not a spare.
            Dim BN_side_spare_index As Integer = -1
            If TypeOf dragged_element Is spare Then BN_side_spare_index = CType(dragged_element, spare).IndexForMoveAboveBelow()
            ' _check_move_above receives p_trg, s_src, s_trg and p_src along with the
            ' placeholders; on False no undo group or redraw suspension is open yet, so leaving is
            ' enough.
            If Not ln._check_move_above(sPN, targeted_element, dragged_element, p_trg, s_src, s_trg, p_src, bP, bN, bNN, BN_side_spare_index) Then
                If lang = "_en" Then
                    MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Δεν μπορέι να γίνει αυτή η ενέργεια.", "Αδύνατη ενέργεια.", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
                Me.flag_do_refresh_panel = True
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Dim SuspendedNotifyGuid As Guid = __schematics_control._ptr_root.DisableRedraw
            ' When s_src equals s_trg no move or undo entry is made, yet the selection and the
            ' steps after it still run.
            If s_src <> s_trg Then
                i = BeginUndo("Move above", True, False)
                ' CObj makes this a late-bound call on the layout object; it runs inside the undo
                ' group opened just above.
                CObj(ln)._do_move_internal(sPN, sN, sNN, targeted_element, dragged_element, p_trg, s_src, s_trg, p_src, True, bP, bN, bNN)

                If ln.TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then
                    Dim c As ElectricalOMCommon.db = CType(ln.TreeNode, ElectricalOMCommon.db)
                    ' For a type 3 circuit whose kind is a number below 100 other than "0", and
                    ' whose GroupOM layout has Small3ph set, bridges are rebuilt and breadth reset
                    ' after the move. AndAlso keeps CDbl from running once kind is "0".
                    If c.kind <> "0" AndAlso CDbl(c.kind) < 100 AndAlso c.type = 3 AndAlso CType(CType(c.ExtendedTag, LayoutOM), GroupOM).Small3ph Then
                        c.ExtendedTag.FixBridges()
                        c.ExtendedTag.SetBreadth(0, True)
                    End If
                End If
                EndUndo(i)
            End If
            ' The node in e_dropnode is selected and scrolled into view.
            TreeView1.SelectedNode = Functions._MainForm.e_dropnode
            If (TreeView1.SelectedNode IsNot Nothing) Then
                If Not CType(TreeView1.SelectedNode, TreeNode).IsVisible Then CType(TreeView1.SelectedNode, TreeNode).EnsureVisible()
            End If

            ' Paste-and-replace removes the node in e_targetnode; re-enabling redraw,
            ' recalculation and is_save run only on the ordinary path.
            If sender Is ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem Then
                CType(dragged_element, ElectricalOMCommon.Tree.TreeNode).Remove()

            Else
                __schematics_control._ptr_root.EnableRedraw(SuspendedNotifyGuid, True)
                updatecalcs(False)
                is_save()
                Me.Cursor = Cursors.Default
            End If
            Me.flag_do_refresh_panel = True

        End If


    End Sub

    ''' <summary>
    ''' Shared refusal for a type 3 item lying between the two positions, worded by lang.
    ''' </summary>
    Private Sub _show_no_three_phase_between()
        If lang = "_en" Then
            MessageBox.Show("Please make sure that there is no 3Ph item between them", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Else
            MessageBox.Show("Βεβαιωθήτε ότι δεν υπάρχει τριφασικό στοιχείο ενδιάμεσα", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

    ''' <summary>
    ''' True only when target's parent is a db that is not a switchboard and has type 3, and drop
    ''' and target are both elements of different type, e.g. a type 1 item dropped on a type 3 item
    ''' of such a board. Null inputs give False.
    ''' </summary>
    Private Function _phases_differ_on_board_with_spares(drop As ElectricalOMCommon.Tree.TreeNode, target As ElectricalOMCommon.Tree.TreeNode) As Boolean
        If drop Is Nothing OrElse target Is Nothing Then Return False
        Dim board As ElectricalOMCommon.db = TryCast(target.Parent, ElectricalOMCommon.db)
        Dim sdrop As element = TryCast(drop, element)
        Dim starget As element = TryCast(target, element)
        Return board IsNot Nothing AndAlso Not board.isSwitchboard AndAlso board.type = 3 AndAlso sdrop IsNot Nothing AndAlso starget IsNot Nothing AndAlso sdrop.type <> starget.type
    End Function

    ''' <summary>
    ''' Maps the reason codes "space", "switch" and "l1" set by the layout calls to their messages.
    ''' Any other reason, including Nothing or the "tree" set when a layout call throws, shows the
    ''' 3Ph-between message for moves and a generic refusal otherwise.
    ''' </summary>
    Private Sub _show_keeping_phases_refusal(reason As String, moving As Boolean)
        If reason = "space" Then
            If lang = "_en" Then
                MessageBox.Show("There is no free way for the circuits to slide into: add ways to the board for this action.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Δεν υπάρχει ελεύθερη θέση για να μετακινηθούν τα κυκλώματα: προσθέστε θέσεις στον πίνακα για αυτή την ενέργεια.", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        ElseIf reason = "switch" Then
            If lang = "_en" Then
                MessageBox.Show("Please make sure that there is no disconnected switching item between them", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Βεβαιωθήτε ότι δεν υπάρχει στοιχείο μη ενεργού switch ενδιάμεσα", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        ElseIf reason = "l1" Then
            If lang = "_en" Then
                MessageBox.Show("A three phase circuit can replace a single phase one on an L1 way only.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("Ένα τριφασικό κύκλωμα μπορεί να αντικαταστήσει ένα μονοφασικό μόνο σε θέση L1.", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        Else
            If moving Then
                _show_no_three_phase_between()
            Else
                If lang = "_en" Then
                    MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Δεν μπορέι να γίνει αυτή η ενέργεια.", "Αδύνατη ενέργεια.", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shifts selected one position up or down on a three phase board that is not a switchboard;
    ''' returns False when the board doesn't qualify or the layout declines.
    ''' </summary>
    Private Function _shift_keeping_phases(board As ElectricalOMCommon.db, selected As element, up As Boolean) As Boolean
        If board Is Nothing OrElse board.isSwitchboard OrElse board.type <> 3 Then Return False
        Dim board_ln As LayoutOM = board.ExtendedTag
        Dim reason As String = Nothing
        ' The first call passes False; a False result or any exception returns here before an undo
        ' group is opened.
        Try
            If Not board_ln._shift_keeping_phases(selected, up, False, reason) Then Return False
        Catch ex As Exception
            Return False
        End Try
        Dim shiftUndoGroup As Integer = BeginUndo(If(up, "Shift circuit up", "Shift circuit down"), True, False)
        ' The second call, with True, runs inside the undo group; its result is not checked.
        board_ln._shift_keeping_phases(selected, up, True, reason)
        _name_new_spares(board)
        EndUndo(shiftUndoGroup)
        Return True
    End Function
    ''' <summary>
    ''' Gives SpareTxt to each spare on the board that is not occupied by a switchboard and has no
    ''' description yet; named spares keep their text, so repeated calls change nothing further.
    ''' </summary>
    Private Sub _name_new_spares(board As ElectricalOMCommon.db)

        For Each item As ElectricalOMCommon.Tree.TreeNode In board.Nodes
            Dim s As spare = TryCast(item, spare)
            If s IsNot Nothing AndAlso Not s.OccupiedBySwitchboard AndAlso String.IsNullOrEmpty(s._Description) Then s._Description = SpareTxt
        Next
    End Sub
    ''' <summary>
    ''' Replaces target with drop when their types differ on a three phase board, by turning the
    ''' target's place into single-way spares and running the ordinary replace handler on the first
    ''' of them. Returns False when it does not apply (re-entry, paste-and-replace sender, same
    ''' types, DC inverter) and True once it has handled the click, refusals included.
    ''' </summary>
    Private Function _replace_keeping_phases(sender As Object, e As System.EventArgs, delete As Boolean) As Boolean
        ' _replacing_keeping_phases stays True while the nested replace handler runs below, so a
        ' re-entrant call returns False here.
        If _replacing_keeping_phases OrElse sender Is ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem Then Return False
        Dim drop_element As element = Functions._MainForm.e_dropnode
        Dim target_element As element = Functions._MainForm.e_targetnode
        If Not _phases_differ_on_board_with_spares(drop_element, target_element) Then Return False
        Dim db As ElectricalOMCommon.db = target_element.Parent
        If db.IsInverter AndAlso db.DC Then Return False
        Dim cln As LayoutOM = db.ExtendedTag
        Dim reason As String = Nothing
        ' A type 3 drop needs a free way at the target's position; this check runs before anything
        ' is removed.
        If drop_element.type = 3 Then
            Dim free_way_at_target_position As Boolean = False
            Try
                free_way_at_target_position = cln._free_way_at(target_element, False, reason)
            Catch ex As Exception
                reason = "tree"
            End Try
            If free_way_at_target_position = False Then
                _show_keeping_phases_refusal(reason, False)
                Return True
            End If
        End If

        Me.Cursor = Cursors.WaitCursor
        Dim redraw_guid As Guid = __schematics_control._ptr_root.DisableRedraw()
        Dim replaceUndoGroup As Integer = BeginUndo(If(delete, "Replace and delete", "Replace and keep"), True, False)
        Dim target_index As Integer = target_element.Index

        ' A type 1 target leaves one spare, any other type three. Each spare is type 1 and all are
        ' inserted at target_index, so a type 3 target at index 4 becomes spares at 4, 5 and 6.
        Dim added_spares As Integer = If(target_element.type = 1, 1, 3)
        _replacing_keeping_phases = True
        Try
            target_element.Remove()
            For i_phase As Integer = 1 To added_spares
                Dim spare As New spare
                spare._Description = SpareTxt
                spare.type = 1
                db.Nodes.Insert(target_index, spare)

            Next
            ' freeing ways of spares
            Dim free_way_at_spare_position As Boolean = True

            ' For a type 3 drop the ways are freed from the first spare with True; on success the
            ' nodes at target_index+2 and +1 are removed, higher index first so the first removal
            ' does not shift the second.
            If drop_element.type = 3 Then
                free_way_at_spare_position = cln._free_way_at(db.Nodes(target_index), True, reason)
                If free_way_at_spare_position Then

                    db.Nodes.Remove(db.Nodes(target_index + 2))

                    db.Nodes.Remove(db.Nodes(target_index + 1))
                End If
            End If

            _name_new_spares(db)
            ' If freeing failed, the new spares stay named but no replace runs and no message is
            ' shown; the undo group is still closed.
            If free_way_at_spare_position Then
                ' if done successfully select the first 1ph circuit that should have the letter codes
                ' and execute replace with this
                Functions._MainForm.e_targetnode = db.Nodes(target_index)
                If delete Then
                    ' The original sender and event args are passed on, so the nested handler sees
                    ' the same menu item.
                    AndDeleteToolStripMenuItem_Click(sender, e)
                Else
                    AndKeepToolStripMenuItem_Click(sender, e)
                End If
            End If
        Finally
            ' Cleared in Finally so an exception in the nested handler cannot leave the guard set,
            ' which would make every later call return False.
            _replacing_keeping_phases = False
        End Try
        EndUndo(replaceUndoGroup)
        __schematics_control._ptr_root.EnableRedraw(redraw_guid, True)
        Me.Cursor = Cursors.Default
        Return True
    End Function
    ''' <summary>
    ''' Moves drop above or below target while keeping phases, delegating to the layout's
    ''' _move_keeping_phases in the same False-then-True pairing; the board is taken from drop's
    ''' parent.
    ''' </summary>
    Private Sub _move_keeping_phases(_parent_circuit As LayoutOM, drop As element, target As element, above As Boolean)
        Dim board As ElectricalOMCommon.db = TryCast(drop.Parent, ElectricalOMCommon.db)
        If board IsNot Nothing AndAlso board.IsInverter AndAlso board.DC Then MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) : Exit Sub

        Dim reason As String = Nothing
        Dim can As Boolean = False
        Try
            ' An exception here becomes reason "tree", which the refusal helper shows as the
            ' 3Ph-between message because moving is True.
            can = _parent_circuit._move_keeping_phases(drop, target, above, False, reason)
        Catch ex As Exception
            reason = "tree"
        End Try
        If Not can Then
            _show_keeping_phases_refusal(reason, True)
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        Dim redraw_guid As Guid = __schematics_control._ptr_root.DisableRedraw()
        Dim moveUndoGroup As Integer = BeginUndo(If(above, "Move above", "Move below"), True, False)
        _parent_circuit._move_keeping_phases(drop, target, above, True, reason)
        ' Spares created by the move are named before EndUndo, so the naming falls inside the same
        ' undo group as the move.
        If board IsNot Nothing Then _name_new_spares(board)
        EndUndo(moveUndoGroup)
        ' drop is selected after the move, as on the ordinary path.
        TreeView1.SelectedNode = drop
        If TreeView1.SelectedNode IsNot Nothing Then
            If Not CType(TreeView1.SelectedNode, TreeNode).IsVisible Then CType(TreeView1.SelectedNode, TreeNode).EnsureVisible()
        End If
        __schematics_control._ptr_root.EnableRedraw(redraw_guid, True)
        updatecalcs(False)
        is_save()
        Me.Cursor = Cursors.Default
    End Sub

End Class
