' Handles dropping one tree node onto another in the main form's tree, along with the checks and
' edits behind it. The drop handler reads the dragged node and the target node from
' _MainForm.e_dropnode and _MainForm.e_targetnode. It decides which of the first three items of
' ContextMenuStrip2 to enable, shows that menu at the drop point, and then puts ContextMenuStrip1
' back as the tree's menu. DragDropCheckFucntions and _check_for_special_swap are yes/no tests on
' the same pair of nodes; the second also sets a ByRef flag when a multi-supply switchboard or a
' shared parent is involved. InsertInBetweenSection rebuilds a trunking section inside one undo
' step, with redraw held off until the work is done.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Elements
Partial Public Class main
    Inherits System.Windows.Forms.Form

    Implements Undo.IUndoRedo
    Implements Undo.IUndoHistoryOwner


#Region "Fields"

#End Region
    ''' <summary>
    ''' Does not move anything itself; it only prepares and pops up a menu whose items perform the
    ''' action. Every path, including the three early exits, clears UnderTreeNodeDragDrop and
    ''' re-runs TreeView1_AfterSelect for the current selection so the view matches the selection
    ''' again once the drag is over.
    ''' </summary>
    Friend Sub TreeView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles _TreeView1.DragDrop

        ' The preview image is detached from PictureBox1 before it is disposed, so the box never
        ' holds a disposed image; any error here is ignored so that the drop handling still runs.
        Try
            Dim _old_image As Drawing.Image = _MainForm.PictureBox1.Image
            _MainForm.PictureBox1.Image = Nothing
            If _old_image IsNot Nothing Then _old_image.Dispose()
        Catch ex As Exception

        End Try

        ' Three cases end the drop without showing a menu: there is no target, the drag effect is
        ' None, or the target is a spare that a switchboard already occupies.
        If _MainForm.e_targetnode Is Nothing Then
            _TreeView1.UnderTreeNodeDragDrop = False
            If TreeView1.SelectedNode IsNot Nothing Then TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
            Return
        ElseIf e.Effect = DragDropEffects.None Then
            _TreeView1.UnderTreeNodeDragDrop = False
            If TreeView1.SelectedNode IsNot Nothing Then TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
            Return
        ElseIf TypeOf _MainForm.e_targetnode Is spare AndAlso CType(_MainForm.e_targetnode, spare).OccupiedBySwitchboard Then
            e.Effect = DragDropEffects.None
            _TreeView1.UnderTreeNodeDragDrop = False
            If TreeView1.SelectedNode IsNot Nothing Then TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
            Return
        End If

        ' This walks up to the enclosing supply (its page's root) and assumes one exists. A Nothing parent would
        ' throw here.
        Dim pagenode As Tree.TreeNode = _MainForm.e_targetnode
        While pagenode.TreeNodeType <> Tree.TreeNode.EnumTreeNodeType.Supply
            pagenode = pagenode.Parent
        End While
        ' Climbs the control parents from the target node's TreeView up to the hosting main form,
        ' so the check below uses the active supply of the form that owns the target, which is not
        ' necessarily Me.
        Dim p_tab_tree As Control = CType(_MainForm.e_targetnode, TreeNode).TreeView
        While TypeOf p_tab_tree Is main = False
            p_tab_tree = p_tab_tree.Parent
        End While
        Dim tv1 As main = p_tab_tree

        ' These three items stay disabled on every path of this handler; only the items of
        ' ContextMenuStrip2 are enabled below.
        MoveToolStripMenuItem.Enabled = False
        CopyToolStripMenuItem.Enabled = False
        SwapToolStripMenuItem.Enabled = False

        prepare_floating_menu_item()

        ' The target lies under a supply that is not the host form's active supply, so the menu is
        ' still shown, but with its first three items disabled, which allows no action.
        If tv1.ActiveSupply IsNot pagenode Then

            TreeView1.ContextMenuStrip = ContextMenuStrip2
            TreeView1.ContextMenuStrip.Items(0).Visible = True
            TreeView1.ContextMenuStrip.Items(0).Enabled = False
            TreeView1.ContextMenuStrip.Items(1).Enabled = False
            TreeView1.ContextMenuStrip.Items(2).Enabled = False
            ' DragEventArgs X and Y are screen coordinates, which is what
            ' ContextMenuStrip.Show(Point) takes. Show does not block, so the next line restores
            ' the default menu while this one is still open.
            TreeView1.ContextMenuStrip.Show(New Drawing.Point(e.X, e.Y))
            TreeView1.ContextMenuStrip = ContextMenuStrip1

            Try
                _MainForm.PictureBox1.Visible = False
            Catch ex As Exception

            End Try

        Else
            ' Dropping a node on itself does nothing. The menu is offered only when both nodes
            ' have parents and both parents are groups; every other combination silently falls
            ' through to the common exit.
            If _MainForm.e_dropnode IsNot _MainForm.e_targetnode Then

                If CType(_MainForm.e_dropnode, Tree.TreeNode).Parent IsNot Nothing And CType(_MainForm.e_targetnode, Tree.TreeNode).Parent IsNot Nothing Then

                    ' All items start enabled, and each rule below can only switch one off, so the
                    ' rules never re-enable an item that an earlier rule disabled.
                    If CType(_MainForm.e_dropnode, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group And CType(_MainForm.e_targetnode, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group Then
                        TreeView1.ContextMenuStrip = ContextMenuStrip2
                        TreeView1.ContextMenuStrip.Items(0).Visible = True
                        TreeView1.ContextMenuStrip.Items(1).Visible = True
                        TreeView1.ContextMenuStrip.Items(0).Enabled = True
                        TreeView1.ContextMenuStrip.Items(1).Enabled = True
                        TreeView1.ContextMenuStrip.Items(2).Enabled = True

                        If _MainForm.e_targetnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Source Then
                            TreeView1.ContextMenuStrip.Items(2).Enabled = False
                        End If

                        If CType(_MainForm.e_dropnode, Tree.TreeNode).Parent IsNot CType(_MainForm.e_targetnode, Tree.TreeNode).Parent Then
                            TreeView1.ContextMenuStrip.Items(0).Enabled = False
                        End If

                        If _MainForm.e_dropnode.type <> _MainForm.e_targetnode.type Then TreeView1.ContextMenuStrip.Items(2).Enabled = False

                        ' The AndDelete item is hidden when the target sits directly in a
                        ' switchboard db and _section_of_tap_node finds no section for it.
                        If TryCast(CType(_MainForm.e_targetnode, Tree.TreeNode).Parent, db) IsNot Nothing AndAlso CType(CType(_MainForm.e_targetnode, Tree.TreeNode).Parent, db).isSwitchboard AndAlso _section_of_tap_node(_MainForm.e_targetnode) Is Nothing Then
                            Me.AndDeleteToolStripMenuItem.Visible = False
                        Else
                            Me.AndDeleteToolStripMenuItem.Visible = True
                        End If

                        ' If either node is a PFC circuit, item 1 is always disabled. When the two
                        ' nodes are in different groups, item 2 is also disabled as soon as any
                        ' circuit in the target's group is PFC.
                        If (_MainForm.e_dropnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso _MainForm.e_dropnode.TypeElement.IsPFC) Or (_MainForm.e_targetnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso _MainForm.e_targetnode.TypeElement.IsPFC) Then
                            TreeView1.ContextMenuStrip.Items(1).Enabled = False
                            If CType(_MainForm.e_targetnode, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group And CType(_MainForm.e_targetnode, Tree.TreeNode).Parent IsNot DirectCast(_MainForm.e_dropnode, Tree.TreeNode).Parent Then
                                For Each n As Tree.TreeNode In CType(_MainForm.e_targetnode, Tree.TreeNode).Parent.Nodes
                                    If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso CType(n, element).TypeElement.IsPFC Then TreeView1.ContextMenuStrip.Items(2).Enabled = False
                                Next
                            End If
                        End If

                        If _MainForm.e_dropnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group Then
                            ' Find with True searches every descendant of the dragged group by
                            ' Name. A hit means the target lies inside the group being dragged, so
                            ' all three items are disabled. The match is by name, not by node
                            ' reference.
                            If CType(_MainForm.e_dropnode, Tree.TreeNode).Nodes.Find(CType(_MainForm.e_targetnode, TreeNode).Name, True).Length > 0 Then
                                TreeView1.ContextMenuStrip.Items(0).Enabled = False
                                TreeView1.ContextMenuStrip.Items(1).Enabled = False
                                TreeView1.ContextMenuStrip.Items(2).Enabled = False
                            End If
                        End If


                        ' The CType calls assume both parents are db nodes. Type mismatches block
                        ' items 0 and 1 only when at least one parent is not a switchboard and
                        ' _phases_differ_on_board_with_spares returns False.
                        If CType(CType(_MainForm.e_dropnode, Tree.TreeNode).Parent, db).isSwitchboard AndAlso CType(CType(_MainForm.e_targetnode, Tree.TreeNode).Parent, db).isSwitchboard Then
                            'nomize otan siastei switchboard
                        Else
                            If _MainForm.e_dropnode.type <> _MainForm.e_targetnode.type AndAlso _phases_differ_on_board_with_spares(_MainForm.e_dropnode, _MainForm.e_targetnode) = False Then
                                TreeView1.ContextMenuStrip.Items(0).Enabled = False
                                TreeView1.ContextMenuStrip.Items(1).Enabled = False
                            End If
                        End If

                        TreeView1.ContextMenuStrip.Show(New Drawing.Point(e.X, e.Y))
                        TreeView1.ContextMenuStrip = ContextMenuStrip1
                        Try
                            _MainForm.PictureBox1.Visible = False
                        Catch ex As Exception

                        End Try

                    End If

                End If

            End If
        End If
        ' Common exit for both branches, including the cases where no menu was shown.
        _TreeView1.UnderTreeNodeDragDrop = False
        If TreeView1.SelectedNode IsNot Nothing Then TreeView1_AfterSelect(TreeView1, New TreeViewEventArgs(TreeView1.SelectedNode))
    End Sub
    ''' <summary>
    ''' Returns True only when the dragged node may be placed relative to the target. Each refusal
    ''' shows a one-line error in English when lang is "_en" and in Greek otherwise, then returns
    ''' False.
    ''' </summary>
    Private Function DragDropCheckFucntions() As Boolean
        If _MainForm.e_targetnode Is Nothing Or _MainForm.e_dropnode Is Nothing Then
            Return False
        End If
        ' IsAllowInsert is asked about the target's parent, so the test is whether the dragged
        ' node may sit beside the target, not under it.
        Dim target_node As Tree.TreeNode = CType(_MainForm.e_targetnode, Tree.TreeNode).Parent
        Dim special_flag As Boolean = False
        ' When the dragged node and the target resolve to the same tap section, the IsAllowInsert
        ' check is skipped entirely; the later checks still apply.
        Dim _target_section = _section_of_tap_node(_MainForm.e_targetnode)
        If _target_section IsNot Nothing Then
            If _section_of_tap_node(_MainForm.e_dropnode) Is _target_section Then
                special_flag = True
            End If
        End If
        If special_flag = False Then
            If IsAllowInsert(target_node, _MainForm.e_dropnode, Nothing, "") = False Then
                If lang = "_en" Then
                    MessageBox.Show("Function is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
                Return False
            End If
        End If
        If _MainForm.e_dropnode IsNot Nothing Then
            If CType(_MainForm.e_dropnode, Tree.TreeNode).Parent IsNot Nothing Then
                ' Refuses a drop from inside a split DB group onto another split DB group.
                If CType(_MainForm.e_dropnode, Tree.TreeNode).Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group AndAlso CType(CType(_MainForm.e_dropnode, Tree.TreeNode).Parent, db).isSplitDB AndAlso _MainForm.e_targetnode IsNot Nothing AndAlso _MainForm.e_targetnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Group AndAlso CType(_MainForm.e_targetnode, db).isSplitDB Then
                    If lang = "_en" Then
                        MessageBox.Show("Function is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                    Return False
                End If
            End If
        End If
        ' Walks up the ancestors of the dragged node. If the target is among them, the drop would
        ' put a node onto its own ancestor, so it is refused. The walk ends at the root, whose
        ' Parent is Nothing.
        Dim cur_node As Tree.TreeNode = CType(_MainForm.e_dropnode, Tree.TreeNode).Parent
        While cur_node IsNot Nothing
            If cur_node Is _MainForm.e_targetnode Then
                If lang = "_en" Then
                    MessageBox.Show("Function is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Else
                    MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                End If
                Return False
            End If
            cur_node = cur_node.Parent
        End While
        Return True
    End Function
    ''' <summary>
    ''' Tests only the node's Tag. With no declared return type, the Boolean comes back as Object.
    ''' </summary>
    Public Function _is_switchboard(ByVal node As Tree.TreeNode)
        Return TypeOf node.Tag Is SwitchBoardOM
    End Function

    ''' <summary>
    ''' The result says whether the two circuits may be swapped with respect to cable side. _special
    ''' is only ever set to True here and never reset, so a caller should pass it in as False. Real
    ''' indexes come from each group's _find_real_index_from_node_index, and cable sides are read
    ''' through _side.
    ''' </summary>
    Public Function _check_for_special_swap(ByVal _drop_node As element, ByVal _target_node As element, ByRef _special As Boolean) As Boolean
        Dim _drop_node_combobox = CType(_drop_node.ExtendedTag, circuitOM)
        Dim _target_node_combobox = CType(_target_node.ExtendedTag, circuitOM)
        Dim _drop_node_parent = CType(_drop_node.Parent, db)
        Dim _target_node_parent = CType(_target_node.Parent, db)
        Dim _gomDrop As GroupOM = _drop_node_parent.ExtendedTag
        Dim _gomTarget As GroupOM = _target_node_parent.ExtendedTag
        Dim _targetNewIndex As Integer
        Dim _dropNewIndex As Integer
        _targetNewIndex = _gomTarget._find_real_index_from_node_index(_target_node, _target_node_parent)
        _dropNewIndex = _gomDrop._find_real_index_from_node_index(_drop_node, _drop_node_parent)
        _gomDrop._side(_dropNewIndex)
        _gomTarget._side(_targetNewIndex)
        Dim _swb_strong As SwitchBoardOM = TryCast(_drop_node_combobox, SwitchBoardOM)
        Dim _swb_weak As SwitchBoardOM = TryCast(_target_node_combobox, SwitchBoardOM)
        ' A switchboard counts as multi-supplied when Supplies.Modules holds more than one entry;
        ' only then is its supply list compared.
        Dim switchboard_swap As Boolean = _swb_strong IsNot Nothing AndAlso _swb_strong.Supplies.Modules.Length > 1
        Dim _cableside As Object
        Dim _cableside_supply_ptr As Object
        ' For a multi-supplied target switchboard, both nodes must share a parent. Every
        ' non-Nothing supply that is not a SingleSourceOM must be the same group on the same side.
        ' For example, supplies G at side A and G at side A pass, while G and H, or G at A and G
        ' at B, return False. The first supply that qualifies sets the reference pointer and side.
        If _swb_weak IsNot Nothing AndAlso _swb_weak.Supplies.Modules.Length > 1 Then
            If _drop_node_parent IsNot _target_node_parent Then
                Return False
            Else
                _special = True
            End If
            For i As Integer = 0 To _swb_weak.Supplies.Length - 1
                Dim n = CType(_swb_weak.Supplies(i), LayoutOM)
                If n IsNot Nothing AndAlso TypeOf n IsNot SingleSourceOM Then
                    If _cableside_supply_ptr Is Nothing Then
                        _cableside_supply_ptr = n
                        _cableside = CType(n, GroupOM)._side(_swb_weak.SuppliesIndexes(i))
                    Else
                        If Not (_cableside_supply_ptr Is n AndAlso _cableside = CType(n, GroupOM)._side(_swb_weak.SuppliesIndexes(i))) Then
                            Return False
                        End If
                    End If
                End If
            Next
        Else
            ' With no multi-supplied target, the reference is simply the target's own group and
            ' that group's side at the target's real index.
            _cableside_supply_ptr = _gomTarget
            _cableside = _gomTarget._side(_targetNewIndex)
        End If
        If switchboard_swap Then
            If _drop_node_parent IsNot _target_node_parent Then
                Return False
            Else
                _special = True
            End If
            ' The dragged switchboard's qualifying supplies must all match the reference group and
            ' side recorded above.
            For i As Integer = 0 To _swb_strong.Supplies.Length - 1
                Dim n = CType(_swb_strong.Supplies(i), LayoutOM)
                If n IsNot Nothing AndAlso TypeOf n IsNot SingleSourceOM Then
                    If Not (_cableside_supply_ptr Is n AndAlso _cableside = CType(n, GroupOM)._side(_swb_strong.SuppliesIndexes(i))) Then
                        Return False
                    End If
                End If
            Next
        Else
            ' In the plain case, the sides are compared only when _special is already True.
            ' Otherwise the swap is allowed whatever the sides are.
            If _special And Not _cableside = _gomDrop._side(_dropNewIndex) Then Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' True only when spare pages are in use and the two circuits are on different layers. When
    ''' _spare_pages is False, AndAlso stops before _parent_circuit is read.
    ''' </summary>
    Protected Function _condition_to_spare_orientation(ByVal _spare_pages As Boolean, ByVal _circuit As circuitOM, ByVal _parent_circuit As circuitOM) As Boolean
        If _spare_pages AndAlso _parent_circuit.Layer IsNot _circuit.Layer Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The sequence matters. The node is removed, a new extension is created in the parent
    ''' trunking, and the same node and circuit are then re-attached through the new section's
    ''' _finalize_extension_alt. Switchboard indexes and the group layout are rebuilt after that,
    ''' and only then is the undo step closed.
    ''' </summary>
    Public Sub InsertInBetweenSection(ByVal _drop_node As ElectricalOMCommon.db)
        Dim gid = _schematics_control._ptr_root.DisableRedraw
        Dim _undo_nest = Me.BeginUndo("Add section in-between", True, False)
        _TreeView1.SkipTreeSelectEvent = True
        Dim _drop_node_parent As db = CType(_drop_node.Parent, db)
        Dim _drop_node_combobox As circuitOM = CType(_drop_node.Tag, circuitOM)
        Dim _parent_pn As LayoutOM = _drop_node_parent.Tag
        _parent_pn._check_undo()
        Dim _fase = _drop_node_combobox.Phase
        ' The real index, not the tree index, selects the entry in the layout's own lists.
        Dim _realRemoveIndex = _parent_pn._find_real_index_from_node_index(_drop_node, _drop_node_parent)
        Dim _cableside = _parent_pn._side(_realRemoveIndex)
        Dim _index = _drop_node.Index
        Dim _realInternalSplitIndex = _parent_pn._internal_index(_realRemoveIndex)
        Dim _internal_target = CType(_parent_pn.clone_no_children(), BaseOM).Internal
        PelmeRa.Elements.Functions._single_phase(_fase)
        Dim _bbts As BusBarTrunkingSectionOM = CType(_drop_node_combobox, BusBarTrunkingSectionOM)
        ' The node is removed before the new extension is built; the node itself is kept and
        ' attached again further down.
        _drop_node.RemoveWithCircuit()
        Dim gr_ As db = Nothing
        ' gr_ starts as Nothing and its Tag is read on the next line, so this call must fill it
        ' with the new section's node.
        CType(_drop_node_parent.ExtendedTag, TrunkingOM)._finalize_extension_alt(Nothing, gr_, False, _bbts.TrunkOrientation)
        Dim pn As LayoutOM = gr_.Tag
        ' Undo recording on the new section stays off while it is populated and is switched back
        ' on only after EndUndo, so the whole change stays inside the single nest opened above.
        pn._undo_active = False
        CType(pn, circuitOM).GeneralDescription(False)
        CType(pn, TrunkingOM)._finalize_extension_alt(_drop_node_combobox, _drop_node, True, _bbts.TrunkOrientation) 'tap from source section BusbarTrunkingSectionOM
        CType(_drop_node.Tag, circuitOM).GeneralDescription(False)
        pn._reset_switchboards_indexes(True)
        ' Called late bound through CObj, so the member is resolved at run time on the section's
        ' actual type.
        CObj(pn)._post_rearrangement_ways_handler(pn.List, pn.ListSwitchboards, pn.ListAllSwitchboards)
        pn._add_group_coord_below(Nothing)
        pn._add_group_all_below()
        Me.EndUndo(_undo_nest)
        pn._undo_active = True
        ' The new section is selected while SkipTreeSelectEvent is still set; the flag is cleared
        ' only afterwards.
        _TreeView1.SelectedNode = gr_
        _TreeView1.SkipTreeSelectEvent = False
        ' Redraw resumes with the same id returned by DisableRedraw. Calculations are then
        ' updated, and isSave is set to "*" to mark the document as changed.
        _schematics_control._ptr_root.EnableRedraw(gid, True)
        Me.updatecalcs(False)
        isSave = "*"
    End Sub

End Class
