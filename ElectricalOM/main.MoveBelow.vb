' Handles the "Below" menu command, which moves the dragged tree node (_MainForm.e_dropnode) to
' sit below the target node (_MainForm.e_targetnode) under the same parent. Control passes through
' a chain of guards: the drag/drop check, the same-parent test, the refused tie move test and a
' section tap move attempt. It then scans the siblings between the two nodes to choose between a
' phase-keeping move and the generic layout move. The generic move must call _pre_shift_op first,
' because the values it produces feed _check_move_below and _do_move_internal in that order.
' flag_do_refresh_panel is the shared state that is restored on every exit.
Imports Newtonsoft.Json
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraPrinting
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Groups
Imports PelmeRa.GroupExtensions
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports DevExpress.XtraEditors
Imports PelmeRa
Imports JalnoRix
Imports ElectricalOMCommon
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    Private Sub BelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BelowToolStripMenuItem.Click
        If DragDropCheckFucntions() Then
            If Not (_MainForm.e_targetnode Is Nothing) Then
                ' The target must have a real node type and share the drop node's parent.
                ' Otherwise the handler does nothing and shows no message.
                If _MainForm.e_targetnode.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType._Null AndAlso _MainForm.e_targetnode.Parent Is _MainForm.e_dropnode.Parent Then
                    If Not _refused_tie_move(_MainForm.e_dropnode, _MainForm.e_targetnode) Then
                        ' If the section tap move handles the request and returns True, the
                        ' generic move below is skipped.
                        If Not _try_section_tap_move(True) Then
                            ' Cleared while the move runs. Every path that leaves after this point
                            ' sets it back to True.
                            flag_do_refresh_panel = False
                            Dim t As Tree.TreeNode = _MainForm.e_dropnode.Parent
                            Dim lay As Primitives.LayoutOM = Nothing
                            if not t is nothing then
                                lay = t.ExtendedTag
                                Dim parent_kind As String = CType(t, element).kind
                            end if
                            Dim d As element = _MainForm.e_dropnode
                            Dim v As element = _MainForm.e_targetnode
                            Dim sterm As Integer
                            Dim fterm As Integer
                            Dim is_switchable As Boolean = False
                            ' Picks the siblings strictly between the two nodes. With d.index 2
                            ' and v.index 6, or d.index 6 and v.index 2, the range is 3 to 5.
                            ' Adjacent nodes such as 4 and 5 give sterm 5 and fterm 4, so the loop
                            ' body never runs.
                            If  (d.index > v.index) Then
                                sterm = v.index + 1
                                fterm = d.index - 1
                            else
                                sterm = d.index + 1
                                fterm = v.index - 1
                            End If
                            ' The scan runs only when the dragged node has type 1. Siblings whose
                            ' names begin with "RCD" are ignored.
                            if d.type = 1 then
                                For k As Integer = sterm To fterm
                                    If Not d.Parent.Nodes(k).Name.StartsWith("RCD") Then
                                        ' A spare between the nodes that is occupied by a
                                        ' switchboard blocks the move. A message is shown in the
                                        ' current language and the refresh flag is restored before
                                        ' leaving.
                                        If TypeOf d.Parent.Nodes(k) Is ElectricalOMCommon.spare AndAlso CType(d.Parent.Nodes(k), ElectricalOMCommon.spare).OccupiedBySwitchboard Then
                                            If lang = "_en" Then
                                                MessageBox.Show("Please make sure that there is no disconnected switching item between them", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                            Else
                                                MessageBox.Show("Βεβαιωθήτε ότι δεν υπάρχει στοιχείο μη ενεργού switch ενδιάμεσα", "Αδύνατη ενέργεια", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                            End If
                                            flag_do_refresh_panel = True
                                            Exit Sub
                                        ElseIf CType(d.Parent.Nodes(k), element).type = 3 And Not CType(d.Parent, ElectricalOMCommon.db).isSwitchboard Then
                                            is_switchable = True
                                        End If
                                    End If
                                Next
                            end if
                            '3ph -------------------------------------------------------------------------------
                            
                            If is_switchable OrElse _phases_differ_on_board_with_spares(d, v)  Then

                                ' The phase-keeping routine performs the whole move on this
                                ' branch. Only the refresh flag is restored afterwards.
                                _move_keeping_phases(lay, d, v, False)
                                flag_do_refresh_panel = True

                            Else
                                Dim tgnode as element=_MainForm.e_targetnode
                                Dim dnode as element=_MainForm.e_dropnode
                                Dim _lay As Primitives.LayoutOM = lay
                                Dim shift_arg1 As Object = Nothing
                                Dim shift_arg2 As Object = Nothing
                                Dim shift_arg3 As Object = Nothing
                                Dim shift_arg4 As Object = Nothing
                                Dim container1 As Groups.BasicContainer(Of Primitives.CircuitOM)
                                Dim container2 As Groups.BasicContainer(Of Primitives.CircuitOM)
                                Dim container3 As Groups.BasicContainer(Of Primitives.CircuitOM)
                                ' Fills the four shift arguments and the three circuit containers.
                                ' The same variables are then handed unchanged to
                                ' _check_move_below and _do_move_internal, so this call has to
                                ' come first.
                                _lay._pre_shift_op(shift_arg1, shift_arg2, shift_arg3, shift_arg4, container1, container2, container3)

                                ' A circuit-type layout node that is a DC inverter refuses the
                                ' move outright.
                                If lay.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.circuit Then
                                    Dim tp As db = lay.TreeNode
                                    If tp.IsInverter AndAlso tp.DC Then
                                        MessageBox.Show("Action not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                        flag_do_refresh_panel = True
                                        Exit Sub
                                    End If
                                End If

                                ' Stays -1 when the target is not a spare. A spare instead
                                ' supplies its own index for above/below moves.
                                Dim index_of_target_node_as_spare As Integer = -1
                                If Not tgnode Is Nothing Then
                                    If TypeOf (tgnode) Is ElectricalOMCommon.spare Then
                                        index_of_target_node_as_spare = CType(tgnode, ElectricalOMCommon.spare).IndexForMoveAboveBelow()
                                    End If
                                End If

                                Dim mav As Integer
                                Dim mav_parent As Integer, mav_parent_index As Integer, mav_master As Integer

                                ' When the check fails, the else branch shows a refusal. When it
                                ' passes, the mav values given here are the ones passed on to
                                ' _do_move_internal.
                                If lay._check_move_below(shift_arg2, dnode, tgnode, mav, mav_parent, mav_parent_index, mav_master, container1, container2, container3, index_of_target_node_as_spare) Then
                                    Cursor = Cursors.WaitCursor
                                    ' The ticket returned here must be handed back to EnableRedraw
                                    ' further down so redrawing resumes.
                                    Dim ticket As Guid = __schematics_control._ptr_root.DisableRedraw()
                                    ' When mav_parent equals mav_parent_index, no move and no undo
                                    ' group happen. The selection, redraw, recalculation and save
                                    ' steps still run.
                                    If mav_parent <> mav_parent_index Then
                                        ' The move and the bridge repair that follows are grouped
                                        ' under one "Move below" undo step, which EndUndo closes.
                                        Dim gp1 As Integer = BeginUndo("Move below", True, False)
                                        ' The call goes through CObj, so it is late bound on the
                                        ' layout object.
                                        CObj(lay)._do_move_internal(shift_arg2, shift_arg3, shift_arg4, dnode, tgnode, mav, mav_parent, mav_parent_index, mav_master, False, container1, container2, container3)


                                        If lay.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.circuit Then
                                            Dim tp As db = lay.TreeNode
                                            ' kind holds a numeric string, and "0" is excluded
                                            ' before conversion. For example, kind "63" on a type
                                            ' 3 board gives 63 < 100, so a Small3ph layout gets
                                            ' its bridges fixed and its breadth reset.
                                            If tp.kind <> "0" AndAlso CType(tp.kind, Double) < 100 AndAlso tp.type = 3 Then
                                                If CType(tp.ExtendedTag, Primitives.LayoutOM).Small3ph Then
                                                    tp.ExtendedTag.FixBridges()
                                                    tp.ExtendedTag.SetBreadth(0, True)
                                                End If
                                            End If
                                        End If

                                        EndUndo(gp1)
                                    End If
                                    ' Reselects the moved node so the selection follows it, then
                                    ' scrolls it into view if it is hidden.
                                    TreeView1.SelectedNode = _MainForm.e_dropnode
                                    If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                                        TreeView1.SelectedNode.EnsureVisible()
                                    End If
                                    Cursor = Cursors.Default
                                    __schematics_control._ptr_root.EnableRedraw(ticket, True)
                                    ' With follow selection on, the view zooms to the moved node
                                    ' and the active document is redrawn.
                                    If ToolStripButtonFollowSelection.Checked Then
                                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                                        _schematics_control.ActiveDoc.Redraw(True)
                                    End If
                                    ' Recalculates and marks the project for saving after any
                                    ' accepted move, including one where nothing moved.
                                    updatecalcs(False)
                                    is_save()
                                    flag_do_refresh_panel = True
                                Else


                                    ' The refusal message follows the current language. The
                                    ' refresh flag is then restored before leaving.
                                    If lang = "_en" Then
                                        MessageBox.Show("This action cannot be allowed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                    Else
                                        MessageBox.Show("Δεν μπορέι να γίνει αυτή η ενέργεια.", "Αδύνατη ενέργεια.", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                                    End If
                                    flag_do_refresh_panel = True
                                    Exit Sub
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
