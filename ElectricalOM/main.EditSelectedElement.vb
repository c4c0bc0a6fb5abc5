' Routes the main form's "edit selected element" command to the right editor and checks beforehand
' that the selection can be edited. The command first clears a stale property-grid symbol and
' confirms that a schematic symbol belongs to the active network. It then opens the RCD, CPD,
' isolator or SPD editor for a protective-device symbol, or otherwise the editor for the selected
' tree node: the supply dialog, the final-circuit editor panel or the distribution-board editor
' panel. checkSymbolTreeNodeActive may activate a parallel supply and replay a double-click on the
' switchboard node instead of allowing a direct edit. Two helpers serve other callers: one picks
' and activates another supply, and one walks a board subtree before deletion, handing boards over
' to other supplies.
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports ExpandableGridView
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdENTPt
Imports MiviTro.Generics
Imports MiviTro.Professional.IO
Imports ElectricalOMCommon.Undo
Imports MiviTro.Professional.vdCollections
Imports System.CodeDom

Partial Public Class main
    Inherits Form

    Implements IUndoRedo, IUndoHistoryOwner

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        ' Nothing is edited while a Revit sync or an external import is running.
        If UnderRevitSyncOrExternalImport Then
            Exit Sub
        End If
        ' Clears a property-grid symbol whose shape is missing, deleted or detached from its
        ' document, so the type checks below never act on a stale shape.
        CheckPropertyItem()
        Dim res As DialogResult
        If TypeOf Me.PropertyGrid.SelectedObject Is PropertyElement Then
            If TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems Then
                ' A schematic symbol can be edited only if its feeding tree node is in the active
                ' network; checkSymbolTreeNodeActive shows the user why not, or redirects the edit
                ' itself.
                If Not checkSymbolTreeNodeActive(Me.PropertyGrid.SelectedObject.OriginalObject) Then
                    Exit Sub
                End If
            End If
            ' An RCD symbol is handled here only when the selected node matches; with any other
            ' node type, control falls through to the generic tree-node editing further down.
            If TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is RCDPropertySchematicItems Then
                If TypeOf _TreeView1.SelectedNode Is element Then
                    If _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeCircuit Then
                        FinalCircuitEditor1.RcdBtnChange_Click(sender, e)
                        ' The save routine runs only when the change dialog leaves isSave equal to
                        ' "*". Any other value ends the command without saving.
                        If FinalCircuitEditor1.isSave <> "*" Then Exit Sub
                        FinalCircuitEditor1._Button1_Click(sender, e, True)
                        Exit Sub
                    ElseIf _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                        ' On a distribution board, an incomer RCD opens through Button6_Click_1,
                        ' while an RCD on an outgoing way uses RcdBtnChange_Click. Both paths then
                        ' save with the same call.
                        If DirectCast(Me.PropertyGrid.SelectedObject.OriginalObject, RCDPropertySchematicItems).IsIncomer Then
                            DBCircuitEditor1.Button6_Click_1(sender, e)
                            If DBCircuitEditor1.isSave <> "*" Then Exit Sub
                            DBCircuitEditor1._Button1_Click(sender, e, True, False)
                            Exit Sub
                        Else
                            DBCircuitEditor1.RcdBtnChange_Click(sender, e)
                            If DBCircuitEditor1.isSave <> "*" Then Exit Sub
                            DBCircuitEditor1._Button1_Click(sender, e, True, False)
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is CPDPropertySchematicItems Then
                If TypeOf _TreeView1.SelectedNode Is element Then
                    If _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeCircuit Then
                        ' The CPD path mirrors the RCD path: the same isSave gate, then the save
                        ' call with True.
                        FinalCircuitEditor1.pdBtnChange_Click(sender, e)
                        If FinalCircuitEditor1.isSave <> "*" Then
                            Exit Sub
                        End If
                        FinalCircuitEditor1._Button1_Click(sender, e, True)
                        Exit Sub

                    ElseIf _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                        ' An incomer CPD opens through Button5_Click_1 instead of the outgoing-way
                        ' handler.
                        If DirectCast(Me.PropertyGrid.SelectedObject.OriginalObject, CPDPropertySchematicItems).IsIncomer Then

                            DBCircuitEditor1.Button5_Click_1(sender, e)
                            If DBCircuitEditor1.isSave <> "*" Then
                                Exit Sub
                            End If
                            DBCircuitEditor1._Button1_Click(sender, e, True, False)
                            Exit Sub
                        Else
                            DBCircuitEditor1.pdBtnChange_Click(sender, e)
                            If DBCircuitEditor1.isSave <> "*" Then
                                Exit Sub
                            End If
                            DBCircuitEditor1._Button1_Click(sender, e, True, False)
                            Exit Sub
                        End If
                    End If
                End If
            ElseIf TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is IsolatorPropertySchematicItems Then
                If TypeOf _TreeView1.SelectedNode Is db Then
                    If _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                        ' The dialog is seeded from the board editor's NumericUpDown1 and
                        ' ComboBox12 values. On OK, both values are copied back and the board
                        ' editor saves.
                        Dim ie As New IsolatorEdit()
                        ie.IsolatorEditorControl1.NumericUpDown1.Value = DBCircuitEditor1.NumericUpDown1.Value
                        ie.IsolatorEditorControl1.ComboBox12.SelectedIndex = DBCircuitEditor1.ComboBox12.SelectedIndex
                        res = ie.ShowDialog()
                        ' When the dialog is cancelled, the board editor's controls are left
                        ' unchanged.
                        If res <> Windows.Forms.DialogResult.OK Then Return
                        DBCircuitEditor1.NumericUpDown1.Value = ie.IsolatorEditorControl1.NumericUpDown1.Value
                        DBCircuitEditor1.ComboBox12.SelectedIndex = ie.IsolatorEditorControl1.ComboBox12.SelectedIndex
                        DBCircuitEditor1._Button1_Click(sender, e, True, False)
                        Exit Sub
                    End If
                End If
            ElseIf TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is SPDDevicePropertySchematicItems Then
                If TypeOf _TreeView1.SelectedNode Is db Then
                    If _TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                        Dim dboard As db = DirectCast(_TreeView1.SelectedNode, db)
                        Dim sped As New SPDDialogEditor
                        ' The SPD editor is initialised from the selected board's current
                        ' SPDSettings and type, and it also gets the board itself.
                        sped.SpdEditor1.Init(dboard.SPDSettings, dboard.type, True, dboard)
                        res = sped.ShowDialog(Me)
                        If res <> Windows.Forms.DialogResult.OK Then
                            Exit Sub
                        End If
                        ' Replacing the settings inside BeginUndo/EndUndo makes the change a
                        ' single undoable step named "SPD editing".
                        Dim sid = BeginUndo("SPD editing", False, False)
                        dboard.SPDSettings = sped.SpdEditor1.getSettings
                        EndUndo(sid)
                        ' After the change, the property grid is cleared and the schematic
                        ' redrawn, because the displayed symbol data may no longer match the
                        ' board.
                        _schematics_control.ClearSymbolProperty(True)
                        _schematics_control.ActiveDoc.Redraw(True)
                        Exit Sub
                    End If
                End If
            End If
        End If

        ' Generic path: reached when the selection is not one of the device symbols handled above,
        ' or when its node type did not match.
        If TreeView1.SelectedNode IsNot Nothing Then
            ' Zoom-to-node is switched off while editing. It is restored from the follow-selection
            ' button on every exit from this block.
            TreeView1.ZoomToNodeAllow = False
            Me.Cursor = Cursors.WaitCursor
            ' res starts as Cancel, and in this block only the supply dialog assigns it. The
            ' recalculation and save step at the end therefore run only after that dialog returns
            ' OK; the circuit and board editors are non-modal panels.
            res = Windows.Forms.DialogResult.Cancel


            If DrawingModeEnabled Then DrawingModeEnabled = False

            If TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeMainSupply Then
                Dim sup As supply = DirectCast(TreeView1.SelectedNode, supply)
                ' The selected supply becomes the active supply before its dialog opens.
                If ActiveSupply IsNot sup Then
                    ActiveSupply = sup
                End If
                Dim s As New editsupply
                s.new_main = Me
                s.supply = sup
                ' In GEMCOnly mode, every control placed directly on the supply dialog is
                ' disabled, so the dialog can be viewed but not changed.
                If GEMCOnly Then
                    For Each control As Control In s.Controls
                        control.Enabled = False
                    Next
                End If
                res = s.ShowDialog(Me)
                DirectCast(sup, TreeNode).Expand()
            ElseIf TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeCircuit Or
                    TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeSpare Then
                If TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeSpare Then
                    Dim spareNode As ElectricalOMCommon.spare = DirectCast(TreeView1.SelectedNode, ElectricalOMCommon.spare)
                    ' A spare way occupied by a switchboard cannot be edited. The cursor and zoom
                    ' state are restored before exiting.
                    If spareNode.OccupiedBySwitchboard Then
                        MessageBox.Show("This position is occupied by a switchboard", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Me.Cursor = Cursors.Default
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        Exit Sub
                    ElseIf spareNode.IsPhPh_EmptyWay Then
                        Me.Cursor = Cursors.Default
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        TreeView1.SelectedNode = DirectCast(spareNode.Parent.Nodes(spareNode.Index - 1), Tree.TreeNode)
                        Exit Sub
                    End If
                End If
                FinalCircuitEditor1.this = TreeView1.SelectedNode
                ' Before the editor loads, a spare gets default installation-method values,
                ' default options and a default device for its position under its parent.
                If TypeOf FinalCircuitEditor1.this Is ElectricalOMCommon.spare Then
                    FinalCircuitEditor1.this.install_method = 5
                    FinalCircuitEditor1.this._MethodCode = "G7_1"
                    FinalCircuitEditor1.this.install_method_code = "7/1/1"
                    FinalCircuitEditor1.this.setDefault()
                    SetDefaultOptions(FinalCircuitEditor1.this)
                    SetDefaultDevice(FinalCircuitEditor1.this, FinalCircuitEditor1.this.Index, FinalCircuitEditor1.this.Parent)
                End If

                ' Painting is suspended while the split panels are rearranged. For a circuit, the
                ' final-circuit panel (Panel2) is shown, the board panel is hidden and the empty
                ' placeholder is collapsed.
                ControlSuspendLayout.SuspendPaint(SplitEditorWithEmpty)
                SplitEditorCircuits.Panel2Collapsed = False
                SplitEditorCircuits.Panel1Collapsed = True

                SplitEditorWithEmpty.Panel1Collapsed = False
                SplitEditorWithEmpty.Panel2Collapsed = True
                FinalCircuitEditor1.Dialog1_Load()
                ' Painting is resumed with a refresh only when the circuit-edit tab is visible, or
                ' when that tab is hosted outside TabControl2.
                ControlSuspendLayout.ResumePaint(SplitEditorWithEmpty, TabControl2.SelectedTab Is TabPageCircuitEdit OrElse Not TabControl2.TabPages.Contains(TabPageCircuitEdit))

                ' If the circuit-edit tab has been moved into a separate window, that window is
                ' restored from minimized and activated instead of selecting the tab.
                If TabControl2.TabPages.Contains(TabPageCircuitEdit) Then
                    TabControl2.SelectTab(TabPageCircuitEdit)
                Else
                    If winformCircuitEditor IsNot Nothing AndAlso Not winformCircuitEditor.IsDisposed Then
                        If winformCircuitEditor.WindowState = FormWindowState.Minimized Then winformCircuitEditor.WindowState = FormWindowState.Normal
                        winformCircuitEditor.Activate()
                    End If
                End If
            ElseIf TreeView1.SelectedNode.TreeNodeType = Global.ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                ' For a board, the same layout switch shows Panel1, which holds the board editor,
                ' and hides the circuit editor.
                DBCircuitEditor1.this = DirectCast(TreeView1.SelectedNode, db)
                ControlSuspendLayout.SuspendPaint(SplitEditorWithEmpty)
                SplitEditorCircuits.Panel1Collapsed = False
                SplitEditorCircuits.Panel2Collapsed = True

                SplitEditorWithEmpty.Panel1Collapsed = False
                SplitEditorWithEmpty.Panel2Collapsed = True

                DBCircuitEditor1.Dialog1_Load()

                ControlSuspendLayout.ResumePaint(SplitEditorWithEmpty, TabControl2.SelectedTab Is TabPageCircuitEdit OrElse Not TabControl2.TabPages.Contains(TabPageCircuitEdit))

                If TabControl2.TabPages.Contains(TabPageCircuitEdit) Then
                    TabControl2.SelectTab(TabPageCircuitEdit)
                Else
                    If winformCircuitEditor IsNot Nothing AndAlso Not winformCircuitEditor.IsDisposed Then
                        If winformCircuitEditor.WindowState = FormWindowState.Minimized Then winformCircuitEditor.WindowState = FormWindowState.Normal
                        winformCircuitEditor.Activate()
                    End If
                End If
            End If

            ' Focus returns to the main form after any modal dialog.
            Me.Activate()
            ' After an accepted supply edit, calculations are refreshed, the node is scrolled into
            ' view and is_save is called.
            If res = Windows.Forms.DialogResult.OK Then
                updatecalcs(False)

                If TreeView1.SelectedNode IsNot Nothing Then
                    TreeView1.SelectedNode.EnsureVisible()
                End If
                is_save()
            End If

            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            Me.Cursor = Cursors.Default
        End If

    End Sub


    ''' <summary>
    ''' Scans the root's atoms for a supply tree node other than node. The scan stops at the first
    ''' supply with no switchboard, or at a supply that is the active supply of the active
    ''' switchboard; otherwise the last match found is kept. For example, with atoms A (inactive
    ''' switchboard) and B (no switchboard), B is chosen. The chosen supply is activated and its
    ''' node returned. If no atom qualifies, the function returns Nothing and activates nothing.
    ''' </summary>
    Protected Function _find_supply_for_activation(node As Tree.TreeNode) As supply
        Dim to_return As supply = Nothing
        Dim supply1 As SingleSourceOM = Nothing
        For Each atom In _schematics_control._ptr_root.Atoms
            If atom IsNot Nothing Then
                If TypeOf atom.TreeNode Is supply AndAlso node IsNot atom.TreeNode Then
                    supply1 = atom
                    to_return = DirectCast(atom.TreeNode, supply)
                    Dim switch_board = TryCast(supply1.switch_board, SwitchBoardOM)
                    If switch_board Is Nothing Then
                        Exit For
                    End If
                    If switch_board.ActiveSwitchboard Is switch_board AndAlso switch_board.ActiveSupply Is supply1 Then Exit For
                End If
            End If
        Next

        If supply1 IsNot Nothing Then
            _schematics_control._ptr_root._activate_supply(supply1, False, False)
        End If

        Return to_return
    End Function

    Public Sub CheckPropertyItem()
        ' Clears the symbol property when its base shape is missing, deleted or has no document.
        ' Other selections are left untouched.
        If TypeOf Me.PropertyGrid.SelectedObject Is PropertyElement Then
            If TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems Then
                Dim so As PropertySchematicItems = Me.PropertyGrid.SelectedObject.OriginalObject

                If so.BaseShape Is Nothing OrElse so.BaseShape.Deleted OrElse so.BaseShape.Document Is Nothing Then
                    _schematics_control.ClearSymbolProperty(True)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Check if mouse is over the control!
    ''' </summary>
    Public Function MouseIsOverControl(c As Control) As Boolean
        ' The screen mouse position is converted to client coordinates so it can be compared with
        ' the control's client rectangle.
        Return c.ClientRectangle.Contains(c.PointToClient(Control.MousePosition))
    End Function

    ''' <summary>
    ''' check if the tree node of the seleted object is active 
    ''' </summary>
    Public Function checkSymbolTreeNodeActive(symbol As PropertySchematicItems) As Boolean
        ' A shape that is missing, deleted or has no document returns False without a message.
        If symbol.BaseShape IsNot Nothing AndAlso Not symbol.BaseShape.Deleted AndAlso symbol.BaseShape.Document IsNot Nothing Then
            ' Only protective-device shapes need the network check; any other live shape counts as
            ' active.
            If Not TypeOf symbol.BaseShape Is CPD AndAlso Not TypeOf symbol.BaseShape Is IncomerCPD AndAlso
                Not TypeOf symbol.BaseShape Is RCD AndAlso Not TypeOf symbol.BaseShape Is IncomerRCD AndAlso
                Not TypeOf symbol.BaseShape Is Isolator AndAlso Not TypeOf symbol.BaseShape Is IncomerIsolator AndAlso
                Not TypeOf symbol.BaseShape Is IncomerSPDDevice Then
                Return True
            End If
            Dim early_detect As Boolean = False
            Dim incomer_edit As Boolean = False
            ' getTreenode returns the node that feeds the shape and sets early_detect and
            ' incomer_edit by reference.
            Dim fed_node As Tree.TreeNode = symbol.getTreenode(symbol.BaseShape, early_detect, incomer_edit)
            ' For a switchboard incomer, the fed supply is the entry in Supplies at the
            ' switchboard's own position in Switchboards.
            If incomer_edit AndAlso TypeOf fed_node.ExtendedTag Is SwitchBoardOM Then
                Dim sw_atom As SwitchBoardOM = fed_node.ExtendedTag
                Dim fed_atom = sw_atom.Supplies.Item(sw_atom.Switchboards.IndexOf(sw_atom))
                ' A single-source supply is activated inside one undo step, with redraw disabled
                ' and conductor-draw events skipped. The switchboard node is then selected,
                ' calculations refreshed and a double-click on that node simulated, so the
                ' double-click handler performs the edit. The function then returns False, which
                ' makes callers stop their own editing.
                If TypeOf fed_atom Is SingleSourceOM Then
                    Dim gid = _schematics_control._ptr_root.DisableRedraw
                    Dim sid = BeginUndo("Changing parallel supply from incomer symbol double click", True, False) 'Changing parallel supply from incomer symbol double click
                    ' The previous SkipRaiseDrawConductor value is saved and restored, so an outer
                    ' caller's setting survives.
                    Dim e As Boolean = SkipRaiseDrawConductor
                    SkipRaiseDrawConductor = True
                    _schematics_control._ptr_root._activate_supply(fed_atom, False, False)
                    Me.TreeView1.SelectedNode = sw_atom.TreeNode
                    EndUndo(sid)
                    SkipRaiseDrawConductor = e
                    updatecalcs(False)
                    Dim doubleClickArgs As New TreeNodeMouseClickEventArgs(sw_atom.TreeNode, MouseButtons.Left, 2, 0, 0)
                    TreeView1_NodeMouseDoubleClick(sw_atom.TreeNode, doubleClickArgs)
                    _schematics_control._ptr_root.EnableRedraw(gid, True)
                    Exit Function
                ElseIf fed_atom IsNot Nothing Then
                    ' For any other non-null supply, the active switchboard's node stands in as
                    ' the feeding node.
                    fed_node = sw_atom.ActiveSwitchboard.TreeNode
                End If
            End If
            ' A node attached to a TreeView is part of the displayed active network. Otherwise,
            ' early_detect chooses which warning is shown.
            If fed_node IsNot Nothing AndAlso fed_node.TreeView IsNot Nothing Then
                Return True
            ElseIf early_detect Then
                MessageBox.Show("This component can only be edited at the circuit editor. Please make sure the coupling arrangement is closed before editing.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                MessageBox.Show("The component's circuit is not part of the active network. Please activate the component first by closing the opened switch or activating the immediate power source.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        End If
        Return False
    End Function

    ''' <summary>
    ''' Check if property item is valid and the tree node is the active node to the shape!
    ''' </summary>
    Public Function CheckPropertyShape() As Boolean
        ' Applies the same validation as the edit command. It returns True when there is no
        ' schematic symbol to check.
        CheckPropertyItem()
        If TypeOf Me.PropertyGrid.SelectedObject Is PropertyElement Then
            If TypeOf Me.PropertyGrid.SelectedObject.OriginalObject Is PropertySchematicItems Then
                If Not checkSymbolTreeNodeActive(Me.PropertyGrid.SelectedObject.OriginalObject) Then
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    Public Sub DeleteKeepSwitcboardsWithMultiSupplies(node As Global.ElectricalOMCommon.db, ByRef refresh_list As List(Of CircuitOM), Optional deleted As Tree.TreeNode = Nothing)
        ' During a tree macro action, the walk is skipped entirely.
        If TreeView1.UnderMacroAction Then
            Return
        End If
        ' deleted defaults to the top board and is passed unchanged through every level of
        ' recursion.
        If deleted Is Nothing Then deleted = node
        For Each o As element In node.Nodes
            If o IsNot Nothing Then
                Dim sb As SwitchBoardOM = Nothing
                ' Only ordinary boards qualify (not switchboards or busbar trunking), and only
                ' those whose Tag holds a SwitchBoardOM.
                If o.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard AndAlso Not DirectCast(o, db).isSwitchboard AndAlso Not DirectCast(o, db).BusBarTrunkingSection AndAlso Not CType(o, db).BusBarTrunkingSystem AndAlso TypeOf CType(o, TreeNode).Tag Is SwitchBoardOM Then
                    sb = DirectCast(CType(o, TreeNode).Tag, SwitchBoardOM)
                ElseIf o.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard AndAlso DirectCast(o, db).isSwitchboard AndAlso Not DirectCast(o, db).BusBarTrunkingSection AndAlso Not CType(o, db).BusBarTrunkingSystem Then

                End If
                If sb IsNot Nothing Then
                    Dim index = sb.Switchboards.IndexOf(sb)
                    ' When a switchboard has more than one supply, the root moves it to another
                    ' supply before removal. Each resulting active switchboard is added to
                    ' refresh_list at most once, and refresh_list must not be null.
                    If sb.Supplies._ModulesCount > 1 Then
                        Dim removed As Boolean
                        _schematics_control._ptr_root._take_other_supply_before_removal(sb, index, removed)
                        If (sb.ActiveSwitchboard IsNot Nothing AndAlso Not refresh_list.Contains(sb.ActiveSwitchboard)) Then
                            refresh_list.Add(sb.ActiveSwitchboard)
                        End If

                    End If
                End If
                If o.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.NodeTypeDistributionBoard Then
                    ' Recursion continues into every child board, whether or not it qualified
                    ' above, so the whole subtree is visited depth-first.
                    DeleteKeepSwitcboardsWithMultiSupplies(o, refresh_list, deleted)
                End If
            End If
        Next

    End Sub
End Class
