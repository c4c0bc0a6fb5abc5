' Shows the document's layers that carry a "Type" XProperty as a tree, placing each one under the
' layer named in its "Parent" XProperty, and handles deleting and selecting layers from that tree.
' RebuildTree clears and refills both TreeView1 and LayersTreenodeDic, then calls FixImages, which
' repairs "ERROR" XProperty values and sets each node's icon. Node Tags hold their vdLayer, and
' the delete and select paths rely on that link. The shared underPlanRebuildTree flag is set to
' True while the tree or layers are being changed and reset to False when the work ends. init
' assigns the ActiveDoc that the rebuild, delete and select paths read.
Imports MiviTro
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports Microsoft.VisualBasic.Forms
Imports MiviTro.Professional.Utilities
Imports MiviTro.Errors
Imports System.Windows.Forms

Imports System.Xml.Serialization


Imports MiviTro.Professional.vdPrimaries
Imports System.Runtime.CompilerServices

Imports CustomVDFObjects.Layers
Imports CustomVDFObjects.Plan

Partial Public Class LayersTree
    Inherits System.Windows.Forms.UserControl



    ''' <summary>
    ''' Rebuilds the whole tree from the document's layers. It first records the name of the node to
    ''' reselect, and if that name is not found afterwards it falls back to the first root node.
    ''' </summary>
    Public Sub RebuildTree()
        underPlanRebuildTree = True

        Dim sell As String = ""

        LayersTreenodeDic.Clear()

        ' While an undo action is in progress, the active layer's name is remembered instead of
        ' the current tree selection.
        If ActiveDoc.UndoHistory.IsInAction Then
            sell = ActiveDoc.ActiveLayer.Name
        Else
            If Not TreeView1.SelectedNode Is Nothing Then
                sell = TreeView1.SelectedNode.Name
            End If
        End If

        ' Painting is suspended from here until EndUpdate, so the many Add calls redraw only once.
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()

        ' nc maps each node to its pending child nodes, tn maps a layer name to its node, and ol
        ' holds the layers that passed the filter below.
        Dim nc As New Dictionary(Of TreeNode, List(Of TreeNode))
        Dim tn As New Dictionary(Of String, TreeNode)
        Dim ol As New List(Of vdLayer)

        For Each l As vdLayer In ActiveDoc.Layers
            ' Only non-deleted layers other than "0" that have a Type XProperty get a node. Those
            ' without a Parent become root nodes at once, while the rest wait for the linking
            ' pass.
            If l.Deleted = False AndAlso l.Name <> "0" AndAlso Not l.XProperties("Type") Is Nothing Then
                ol.Add(l)
                Dim n As New TreeNode(l.XProperties("Name") & " (" & getPagesDescription(l.XProperties("Page")) & ")")
                n.Name = l.Name
                n.Tag = l
                LayersTreenodeDic.Add(l, n)
                ' Dictionary.Add throws if two accepted layers share a name or if a layer is added
                ' to LayersTreenodeDic twice.
                tn.Add(l.Name, n)
                nc.Add(n, New List(Of TreeNode))
                If l.XProperties("Parent") Is Nothing Then
                    Me.TreeView1.Nodes.Add(n)
                End If
            End If
        Next

        ' create and insert fake parent if needed

        Dim fakeL As New List(Of vdLayer)
        ' Handles layers whose Parent names no node yet. If such a layer has reference objects,
        ' its parent is found or created and added as a root node, even when an existing parent
        ' was excluded by the filter above. Once a second orphan with the same Parent is reached,
        ' tn already holds that parent, so it is not added again.
        For Each l As vdLayer In ol
            If Not l.XProperties("Parent") Is Nothing AndAlso Not tn.ContainsKey(l.XProperties("Parent")) Then
                If l.GetReferenceObjects.Count > 0 Then

                    Dim parentL As vdLayer
                    parentL = ActiveDoc.Layers.FindName(l.XProperties("Parent"))

                    ' not exist guess type 
                    If parentL Is Nothing Then
                        ' The created parent takes a clone of the child's pen color, and its Name
                        ' is then set explicitly to the Parent value.
                        parentL = AddFloorLayer(l.PenColor.Clone, l.XProperties("Parent"))
                        parentL.Name = l.XProperties("Parent")

                        ' create node for parent as top level node
                        Dim pp As New TreeNode(parentL.XProperties("Name") & " (" & getPagesDescription(parentL.XProperties("Page")) & ")")
                        pp.Name = parentL.Name
                        pp.Tag = parentL
                        LayersTreenodeDic.Add(parentL, pp)
                        tn.Add(pp.Name, pp)
                        nc.Add(pp, New List(Of TreeNode))
                        TreeView1.Nodes.Add(pp)

                    Else
                        ' create node for parent as top level node
                        Dim pp As New TreeNode(parentL.XProperties("Name") & " (" & getPagesDescription(parentL.XProperties("Page")) & ")")
                        pp.Name = parentL.Name
                        pp.Tag = parentL
                        LayersTreenodeDic.Add(parentL, pp)
                        tn.Add(pp.Name, pp)
                        nc.Add(pp, New List(Of TreeNode))
                        TreeView1.Nodes.Add(pp)
                    End If


                Else
                    fakeL.Add(l)
                End If
            End If


        Next

        ' add childs
        For Each l As vdLayer In ActiveDoc.Layers
            ' Second pass that links children to parents in nc. A child is linked only when both
            ' it and its parent have nodes, so a child whose missing parent was skipped (no
            ' reference objects) has a node but is never placed in the tree.
            If l.Deleted = False AndAlso l.Name <> "0" AndAlso Not l.XProperties("Type") Is Nothing AndAlso Not l.XProperties("Parent") Is Nothing Then

                If tn.ContainsKey(l.XProperties("Parent")) AndAlso tn.ContainsKey(l.Name) Then

                    Dim key = l.XProperties("Parent")

                    nc(tn(l.XProperties("Parent"))).Add(tn(l.Name))
                End If
            End If
        Next

        ' Each root node is handed to AddChildNodes together with the child map built above.
        For Each i As TreeNode In TreeView1.Nodes
            AddChildNodes(i, nc)
        Next

        FixImages()

        TreeView1.ExpandAll()

        TreeView1.EndUpdate()

        If TreeView1.Nodes.Count > 0 Then

            If sell.Length > 0 Then
                ' Find with searchAllChildren True matches node Name, which equals the layer name,
                ' at any depth, and the first match is selected.
                Dim tnn As TreeNode() = TreeView1.Nodes.Find(sell, True)
                If tnn.Length > 0 Then
                    TreeView1.SelectedNode = tnn(0)
                Else
                    TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
                End If
            Else
                TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
            End If

        End If

        ' The flag is lowered only after the selection change, so it is still True while
        ' SelectedNode is set.
        underPlanRebuildTree = False


    End Sub


    ''' <summary>
    ''' Any listed XProperty whose value reads "ERROR" is reset: the five visibility and print flags
    ''' become False, and PrintColor becomes a black clone of the active pen color. Other names and
    ''' values are left unchanged.
    ''' </summary>
    Public Sub FixXProperties(l As vdLayer)
        'Fix error Skip print, when import other drawing 
        For Each xp As vdXProperty In l.XProperties
            If Not xp.PropValue Is Nothing AndAlso xp.PropValue.ToString = "ERROR" Then
                If xp.Name = "SkipPrint" OrElse xp.Name = "VisibleAlways" OrElse xp.Name = "VisibleInSameLevel" OrElse xp.Name = "HideInfoBlock" OrElse xp.Name = "HideScale" Then

                    xp.PropValue = False

                ElseIf xp.Name = "PrintColor" Then

                    Dim v As vdColor = Plan.ActiveDoc.ActivePenColor.Clone
                    v.SetUnRegisterDocument(Plan.ActiveDoc)
                    v.SystemColor = Color.Black

                    xp.PropValue = v
                End If
            End If

        Next
    End Sub


    ''' <summary>
    ''' Sets the root icons ("m" keys), then delegates descendants to SetNodesImages ("e" keys).
    ''' VisibleAlways takes precedence and gives "_v", and otherwise a SubLayers XProperty that
    ''' exists, is non-empty and is not deleted gives "_s". For example, a root with VisibleAlways
    ''' False and two live sublayers gets "m_s".
    ''' </summary>
    Public Sub FixImages()

        For Each n As TreeNode In TreeView1.Nodes
            ' Tag is Object, so XProperties is reached through late binding, and every root Tag
            ' must be a vdLayer.
            FixXProperties(n.Tag)

            If n.Tag.XProperties("VisibleAlways") Then
                n.ImageKey = "m_v"
                n.SelectedImageKey = "m_v"
            Else
                If (n.Tag.XProperties("SubLayers") IsNot Nothing AndAlso
                    n.Tag.XProperties("SubLayers").Count > 0 AndAlso
                    Not n.Tag.XProperties.FindName("SubLayers").Deleted) _
                    = True Then

                    n.ImageKey = "m_s"
                    n.SelectedImageKey = "m_s"
                Else
                    n.ImageKey = "m"
                    n.SelectedImageKey = "m"
                End If
            End If

            SetNodesImages(n)

        Next

    End Sub


    ''' <summary>
    ''' Recursive depth-first walk, so every descendant at any depth receives an "e" key, using the
    ''' same VisibleAlways and SubLayers rules as the roots.
    ''' </summary>
    Public Sub SetNodesImages(p As TreeNode)
        For Each n As TreeNode In p.Nodes

            If n.Tag.XProperties("VisibleAlways") Then

                n.ImageKey = "e_v"
                n.SelectedImageKey = "e_v"
            Else

                If (n.Tag.XProperties("SubLayers") IsNot Nothing AndAlso
                    n.Tag.XProperties("SubLayers").Count > 0 AndAlso
                    Not n.Tag.XProperties.FindName("SubLayers").Deleted) _
                        = True Then

                    n.ImageKey = "e_s"
                    n.SelectedImageKey = "e_s"

                Else

                    n.ImageKey = "e"
                    n.SelectedImageKey = "e"
                End If
            End If
            SetNodesImages(n)
        Next

    End Sub


    Public Sub ToolStripButtonRefreshTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefreshTree.Click

        Cursor = Cursors.WaitCursor

        RebuildTree()

        Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Marks the layer's reference figures as deleted and then the layer itself. Any exception is
    ''' swallowed, so a failure part-way leaves the figures already marked as deleted.
    ''' </summary>
    Private Sub DeleteLayer(n As TreeNode)
        Dim l As vdLayer = n.Tag
        Try

            ' delete reference objects
            For Each v As vdFigure In l.GetReferenceObjects
                v.Deleted = True
            Next

            l.Deleted = True
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Returns True at the first live reference object that is not an insert of block "_logo_". For
    ''' example, a layer whose only live references are two "_logo_" inserts returns False, and
    ''' adding one live line makes it True.
    ''' </summary>
    Public Function getIsUsedLayer(l As vdLayer) As Boolean
        ' used layer has refence objects
        ' used check if there is not deleted reference objects same as get sub/get Associated logo

        Dim List As vdEntities = l.GetReferenceObjects()
        Dim result As Boolean = False

        For Each v As vdFigure In List
            If Not v.Deleted Then
                If TypeOf v Is vdInsert Then
                    Dim Ins As vdInsert = v
                    If Not Ins.Block Is Nothing AndAlso Ins.Block.Name = "_logo_" Then
                        Continue For
                    End If

                    result = True
                    Exit For
                Else
                    result = True
                    Exit For
                End If
            End If
        Next

        Return result
    End Function


    ''' <summary>
    ''' Delete flow: refuse if the node has children, move the active layer off the target, then
    ''' either force-delete a used layer or confirm a plain delete. Cancelling either prompt
    ''' disables the layer instead of deleting it.
    ''' </summary>
    Private Sub ToolStripButtonDeleteLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeleteLayer.Click

        If Not TreeView1.SelectedNode Is Nothing Then

            ' check hieracrchy ...

            If TreeView1.SelectedNode.Nodes.Count > 0 Then
                MessageBox.Show("Please remove all the sub pages first", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If


            ' Prevent to rebuild tree at event layerChanged
            ' Layer deleted should not been raised

            underPlanRebuildTree = True

            ' Each early exit below resets underPlanRebuildTree itself, while the deleting path
            ' leaves the reset to _deleteLayerByNode.
            Dim layer As vdLayer = TreeView1.SelectedNode.Tag

            ' use it before you start deleting cause we are seting active layer 0

            ' if layer is a floor than you need to deal with the sublayers of the floor


            If layer.XProperties("Type") = Layers.EnumLayerType.Floor AndAlso TreeView1.SelectedNode.Nodes.Count > 0 Then
                MessageBox.Show("The page contains Electrical pages. Remove all Electrical pages and try again.", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

                underPlanRebuildTree = False
                Exit Sub
            End If

            ' A floor is a root node, so at least one other root must remain to become the active
            ' layer.
            If layer.XProperties("Type") = Layers.EnumLayerType.Floor Then

                ' must be a kind of floor left in the tree
                If TreeView1.Nodes.Count = 1 Then
                    MessageBox.Show("You need to have at least one floor page in the drawing.", "Message",
                                MessageBoxButtons.OK, MessageBoxIcon.Error)

                    underPlanRebuildTree = False
                    Exit Sub
                End If

                ' if floor is the first node then select as active layer the second one
                ' else select as active the first one

                If TreeView1.SelectedNode.Index = 0 Then
                    ' set as active layer the second floor in the tree
                    ActiveDoc.ActiveLayer = TreeView1.Nodes.Item(1).Tag
                Else
                    ' set as active layer the first floor in the tree
                    ActiveDoc.ActiveLayer = TreeView1.Nodes.Item(0).Tag
                End If
            Else
                ' layer is electrical so we need to change active layer to parent level
                ActiveDoc.ActiveLayer = TreeView1.SelectedNode.Parent.Tag
            End If


            ' check if layer is in acctual use, and warn if yes
            If getIsUsedLayer(layer) Then

                If MessageBox.Show(
                                       "The page is beign used and cannot be deleted. Continue by removing all the associated entities?",
                                       "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning
                                   ) = DialogResult.OK Then

                    ' True makes _deleteLayerByNode mark every reference object as deleted before
                    ' the layer itself.
                    _deleteLayerByNode(TreeView1.SelectedNode, True)
                Else
                    ' it will just disable the layer
                    EnableLayer(TreeView1.SelectedNode, False)

                    underPlanRebuildTree = False
                End If


                Exit Sub
            End If


            If MessageBox.Show("Delete selected page?", "Warning", MessageBoxButtons.OKCancel,
                               MessageBoxIcon.Warning) = DialogResult.Cancel Then

                EnableLayer(TreeView1.SelectedNode, False)

                underPlanRebuildTree = False
                Exit Sub
            End If


            _deleteLayerByNode(TreeView1.SelectedNode, False)

        End If
    End Sub

    ''' <summary>
    ''' Deletes the layer behind n and removes its node. All steps run between UnderSaveUndoAction
    ''' calls with True and False under the same label.
    ''' </summary>
    Sub _deleteLayerByNode(n As TreeNode, Optional force_delete_assoc_entities As Boolean = False)

        UnderSaveUndoAction(Plan, True, "Layer tree delete")

        If force_delete_assoc_entities Then
            For Each o As vdPrimary In n.Tag.GetReferenceObjects
                o.Deleted = True
            Next
        End If

        DeleteLayer(n)

        underPlanRebuildTree = True

        ' The selection is moved to the parent before removal, so the following active-layer
        ' assignment takes the parent layer.
        If Not n.Parent Is Nothing Then
            TreeView1.SelectedNode = n.Parent
            n.Remove()

        Else
            n.Remove()
            If TreeView1.Nodes.Count > 0 Then
                TreeView1.SelectedNode = TreeView1.Nodes.Item(0)
            End If
        End If

        ' The node selected above decides the new active layer, which is the parent for a child or
        ' the first remaining root otherwise.
        ActiveDoc.ActiveLayer = TreeView1.SelectedNode.Tag

        ActiveDoc.Redraw(True)

        underPlanRebuildTree = False
        UnderSaveUndoAction(Plan, False, "Layer tree delete")

    End Sub


    Friend Sub SelectLayer(l As vdLayer)
        SelectLayerDeep(Nothing, l)
    End Sub

    ''' <summary>
    ''' Searches the direct children of p (the roots when p is Nothing) by reference equality first,
    ''' then recurses into each of them. A match ends only the current call, so the search still
    ''' continues into sibling branches.
    ''' </summary>
    Friend Sub SelectLayerDeep(p As TreeNode, l As vdLayer)
        If p Is Nothing Then
            'root level
            For Each n As TreeNode In TreeView1.Nodes
                If n.Tag Is l Then
                    TreeView1.SelectedNode = n
                    Exit Sub
                End If
            Next
        Else
            For Each n As TreeNode In p.Nodes
                If n.Tag Is l Then
                    TreeView1.SelectedNode = n
                    Exit Sub
                End If
            Next
        End If

        If p Is Nothing Then
            'root level
            For Each n As TreeNode In TreeView1.Nodes
                SelectLayerDeep(n, l)
            Next
        Else
            For Each n As TreeNode In p.Nodes
                SelectLayerDeep(n, l)
            Next
        End If
    End Sub


    ''' <summary>
    ''' Binds the control and both line-weight combos to the document, then reselects SelectedLayer
    ''' when one is set.
    ''' </summary>
    Friend Sub init(_doc As vdDocument)
        ActiveDoc = _doc
        VdLineWeightCombo1.LineWeightDocument = ActiveDoc
        VdLineWeightCombo2.LineWeightDocument = ActiveDoc

        If Not SelectedLayer Is Nothing Then
            SelectLayer(SelectedLayer)
        End If

    End Sub


End Class
