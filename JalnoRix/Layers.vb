' Manages a two-level tree of drawing layers in the active document: floor layers form the roots
' and electrical design layers hang under the floor named in their "Parent" extended property.
' Each layer keeps its display text in the "Name" extended property, while its real Name is built
' as "<floor label>.<child label>.<display name>", with floors using "00" as the child label.
' AddFloorLayer, AddElectricalLayer and SetLayerName write these names and properties, and
' RebuildTree reads them back to rebuild TreeView1. Each tree node's Name holds the layer's real
' Name and its Tag holds the layer itself. ActiveDoc must be set before the form loads, because
' Load and every handler read its Layers.
Imports CustomVDFObjects.Plan
Imports ElectricalOMCommon
Imports MiviTro.Professional.Dialogs
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdPrimaries

Public Class Layers

    ''' <summary>
    ''' Stored as an Integer in each layer's "Type" extended property; any value other than Floor is
    ''' treated as a child layer.
    ''' </summary>
    Public Enum EnumLayerType
        Floor = 0
        ElectricalDesign = 1
    End Enum
    ''' <summary>
    ''' Layer to highlight in the tree once Load has rebuilt it; matched by reference in
    ''' SelectLayer.
    ''' </summary>
    Public SelectedLayer As MiviTro.Professional.vdPrimaries.vdLayer
    ''' <summary>
    ''' Document whose Layers collection every method reads and changes.
    ''' </summary>
    Friend ActiveDoc As MiviTro.Professional.vdObjects.vdDocument
    ''' <summary>
    ''' Adds the new floor as a root node labelled with its display name, then selects it so
    ''' AfterSelect fills the editing controls.
    ''' </summary>
    Public Sub ToolStripButtonAddFloorLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddFloorLayer.Click
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Me.AddFloorLayer(Color.Fuchsia)
        Dim TN As TreeNode = New TreeNode(CStr(l.XProperties.Item("Name")))
        TN.Name = l.Name
        TN.Tag = l
        Me.TreeView1.Nodes.Add(TN)
        Me.TreeView1.SelectedNode = TN
        Me.TreeView1.SelectedNode.EnsureVisible()

    End Sub
    ''' <summary>
    ''' Returns the name unchanged if no layer's full Name equals it, otherwise appends the first
    ''' free counter, checked from 1 upwards. Each match restarts the scan of all layers, so gaps
    ''' are found in any order: with layers "Level" and "Level1" present, it tests "Level" (found),
    ''' then "Level1" (found), then "Level2" (free) and returns "Level2".
    ''' </summary>
    Public Function getLayerName(ByVal name As String)
        Dim count As Integer = 0
        Dim res As Boolean = True
        While (res = True)
            res = False
            For Each lt As vdLayer In Me.ActiveDoc.Layers
                If (count = 0 AndAlso lt.Name = name) Then
                    count += 1
                    res = True
                    Exit For
                End If
                If (count > 0 AndAlso lt.Name = name & count) Then
                    count += 1
                    res = True
                    Exit For
                End If
            Next
        End While
        If count > 0 Then
            Return name & count
        End If
        Return name

    End Function
    Public Function AddFloorLayer(ByVal color As System.Drawing.Color) As MiviTro.Professional.vdPrimaries.vdLayer
        ' The uniqueness check here uses the bare name before the label prefix is added below.
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = New vdLayer(ActiveDoc, CStr(Me.getLayerName("Level")))

        Dim xProp As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp.Name = "Type"
        ' Page starts at 0, the first ComboBoxPageSize entry; Name keeps the display text apart
        ' from the prefixed layer Name.
        xProp.PropValue = CInt(EnumLayerType.Floor)
        l.XProperties.AddItem(xProp)

        Dim xProp2 As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp2.Name = "Page"
        xProp2.PropValue = 0
        l.XProperties.AddItem(xProp2)

        Dim xProp3 As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp3.Name = "Name"
        xProp3.PropValue = l.Name
        l.XProperties.AddItem(xProp3)

        l.XProperties("PrintWeight") = MiviTro.Professional.Constants.VdConstLineWeight.LW_40
        l.XProperties("PrintColor") = New vdColor(Color.Black)

        l.PenColor.SystemColor = color
        ' Label is the count of floor layers plus one, zero-padded to two digits: with two floors
        ' present it becomes "03" and the Name becomes "03.00.Level"; from the tenth floor on no
        ' padding is added.
        l.Label = (Me.getParentLayers().Count + 1)
        If (l.Label.ToString().Length = 1) Then
            l.Label = "0" + l.Label
        End If
        l.Name = l.Label + ".00." + l.Name

        Me.ActiveDoc.Layers.AddItem(l)
        Return l
    End Function
    ''' <summary>
    ''' ParentName must be the full Name of an existing floor layer; it is stored in "Parent" and
    ''' used to look up that floor's Label.
    ''' </summary>
    Public Function AddElectricalLayer(ByVal ParentName As String, ByVal color As System.Drawing.Color) As MiviTro.Professional.vdPrimaries.vdLayer
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = New vdLayer(ActiveDoc, CStr(Me.getLayerName("Electrical")))
        Dim xProp As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp.Name = "Type"
        xProp.PropValue = CInt(EnumLayerType.ElectricalDesign)
        l.XProperties.AddItem(xProp)

        Dim xProp2 As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp2.Name = "Parent"
        xProp2.PropValue = ParentName
        l.XProperties.AddItem(xProp2)
        l.PenColor.SystemColor = color

        Dim xProp3 As MiviTro.Professional.vdObjects.vdXProperty = New vdXProperty()
        xProp3.Name = "Name"
        xProp3.PropValue = l.Name
        l.XProperties.AddItem(xProp3)

        l.PenColor.SystemColor = color
        l.XProperties("PrintWeight") = MiviTro.Professional.Constants.VdConstLineWeight.LW_40
        l.XProperties("PrintColor") = New vdColor(Color.Black)

        Dim parent As vdLayer = Me.ActiveDoc.Layers.FindName(ParentName)
        ' Label is the parent's current child count plus one, padded to two digits, so the second
        ' child of floor "03" is named "03.02.Electrical".
        l.Label = (Me.getChildLayersFromParentLayer(parent).Count + 1).ToString()
        If (l.Label.ToString().Length = 1) Then
            l.Label = "0" + l.Label
        End If
        l.Name = parent.Label + "." + l.Label + "." + l.Name
        Me.ActiveDoc.Layers.Add(l)
        Return l
    End Function
    ''' <summary>
    ''' Collects every layer whose Type property equals Floor, skipping layer "0" and layers with no
    ''' Type. No Deleted check is made, so the result counts layers marked deleted too.
    ''' </summary>
    Friend Function getParentLayers() As List(Of MiviTro.Professional.vdPrimaries.vdLayer)
        Dim res As List(Of MiviTro.Professional.vdPrimaries.vdLayer) = New List(Of MiviTro.Professional.vdPrimaries.vdLayer)
        For Each l As MiviTro.Professional.vdPrimaries.vdLayer In Me.ActiveDoc.Layers
            If (l.Name = "0") Then
                Continue For
            End If
            If (Not l.XProperties.Item("Type") Is Nothing) Then
                If (l.XProperties.Item("Type") = EnumLayerType.Floor) Then
                    res.Add(l)
                Else
                    Continue For
                End If
            Else
                Continue For
            End If
        Next
        Return res
    End Function

    ''' <summary>
    ''' Returns the non-floor layers whose "Parent" property equals pl's current Name, in the order
    ''' of the document's layer collection; SetLayerName relies on that order to number children.
    ''' </summary>
    Friend Function getChildLayersFromParentLayer(ByVal pl As MiviTro.Professional.vdPrimaries.vdLayer) As List(Of MiviTro.Professional.vdPrimaries.vdLayer)
        Dim res As List(Of MiviTro.Professional.vdPrimaries.vdLayer) = New List(Of MiviTro.Professional.vdPrimaries.vdLayer)
        For Each l As MiviTro.Professional.vdPrimaries.vdLayer In Me.ActiveDoc.Layers
            If (l.Name = "0") Then
                Continue For
            End If
            If (Not l.XProperties.Item("Type") Is Nothing) Then
                If (l.XProperties.Item("Type") <> EnumLayerType.Floor) Then
                    If CStr(l.XProperties.Item("Parent")) = pl.Name Then
                        res.Add(l)
                    End If
                End If

            End If

        Next
        Return res
    End Function

    Private Sub ToolStripButtonAddElectricalDesignLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonAddElectricalDesignLayer.Click
        Dim TN As TreeNode = Me.TreeView1.SelectedNode
        ' Walks up to the root node, so a new electrical layer always goes under the floor even
        ' when one of its children is selected.
        Dim parentTN As TreeNode = TN
        While parentTN IsNot Nothing
            If parentTN.Parent Is Nothing Then
                Exit While
            End If
            parentTN = parentTN.Parent
        End While


        If Not TN Is Nothing Then
            ' Tag is late-bound here; the root node's Tag is a floor layer, so its Name is the
            ' value stored as the child's Parent.
            Dim l As MiviTro.Professional.vdPrimaries.vdLayer = Me.AddElectricalLayer(parentTN.Tag.Name, Color.Red)
            Dim tNode As TreeNode = New TreeNode(CStr(l.XProperties.Item("Name")))
            tNode.Name = l.Name
            tNode.Tag = l
            parentTN.Nodes.Add(tNode)
            Me.TreeView1.SelectedNode = tNode
            Me.TreeView1.SelectedNode.EnsureVisible()
        End If
    End Sub
    ''' <summary>
    ''' Maps a floor's stored Page index to the matching ComboBoxPageSize item; an index outside the
    ''' list throws.
    ''' </summary>
    Public Function getPagesDescription(ByVal index As Integer) As String
        Return Me.ComboBoxPageSize.Items(index)
    End Function

    Public Sub RebuildTree()
        ' The shared PlanFunctions flag stays true only while the tree is rebuilt, and the node
        ' updates are batched between BeginUpdate and EndUpdate.
        PlanFunctions.underPlanRebuildTree = True
        Me.TreeView1.BeginUpdate()
        Me.TreeView1.Nodes.Clear()

        Dim dictParents As Dictionary(Of String, List(Of MiviTro.Professional.vdPrimaries.vdLayer)) = New Dictionary(Of String, List(Of vdLayer))
        For Each lt As MiviTro.Professional.vdPrimaries.vdLayer In Me.ActiveDoc.Layers
            If (lt.Deleted = True) Then
                Continue For
            End If
            If (lt.Name = "0") Then
                Continue For
            End If

            ' Floors become root nodes at once, while children are grouped by their Parent value
            ' and attached only after all roots exist, so the order of layers in the document
            ' doesn't matter.
            If (Not lt.XProperties.Item("Type") Is Nothing) Then
                If (lt.XProperties.Item("Type") = Layers.EnumLayerType.Floor) Then

                    Dim TN As TreeNode = New TreeNode(CStr(lt.XProperties.Item("Name")))
                    TN.Name = lt.Name
                    TN.Tag = lt
                    Me.TreeView1.Nodes.Add(TN)
                Else
                    Dim parentName As String = CStr(lt.XProperties.Item("Parent"))
                    If Not dictParents.ContainsKey(parentName) Then
                        dictParents.Add(parentName, New List(Of vdLayer))
                    End If

                    dictParents(parentName).Add(lt)

                End If
            End If
        Next

        If dictParents.Count > 0 Then

            ' Children are matched to root nodes by the node Name, which is the floor's full layer
            ' Name; children whose Parent matches no floor root are not shown.
            For Each tn As TreeNode In Me.TreeView1.Nodes

                If dictParents.ContainsKey(tn.Name) Then
                    For Each l As vdLayer In dictParents(tn.Name)
                        Dim CTN As TreeNode = New TreeNode(CStr(l.XProperties.Item("Name")))
                        CTN.Name = l.Name
                        CTN.Tag = l
                        tn.Nodes.Add(CTN)
                    Next
                End If

            Next
        End If


        Me.TreeView1.EndUpdate()
        PlanFunctions.underPlanRebuildTree = False
    End Sub
    Public Sub ToolStripButtonRefreshTree_Click(sender As Object, e As EventArgs) Handles ToolStripButtonRefreshTree.Click
        ' The selection is kept by node Name, the layer's full Name, and searched through child
        ' nodes as well after the rebuild.
        Dim name As String = ""
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            name = Me.TreeView1.SelectedNode.Name
        End If
        Me.RebuildTree()
        If name.Length > 0 Then
            Dim N As TreeNode() = Me.TreeView1.Nodes.Find(name, True)
            If N.Length > 0 Then
                Me.TreeView1.SelectedNode = N(0)
                Me.TreeView1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only marks the layer as Deleted, which RebuildTree then skips; any exception from the flag
    ''' is swallowed.
    ''' </summary>
    Private Sub DeleteLayer(ByVal n As TreeNode)
        Dim l As vdLayer = CType(n.Tag, vdLayer)
        Try

            l.Deleted = True
        Catch ex As Exception

        End Try

    End Sub
    Private Sub ToolStripButtonDeleteLayer_Click(sender As Object, e As EventArgs) Handles ToolStripButtonDeleteLayer.Click
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            Dim l As vdLayer = CType(Me.TreeView1.SelectedNode.Tag, vdLayer)
            ' Deletion is refused while entities use the layer, and for a floor while it still has
            ' child nodes.
            If Me.ActiveDoc.GetUsedLayers.FindName(l.Name) IsNot Nothing Then
                MessageBox.Show("The layer is been used and cannot be deleted. Remove any entities from the layer and try again.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            If Me.TreeView1.SelectedNode.Nodes.Count > 0 Then
                MessageBox.Show("Please remove all the sub pages first", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            ' Layer "0" is made the active layer first so the layer being deleted is no longer the
            ' active one.
            Dim current As vdLayer = ActiveDoc.Layers.FindName("0")
            If current IsNot Nothing Then
                ActiveDoc.ActiveLayer = current
            End If

            Dim tn As TreeNode = Me.TreeView1.SelectedNode

            DeleteLayer(tn)
            ' For a child, the parent is selected before removal; for a root, the first remaining
            ' root is selected afterwards, if there is one.
            If tn.Parent IsNot Nothing Then
                Me.TreeView1.SelectedNode = tn.Parent
                tn.Remove()
            Else
                tn.Remove()
                If (Me.TreeView1.Nodes.Count > 0) Then
                    Me.TreeView1.SelectedNode = Me.TreeView1.Nodes(0)
                End If
            End If

            ActiveDoc.Redraw(True)
        End If

    End Sub
    ''' <summary>
    ''' Searches only roots and their direct children, matching by reference; if nothing matches,
    ''' the selection is left unchanged.
    ''' </summary>
    Friend Sub SelectLayer(ByVal l As MiviTro.Professional.vdPrimaries.vdLayer)
        For Each n As TreeNode In Me.TreeView1.Nodes
            If n.Tag Is l Then
                Me.TreeView1.SelectedNode = n
                Return
            End If
            For Each cn As TreeNode In n.Nodes
                If cn.Tag Is l Then
                    Me.TreeView1.SelectedNode = cn
                    Return
                End If
            Next
        Next
    End Sub
    Private Sub Layers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing the form by any means reports OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub Layers_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElectricalOMCommon.LabelEditHookGuard.Attach(Me.TreeView1)
        ' Both line-weight combos are tied to the document: Combo1 edits the layer's LineWeight
        ' and Combo2 edits its "PrintWeight" property.
        Me.VdLineWeightCombo1.LineWeightDocument = Me.ActiveDoc
        Me.VdLineWeightCombo2.LineWeightDocument = Me.ActiveDoc
        Me.RebuildTree()
        If Not Me.SelectedLayer Is Nothing Then
            Me.SelectLayer(Me.SelectedLayer)
        End If
    End Sub

    ''' <summary>
    ''' True while AfterSelect fills the editing controls, so the handlers that check it don't write
    ''' those values back to the layer.
    ''' </summary>
    Private UnderTreeSelect As Boolean
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        Me.UnderTreeSelect = True
        Me.TextBoxName.Text = e.Node.Tag.XProperties("Name")
        Me.ButtonColor.BackColor = e.Node.Tag.PenColor.SystemColor
        Dim l As MiviTro.Professional.vdPrimaries.vdLayer = CType(e.Node.Tag, MiviTro.Professional.vdPrimaries.vdLayer)
        ' Only floors carry a "Page" property, so the page-size controls are shown for floors and
        ' hidden for children.
        If l.XProperties.Item("Type") = EnumLayerType.Floor Then
            Me.ComboBoxPageSize.Visible = True
            Me.LabelPageSize.Visible = True
            Me.ComboBoxPageSize.SelectedIndex = l.XProperties.Item("Page")
        Else
            Me.ComboBoxPageSize.Visible = False
            Me.LabelPageSize.Visible = False
        End If
        Me.VdLineWeightCombo1.UserLineWeight = CType(e.Node.Tag, MiviTro.Professional.vdPrimaries.vdLayer).LineWeight
        Me.VdLineWeightCombo2.UserLineWeight = l.XProperties.Item("PrintWeight")
        Dim c As vdColor = CType(l.XProperties.Item("PrintColor"), vdColor)

        Me.ButtonPrintColor.BackColor = c.SystemColor
        Me.UnderTreeSelect = False
    End Sub

    Private Sub ButtonColor_Click(sender As Object, e As EventArgs) Handles ButtonColor.Click
        If Me.UnderTreeSelect Then Return
        If Not Me.TreeView1.SelectedNode Is Nothing Then


            ' The dialog gets the layer's own PenColor object, and after OK the button colour is
            ' read back from that same object.
            Dim F As frmColor = New frmColor(Me.TreeView1.SelectedNode.Tag.PenColor)
            Dim res As DialogResult = DialogResult.Cancel
            Try
                res = F.ShowDialog()
            Catch ex As Exception

            End Try
            If res = System.Windows.Forms.DialogResult.OK Then
                Me.ButtonColor.BackColor = Me.TreeView1.SelectedNode.Tag.PenColor.SystemColor
            End If
            F.Dispose()

        End If

    End Sub

    Private Sub ComboBoxPageSize_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPageSize.SelectedIndexChanged
        If Me.UnderTreeSelect = True Then Return
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            ' SelectedIndex is -1 when the combo is cleared; that case is not stored.
            If (Me.ComboBoxPageSize.SelectedIndex >= 0) Then
                Me.TreeView1.SelectedNode.Tag.XProperties.FindName("Page").PropValue() = Me.ComboBoxPageSize.SelectedIndex
            End If
        End If

    End Sub

    Private Sub TreeView1_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles TreeView1.AfterLabelEdit
        ' Label is Nothing when the edit is cancelled; cancelled and empty edits leave the layer
        ' unchanged.
        If Not e.Label Is Nothing AndAlso e.Label.Length > 0 Then
            Dim l As vdLayer = CType(e.Node.Tag, vdLayer)
            Me.SetLayerName(l, e.Label)
        End If

    End Sub

    Private Sub TextBoxName_KeyDown(sender As Object, e As KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Handled stops the Enter key from being processed further, even when nothing is
            ' renamed.
            e.Handled = True
            If Me.UnderTreeSelect = True Then Return
            If Not Me.TreeView1.SelectedNode Is Nothing Then
                Me.SetLayerName(CType(Me.TreeView1.SelectedNode.Tag, vdLayer), Me.TextBoxName.Text)
                Me.TreeView1.SelectedNode.Text = Me.TextBoxName.Text
            End If

        End If
    End Sub

    ''' <summary>
    ''' Makes the requested name unique, stores it in "Name", then rebuilds the full Name. A floor
    ''' keeps its Label, so "Ground" on floor "03" gives "03.00.Ground", and every child's Parent is
    ''' changed to that new Name. A child is renumbered by its position under its floor: the second
    ''' child of floor "03" renamed "Sockets" gives "03.02.Sockets".
    ''' </summary>
    Public Sub SetLayerName(ByVal l As vdLayer, ByVal name As String)
        name = getLayerName(name)
        Dim oldname = l.Name
        Dim newname = l.Label + ".00." + name
        l.XProperties.Item("Name") = name
        If l.XProperties.Item("Type") = EnumLayerType.Floor Then
            Dim list As List(Of MiviTro.Professional.vdPrimaries.vdLayer) = getChildLayersFromParentLayer(l)
            For Each lc As MiviTro.Professional.vdPrimaries.vdLayer In list
                ' Children are found by the old Name, because l.Name is changed only at the end of
                ' the method.
                lc.XProperties.Item("Parent") = newname
            Next

        Else
            For Each lp As MiviTro.Professional.vdPrimaries.vdLayer In Me.ActiveDoc.Layers
                If (lp.Name = "0") Then
                    Continue For
                End If
                If (lp.XProperties.Item("Type") = EnumLayerType.Floor) Then
                    If (lp.Name = l.XProperties.Item("Parent")) Then

                        Dim list As List(Of MiviTro.Professional.vdPrimaries.vdLayer) = getChildLayersFromParentLayer(lp)
                        l.Label = (list.IndexOf(l) + 1)
                        If (l.Label.ToString().Length = 1) Then
                            l.Label = "0" + l.Label
                        End If

                        ' If no floor has the child's Parent as its Name, the loop ends without a
                        ' match and the child gets the ".00." floor-style name set above.
                        newname = lp.Label + "." + l.Label + "." & getLayerName(name)
                        Exit For
                    End If

                End If
            Next
        End If
        l.Name = newname

    End Sub



    ''' <summary>
    ''' Runs on every text change, including the Text set in TreeView1_AfterSelect, because it
    ''' doesn't check UnderTreeSelect; each call goes through SetLayerName, so the layer's full Name
    ''' is rebuilt each time.
    ''' </summary>
    Private Sub TextBoxName_TextChanged(sender As Object, e As EventArgs) Handles TextBoxName.TextChanged
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            Me.SetLayerName(CType(Me.TreeView1.SelectedNode.Tag, vdLayer), Me.TextBoxName.Text)
            Me.TreeView1.SelectedNode.Text = Me.TextBoxName.Text
        End If
    End Sub

    Private Sub VdLineWeightCombo1_LineWeightSelected(sender As Object) Handles VdLineWeightCombo1.LineWeightSelected
        If Me.TreeView1.SelectedNode Is Nothing Then Return
        CType(Me.TreeView1.SelectedNode.Tag, vdLayer).LineWeight = Me.VdLineWeightCombo1.UserLineWeight
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub ButtonPrintColor_Click(sender As Object, e As EventArgs) Handles ButtonPrintColor.Click
        If Me.UnderTreeSelect Then Return
        If Not Me.TreeView1.SelectedNode Is Nothing Then
            Dim l As vdLayer = CType(Me.TreeView1.SelectedNode.Tag, vdLayer)


            ' The stored vdColor is passed to the dialog and, after OK, written back under the
            ' same key.
            Dim lc As vdColor = CType(l.XProperties.Item("PrintColor"), vdColor)

            Dim F As frmColor = New frmColor(lc)
            Dim res As DialogResult = DialogResult.Cancel
            Try
                res = F.ShowDialog()
            Catch ex As Exception

            End Try
            If res = System.Windows.Forms.DialogResult.OK Then
                Me.ButtonPrintColor.BackColor = lc.SystemColor
                l.XProperties.Item("PrintColor") = lc
            End If
            F.Dispose()

        End If
    End Sub

    Private Sub VdLineWeightCombo2_LineWeightSelected(sender As Object) Handles VdLineWeightCombo2.LineWeightSelected
        If Me.TreeView1.SelectedNode Is Nothing Then Return
        ' Only the "PrintWeight" property changes; the layer's drawing LineWeight is set by
        ' Combo1.
        CType(Me.TreeView1.SelectedNode.Tag, vdLayer).XProperties.Item("PrintWeight") = Me.VdLineWeightCombo2.UserLineWeight
    End Sub
End Class
