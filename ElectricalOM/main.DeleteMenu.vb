' Carries out the Delete command from the menus and the tree's own delete item, and closes the
' form from a second handler. In drawing mode Delete is passed to the erase tool, multi-selections
' go to the multi-delete routines, and a selected schematic device symbol is removed through the
' circuit or board editor. Otherwise the user confirms, an undo group opens, redraw is suspended,
' and the selected supply, board or circuit is removed from the tree. A circuit removed from a
' non-switchboard board is replaced by spares at the same index, so the board keeps its ways.
' Layouts collected during the delete are then rerun, the undo group is closed, redraw is restored
' and results are recalculated.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Professional.vdPrimaries

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The checks run in a fixed order: drawing mode, then a schematic multi-selection, then a tree
    ''' multi-selection. Only a single tree selection reaches the confirmation and removal code
    ''' below.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DeleteToolStripMenuItem.Click, ToolStripMenuItemDeleteMenu.Click, _TreeView1.DeleteToolStripMenuItem
        ' The code below dereferences the selected node, so with nothing selected there is nothing
        ' to delete.
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        ' In drawing mode, Delete means erasing the drawn shape, so the erase toolbar button's
        ' click is raised instead.
        If DrawingModeEnabled Then
            _schematics_control._DrawingCommands.ToolStripButtonErase.PerformClick()
            Exit Sub
        End If
        ' A multi-selection in the schematic takes precedence over one in the tree.
        If _schematics_control.HasMultiSelections Then
            MultiDelete(False)
            Exit Sub
        ElseIf TreeView1.HasMultiSelections Then
            MultiDeleteInternal(TreeView1.SelectedNodeList, False)
            ' The tree multi-selection is cleared so the next Delete does not act on the same
            ' nodes again.
            TreeView1.ClearMultiSelectrs()
            Exit Sub
        End If

        ' Holds the undo group number returned by BeginUndo, which must be passed back to EndUndo
        ' on every path that opens the group.
        Dim undono As Integer

        Dim node As ElectricalOMCommon.Tree.TreeNode
        Dim index As Integer
        node = TreeView1.SelectedNode
        ' The index is read before removal because spares are later inserted at this position in
        ' the parent after the node has been detached.
        index = node.Index
        ' Symbol-level deletion is considered only when the schematic tab is selected, or when
        ' that tab is not in the tab control at all.
        If TabControl2.SelectedTab Is TabPageSchematic OrElse TabControl2.TabPages.Contains(TabPageSchematic) = False Then
            ' The command is treated as coming from the schematic when the tree lacks focus or the
            ' mouse is over the schematic control.
            If TreeView1.Focused = False OrElse MouseIsOverControl(_schematics_control.BaseControl) Then
                CheckPropertyItem()
                ' The type of the object shown in the property grid decides what gets removed. For
                ' protective devices, the matching checkbox in the circuit or board editor is
                ' cleared and its _Button1_Click applies the change, so the device is dropped
                ' without removing the tree node.
                If TypeOf PropertyGrid.SelectedObject Is PropertyElement Then
                    If TypeOf PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems Then
                        ' When checkSymbolTreeNodeActive returns False, the whole delete is
                        ' abandoned without any confirmation.
                        If checkSymbolTreeNodeActive(PropertyGrid.SelectedObject.OriginalObject) = False Then
                            Exit Sub
                        End If
                    End If
                    If TypeOf PropertyGrid.SelectedObject.OriginalObject Is RCDPropertySchematicItems Then
                        If TypeOf node Is ElectricalOMCommon.element Then
                            If CType(node, ElectricalOMCommon.element).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.circuit Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                FinalCircuitEditor1.UseRcdBtn.Checked = False
                                FinalCircuitEditor1._Button1_Click(sender, e, True)
                                Exit Sub
                            ElseIf CType(node, ElectricalOMCommon.element).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                ' An incomer RCD and an outgoing RCD on a board are controlled by
                                ' different editor checkboxes.
                                If CType(PropertyGrid.SelectedObject.OriginalObject, RCDPropertySchematicItems).IsIncomer Then
                                    DBCircuitEditor1.CheckBox8.Checked = False
                                Else
                                    DBCircuitEditor1.UseRcdBtn.Checked = False
                                End If
                                DBCircuitEditor1._Button1_Click(sender, e, True, False)
                                Exit Sub
                            End If
                        End If
                    ElseIf TypeOf PropertyGrid.SelectedObject.OriginalObject Is CPDPropertySchematicItems Then
                        If TypeOf node Is ElectricalOMCommon.element Then
                            If CType(node, ElectricalOMCommon.element).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.circuit Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                FinalCircuitEditor1.CheckBox12.Checked = False
                                FinalCircuitEditor1._Button1_Click(sender, e, True)
                                Exit Sub
                            ElseIf CType(node, ElectricalOMCommon.element).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                ' An incomer CPD and an outgoing CPD are likewise cleared through
                                ' separate checkboxes.
                                If CType(PropertyGrid.SelectedObject.OriginalObject, CPDPropertySchematicItems).IsIncomer Then
                                    DBCircuitEditor1.CheckBox9.Checked = False
                                Else
                                    DBCircuitEditor1.CheckBox12.Checked = False
                                End If
                                DBCircuitEditor1._Button1_Click(sender, e, True, False)
                                Exit Sub
                            End If
                        End If
                    ElseIf TypeOf PropertyGrid.SelectedObject.OriginalObject Is IsolatorPropertySchematicItems Then
                        ' Isolators and surge devices are handled only when the selected node is a
                        ' board.
                        If TypeOf node Is db Then
                            If CType(node, db).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                DBCircuitEditor1.CheckBox1.Checked = False
                                DBCircuitEditor1._Button1_Click(sender, e, True, False)
                                Exit Sub
                            End If
                        End If
                    ElseIf TypeOf PropertyGrid.SelectedObject.OriginalObject Is SPDDevicePropertySchematicItems Then
                        If TypeOf node Is db Then
                            If CType(node, db).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                _schematics_control.SymbolPropertyShape = Nothing
                                DBCircuitEditor1.CheckBoxSPDIncomer.Checked = False
                                DBCircuitEditor1._Button1_Click(sender, e, True, False)
                                Exit Sub
                            End If
                        End If
                    ElseIf TypeOf PropertyGrid.SelectedObject.OriginalObject Is SymbolPropertySchematicItems Then
                        ' Any other symbol is removed straight from the schematic using the
                        ' current grip selection and action selection. This path skips the
                        ' confirmation dialog and the undo group opened below.
                        _schematics_control._ptr_root.RemoveDevice(_schematics_control._ptr_root._grip_selection_, _schematics_control._ptr_root._SelectionForActions)
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' When the schematic tab exists but another tab is showing and the tree has no focus,
        ' Delete is ignored unless MenuFromUKForms returns True.
        If TabControl2.TabPages.Contains(TabPageSchematic) AndAlso _TreeView1.Focused = False And Not TabControl2.SelectedTab Is TabPageSchematic And Not MenuFromUKForms() Then
            Exit Sub
        End If
        Dim doc As Object
        If Not node.ExtendedTag Is Nothing Then
            doc = node.ExtendedTag.Document
        End If
        If TreeView1.Nodes.Count > 0 AndAlso node.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then
            Dim CurrSel = Me.ActiveSupply
        End If
        Try
            ' A supply whose first child is a spare belongs to a switchboard, and a switchboard's
            ' last supply may not be removed. For example, Supplies.Count of 1 is refused, while 2
            ' lets the delete continue.
            If node.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply AndAlso CType(node, supply).Nodes.Count > 0 AndAlso CType(node, supply).Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.spare Then
                Dim SP_ = CType(CType(node, supply).Nodes(0), ElectricalOMCommon.spare)
                If Not SP_.Switchboard Is Nothing Then
                    If CType(SP_.Switchboard, SwitchBoardOM).Supplies.Count <= 1 Then
                        MessageBox.Show("It's not allowed to remove this supply. You can hide the source from schematic functions.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Exit Sub
                    End If
                End If
            End If
        Catch
            ' Any exception raised while checking the supply aborts the delete with a generic
            ' message.
            MessageBox.Show("Action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End Try
        ' Set to True only for the active supply of a non-busbar switchboard that has ties and
        ' more than one supply module, when _kept_through_ties reports it. Any exception leaves it
        ' False. When True, the downstream-removal note is left out of the prompt.
        Dim ExceptionOkRemoval As Boolean = False
        Try
            Dim tnsup = TryCast(node, supply)
            If Not tnsup Is Nothing AndAlso tnsup Is ActiveSupply AndAlso _schematics_control._ptr_root._ties.Count > 0 AndAlso Not tnsup.MainDb Is Nothing AndAlso tnsup.MainDb.isSwitchboard AndAlso Not tnsup.MainDb.BusBarTrunkingSystem Then
                Dim swbd = TryCast(tnsup.MainDb.Tag, SwitchBoardOM)
                If Not swbd Is Nothing AndAlso swbd.Supplies._ModulesCount > 1 Then
                    ExceptionOkRemoval = _schematics_control._ptr_root._kept_through_ties(swbd, swbd.Switchboards.IndexOf(swbd))
                End If
            End If
        Catch ex As Exception
        End Try
        Dim msg As String
        Dim ttl As String
        If lang = "_en" Then
            ' The English prompt adds the downstream note only for a supply or board that has
            ' children. The Greek prompt never includes the note.
            msg = "Please confirm..." & If(Not ExceptionOkRemoval AndAlso Not node Is Nothing AndAlso (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply OrElse node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) AndAlso Not node.Nodes.Count = 0, vbNewLine & vbNewLine & "Note: The connected downstream network will be removed too", "")
            ttl = "Delete"
        Else
            msg = "Παρακαλώ επιβεβαιώστε..."
            ttl = "Διαγραφή"
        End If
        Dim redrawSv As Boolean
        ' Filled by DeleteKeepSwitcboardsWithMultiSupplies with layouts whose _RunLayout is rerun
        ' after all tree changes.
        Dim tosort As New List(Of CircuitOM)
        If MessageBox.Show(msg, ttl, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = vbYes Then
            ' rms keeps the redraw state. EnableRedraw restores it on both exit paths inside the
            ' confirmed branch.
            Dim rms = __schematics_control._ptr_root.DisableRedraw

            Me.Cursor = Cursors.WaitCursor
            ' Follow-selection zooming is turned off while nodes are swapped. Afterwards it is
            ' restored from the toolbar button's checked state.
            TreeView1.ZoomToNodeAllow = False

            undono = BeginUndo("Delete", True, False)
            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                '!_______________________________________________________________
                '!     
                '!   SUPPLIES
                '!
                '!_______________________________________________________________
                If node Is _LocalActiveSupplyForCalcs Then
                    ' The cached calculation supply and the pending recalculation list are reset
                    ' so no later calculation refers to the removed supply.
                    _LocalActiveSupplyForCalcs = Nothing
                    SuppliesToRecalculate = New List(Of supply)
                End If
                If node Is ActiveSupply Then
                    Dim ok As Boolean = True
                    Dim sup = CType(node, supply)
                    ' Busbar trunking systems are excluded, so only ordinary switchboards try to
                    ' hand over to another supply.
                    If Not sup.MainDb Is Nothing AndAlso sup.MainDb.isSwitchboard AndAlso Not sup.MainDb.BusBarTrunkingSystem Then
                        Dim swbd = CType(sup.MainDb.Tag, SwitchBoardOM)
                        Dim ii = swbd.Switchboards.IndexOf(swbd)

                        If swbd.Supplies._ModulesCount > 1 Then
                            ' With more than one supply module, the switchboard is first offered
                            ' to another supply. If that succeeds, the supply is detached from the
                            ' switchboard, the new ActiveSupply is selected, and ok is set to
                            ' False so the generic path below is skipped.
                            If _schematics_control._ptr_root._take_other_supply_before_removal(swbd, ii, redrawSv, Nothing, True) Then
                                _schematics_control._ptr_root.RemoveSupplyFromSwitchboad(swbd.ActiveSwitchboard, ii, False, True)
                                TreeView1.SelectedNode = ActiveSupply
                                ok = False
                                ' The node is removed only if it is still attached to a tree.
                                If Not node.TreeView Is Nothing Then
                                    node.Remove() ' remove selected node
                                End If
                            ElseIf redrawSv Then
                                ' The handover failed but asked for a redraw, so the method ends
                                ' here. It closes the undo group and restores zoom, redraw and
                                ' pages, but does not recalculate or mark the document changed.
                                EndUndo(undono)
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                __schematics_control._ptr_root.EnableRedraw(rms, True)
                                Me.Cursor = Cursors.Default
                                SkipCircuitEditorLoad = True
                                FixPages()
                                SkipCircuitEditorLoad = False
                                Exit Sub
                            End If
                        End If
                    End If
                    If ok Then
                        ' On the generic path, the active supply is cleared before removal. The
                        ' first remaining root node then becomes active, or the status bar shows
                        ' Ready when the tree is empty.
                        ActiveSupply = Nothing
                        TreeView1.ExtendedTag = ""
                        node.Remove() ' remove selected node
                        If TreeView1.Nodes.Count > 0 Then
                            ActiveSupply = TreeView1.Nodes(0)
                            TreeView1.ExtendedTag = ActiveSupply.Name
                            ToolStripStatusLabel1.Text = ActiveSupplyTxt & ActiveSupply.Text
                            ToolStripStatusLabel1.Enabled = True
                            StatusStrip1.Enabled = False
                        Else
                            ToolStripStatusLabel1.Text = "Ready"
                            ToolStripStatusLabel1.Enabled = False
                            StatusStrip1.Enabled = True
                        End If
                        PropertyGrid.SelectedObject = Nothing
                        ' Receives the removed node so a supply to activate can be chosen relative
                        ' to it.
                        _find_supply_for_activation(node)
                    End If
                Else
                    ' A supply that is not active is simply removed.
                    node.Remove() ' remove selected node
                End If
                '!_______________________________________________________________
                '!     
                '!   CIRCUIT BREAKERS
                '!
                '!_______________________________________________________________
            ElseIf node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                ' PhPh is read before the node is detached. A nonzero value later triggers a
                ' conductor regrow of the parent board.
                Dim conn As Integer = CType(node, element).PhPh
                Dim nd = CType(node, db)
                ' May add layouts to tosort, which are rerun near the end of the method.
                DeleteKeepSwitcboardsWithMultiSupplies(nd, tosort, Nothing)
                ' A root-level board cannot be deleted. The message depends on whether its
                ' switchboard is coupled, and the undo group and recalculation still run
                ' afterwards.
                If node.Parent Is Nothing Then
                    Dim lyt = TryCast(node.Tag, SwitchBoardOM)
                    If Not lyt Is Nothing AndAlso lyt.IsCoupled Then
                        MessageBox.Show("Action cannot be completed. Please make sure all coupling switches are open.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Action cannot be completed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                ElseIf node.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                    ' Under a supply, an orphaned layout removes the whole supply. So does a
                    ' switchboard whose side B is invisible and which is neither a busbar section
                    ' nor a busbar system. Otherwise only the board goes.
                    If Not node.Tag Is Nothing AndAlso CType(node.Tag, LayoutOM).Orphaned Then
                        node.Parent.Remove() ' remove supply from tree
                    ElseIf CType(node, db).isSwitchboard AndAlso Not CType(node, db).BusBarTrunkingSection AndAlso Not CType(node, db).BusBarTrunkingSystem AndAlso CType(node, db).Tag.Internal._side_b_visible = vdFigure.VisibilityEnum.Invisible Then
                        node.Parent.Remove() ' remove supply from tree
                    Else
                        node.Remove() ' remove supply from tree
                    End If
                ElseIf node.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                    Dim swbd = CType(node.Parent, db)
                    If swbd.isSwitchboard Then
                        ' _removing_circuits is True while the child is removed from a switchboard
                        ' and is reset right after.
                        PelmeRa.Layouts.Algo._removing_circuits = True
                        Dim sup As supply = Nothing
                        ' For a coupled switchboard fed by another switchboard, the supply behind
                        ' the invisible power source is found first. After the removal, that
                        ' supply is removed too if it is left without a main board.
                        If TypeOf node.Tag Is SwitchBoardOM Then
                            Dim swb = DirectCast(node.Tag, SwitchBoardOM)
                            If swb.IsCoupled AndAlso TypeOf swb.ActiveSupply Is SwitchBoardOM Then
                                For Each s In swb.Supplies
                                    If TypeOf s.Internal Is PowerSource AndAlso CType(s.Internal, PowerSource).visibility = vdFigure.VisibilityEnum.Invisible Then
                                        sup = s.TreeNode
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                        node.Remove() ' remove db from tree
                        If Not sup Is Nothing AndAlso sup.MainDb Is Nothing Then
                            sup.Remove()
                        End If
                        PelmeRa.Layouts.Algo._removing_circuits = False
                    Else
                        ' A type 1 node is replaced by one spare that copies its colour, DC and
                        ' CTE. A type 3 node is replaced by three spares coloured Sienna, Black
                        ' and Gray.
                        If CType(node, element).type = 1 Then
                            '!ADD A SPACE IN THE SAME LOCATION
                            Dim newspare = New ElectricalOMCommon.spare
                            newspare.__color = CType(node, element).__color
                            newspare.DC = CType(node, element).DC
                            newspare.CTE = CType(node, element).CTE
                            newspare._Description = SpareTxt
                            newspare.type = 1
                            ' SkipTreeSelect stays True while the node is swapped. The spare is
                            ' selected only after the flag is reset.
                            SkipTreeSelect = True
                            node.Remove() ' remove db from tree
                            ' For example, with index 4 the node leaves slot 4 and the spare takes
                            ' it, so later siblings keep their positions.
                            swbd.Nodes.Insert(index, newspare) ' insert new spare to index
                            SkipTreeSelect = False
                            TreeView1.SelectedNode = newspare
                        ElseIf CType(node, element).type = 3 Then
                            '!ADD A SET OF SPACES IN THE SAME LOCATION
                            Dim newspare1 = New ElectricalOMCommon.spare
                            newspare1.__color = Color.Sienna
                            Dim newspare2 = New ElectricalOMCommon.spare
                            newspare2.__color = Color.Black
                            Dim newspare3 = New ElectricalOMCommon.spare
                            newspare3.__color = Color.Gray
                            newspare1._Description = SpareTxt
                            newspare1.type = 1
                            newspare2.Text = SpareTxt
                            newspare2._Description = SpareTxt
                            newspare2.type = 1
                            newspare3.Text = SpareTxt
                            newspare3._Description = SpareTxt
                            newspare3.type = 1
                            SkipTreeSelect = True
                            node.Remove() ' remove db from tree
                            ' The three spares fill index, index+1 and index+2. For index 2 they
                            ' take slots 2, 3 and 4, and later siblings move down by two.
                            swbd.Nodes.Insert(index, newspare1) ' insert new spare to index
                            swbd.Nodes.Insert(index + 1, newspare2) ' insert new spare to index
                            swbd.Nodes.Insert(index + 2, newspare3) ' insert new spare to index
                            SkipTreeSelect = False
                            TreeView1.SelectedNode = newspare1
                        End If
                    End If
                    ' When the parent board is type 3, its ways are recomputed. A non-switchboard
                    ' parent whose removed child had a nonzero PhPh also regrows its conductors,
                    ' with SkipRaiseDrawConductor raised during the regrow.
                    If CType(swbd, element).type = 3 Then
                        swbd._FixDBWays(False)
                        If Not swbd.isSwitchboard AndAlso conn <> 0 Then
                            SkipRaiseDrawConductor = True
                            swbd.ExtendedTag.Regrow()
                            SkipRaiseDrawConductor = False
                        End If
                    End If
                End If
            ElseIf node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                Dim conn As Integer = CType(node, element).PhPh
                Dim Parent = CType(node.Parent, db)
                ' Under a switchboard a circuit is removed without leaving a spare, and the parent
                ' board is selected instead.
                If Parent.isSwitchboard Then
                    PelmeRa.Layouts.Algo._removing_circuits = True
                    node.Remove() ' remove db from tree
                    PelmeRa.Layouts.Algo._removing_circuits = False
                    TreeView1.SelectedNode = Parent

                Else
                    If CType(node, element).type = 1 Then
                        '!ADD A SPACE IN THE SAME LOCATION
                        Dim newspare = New ElectricalOMCommon.spare
                        newspare.DC = Parent.DC
                        newspare.CTE = Parent.CTE
                        newspare._Description = SpareTxt
                        newspare.__color = CType(node, element).Color
                        ' The spare's image follows its copied colour: Sienna uses 13, Black uses
                        ' 14 and Gray uses 15. Any other colour keeps the default image.
                        If newspare.Color = Color.Sienna Then
                            newspare.ImageIndex = 13
                            newspare.SelectedImageIndex = 13
                        ElseIf newspare.Color = Color.Black Then
                            newspare.ImageIndex = 14
                            newspare.SelectedImageIndex = 14
                        ElseIf newspare.Color = Color.Gray Then
                            newspare.ImageIndex = 15
                            newspare.SelectedImageIndex = 15
                        End If

                        SkipTreeSelect = True
                        node.Remove() ' remove db from tree

                        ' The spare is inserted at the removed circuit's index so the board layout
                        ' keeps its positions.
                        Parent.Nodes.Insert(index, newspare) ' insert new spare to index
                        SkipTreeSelect = False
                        TreeView1.SelectedNode = newspare

                    ElseIf CType(node, element).type = 3 Then
                        '!ADD A SET OF SPACES IN THE SAME LOCATION
                        Dim newspare1 = New ElectricalOMCommon.spare
                        Dim newspare2 = New ElectricalOMCommon.spare
                        Dim newspare3 = New ElectricalOMCommon.spare
                        newspare1._Description = SpareTxt
                        newspare1.__color = Color.Sienna
                        newspare1.ImageIndex = 13
                        newspare1.SelectedImageIndex = 13
                        newspare2.Text = SpareTxt
                        newspare2._Description = SpareTxt
                        newspare2.__color = Color.Black
                        newspare2.ImageIndex = 14
                        newspare2.SelectedImageIndex = 14
                        newspare3.Text = SpareTxt
                        newspare3._Description = SpareTxt
                        newspare3.__color = Color.Gray
                        newspare3.ImageIndex = 15
                        newspare3.SelectedImageIndex = 15
                        SkipTreeSelect = True
                        node.Remove() ' remove db from tree
                        ' Three spares are inserted at consecutive indexes starting where the
                        ' removed circuit was.
                        Parent.Nodes.Insert(index, newspare1) ' insert new spare to index
                        Parent.Nodes.Insert(index + 1, newspare2) ' insert new spare to index
                        Parent.Nodes.Insert(index + 2, newspare3) ' insert new spare to index
                        SkipTreeSelect = False
                        TreeView1.SelectedNode = newspare1
                    End If
                End If
                ' A type 3 parent recomputes its ways. A split-phase parent that is not a
                ' switchboard only regrows its conductors, and in both cases the regrow happens
                ' only when PhPh was nonzero.
                If CType(Parent, element).type = 3 Then
                    Parent._FixDBWays(False)
                    If Not Parent.isSwitchboard AndAlso conn <> 0 Then
                        SkipRaiseDrawConductor = True
                        Parent.ExtendedTag.Regrow()
                        SkipRaiseDrawConductor = False
                    End If
                ElseIf Parent.IsSplitPhase AndAlso Not Parent.isSwitchboard AndAlso conn <> 0 Then
                    SkipRaiseDrawConductor = True
                    Parent.ExtendedTag.Regrow()
                    SkipRaiseDrawConductor = False
                End If

            End If
            ' Every layout collected by DeleteKeepSwitcboardsWithMultiSupplies is rerun after all
            ' tree edits are done.
            For Each lyt In tosort
                CType(lyt, LayoutOM)._RunLayout(True)
            Next

            ' The undo group is closed before redraw is restored.
            EndUndo(undono)
            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            ' Scrolls the tree so the node selected after removal is visible.
            If Not TreeView1.SelectedNode Is Nothing AndAlso Not TreeView1.SelectedNode.IsVisible Then
                TreeView1.SelectedNode.EnsureVisible()
            End If
            __schematics_control._ptr_root.EnableRedraw(rms, True)
            ' Recalculates, then sets isChanged and the "*" marker to flag the document as
            ' modified.
            updatecalcs(False)
            isChanged = 1
            isSave = "*"
            Me.Cursor = Cursors.Default
            _schematics_control.ClearSymbolProperty(False)
        End If
        ' Runs after the confirmation dialog whether or not the user chose Yes.
        ' SkipCircuitEditorLoad is held True only while FixPages runs.
        SkipCircuitEditorLoad = True
        FixPages()
        SkipCircuitEditorLoad = False
    End Sub

    ''' <summary>
    ''' Has no Handles clause here and only closes the form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

End Class
