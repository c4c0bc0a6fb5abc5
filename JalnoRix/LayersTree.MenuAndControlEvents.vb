' Handles the menus, toolbar buttons, check boxes, text boxes and tree events of the layer tree
' control, and writes each edit into the XProperties of a vdLayer. Most edits go to the layer of
' the selected node, while the auto-freeze and auto-lock flags go to ActiveDoc.Layers(0). Most
' value handlers return at once while UnderTreeSelect is True, so filling controls from a layer
' does not write the values back. Each edit sits between Functions.UnderSaveUndoAction calls with
' True and then False under one label, so it forms a single undo step. Copying a page stores the
' source layer and its node dictionary, and pasting rebuilds that subtree through the recursive
' copy_page. Moving a page reorders its tree node, pushes the new tree order into the document's
' layer collection through sortlayers, and rebuilds the tree.
Imports System.ComponentModel
Imports ElectricalOMCommon
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.ImportExport.BackGroundFiles
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdSelections
Imports MiviTro.Serialize
Imports Table = ElectricalOMCommon.Table

Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Returns the insert of the layer's frame block, or Nothing when none exists. A handle stored
    ''' in "FrameHandle" is tried first, then the model entities are scanned.
    ''' </summary>
    Public Function FindFrameInsert(ByVal l As vdLayer) As vdInsert
        Dim b As vdBlock = Me.getFrameBlock(l)
        ' The stored handle is accepted only if its insert still references this layer's frame
        ' block and is not deleted, so a stale or reused handle falls through to the scan.
        If l.XProperties("FrameHandle") IsNot Nothing Then
            Dim ins As vdInsert = ActiveDoc.FindFromHandle(l.XProperties("FrameHandle"), GetType(vdInsert))
            If ins IsNot Nothing AndAlso ins.Block Is b AndAlso ins.Deleted = False Then
                Return ins
            End If
        End If
        ' In the fallback, the first non-deleted insert of the block in entity order wins when
        ' several inserts use it.
        For Each e As vdFigure In ActiveDoc.Model.Entities
            If (Not e.Deleted) AndAlso TypeOf e Is vdInsert Then
                Dim ins As vdInsert = e
                If ins.Block Is b Then
                    Return ins
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' When FORCE is False, InsertFrame runs only if a frame insert already exists, so the frame is
    ''' refreshed in place. When FORCE is True, it also runs with Nothing.
    ''' </summary>
    Private Sub InsertReplaceFrame(ByVal FORCE As Boolean)
        If Me.SelectedLayer Is Nothing Then Return
        If UnderTreeSelect Then Return
        Dim ins As vdInsert = FindFrameInsert(SelectedLayer)
        If FORCE OrElse ins IsNot Nothing Then
            Me.InsertFrame(ins)
        End If

    End Sub

    ''' <summary>
    ''' One handler serves both spin boxes, and the sender decides which key is written. The decimal
    ''' value is rounded to an Integer, so 2.6 is stored as 3.
    ''' </summary>
    Private Sub NumericUpDownScaleInPaper_ValueChanged(sender As Object, e As System.EventArgs) Handles NumericUpDownScaleInReal.ValueChanged, NumericUpDownScaleInPaper.ValueChanged
        If UnderTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        ' The True call opens the undo bracket and the matching False call with the same label
        ' closes it, so the XProperty change is undone as one step.
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree ScaleFrame")
        Dim l As vdLayer = TreeView1.SelectedNode.Tag
        If sender Is NumericUpDownScaleInPaper Then
            l.XProperties("ScalePaper") = CType(NumericUpDownScaleInPaper.Value, Integer)
        End If
        If sender Is NumericUpDownScaleInReal Then
            l.XProperties("ScaleReal") = CType(NumericUpDownScaleInReal.Value, Integer)
        End If
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree ScaleFrame")

    End Sub

    ''' <summary>
    ''' The vdColor from XrefColor goes to frmColor. It is written back to the same key only when
    ''' the dialog returns OK.
    ''' </summary>
    Private Sub ButtonXRefColor_Click(sender As Object, e As System.EventArgs)
        If UnderTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        Dim l As vdLayer = TreeView1.SelectedNode.Tag
        Dim c As vdColor = l.XProperties("XrefColor")
        c.SetUnRegisterDocument(Plan.ActiveDoc)
        Dim frmc As New frmColor(c)
        Dim dlgres As DialogResult = System.Windows.Forms.DialogResult.Cancel
        ' Any exception from the dialog is swallowed, and dlgres stays Cancel, so the method
        ' returns without writing anything.
        Try
            dlgres = frmc.ShowDialog()
        Catch ex As Exception

        End Try

        If dlgres <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If
        c.SetUnRegisterDocument(Plan.ActiveDoc)
        ButtonPrintColor.BackColor = c.SystemColor
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree XrefColor")
        l.XProperties("XrefColor") = c
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree XrefColor")

    End Sub

    ''' <summary>
    ''' A right click selects the node under the pointer, so context-menu commands act on that node.
    ''' A right click on empty space keeps the current selection.
    ''' </summary>
    Private Sub TreeView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim tn As TreeNode = TreeView1.GetNodeAt(e.Location)
            If tn Is Nothing Then
            Else
                TreeView1.SelectedNode = tn
            End If
        End If
    End Sub

    Private Sub AddFloorPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFloorPageToolStripMenuItem.Click
        ' Menu items forward to toolbar buttons through PerformClick, so each command's logic
        ' lives in one handler.
        ToolStripButtonAddFloorLayer.PerformClick()
    End Sub

    Private Sub NewElectricalPageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewElectricalPageToolStripMenuItem.Click
        ' Adding an electrical page needs a selected node.
        If TreeView1.SelectedNode Is Nothing Then
            Return
        End If
        ToolStripButtonAddElectricalDesignLayer.PerformClick()
    End Sub

    Private Sub DeletePageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeletePageToolStripMenuItem.Click
        ' Without a selected node there is nothing to delete, so the toolbar button is not
        ' clicked.
        If TreeView1.SelectedNode Is Nothing Then
            Return
        End If
        ToolStripButtonDeleteLayer.PerformClick()
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshToolStripMenuItem.Click
        ToolStripButtonRefreshTree.PerformClick()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' UnderTreeSelect stays True while the check marks are set. Setting Checked fires the
        ' CheckedChanged handlers below, which copy the value into the check boxes, and those
        ' check-box handlers then return early instead of saving.
        Me.UnderTreeSelect = True
        ' With no selection, the page commands are disabled and both toggles are cleared.
        ' Otherwise the toggles mirror the check boxes of the selected page.
        If TreeView1.SelectedNode Is Nothing Then
            Me.NewElectricalPageToolStripMenuItem.Enabled = False
            Me.DeletePageToolStripMenuItem.Enabled = False
            Me.VisibleAlwaysToolStripMenuItem.Enabled = False
            Me.VisibleAlwaysToolStripMenuItem.Checked = False

            Me.SkipPrintToolStripMenuItem.Enabled = False
            Me.SkipPrintToolStripMenuItem.Checked = False
        Else
            Me.NewElectricalPageToolStripMenuItem.Enabled = True
            Me.DeletePageToolStripMenuItem.Enabled = True
            Me.VisibleAlwaysToolStripMenuItem.Enabled = True
            Me.VisibleAlwaysToolStripMenuItem.Checked = Me.CheckBoxVisibleAlways.Checked
            Me.SkipPrintToolStripMenuItem.Enabled = True
            Me.SkipPrintToolStripMenuItem.Checked = Me.CheckBoxDontPrint.Checked
        End If
        Me.UnderTreeSelect = False

    End Sub

    ''' <summary>
    ''' This handler runs on CheckedChanged, not Click. It only mirrors the menu state into the
    ''' check box, whose own handler stores the value.
    ''' </summary>
    Private Sub VisibleAlwaysToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisibleAlwaysToolStripMenuItem.CheckedChanged
        CheckBoxVisibleAlways.Checked = sender.Checked
    End Sub

    Private Sub CheckBoxVisibleInSameLevel_CheckedChanged_1(sender As Object, e As System.EventArgs) Handles CheckBoxVisibleInSameLevel.CheckedChanged
        ' After the flag is stored, EnableLayer re-evaluates the selected node and FixImages
        ' refreshes the node images to match the new visibility.
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.TreeView1.SelectedNode.Tag
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree Visible In Same Level")
        l.XProperties("VisibleInSameLevel") = CheckBoxVisibleInSameLevel.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree Visible In Same Level")
        If TreeView1.SelectedNode IsNot Nothing Then
            Me.EnableLayer(TreeView1.SelectedNode, False)
        End If
        Me.FixImages()

    End Sub

    Private Sub CheckBoxVisibleAlways_CheckedChanged_1(sender As Object, e As System.EventArgs) Handles CheckBoxVisibleAlways.CheckedChanged
        ' Same flow as the same-level option: store VisibleAlways, then re-evaluate the node and
        ' its images.
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.TreeView1.SelectedNode.Tag
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree Visible Always")
        l.XProperties("VisibleAlways") = CheckBoxVisibleAlways.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree Visible Always")
        If TreeView1.SelectedNode IsNot Nothing Then
            Me.EnableLayer(TreeView1.SelectedNode, False)
        End If
        Me.FixImages()
    End Sub

    Private Sub SkipPrintToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SkipPrintToolStripMenuItem.CheckedChanged
        ' Mirrors the menu check into CheckBoxDontPrint, whose handler does the saving.
        CheckBoxDontPrint.Checked = sender.checked
    End Sub

    Private Sub ToolStripButtonAutoFreeze_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAutoFreeze.CheckedChanged
        ' Auto-freeze is document-wide, so it is stored on the first layer in the collection
        ' rather than on the selected page.
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.ActiveDoc.Layers(0)
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree Auto Freeze Layers")
        l.XProperties("AutoFreeze") = ToolStripButtonAutoFreeze.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree Auto Freeze Layers")

    End Sub

    Private Sub ToolStripButtonAutoLock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonAutoLock.CheckedChanged
        ' Auto-lock is stored on the first layer, like auto-freeze.
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.ActiveDoc.Layers(0)
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree Auto Lock Layers")
        l.XProperties("AutoLock") = ToolStripButtonAutoLock.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree Auto Lock Layers")

    End Sub

    Private Sub TextBoxDocNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxDocNo.TextChanged
        ' TextChanged fires on each keystroke, so typing "12" writes DocNo twice, with one undo
        ' bracket each time.
        If UnderTreeSelect Then Return
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree DocNoFrame")
        Me.SelectedLayer.XProperties("DocNo") = TextBoxDocNo.Text
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree DocNoFrame")
    End Sub

    Private Sub TextBoxSheetNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxSheetNo.TextChanged
        ' Like DocNo, each keystroke stores SheetNo in its own undo bracket.
        If UnderTreeSelect Then Return
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree SheetoFrame")
        Me.SelectedLayer.XProperties("SheetNo") = TextBoxSheetNo.Text
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree SheetoFrame")
    End Sub

    ''' <summary>
    ''' Opens a LayersSelection dialog for choosing sub-layers of the selected layer. The dialog
    ''' shares this tree's image list and is filled from every root node.
    ''' </summary>
    Private Sub ToolStripButtonSubLayers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonSubLayers.Click
        If TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Select a layer first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        Dim slf As New LayersSelection
        slf.Plan = Me.Plan
        slf.ActiveDoc = Me.ActiveDoc
        slf.Masterlayer = TreeView1.SelectedNode.Tag
        slf.TreeView1.ImageList = Me.TreeView1.ImageList

        For Each n As TreeNode In TreeView1.Nodes
            slf.Fill(n, Nothing)
        Next
        slf.TreeView1.ExpandAll()

        ' On cancel the tree is left untouched. On OK the selected node is re-enabled and the
        ' images are refreshed to show the choice.
        If slf.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
            Return
        End If

        If TreeView1.SelectedNode IsNot Nothing Then
            Me.EnableLayer(TreeView1.SelectedNode, False)
        End If
        Me.FixImages()
    End Sub

    Private Sub NavBarControlDesign_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NavBarControlPages.MouseDown
        ' A left click anywhere on a group caption, except its expand button, toggles the group.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Dim ni As DevExpress.XtraNavBar.NavBarHitInfo = TryCast(sender, DevExpress.XtraNavBar.NavBarControl).CalcHitInfo(New System.Drawing.Point(e.X, e.Y))
            If ni.InGroupCaption AndAlso Not ni.InGroupButton Then
                ni.Group.Expanded = Not ni.Group.Expanded
            End If
        End If

    End Sub

    Private Sub CheckBoxHideProjectInfoBlock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHideProjectInfoBlock.CheckedChanged
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.TreeView1.SelectedNode.Tag
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree hide project info block")
        l.XProperties("HideInfoBlock") = CheckBoxHideProjectInfoBlock.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree hide project info block")
    End Sub

    Private Sub TextBoxName_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxName.Leave
        ' The name is committed when the text box loses focus, not on every keystroke.
        SetLayerTextName()
    End Sub

    ''' <summary>
    ''' Owner-draws each visible node. The selected node gets a CornflowerBlue fill and a focus
    ''' rectangle, with text in the highlight colour, except that red nodes keep red text.
    ''' </summary>
    Private Sub TreeL_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles TreeView1.DrawNode

        If Not e.Node.IsVisible Then Return
        If e.Node Is e.Node.TreeView.SelectedNode Then
            Dim state As TreeNodeStates = e.State
            Dim f As Font = e.Node.TreeView.Font
            Dim c As Color = e.Node.ForeColor
            If c = Color.Empty Then c = e.Node.TreeView.ForeColor
            c = SystemColors.HighlightText
            If e.Node.ForeColor = Color.Red Then c = Color.Red

            Using br As New SolidBrush(Color.CornflowerBlue)
                e.Graphics.FillRectangle(br, e.Bounds)
            End Using
            ControlPaint.DrawFocusRectangle(e.Graphics, e.Bounds, c, Color.CornflowerBlue)
            TextRenderer.DrawText(e.Graphics, e.Node.Text, f, e.Bounds, c, Color.CornflowerBlue, TextFormatFlags.VerticalCenter)
        Else
            ' Other nodes draw in their own fore colour, or in the tree's fore colour when the
            ' node's colour is Empty.
            Dim state As TreeNodeStates = e.State
            Dim f As Font = e.Node.TreeView.Font
            Dim c As Color = e.Node.ForeColor
            If c = Color.Empty Then c = e.Node.TreeView.ForeColor

            Using br As New SolidBrush(Color.Empty)
                e.Graphics.FillRectangle(br, e.Bounds)
            End Using
            TextRenderer.DrawText(e.Graphics, e.Node.Text, f, e.Bounds, c, Color.Empty, TextFormatFlags.VerticalCenter)

        End If


    End Sub

    Private Sub CheckBoxHideScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHideScale.CheckedChanged
        ' Stores whether the scale is hidden on the selected page, as one undo step.
        If UnderTreeSelect Then Return
        Dim l As vdLayer = Me.TreeView1.SelectedNode.Tag
        Functions.UnderSaveUndoAction(Plan, True, "Layer tree hide scale")
        l.XProperties("HideScale") = CheckBoxHideScale.Checked
        Functions.UnderSaveUndoAction(Plan, False, "Layer tree hide scale")
    End Sub

    Private Sub LayersTree_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub ToolStripButtonCollapse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCollapse.Click
        ' Collapse(True) also collapses every descendant, so each root folds fully.
        For Each n As TreeNode In TreeView1.Nodes
            n.Collapse(True)
        Next

    End Sub

    Private Sub CopyStructureToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyStructureToolStripMenuItem.Click
        ' Copying keeps references only. Nothing is duplicated until Paste, which reads the
        ' source's child nodes through LayersTreenodeDicCopy.
        If TreeView1.SelectedNode Is Nothing Then
            Return
        End If
        copy_layer = TreeView1.SelectedNode.Tag
        LayersTreenodeDicCopy = LayersTreenodeDic
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        If copy_layer Is Nothing Then
            Return
        End If
        ' A floor is always pasted at the root (n Nothing, index -1). Any other type goes under
        ' the selected node, and an electrical page refuses to paste without one.
        Dim t As LayersTree.EnumLayerType = copy_layer.XProperties("Type")
        If t = EnumLayerType.ElectricalDesign AndAlso TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a page to paste to", "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Dim n As TreeNode = Nothing
        If t <> EnumLayerType.Floor Then
            n = TreeView1.SelectedNode
        End If
        Dim index As Integer = -1

        If n IsNot Nothing Then
            Dim l As vdLayer = n.Tag
            ' The layer of the target node is passed to FindIndexOfTheLastChildNode, and if a
            ' layer results, its real position in ActiveDoc.Layers becomes the insertion index for
            ' the new layers.
            FindIndexOfTheLastChildNode(n, l)
            If l IsNot Nothing Then
                index = ActiveDoc.Layers.GetObjectRealPosition(l)
            End If
        End If
        Dim pastedName As String = Nothing

        ' SkipSelect and BeginUpdate hold back selection handling and redrawing while nodes are
        ' added, and the whole recursive copy is recorded as one undo step.
        Me.SkipSelect = True
        TreeView1.BeginUpdate()
        Functions.UnderSaveUndoAction(Plan, True, "Copy pages")
        copy_page(copy_layer, n, index, pastedName)
        Functions.UnderSaveUndoAction(Plan, False, "Copy pages")
        TreeView1.EndUpdate()
        Me.SkipSelect = False
        ' The refresh rebuilds the tree, so the first pasted layer is found again by its name and
        ' selected.
        ToolStripButtonRefreshTree_Click(Nothing, Nothing)

        If pastedName IsNot Nothing Then
            Dim l As vdLayer = Plan.ActiveDoc.Layers.FindName(pastedName)
            If l IsNot Nothing Then
                Me.SelectLayer(l)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies one page and, recursively, all pages under it. The source is skipped when it is not
    ''' in the copied node dictionary. selected_name receives the name of the first layer created.
    ''' </summary>
    Public Sub copy_page(ByVal existing As vdLayer, ByVal parent As TreeNode, ByVal index As Integer, ByRef selected_name As String)
        If LayersTreenodeDicCopy.ContainsKey(existing) = False Then
            Return
        End If
        Dim l As vdLayer
        ' A floor copy is added at the top level, and any other type is added under the parent
        ' node's layer at the given index, each with a cloned pen colour and the same display
        ' name.
        If CType(existing.XProperties("Type"), LayersTree.EnumLayerType) = EnumLayerType.Floor Then
            l = AddFloorLayer(CType(existing.PenColor.Clone, vdColor), existing.XProperties("Name"))
        Else
            l = AddElectricalLayer(parent.Tag.Name, CType(existing.PenColor.Clone, vdColor), existing.XProperties("Name"), index)
        End If
        For Each x As vdXProperty In existing.XProperties
            ' Name, Parent, FrameName and Layer_GUID are not copied, because the new layer got its
            ' own name and parent when created and gets a fresh GUID below.
            If x.Name = "Name" Then Continue For
            If x.Name = "Parent" Then Continue For
            If x.Name = "FrameName" Then Continue For
            If x.Name = "Layer_GUID" Then Continue For
            ' PrintColor and XrefColor are cloned so the source and the copy do not share one vdColor object.
            ' Other values are assigned as they are.
            If x.Name = "PrintColor" OrElse x.Name = "XrefColor" Then
                Dim c As vdColor = CType(x.PropValue, vdColor)
                c.SetUnRegisterDocument(Plan.ActiveDoc)
                l.XProperties(x.Name) = c.Clone
            Else
                l.XProperties(x.Name) = x.PropValue
            End If
        Next
        ' A fresh GUID makes the copy distinct from its source.
        l.XProperties("Layer_GUID") = Guid.NewGuid.ToString
        Dim tnodex As New TreeNode(l.XProperties("Name"))
        tnodex.Tag = l

        If parent Is Nothing Then
            TreeView1.Nodes.Add(tnodex)
        Else
            parent.Nodes.Add(tnodex)
        End If
        ' Only the first call sets the name. Recursive calls pass the filled string and leave it
        ' alone, so the page at the top of the paste is reselected.
        If selected_name Is Nothing Then
            selected_name = l.Name
        End If
        Dim parentnode As TreeNode = Me.LayersTreenodeDicCopy(existing)

        ' Each child of the source node is copied under the new node. For source P with children
        ' C1 and C2, C1 and then C2 go under P's copy, with their own children following
        ' recursively. Before each child copy, the index is taken again from the last child of the
        ' parent node.
        For Each tnl As TreeNode In parentnode.Nodes
            TreeView1.SelectedNode = tnodex
            If parent IsNot Nothing Then
                Dim lc As vdLayer = parent.Tag
                FindIndexOfTheLastChildNode(parent, lc)
                If lc IsNot Nothing Then
                    index = ActiveDoc.Layers.GetObjectRealPosition(lc)
                End If
            End If
            copy_page(tnl.Tag, tnodex, index, selected_name)

        Next

    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click, MoveDownToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then
            Return
        End If
        ' Undo recording is disabled for the reorder and restored by PopEnable at the end, so
        ' moving a page is not an undoable step.
        ActiveDoc.UndoHistory.PushEnable(False)
        Me.SkipSelect = True
        TreeView1.BeginUpdate()
        Dim l As vdLayer = TreeView1.SelectedNode.Tag
        ' One handler serves both directions, and the sender picks which one.
        Dim moveUp As Boolean = sender Is MoveUpToolStripMenuItem
        Dim col As System.Windows.Forms.TreeNodeCollection
        If TreeView1.SelectedNode.Parent Is Nothing Then
            col = TreeView1.Nodes
        Else
            col = TreeView1.SelectedNode.Parent.Nodes
        End If
        Dim n As TreeNode = TreeView1.SelectedNode
        Dim index As Integer = n.Index
        Dim moved As Boolean = False
        ' Moving up at index 0, or down at the last index, leaves moved False, so nothing is reordered
        ' or rebuilt.
        If moveUp Then
            ' Moving up from index 2 removes the node and inserts it at 1. Down moves only while
            ' index is below Count - 1.
            If index > 0 Then
                n.Remove()
                col.Insert(index - 1, n)
                moved = True
            End If
        Else
            If index < col.Count - 1 Then
                n.Remove()
                col.Insert(index + 1, n)
                moved = True
            End If
        End If
        If moved Then
            ' sortlayers walks every root depth-first, so the document's layer order follows the
            ' tree's new order before the tree is rebuilt.
            For Each nx As TreeNode In TreeView1.Nodes
                sortlayers(nx)
            Next
            RebuildTree()
            ' RebuildTree replaces the nodes, so the moved node is found again by its key across
            ' all levels, and the first match is selected.
            Dim ns As TreeNode() = TreeView1.Nodes.Find(n.Name, True)
            If ns.Length > 0 Then
                n = ns(0)
                TreeView1.SelectedNode = n
            End If

        End If
        SkipSelect = False
        TreeView1.EndUpdate()
        ActiveDoc.UndoHistory.PopEnable()

    End Sub

    ''' <summary>
    ''' Calls ChangeOrder for the node's layer and then its children in pre-order, so a parent is
    ''' placed before its descendants.
    ''' </summary>
    Public Sub sortlayers(ByVal n As TreeNode)
        ActiveDoc.Layers.ChangeOrder(n.Tag, False)
        For Each tnc As TreeNode In n.Nodes
            sortlayers(tnc)
        Next
    End Sub


    Private Sub ButtonFrameStyle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonFrameStyle.Click
        ' The frame selector opens on the default frame block for the page's current
        ' FrameStyleName, and an empty name is used when none is stored.
        If Me.SelectedLayer Is Nothing Then Return
        Dim fb As New FrameSelector()
        fb._plan = Me.Plan
        fb._l = Me.SelectedLayer
        Dim s As String = CType(Me.SelectedLayer.XProperties("FrameStyleName"), String)
        If s Is Nothing Then
            s = ""
        End If
        fb._block = Library.getDefaultFrameBlock(s)
        ' On OK, the chosen block's name is stored and a clone of the block is added to the
        ' document's blocks. If the block is marked IsFrame, the page size is derived from it and
        ' the page-size combo is synced.
        If fb.ShowDialog(Plan) = Windows.Forms.DialogResult.OK Then
            Me.SelectedLayer.XProperties("FrameStyleName") = fb._block.Name
            Me.Plan.ActiveDoc.Blocks.Add(fb._block.Clone(Me.Plan.ActiveDoc))
            If fb._block IsNot Nothing AndAlso fb._block.XProperties("IsFrame") IsNot Nothing AndAlso fb._block.XProperties("IsFrame") Then
                pageSizeFromBlockFrame(fb._block, Me.SelectedLayer)
                ComboBoxPageSize.SelectedIndex = Me.SelectedLayer.XProperties("Page")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Maps the block's Category prefix to a page-size index: "A3 P" to 1, "A3 L" to 2, "A2 P" to
    ''' 3, "A2 L" to 4, "A1 P" to 5, "A1 L" to 6, "A0 P" to 7, "A0 L" to 8, and anything else to 0.
    ''' For example, "A2 L..." gives 4. The match is case-sensitive, and the index is used directly
    ''' as ComboBoxPageSize.SelectedIndex.
    ''' </summary>
    Public Sub pageSizeFromBlockFrame(ByVal bl As vdBlock, ByVal l As vdLayer)
        If bl.XProperties("Category").ToString.StartsWith("A3 P") Then
            l.XProperties("Page") = 1
        ElseIf bl.XProperties("Category").ToString.StartsWith("A3 L") Then
            l.XProperties("Page") = 2
        ElseIf bl.XProperties("Category").ToString.StartsWith("A2 P") Then
            l.XProperties("Page") = 3
        ElseIf bl.XProperties("Category").ToString.StartsWith("A2 L") Then
            l.XProperties("Page") = 4
        ElseIf bl.XProperties("Category").ToString.StartsWith("A1 P") Then
            l.XProperties("Page") = 5
        ElseIf bl.XProperties("Category").ToString.StartsWith("A1 L") Then
            l.XProperties("Page") = 6
        ElseIf bl.XProperties("Category").ToString.StartsWith("A0 P") Then
            l.XProperties("Page") = 7
        ElseIf bl.XProperties("Category").ToString.StartsWith("A0 L") Then
            l.XProperties("Page") = 8
        Else
            l.XProperties("Page") = 0
        End If
    End Sub
End Class
