' Implements the main form's Copy command, the check for whether the copied item may be pasted
' onto the selected tree node, and a bulk replace of multi-selected circuits. The copy handler
' uses UI state to choose a target: the drawing tools, the symbol shown in the property grid, the
' multi-selection copy helpers, or a single tree node. A single-node copy is stored in the shared
' slot Functions._MainForm.paste(0). _paste_allowed reads that same slot and compares phases and
' the parent board to decide whether the selected node can accept it. multipasteEmpty replaces
' every multi-selected node with a new copy of one element as a single undo step, with layout,
' redraw and tree updates suspended.
Imports System.Data.SqlClient
Imports System.Deployment.Application
Imports System.Drawing
Imports System.Windows
Imports System.Linq
Imports System.Net.Mail
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports Microsoft.Win32
Imports ElectricalOM.Structures
Imports IDTFunctions
Imports DevExpress.XtraBars
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports DevExpress.XtraEditors
Imports MathNet.Numerics.LinearAlgebra.Double
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Common

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo
    Implements ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "Drawing Commands"

    ''' <summary>
    ''' The branches are tested in order and the first match wins. Drawing mode takes priority over
    ''' a property-grid symbol, which takes priority over tree copying. Every branch except the
    ''' drawing-mode one is skipped while the tree is running a macro action.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click, ToolStripMenuItemCopyMenu.Click, _TreeView1.CopyToolStripMenuItem
        If _schematics_control Is Nothing OrElse _schematics_control._ptr_root Is Nothing Then Exit Sub
        Dim root = __schematics_control._ptr_root
        If root IsNot Nothing Then root._UnderOrthogonalMove = False
        If Not TreeView1.UnderMacroAction AndAlso DrawingModeEnabled Then
            ' In drawing mode the copy is passed to the schematic drawing toolbar's clip-copy
            ' button, so none of the tree copy code runs.
            _schematics_control._DrawingCommands.ToolStripButtonClipCopy.PerformClick()
        ElseIf Not TreeView1.UnderMacroAction AndAlso TypeOf (PropertyGrid.SelectedObject) Is PropertyElement AndAlso TypeOf (PropertyGrid.SelectedObject.OriginalObject) Is SymbolPropertySchematicItems Then
            'individual item copy
            Dim shape = PropertyGrid.SelectedObject.OriginalObject._Shape
            ' When the property grid shows a single schematic symbol, the copy is made by
            ' inserting a new symbol with the same block name, based on that shape.
            _schematics_control.InsertSymbol(shape._insert.Block.Name, shape)
        ElseIf Not TreeView1.UnderMacroAction AndAlso (TabControl2.TabPages.Contains(TabPageSchematic) AndAlso Not _TreeView1.Focused And TabControl2.SelectedTab IsNot TabPageSchematic And Not MenuFromUKForms()) Then
            ' Nothing is copied when the schematic tab exists, the tree is not focused, another
            ' tab is on top, and MenuFromUKForms is false.
            Exit Sub

        Else
            If Not TreeView1.UnderMacroAction Then
                ' A schematic multi-selection is checked before a tree multi-selection, and either
                ' one ends the handler before the single-node copy below.
                If _schematics_control.HasMultiSelections() Then
                    MultiCopy(False)
                    Exit Sub
                End If
                If TreeView1.HasMultiSelections() Then
                    MultiCopyInternal(TreeView1.SelectedNodeList(), True)
                    Exit Sub
                End If
            End If
            If TreeView1.SelectedNode IsNot Nothing Then
                _select_main_coupled_section()

                ' Group nodes are never copied. For those the paste slot keeps its previous
                ' content.
                If TreeView1.SelectedNode.TreeNodeType <> TreeNode.EnumTreeNodeType.db_group Then 'don't allow coping group

                    Try
                        If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db_element Then
                            Dim _new As New element
                            _new = copy_element(TreeView1.SelectedNode, False, True, Nothing, False)
                            ' paste(0) is the single clipboard slot, and _paste_allowed reads it
                            ' later to judge whether a paste is valid.
                            Functions._MainForm.paste(0) = _new
                        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                            Dim _new As New db
                            Dim parent = TreeView1.SelectedNode
                            Do While parent.Parent IsNot Nothing
                                parent = parent.Parent
                            Loop
                            ' Board and supply copies run with the coupled-arrangement flag set
                            ' and a new visited set. The Finally block clears both even if the
                            ' copy throws, so a failed copy cannot leave the flag on for later
                            ' copies.
                            _copying_coupled_arrangement = True
                            _coupled_copy_visited = New HashSet(Of Object)()
                            Try
                                _new = copy_db(CType(TreeView1.SelectedNode, db), True, False, False, True, Nothing, False, Nothing, Nothing, Nothing, 0)
                            Finally
                                _copying_coupled_arrangement = False
                                _coupled_copy_visited = Nothing
                            End Try
                            Functions._MainForm.paste(0) = _new
                        ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                            Dim _new As New supply
                            _copying_coupled_arrangement = True
                            _coupled_copy_visited = New HashSet(Of Object)()
                            Try
                                _new = copy_supply(TreeView1.SelectedNode, True, True, Nothing, False)
                            Finally
                                _copying_coupled_arrangement = False
                                _coupled_copy_visited = Nothing
                            End Try
                            Functions._MainForm.paste(0) = _new
                        End If
                    Catch ex As Exception
                        ' Any exception in the single-node copy is reported only as a generic
                        ' message. The paste slot is not updated in that case.
                        MessageBox.Show("Error Copying", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(262144, MessageBoxOptions))
                    End Try
                End If

            End If
        End If
    End Sub
    ''' <summary>
    ''' Only L1, L2 and L3 count as single phase. Every other phase value returns False.
    ''' </summary>
    Protected Function _single_ph(_ph As ElectricalOMCommon.Elements.Phase)
        Return _ph = ElectricalOMCommon.Elements.Phase.L1 OrElse _ph = ElectricalOMCommon.Elements.Phase.L2 OrElse _ph = ElectricalOMCommon.Elements.Phase.L3
    End Function
    ''' <summary>
    ''' A paste is refused when the slot is empty or no node is selected, and always allowed during
    ''' a macro action or onto an inverter board. After that the decision compares the phase of the
    ''' target's CircuitOM tag with the phase of the copied item.
    ''' </summary>
    Protected Function _paste_allowed()
        If TreeView1.UnderMacroAction Then Return True
        Dim Obj = Functions._MainForm.paste(0)
        If Obj Is Nothing Then Return False
        Dim Obj_tag = Obj.Tag
        Dim node = TreeView1.SelectedNode
        If node Is Nothing Then Return False


        If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(node, db).IsInverter Then 'Condition for inverters
            Return True
        End If
        Dim circ_omd As PelmeRa.Primitives.CircuitOM = node.Tag
        ' This case covers a multi-phase item pasted onto a single-phase circuit. For example, a
        ' three-phase circuit dropped on an L2 circuit under a board that is not SinglePhase gives
        ' Phase = L1, which is False, so the paste is refused. The same drop on an L1 circuit is
        ' accepted.
        If circ_omd IsNot Nothing AndAlso _single_ph(circ_omd.Phase) AndAlso Not _single_ph(Obj_tag.Phase) Then
            Return (TypeOf (node.Parent) Is Tree.TreeNode AndAlso CType(node.Parent, Tree.TreeNode).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) AndAlso
                If(CType(CType(CType(node.Parent, Tree.TreeNode), db), ElectricalOMCommon.element).type = ElectricalOMCommon.element.EnumType.SinglePhase,
                    (node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) AndAlso CType(node, db).IsInverter AndAlso TypeOf (Obj_tag.Treenode) Is element AndAlso Not CType(Obj_tag.Treenode, element).DC,
                    circ_omd.Phase = ElectricalOMCommon.Elements.Phase.L1
                    )
        ElseIf circ_omd IsNot Nothing AndAlso Not _single_ph(circ_omd.Phase) AndAlso _single_ph(Obj_tag.Phase) Then

            ' A single-phase item may go onto a multi-phase target only if the target is a board
            ' or sits directly under one.
            Return (TypeOf (node.Parent) Is Tree.TreeNode AndAlso CType(node.Parent, Tree.TreeNode).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db) OrElse
                (CType(node, Tree.TreeNode).TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db)

        Else
            ' This is reached when both sides are single phase, both are multi phase, or the
            ' node's tag holds no CircuitOM.
            Return True

        End If
    End Function

#End Region
    ''' <summary>
    ''' Replaces each multi-selected node with a fresh copy of the given element, inserted into the
    ''' parent board of the primary selected node.
    ''' </summary>
    Public Sub multipasteEmpty(ByVal element As element)
        UnderMultiPaste = True

        Cursor = Cursors.WaitCursor
        Dim node = _TreeView1.SelectedNode
        Dim index As Integer = node.Index
        Dim _parent As db = node.Parent
        ' The tokens returned here must be passed back to EnableLayout and EnableRedraw, on both
        ' the error path and the normal path.
        Dim locked As Guid = _schematics_control._ptr_root.DisableLayout
        Dim locked_r As Guid = _schematics_control._ptr_root.DisableRedraw

        SkipTreeSelect = True
        TreeView1.BeginUpdate()
        Dim undo As Integer = BeginUndo("Multi copy final circuit", True, False)
        Dim last_ As TreeNode = Nothing
        Try
        For Each _node1 In TreeView1.SelectedNodeList
            TreeView1.RaiseStartPastingTree()

            Dim _new As element = copy_element(element, False, True, Nothing, False)
            last_ = _new
            ' Every copy takes its colour from the primary selected node, not from the node it
            ' replaces.
            _new._color = CType(node, element).Color
            ' The index is read before Remove. Inserting at that same position keeps the sibling
            ' order unchanged.
            Dim _index As Integer = _node1.Index
            _node1.Remove()
            _parent.Nodes.Insert(_index, _new)
            TreeView1.RaiseStopPastingTree()

        Next
        Catch
            ' On failure the undo group, layout, redraw, tree update, flags and cursor are all
            ' restored before the exception is rethrown. This keeps the form usable.
            EndUndo(undo)
            _schematics_control._ptr_root.EnableLayout(locked)
            _schematics_control._ptr_root.EnableRedraw(locked_r, True)
            SkipTreeSelect = False
            TreeView1.EndUpdate()
            UnderMultiPaste = False
            Cursor = Cursors.Default
            Throw
        End Try
        TreeView1.ClearMultiSelectrs()


        ' The board's ways are fixed once, after all replacements, rather than once per inserted
        ' copy.
        _parent._FixDBWays(False)

        EndUndo(undo)

        _schematics_control._ptr_root.EnableLayout(locked)
        _schematics_control._ptr_root.EnableRedraw(locked_r, True)

        ' Small three-phase layouts that are not switchboards and whose kind is not "0" are
        ' regrown. Every other board runs a full layout.
        If _parent.isSwitchboard = False AndAlso _parent.kind <> "0" AndAlso CType(_parent.ExtendedTag, LayoutOM).Small3ph Then
            CType(_parent.ExtendedTag, ExposedLayoutOM).Regrow()
        Else
            CType(_parent.ExtendedTag, LayoutOM)._RunLayout(True)
        End If
        SkipTreeSelect = False
        TreeView1.EndUpdate()
        ' The deserialization flag is set only while updatecalcs runs.
        GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
        updatecalcs(False)
        GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
        ' The last inserted copy becomes the selection, so follow-selection zooms to it.
        If last_ IsNot Nothing Then
            TreeView1.SelectedNode = last_
        End If


        is_save()


        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
        If TreeView1.SelectedNode IsNot Nothing AndAlso ToolStripButtonFollowSelection.Checked Then
            TreeView1.ZoomToNode(TreeView1.SelectedNode, False)


        End If
        UnderMultiPaste = False

        Cursor = Cursors.Default
    End Sub


End Class
