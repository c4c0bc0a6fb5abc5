' Implements multi-selection copy, cut and paste of tree nodes for the main form, along with a
' colour-groups legend, the project lock dialog and a regulation warning. Copying clones the
' chosen nodes into a list stored in slot 0 of the main form's paste holder. Pasting clones that
' list again and inserts the element copies under a target db, either appending them or replacing
' existing children from a start index. Paste suspends redraw, regrow, tree updates and auto-save
' and opens an undo group, then undoes each of these in order once the copies are placed.
Imports ElectricalOMCommon
Imports TreeNode = ElectricalOMCommon.Tree.TreeNode
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports CustomVDFObjects.Schematic
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner




    ''' <summary>
    ''' The target and mode come from the selection. A selected db is the target, with rootIndex 0
    ''' (replace from the first child) unless it is a switchboard. For any other node, its parent db
    ''' is the target and the node's index is the start. In both cases a switchboard forces
    ''' rootIndex -1, which means append instead of replace.
    ''' </summary>
    Public Sub MultiPaste()
        ' Nothing is pasted when nothing is selected or the selection is a supply.
        If Me.TreeView1.SelectedNode Is Nothing OrElse Me.TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then Exit Sub
        Dim node As db = Nothing
        Dim rootIndex As Integer = -1
        If TypeOf (Me.TreeView1.SelectedNode) Is db Then
            node = CType(Me.TreeView1.SelectedNode, db)

            If node.isSwitchboard = False Then
                rootIndex = 0
            End If

        Else
            node = CType(Me.TreeView1.SelectedNode.Parent, db)
            rootIndex = Me.TreeView1.SelectedNode.Index
            If node.isSwitchboard = True Then
                rootIndex = -1

            End If
        End If
        If node Is Nothing Then
            Exit Sub
        End If
        ' Targets whose kind is "103" never receive a paste.
        If node.kind = "103" Then
            Exit Sub
        End If
        ' Auto-save stays off for the whole paste and is switched back on as the last step.
        ElectricalOMCommon.Functions.DisableAutoSave = True

        If Me.TreeView1.SelectedNode IsNot Nothing Then
            ' Only a list in slot 0 is pasted. A single node stored by SetToPaste is ignored here.
            If TypeOf (Functions._MainForm.paste(0)) Is List(Of TreeNode) Then
                Me.TreeView1.RaiseStartPastingTree()
                Dim paste_list As List(Of TreeNode) = CType(Functions._MainForm.paste(0), List(Of TreeNode))
                Dim paste_copy_list As New List(Of TreeNode)
                ' The stored list is cloned again, so the same clipboard can be pasted repeatedly
                ' and each paste inserts fresh copies. db is tested before element because a db is
                ' also handled as an element (the target db is cast to element below).
                For Each n In paste_list
                    If TypeOf n Is db Then
                        paste_copy_list.Add(copy_db(CType(n, db), True, True, False, True, Nothing, False, Nothing, Nothing, Nothing, 0))

                    ElseIf TypeOf n Is element Then
                        paste_copy_list.Add(copy_element(CType(n, element), True, True, Nothing, False))
                    ElseIf TypeOf n Is supply Then
                        paste_copy_list.Add(copy_supply(CType(n, supply), True, True, Nothing, True))

                    End If
                Next


                Dim paste_del As Object = Nothing
                ' The token returned here must be handed back to EnableRedraw after the tree
                ' changes are finished.
                Dim _redraw As Guid = __schematics_control._ptr_root.DisableRedraw()
                ' In append mode, regrowing the target is deferred. The returned state is passed
                ' to EnableRegrow afterwards, so the target regrows once instead of once per
                ' inserted copy.
                If rootIndex = -1 AndAlso node IsNot Nothing Then
                    paste_del = CType(node, TreeNode).ExtendedTag.DisableRegrow
                End If
                SkipTreeSelect = True
                Me.TreeView1.UnderMultiSelectOperation = True

                Me.Cursor = Cursors.WaitCursor
                Dim undoId As Integer
                ' undoId is filled by the call and later closes this same undo group.
                Me.TreeView1._RaiseNeedsBeginUndo("Multi Paste", True, undoId)

                Me.TreeView1.BeginUpdate()
                Dim itemsToRestoreUndo As New List(Of element)
                For Each n In paste_copy_list
                    ' Only element copies are inserted; other cloned kinds are skipped by this
                    ' loop.
                    If node IsNot Nothing AndAlso TypeOf n Is element Then
                        If rootIndex = -1 Then
                            If Functions.IsAllowInsert(node, n, node, "") Then
                                Dim el As element = CType(n, element)
                                CType(node, TreeNode).Nodes.Add(el)

                                ' Undo tracking on each inserted copy stays off until the undo
                                ' group is closed. The list lets those flags be switched back on
                                ' afterwards.
                                el.ExtendedTag._undo_active = False
                                itemsToRestoreUndo.Add(el)
                            End If
                        Else
                            ' In replace mode a copy is placed only while rootIndex is still
                            ' inside the child list. Once it passes the end, the remaining copies
                            ' are dropped.
                            If CType(node, TreeNode).Nodes.Count > rootIndex Then
                                Dim el0 As element = CType(CType(node, TreeNode).Nodes.Item(rootIndex), element)
                                Dim el1 As element = CType(n, element)
                                Dim el2 As element = CType(n, element)
                                ' When a type-3 copy lands on a type-1 node, the start skips
                                ' forward by 2 for a Black node or 1 for a Gray one, and el0 is
                                ' re-read there. Example: rootIndex 4 on a Black node becomes 6,
                                ' and el0 becomes child 6 if it exists.
                                If el1.type = 3 AndAlso el0.type = 1 Then
                                    If el0.Color = Color.Black Then
                                        rootIndex += 2
                                    ElseIf el0.Color = Color.Gray Then
                                        rootIndex += 1

                                    End If
                                    If CType(node, TreeNode).Nodes.Count > rootIndex Then
                                        el0 = CType(CType(node, TreeNode).Nodes.Item(rootIndex), element)
                                    End If
                                End If

                                If Functions.IsAllowInsert(node, n, el0, "") AndAlso CType(node, TreeNode).Nodes.Count > rootIndex Then
                                    ' el1 and el2 are the same pasted copy under two names. A
                                    ' type-1 copy replaces exactly one child.
                                    If el1.type = 1 Then

                                        ' Replacing a type-3 child sets the copy to Sienna/L1 and
                                        ' puts two spares in place of the removed node. Black is
                                        ' inserted first and Gray is inserted at the same index,
                                        ' so the copy inserted below ends up ahead of them.
                                        ' Example: at rootIndex 2 the result is copy, Gray, Black
                                        ' at 2 to 4, and rootIndex becomes 3.
                                        If el0.type = 3 Then
                                            el1.__color = Color.Sienna
                                            el1._phaseForSwitchBoard = "L1"
                                            CType(node, TreeNode).Nodes.RemoveAt(rootIndex)
                                            'add spares
                                            Dim sp As New ElectricalOMCommon.spare
                                            sp.__color = Color.Black
                                            CType(node, TreeNode).Nodes.Insert(rootIndex, sp)

                                            sp = New ElectricalOMCommon.spare
                                            sp.__color = Color.Gray
                                            CType(node, TreeNode).Nodes.Insert(rootIndex, sp)


                                        Else
                                            ' Otherwise the copy inherits the colour of the node
                                            ' it replaces, and its phase is derived from that
                                            ' colour.
                                            el1.__color = el0.__color
                                            el1._phaseForSwitchBoard = element.SwitchboardPhaseFromColor(el1.__color)


                                            CType(node, TreeNode).Nodes.RemoveAt(rootIndex)

                                        End If


                                        CType(node, TreeNode).Nodes.Insert(rootIndex, el2)
                                        rootIndex += 1

                                        itemsToRestoreUndo.Add(el2)
                                        CType(el2, element).ExtendedTag._undo_active = False
                                    Else
                                        ' Non-type-1 copies are placed only when the target itself
                                        ' is type 3. After a Black or Gray skip, deletion happens
                                        ' only if more than two children remain past the new
                                        ' index.
                                        If CType(node, element).type = 3 Then
                                            Dim would_delete As Boolean = True
                                            If el0.type = 1 Then
                                                If el0.Color = Color.Black Then
                                                    rootIndex += 2
                                                    If CType(node, TreeNode).Nodes.Count > rootIndex + 2 Then
                                                        would_delete = True
                                                    Else
                                                        would_delete = False

                                                    End If
                                                ElseIf el0.Color = Color.Gray Then
                                                    rootIndex += 1
                                                    If CType(node, TreeNode).Nodes.Count > rootIndex + 2 Then
                                                        would_delete = True
                                                    Else
                                                        would_delete = False

                                                    End If
                                                End If

                                            End If
                                            If would_delete Then
                                                ' A type-1 child is replaced together with the next
                                                ' two children, so three nodes give way to one copy.
                                                ' Example: with 8 children and rootIndex 3, five
                                                ' remain, the copy goes to 3, and rootIndex becomes
                                                ' 4.
                                                If el0.type = 1 Then
                                                    CType(node, TreeNode).Nodes.RemoveAt(rootIndex)
                                                    CType(node, TreeNode).Nodes.RemoveAt(rootIndex)
                                                    CType(node, TreeNode).Nodes.RemoveAt(rootIndex)
                                                Else
                                                    CType(node, TreeNode).Nodes.RemoveAt(rootIndex)

                                                End If


                                                CType(node, TreeNode).Nodes.Insert(rootIndex, el2)
                                                rootIndex += 1
                                                itemsToRestoreUndo.Add(el2)

                                            End If

                                            CType(el2, element).ExtendedTag._undo_active = False


                                        End If

                                    End If


                                End If

                            End If
                        End If
                    End If
                Next
                ' In append mode regrow is resumed and run once. Connections are then reset from
                ' the group index of each child's circuit, because the inserted children change
                ' what follows them. Layout runs in both modes.
                If node IsNot Nothing Then
                    If rootIndex = -1 Then
                        CType(node, TreeNode).ExtendedTag.EnableRegrow(paste_del)
                        CType(node, TreeNode).ExtendedTag.Regrow()


                        For Each item In CType(node, TreeNode).Nodes
                            Dim ckt As CircuitOM = CType(CType(item, element).ExtendedTag, CircuitOM)
                            Dim index As Integer = CType(CType(CType(node, TreeNode).ExtendedTag, LayoutOM), ExposedGroupOM)._index_of(ckt)
                            If index >= 0 Then
                                CType(node, TreeNode).ExtendedTag._reset_connections_from_index(index)
                            End If


                        Next
                    End If
                    CType(node, TreeNode).ExtendedTag._RunLayout()

                    ' Bridge fixing and breadth reset apply only to a type-3 target marked
                    ' Small3ph. Any exception from this step is swallowed so the paste still
                    ' finishes.
                    Try
                        If node.TreeNodeType = element.EnumTreeNodeType.Circuit Then
                            If CType(node, element).type = 3 AndAlso CType(CType(CType(node, TreeNode).ExtendedTag, LayoutOM), GroupOM).Small3ph Then
                                CType(node, TreeNode).ExtendedTag.FixBridges()
                                CType(node, TreeNode).ExtendedTag.SetBreadth(0, True)
                            End If
                        End If


                    Catch ex As Exception

                    End Try
                End If

                ' b records whether the target was already selected before the paste. In that case
                ' the circuit details are refreshed explicitly at the end.
                Dim b As Boolean = Me.TreeView1.SelectedNode Is node
                Me.TreeView1.SelectedNode = node
                Me.TreeView1.RaiseStopPastingTree()

                ' Conductors are straightened before the undo group closes, so that change belongs
                ' to the same "Multi Paste" undo step.
                _straighten_pasted_conductors()
                Me.TreeView1._RaiseNeedsEndUndo(undoId)

                ' Undo tracking is restored only after the group is closed, and each copy's
                ' colours are refreshed.
                For Each it In itemsToRestoreUndo
                    it.ExtendedTag._undo_active = True
                    ColorGroupsEditor.RefreshNodesColors(Me, it)
                Next
                _schematics_control.ClearMultiSelections(False)

                __schematics_control._ptr_root.EnableRedraw(_redraw, True)

                Me.TreeView1.EndUpdate()
                updatecalcs(False)
                SkipTreeSelect = False
                Me.TreeView1.UnderMultiSelectOperation = False
                ' The target is reselected with zoom-to-node suppressed, and the previous zoom
                ' setting is then restored.
                Dim savedZoomToNodeAllow As Boolean = Me.TreeView1.ZoomToNodeAllow
                Me.TreeView1.ZoomToNodeAllow = False
                Me.TreeView1.SelectedNode = node
                Me.TreeView1.ZoomToNodeAllow = savedZoomToNodeAllow
                is_save()

                If b Then
                    SetCircuitDetails()
                    RefreshPlanCircuit()

                    RefreshSelectedCircuitDetailsRow()

                End If

                Me.Cursor = Cursors.Default
            End If
        End If
        ElectricalOMCommon.Functions.DisableAutoSave = False

    End Sub

    ''' <summary>
    ''' Copy must come first; deleting first would remove the nodes before they are cloned.
    ''' </summary>
    Public Sub MultiCut()
        MultiCopy(True)
        MultiDelete(True)

    End Sub
    ''' <summary>
    ''' Each node is cloned according to its tree node type; other types are left out. from_cut is
    ''' passed to a different parameter of each copy routine. The result replaces whatever slot 0
    ''' held before.
    ''' </summary>
    Public Sub MultiCopyInternal(list As List(Of TreeNode), Optional from_cut As Boolean = False)
        Cursor = Cursors.WaitCursor
        Dim lista As New List(Of TreeNode)
        For Each node In list

            If node.TreeNodeType = element.EnumTreeNodeType.Element Then
                Dim el As New element
                el = copy_element(CType(node, element), from_cut, True, Nothing, False)
                lista.Add(el)
            ElseIf node.TreeNodeType = element.EnumTreeNodeType.Circuit Then
                Dim el As New db
                el = copy_db(CType(node, db), True, from_cut, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
                lista.Add(el)
            ElseIf node.TreeNodeType = element.EnumTreeNodeType.Supply Then
                Dim s As New supply
                s = copy_supply(CType(node, supply), True, True, Nothing, from_cut)
                lista.Add(s)
            End If
        Next
        Functions._MainForm.paste(0) = lista
        Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' Stores a single node in slot 0. MultiPaste does not act on a non-list value.
    ''' </summary>
    Public Sub SetToPaste(el As TreeNode)
        Functions._MainForm.paste(0) = el


    End Sub

    ''' <summary>
    ''' Collects the tree nodes behind the selected schematic figures that the control allows.
    ''' Several figures can point to one tree node, so duplicates are removed. If none qualify, the
    ''' existing clipboard contents are kept.
    ''' </summary>
    Public Sub MultiCopy(Optional from_cut As Boolean = False)
        If _schematics_control.HasMultiSelections Then
            Dim list As New List(Of TreeNode)
            For Each figure In _schematics_control._multi_selections_for_copy_paste
                If _schematics_control.AllowInSelection(figure) Then
                    Dim node As TreeNode = CType(figure, BaseShape).ref.TreeNode
                    If Not list.Contains(node) Then
                        list.Add(CType(figure, BaseShape).ref.TreeNode)

                    End If
                End If
            Next
            If list.Count > 0 Then
                MultiCopyInternal(list, from_cut)
            End If


        End If
    End Sub
    ''' <summary>
    ''' A new editor is created each time, after any open one is closed. It opens modelessly at the
    ''' cursor position, owned by this form.
    ''' </summary>
    Private Sub ΧρωματισμοίToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditColouringGroupsToolStripMenuItem.Click

        If Me.ColorGroupsEditor IsNot Nothing Then
            Me.ColorGroupsEditor.Close()

        End If
        Me.ColorGroupsEditor = New ColorGroupsEditor
        Me.ColorGroupsEditor.StartPosition = FormStartPosition.Manual
        Me.ColorGroupsEditor.Location = New Drawing.Point(Cursor.Position.X, Cursor.Position.Y)

        Me.ColorGroupsEditor._main = Me

        Me.ColorGroupsEditor.Show(Me)

    End Sub

    ''' <summary>
    ''' Closes the given editor and places the legend with the default target lookup.
    ''' </summary>
    Public Sub ColorsLegend(c As ColorGroupsEditor)

        c.Close()
        InsertColoursLegend(Nothing)

    End Sub

    Friend Sub InsertColoursLegend(Optional target As SchematicContentFigure = Nothing)
        With Me
            ' Drawing mode is switched on when neither drawing mode is active. The legend is built
            ' only if one of the modes is active afterwards.
            If Not .ToolStripButtonDrawingMode.Checked And Not .ToolStripButtonDrawingModeOnEntity.Checked Then
                .ToolStripButtonDrawingMode.PerformClick()
            End If
            If .ToolStripButtonDrawingMode.Checked OrElse .ToolStripButtonDrawingModeOnEntity.Checked Then
                Dim sel As New vdSelection

                ' For each colour group, a filled 1 × 0.5 swatch at x 0 and its description text
                ' at x 2 are placed one unit below the lowest point of everything already in the
                ' selection, so the rows stack downward.
                For Each g In .ProjectData.ColorGroups
                    Dim r = New vdRect(._schematics_control.ActiveDoc, New gPoint(0, sel.GetBoundingBox.Min.y - 1), 1, -0.5, 0)
                    r.HatchProperties = New vdHatchProperties(VdConstFill.VdFillModeSolid)
                    r.HatchProperties.FillColor.SystemColor = g.GroupColor

                    Dim dt = New vdMText(._schematics_control.ActiveDoc, g.Description, New gPoint(2, sel.GetBoundingBox.Min.y - 1), 0.5)
                    sel.Add(r)
                    sel.Add(dt)

                Next


                ' The frame is the bounding box grown by one unit on every side. Example: rows
                ' spanning (0,-5) to (8,0) give a frame from (-1,-6) to (9,1).
                Dim b As Box = sel.GetBoundingBox
                b.AddPoint(b.Min - New gPoint(1, 1))
                b.AddPoint(b.Max + New gPoint(1, 1))

                Dim r2 = New vdRect(._schematics_control.ActiveDoc, b.Min, b.Width, b.Height, 0)

                sel.Add(r2)

                ' Ortho mode is saved and switched off with undo recording paused, so the toggle
                ' is not recorded. It is restored the same way after placement.
                Dim orthomode As Boolean = ._schematics_control.ActiveDoc.OrthoMode
                ._schematics_control.ActiveDoc.UndoHistory.PushEnable(False)

                ._schematics_control.ActiveDoc.OrthoMode = False

                ._schematics_control.ActiveDoc.UndoHistory.PopEnable()
                ' The placement sits between the opening and closing of one undo group, so it
                ' undoes as a single step.
                ._schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(True, "Circuit Colors Legend")

                Dim layer = GetSchematicPageLayers()
                If layer IsNot Nothing Then
                    ' Without an explicit target, existing content named "Colours" is looked up.
                    ' The legend goes onto the last page layer.
                    If target Is Nothing Then
                        target = FindSchematicContent("Colours", layer, Nothing)

                    End If

                    Dim list As New List(Of vdFigure)
                    For Each fig As vdFigure In sel
                        list.Add(fig)
                    Next
                    PlaceSchematicContent(list, "Colours", "", target, layer(layer.Count - 1), 0.5, Nothing)
                End If
                ._schematics_control.ActiveDoc.UndoHistory.StoreUndoGroup(False, "Circuit Colors Legend")

                ._schematics_control.ActiveDoc.UndoHistory.PushEnable(False)

                ._schematics_control.ActiveDoc.OrthoMode = orthomode
                ._schematics_control.ActiveDoc.UndoHistory.PopEnable()

                ' Marks the project as modified.
                .isSave = "*"

            End If

        End With

    End Sub


    Public Sub RCDClass()
        Dim RCDClassTypeGuide = New RCDClassTypeGuide()
        RCDClassTypeGuide.ShowDialog(Me)
    End Sub

    Private Sub LockProjectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LockProjectToolStripMenuItem.Click

        ' A set password must be entered first. The prompt repeats after each wrong entry until
        ' the text matches exactly or the dialog is cancelled, and cancelling leaves the method.
        If ProjectData.LockPassword IsNot Nothing AndAlso ProjectData.LockPassword.Length > 0 Then
            Dim dlg As New ProjectLock
            MessageBox.Show("Project is locked by a user. Please enter the password to access.", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            dlg.TextBoxNotes.Text = ProjectData.LockNotes
            dlg.TextBoxLockedBy.Text = ProjectData.LockByName
            dlg.TextBoxNotes.ReadOnly = True
            dlg.TextBoxLockedBy.ReadOnly = True

            Dim is_locked As Boolean = True
            While is_locked
                If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    If dlg.TextBoxPassword.Text = ProjectData.LockPassword Then
                        MessageBox.Show("Correct password", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
                        is_locked = False
                        Exit While

                    Else

                        MessageBox.Show("Wrong password", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

                    End If
                Else
                    Exit While

                End If

            End While
            If is_locked Then

                Exit Sub
            End If
        End If
        ' The edit dialog shows the current lock details. Accepting it stores all three fields,
        ' and an empty password means the project is unlocked.
        Dim frm As New ProjectLock
        frm.TextBoxNotes.Text = ProjectData.LockNotes
        frm.TextBoxLockedBy.Text = ProjectData.LockByName
        frm.TextBoxPassword.Text = ProjectData.LockPassword
        ' Unlock is offered only when a password is already set.
        frm.ButtonUnlock.Visible = frm.TextBoxPassword.Text.Length > 0


        If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ProjectData.LockPassword = frm.TextBoxPassword.Text
            ProjectData.LockNotes = frm.TextBoxNotes.Text
            ProjectData.LockByName = frm.TextBoxLockedBy.Text
            If frm.TextBoxPassword.Text.Length = 0 Then
                MessageBox.Show("Project Unlocked.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
            Else
                MessageBox.Show("Project locked details updated.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)

            End If
            isSave = "*"
        End If

    End Sub

    ''' <summary>
    ''' Shows the program's regulation setting next to the project's saved one, and where the
    ''' setting can be changed.
    ''' </summary>
    Public Sub ShowMessageRegMissmatch(this_reg As String, reg As String)
        MessageBox.Show("The software is set to operate based on:" & vbCrLf & this_reg & vbCrLf & vbCrLf &
                        "The project was saved based on: " & vbCrLf & reg & vbCrLf & vbCrLf &
                        "Please make sure you have set the correct regulation in options before making any changes." & vbCrLf & vbCrLf &
                        "The regulation setting can be found at main menu --> Project info and options --> Program Defaults", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Sub

End Class
