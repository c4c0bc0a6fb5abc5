' Loads a device's XML description into the editor's grids and keeps the device tree,
' type-dependent panels and some checkboxes in step with the bound XML. The Fill* methods each
' clear one or more DataGridViews and refill them from child elements of the given XElement,
' turning attributes into row cells. The LC grids form a chain: picking a row in DataGridViewLC
' fills DataGridViewLCP from LCs and records the plug elements in LCPlugs, and picking a plug
' fills DataGridViewLCV from LCPlugs. Tree handlers copy, move and reorder the XElements stored in
' node tags. The UnderFillSettingsLC and underTreeSelect flags stop handlers from reacting while
' controls are being filled in code.
Imports System.ComponentModel

Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Row indexes of DataGridViewLC must line up with the order of LCs, because the current row
    ''' index is used directly as an index into LCs.
    ''' </summary>
    Private Sub DataGridViewLC_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewLC.SelectionChanged
        ' Programmatic filling of the LC grid raises SelectionChanged too, so the handler does
        ' nothing while that flag is set.
        If UnderFillSettingsLC Then Return


        Dim tabl As DataGridView = CType(sender, DataGridView)

        If tabl.CurrentRow IsNot Nothing Then
            Dim index As Integer = tabl.CurrentRow.Index
            ' A new-row placeholder or a grid longer than LCs can give an index with no matching
            ' element, so nothing is changed in that case.
            If index < 0 OrElse index >= LCs.Count Then
                Return
            End If

            ' Both child grids and LCPlugs are cleared together so that plug row N always matches
            ' LCPlugs(N) and no values from the previous LC stay visible.
            DataGridViewLCP.Rows.Clear()
            DataGridViewLCV.Rows.Clear()
            LCPlugs.Clear()
            ' Each child of the chosen LC element is one plug and must carry a Plug attribute,
            ' whose text becomes the only cell of its row.
            For Each el As XElement In LCs(index).Elements
                DataGridViewLCP.Rows.Add(el.Attribute("Plug").Value)
                LCPlugs.Add(el)
            Next
            If DataGridViewLCP.Rows.Count > 0 Then DataGridViewLCP.Rows(0).Selected = True
        End If


    End Sub
    ''' <summary>
    ''' Second step of the LC chain: relies on LCPlugs having been filled in the same order as
    ''' DataGridViewLCP by the LC selection handler.
    ''' </summary>
    Private Sub DataGridViewLCP_SelectionChanged(sender As Object, e As EventArgs) Handles DataGridViewLCP.SelectionChanged
        If UnderFillSettingsLC Then Return

        Dim tabl As DataGridView = CType(sender, DataGridView)
        If tabl.CurrentRow IsNot Nothing Then

            Dim index As Integer = tabl.CurrentRow.Index

            If index < 0 OrElse index >= LCPlugs.Count Then
                Return
            End If


            DataGridViewLCV.Rows.Clear()
            ' Each child of a plug element becomes one row with the L, V, Tmin and Tmax attributes
            ' in that column order, and every child must have all four.
            For Each el As XElement In LCPlugs(index).Elements
                DataGridViewLCV.Rows.Add(el.Attribute("L").Value, el.Attribute("V").Value, el.Attribute("Tmin").Value, el.Attribute("Tmax").Value)
            Next

        End If
    End Sub
    ''' <summary>
    ''' A missing Settings or CTs element leaves the grid empty rather than failing; each CTs child
    ''' must have L and V attributes.
    ''' </summary>
    Public Sub FillSettingsCT(x As XElement)
        DataGridViewCT.Rows.Clear()

        If x.Element("Settings") IsNot Nothing AndAlso
          x.Element("Settings").Element("CTs") IsNot Nothing Then

            For Each el As XElement In x.Element("Settings").Element("CTs").Elements
                DataGridViewCT.Rows.Add(el.Attribute("L").Value, el.Attribute("V").Value)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Both grids are cleared even when their source element is missing, so a device without
    ''' breaking capacities does not show the previous device's rows. AC rows come from BCs and DC
    ''' rows from DCBCs, each child giving V, Icu and Ics in that order.
    ''' </summary>
    Public Sub FillBreakingCapacities(x As XElement)
        DataGridViewBreakingCapacities.Rows.Clear()
        If x.Element("BCs") IsNot Nothing Then
            Dim bc As XElement = x.Element("BCs")
            For Each el As XElement In bc.Elements
                DataGridViewBreakingCapacities.Rows.Add(el.Attribute("V").Value, el.Attribute("Icu").Value, el.Attribute("Ics").Value)
            Next
        End If

        DataGridViewBreakingCapacitiesDC.Rows.Clear()
        If x.Element("DCBCs") IsNot Nothing Then
            Dim bc As XElement = x.Element("DCBCs")
            For Each el As XElement In bc.Elements
                DataGridViewBreakingCapacitiesDC.Rows.Add(el.Attribute("V").Value, el.Attribute("Icu").Value, el.Attribute("Ics").Value)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Fills the maximum and minimum earth-fault curves as x/y pairs from EarthCurveMax and
    ''' EarthCurveMin; each grid is cleared first and stays empty when its element is absent.
    ''' </summary>
    Public Sub FillEarthFaultCurve(x As XElement)
        DataGridViewTimeAmpearsMaxEarth.Rows.Clear()
        If x.Element("EarthCurveMax") IsNot Nothing Then
            Dim curv As XElement = x.Element("EarthCurveMax")
            For Each el As XElement In curv.Elements
                DataGridViewTimeAmpearsMaxEarth.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If

        DataGridViewTimeAmpearsMinEarth.Rows.Clear()
        If x.Element("EarthCurveMin") IsNot Nothing Then
            Dim curv As XElement = x.Element("EarthCurveMin")
            For Each el As XElement In curv.Elements
                DataGridViewTimeAmpearsMinEarth.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the earth-fault curves but for the overcurrent time-current curves held in
    ''' CurveMax and CurveMin.
    ''' </summary>
    Public Sub FillTimeAmpsCurveGridView(x As XElement)
        DataGridViewTimeAmpearsMax.Rows.Clear()
        If x.Element("CurveMax") IsNot Nothing Then
            Dim curv As XElement = x.Element("CurveMax")
            For Each el As XElement In curv.Elements
                DataGridViewTimeAmpearsMax.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If

        DataGridViewTimeAmpearsMin.Rows.Clear()
        If x.Element("CurveMin") IsNot Nothing Then
            Dim curv As XElement = x.Element("CurveMin")
            For Each el As XElement In curv.Elements
                DataGridViewTimeAmpearsMin.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If
    End Sub
    ''' <summary>
    ''' One x/y grid filled from LTEnergy; cleared first so it is empty when the element is missing.
    ''' </summary>
    Public Sub FillLTEnergyGridView(x As XElement)
        DataGridViewLetThrougAmps.Rows.Clear()
        If x.Element("LTEnergy") IsNot Nothing Then
            Dim curv As XElement = x.Element("LTEnergy")
            For Each el As XElement In curv.Elements
                DataGridViewLetThrougAmps.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If
    End Sub
    ''' <summary>
    ''' One x/y grid filled from CLimit, following the same clear-then-fill rule as the other curve
    ''' grids.
    ''' </summary>
    Public Sub FillCLimitGridView(x As XElement)
        DataGridViewCurrentLimitingAmps.Rows.Clear()
        If x.Element("CLimit") IsNot Nothing Then
            Dim curv As XElement = x.Element("CLimit")
            For Each el As XElement In curv.Elements
                DataGridViewCurrentLimitingAmps.Rows.Add(el.Attribute("x").Value, el.Attribute("y").Value)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Pressing any mouse button on a node selects it first, so the context menu's Copy acts on the
    ''' node under the pointer rather than on the earlier selection.
    ''' </summary>
    Private Sub TreeView1_MouseDown(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseDown
        Dim node As TreeNode = TreeView1.GetNodeAt(e.Location)
        If node IsNot Nothing Then
            TreeView1.SelectedNode = node
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        Dim go As TreeNode = TreeView1.SelectedNode
        If go IsNot Nothing AndAlso TypeOf go.Tag Is XElement Then
            Dim xo As XElement = CType(go.Tag, XElement)

            ' Only elements named DeviceFamely may be copied; any other tagged node shows an error
            ' message instead.
            If xo.Name.LocalName = "DeviceFamely" Then

                ' LINQ to XML copies attributes and elements that already have a parent, so the
                ' clone is a deep copy and the original family is left unchanged.
                Dim clone As XElement = New XElement(xo.Name, xo.Attributes, xo.Elements)
                clone.Attribute("Name").Value = "Copy " + clone.Attribute("Name").Value
                Dim myNode As TreeNode = New TreeNode(clone.Attribute("Name").Value)
                myNode.Tag = clone

                ' The clone is added next to the original in both the XML and the tree, so it
                ' lands under the same device type.
                xo.Parent.Add(clone)

                go.Parent.Nodes.Add(myNode)
                Dim d As New DeviceFamelyXBinder(clone)
                ' The copied family and each of its devices get fresh ids so that none share an id
                ' with the original; the clone must contain a Devices element whose children have
                ' Id and Rating attributes.
                d.Id = Functions.getGUID(False)
                For Each dd As XElement In clone.Element("Devices").Elements
                    dd.Attribute("Id").Value = Functions.getGUID(False)
                    Dim rt As String = dd.Attribute("Rating").Value + " A"
                    Dim dna As DeviceInXBinder = New DeviceInXBinder(dd)

                    ' Node text is the rating plus " A", prefixed with the motor value and "M"
                    ' when MotorR is above zero; for example Rating "16" and MotorR 10 give "10M16
                    ' A".
                    If dna.MotorR > 0 Then
                        rt = dna.MotorR & "M" & rt
                    End If
                    myNode.Nodes.Add(rt).Tag = dd
                Next
                TreeView1.SelectedNode = myNode
            Else
                MessageBox.Show("You can only copy device famely nodes...",
                                "Message",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Error)
            End If
        End If


    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxType.SelectedIndexChanged
        ' The combo's SelectedIndex is cast straight to the enum, so the item order in
        ' ComboBoxType must match the order of EnumDeviceInType.
        Dim Type As DeviceType.EnumDeviceInType = CType(ComboBoxType.SelectedIndex, DeviceType.EnumDeviceInType)

        ' Every type-specific control is hidden first and then only the ones for the chosen type
        ' are shown again, so no panel from the previous type stays visible.
        PanelMCCB.Visible = False
        PanelRCD.Visible = False
        PanelMCBCurve.Visible = False
        PanelRelay.Visible = False
        CheckBoxAFD.Visible = False

        CheckBoxBDirect.Visible = True
        CheckBoxEVRCD.Visible = True

        If DeviceType.IsMCCB(Type) OrElse Type = DeviceType.EnumDeviceInType.ACB Then
            PanelMCCB.Visible = True
        Else
            Select Case Type
                Case DeviceType.EnumDeviceInType.RCCB, DeviceType.EnumDeviceInType.RCD, DeviceType.EnumDeviceInType.RCBO
                    PanelRCD.Visible = True
                Case DeviceType.EnumDeviceInType.Relay
                    PanelRelay.Visible = True
            End Select
        End If


        If Type = DeviceType.EnumDeviceInType.RCBO Or Type = DeviceType.EnumDeviceInType.Generic Then
            CheckBoxAFD.Visible = True

        End If

        ' RCD and RCCB show only the earth-fault curve page, RCBO shows both pages, and every
        ' other type shows only the overcurrent page; the Contains checks stop a page from being
        ' added twice.
        If Type = DeviceType.EnumDeviceInType.RCD Then
            TabControlCurves.TabPages.Remove(TabPageOvercurrentCurve)

            If Not TabControlCurves.TabPages.Contains(TabPageEarthCurve) Then
                TabControlCurves.TabPages.Add(TabPageEarthCurve)
            End If


        ElseIf Type = DeviceType.EnumDeviceInType.RCCB Then
            TabControlCurves.TabPages.Remove(TabPageOvercurrentCurve)

            If Not TabControlCurves.TabPages.Contains(TabPageEarthCurve) Then
                TabControlCurves.TabPages.Add(TabPageEarthCurve)
            End If
        ElseIf Type = DeviceType.EnumDeviceInType.RCBO Then
            If Not TabControlCurves.TabPages.Contains(TabPageOvercurrentCurve) Then
                TabControlCurves.TabPages.Add(TabPageOvercurrentCurve)
            End If
            If Not TabControlCurves.TabPages.Contains(TabPageEarthCurve) Then
                TabControlCurves.TabPages.Add(TabPageEarthCurve)
            End If
        Else
            If Not TabControlCurves.TabPages.Contains(TabPageOvercurrentCurve) Then
                TabControlCurves.TabPages.Add(TabPageOvercurrentCurve)
            End If

            TabControlCurves.TabPages.Remove(TabPageEarthCurve)
        End If

        If Type = DeviceType.EnumDeviceInType.Fuse Then
            CheckBoxFuse3036.Visible = True
        Else
            CheckBoxFuse3036.Visible = False
        End If


        If Type = DeviceType.EnumDeviceInType.MCB Or Type = DeviceType.EnumDeviceInType.RCBO Or Type = DeviceType.EnumDeviceInType.HPMCB Then
            PanelMCBCurve.Visible = True
        End If

        ' This test sets the final visibility of CheckBoxAFD: only MCB and RCBO show it and every
        ' other type hides it.
        If Type = DeviceType.EnumDeviceInType.MCB Or Type = DeviceType.EnumDeviceInType.RCBO Then
            CheckBoxAFD.Visible = True
        Else
            CheckBoxAFD.Visible = False
        End If

        ' When the combo is being set during tree selection, the bound object is not written back,
        ' so loading a device does not change its data.
        If underTreeSelect Then Return

        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Type = Type
            ' When the RCD panel applies and RCD_IDn is 1, it is raised to 10; the same rule is
            ' kept for single devices and for families, while device types only take the new Type.
            If PanelRCD.Visible AndAlso CType(_x, DeviceInXBinder).RCD_IDn = 1 Then
                CType(_x, DeviceInXBinder).RCD_IDn = 10
            End If
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Type = Type
            If PanelRCD.Visible AndAlso CType(_x, DeviceFamelyXBinder).RCD_IDn = 1 Then
                CType(_x, DeviceFamelyXBinder).RCD_IDn = 10
            End If
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            CType(_x, DeviceTypeXBinder).Type = Type
        End If

    End Sub

    Private Sub CheckBoxMCCBAdjustable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxMCCBAdjustable.CheckedChanged
        PanelMCCBSettings.Visible = CheckBoxMCCBAdjustable.Checked
    End Sub

    ''' <summary>
    ''' SourceControl is the control that opened the context menu, so this menu must only be
    ''' attached to DataGridViews or the cast fails.
    ''' </summary>
    Private Sub CopyToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem1.Click
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        CopyClipboard(CType(CType(ts.Owner, ContextMenuStrip).SourceControl, DataGridView))
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        PasteClipboard(CType(CType(ts.Owner, ContextMenuStrip).SourceControl, DataGridView))
    End Sub

    ''' <summary>
    ''' Removes every row of the grid that opened the menu, not just the selected rows.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        Dim ts As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        CType(CType(ts.Owner, ContextMenuStrip).SourceControl, DataGridView).Rows.Clear()
    End Sub
    Private Sub CopyClipboard(dgData As DataGridView)
        ' GetClipboardContent returns Nothing when no cells are selected, and in that case the
        ' clipboard is left unchanged.
        Dim ds As DataObject = dgData.GetClipboardContent()
        If ds IsNot Nothing Then
            Clipboard.SetDataObject(ds)
        End If
    End Sub
    Private Sub PasteClipboard(dgData As DataGridView)

        Try

            Dim s As String = Clipboard.GetText()
            ' Lines are split on line feed and each line is then split on any whitespace, so
            ' tab-separated text from a spreadsheet or from CopyClipboard maps one token to one
            ' column.
            Dim lines As String() = s.Split(vbLf)

            For Each line As String In lines
                ' Blank lines are skipped, and rows are always appended after the existing rows
                ' rather than overwriting cells.
                If line.Trim().Length > 0 Then
                    ' A VB array bound of Length gives Length+1 slots, so the last slot of row
                    ' stays Nothing.
                    Dim row As Object() = New Object(line.Split(CType(Nothing, Char())).Length) {}

                    For i As Integer = 0 To line.Split(CType(Nothing, Char())).Length - 1
                        Try
                            row(i) = line.Split(CType(Nothing, Char()))(i)
                        Catch ex As Exception
                        End Try
                    Next
                    dgData.Rows.Add(row)

                End If

            Next
        Catch ex As Exception
            ' Any failure, such as more tokens than the grid has columns, shows the message; rows
            ' added before the failure stay in the grid.
            MessageBox.Show("Error: " & ex.Message,
                            "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' One validator shared by five numeric grids; it checks CurrentCell, so it acts on the cell
    ''' the user is editing.
    ''' </summary>
    Private Sub DataGridViewTimeAmpearsMax_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewTimeAmpearsMax.CellValueChanged, _
                                                                                                                     DataGridViewLetThrougAmps.CellValueChanged, _
                                                                                                                     DataGridViewCurrentLimitingAmps.CellValueChanged, _
                                                                                                                     DataGridViewBreakingCapacities.CellValueChanged, _
                                                                                                                     DataGridViewTimeAmpearsMin.CellValueChanged
        Dim grid As DataGridView = CType(sender, DataGridView)
        ' Setting the cell to Nothing below raises CellValueChanged again, and this early return
        ' ends that second call.
        If grid.CurrentCell Is Nothing OrElse grid.CurrentCell.Value Is Nothing Then Return

        Dim d As Double
        ' Non-numeric text is rejected by clearing the cell, which leaves the cell empty rather
        ' than keeping the bad text.
        If Not Double.TryParse(Convert.ToString(grid.CurrentCell.FormattedValue), d) Then
            MessageBox.Show("Please enter numeric value", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            grid.CurrentCell.Value = Nothing
            Return
        End If
        ' Commas become dots and minus signs are removed, so "-2,5" is stored as "2.5"; this
        ' assignment raises the event again, and the cleaned value then passes the checks.
        grid.CurrentCell.Value = grid.CurrentCell.Value.ToString.Replace(",", ".").Replace("-", "")
        ' The stored string is compared with 0 numerically, so entries such as "0" or "0.0" are
        ' cleared.
        If grid.CurrentCell.Value = 0 Then
            MessageBox.Show("Please enter > 0 value", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            grid.CurrentCell.Value = Nothing
            Return
        End If

    End Sub


    Private Sub TreeView1_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles TreeView1.ItemDrag

        ' Dragging starts only for nodes tagged with an XElement, and only a Move effect is
        ' offered.
        If TypeOf (e.Item) Is TreeNode AndAlso TypeOf (CType(e.Item, TreeNode).Tag) Is XElement Then
            Dim node As TreeNode = CType(e.Item, TreeNode)
            Dim xd As XElement = CType(node.Tag, XElement)
            TreeView1.DoDragDrop(e.Item, DragDropEffects.Move)
        End If
    End Sub

    Private Sub TreeView1_DragDrop(sender As Object, e As DragEventArgs) Handles TreeView1.DragDrop

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode") Then
            ' Drop coordinates arrive in screen space and must be converted to client space before
            ' GetNodeAt can find the target node.
            Dim p As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeNode = DirectCast(sender, TreeView).GetNodeAt(p)
            Dim draggedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            If targetNode Is draggedNode Then Return

            ' Moving a family: a DeviceFamely dropped onto a DeviceType other than its own parent
            ' is detached from its XML parent and appended under the target type's element.
            If targetNode IsNot draggedNode.Parent AndAlso
                TypeOf (targetNode.Tag) Is XElement AndAlso
                CType(targetNode.Tag, XElement).Name.LocalName = "DeviceType" AndAlso
                TypeOf (draggedNode.Tag) Is XElement AndAlso
                CType(draggedNode.Tag, XElement).Name.LocalName = "DeviceFamely" Then
                Dim xo As XElement = CType(draggedNode.Tag, XElement)
                xo.Remove()
                ' The tree node is rebuilt under the target with its direct child nodes, which
                ' keeps the device nodes and their tags, and the old node is then removed.
                Dim myNode = targetNode.Nodes.Add(draggedNode.Text)
                myNode.Tag = draggedNode.Tag
                For Each n As TreeNode In draggedNode.Nodes
                    myNode.Nodes.Add(n.Text).Tag = n.Tag
                Next

                CType(targetNode.Tag, XElement).Add(xo)
                targetNode.Expand()
                draggedNode.Remove()
                TreeView1.SelectedNode = myNode
            ElseIf targetNode.Parent Is draggedNode.Parent AndAlso
                    TypeOf (targetNode.Tag) Is XElement AndAlso
                    TypeOf (draggedNode.Tag) Is XElement AndAlso
                    CType(draggedNode.Tag, XElement).Name.LocalName = CType(targetNode.Tag, XElement).Name.LocalName AndAlso
                    draggedNode.Text <> "Generic" Then
                Dim t As TreeNode
                t = draggedNode
                Dim sender1 As XElement = CType(targetNode.Tag, XElement)
                Dim dragged As String = t.Name
                Dim newDraged As XElement

                ' A deep copy of the dragged element is placed next to the target before the
                ' original is removed, so the target element is still in the XML when the copy is
                ' placed beside it.
                newDraged = New XElement(CType(draggedNode.Tag, XElement))
                ' Dragging down puts the element after the target and dragging up puts it before,
                ' so dragging index 1 onto index 3 leaves it just below the former index 3.
                If targetNode.Index > draggedNode.Index Then
                    sender1.AddAfterSelf(newDraged)
                Else
                    sender1.AddBeforeSelf(newDraged)
                End If

                CType(draggedNode.Tag, XElement).Remove()

                ' The whole tree is rebuilt from genDevs and then Devs so that node order follows
                ' the new XML order; BeginUpdate stops the tree from repainting during the
                ' rebuild.
                TreeView1.BeginUpdate()
                TreeView1.Nodes.Clear()
                LoadDevs(genDevs)
                LoadDevs(Devs)
                TreeView1.EndUpdate()

                ' The moved node is found again by its Name key, searching all levels, because the
                ' rebuild replaces every node object.
                If dragged IsNot Nothing AndAlso dragged <> "" Then
                    Dim s = TreeView1.Nodes.Find(dragged, True)
                    If s.Length > 0 Then
                        TreeView1.SelectedNode = s(0)
                        TreeView1.SelectedNode.EnsureVisible()

                    End If
                End If

            End If
        End If
    End Sub

    Private Sub TreeView1_DragOver(sender As Object, e As DragEventArgs) Handles TreeView1.DragOver
        ' The default is no drop; Move is granted only over a node other than the dragged one that
        ' is tagged with an XElement. DragDrop then applies its own stricter rules.
        e.Effect = DragDropEffects.None

        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode") Then
            Dim p As Point = DirectCast(sender, TreeView).PointToClient(New Point(e.X, e.Y))
            Dim targetNode As TreeNode = DirectCast(sender, TreeView).GetNodeAt(p)
            Dim draggedNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)


            If targetNode IsNot draggedNode And targetNode IsNot Nothing Then
                ' Selecting the node under the pointer highlights the current drop target while
                ' dragging.
                TreeView1.SelectedNode = targetNode

                If targetNode.Tag IsNot Nothing AndAlso TypeOf (targetNode.Tag) Is XElement Then
                    TreeView1.SelectedNode = targetNode

                    e.Effect = DragDropEffects.Move

                End If
            End If
        End If
    End Sub

    Private Sub CheckBoxI2t_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxI2t.CheckedChanged
        PanelI2t.Visible = CheckBoxI2t.Checked
        ' The panel always follows the checkbox, but the XML is written only when the user changes
        ' it on a single device, not during tree selection.
        If underTreeSelect Then Return
        If TypeOf (_x) Is DeviceInXBinder Then
            Dim x As XElement = _x.x
            If x.Element("Settings") IsNot Nothing AndAlso
                x.Element("Settings").Element("STs") IsNot Nothing Then
                ' Writes to the first ST element under Settings/STs, creating the I2t and
                ' I2t_multiplier attributes when missing; the STs element must contain an ST
                ' child.
                Dim el As XElement = x.Element("Settings").Element("STs").Element("ST")
                If el.Attribute("I2t") IsNot Nothing Then
                    el.Attribute("I2t").Value = If(CheckBoxI2t.Checked, "1", "0")
                Else
                    el.Add(New XAttribute("I2t", If(CheckBoxI2t.Checked, "1", "0")))
                End If
                ' The current multiplier is stored together with the flag, so turning I2t on also
                ' saves the value in the spin box.
                If el.Attribute("I2t_multiplier") IsNot Nothing Then
                    el.Attribute("I2t_multiplier").Value = NumericUpDownI2tMultiplier.Value
                Else
                    el.Add(New XAttribute("I2t_multiplier", NumericUpDownI2tMultiplier.Value))

                End If

            End If
        End If
    End Sub

    Private Sub CheckBoxI2tGround_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxI2tGround.CheckedChanged
        PanelI2tGround.Visible = CheckBoxI2tGround.Checked
        If underTreeSelect Then Return
        If TypeOf (_x) Is DeviceInXBinder Then
            Dim x As XElement = _x.x
            ' Unlike the ST case, the ground flag is only updated when the GTs element already has
            ' an I2t attribute; it is never created here.
            If x.Element("Settings") IsNot Nothing AndAlso
                x.Element("Settings").Element("GTs") IsNot Nothing AndAlso
                x.Element("Settings").Element("GTs").Attribute("I2t") IsNot Nothing Then

                If CheckBoxI2tGround.Checked Then
                    x.Element("Settings").Element("GTs").Attribute("I2t").Value = "1"
                Else
                    x.Element("Settings").Element("GTs").Attribute("I2t").Value = "0"
                End If
            End If
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            ' For a family, the same flag is written to every device in the family, skipping
            ' devices whose GTs element lacks the attribute.
            For Each d As DeviceInXBinder In CType(_x, DeviceFamelyXBinder).DeviceInXBinders
                Dim x As XElement = d.x
                If x.Element("Settings") IsNot Nothing AndAlso
                    x.Element("Settings").Element("GTs") IsNot Nothing AndAlso
                    x.Element("Settings").Element("GTs").Attribute("I2t") IsNot Nothing Then

                    If CheckBoxI2tGround.Checked Then
                        x.Element("Settings").Element("GTs").Attribute("I2t").Value = "1"
                    Else
                        x.Element("Settings").Element("GTs").Attribute("I2t").Value = "0"
                    End If
                End If
            Next
        End If


    End Sub

End Class
