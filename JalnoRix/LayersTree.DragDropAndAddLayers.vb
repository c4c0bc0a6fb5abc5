' Handles drag-and-drop within the layer tree, tears the control down, and creates floor and
' electrical layers in ActiveDoc, each mirrored by a tree node. Floor layers become root nodes and
' electrical layers become children of the selected node, with dotted labels built from the labels
' of the parent layer and the selected node's ancestors. Both add buttons switch undo recording
' off with PushEnable and back on with PopEnable around the work, and set ChangeFromTree to False,
' then True after the layer is created, then False at the end. LayersTreenodeDic maps each new
' layer to its node. getLayerName, getParentLayers and getChildLayersFromParentLayer supply the
' unique names and the counts that labels are derived from.
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries
Imports vdLineWeightComboBox


Partial Public Class LayersTree
    Inherits UserControl

#Region "Member variables"

#End Region

    ''' <summary>
    ''' After this call the control is disposed and LayersTreenodeDic is Nothing, so no other member
    ''' of the class can be used on it.
    ''' </summary>
    Public Sub ReleaseResources()

        Me.TreeView1.Nodes.Clear()
        LayersTreenodeDic.Clear()
        LayersTreenodeDic = Nothing
        NavBarGroupControlContainer1.Controls.Remove(VdLineWeightCombo1)
        NavBarGroupControlContainer1.Controls.Remove(VdLineWeightCombo2)
        ' Each handler is detached and LineWeightDocument is cleared before the combo is disposed,
        ' so the disposed combo no longer refers back to this control or the document.
        RemoveHandler VdLineWeightCombo1.LineWeightSelected, AddressOf VdLineWeightCombo1_LineWeightSelected
        VdLineWeightCombo1.LineWeightDocument = Nothing
        VdLineWeightCombo1.Dispose()
        RemoveHandler VdLineWeightCombo2.LineWeightSelected, AddressOf VdLineWeightCombo2_LineWeightSelected
        VdLineWeightCombo2.LineWeightDocument = Nothing
        VdLineWeightCombo2.Dispose()
        ActiveDoc = Nothing
        Plan = Nothing
        SelectedLayer = Nothing
        ImageList1.Dispose()

        VdLineWeightCombo1 = Nothing
        VdLineWeightCombo2 = Nothing

        Me.Dispose()
    End Sub
#Region "Drag Drop"

    ''' <summary>
    ''' found these functions for drag and drop functionality at the treeview
    ''' </summary>
    Public Sub TreeView_ItemDrag(ByVal sender As Object, ByVal e As ItemDragEventArgs) Handles TreeView1.ItemDrag
        ' Set the drag node and initiate the DragDrop
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Any dragged data is accepted as a Move here; whether it really is a TreeNode is checked only
    ''' on drop.
    ''' </summary>
    Public Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles TreeView1.DragEnter
        e.Effect = DragDropEffects.Move
    End Sub

    Public Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles TreeView1.DragDrop
        ' Check that there is a TreeNode being dragged
        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then Return

        ' Get the TreeView raising the event (incase multiple on form)
        Dim selectedTreeview As TreeView = CType(sender, TreeView)

        ' e.X and e.Y are screen coordinates, so they are converted to client coordinates before
        ' GetNodeAt can find the node under the cursor.
        Dim pt As Point = selectedTreeview.PointToClient(New Point(e.X, e.Y))
        Dim selectedNode As TreeNode = selectedTreeview.GetNodeAt(pt)
        Dim dragNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' Dropping on empty space, where GetNodeAt finds no node, does nothing.
        If selectedNode Is Nothing OrElse dragNode Is Nothing Then Return

        ' The target index is read after the dragged node is removed, so the node always lands
        ' just before the target: roots A,B,C with A dropped on C gives B,A,C, and C dropped on A
        ' gives C,A,B.
        If dragNode.Parent Is Nothing AndAlso selectedNode.Parent Is Nothing Then ' Only Demote/Promote 1st level Nodes (Enable 'Allow parent nodes' in TreeView Control)
            dragNode.Remove() : TreeView1.Nodes.Insert(selectedNode.Index, dragNode)
        ElseIf Not dragNode.Parent Is Nothing AndAlso selectedNode IsNot dragNode AndAlso selectedNode IsNot dragNode.Parent AndAlso selectedNode.Parent IsNot dragNode AndAlso Not IsDescendantOf(selectedNode, dragNode) Then
            dragNode.Remove() : selectedNode.Nodes.Add(dragNode) : selectedNode.Expand()
        End If
    End Sub

    ''' <summary>
    ''' The walk starts at the node's parent, so a node is not counted as its own descendant.
    ''' </summary>
    Private Function IsDescendantOf(ByVal node As TreeNode, ByVal ancestor As TreeNode) As Boolean
        Dim p As TreeNode = node.Parent
        While p IsNot Nothing
            If p Is ancestor Then Return True
            p = p.Parent
        End While
        Return False
    End Function


#End Region
    Public Sub ToolStripButtonAddFloorLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFloorLayer.Click
        ChangeFromTree = False
        ActiveDoc.UndoHistory.PushEnable(False)
        Dim layer As vdLayer = AddFloorLayer(New vdColor(Color.Gray), "Floor")
        ChangeFromTree = True
        ' The node text is the layer's "Name" XProperty followed by the first entry of the page
        ' size combo in brackets.
        Dim newNode As New TreeNode(CStr(layer.XProperties("Name") & " (" & Me.getPagesDescription(0) & ")"))
        newNode.Name = layer.Name
        newNode.Tag = layer
        TreeView1.Nodes.Add(newNode)
        TreeView1.SelectedNode = newNode
        LayersTreenodeDic.Add(layer, newNode)
        ActiveDoc.UndoHistory.PopEnable()
        ChangeFromTree = False
    End Sub
    ''' <summary>
    ''' The scan restarts after every hit because layers come in no fixed order. With layers "Floor"
    ''' and "Floor1", the first pass finds "Floor" (count 1), the second finds "Floor1" (count 2),
    ''' the third finds no "Floor2", so "Floor2" is returned.
    ''' </summary>
    Public Function getLayerName(ByVal name As String) As String
        Dim count As Integer = 0
        Dim NameChanged As Boolean = True
        While NameChanged
            NameChanged = False
            For Each l As vdLayer In ActiveDoc.Layers
                If count = 0 AndAlso l.Name = name Then
                    count += 1
                    NameChanged = True
                    Exit For
                End If
                If count > 0 AndAlso l.Name = name & count Then
                    count += 1
                    NameChanged = True
                    Exit For
                End If
            Next
        End While
        If count > 0 Then Return (name & count)
        Return name
    End Function
    Public Function AddFloorLayer(ByVal layerColor As vdColor, Optional ByVal name As String = "Floor") As MiviTro.Professional.vdPrimaries.vdLayer
        ' Type 0 and Page 0 mark a floor layer on the first page.
        If name = "" Then name = "Floor"

        Dim l As vdLayer = New vdLayer(ActiveDoc, getLayerName(name))
        Dim typeprop As New vdXProperty
        typeprop.Name = "Type"
        typeprop.PropValue = 0
        l.XProperties.AddItem(typeprop)

        Dim pageprop As New vdXProperty
        pageprop.Name = "Page"
        pageprop.PropValue = 0
        l.XProperties.AddItem(pageprop)

        ' The unique base name is kept before the label prefix is added, so the final name is
        ' label plus "." plus this base.
        Dim name_label As String = l.Name

        Dim labelprop As New vdXProperty
        labelprop.Name = "Name"
        labelprop.PropValue = l.Name
        l.XProperties.AddItem(labelprop)

        l.XProperties("PrintWeight") = VdConstLineWeight.LW_0
        l.XProperties("PrintColor") = New vdColor(Color.Gray)
        l.XProperties("FrameName") = "_frame_box_" & ElectricalOMCommon.Functions.getGUID(False)
        l.XProperties("DocNo") = ""
        l.XProperties("SheetNo") = ""
        l.XProperties("SkipPrint") = False
        l.XProperties("ScalePaper") = 1
        l.XProperties("ScaleReal") = 100
        l.XProperties("VisibleInSameLevel") = False
        l.XProperties("VisibleAlways") = False
        l.XProperties("HideInfoBlock") = False
        l.XProperties("HideScale") = False

        l.XProperties("FrameStyleName") = Me.Plan._main.Options.DefaultFrameName
        Dim frame_block As vdBlock = Library.getDefaultFrameBlockShared(CStr(l.XProperties("FrameStyleName")))
        ' The page size is taken from the frame block only when that block carries a true IsFrame
        ' property.
        If frame_block IsNot Nothing AndAlso frame_block.XProperties("IsFrame") IsNot Nothing AndAlso CBool(frame_block.XProperties("IsFrame")) Then
            Me.pageSizeFromBlockFrame(frame_block, l)
        End If
        l.PenColor = DirectCast(layerColor.Clone(), vdColor)
        ' The label is the current floor count plus one, padded to two digits, so with two floors
        ' the new layer becomes "03.Floor".
        Dim label As String = getParentLayers.Count + 1
        l.Label = label
        If l.Label.ToString.Length = 1 Then l.Label = "0" & l.Label

        l.Name = l.Label & "." & name_label
        l.Update()
        'checks if exists another layer with this name label
        While Me.ActiveDoc.Layers.FindName(l.Name) IsNot Nothing
            label += 1
            l.Label = label
            If l.Label.ToString.Length = 1 Then l.Label = "0" & l.Label
            l.Name = l.Label & "." & name_label
            l.Update()
        End While

        Me.ActiveDoc.Layers.AddItem(l)
        Return l
    End Function
    Public Function AddElectricalLayer(ByVal ParentName As String, ByVal layerColor As vdColor, Optional ByVal name As String = "Electrical", Optional exisintg_index As Integer = -1) As MiviTro.Professional.vdPrimaries.vdLayer
        If name = "" Then name = "Electrical"
        Dim l As vdLayer = New vdLayer(ActiveDoc, getLayerName(name))
        Dim typeprop As New vdXProperty
        typeprop.Name = "Type"
        typeprop.PropValue = 1
        l.XProperties.AddItem(typeprop)

        Dim parentprop As New vdXProperty
        parentprop.Name = "Parent"
        parentprop.PropValue = ParentName
        l.XProperties.AddItem(parentprop)
        l.PenColor = DirectCast(layerColor.Clone(), vdColor)
        Dim labelprop As New vdXProperty
        labelprop.Name = "Name"
        labelprop.PropValue = l.Name
        l.XProperties.AddItem(labelprop)

        l.PenColor = DirectCast(layerColor.Clone(), vdColor)
        Dim pageprop As New vdXProperty
        pageprop.Name = "Page"
        pageprop.PropValue = 0
        l.XProperties.AddItem(pageprop)
        l.XProperties("PrintWeight") = VdConstLineWeight.LW_30
        l.XProperties("PrintColor") = New vdColor(Color.Black)
        l.XProperties("DocNo") = ""
        l.XProperties("SheetNo") = ""
        l.XProperties("SkipPrint") = False
        l.XProperties("ScalePaper") = 1
        l.XProperties("ScaleReal") = 100
        l.XProperties("VisibleInSameLevel") = False
        l.XProperties("VisibleAlways") = False
        l.XProperties("HideInfoBlock") = False
        l.XProperties("HideScale") = False
        l.XProperties("FrameName") = "_frame_box_" & ElectricalOMCommon.Functions.getGUID(False)

        l.XProperties("FrameStyleName") = Me.Plan._main.Options.DefaultFrameName
        Dim frame_block As vdBlock = Library.getDefaultFrameBlockShared(CStr(l.XProperties("FrameStyleName")))
        If frame_block IsNot Nothing AndAlso frame_block.XProperties("IsFrame") IsNot Nothing AndAlso CBool(frame_block.XProperties("IsFrame")) Then
            Me.pageSizeFromBlockFrame(frame_block, l)
        End If

        'first count if exist another layer with this name on this parent
        Dim label As Integer = 1
        ' insert_index is the layer position after which the new layer is placed, since InsertAt
        ' uses insert_index + 1.
        Dim insert_index As Integer
        Dim parentLayer = ActiveDoc.Layers.FindName(ParentName)
        Dim child_layers As List(Of vdLayer) = Me.getChildLayersFromParentLayer(parentLayer)
        l.Label = child_layers.Count + 1
        If l.Label.ToString.Length = 1 Then l.Label = "0" & l.Label
        ' The parent's label is prefixed with the labels of the selected node's ancestors. For a
        ' root floor "01" with no children, the name becomes "01.01.Electrical".
        Dim complete_label As String = parentLayer.Label & "."
        Dim n As TreeNode = TreeView1.SelectedNode
        While n IsNot Nothing
            n = n.Parent
            If n Is Nothing Then Exit While
            complete_label = n.Tag.Label & "." & complete_label
        End While
        l.Name = complete_label & l.Label & "." & l.Name
        l.Update()
        If exisintg_index >= 0 Then
            insert_index = exisintg_index
        Else
            ' With no selection, the index is the parent's position in ActiveDoc.Layers plus its
            ' existing child count, so the layer follows the parent's children.
            If TreeView1.SelectedNode Is Nothing Then ' add on parent
                insert_index = child_layers.Count
                For Each layer As vdLayer In ActiveDoc.Layers
                    If layer Is parentLayer Then Exit For
                    insert_index += 1
                Next
            Else
                Dim last_node_layer As vdLayer = TreeView1.SelectedNode.Tag
                Me.FindIndexOfTheLastChildNode(TreeView1.SelectedNode, last_node_layer)
                ' If the selected node has no children, last_node_layer stays the selected node's
                ' own layer and the new layer follows it directly.
                If last_node_layer IsNot Nothing Then insert_index = ActiveDoc.Layers.GetObjectRealPosition(last_node_layer)
            End If
        End If
        Dim name_label As String = l.Name
        Dim label_c = l.Label
        ' On a name clash, ".1", ".2" and so on are appended to both the label and the name until
        ' FindName finds nothing.
        label = 0

        'checks if exists another layer with this name label
        While Me.ActiveDoc.Layers.FindName(l.Name) IsNot Nothing
            label += 1
            l.Label = label_c & "." & label
            l.Name = name_label & "." & label
            l.Update()
        End While

        ActiveDoc.Layers.InsertAt(insert_index + 1, l)
        Return l
    End Function
    ''' <summary>
    ''' Depth-first, l ends as the layer of the last node in the subtree, that is the last child's
    ''' last child and so on. It is left unchanged when n has no children.
    ''' </summary>
    Public Sub FindIndexOfTheLastChildNode(n As TreeNode, ByRef l As vdLayer)
        For Each childnode As TreeNode In n.Nodes
            l = childnode.Tag
            Me.FindIndexOfTheLastChildNode(childnode, l)
        Next
    End Sub
    ''' <summary>
    ''' Layer "0" is skipped; only layers whose Type equals EnumLayerType.Floor are counted, and
    ''' that count drives floor labels.
    ''' </summary>
    Friend Function getParentLayers() As List(Of vdLayer)
        Dim parentlayers As New List(Of vdLayer)
        For Each l As vdLayer In ActiveDoc.Layers
            If l.Name = "0" Then Continue For
            If l.XProperties("Type") IsNot Nothing AndAlso
            l.XProperties("Type") = EnumLayerType.Floor Then
                parentlayers.Add(l)
            End If
        Next
        Return parentlayers
    End Function
    ''' <summary>
    ''' Children are matched by their "Parent" XProperty against the parent's current Name, so they
    ''' are found by name only, not by position.
    ''' </summary>
    Friend Function getChildLayersFromParentLayer(ByVal pl As vdLayer) As List(Of vdLayer)
        Dim childlayers As New List(Of vdLayer)
        For Each l As vdLayer In ActiveDoc.Layers
            If l.Name = "0" Then Continue For
            If l.XProperties("Type") IsNot Nothing AndAlso
            Not l.XProperties("Type") = EnumLayerType.Floor AndAlso
            CStr(l.XProperties("Parent")) = pl.Name Then
                childlayers.Add(l)
            End If
        Next
        Return childlayers
    End Function
    Private Sub ToolStripButtonAddElectricalDesignLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddElectricalDesignLayer.Click
        ' A node must be selected, because its layer's name becomes the new layer's Parent.
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        Dim selected_node As TreeNode = TreeView1.SelectedNode

        ChangeFromTree = False
        ActiveDoc.UndoHistory.PushEnable(False)
        Dim layer As vdLayer = AddElectricalLayer(CStr(selected_node.Tag.Name), New vdColor(Color.Red), "Electrical", -1)
        ChangeFromTree = True
        Dim newNode As New TreeNode(CStr(layer.XProperties("Name") & " (" & Me.getPagesDescription(0) & ")"))
        newNode.Name = layer.Name
        newNode.Tag = layer
        newNode.ImageKey = "e"
        newNode.SelectedImageKey = "e"
        TreeView1.SelectedNode.Nodes.Add(newNode)
        TreeView1.SelectedNode = newNode
        LayersTreenodeDic.Add(layer, newNode)
        ActiveDoc.UndoHistory.PopEnable()
        ChangeFromTree = False
    End Sub

    ''' <summary>
    ''' index must be within the page size combo's items; the add buttons always pass 0.
    ''' </summary>
    Public Function getPagesDescription(ByVal index As Integer) As String
        Return CStr(ComboBoxPageSize.Items(index))
    End Function


    ''' <summary>
    ''' Each node reached, including leaves, must be a key in dicParentChilds; otherwise the
    ''' dictionary lookup throws.
    ''' </summary>
    Public Sub AddChildNodes(ByVal parent As TreeNode, ByVal dicParentChilds As Dictionary(Of TreeNode, List(Of TreeNode)))
        For Each child As TreeNode In dicParentChilds(parent)
            parent.Nodes.Add(child)
            AddChildNodes(child, dicParentChilds)
        Next
    End Sub

End Class
