Imports DevExpress.Utils
Imports ElectricalOMCommon.Undo

Imports DevExpress.XtraEditors
Imports System.Drawing.Printing
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Menu
Imports ElectricalOdp
Imports ElectricalOMCommon
Imports ElectricalOMCommon.AutoSaveHelper
Imports ElectricalOMCommon.CodersCabinet
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.SettingsParser
Imports PelmeRa
Imports ElectricalOMCommon.Tree
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Actions

Partial Public Class main
    Inherits Form
    Implements IUndoRedo, IUndoHistoryOwner

    Public Sub AddUndoItem(ByVal _item As IUndoRedo)
        ' Items arriving outside a BeginUndo/EndUndo pair are dropped, not recorded.
        If underUndoInner = False Then Exit Sub

        ' A new tree undo session starts for each item added.
        ElectricalOMCommon.Tree.TreeView._begin_undo(UndoHistory, UndoObjectsHistory._session_id)
        _prepare_tree_node_undo(_item)
        UndoHistory.AddUndoItem(_item)
        ' The objects history records main itself, not _item. The item goes to UndoHistory above.
        UndoObjectsHistory.AddUndoItem(DirectCast(Me, IUndoRedo))

    End Sub

    Private Sub _prepare_tree_node_undo(ByVal _item As IUndoRedo)
        'this prepares ITreeUndoRedo object
        Dim _ITree_item = TryCast(_item, ITreeUndoRedo)
        If _ITree_item IsNot Nothing Then
            _ITree_item.TreeView = TreeView1
        End If
    End Sub

    ''' <summary>
    ''' If the increment overflows, the counter restarts at 0 instead of throwing into BeginUndo.
    ''' </summary>
    Protected Sub _increment_undo_lock()
        Try
            _global_undo_lock += 1
        Catch ex As Exception
            _global_undo_lock = 0
        End Try
    End Sub


    Protected Sub _store_view_information()
        If __schematics_control IsNot Nothing Then
            If __schematics_control._ptr_root IsNot Nothing Then
                __schematics_control._ptr_root._copy_view_information_for_undo()
            End If
        End If
    End Sub


    '§Non-Serialized variables

    ''' <summary>
    ''' A step is opened only when there is a tree, no macro action is running, the history exists
    ''' and is idle, and no step is open yet. Calls made inside an open step return -1 and do not
    ''' nest.
    ''' </summary>
    Public Function BeginUndo(ByVal description As String, ByVal updateCalcs As Boolean, Optional spansEvents As Boolean = False) As Integer
        '§Avoid multi-calls
        If TreeView1 Is Nothing Then Return -1

        '§Avoid calls during macro actions
        If TreeView1.UnderMacroAction Then Return -1

        '§We are testing the nothing-ness of the undo lists at this point
        If UndoObjectsHistory Is Nothing Then Return -1

        '§Not busy undoing or anything else.
        If UndoObjectsHistory.Busy = False AndAlso underUndoInner = False Then

            '§Forget old boards to correct values placed on wires that are now "straight"
            RootContainer._forget_boards_following_straight_conductors()

            '§For labels occurences with some existing begin_noting, it means that we must determine
            '§what the default elvel will be at EndUndo. Increasing locks prevents default height erasing.
            If _schematics_control IsNot Nothing Then
                If _schematics_control._ptr_root IsNot Nothing Then
                    _schematics_control._ptr_root._begin_noting_labels_at_default_height()
                End If
            End If

            '§Under undo inner flag set under the begin undo lock.
            _increment_undo_lock()

            '§Some logging
            _log_activity(description)

            '§We are in the process of undoing till end of undo
            underUndoInner = True

            '§First step: Keep track of this one
            _note_undo_step_opener(description:=description, spansEvents:=spansEvents)

            '§Tell the schematic control that we are starting cloning the tree (not the editor's one and serialization)
            TreeView1.RaiseStartCopyingTree()

            '§Begin Undo
            UndoObjectsHistory.BeginUndo(description, updateCalcs)

            '§Keep track of view information
            _store_view_information()

            ' The returned token must be passed to EndUndo. It is 0 or more, and -1 means no step
            ' was opened.
            Return _global_undo_lock
        Else
            '§Here we cannot increase because we are under undo
            Return -1
        End If
    End Function


    ''' <summary>
    ''' Any early return here leaves the step open. Only after every guard passes does the Finally
    ''' close it.
    ''' </summary>
    Public Sub EndUndo(ByVal _lock As Integer)

        '§Avoid multi-calls
        If TreeView1 Is Nothing Then Exit Sub


        '§Avoid calls during macro actions
        If TreeView1.UnderMacroAction Then Exit Sub

        '§We are testing the nothing-ness of the undo lists at this point
        If UndoObjectsHistory Is Nothing Then Exit Sub

        '§Here we cannot increase because we are under undo
        If UndoObjectsHistory.Busy Then Exit Sub

        '§If we are here we are under the context of a current undo (for the _global_undo_lock to be non zero)
        If underUndoInner = False Then Exit Sub

        '§Matching locks..., otherwise there is an error in our structure. The _global_undo_lock cannot be
        '§zero at this point. Note that we cannot modify it.
        If _lock <> _global_undo_lock Then Exit Sub

        ' Once every guard has passed, the Finally clears the step state even if straightening or
        ' redrawing throws.
        Try

            '§We use a try finally here because we need to somehow unlock everything at the end of this.

            '§Correct (maybe) values of old boards following straight conductors

            '§-------------------------------------------------------------------------
            '§Before this lock tuning, the _straighten operations were outside EndUndo, so there were more
            '§undo steps in each operation. After tuning those were joined into one step. Important operations should go after this one.

            Dim alter_1 = RootContainer._straighten_again_after_turning()
            ' Called on its own, not folded into an OrElse, so it runs even when alter_1 is
            ' already True.
            If RootContainer._straighten_circuits_joining_straight_layouts() Then alter_1 = True


            '§Scale new schematics labels to new levels. (the scale factor function depends on the distance of the new level locations)
            '§After undo settles the new levels must be in place, so the old/new error should be small. Testing this here without ruining
            '§the previous structure
            Dim alter_2 As Boolean =
                    _schematics_control IsNot Nothing AndAlso
                    _schematics_control._ptr_root IsNot Nothing AndAlso
                    _schematics_control._ptr_root._scale_new_labels_with_frame()


            ' _move_boards_following_straight_conductors comes first in the OrElse chain so it
            ' always runs. Placed after alter_1 or alter_2, short-circuiting would skip it
            ' whenever either is True.
            If RootContainer._move_boards_following_straight_conductors() OrElse alter_1 OrElse alter_2 Then
                If _schematics_control IsNot Nothing Then
                    If _schematics_control._ptr_root IsNot Nothing Then
                        '§Don't redraw if someone takes care of this (e.g. GEItemUtilitiesExtensions::_import_context)
                        If Not _schematics_control._ptr_root.RedrawHeld Then
                            ' A redraw happens only when something moved and nobody is holding
                            ' redraws.
                            _schematics_control.ActiveDoc.Redraw(True)
                        End If
                    End If
                End If
            End If

        Finally
            '§Under the end undo

            '§We are not in a undo inner process (if this flag not false then we are not within in a endifter call without begin)
            underUndoInner = False

            '§Forget the nursery
            _undo_step_opener = Nothing
            ' The opener depth is left as is; with no opener it is never read.
            _undo_step_spans_events = False

            '§Tell the schematic control that we are stopping cloning the tree (not the editor's one and serialization)
            TreeView1.RaiseStopCopyingTree()

            '§End Undo (There is no reason for locking here because this is within the current undo action)
            UndoObjectsHistory.EndUndo()

            '§Reset the necessary stuff here
            RefreshUndoRedoStatus()

        End Try

    End Sub

    Private Sub _note_undo_step_opener(ByVal description As String, ByVal spansEvents As Boolean)
        '§Walk up the stack to find the first method
        '§that isn't BeginUndo, EndUndo, or another undo plumbing method.
        '§_undo_step_opener then becomes the routine that actually initiated the
        '§undoable action, not the routine that happened to be on the stack.
        _undo_step_description = description
        _undo_step_spans_events = spansEvents
        ' Cleared before the walk, so a failed walk leaves Nothing, which counts as still running
        ' rather than as ended.
        _undo_step_opener = Nothing
        Try
            ' Built without file information, since only the methods are needed.
            Dim _stack = New Diagnostics.StackTrace(False)
            For _frame_index = 0 To _stack.FrameCount - 1
                Dim _method = _stack.GetFrame(_frame_index).GetMethod()
                ' GetMethod can return Nothing for some frames; those frames are skipped, not
                ' taken as the opener.
                If _method Is Nothing Then Continue For
                If Not _undo_step_plumbing.Contains(_method.Name) Then
                    _undo_step_opener = _method
                    ' Depth is counted from the bottom of the stack, not the top, so it stays
                    ' comparable later when other calls sit above the opener. With 40 frames and
                    ' the opener at index 5, depth is 35.
                    _undo_step_opener_depth = _stack.FrameCount - _frame_index
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' The opener is looked for only near its original depth, so the same routine entered again
    ''' deeper or shallower does not count as still running.
    ''' </summary>
    Private Function _undo_step_opener_running() As Boolean
        '§True if _undo_step_opener is still somewhere up our current stack exactly at the
        '§depth where it sat when the step was begun. This is not "ends when the
        '§opener returns" semantics but self-closing semantics, where a repeated entry into
        '§the routine closes any of its frames that are still open and reopens as a new step.
        If _undo_step_opener Is Nothing Then Return True

        Dim _stack = New Diagnostics.StackTrace(False)
        Dim _frame_count = _stack.FrameCount

        '§Tolerate few frames flame difference
        For _frame_depth = _undo_step_opener_depth - 3 To _undo_step_opener_depth + 3
            ' Turns the stored depth back into an index in the current stack, within 3 frames
            ' either way. With 50 frames and a stored depth of 35, indexes 12 to 18 are checked.
            Dim _frame_index = _frame_count - _frame_depth
            If _frame_index < 0 OrElse _frame_index >= _frame_count Then Continue For

            Dim _method = _stack.GetFrame(_frame_index).GetMethod()
            If _method IsNot Nothing AndAlso _method.Equals(_undo_step_opener) Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Closes a step whose opener has left the stack without calling EndUndo. It first performs any
    ''' recovery that RecoverAfterError deferred.
    ''' </summary>
    Private Sub _end_undo_step_left_open(ByVal sender As Object, ByVal e As EventArgs)
        '§Safety net, for return flows that evade the central try/catch.
        '§The step described by _undo_step_opener can end only when the
        '§same frame that opened it is still on the stack.

        Try

            '§This is when the functions that do RecoverAfterError can be done

            If _error_recovery_pending AndAlso Not _in_a_nested_message_loop() Then
                ' Cleared before recovery runs, so recovery is attempted once even if
                ' EndWhatAnErrorLeftOpen throws into the outer Catch.
                _error_recovery_pending = False
                EndWhatAnErrorLeftOpen()
                Exit Sub
            End If


            ' Nothing to close when no step is open.
            If Not underUndoInner Then Exit Sub
            ' A step opened with spansEvents is meant to stay open across events, so this net
            ' never closes it.
            If _undo_step_spans_events Then Exit Sub
            If UndoObjectsHistory Is Nothing OrElse UndoObjectsHistory.Busy Then Exit Sub
            ' While an undo or redo is being applied, open-step state belongs to that operation.
            If mainUnderUndoRedo Then Exit Sub

            '§We can also check if the method that called the Begin flag is still there
            '§in the call stack and skip
            If _undo_step_opener_running() Then Exit Sub

            '§EndUndo compares the lock to _global_undo_lock internally.
            EndUndo(_global_undo_lock)

        Catch

        End Try
    End Sub


    ''' <summary>
    ''' Forces the undo, macro, tree and schematics flags back to idle, whatever state an error left
    ''' them in.
    ''' </summary>
    Public Sub EndWhatAnErrorLeftOpen()
        '§Sometimes error situations leave these flags in a state and then EndUndo exits WITHOUT
        '§unlocking them. For example, an inspector cancellation during an undo/redo, on a macro
        '§step, or an Ugly macro (such as Revit message panels) does that. Then we must unlock
        '§those undo related flags forcefully. One major function that is unlocked after a sucsesful
        '§undo or redo action. But at error situations we need something like that.


        Dim _was_running_under_undo_redo = mainUnderUndoRedo OrElse (
        Not UndoObjectsHistory Is Nothing AndAlso
        UndoObjectsHistory.Busy)

        '§This is for the not sop sesvere error to abort
        Dim _try_part As Action(Of Action) = Sub(_part As Action)
                                                 ' Each part swallows its own exception, so one
                                                 ' failing step does not stop the rest of the reset.
                                                 Try
                                                     _part.Invoke
                                                 Catch _e As System.Exception

                                                 End Try
                                             End Sub

        '§Everything here before throwing a message at the user

        _try_part.Invoke(Sub()
                             ' Busy is read into _was_running_under_undo_redo before this clears
                             ' it. Clearing it here also keeps EndUndo below from returning early
                             ' on its Busy guard.
                             If Not UndoObjectsHistory Is Nothing Then UndoObjectsHistory._end_what_an_error_left_busy()
                         End Sub)


        mainUnderUndoRedo = False


        RootContainer._UnderUndoRedo = False

        ' Cleared before EndUndo, which returns early while a macro action is marked as running.
        If Not TreeView1 Is Nothing Then TreeView1.UnderMacroAction = False

        ' Steps opened with spansEvents are left open here as well, the same as in
        ' _end_undo_step_left_open.
        If underUndoInner AndAlso Not _undo_step_spans_events Then
            _try_part.Invoke(Sub()
                                 EndUndo(_global_undo_lock)
                             End Sub)

        End If

        ' The histories are cleared only when the error struck during an undo or redo. A failure
        ' inside a normal step keeps them.
        If _was_running_under_undo_redo Then
            '§The crash left the tree truncated, so the undo/redo histories no longer
            '§correspond to it. The only consistent recovery is to start the undo
            '§process from the beginning and from the top.
            _try_part.Invoke(Sub()
                                 ClearUndoRedo()
                             End Sub)
        End If

        GlobalData._flag_undo_under_auto_import = False
        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False

        If Not TreeView1 Is Nothing Then
            '§This also restores current order
            TreeView1.UnderMacroAction = False
            TreeView1.mainUnderUndoRedoForZoomSelectedNode = False
            ' Zoom-follow goes back to whatever the toolbar button shows.
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            TreeView1.SkipTreeSelectEvent = False

            '§Also remove treeview's lock
            _try_part.Invoke(Sub()
                                 ' Unwinds up to 16 nested update locks on the tree. A failing
                                 ' call ends the loop, and _try_part swallows the exception.
                                 For treeview_lock = 1 To 16
                                     TreeView1.EndUpdate()
                                 Next

                             End Sub)
        End If

        '§Unlock schematics lazy mode flag (we already have schematics_control, even nothing if it doesn't exists)
        If Not _schematics_control Is Nothing Then
            If Not _schematics_control._ptr_root Is Nothing Then
                _try_part.Invoke(Sub()
                                     _schematics_control._ptr_root._release_locks_left_held()
                                 End Sub)
            End If
        End If

        _try_part.Invoke(Sub()
                             Me.Cursor = Cursors.Default
                         End Sub)
    End Sub

#Region "RecoverAfterError / deferred recovery"

    ''' <summary>
    ''' Runs recovery now, or defers it while a nested modal loop is still on the stack.
    ''' </summary>
    Public Sub RecoverAfterError()
        '§The cumulative safety-net entry point. Undo flags are cleared eagerly if we are not already
        '§inside it (this particular case is done just to keep controls enabled). If we are inside a nested message
        '§loop, through a synchronous modal dialog (such as the inspector), the dialog calls
        '§EndWhatAnErrorLeftOpen in it's own finally, right before the dialog closes, the owner of
        '§the dialog's window is re-activated again and (AfterApplicationActivated -> _end_undo_step_left_open)
        '§clears the undo flags.

        '§This means that most errors dont typically benefit from RecoverAfterError from current situation
        '§(errors that disturb undo flags before the dialog appears) are covered with drops of error between dialogs

        If _in_a_nested_message_loop() Then
            ' Deferred. _end_undo_step_left_open runs recovery once the nested loop has gone.
            _error_recovery_pending = True
        Else
            _error_recovery_pending = False
            EndWhatAnErrorLeftOpen()
        End If
    End Sub


    ''' <summary>
    ''' Shared, so it can be asked from anywhere without touching instance state.
    ''' </summary>
    Private Shared Function _in_a_nested_message_loop() As Boolean
        '§True if DevExpress' RunMessageLoopInner frame-func appears more than
        '§once in the current stack, that is, we are still nested inside the
        '§safety net's own modal dialog
        Dim _count As Integer = 0
        Try
            For Each _frame In New System.Diagnostics.StackTrace(False).GetFrames()
                Dim _m = _frame.GetMethod()
                If _m IsNot Nothing AndAlso _m.Name = "RunMessageLoopInner" Then _count += 1
            Next
        Catch
        End Try
        ' The main loop accounts for one RunMessageLoopInner frame. A second one means a modal
        ' loop is running on top of it.
        Return _count > 1
    End Function

#End Region

#Region "Tracing - Conditional and free for clean-up"

    ' DIRECTIVE: Tracing. Muteable code. Free for cleaning. It might be removed at any time.
    ' Use these to see the flow without WhoCalledWho. These are Conditional subs,
    ' so when DEBUG is off the calls are compiled away at call sites along
    ' with their arguments.

    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_undo_step_left_open(ByVal _why As String)
        System.Diagnostics.Debug.Print(
        "undo step left open: [" & If(_undo_step_description, "") &
        "]  why=" & _why &
        "  underUndoInner=" & underUndoInner &
        "  UndoObjectsHistory.Busy=" &
        If(Not UndoObjectsHistory Is Nothing AndAlso UndoObjectsHistory.Busy, "True", "False") &
        "  mainUnderUndoRedo=" & mainUnderUndoRedo &
        "  defer=" & If(_in_a_nested_message_loop(), "True", "False"))
    End Sub

    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_error_recovery(ByVal _under_undo_redo As Boolean)
        System.Diagnostics.Debug.Print(
        "error recovery: [" & If(_undo_step_description, "") &
        "]  underUndoInner=" & underUndoInner &
        "  _undo_step_spans_events=" & _undo_step_spans_events &
        "  UndoObjectsHistory.Busy=" &
        If(Not UndoObjectsHistory Is Nothing AndAlso UndoObjectsHistory.Busy, "True", "False") &
        "  mainUnderUndoRedo=" & mainUnderUndoRedo &
        "  _under_undo_redo=" & _under_undo_redo)
    End Sub

#End Region

#Region "PF Correction function"

    ''' <summary>
    ''' Inserts a PFC element into the selected board, or in place of the selected spare. Under a
    ''' type 3 board it takes three consecutive ways starting at a Sienna one. Otherwise it takes
    ''' one way and sets _watt from the board's phase loads.
    ''' </summary>
    Private Sub ΠυκνωτήςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PFCorrectionToolStripMenuItem.Click, ToolStripMenuItemPFCMenu.Click

        If TreeView1.SelectedNode IsNot Nothing Then
            ' Any other selection does nothing.
            If (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db) Or (TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare) Then
                Dim StartIndex As Integer
                Dim _node As db

                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    '§An SC is selected
                    _node = CType(TreeView1.SelectedNode, db)
                ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                    '§Γ. Check type of parent
                    If CType(CType(TreeView1.SelectedNode.Parent, db), element).type = 3 Then
                        ' Only a Sienna-colored spare is accepted as the L1 way. Any other color
                        ' shows the message and leaves.
                        If CType(TreeView1.SelectedNode, spare).Color <> Color.Sienna Then
                            If lang = "_en" Then
                                MessageBox.Show("Please choose L1 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Exit Sub
                            Else
                                MessageBox.Show("Παρακαλώ επιλέξτε L1 φάση", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Exit Sub
                            End If

                        ElseIf CType(TreeView1.SelectedNode, spare).Color = Color.Sienna Then
                            '§The selected element is an L1 Element from a post inserted device
                            _node = CType(TreeView1.SelectedNode.Parent, db)
                            ' The two ways after the Sienna one must exist and be free spares.
                            For _way = TreeView1.SelectedNode.Index + 1 To TreeView1.SelectedNode.Index + 2
                                If _way >= CType(_node, TreeNode).Nodes.Count OrElse CType(CType(_node, TreeNode).Nodes(_way), TreeNode).TreeNodeType <> TreeNode.EnumTreeNodeType.spare OrElse Not TypeOf CType(_node, TreeNode).Nodes(_way) Is spare OrElse CType(CType(_node, TreeNode).Nodes(_way), spare).OccupiedBySwitchboard Then
                                    If lang = "_en" Then
                                        MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    Else
                                        MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    End If
                                    Exit Sub
                                End If
                            Next
                        Else
                            '§This shoudl never happen
                            GoTo exiting_PFC_correction
                        End If
                    Else
                        _node = CType(TreeView1.SelectedNode.Parent, db)
                    End If
                End If

                If CType(_node, element).type = 3 Then

                    StartIndex = 0

                    '§We check for free place only if start index
                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        '§Moved the find place at the end of the process

                        If Not _node.isSwitchboard Then
                            Dim CSpare As Integer = 0
                            ' Looks for a Sienna spare followed by two more free spares. Any other
                            ' child, RCD children included, resets the count, since the three ways
                            ' are removed as a block. Example: Sienna, spare, spare gives 3, and
                            ' StartIndex is the Sienna way's index.
                            For Each Child_FreeL1 As TreeNode In TreeView1.SelectedNode.Nodes
                                If Not Child_FreeL1.Name.StartsWith("RCD") Then
                                    If Child_FreeL1.TreeNodeType = TreeNode.EnumTreeNodeType.spare AndAlso TypeOf Child_FreeL1 Is spare AndAlso Not CType(Child_FreeL1, spare).OccupiedBySwitchboard Then
                                        If (CType(Child_FreeL1, element).Color = Color.Sienna) Then
                                            CSpare = 1
                                            StartIndex = Child_FreeL1.Index
                                        ElseIf CSpare > 0 Then
                                            CSpare += 1
                                        End If
                                    Else
                                        CSpare = 0
                                    End If

                                    ' Stops at the first complete run of three, so the earliest
                                    ' such run wins.
                                    If CSpare = 3 Then Exit For
                                Else
                                    CSpare = 0
                                End If
                            Next

                            If CSpare <> 3 Then
                                If lang = "_en" Then
                                    MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                TreeView1.ContextMenuStrip.Hide()
                                InsertToolStripMenuItem.HideDropDown()

                                ' The menus are closed and zoom-follow is restored before leaving,
                                ' since no edit was made.
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If
                        Else
                            ' Switchboards skip the scan and append at the end without removing
                            ' spares.
                            StartIndex = CType(_node, TreeNode).Nodes.Count
                        End If

                    End If

                    '§Chaning to batch-building
                    Dim ActivePage = _schematics_control._ptr_root.DisableRedraw
                    Me.Cursor = Cursors.WaitCursor

                    TreeView1.ZoomToNodeAllow = False
                    TreeView1.SkipTreeSelectEvent = True

                    ' Defaults for a PFC element under a type 3 board. The cable and protection
                    ' data follow.
                    Dim PFC As New element With {
                .type = 3,
                .CPDPoles = 3,
                .RCD_Backup = Options.CheckBoxRCDBackUp.Checked,
                ._PlanPrefix = "PFC"}

                    If lang = "_en" Then
                        '§Only if not ELV section
                        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.ELV Then
                            PFC.InstallationSetting = "Plastic Conduit Φ16 Light 1 Bends"
                        End If

                        '§Separate conductor
                        PFC.CPC_Installation = "Separate conductor"
                    End If

                    PFC.R1 = 0.32909
                    PFC.X1 = 0
                    PFC.R1_1ph = 0.33
                    PFC.X1_1ph = 0
                    PFC.R2 = 0.33
                    PFC.X2 = 0
                    PFC.it = 12

                    PFC._kind = "999"

                    PFC.install_method = 4

                    If ElectricalCalc Then
                        PFC.install_method = 5
                        PFC.MethodCode = "G7_2"
                        PFC.install_method_code = "7/3/2"
                    End If

                    PFC.install_method_code = "7/3/2"
                    If lang = "_en" Then
                        PFC.kind_description = "Power Factor Correction"
                    Else
                        PFC.kind_description = "Πυκνωτής διόρθωσης"
                    End If

                    InitMaxTemp(PFC)

                    PFC.install_method_code = "3/2/3"

                    Dim selnode = TreeView1.SelectedNode
                    PFC.TimeAmperesCurve = New TimeAmparesCurve _
                    (PFC.DeviceInSC, PFC.DeviceSettings, PFC.DC_Ikm, PFC.getParallelProtectionWithDerating, False, 1, PFC, False, False, False)

                    setCableSymbolization(PFC, False, 0, 0, -1)

                    PFC.setDefault()

                    SetDefaultOptions(PFC)

                    If CType(_node, element).type = 3 Then
                        PFC.type = 3
                        PFC.__color = Color.White
                    End If

                    ' A type 1 board passes its own color to PFC. Other boards get their color
                    ' from FixColorForSwitchBoardInsetion.
                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        If CType(TreeView1.SelectedNode, element).type = 1 Then
                            PFC.__color = CType(TreeView1.SelectedNode, element).Color
                        Else
                            FixColorForSwitchBoardInsetion(DirectCast(TreeView1.SelectedNode, db), PFC)
                        End If
                    End If

                    Dim _lock As Integer
                    ' A declined BeginUndo returns -1, which never equals _global_undo_lock, so
                    ' EndUndo below does nothing. If a step is already open, the insertion becomes
                    ' part of it.
                    _lock = BeginUndo("Insert Power Factor", True, False)

                    Dim _parent_node As db = Nothing       '§The parent node (of SC or child TO of TO) that we will finally insert this node

                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                        _parent_node = CType(CType(TreeView1.SelectedNode.Parent, element), db)
                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        _parent_node = CType(TreeView1.SelectedNode, db)
                    End If

                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then

                        Dim Index As Integer = CType(TreeView1.SelectedNode, TreeNode).Index
                        ' Each RemoveAt shifts the later ways down, so three removals at the same
                        ' index take out the selected way and the two after it. PFC then fills the
                        ' first of those slots.
                        CType(_parent_node, TreeNode).Nodes.RemoveAt(Index)
                        CType(_parent_node, TreeNode).Nodes.RemoveAt(Index)
                        CType(_parent_node, TreeNode).Nodes.RemoveAt(Index)
                        CType(_parent_node, TreeNode).Nodes.Insert(Index, PFC)

                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                        If Not _node.isSwitchboard Then
                            ' Removes the three spares found by the scan, starting at the Sienna
                            ' way. PFC then takes their place.
                            TreeView1.SelectedNode.Nodes.RemoveAt(StartIndex)
                            TreeView1.SelectedNode.Nodes.RemoveAt(StartIndex)
                            TreeView1.SelectedNode.Nodes.RemoveAt(StartIndex)
                        End If

                        TreeView1.SelectedNode.Nodes.Insert(StartIndex, PFC)

                    End If

                    EndUndo(_lock)

                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                    ' Keeps AfterSelect from firing when the selection is set below. It is called
                    ' explicitly once redraw is back on.
                    TreeView1.SkipTreeSelectEvent = True

                    element.SetNodeText(PFC, True, Nothing, True)

                    TreeView1.SelectedNode = PFC

                    TreeView1.SkipTreeSelectEvent = False

                    '§Anyway 
                    TreeView1.ContextMenuStrip.Hide()
                    InsertToolStripMenuItem.HideDropDown()

                    If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                        TreeView1.SelectedNode.EnsureVisible()
                    End If

                    If ToolStripButtonFollowSelection.Checked Then
                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    End If

                    ' Redraw is re-enabled only after the tree edits and EndUndo, so the drawing
                    ' is rebuilt once.
                    _schematics_control._ptr_root.EnableRedraw(ActivePage, True)
                    updatecalcs(False)
                    is_save()

                    ' Runs after EnableRedraw and updatecalcs so the selection handlers see the
                    ' updated drawing and results.
                    TreeView1_AfterSelect(TreeView1,
                                New TreeViewEventArgs(TreeView1.SelectedNode))

                    ' The cursor goes back to Default only on this path. Early exits before
                    ' WaitCursor never changed it.
                    Me.Cursor = Cursors.Default

                Else
                    '§Instead of toggling invoke immediately a Reactive power compensator option form
                    '§Now choose insertion place
                    StartIndex = 0

                    '§We check for free place only if start index
                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        '§Moved the find place at the end of the process

                        If Not _node.isSwitchboard Then
                            Dim CSpare As Integer = 0
                            For Each Child_FreeL1 As TreeNode In CType(_node, TreeNode).Nodes
                                If Not Child_FreeL1.Name.StartsWith("RCD") Then
                                    If Child_FreeL1.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                                        ' Takes the first free spare, because this branch needs a
                                        ' single way. RCD children are skipped.
                                        If Not TypeOf Child_FreeL1 Is spare OrElse Not CType(Child_FreeL1, spare).OccupiedBySwitchboard Then
                                            CSpare = 1
                                            StartIndex = Child_FreeL1.Index
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            ' CSpare stays 0 only when no free spare was found.
                            If CSpare = 0 Then
                                If lang = "_en" Then
                                    MessageBox.Show("No available way found" & vbCrLf & "Increase the number of ways", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Δεν βρέθηκε ελεύθερη θέση." & vbCrLf & "Αυξήστε τις θέσεις του Πίνακα.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                TreeView1.ContextMenuStrip.Hide()
                                InsertToolStripMenuItem.HideDropDown()

                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If
                        Else
                            ' Switchboards append at the end without a scan.
                            StartIndex = CType(_node, TreeNode).Nodes.Count
                        End If

                    End If
                    '§Change to batch-building
                    Dim ActivePage = _schematics_control._ptr_root.DisableRedraw
                    Me.Cursor = Cursors.WaitCursor

                    ' Defaults for a PFC element under any other board type.
                    Dim PFC As New element With {
                .type = 1,
                ._PlanPrefix = "PFC"}
                    If lang = "_en" Then
                        PFC.kind_description = "Power Factor Correction"
                    Else
                        PFC.kind_description = "Πυκνωτής διόρθωσης"
                    End If
                    PFC.RCD_Backup = Options.CheckBoxRCDBackUp.Checked

                    PFC.kind = "999"
                    ' _watt is 1000 × the sum over the phases of round(LOAD × √(1 − PF²), 2).
                    ' Example: LOAD_L1 = 10, PF_L1 = 0.8, other phases 0: √0.36 = 0.6, giving 6.00
                    ' and then 6000. A PF above 1 in magnitude makes Math.Sqrt return NaN.
                    PFC._watt = 1000 * myRound(myRound(CType(_node, element).LOAD_L1 * Math.Sqrt(1 - (CType(_node, element).PF_L1 * CType(_node, element).PF_L1)), 2) +
                                               myRound(CType(_node, element).LOAD_L2 * Math.Sqrt(1 - (CType(_node, element).PF_L2 * CType(_node, element).PF_L2)), 2) +
                                               myRound(CType(_node, element).LOAD_L3 * Math.Sqrt(1 - (CType(_node, element).PF_L3 * CType(_node, element).PF_L3)), 2), 2)

                    PFC.R1 = 0.33
                    PFC.R2 = 0.33
                    PFC.it = 13.5

                    If ElectricalCalc Then
                        PFC.install_method = 5
                        PFC.MethodCode = "G7_1"
                    End If

                    PFC.install_method_code = "7/1/1"

                    Dim selnode = TreeView1.SelectedNode
                    InitMaxTemp(PFC)
                    PFC.TimeAmperesCurve = New TimeAmparesCurve _
                    (PFC.DeviceInSC, PFC.DeviceSettings, PFC.DC_Ikm, PFC.getParallelProtectionWithDerating, False, 1, PFC, False, False, False)

                    '§Undo Code here..(Also protect Current selection change raise)
                    Dim _lock As Integer
                    ' Same token rule as the other branch: -1 makes EndUndo below a no-op.
                    _lock = BeginUndo("Insert Power Factor", True, False)

                    '§Edit nodes (here we already have all the information we need)
                    Dim _parent_node As db = Nothing       '§The parent node (of SC or child TO of TO) that we will finally insert this node

                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then
                        _parent_node = CType(CType(TreeView1.SelectedNode.Parent, element), db)
                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        _parent_node = CType(TreeView1.SelectedNode, db)
                    End If

                    If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.spare Then

                        Dim Index As Integer = CType(TreeView1.SelectedNode, TreeNode).Index
                        ' One RemoveAt and Insert at the same index swaps the selected spare for
                        ' PFC.
                        CType(_parent_node, TreeNode).Nodes.RemoveAt(Index)
                        CType(_parent_node, TreeNode).Nodes.Insert(Index, PFC)

                    ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                        If Not _node.isSwitchboard Then
                            ' Removes the spare found at StartIndex. On a switchboard nothing is
                            ' removed, and PFC is appended.
                            TreeView1.SelectedNode.Nodes.RemoveAt(StartIndex)
                        End If
                        TreeView1.SelectedNode.Nodes.Insert(StartIndex, PFC)
                    End If


                    EndUndo(_lock)

                    '§Untill here
                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                    element.SetNodeText(PFC, True, Nothing, True)

                    TreeView1.SelectedNode = PFC

                    TreeView1.SkipTreeSelectEvent = False

                    '§Anyway 
                    TreeView1.ContextMenuStrip.Hide()
                    InsertToolStripMenuItem.HideDropDown()

                    If ToolStripButtonFollowSelection.Checked Then
                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                        ' This extra redraw happens only when zoom-follow is on.
                        _schematics_control.ActiveDoc.Redraw(True)
                    End If

                    If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                        TreeView1.SelectedNode.EnsureVisible()
                    End If

                    If ToolStripButtonFollowSelection.Checked Then
                        TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
                    End If

                    _schematics_control._ptr_root.EnableRedraw(ActivePage, True)
                    updatecalcs(False)
                    is_save()

                    TreeView1_AfterSelect(TreeView1,
                                New TreeViewEventArgs(TreeView1.SelectedNode))

                    Me.Cursor = Cursors.Default
                End If
            End If
        End If
exiting_PFC_correction:
    End Sub

#End Region


End Class
