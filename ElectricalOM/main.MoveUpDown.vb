' Moves the selected tree node one place up or down among its siblings, in response to two menu
' items, by one of three paths. When multiple tree sources are allowed, a top-level tree-source
' node is removed and reinserted at the neighbouring index of TreeView1.Nodes. A child of a
' switchboard db is passed to AboveToolStripMenuItem_Click or BelowToolStripMenuItem_Click. For
' that call, Functions._MainForm.e_targetnode holds the neighbour and e_dropnode holds the
' selected node. Any other element inside a db is shifted through the db's LayoutOM while redraw
' is suspended, and the db's colours, ways and calculations are refreshed afterwards. The down
' handler mirrors the up handler step for step, with the index bounds and shift direction
' reversed.
Partial Public Class main
    Inherits System.Windows.Forms.Form


#Region " Declarations "

#End Region

#Region " ToolStripMenu "

    ''' <summary>
    ''' Move-up handler; it switches drawing mode off before doing anything else, even when one of
    ''' the guards below then leaves without moving.
    ''' </summary>
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        If DrawingModeEnabled = True Then
            DrawingModeEnabled = False
        End If
        ' Leaves when the schematic tab exists in TabControl2, _TreeView1 lacks focus, another tab
        ' is selected and the menu was not opened from UKForms; all four must hold for the exit.
        If (TabControl2.TabPages.Contains(TabPageSchematic) AndAlso Not (_TreeView1.Focused)) And (Not TabControl2.SelectedTab Is TabPageSchematic) And Not MenuFromUKForms() Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        If (TreeView1.AllowMultiTreeSources = True AndAlso TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.treeSource) Then
            Dim tmpmultiTreeIndex As Integer = TreeView1.SelectedNode.Index
            ' A tree source already at index 0 cannot move higher, so the handler stops here.
            If tmpmultiTreeIndex <= 0 Then Exit Sub
            Dim tmpmultiTreeNode As ElectricalOMCommon.Tree.TreeNode = TreeView1.SelectedNode
            ' ForceSkipTreeSelectEvent is true only while the node is removed and reinserted
            ' inside BeginUpdate/EndUpdate, and it is cleared before the node is selected again.
            TreeView1.ForceSkipTreeSelectEvent = True
            TreeView1.BeginUpdate()
            TreeView1.Nodes.RemoveWithCircuit(tmpmultiTreeNode)
            ' The node is removed first, so the target index is taken from the list without it: a
            ' source at index 3 is removed and reinserted at 2, one step up.
            TreeView1.Nodes.InsertWithCircuit((tmpmultiTreeIndex - 1), tmpmultiTreeNode)
            TreeView1.EndUpdate()
            TreeView1.ForceSkipTreeSelectEvent = False
            TreeView1.SelectedNode = tmpmultiTreeNode
            ' The reorder sets isSave to "*", while the db-shift path further down calls
            ' updatecalcs instead.
            isSave = "*"
            Exit Sub
        End If
        ' Only db and element nodes that have a parent can be moved past this point.
        If (TreeView1.SelectedNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db) AndAlso (TreeView1.SelectedNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element) Then Exit Sub
        If TreeView1.SelectedNode.Parent Is Nothing Then Exit Sub
        ' A db may move only when its parent is also a db.
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso TreeView1.SelectedNode.Parent.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then Exit Sub
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(TreeView1.SelectedNode.Parent, ElectricalOMCommon.db).isSwitchboard Then
            ' The first child has no upper neighbour to swap with, so index 0 or a lone child ends
            ' here.
            If (TreeView1.SelectedNode.Index <= 0) OrElse (TreeView1.SelectedNode.Parent.Nodes.Count <= 1) Then Exit Sub

            ' The node just above becomes the target and the selected node the dropped node, as if
            ' dragging it above its neighbour.
            Functions._MainForm.e_targetnode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index - 1)
            Functions._MainForm.e_dropnode = TreeView1.SelectedNode
            ' When either node is inactive, the move is refused with a warning.
            If Functions._MainForm.e_targetnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive OrElse _
                         Functions._MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive Then
                MessageBox.Show("Action is not allowed! Please activate the inactive components first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            Else
                Me.AboveToolStripMenuItem_Click(sender, e)
            End If
            ' Both shared fields go back to Nothing after the call or warning, so no later action
            ' sees this pair.
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = Nothing
            Exit Sub
        End If

        ' This is the same switchboard path as above, for an element whose parent is a switchboard
        ' db.
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element AndAlso TypeOf TreeView1.SelectedNode.Parent Is ElectricalOMCommon.db AndAlso CType(TreeView1.SelectedNode.Parent, ElectricalOMCommon.db).isSwitchboard Then
            If (TreeView1.SelectedNode.Index <= 0) OrElse (TreeView1.SelectedNode.Parent.Nodes.Count <= 1) Then Exit Sub

            Functions._MainForm.e_targetnode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index - 1)
            Functions._MainForm.e_dropnode = TreeView1.SelectedNode
            If Functions._MainForm.e_targetnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive OrElse _
                         Functions._MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive Then
                MessageBox.Show("Action is not allowed! Please activate the inactive components first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            Else
                Me.AboveToolStripMenuItem_Click(sender, e)
            End If
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = Nothing
            Return
        End If

        Dim tmpdb_parent As ElectricalOMCommon.db = Nothing
        ' A db can also reach this point, since it is used as an element here and at the type
        ' check further down.
        Dim tmpe_this As ElectricalOMCommon.element = TreeView1.SelectedNode

        If TypeOf tmpe_this.Parent Is ElectricalOMCommon.db Then
            tmpdb_parent = tmpe_this.Parent
        Else
            Exit Sub
        End If
        ' Zoom-to-node stays off during the shift and is restored from the follow-selection button
        ' only on success.
        TreeView1.ZoomToNodeAllow = False
        Cursor = Cursors.WaitCursor
        ' The Guid returned by DisableRedraw is the token passed back to EnableRedraw at the end,
        ' on both the success and failure branches.
        Dim tmpGuidDisable As Guid = __schematics_control._ptr_root.DisableRedraw()
        ' The db's LayoutOM tries a plain upward shift first.
        Dim canshift As Boolean = (CType(tmpdb_parent.ExtendedTag, PelmeRa.Primitives.LayoutOM))._shift_up(tmpe_this)
        ' If that fails, _shift_keeping_phases is tried with True for upward; the down handler
        ' passes False.
        If Not canshift Then canshift = _shift_keeping_phases(tmpdb_parent, tmpe_this, True)
        If canshift Then
            ' Extra fixing applies only to a db whose kind is not "0" and below 100, whose type is
            ' 3 and whose GroupOM is Small3ph.
            If tmpdb_parent.kind <> "0" Then
                If tmpdb_parent.kind < 100 Then
                    If CType(tmpdb_parent, ElectricalOMCommon.element).type = 3 Then
                        If (CType(tmpdb_parent.ExtendedTag, PelmeRa.Primitives.GroupOM)).Small3ph Then
                            ' FixBridges and SetBreadth are called late-bound through Object
                            ' rather than through a typed reference.
                            CType(tmpdb_parent.ExtendedTag, Object).FixBridges()
                            CType(tmpdb_parent.ExtendedTag, Object).SetBreadth(0, True)
                        End If
                    End If
                End If
            End If
            ' After a successful shift, the db's colours and ways are recomputed and its LayoutOM
            ' notifies other pages before the calculations are updated.
            PelmeRa.EOMFunctions.FixDbColors(tmpdb_parent, False)
            tmpdb_parent._FixDBWays(False)
            CType(CType(tmpdb_parent, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, PelmeRa.Primitives.LayoutOM)._notify_other_pages()
            ' The moved node may now lie outside the visible part of the tree, so it is scrolled
            ' into view.
            If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                TreeView1.SelectedNode.EnsureVisible()
            End If
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            updatecalcs(False)
        Else
            ' The English message is shown only when lang is "_en"; any other value shows the
            ' Greek message.
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Unable to move", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Δεν υπάρχει κενή θέση στον Πίνακα για τη μετακίνηση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            End If
        End If
        __schematics_control._ptr_root.EnableRedraw(tmpGuidDisable, True)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns True only when UKForms is set and TreeView1 has a context menu whose Tag is not
    ''' Nothing; the move handlers use it to bypass the tab and focus guard.
    ''' </summary>
    Public Function MenuFromUKForms() As Boolean
        If ((UKForms IsNot Nothing) AndAlso ((TreeView1.ContextMenuStrip IsNot Nothing) AndAlso (TreeView1.ContextMenuStrip.Tag IsNot Nothing))) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Move-down handler; it mirrors the move-up handler, with the upper bound checked instead of
    ''' index 0.
    ''' </summary>
    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        If DrawingModeEnabled = True Then
            DrawingModeEnabled = False
        End If
        If (TabControl2.TabPages.Contains(TabPageSchematic) AndAlso Not (_TreeView1.Focused)) And (Not TabControl2.SelectedTab Is TabPageSchematic) And Not MenuFromUKForms() Then Exit Sub
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        If (TreeView1.AllowMultiTreeSources = True AndAlso TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.treeSource) Then
            Dim tmpmultiTreeIndex As Integer = TreeView1.SelectedNode.Index
            ' The last source cannot move lower: with 4 sources, index 3 is the last and exits.
            If tmpmultiTreeIndex >= (TreeView1.Nodes.Count - 1) Then Exit Sub
            Dim tmpmultiTreeNode As ElectricalOMCommon.Tree.TreeNode = TreeView1.SelectedNode
            TreeView1.ForceSkipTreeSelectEvent = True
            TreeView1.BeginUpdate()
            TreeView1.Nodes.RemoveWithCircuit(tmpmultiTreeNode)
            ' After removal the list is one shorter, so a source at index 1 of 4 is reinserted at
            ' 2 and ends one step down.
            TreeView1.Nodes.InsertWithCircuit((tmpmultiTreeIndex + 1), tmpmultiTreeNode)
            TreeView1.EndUpdate()
            TreeView1.ForceSkipTreeSelectEvent = False
            TreeView1.SelectedNode = tmpmultiTreeNode
            isSave = "*"
            Exit Sub
        End If
        If (TreeView1.SelectedNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db) AndAlso (TreeView1.SelectedNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element) Then Exit Sub
        If TreeView1.SelectedNode.Parent Is Nothing Then Exit Sub

        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso TreeView1.SelectedNode.Parent.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then Exit Sub
        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(TreeView1.SelectedNode.Parent, ElectricalOMCommon.db).isSwitchboard Then
            ' The last child has no lower neighbour; a lone child also exits, since its index 0
            ' equals Count - 1.
            If (TreeView1.SelectedNode.Index >= (TreeView1.SelectedNode.Parent.Nodes.Count - 1)) Then Exit Sub

            ' The node just below becomes the target, and the move is delegated to the "below"
            ' handler.
            Functions._MainForm.e_targetnode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index + 1)
            Functions._MainForm.e_dropnode = TreeView1.SelectedNode
            If Functions._MainForm.e_targetnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive OrElse _
                         Functions._MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive Then
                MessageBox.Show("Action is not allowed! Please activate the inactive components first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            Else
                Me.BelowToolStripMenuItem_Click(sender, e)
            End If
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = Nothing
            Exit Sub
        End If

        If TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element AndAlso TypeOf TreeView1.SelectedNode.Parent Is ElectricalOMCommon.db AndAlso CType(TreeView1.SelectedNode.Parent, ElectricalOMCommon.db).isSwitchboard Then
            ' The same last-child bound applies to an element inside a switchboard db.
            If (TreeView1.SelectedNode.Index >= (TreeView1.SelectedNode.Parent.Nodes.Count - 1)) Then Exit Sub

            Functions._MainForm.e_targetnode = TreeView1.SelectedNode.Parent.Nodes(TreeView1.SelectedNode.Index + 1)
            Functions._MainForm.e_dropnode = TreeView1.SelectedNode
            If Functions._MainForm.e_targetnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive OrElse _
                         Functions._MainForm.e_dropnode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.inactive Then
                MessageBox.Show("Action is not allowed! Please activate the inactive components first.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            Else
                Me.BelowToolStripMenuItem_Click(sender, e)
            End If
            Functions._MainForm.e_targetnode = Nothing
            Functions._MainForm.e_dropnode = Nothing
            Return
        End If

        Dim tmpdb_parent As ElectricalOMCommon.db = Nothing
        Dim tmpe_this As ElectricalOMCommon.element = TreeView1.SelectedNode

        If TypeOf tmpe_this.Parent Is ElectricalOMCommon.db Then
            tmpdb_parent = tmpe_this.Parent
        Else
            Exit Sub
        End If
        TreeView1.ZoomToNodeAllow = False
        Cursor = Cursors.WaitCursor
        Dim tmpGuidDisable As Guid = __schematics_control._ptr_root.DisableRedraw()
        ' The plain downward shift is tried first; the phase-keeping shift with False is the
        ' fallback.
        Dim caShift As Boolean = (CType(tmpdb_parent.ExtendedTag, PelmeRa.Primitives.LayoutOM))._shift_down(tmpe_this)
        If Not caShift Then caShift = _shift_keeping_phases(tmpdb_parent, tmpe_this, False)
        If caShift Then
            If tmpdb_parent.kind <> "0" Then
                If tmpdb_parent.kind < 100 Then
                    If CType(tmpdb_parent, ElectricalOMCommon.element).type = 3 Then
                        If (CType(tmpdb_parent.ExtendedTag, PelmeRa.Primitives.GroupOM)).Small3ph Then
                            CType(tmpdb_parent.ExtendedTag, Object).FixBridges()
                            CType(tmpdb_parent.ExtendedTag, Object).SetBreadth(0, True)
                        End If
                    End If
                End If
            End If
            PelmeRa.EOMFunctions.FixDbColors(tmpdb_parent, False)
            tmpdb_parent._FixDBWays(False)
            CType(CType(tmpdb_parent, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, PelmeRa.Primitives.LayoutOM)._notify_other_pages()
            If TreeView1.SelectedNode IsNot Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                TreeView1.SelectedNode.EnsureVisible()
            End If
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            updatecalcs(False)
        Else
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("Unable to move", "Message", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                MessageBox.Show("Δεν υπάρχει κενή θέση στον Πίνακα για τη μετακίνηση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, DirectCast(&H40000, MessageBoxOptions))
            End If
        End If
        ' Redraw resumes with the same Guid token, whether or not the shift succeeded.
        __schematics_control._ptr_root.EnableRedraw(tmpGuidDisable, True)
        Cursor = Cursors.Default
    End Sub

#End Region


End Class
