' Implements the main form's cut command: the selected tree node (element, distribution board or
' supply) is copied into slot 0 of the main form's paste buffer and then removed from the tree.
' Drawing mode, a selected schematic symbol and multi-selections are routed to their own handlers
' first. A single node is copied, redraw is suspended and an undo step is opened, then one branch
' is chosen by node kind and parent kind. Each branch after the copy re-enables redraw, resets the
' cursor and, outside macro actions, closes the undo step before leaving. Form-level flags
' (coupled-copy flags, SkipTreeSelect and the layout algorithm's circuit-removal flag) are set
' around the copy and removal calls and cleared afterwards.
Imports vdFramedControl.vdFramedControl
Imports MiviTro.Geometry
Imports MiviTro.Professional.Utilities
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Render
Imports ElectricalOM.Layouts
Imports System.IO
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdPrimaries
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Deployment.Application
Imports VB = Microsoft.VisualBasic
Imports System
Imports MiviTro.Professional.dSectionTools
Imports MiviTro.FMText
Imports Microsoft.VisualBasic.ApplicationServices
Imports Microsoft.Win32
Imports System.Net.Sockets
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.LookAndFeel
Imports System.Security.Cryptography
Imports System.Security
Imports System.Security.Principal
Imports ElectricalOM.SpreadSheetManager
Imports UKF = UKForms
Imports DevExpress.XtraReports.UI
Imports ElectricalOM.Reports
Imports DevExpress.Printing.Core
Imports MiviTro.Professional.ComponentWare
Imports ElectricalOM.GARVAVIKConnector
Imports Microsoft.Office.Interop
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.XtraSpreadsheet
Imports ElectricalOM.BusinessLogic
Imports Path = System.IO.Path

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

Public Sub CutToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItemCutMenu.Click, _
    CutToolStripMenuItem.Click, _TreeView1.CutToolStripMenuItem
' Nothing can be cut without a schematic root, and an orthogonal move in progress is cancelled
' first so the cut does not run mid-move.
If _schematics_control Is Nothing OrElse _schematics_control._ptr_root Is Nothing Then Exit Sub
_schematics_control._ptr_root._UnderOrthogonalMove = False

        ' In drawing mode the cut belongs to the drawing, so it is handed to the schematic's own
        ' clip-cut button and the tree is left untouched.
        If DrawingModeEnabled Then
            _schematics_control._DrawingCommands.ToolStripButtonClipCut.PerformClick()
            Exit Sub
        End If

        ' When the property grid shows a schematic symbol, the selected device is removed and
        ' InsertSymbol is called with the same block name and shape. The symbol goes back into
        ' placement instead of into the paste buffer.
        If Not TreeView1.UnderMacroAction AndAlso TypeOf PropertyGrid.SelectedObject Is PropertyElement Then
            If TypeOf PropertyGrid.SelectedObject.OriginalObject Is SymbolPropertySchematicItems Then
                Dim tsy As String = PropertyGrid.SelectedObject.OriginalObject._Shape._insert.Block.Name
                Dim sy As Object = (PropertyGrid.SelectedObject.OriginalObject)._Shape
                _schematics_control._ptr_root.RemoveDevice(_schematics_control._ptr_root._grip_selection_, _schematics_control._ptr_root._SelectionForActions)
                _schematics_control.InsertSymbol(sy._insert.Block.Name, sy)
                Exit Sub
            End If
        End If

        ' The command is ignored when the schematic tab exists, the tree is not focused, another
        ' tab is showing and the request did not come from the forms menu. This keeps a cut aimed
        ' at another page from deleting tree nodes.
        If Not TreeView1.UnderMacroAction AndAlso ((TabControl2.TabPages.Contains(TabPageSchematic) AndAlso Not _TreeView1.Focused) And Not TabControl2.SelectedTab Is TabPageSchematic And Not MenuFromUKForms()) Then Exit Sub
        ' Schematic multi-selections use MultiCut; tree multi-selections are copied with the cut
        ' flag set and then deleted. Both paths skip the single-node logic below.
        If Not TreeView1.UnderMacroAction AndAlso _schematics_control.HasMultiSelections Then MultiCut() : Exit Sub
        If Not TreeView1.UnderMacroAction AndAlso TreeView1.HasMultiSelections Then MultiCopyInternal(TreeView1.SelectedNodeList, True) : MultiDeleteInternal(TreeView1.SelectedNodeList, True) : Exit Sub
            If (TreeView1.selectedNode Is Nothing) Then Exit Sub
            ' Runs before the node-kind checks, so the selection they read is the one set by this
            ' call.
            _select_main_coupled_section()

            ' Spare placeholders hold no circuit and cannot be cut.
            If (TreeView1.selectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare) Then Exit Sub
            If TreeView1.selectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                Dim ss As supply = TreeView1.selectedNode
                ' A supply whose first child is a spare attached to a board with at most one
                ' supply is the board's only feed, so removal is refused.
                If ss.Nodes.Count > 0 AndAlso ss.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Spare Then
                    Dim sp As spare = ss.Nodes(0)
                    If Not sp.Switchboard Is Nothing AndAlso CType(sp.Switchboard, SwitchBoardOM).Supplies.Count <= 1 Then
                        MessageBox.Show("Is not allowed to remove this supply. You can hide the source from schematic functions.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Exit Sub 'handle first supply
                    End If
                End If

            End If

        Dim e1 As Guid = Guid.Empty
        Dim un As Integer
        Dim undoBegun As Boolean = False
        Try

            If DrawingModeEnabled Then
                DrawingModeEnabled = False
            End If

            ' The parent is read before any removal so the branches below can select it once the
            ' node is gone.
            Dim parent As ElectricalOMCommon.Tree.TreeNode = TreeView1.selectedNode.Parent
                Dim c As element
                Dim tp As Integer
                If TreeView1.selectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element Then
                c = New element
                c = copy_element(TreeView1.selectedNode, True, True, Nothing, False)
                ' tp keeps the phase-to-phase value only for type 1 elements and is 0 otherwise.
                ' Near the end it decides whether the parent board's conductors are regrown, e.g.
                ' a type 3 element gives tp = 0 and no regrow.
                tp = If(c.type = 1, c.PhPh, 0)
                ' Slot 0 of the paste buffer is overwritten, so a cut replaces whatever was copied
                ' before.
                Functions._MainForm.paste(0) = c


                ElseIf TreeView1.selectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim db_new As New db
                ' Mark whole coupled section for copy from the selected board
                _copying_coupled_arrangement = True
                _cutting_coupled_arrangement = True
                _coupled_copy_visited = New HashSet(Of Object)
                Try
                    db_new = copy_db(TreeView1.selectedNode, True, True, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
                Finally
                    _copying_coupled_arrangement = False
                    _coupled_copy_visited = Nothing
                End Try
                    Functions._MainForm.paste(0) = db_new
                    tp = If(db_new.type = 1, db_new.PhPh, 0)
                ElseIf TreeView1.selectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then
                    Dim ss As New supply
                    ss = TreeView1.selectedNode
                    ' Mark whole coupled section for copy
                    Dim _copyCircuitsForCut As Boolean = True
                    ' On a switchboard (not busbar trunking) fed by more than one supply, the
                    ' supply is copied without its circuits. Those circuits stay on the board with
                    ' the remaining supplies.
                    If Not ss.MainDb() Is Nothing AndAlso ss.MainDb().isSwitchboard AndAlso Not ss.MainDb().BusBarTrunkingSystem Then
                        Dim sw2 As SwitchBoardOM = ss.MainDb().Tag
                        Dim swIndex As Integer = sw2.Switchboards.IndexOf(sw2)
                        If sw2.Supplies._ModulesCount > 1 Then
                            _copyCircuitsForCut = False
                        End If
                    End If
                    _copying_coupled_arrangement = True
                    _cutting_coupled_arrangement = True
                    _coupled_copy_visited = New HashSet(Of Object)
                    Try
                        ' Same coupled-copy flag protocol as the board branch: the Finally resets
                        ' only the copying flag and the visited set.
                        ss = copy_supply(ss, _copyCircuitsForCut, True, Nothing, True)
                    Finally
                        _copying_coupled_arrangement = False
                        _coupled_copy_visited = Nothing
                    End Try
                    Functions._MainForm.paste(0) = ss
                Else
                    ' Any other node kind (for example a spare under a supply) ends the command
                    ' here. At this point nothing has been removed, redraw is still on and no undo
                    ' step is open.
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor
                ' Zoom-to-node is turned off so the removals below do not keep moving the view.
                ' The final path sets it back from the follow-selection button.
                TreeView1.ZoomToNodeAllow = False

            ' DisableRedraw returns a Guid token that each exit path passes back to EnableRedraw.
            ' The catch block uses it only when it is no longer Guid.Empty.
            e1 = __schematics_control._ptr_root.DisableRedraw
            ' An undo step is opened only outside macro actions, and undoBegun lets the catch
            ' block close only a step that was really opened.
            If Not TreeView1.UnderMacroAction Then un = BeginUndo("Cut", True, False) : undoBegun = True
            Dim selectedNodeAfterCutRef As ElectricalOMCommon.Tree.TreeNode = TreeView1.selectedNode
            ' The flag is cleared before the removal so later code does not see a stale cut state.
            ' SkipTreeSelect is saved and restored, not forced to False, so an outer caller's
            ' setting survives.
            If _cutting_coupled_arrangement Then
                _cutting_coupled_arrangement = False
                ' Suppress TreeView selection changes during the removal
                Dim _prevSkipTreeSel As Boolean = SkipTreeSelect
                SkipTreeSelect = True
                Try
                    _remove_cut_coupled_sections(Functions._MainForm.paste(0))
                Finally
                    SkipTreeSelect = _prevSkipTreeSel
                End Try
                ' Restore selection to the cut node
                If Not selectedNodeAfterCutRef Is Nothing AndAlso Not selectedNodeAfterCutRef.TreeView Is Nothing AndAlso Not TreeView1.selectedNode Is selectedNodeAfterCutRef Then
                    TreeView1.selectedNode = selectedNodeAfterCutRef
                End If
            End If
            ' With no node to work on, the undo step and redraw are closed and nothing else is
            ' removed.
            If selectedNodeAfterCutRef Is Nothing Then
                EndUndo(un)
                __schematics_control._ptr_root.EnableRedraw(e1, True)
                Me.Cursor = Cursors.Default
                Exit Sub
            End If

                ' Supply branch: calculation state tied to the supply is cleared first, then the
                ' tree node is removed or handed over to another supply on the same switchboard.
                If selectedNodeAfterCutRef.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply Then

                If selectedNodeAfterCutRef Is Me._LocalActiveSupplyForCalcs Then
                    'caso local
                    Me._LocalActiveSupplyForCalcs = Nothing
                    Me.SuppliesToRecalculate = New List(Of supply)
                End If
                If selectedNodeAfterCutRef Is Me.ActiveSupply Then

                    Me.ActiveSupply = Nothing
                    ' extendedTag holds the active supply's name. It is cleared here and set again
                    ' for whichever supply becomes active.
                    TreeView1.extendedTag = ""
                    Dim remove As Boolean = True
                    Dim sv As supply = selectedNodeAfterCutRef
                    If Not sv.MainDb() Is Nothing AndAlso sv.MainDb().isSwitchboard AndAlso Not sv.MainDb().BusBarTrunkingSystem() Then
                        Dim bn As SwitchBoardOM = sv.MainDb().Tag
                        Dim currentIndex As Integer = bn.Switchboards.IndexOf(bn)
                        ' If the board has several supplies, _take_other_supply_before_removal
                        ' decides what happens. True means another supply takes over, and only
                        ' this supply's slot at currentIndex is removed from the active
                        ' switchboard. False with r_current set cancels the cut and restores this
                        ' supply as active.
                        If bn.Supplies._ModulesCount > 1 Then
                            Dim r_current As Boolean = False

                            If _schematics_control._ptr_root._take_other_supply_before_removal(bn, currentIndex, r_current, Nothing, True) Then

                                Dim sw_ As SwitchBoardOM = bn.ActiveSwitchboard
                                _schematics_control._ptr_root.RemoveSupplyFromSwitchboad(sw_, currentIndex, False, True)
                                TreeView1.selectedNode = Me.ActiveSupply
                                remove = False
                                ' The supply node is removed only if it is still in a tree, and
                                ' the board's layout is rerun to close the gap.
                                If Not selectedNodeAfterCutRef.TreeView Is Nothing Then selectedNodeAfterCutRef.Remove() : DirectCast(sw_, LayoutOM)._RunLayout(True)
                            ElseIf r_current Then
                                Me.ActiveSupply = sv
                                TreeView1.extendedTag = sv.Name
                                EndUndo(un)
                                __schematics_control._ptr_root.EnableRedraw(e1, True)
                                Me.Cursor = Cursors.Default
                                Exit Sub

                            End If
                        End If
                    End If
                    ' Ordinary removal: the first remaining root supply becomes active and the
                    ' status bar shows it. With no supplies left the status bar reads Ready and is
                    ' disabled.
                    If remove Then
                        TreeView1.selectedNode.Remove()
                        If TreeView1.Nodes.Count > 0 Then
                            Me.ActiveSupply = CType(TreeView1.Nodes(0), supply)
                            TreeView1.extendedTag = Me.ActiveSupply.Name
                            ToolStripStatusLabel1.Text = Me.ActiveSupplyTxt & Me.ActiveSupply.Text
                            ToolStripStatusLabel1.Enabled = True
                        Else
                            ToolStripStatusLabel1.Text = "Ready"
                            ToolStripStatusLabel1.Enabled = False
                        End If

                        PropertyGrid.SelectedObject = Nothing
                        Me._find_supply_for_activation(selectedNodeAfterCutRef)
                    End If
                Else
                    TreeView1.selectedNode.Remove()
                    End If

                ' An empty tree refreshes the panel, and the layers combo gets back a valid
                ' selection if it lost it.
                If TreeView1.Nodes.Count = 0 Then Me.refresh_panel()
                    If LayersComboBox.SelectedIndex < 0 AndAlso LayersComboBox.Items.Count > 0 Then LayersComboBox.SelectedIndex = 0
                    EndUndo(un)
                    __schematics_control._ptr_root.EnableRedraw(e1, True)
                Me.Cursor = Cursors.Default


                updatecalcs(False)

                Me.is_save()
                Me.refreshActiveSupplyStatus(False)
                Exit Sub
            End If

            Dim klist As New List(Of CircuitOM)
            Dim canhandled As Boolean = True
            If selectedNodeAfterCutRef.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB Then
                ' DeleteKeepSwitcboardsWithMultiSupplies fills klist with boards whose layouts are
                ' rerun after the removal. A board with no parent is a root and cannot be cut this
                ' way; the warning differs only by whether the board is coupled.
                Me.DeleteKeepSwitcboardsWithMultiSupplies(selectedNodeAfterCutRef, klist, Nothing)
                If selectedNodeAfterCutRef.Parent Is Nothing Then
                    canhandled = False
                    Dim sNext_ As SwitchBoardOM = TryCast(selectedNodeAfterCutRef.Tag, SwitchBoardOM)
                    If Not sNext_ Is Nothing AndAlso sNext_.IsCoupled Then
                        MessageBox.Show("Action cannot be completed. Please make sure all coupling switches are open.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Action cannot be completed.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If


                End If
            End If
            ' A board fed directly by a supply: if its layout is orphaned, or it is a plain
            ' switchboard whose side B is hidden, the whole supply node goes with it and parent is
            ' cleared so nothing is reselected. Otherwise only the board node is removed.
            If selectedNodeAfterCutRef.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso Not selectedNodeAfterCutRef.Parent Is Nothing AndAlso selectedNodeAfterCutRef.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.supply Then


                    SkipTreeSelect = True
                    If Not selectedNodeAfterCutRef.Tag Is Nothing AndAlso CType(selectedNodeAfterCutRef.Tag, LayoutOM).Orphaned Then

                        selectedNodeAfterCutRef.Parent.Remove()
                        parent = Nothing
                    Else
                        If Not selectedNodeAfterCutRef.Tag Is Nothing AndAlso CType(selectedNodeAfterCutRef, db).isSwitchboard AndAlso Not CType(selectedNodeAfterCutRef, db).BusBarTrunkingSystem AndAlso Not CType(selectedNodeAfterCutRef, db).BusBarTrunkingSection AndAlso CType(selectedNodeAfterCutRef, ElectricalOMCommon.Tree.TreeNode).Tag.Internal._side_b_visible = vdFigure.VisibilityEnum.Invisible Then
                        selectedNodeAfterCutRef.Parent.Remove()
                        parent = Nothing
                    Else
                        selectedNodeAfterCutRef.Remove()

                    End If

                    End If

                    SkipTreeSelect = False
                    TreeView1.selectedNode = parent

                ' Layouts collected in klist are rerun only after the tree change, so they reflect
                ' the board's new contents.
                For Each item In klist
                    DirectCast(item, LayoutOM)._RunLayout(True)
                Next
                If Not TreeView1.UnderMacroAction Then
                    If Not TreeView1.selectedNode Is Nothing AndAlso Not TreeView1.selectedNode.IsVisible Then
                        TreeView1.selectedNode.EnsureVisible()
                    End If
                    EndUndo(un)
                End If
                __schematics_control._ptr_root.EnableRedraw(e1, True)
                    Me.Cursor = Cursors.Default

                    updatecalcs(False)
                    Me.is_save()

                    Exit Sub
                End If
                ' A board nested inside a switchboard. If it is coupled and its active supply is a
                ' switchboard, the supply circuit whose power source is hidden is remembered. That
                ' supply node is removed as well once it no longer has a main board.
                If selectedNodeAfterCutRef.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso Not selectedNodeAfterCutRef.Parent Is Nothing AndAlso selectedNodeAfterCutRef.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(selectedNodeAfterCutRef.Parent, db).isSwitchboard Then


                    SkipTreeSelect = True

                    Dim coupledSupply As supply = Nothing
                    If TypeOf selectedNodeAfterCutRef.Tag Is SwitchBoardOM Then
                        Dim coupledBoard As SwitchBoardOM = selectedNodeAfterCutRef.Tag
                        If coupledBoard.IsCoupled AndAlso TypeOf coupledBoard.ActiveSupply Is SwitchBoardOM Then
                            For Each supplyCircuit As CircuitOM In coupledBoard.Supplies
                                If TypeOf supplyCircuit.Internal Is PelmeRa.VDFTypes.PowerSource AndAlso CType(supplyCircuit.Internal, PelmeRa.VDFTypes.PowerSource).visibility = vdFigure.VisibilityEnum.Invisible Then
                                    coupledSupply = supplyCircuit.TreeNode
                                    Exit For
                                End If
                            Next
                        End If
                    End If

                    Dim sistema_dispositivo As db

                    ' The layout algorithm's removal flag is raised only around the node removals
                    ' and lowered before the layouts are rerun.
                    PelmeRa.Layouts.Algo._removing_circuits = True
                    sistema_dispositivo = selectedNodeAfterCutRef.Parent
                    selectedNodeAfterCutRef.Remove()
                    If Not coupledSupply Is Nothing AndAlso coupledSupply.MainDb() Is Nothing Then coupledSupply.Remove()
                    PelmeRa.Layouts.Algo._removing_circuits = False
                    For Each item In klist
                        DirectCast(item, LayoutOM)._RunLayout(True)
                    Next
                    SkipTreeSelect = False
                TreeView1.selectedNode = parent
                If Not TreeView1.selectedNode Is Nothing AndAlso Not TreeView1.selectedNode.IsVisible Then
                    TreeView1.selectedNode.EnsureVisible()
                End If


                ' Type 3 boards need their ways renumbered after a child leaves; other board types
                ' are left as they are.
                If sistema_dispositivo.type = 3 Then sistema_dispositivo._FixDBWays(False)
                    If Not TreeView1.UnderMacroAction Then EndUndo(un)
                    __schematics_control._ptr_root.EnableRedraw(e1, True)
                    Me.Cursor = Cursors.Default

                    updatecalcs(False)
                    Me.is_save()


                    Exit Sub
                End If

                ' Elements directly on a switchboard are removed outright, with no spare left in
                ' their place.
                If selectedNodeAfterCutRef.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Element AndAlso CType(selectedNodeAfterCutRef.Parent, db).isSwitchboard Then

                    Me.SkipTreeSelect = True
                    PelmeRa.Layouts.Algo._removing_circuits = True
                    Dim sistema_dispositivo As db = selectedNodeAfterCutRef.Parent
                    selectedNodeAfterCutRef.Remove()
                PelmeRa.Layouts.Algo._removing_circuits = False

                If sistema_dispositivo.type = 3 Then sistema_dispositivo._FixDBWays(False)
                    Me.SkipTreeSelect = False
                TreeView1.selectedNode = parent
                If Not TreeView1.selectedNode Is Nothing AndAlso Not TreeView1.selectedNode.IsVisible Then
                    TreeView1.selectedNode.EnsureVisible()
                End If


                If Not TreeView1.UnderMacroAction Then EndUndo(un)
                    __schematics_control._ptr_root.EnableRedraw(e1, True)
                    Me.Cursor = Cursors.Default

                    updatecalcs(False)
                    Me.is_save()
                    Exit Sub
                End If
                ' An element on an ordinary board is replaced by spares at the same index so the
                ' board keeps its slot count. For example, cutting a type 3 element at index 4
                ' inserts three type 1 spares at indices 4, 5 and 6.
                If canhandled Then

                Dim sistema_dispositivo As db = selectedNodeAfterCutRef.Parent
                ' A node with no parent board cannot be replaced by spares, so the command just
                ' closes undo and redraw.
                If sistema_dispositivo Is Nothing Then
                    If Not TreeView1.UnderMacroAction Then EndUndo(un)
                    __schematics_control._ptr_root.EnableRedraw(e1, True)
                    Me.Cursor = Cursors.Default

                    Exit Sub
                End If
                ' The single spare takes the board's DC, CTE and colour, so it matches its
                ' neighbours.
                If CType(selectedNodeAfterCutRef, element).type = 1 Then
                    Dim spare_node As New spare
                    spare_node.DC = sistema_dispositivo.DC
                    spare_node.CTE = sistema_dispositivo.CTE
                    spare_node._Description = Me.SpareTxt
                    spare_node.__color = sistema_dispositivo.__color
                    spare_node.type = 1
                    Dim id As Integer = selectedNodeAfterCutRef.Index
                    Me.SkipTreeSelect = True
                    selectedNodeAfterCutRef.Remove()
                    sistema_dispositivo.Nodes.Insert(id, spare_node)
                    Me.SkipTreeSelect = False
                    TreeView1.selectedNode = spare_node

                ElseIf CType(selectedNodeAfterCutRef, element).type = 3 Then


                ' Each of the three spares is type 1 and gets a fixed colour, so they can be told
                ' apart on the board.
                Dim Spare_node1 As New spare
                Dim spare_node2 As New spare
                Dim spare_node3 As New spare

                Spare_node1._Description = Me.SpareTxt
                Spare_node1.type = 1
                Spare_node1.__color = System.Drawing.Color.Sienna
                spare_node2._Description = Me.SpareTxt
                spare_node2.type = 1
                spare_node2.__color = System.Drawing.Color.Black
                spare_node3._Description = Me.SpareTxt
                spare_node3.type = 1
                spare_node3.__color = System.Drawing.Color.Gray
                'as a spare
                Dim id_ As Integer = selectedNodeAfterCutRef.Index
                Me.SkipTreeSelect = True
                selectedNodeAfterCutRef.Remove()
                sistema_dispositivo.Nodes.Insert(id_, Spare_node1)
                sistema_dispositivo.Nodes.Insert(id_ + 1, spare_node2)
                sistema_dispositivo.Nodes.Insert(id_ + 2, spare_node3)

                Me.SkipTreeSelect = False
                TreeView1.selectedNode = Spare_node1

                End If
                ' After the ways are renumbered, non-switchboard boards regrow their drawing only
                ' when tp is non-zero. Conductor draw events are suppressed during the regrow.
                If sistema_dispositivo.type = 3 Then
                    sistema_dispositivo._FixDBWays(False)
                    If Not sistema_dispositivo.isSwitchboard AndAlso tp <> 0 Then
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True
                        CType(sistema_dispositivo.ExtendedTag, Object).Regrow()
                        ElectricalOMCommon.Functions.SkipRaiseDrawConductor = False
                    End If
                End If

            End If



            ' Shared tail for element cuts on ordinary boards (and a DB that was refused): close
            ' undo, restore follow-selection zoom, show the selection, redraw, recalculate and
            ' mark the document as changed.
            EndUndo(un)

            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            If Not TreeView1.UnderMacroAction AndAlso Not TreeView1.selectedNode Is Nothing AndAlso Not TreeView1.selectedNode.IsVisible Then
                TreeView1.selectedNode.EnsureVisible()
            End If
            __schematics_control._ptr_root.EnableRedraw(e1, True)
            updatecalcs(False)
            Me.is_save()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' The catch clears the cutting flag, closes undo only if it was opened and re-enables
            ' redraw only if it was disabled, then shows the error text.
            _cutting_coupled_arrangement = False
            If undoBegun Then EndUndo(un)
            If e1 <> Guid.Empty Then __schematics_control._ptr_root.EnableRedraw(e1, True)
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End Try
        ' Only the final path and the catch reach FixPages; every earlier Exit Sub skips it.
        Me.FixPages()
End Sub



        End Class
