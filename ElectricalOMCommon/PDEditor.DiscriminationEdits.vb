' Event handlers for an editor form over an XML tree of manufacturer, device type, device family
' and device binders, where `_x` holds the binder for the selected tree node. Most handlers return
' early while `underTreeSelect` is set, so filling the controls from a newly selected node does
' not write back into the model. They then branch on the runtime type of `_x` and edit it or its
' XML directly. The settings copy handler fills the shared `SettingsToPaste` /
' `SettingsListToPaste` buffers, and the paste handlers read them, so a copy must come before a
' paste. Discrimination tables are built in bulk from a dialog, and the tolerance and limit tools
' rewrite settings attributes in place.
Imports DevExpress.Drawing.Internal.Fonts
Imports DevExpress.XtraGauges.Core.Model
Imports MiviTro.Geometry
Imports MiviTro.Generics
Imports MiviTro.Render

Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks the descendants of `n` depth-first, not `n` itself. Each child is made the selected
    ''' node before `ButtonGenerateId` is clicked, so the click runs with that child as the current
    ''' selection. Recursion then continues into the child's own children.
    ''' </summary>
    Public Sub fixNode(n As TreeNode)

        For Each a As TreeNode In n.Nodes

            TreeView1.SelectedNode = a
            ButtonGenerateId.PerformClick()
            If a.Nodes.Count > 0 Then
                fixNode(a)
            End If


        Next
    End Sub

    ''' <summary>
    ''' Runs `fixNode` for every top-level node except one whose text is exactly "Generic". Only the
    ''' descendants of each root are processed, because `fixNode` skips the node passed to it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        For Each n As TreeNode In TreeView1.Nodes
            If n.Text = "Generic" Then
                Continue For
            End If
            fixNode(n)
        Next

    End Sub

    ''' <summary>
    ''' Copies the text box into the selected family's `DiscriminationReferenceCatalog` as each
    ''' character is typed. It does nothing when no node is selected or when the selected binder is
    ''' not a family.
    ''' </summary>
    Private Sub TextBoxDiscriminationReferenceCatalog_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDiscriminationReferenceCatalog.TextChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        If TypeOf Me._x Is DeviceFamelyXBinder Then
            DirectCast(Me._x, DeviceFamelyXBinder).DiscriminationReferenceCatalog = sender.text
        End If
    End Sub

    ''' <summary>
    ''' The combo index is used directly into `DeviceFamelyXBindersDiscimination`, so that list must
    ''' stay in the same order as the combo items. The table is shown only when `SetDownStream`
    ''' returns True. The family and device branches pass the same downstream family.
    ''' </summary>
    Private Sub ComboBoxAvailableDevicesForDiscrimination_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxAvailableDevicesForDiscrimination.SelectedIndexChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If TreeView1.SelectedNode Is Nothing Then
            Exit Sub
        End If
        ' An empty list (no other family to pick) leaves SelectedIndex at -1.
        If ComboBoxAvailableDevicesForDiscrimination.SelectedIndex < 0 Then
            Exit Sub
        End If

        If TypeOf Me._x Is DeviceFamelyXBinder Then
            Dim D As DeviceFamelyXBinder = Me._x
            Dim DownDF As DeviceFamelyXBinder = DeviceFamelyXBindersDiscimination(ComboBoxAvailableDevicesForDiscrimination.SelectedIndex())
            DiscriminatioTable.Visible = DiscriminatioTable.SetDownStream(DownDF)
        ElseIf TypeOf Me._x Is DeviceInXBinder Then
            Dim D As DeviceInXBinder = Me._x
            Dim DownDF As DeviceFamelyXBinder = DeviceFamelyXBindersDiscimination(ComboBoxAvailableDevicesForDiscrimination.SelectedIndex())
            DiscriminatioTable.Visible = DiscriminatioTable.SetDownStream(DownDF)
        End If
    End Sub

    ''' <summary>
    ''' Handles both "create" menu items and uses `sender` to tell them apart. With settings, each
    ''' upstream device in `UpsIns` gets its own table on its family, keyed by the device `Id`.
    ''' Without settings, each family in `Ups` gets one table with a Nothing id. For every up/down
    ''' pair, the table is added, fetched back, and `Total` is reset to "False". Then exactly one
    ''' mode is applied, in priority order: threshold, then total, then the grid values.
    ''' </summary>
    Private Sub CreateGroupDiscrimintationTablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateGroupDiscrimintationTablesToolStripMenuItem.Click, CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem.Click
        If TypeOf Me._x Is ManufactureXBinder Then
            Dim D As DiscriminationGroupEditor = New DiscriminationGroupEditor()
            Dim M As ManufactureXBinder = Me._x
            D.Manufacture = M
            If sender Is CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem Then
                D.AddDevicewithSettings = True
            End If

            If D.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If D.AddDevicewithSettings Then
                    For Each dUps As DeviceInXBinder In D.UpsIns
                        ' The reference catalog from the dialog overwrites the family's value once
                        ' per upstream device, so devices that share a family leave it with the
                        ' same text.
                        dUps.DeviceFamelyXBinder.DiscriminationReferenceCatalog = D.TextBox1.Text
                        For Each dDowns As DeviceFamelyXBinder In D.Downs

                            dUps.DeviceFamelyXBinder.AddDiscriminationTable(dDowns, D.CheckBoxKA.Checked, dUps.Id)
                            Dim xxD As XElement = dUps.DeviceFamelyXBinder.getDiscriminationTable(dDowns, dUps.Id)
                            ' Existing `D_` attributes are collected first and removed afterwards,
                            ' because removing them while enumerating `Attributes()` would disturb
                            ' the enumeration. The grid then fully replaces the old ratings pairs
                            ' on this path.
                            Dim toDel As List(Of XAttribute) = New List(Of XAttribute)()
                            For Each nxa As XAttribute In xxD.Attributes()
                                If nxa.Name.ToString().StartsWith("D_") Then
                                    toDel.Add(nxa)
                                End If
                            Next

                            For Each nxa As XAttribute In toDel
                                nxa.Remove()
                            Next
                            If xxD.Attribute("Total") IsNot Nothing Then
                                xxD.Attribute("Total").Value = False.ToString()
                            End If

                            ' Threshold wins when both threshold and total are checked. In that
                            ' case `Total` stays at the "False" written just above.
                            If D.CheckBoxUseThreshold.Checked Then
                                xxD.SetAttributeValue("DiscriminationUseLimit", True)
                                xxD.SetAttributeValue("Up_Down_In_Limit", D.NumericUpDown1.Value)
                            ElseIf D.CheckBoxTotal.Checked Then
                                If xxD.Attribute("Total") Is Nothing Then
                                    xxD.Add(New XAttribute("Total", True.ToString()))
                                Else
                                    xxD.Attribute("Total").Value = True.ToString()
                                End If
                            Else
                                Dim dg As DataGridView = D.dg

                                ' Rows index downstream ratings and columns index upstream
                                ' ratings. For example, if `commonUpRatings(2)` is 63 and
                                ' `commonDownRatings(0)` is 16, the cell at row 0, column 2 is
                                ' stored as `D_63_16`. Empty or non-numeric cells are skipped, so
                                ' any attribute they would address keeps its previous value.
                                For i = 0 To dg.Rows.Count - 1
                                    For k As Integer = 0 To dg.Columns.Count - 1
                                        If dg.Rows(i).Cells(k).Value IsNot Nothing Then

                                            If dg.Rows(i).Cells(k).Value.ToString.Length > 0 Then
                                                If IsNumeric(dg.Rows(i).Cells(k).Value) Then
                                                    Dim key = "D_" & D.commonUpRatings(k) & "_" & D.commonDownRatings(i)
                                                    If xxD.Attribute(key) Is Nothing Then
                                                        xxD.Add(New XAttribute(key, dg.Rows(i).Cells(k).Value))
                                                    Else
                                                        xxD.Attribute(key).Value() = dg.Rows(i).Cells(k).Value
                                                    End If

                                                End If

                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    Next
                Else
                    For Each dUps As DeviceFamelyXBinder In D.Ups
                        dUps.DiscriminationReferenceCatalog = D.TextBox1.Text
                        For Each dDowns As DeviceFamelyXBinder In D.Downs

                            ' Unlike the per-device path, old `D_` attributes are not removed
                            ' here. Grid cells left blank keep whatever pairs the table already
                            ' held.
                            dUps.AddDiscriminationTable(dDowns, D.CheckBoxKA.Checked, Nothing)
                            Dim xxD As XElement = dUps.getDiscriminationTable(dDowns, Nothing)
                            If xxD.Attribute("Total") IsNot Nothing Then
                                xxD.Attribute("Total").Value = False.ToString()
                            End If
                            If D.CheckBoxUseThreshold.Checked Then
                                xxD.SetAttributeValue("DiscriminationUseLimit", True)
                                xxD.SetAttributeValue("Up_Down_In_Limit", D.NumericUpDown1.Value)
                            ElseIf D.CheckBoxTotal.Checked Then
                                If xxD.Attribute("Total") Is Nothing Then
                                    xxD.Add(New XAttribute("Total", True.ToString()))
                                Else
                                    xxD.Attribute("Total").Value = True.ToString()
                                End If
                            Else
                                Dim dg As DataGridView = D.dg

                                For i = 0 To dg.Rows.Count - 1
                                    For k As Integer = 0 To dg.Columns.Count - 1
                                        If dg.Rows(i).Cells(k).Value IsNot Nothing Then

                                            If dg.Rows(i).Cells(k).Value.ToString.Length > 0 Then
                                                If IsNumeric(dg.Rows(i).Cells(k).Value) Then
                                                    Dim key = "D_" & D.commonUpRatings(k) & "_" & D.commonDownRatings(i)
                                                    If xxD.Attribute(key) Is Nothing Then
                                                        xxD.Add(New XAttribute(key, dg.Rows(i).Cells(k).Value))
                                                    Else
                                                        xxD.Attribute(key).Value() = dg.Rows(i).Cells(k).Value
                                                    End If

                                                End If

                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        Next
                    Next
                End If

            End If

        Else
            MessageBox.Show("Select a Manufacturer")
        End If
    End Sub

    ''' <summary>
    ''' The grid is the `SourceControl` of the context menu that owns this item, so the same handler
    ''' serves any grid the menu is attached to. `InsertCopy(indx, indx + 1)` puts a duplicate of
    ''' the first selected cell's row directly below it. Nothing happens when no cell is selected.
    ''' </summary>
    Private Sub InsertRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowToolStripMenuItem.Click
        Dim t As ToolStripMenuItem = sender
        If CType(CType(CType(t, ToolStripItem).Owner, ContextMenuStrip).SourceControl, DataGridView).SelectedCells.Count > 0 Then
            Dim indx As Integer = CType(CType(CType(t, ToolStripItem).Owner, ContextMenuStrip).SourceControl, DataGridView).SelectedCells(0).RowIndex
            CType(CType(CType(t, ToolStripItem).Owner, ContextMenuStrip).SourceControl, DataGridView).Rows.InsertCopy(indx, indx + 1)
        End If
    End Sub

    ''' <summary>
    ''' The version is updated only when the whole text parses as an `Int32`. Intermediate or
    ''' invalid input such as an empty box leaves the previous version in place.
    ''' </summary>
    Private Sub TextBoxManufactureVersion_TextChanged(sender As Object, e As EventArgs) Handles TextBoxManufactureVersion.TextChanged
        Dim newversion As Integer
        If underTreeSelect Then
            Exit Sub
        End If
        If Int32.TryParse(sender.text, newversion) Then
            If TypeOf Me._x Is ManufactureXBinder Then
                DirectCast(Me._x, ManufactureXBinder).Version = newversion
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the DC flag on the selected manufacturer; other binder types ignore the change.
    ''' </summary>
    Private Sub CheckBoxDC_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDC.CheckedChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If TypeOf Me._x Is ManufactureXBinder Then
            DirectCast(Me._x, ManufactureXBinder).DC = CheckBoxDC.Checked
        End If
    End Sub


    ''' <summary>
    ''' Stores the HV flag on the selected manufacturer; other binder types ignore the change.
    ''' </summary>
    Private Sub CheckBoxHV_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHV.CheckedChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If TypeOf Me._x Is ManufactureXBinder Then
            DirectCast(Me._x, ManufactureXBinder).HV = CheckBoxHV.Checked
        End If
    End Sub

    ''' <summary>
    ''' Each copy clears both buffers, so only the most recent copy can be pasted. A device
    ''' contributes one `Settings` element. A family contributes one entry per device in document
    ''' order, and the entry is Nothing for a device without settings. A device without settings
    ''' falls through to the message.
    ''' </summary>
    Private Sub ClipCopySettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipCopySettingsToolStripMenuItem.Click
        SettingsToPaste = Nothing
        SettingsListToPaste = New List(Of XElement)()
        If TypeOf Me._x Is DeviceInXBinder AndAlso Me._x.HasSettings Then
            SettingsToPaste = DirectCast(Me._x, DeviceInXBinder).x.Element("Settings")
        ElseIf TypeOf Me._x Is DeviceFamelyXBinder Then
            For Each dv As XElement In DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements
                SettingsListToPaste.Add(dv.Element("Settings"))
            Next
        Else
            MessageBox.Show("Device only with settings")
        End If

    End Sub

    ''' <summary>
    ''' Every paste adds `New XElement(...)`, which is a deep copy. The buffered element therefore
    ''' stays reusable, and the targets never share nodes with the source.
    ''' </summary>
    Private Sub ClipPasteSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipPasteSettingsToolStripMenuItem.Click
        If TypeOf Me._x Is DeviceInXBinder AndAlso SettingsToPaste IsNot Nothing Then
            If DirectCast(Me._x, DeviceInXBinder).x.Element("Settings") IsNot Nothing Then
                DirectCast(Me._x, DeviceInXBinder).x.Element("Settings").Remove()
            End If
            DirectCast(Me._x, DeviceInXBinder).x.Add(New XElement(SettingsToPaste))
        ElseIf TypeOf Me._x Is DeviceFamelyXBinder AndAlso SettingsListToPaste IsNot Nothing AndAlso SettingsListToPaste.Count = DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements.Count Then
            Dim i As Integer = 0

            For Each dv As XElement In DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements
                If SettingsListToPaste(i) IsNot Nothing Then

                    If dv.Element("Settings") IsNot Nothing Then
                        dv.Element("Settings").Remove()
                    End If
                    dv.Add(New XElement(SettingsListToPaste(i)))
                End If
                i += 1
            Next
        Else
            MessageBox.Show("Device or device famely only with settings")
        End If
    End Sub

    ''' <summary>
    ''' The selected index is stored as the relay type value, so the combo items must stay in relay
    ''' type order. For a device, the value is written to its parent family and therefore applies to
    ''' every device in that family.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxRelayType.SelectedIndexChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If ComboBoxRelayType.SelectedIndex < 0 Then
            Exit Sub
        End If
        If TypeOf Me._x Is DeviceInXBinder Then
            DirectCast(Me._x, DeviceInXBinder).DeviceFamelyXBinder.RelayType = ComboBoxRelayType.SelectedIndex()
        ElseIf TypeOf Me._x Is DeviceFamelyXBinder Then
            DirectCast(Me._x, DeviceFamelyXBinder).RelayType = ComboBoxRelayType.SelectedIndex()
        End If
    End Sub

    ''' <summary>
    ''' Scales column 1 of every row by 1000 and rounds to two decimals; for example, 0.0125 becomes
    ''' 12.5. Each click multiplies again, so clicking twice gives a factor of one million.
    ''' </summary>
    Private Sub ToolStripButton2_Click_1(sender As Object, e As EventArgs) Handles ToolStripButtonFixLimX1000.Click
        For Each r As DataGridViewRow In DataGridViewCurrentLimitingAmps.Rows
            r.Cells(1).Value = Math.Round(CDbl(r.Cells(1).Value * 1000), 2)
        Next
    End Sub

    ''' <summary>
    ''' Writes the grid into every sibling of the selected node's element, including the element
    ''' itself. Each sibling's `CLimit` is created if missing and then emptied, so it ends up
    ''' holding only the grid's points. Each row becomes `&lt;P x=.. y=..&gt;`. Rows with either
    ''' cell empty, such as the new-row placeholder, are skipped.
    ''' </summary>
    Private Sub ToolStripButtonFixLimReverse_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFixLimReverse.Click
        Dim ts As TreeNode = TreeView1.SelectedNode
        If ts IsNot Nothing AndAlso TypeOf ts.Tag Is XElement Then
            Dim x As XElement = TreeView1.SelectedNode.Tag
            For Each xx As XElement In x.Parent.Elements
                If xx.Element("CLimit") Is Nothing Then
                    xx.Add(New XElement("CLimit"))
                End If
                If xx.Element("CLimit") IsNot Nothing Then
                    xx.Element("CLimit").RemoveNodes()
                    For Each r As DataGridViewRow In DataGridViewCurrentLimitingAmps.Rows
                        If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                            Dim nn As XElement = New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value))
                            xx.Element("CLimit").Add(nn)
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Writes `GC_Multiplier` on the device's `Settings/GCs` element, creating the attribute on
    ''' first use. Devices without a `GCs` section are left unchanged.
    ''' </summary>
    Private Sub CheckBoxGFMultiplierToRaring_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGFMultiplierToRaring.CheckedChanged
        If underTreeSelect Then
            Exit Sub
        End If
        If TypeOf Me._x Is DeviceInXBinder Then
            Dim x As XElement = DirectCast(Me._x, DeviceInXBinder).x
            If x.Element("Settings") IsNot Nothing AndAlso
                x.Element("Settings").Element("GCs") IsNot Nothing Then
                If x.Element("Settings").Element("GCs").Attribute("GC_Multiplier") Is Nothing Then
                    x.Element("Settings").Element("GCs").Add(New XAttribute("GC_Multiplier", CheckBoxGFMultiplierToRaring.Checked))
                Else
                    x.Element("Settings").Element("GCs").Attribute("GC_Multiplier").Value = CheckBoxGFMultiplierToRaring.Checked
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Requires a single-device copy first, because only that fills `SettingsToPaste`. Each target
    ''' device gets its own deep copy, and its previous `Settings` element is replaced. At device
    ''' type level, the paste reaches every device of every family, so it runs only after the user
    ''' confirms.
    ''' </summary>
    Private Sub PasteSettingsToAllDevicesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteSettingsToAllDevicesToolStripMenuItem.Click
        If TypeOf Me._x Is DeviceFamelyXBinder AndAlso SettingsToPaste IsNot Nothing Then
            For Each dv As XElement In DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements
                If dv.Element("Settings") IsNot Nothing Then
                    dv.Element("Settings").Remove()
                End If
                dv.Add(New XElement(SettingsToPaste))
            Next
        ElseIf TypeOf Me._x Is DeviceTypeXBinder AndAlso SettingsToPaste IsNot Nothing Then
            If MessageBox.Show("Paste to all families below!!!. Please confirm!!!", "Warning!!!", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = System.Windows.Forms.DialogResult.OK Then
                For Each df As DeviceFamelyXBinder In DirectCast(Me._x, DeviceTypeXBinder).DeviceFamelyXBinders
                    For Each dv As XElement In df.x.Element("Devices").Elements
                        If dv.Element("Settings") IsNot Nothing Then
                            dv.Element("Settings").Remove()
                        End If
                        dv.Add(New XElement(SettingsToPaste))
                    Next
                Next
            End If

        Else
            MessageBox.Show("Device famely only. Copy device settrings first")
        End If
    End Sub

    ''' <summary>
    ''' One handler serves both menu items. `SCToolStripMenuItem10Per` sets every element under
    ''' `Settings/SCs/SC` to `Tmin` 0.9 and `Tmax` 1.1, and the other item sets 0.8 and 1.2. A
    ''' family applies this to each of its devices, and a device applies it to itself only. Devices
    ''' without an `SCs` section are skipped.
    ''' </summary>
    Private Sub SCToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SCToolStripMenuItem1.Click, SCToolStripMenuItem10Per.Click

        If TypeOf Me._x Is DeviceFamelyXBinder Then
            For Each dv As XElement In DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements
                If dv.Element("Settings") IsNot Nothing AndAlso
                    dv.Element("Settings").Element("SCs") IsNot Nothing Then

                    For Each attr As XElement In dv.Element("Settings").Element("SCs").Element("SC").Elements()
                        If sender Is SCToolStripMenuItem10Per Then
                            attr.Attribute("Tmin").Value = "0.9"
                            attr.Attribute("Tmax").Value = "1.1"
                        Else
                            attr.Attribute("Tmin").Value = "0.8"
                            attr.Attribute("Tmax").Value = "1.2"
                        End If

                    Next
                End If

            Next
        ElseIf TypeOf Me._x Is DeviceInXBinder Then
            With DirectCast(Me._x, DeviceInXBinder).x
                If .Element("Settings") IsNot Nothing AndAlso
                 .Element("Settings").Element("SCs") IsNot Nothing Then

                    For Each attr As XElement In .Element("Settings").Element("SCs").Element("SC").Elements()
                        If sender Is SCToolStripMenuItem10Per Then
                            attr.Attribute("Tmin").Value = "0.9"
                            attr.Attribute("Tmax").Value = "1.1"
                        Else
                            attr.Attribute("Tmin").Value = "0.8"
                            attr.Attribute("Tmax").Value = "1.2"
                        End If
                    Next
                End If
            End With
        End If

    End Sub
    ''' <summary>
    ''' Sets `Tmin` 0.9 and `Tmax` 1.1 on every element under `Settings/ICs/IC`. The change reaches
    ''' all devices of all families for a device type, all devices for a family, or the single
    ''' selected device. Devices without an `ICs` section are skipped.
    ''' </summary>
    Private Sub IiToolStripMenuItem10per_Click(sender As Object, e As EventArgs) Handles IiToolStripMenuItem10per.Click
        If TypeOf Me._x Is DeviceTypeXBinder Then
            For Each d As DeviceFamelyXBinder In DirectCast(Me._x, DeviceTypeXBinder).DeviceFamelyXBinders()
                For Each dv As XElement In d.x.Element("Devices").Elements
                    If dv.Element("Settings") IsNot Nothing AndAlso
                        dv.Element("Settings").Element("ICs") IsNot Nothing Then

                        For Each attr As XElement In dv.Element("Settings").Element("ICs").Element("IC").Elements()
                            attr.Attribute("Tmin").Value = "0.9"
                            attr.Attribute("Tmax").Value = "1.1"
                        Next
                    End If
                Next
            Next
        ElseIf TypeOf Me._x Is DeviceFamelyXBinder Then
            For Each dv As XElement In DirectCast(Me._x, DeviceFamelyXBinder).x.Element("Devices").Elements
                If dv.Element("Settings") IsNot Nothing AndAlso
                    dv.Element("Settings").Element("ICs") IsNot Nothing Then

                    For Each attr As XElement In dv.Element("Settings").Element("ICs").Element("IC").Elements()
                        attr.Attribute("Tmin").Value = "0.9"
                        attr.Attribute("Tmax").Value = "1.1"
                    Next
                End If
            Next
        ElseIf TypeOf Me._x Is DeviceInXBinder Then
            With DirectCast(Me._x, DeviceInXBinder).x
                If .Element("Settings") IsNot Nothing AndAlso
                 .Element("Settings").Element("ICs") IsNot Nothing Then

                    For Each attr As XElement In .Element("Settings").Element("ICs").Element("IC").Elements()
                        attr.Attribute("Tmin").Value = "0.9"
                        attr.Attribute("Tmax").Value = "1.1"
                    Next
                End If
            End With
        End If
    End Sub
End Class
