' Fills device curve elements with scaled time-current points taken from the editor's grids, and
' edits the device tree by moving nodes and adding manufacturer and device-type nodes. The
' generate handlers start from the selected tree node's XElement tag or from the binder held in
' _x. They clear each target curve element and refill it with P points whose x is the grid value
' scaled by device ratings. The move handlers reorder the XML by inserting a copy at the new
' position and removing the original. They then clear the tree, rebuild it from genDevs followed
' by Devs, and reselect the moved node by the Name saved beforehand.
Imports vdFramework
Imports MathNet.Numerics
Imports MathNet.Numerics.Interpolation
Imports MathNet.Numerics.LinearAlgebra


Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' This method also handles the GenMultipleAll button, so that click runs this handler as well
    ''' as the category handler below. Each handler shows its own confirmation first.
    ''' </summary>
    Private Sub ToolStripButtonGenerateMultiples_Click(
            sender As System.Object,
            e As System.EventArgs) Handles ToolStripButtonGenerateMultiples.Click, ToolStripButtonGenMultipleAll.Click

        If MessageBox.Show("Generate multibles to all device ratings?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
            Exit Sub
        End If

        ' Nothing happens unless a node is selected and its Tag is an XElement. The tag decides
        ' whether the grid x values are read as multiples of rating (family node) or as amps of
        ' the selected device (device node).
        Dim n As TreeNode = TreeView1.SelectedNode
        If Not n Is Nothing Then
            If TypeOf (n.Tag) Is XElement Then
                Dim x As XElement = n.Tag
                Dim deviceElement As XElement
                Dim maxPoint As XElement
                Dim minPoint As XElement
                ' On a family node, every child of its Devices element gets a curve. Each grid x
                ' value is treated as a multiple of rated current. For example, a multiple of 5 on
                ' a device rated 16 gives x = 80.
                If x.Name.LocalName = "DeviceFamely" Then
                    For Each deviceElement In x.Element("Devices").Elements
                        ' A missing curve element is created first, so the following check always
                        ' passes. RemoveNodes then discards old points, which keeps repeated runs
                        ' from piling up duplicates.
                        If deviceElement.Element("CurveMax") Is Nothing Then deviceElement.Add(New XElement("CurveMax"))
                        If Not deviceElement.Element("CurveMax") Is Nothing Then
                            deviceElement.Element("CurveMax").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMax.Rows
                                ' Rows with either cell empty are skipped, such as the grid's
                                ' blank new-entry row. The y value is copied unchanged, and x is
                                ' rounded to 2 decimals. A non-numeric x cell or a device without
                                ' a Rating attribute raises an exception and stops the loop part
                                ' way.
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    maxPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value)), 2)),
                                                            New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("CurveMax").Add(maxPoint)
                                End If
                            Next
                        End If
                        ' The min curve repeats the max-curve steps using the min grid, so the two
                        ' curves can have different point counts.
                        If deviceElement.Element("CurveMin") Is Nothing Then deviceElement.Add(New XElement("CurveMin"))
                        If Not deviceElement.Element("CurveMin") Is Nothing Then
                            deviceElement.Element("CurveMin").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMin.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    minPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value)), 2)),
                                                             New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("CurveMin").Add(minPoint)
                                End If
                            Next
                        End If
                    Next
                ElseIf x.Name.LocalName = "DeviceIn" Then
                    ' On a device node, every sibling of that device, including itself, is
                    ' rescaled in proportion to its rating. For example, a grid x of 80 entered
                    ' for the selected 16 A device becomes 80 × 32 / 16 = 160 on a 32 A sibling,
                    ' and stays 80 on the selected device.
                    For Each deviceElement In x.Parent.Elements
                        If deviceElement.Element("CurveMax") Is Nothing Then deviceElement.Add(New XElement("CurveMax"))
                        If Not deviceElement.Element("CurveMax") Is Nothing Then
                            deviceElement.Element("CurveMax").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMax.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    maxPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(x.Attribute("Rating").Value)), 2)),
                                                            New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("CurveMax").Add(maxPoint)
                                End If
                            Next
                        End If
                        If deviceElement.Element("CurveMin") Is Nothing Then deviceElement.Add(New XElement("CurveMin"))
                        If Not deviceElement.Element("CurveMin") Is Nothing Then
                            deviceElement.Element("CurveMin").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMin.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    minPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(x.Attribute("Rating").Value)), 2)),
                                                             New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("CurveMin").Add(minPoint)
                                End If
                            Next
                        End If
                    Next
                End If
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Extends the rating scaling across families. Devices are rescaled in every family that sits
    ''' beside the selected device's family and shares its Type and MCBCurveType, always against the
    ''' selected device's Rating.
    ''' </summary>
    Private Sub ToolStripButtonGenMultipleAll_Click(
            sender As System.Object,
            e As System.EventArgs) Handles ToolStripButtonGenMultipleAll.Click


        If MessageBox.Show("Generate multibles to all device ratings in the device type category?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
            Exit Sub
        End If

        ' Only acts when the current binder is a single device. For any other binder the handler
        ' returns silently after the confirmation.
        If TypeOf (_x) Is DeviceInXBinder Then
            'Generate multiples to all For the same device in type but in other ratings
            Dim dx As DeviceInXBinder = _x
            Dim selectedElement As XElement = _x.x
            Dim deviceElement As XElement
            Dim maxPoint As XElement
            Dim minPoint As XElement
            ' The families are found as sibling elements of the selected device's family element.
            ' Each is wrapped in a fresh DeviceFamelyXBinder just to read its Type, MCBCurveType
            ' and device binders.
            For Each familyElement In dx.DeviceFamelyXBinder.x.Parent.Elements
                Dim df As DeviceFamelyXBinder = New DeviceFamelyXBinder(familyElement)
                If df.Type = dx.Type AndAlso df.MCBCurveType = dx.MCBCurveType Then
                    ' This test uses the selected device's type, which does not change inside the
                    ' loop. For any type other than HPMCB, MCB or RCBO, no family is touched at
                    ' all.
                    If dx.Type = DeviceType.EnumDeviceInType.HPMCB OrElse
                            dx.Type = DeviceType.EnumDeviceInType.MCB OrElse
                            dx.Type = DeviceType.EnumDeviceInType.RCBO Then
                        For Each dx2 As DeviceInXBinder In df.DeviceInXBinders
                            deviceElement = dx2.x
                            If deviceElement.Element("CurveMax") Is Nothing Then deviceElement.Add(New XElement("CurveMax"))
                            If Not deviceElement.Element("CurveMax") Is Nothing Then
                                deviceElement.Element("CurveMax").RemoveNodes()
                                For Each row As DataGridViewRow In DataGridViewTimeAmpearsMax.Rows
                                    If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                        ' The grid x is treated as amps for the selected device
                                        ' and scaled by the ratio of ratings. For example, 80 on a
                                        ' selected 16 A device gives 40 on an 8 A device in a
                                        ' matching family.
                                        maxPoint = New XElement("P", {New XAttribute("x", Math.Round(CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(selectedElement.Attribute("Rating").Value), 2)),
                                                                New XAttribute("y", row.Cells(1).Value)})
                                        deviceElement.Element("CurveMax").Add(maxPoint)
                                    End If
                                Next
                            End If
                            If deviceElement.Element("CurveMin") Is Nothing Then deviceElement.Add(New XElement("CurveMin"))
                            If Not deviceElement.Element("CurveMin") Is Nothing Then
                                deviceElement.Element("CurveMin").RemoveNodes()
                                For Each row As DataGridViewRow In DataGridViewTimeAmpearsMin.Rows
                                    If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                        minPoint = New XElement("P", {New XAttribute("x", Math.Round(CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(selectedElement.Attribute("Rating").Value), 2)),
                                                                 New XAttribute("y", row.Cells(1).Value)})
                                        deviceElement.Element("CurveMin").Add(minPoint)
                                    End If
                                Next
                            End If
                        Next
                    End If
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Does the same work as the phase-curve generator, but writes EarthCurveMax and EarthCurveMin
    ''' from the earth grids. It asks for no confirmation before overwriting.
    ''' </summary>
    Private Sub ToolStripButtonGenerateMultiplesEarth_Click(
            sender As System.Object,
            e As System.EventArgs) Handles ToolStripButtonGenerateMultiplesEarth.Click

        Dim n As TreeNode = TreeView1.SelectedNode
        If Not n Is Nothing Then
            If TypeOf (n.Tag) Is XElement Then
                Dim x As XElement = n.Tag
                Dim deviceElement As XElement
                Dim maxPoint As XElement
                Dim minPoint As XElement
                ' In the family branch, missing earth curve elements are created before filling,
                ' so every device in Devices ends up with both earth curves.
                If x.Name.LocalName = "DeviceFamely" Then
                    For Each deviceElement In x.Element("Devices").Elements
                        If deviceElement.Element("EarthCurveMax") Is Nothing Then deviceElement.Add(New XElement("EarthCurveMax"))
                        If Not deviceElement.Element("EarthCurveMax") Is Nothing Then
                            deviceElement.Element("EarthCurveMax").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMaxEarth.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    maxPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value)), 2)),
                                                            New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("EarthCurveMax").Add(maxPoint)
                                End If
                            Next
                        End If
                        If deviceElement.Element("EarthCurveMin") Is Nothing Then deviceElement.Add(New XElement("EarthCurveMin"))
                        If Not deviceElement.Element("EarthCurveMin") Is Nothing Then
                            deviceElement.Element("EarthCurveMin").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMinEarth.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    minPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value)), 2)),
                                                             New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("EarthCurveMin").Add(minPoint)
                                End If
                            Next
                        End If
                    Next
                ElseIf x.Name.LocalName = "DeviceIn" Then
                    ' In the device branch, nothing is created. Only siblings that already have an
                    ' EarthCurveMax or EarthCurveMin element are rewritten, and the others are
                    ' left without earth curves.
                    For Each deviceElement In x.Parent.Elements
                        If Not deviceElement.Element("EarthCurveMax") Is Nothing Then
                            deviceElement.Element("EarthCurveMax").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMaxEarth.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    ' The scaling matches the phase-curve device branch: grid x ×
                                    ' sibling Rating / selected Rating, rounded to 2 decimals.
                                    maxPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(x.Attribute("Rating").Value)), 2)),
                                                            New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("EarthCurveMax").Add(maxPoint)
                                End If
                            Next
                        End If
                        If Not deviceElement.Element("EarthCurveMin") Is Nothing Then
                            deviceElement.Element("EarthCurveMin").RemoveNodes()
                            For Each row As DataGridViewRow In DataGridViewTimeAmpearsMinEarth.Rows
                                If Not row.Cells(0).Value Is Nothing AndAlso Not row.Cells(1).Value Is Nothing Then
                                    minPoint = New XElement("P", {New XAttribute("x", Math.Round((CDbl(row.Cells(0).Value) * CDbl(deviceElement.Attribute("Rating").Value) / CDbl(x.Attribute("Rating").Value)), 2)),
                                                             New XAttribute("y", row.Cells(1).Value)})
                                    deviceElement.Element("EarthCurveMin").Add(minPoint)
                                End If
                            Next
                        End If
                    Next
                End If
            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected node one place up, both in the tree and in the XML document, and then
    ''' rebuilds the whole tree so it reflects the new document order.
    ''' </summary>
    Private Sub MoveUpToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MoveUpToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Return

        Dim n = TreeView1.SelectedNode
        Dim p = n.Parent
        Dim i = n.Index
        ' For a root node, indexes 0 and 1 are both refused, so a root node can only move up from
        ' index 2 or higher. A child node can move up from index 1 or higher.
        If i <= 1 And p Is Nothing Then
            Return
        ElseIf i <= 0 Then
            Return
        End If

        Dim x As XElement = n.Tag
        ' ElementsBeforeSelf is evaluated lazily. It is still read while x is in place, because
        ' x.Remove comes only after the copy is inserted.
        Dim siblings = x.ElementsBeforeSelf
        ' The node's Name is saved before the rebuild. Clearing the tree discards this node
        ' object, and the Name is the only key left for finding its replacement.
        Dim nm = n.Name
        ' Moving the node within the tree keeps the visible order right until the rebuild. The Tag
        ' is switched to the copy below, because the original element gets removed.
        n.Remove()
        If Not p Is Nothing Then
            p.Nodes.Insert(i - 1, n)
        Else
            TreeView1.Nodes.Insert(i - 1, n)
        End If
        ' ElementsBeforeSelf is in document order, so siblings.Last is the nearest preceding sibling
        ' element. The copy goes in front of it, and the tag moves to the copy.
        For Each sibling In siblings
            If sibling Is siblings.Last Then
                Dim elementCopy = New XElement(x)
                n.Tag = elementCopy
                sibling.AddBeforeSelf(elementCopy)
                Exit For
            End If
        Next
        ' The original element is removed only after its copy is placed, so the element keeps its
        ' attributes and children. It simply moves one position earlier among its siblings.
        x.Remove()
        TreeView1.BeginUpdate()
        ' The tree is rebuilt from both documents, genDevs first and then Devs. This order decides
        ' which nodes are listed first at the root.
        TreeView1.Nodes.Clear()
        LoadDevs(genDevs)
        LoadDevs(Devs)
        TreeView1.EndUpdate()
        ' Reselection works only for nodes that have a non-empty Name. If more than one node
        ' matches, the first match found by the recursive Find wins.
        If Not nm Is Nothing AndAlso nm <> "" Then
            Dim foundNodes = TreeView1.Nodes.Find(nm, True)
            If foundNodes.Length > 0 Then
                TreeView1.SelectedNode = foundNodes(0)
                TreeView1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected node one place down, using the same copy, remove and rebuild steps as
    ''' Move up.
    ''' </summary>
    Private Sub MoveDownToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MoveDownToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Return

        Dim n = TreeView1.SelectedNode
        Dim p = n.Parent
        Dim i = n.Index
        ' Root index 0 is refused outright, so the first root node can never move down.
        If i = 0 And p Is Nothing Then
            Return
        End If

        Dim mb = False

        ' The move is allowed only when a later node exists in the same collection, either among
        ' the parent's children or among the root nodes.
        If Not p Is Nothing AndAlso i < p.Nodes.Count - 1 Then
            mb = True
        ElseIf p Is Nothing AndAlso i < TreeView1.Nodes.Count - 1 Then
            mb = True
        End If

        If Not mb Then Return

        Dim x As XElement = n.Tag
        Dim siblings = x.ElementsAfterSelf
        Dim nm = n.Name
        n.Remove()
        If Not p Is Nothing Then
            p.Nodes.Insert(i + 1, n)
        Else
            TreeView1.Nodes.Insert(i + 1, n)
        End If
        ' Only the first element after x is used, because the loop exits after one pass. The copy
        ' is placed right after that sibling, which swaps the two positions.
        For Each sibling In siblings
            Dim elementCopy = New XElement(x)
            n.Tag = elementCopy
            sibling.AddAfterSelf(elementCopy)
            Exit For
        Next
        ' Removing the original after the copy is placed leaves the element one slot later. The
        ' tree is then rebuilt and the node reselected by its Name, as in Move up.
        x.Remove()
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()
        LoadDevs(genDevs)
        LoadDevs(Devs)
        TreeView1.EndUpdate()
        If Not nm Is Nothing AndAlso nm <> "" Then
            Dim foundNodes = TreeView1.Nodes.Find(nm, True)
            If foundNodes.Length > 0 Then
                TreeView1.SelectedNode = foundNodes(0)
                TreeView1.SelectedNode.EnsureVisible()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds a new top-level manufacturer. Its name is made unique against the root nodes, and its
    ''' UserDefined attribute is False. The element is appended to Devs.Root, so the next rebuild
    ''' lists it after the genDevs content.
    ''' </summary>
    Private Sub ManufactureToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManufactureToolStripMenuItem.Click
        Dim x As New XElement("Manufacture", {New XAttribute("Name", getUniqueName("Manufacture", TreeView1.Nodes)),
                                              New XAttribute("UserDefined", False)})

        ' The node text comes from the Name attribute object passed to the TreeNode constructor.
        Dim n As New TreeNode(x.Attribute("Name"))
        n.Tag = x
        TreeView1.Nodes.Add(n)
        ' FullPath can only be read once the node is in the tree. The path-based Name set here is
        ' what the move handlers later use with Nodes.Find.
        n.Name = n.FullPath
        Devs.Root.Add(x)
        TreeView1.SelectedNode = n
    End Sub

    ''' <summary>
    ''' Adds a device type under the selected node, but only while the current binder in _x is a
    ''' manufacturer. Otherwise an error message is shown and nothing is added.
    ''' </summary>
    Private Sub DeviceTypeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeviceTypeToolStripMenuItem.Click
        If Not TreeView1.SelectedNode Is Nothing AndAlso TypeOf (_x) Is ManufactureXBinder Then

            ' Each new device type gets a generated Id, a name made unique among the selected
            ' node's children, and Type 0.
            Dim x As New XElement("DeviceType", {
                        New XAttribute("Id", Functions.getGUID(False)),
                        New XAttribute("Name", getUniqueName("Device Type", TreeView1.SelectedNode.Nodes)),
                        New XAttribute("Type", 0)})

            Dim n As New TreeNode(x.Attribute("Name"))
            n.Tag = x
            TreeView1.SelectedNode.Nodes.Add(n)
            n.Name = n.FullPath
            ' The selected node's Tag is an Object, so Add is resolved at runtime on the
            ' manufacturer XElement. This puts the new element in the same document the tree
            ' shows.
            TreeView1.SelectedNode.Tag.Add(x)
            TreeView1.SelectedNode = n
        Else
            MessageBox.Show("Please select a Manufacture node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
End Class
