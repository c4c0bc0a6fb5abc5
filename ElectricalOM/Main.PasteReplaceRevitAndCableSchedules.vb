' Replaces a circuit or board in the tree with the first clipboard item, drives the Rvt_ selection
' exchange (installing, one-shot set and get, and timed polling), inserts cable schedules into the
' schematic or plan drawing, and converts a board between switchboard and distribution-board
' types. The tree edits share one sequence: redraw (and for paste-replace, layout) is suspended on
' _ptr_root, an undo group is opened with BeginUndo, the tree is changed, and the group is closed
' with EndUndo. Redraw and layout are then re-enabled with the Guid tokens their disable calls
' returned, and updatecalcs and is_save follow. The polling timer checks UnderProcessingAction so
' it stays idle while any other operation is running.
Imports System.Xml.Serialization
Imports DevExpress.Utils.Extensions
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports ElectricalOMOldParts
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Primitives
Imports CyriRo
Imports Newtonsoft.Json
Imports ReportPDF
Imports UKForms
Imports MiviTro.Professional.ConvertUtils
Imports MiviTro.Professional.Memory
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Serialize
Imports MiviTro.Core
Imports MiviTro.Render
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports MiviTro.Geometry
Imports MiviTro.Errors
Imports ElectricalOMCommon.vDoc
Imports System.IO

Partial Public Class main
    Inherits Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner


#Region "Paste replace"
#End Region


    ''' <summary>
    ''' Swaps the selected element for a copy of paste(0), keeping its position among its parent's
    ''' nodes. Three outcomes end the handler early: a refusal message from _paste_replace_refusal,
    ''' or the tied-board path, each of which returns without the generic error. Any other failed
    ''' check leaves result False and shows "This action cannot be allowed".
    ''' </summary>
    Private Sub ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem.Click
        Dim result As Boolean = False
        _pasteReplaceNode = Nothing

        If TreeView1.SelectedNode IsNot Nothing Then
            If TypeOf TreeView1.SelectedNode Is element Then
                If TreeView1.SelectedNode.Parent IsNot Nothing Then
                    If TypeOf TreeView1.SelectedNode.Parent Is db Then
                        Dim tempdb As db = TreeView1.SelectedNode.Parent
                        Dim tempele As element = TreeView1.SelectedNode
                        ' The target's parent must be a plain switchboard, not either bus-bar
                        ' trunking kind, and the clipboard head must be a tree node; otherwise
                        ' nothing is changed.
                        If tempdb.isSwitchboard AndAlso Not tempdb.BusBarTrunkingSection AndAlso Not tempdb.BusBarTrunkingSystem _
                                AndAlso TypeOf Functions._MainForm.paste(0) Is Tree.TreeNode Then
                            Dim msg As String = _schematics_control._ptr_root._paste_replace_refusal(tempele, TryCast(Functions._MainForm.paste(0), element))
                            ' A non-empty string from _paste_replace_refusal is the reason the
                            ' replacement is refused; an empty string lets it go ahead.
                            If msg <> "" Then
                                MessageBox.Show(msg, "Paste replace", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Exit Sub
                            End If

                            ' A tempdbobj is found only when the element being replaced is itself
                            ' a switchboard db whose ExtendedTag holds a SwitchBoardOM; in every
                            ' other case it stays Nothing and the tied check below is skipped.
                            Dim tempdbobj As SwitchBoardOM = If(TypeOf tempele Is db AndAlso DirectCast(tempele, db).isSwitchboard,
                                                                TryCast(DirectCast(tempele, Tree.TreeNode).ExtendedTag, SwitchBoardOM), Nothing)
                            ' A non-empty _tied_to_text marks a tied board, and that case is
                            ' handed entirely to _paste_replace_tied_board.
                            If tempdbobj IsNot Nothing AndAlso _schematics_control._ptr_root._tied_to_text(tempdbobj) <> "" Then
                                _paste_replace_tied_board(tempdb, tempele, tempdbobj)
                                Exit Sub
                            End If

                            If tempdb.isSwitchboard OrElse
                           (Not tempdb.isSwitchboard AndAlso Not TypeOf tempele Is db) Then

                                _schematics_control.ClearSymbolProperty(False)
                                _TreeView1.BeginUpdate()

                                Me.Cursor = Cursors.WaitCursor

                                ' The whole remove, insert and repair sequence forms one undo
                                ' group, so a single undo reverses the paste-replace.
                                Dim undogroup As Integer = BeginUndo("Paste Replace", True, False)
                                TreeView1.ForceSkipTreeSelectEvent = True
                                TreeView1.RaiseStartPastingTree()
                                ' Redraw and layout stay off until the tree is consistent again;
                                ' each Guid token is needed to re-enable exactly the suspension it
                                ' belongs to.
                                Dim id_redraw As Guid = _schematics_control._ptr_root.DisableRedraw()
                                Dim id_layout As Guid = _schematics_control._ptr_root.DisableLayout()

                                ' The inserted node is a fresh copy, so the clipboard item stays
                                ' usable for later pastes.
                                Dim p_element As element = copy_any(Functions._MainForm.paste(0), True, False)
                                ' The index is read before removal, so the copy lands in the old
                                ' element's slot. For example, if the replaced element was third
                                ' under tempdb, tempIndex is 2 and the copy is inserted at 2.
                                Dim tempIndex As Integer = tempdb.Nodes.IndexOf(tempele)

                                ' Only the removal runs with the circuit add/remove handler
                                ' switched off; the insert below runs with it active again.
                                tempdb.Tag._disable_circuit_add_remove_handler = True
                                tempdb.Nodes.Remove(tempele)
                                tempdb.Tag._disable_circuit_add_remove_handler = False
                                tempdb.Nodes.Insert(tempIndex, p_element)

                                Dim setbreadth As Boolean = False
                                ' If the element type changed, or a db was pasted into a
                                ' switchboard, bridges are rebuilt and the breadth is reset. The
                                ' setbreadth flag then makes the db branch below skip its own
                                ' layout and bridge fix.
                                If p_element.type <> tempele.type OrElse
                               (TypeOf p_element Is db AndAlso tempdb.isSwitchboard) Then
                                    tempdb.ExtendedTag.FixBridges()
                                    tempdb.ExtendedTag.SetBreadth(0, True)
                                    setbreadth = True
                                End If
                                ' The undo group is closed before layout and selection changes, so
                                ' those later steps are not recorded in it.
                                EndUndo(undogroup)

                                TreeView1.RaiseStopPastingTree()
                                _TreeView1.EndUpdate()

                                ' Layout is re-enabled before LayoutNode and
                                ' _layout_final_circuits run, because both need it active.
                                _schematics_control._ptr_root.EnableLayout(id_layout)

                                If p_element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.circuit Then
                                    LayoutNode(p_element, Nothing)
                                Else
                                    If p_element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso setbreadth = False Then
                                        Try
                                            ' Any exception from the final-circuit layout is
                                            ' swallowed, so FixBridges still runs.
                                            tempdb.Tag._layout_final_circuits()
                                        Catch ex As Exception

                                        End Try
                                        tempdb.Tag.FixBridges()
                                    End If
                                End If

                                ' SetDefaultDevice receives the slot index and the parent board
                                ' along with the new node.
                                SetDefaultDevice(p_element, tempIndex, tempdb)

                                updatecalcs(False)
                                is_save()
                                TreeView1.ForceSkipTreeSelectEvent = False
                                flag_do_refresh_panel = True
                                TreeView1.SelectedNode = p_element
                                ' Redraw comes back last, so the whole replacement appears in a
                                ' single repaint.
                                _schematics_control._ptr_root.EnableRedraw(id_redraw, True)

                                Me.Cursor = Cursors.Default
                                result = True
                            End If

                        End If

                    End If

                End If

            End If

        End If
        If result = False Then
            MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every version menu item; each item's Tag carries the value passed to
    ''' Rvt_InstallRevitAddin.
    ''' </summary>
    Private Sub Revit2016ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Revit2016ToolStripMenuItem.Click, Revit2017ToolStripMenuItem.Click, Revit2018ToolStripMenuItem.Click, Revit2019ToolStripMenuItem.Click,
        Revit2020ToolStripMenuItem.Click, Revit2021ToolStripMenuItem.Click, Revit2022ToolStripMenuItem.Click, Revit2023ToolStripMenuItem.Click, Revit2024ToolStripMenuItem.Click, Revit2025ToolStripMenuItem.Click, Revit2026ToolStripMenuItem.Click, Revit2027ToolStripMenuItem.Click
        Rvt_InstallRevitAddin(sender.Tag)
    End Sub
    Private Sub SetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SetToolStripMenuItem.Click
        ' The selection is pushed only after checkRevitSyncPath(True) succeeds.
        If checkRevitSyncPath(True) = True Then
            Rvt_SetSelection(Me, False, Nothing)
        End If
    End Sub

    Private Sub GetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GetToolStripMenuItem.Click
        If checkRevitSyncPath(False) = True Then
            Rvt_GetSelection(Me, True)
        End If
    End Sub

    ''' <summary>
    ''' The timer is created once and reused, ticking every 1000 ms. Its running state follows the
    ''' menu item's Checked state after the click.
    ''' </summary>
    Private Sub AutoGetToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutoGetToolStripMenuItem.Click
        If checkRevitSyncPath(False) = True Then
            If revitTimer Is Nothing Then
                revitTimer = New Windows.Forms.Timer()
                revitTimer.Interval = 1000
            End If

            ' Any existing eom_rvt_msg.xml in Revit_LinkPath is removed before polling changes
            ' state; a failure to delete it is ignored.
            Try
                If System.IO.File.Exists(ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_msg.xml") = True Then
                    System.IO.File.Delete(ProjectData.Revit_LinkPath & IO.Path.DirectorySeparatorChar & "eom_rvt_msg.xml")
                End If
            Catch ex As Exception

            End Try


            If AutoGetToolStripMenuItem.Checked = True Then
                revitTimer.Start()
            Else
                revitTimer.Stop()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Returns True while any busy flag is set (closing, auto-save, calculation, report, drag-drop,
    ''' undo, recalculation, external sync or import, tree selection) or while the form shows the
    ''' wait cursor. The paste-replace path sets that cursor for its whole run.
    ''' </summary>
    Public Function UnderProcessingAction() As Boolean
        If UnderCloasing OrElse Functions._MainForm.UnderAutoSave OrElse _
                       TreeView1.UnderCalc OrElse _
                       TreeView1.UnderReport OrElse _
                       TreeView1.UnderTreeNodeDragDrop = True OrElse _
                       TreeView1.UnderUndo = True OrElse _
                       underUpdateCalcs OrElse UnderRevitSyncOrExternalImport OrElse
                       mainUnderUndoRedo OrElse UnderTreeSelect OrElse
                       Me.Cursor = Cursors.WaitCursor Then
            Return True
        Else
            Return False
        End If


    End Function


    Public Sub revitTimerTick(sender As Object, e As EventArgs) Handles revitTimer.Tick
        ' A tick that finds the form busy is skipped entirely, so the next attempt comes on the
        ' following tick about one second later.
        If Not UnderProcessingAction() Then
            Rvt_GetSelection(Me, True)
        End If
    End Sub

    ''' <summary>
    ''' Opens the cable schedule dialog and places the chosen figures on the last schematic page
    ''' layer as a single undoable "Cables schedule" step.
    ''' </summary>
    Private Sub CableSchedulesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CableSchedulesToolStripMenuItem.Click
        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count = 0 Then
            MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        Dim _cablesede As New CablesScheduleDwg
        _cablesede._main = Me
        ' A selected db is passed to the dialog as its starting board; with any other selection
        ' the dialog gets no board.
        If TypeOf TreeView1.SelectedNode Is db Then _cablesede._selDb = TreeView1.SelectedNode

        If _cablesede.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso _cablesede.selSche IsNot Nothing Then
            ' Drawing mode is switched on by clicking its button, unless either drawing mode is
            ' already checked.
            If Not Me.ToolStripButtonDrawingMode.Checked And Not Me.ToolStripButtonDrawingModeOnEntity.Checked Then
                Me.ToolStripButtonDrawingMode.PerformClick()
            End If

            Dim ortho As Boolean = _schematics_control.ActiveDoc.OrthoMode
            ' Ortho mode is turned off with undo recording disabled, so the mode change is not
            ' stored in the drawing's undo history; it is restored the same way afterwards.
            _schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
            _schematics_control.ActiveDoc.OrthoMode = False
            _schematics_control.ActiveDoc.UndoHistory.PopEnable()
            ' StoreUndoGroup(True, …) and StoreUndoGroup(False, …) bracket the placement, so the
            ' inserted figures undo together.
            _schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Cables schedule")
            Dim pagelayers = GetSchematicPageLayers()
            If pagelayers IsNot Nothing Then
                Dim lstfig As New List(Of vdFigure)
                ' The dialog's figures are added directly, without cloning, unlike the plan
                ' variant below.
                For Each sitem As vdFigure In _cablesede.selSche
                    lstfig.Add(sitem)
                Next
                PlaceSchematicContent(lstfig, "Schedule", _cablesede.getSelectedRef("_" & getGUID(True)), Nothing, pagelayers.Last, 0.2980803624657208, Nothing)

            End If
            _schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Cables schedule")
            _schematics_control.ActiveDoc.UndoHistory.PushEnable(False)
            _schematics_control.ActiveDoc.OrthoMode = ortho
            _schematics_control.ActiveDoc.UndoHistory.PopEnable()
        End If

        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' whether or not OK was chosen; _main is cleared first.
        _cablesede._main = Nothing
        _cablesede.Dispose()

    End Sub


    ''' <summary>
    ''' Plan-drawing variant of the cable schedule command: the dialog runs in plan mode with a
    ''' relabelled insert button, and the figures go onto the plan's active layer.
    ''' </summary>
    Public Sub CableScheduelsForPlan()
        If ActiveSupply Is Nothing OrElse ActiveSupply.Nodes.Count = 0 Then
            MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If

        Dim _cablesede As New CablesScheduleDwg
        _cablesede._main = Me
        _cablesede.WindowState = FormWindowState.Normal
        _cablesede.ToolStripButton1.Text = "Insert to plan drawing"
        _cablesede.ForPlan = True
        If TypeOf TreeView1.SelectedNode Is db Then _cablesede._selDb = TreeView1.SelectedNode

        If _cablesede.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso _cablesede.selSche IsNot Nothing Then

            Dim ortho As Boolean = Plan.ActiveDoc.OrthoMode
            Plan.ActiveDoc.UndoHistory.PushEnable(False)
            Plan.ActiveDoc.OrthoMode = False
            Plan.ActiveDoc.UndoHistory.PopEnable()
            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Cables schedule")
            Dim lstfig As New List(Of vdFigure)

            For Each sitem As vdFigure In _cablesede.selSche
                ' Each figure is cloned into Plan.ActiveDoc and moved to the active layer before
                ' placement.
                Dim fig As vdFigure = sitem.Clone(Plan.ActiveDoc)
                fig.Layer = Plan.ActiveDoc.ActiveLayer
                lstfig.Add(fig)
            Next

            Plan.PlacePlanContent(lstfig, "PlanSchedule", _cablesede.getSelectedRef("_" & getGUID(True)), Nothing, Plan.ActiveDoc.ActiveLayer, 0.125 * Plan.UnitFactor, Nothing, False)
            Plan.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Cables schedule")
            Plan.ActiveDoc.UndoHistory.PushEnable(False)
            Plan.ActiveDoc.OrthoMode = ortho
            Plan.ActiveDoc.UndoHistory.PopEnable()
        End If

        _cablesede._main = Nothing
        _cablesede.Dispose()
    End Sub

    ''' <summary>
    ''' Cycles a colour by reference: Sienna becomes Black, Black becomes Gray, and Gray or any
    ''' other colour becomes Sienna. For example, Red becomes Sienna, and the next two calls give
    ''' Black and then Gray.
    ''' </summary>
    Public Sub set_next_color(ByRef c As Color)
        If c = Color.Sienna Then
            c = Color.Black
        ElseIf c = Color.Black Then
            c = Color.Gray
        Else
            c = Color.Sienna
        End If
    End Sub

    ''' <summary>
    ''' Switches a board between switchboard and distribution-board type through its parent's
    ''' _convert_board_type, and always returns the same node it was given. It returns unchanged
    ''' when the board has no parent, a tag is missing, a coupling is closed, or the user cancels.
    ''' </summary>
    Public Function ConvertBoardType(_db As db) As db
        Dim _parent As Tree.TreeNode = _db.Parent
        If _parent Is Nothing OrElse _parent.ExtendedTag Is Nothing OrElse
           _db.ExtendedTag Is Nothing Then Return _db

        ' If the Tag is not a SwitchBoardOM, the switchboard checks below are skipped and
        ' conversion goes ahead directly.
        Dim switchboard As SwitchBoardOM = TryCast(DirectCast(_db, Tree.TreeNode).Tag, SwitchBoardOM)
        If _db.isSwitchboard AndAlso switchboard IsNot Nothing Then


            ' Only non-Nothing entries are counted. For example, Supplies = {A, Nothing, B} gives
            ' _numsupplies = 2, which triggers the confirmation below.
            Dim _numsupplies As Integer = 0
            For i As Integer = 0 To switchboard.Supplies.Length - 1
                If switchboard.Supplies(i) IsNot Nothing Then
                    _numsupplies += 1
                End If
            Next

            Dim found As Boolean = False
            ' A closed coupling shows up as a neighbour board being this board's ActiveSupply, or
            ' this board being the neighbour's ActiveSupply; either direction blocks the
            ' conversion.
            For Each currsb As SwitchBoardOM In New SwitchBoardOM() {switchboard._get_next_switchboard, switchboard._get_previous_switchboard}
                If currsb IsNot Nothing Then
                    If switchboard.ActiveSupply Is currsb OrElse currsb.ActiveSupply Is switchboard Then
                        found = True
                    End If
                End If
            Next

            If found Then
                MessageBox.Show("Action cannot be completed. Please make sure all coupling switches are open.",
                       "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Return _db
            End If

            ' Coupled boards and boards with more than one supply need explicit OK, because the
            ' conversion drops the coupling and the extra supplies.
            If switchboard.IsCoupled OrElse _numsupplies > 1 Then
                If MessageBox.Show("This switchboard is coupled or has multiple supplies." & vbNewLine &
                                   "A distribution board has a single supply and no coupling, so the coupling and the other supplies will be removed.",
                                   "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) <> Windows.Forms.DialogResult.OK Then
                    Return _db
                End If
            End If
        End If

        Dim undoName As String = If(_db.isSwitchboard, "Convert Switchboard to DB", "Convert DB to Switchboard")
        Me.Cursor = Cursors.WaitCursor
        Dim id_redraw As Guid = __schematics_control._ptr_root.DisableRedraw()
        Dim undogroup As Integer = BeginUndo(undoName, True, False)
        ' The Finally block closes the undo group and restores redraw and the cursor even if
        ' _convert_board_type throws.
        Try
            _parent.ExtendedTag._convert_board_type(_db)
        Finally
            EndUndo(undogroup)
            __schematics_control._ptr_root.EnableRedraw(id_redraw, True)
            Me.Cursor = Cursors.Default
        End Try

        ' After conversion the node is selected, expanded and zoomed to, then recalculated and
        ' marked for saving.
        TreeView1.SelectedNode = _db
        _db.Expand()
        _db.EnsureVisible()
        TreeView1.ZoomToNode(_db, False)
        updatecalcs(False)
        is_save()

        flag_do_refresh_panel = True

        Return _db

    End Function


End Class
