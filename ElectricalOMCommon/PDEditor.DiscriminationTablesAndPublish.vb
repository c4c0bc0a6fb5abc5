' Handles three jobs for the device editor form: setting up the discrimination-table tab,
' publishing the device catalogs, and the editing handlers that act on the selected tree item. All
' of them work on the shared `_x`, which is the binder for the selected tree node. The
' `underTreeSelect` flag is raised while the code changes controls itself, so handlers that test
' it treat the change as programmatic and write nothing back. Publishing walks each XML document
' from manufacturer to device type, family and device. It binary-serializes every visible object
' into its own file and then saves a compact XML index of what it wrote.
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Runtime.Serialization
Imports System.IO

Partial Public Class PDEditor
    Inherits Form

#Region "Discriminatin Table"
    ''' <summary>
    ''' Fills the discrimination combo with every other family from every device type under the
    ''' family element's grandparent, which is the manufacturer level in the hierarchy `PublishDevs`
    ''' walks. For a device, its own family is the reference. Devices without settings lose the tab
    ''' instead.
    ''' </summary>
    Private Sub initTabPageDiscriminationTables()
        If TypeOf _x Is DeviceFamelyXBinder Then
            DiscriminatioTable.Init(_x)

            Dim DeviceFamelyXBinder = CType(_x, DeviceFamelyXBinder)
            ' The combo items and `DeviceFamelyXBindersDiscimination` are cleared and filled
            ' together in the same order, because the button handler uses the combo's
            ' `SelectedIndex` to index the list.
            ComboBoxAvailableDevicesForDiscrimination.Items.Clear()
            DeviceFamelyXBindersDiscimination.Clear()
            For Each typeXml In DeviceFamelyXBinder.x.Parent.Parent.Elements()
                Dim DeviceTypeXBinder = New DeviceTypeXBinder(typeXml)
                For Each candidateFamily In DeviceTypeXBinder.DeviceFamelyXBinders
                    ' Each pass builds new binder objects, so the family is excluded by comparing
                    ' the underlying `XElement` references rather than the binders.
                    If candidateFamily.x IsNot DeviceFamelyXBinder.x Then
                        ComboBoxAvailableDevicesForDiscrimination.Items.Add($"{candidateFamily.Type.ToString} - {candidateFamily.Name}")
                        DeviceFamelyXBindersDiscimination.Add(candidateFamily)
                    End If
                Next
            Next
            If ComboBoxAvailableDevicesForDiscrimination.Items.Count > 0 Then
                ' The first candidate is preselected with the flag raised, so flag-checking
                ' handlers see a programmatic change. With no candidates, nothing is selected and
                ' the Add button returns early.
                underTreeSelect = True
                ComboBoxAvailableDevicesForDiscrimination.SelectedIndex = 0
                underTreeSelect = False
            End If

        ElseIf TypeOf _x Is DeviceInXBinder Then
            ' This branch repeats the family branch but takes the device's parent family as the
            ' reference and excludes it.
            Dim DeviceInXBinder = CType(_x, DeviceInXBinder)
            If DeviceInXBinder.HasSettings Then
                DiscriminatioTable.Init(_x)

                ComboBoxAvailableDevicesForDiscrimination.Items.Clear()
                DeviceFamelyXBindersDiscimination.Clear()
                For Each typeXml In DeviceInXBinder.DeviceFamelyXBinder.x.Parent.Parent.Elements()
                    Dim DeviceTypeXBinder = New DeviceTypeXBinder(typeXml)
                    For Each candidateFamily In DeviceTypeXBinder.DeviceFamelyXBinders
                        If candidateFamily.x IsNot DeviceInXBinder.DeviceFamelyXBinder.x Then
                            ComboBoxAvailableDevicesForDiscrimination.Items.Add($"{candidateFamily.Type.ToString} - {candidateFamily.Name}")
                            DeviceFamelyXBindersDiscimination.Add(candidateFamily)
                        End If
                    Next
                Next
                If ComboBoxAvailableDevicesForDiscrimination.Items.Count > 0 Then
                    underTreeSelect = True
                    ComboBoxAvailableDevicesForDiscrimination.SelectedIndex = 0
                    underTreeSelect = False
                End If
            Else
                ' The tab is only removed here. Nothing in this method puts it back for a later
                ' node.
                If TabControl1.TabPages.Contains(TabPageDiscriminationTables) Then
                    TabControl1.TabPages.Remove(TabPageDiscriminationTables)
                End If

            End If
        Else
            ' Any other node type, such as a manufacturer or device type, gets only an error
            ' message, and the combo keeps its previous contents.
            MessageBox.Show("Select a device famely node", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub
    Private Sub ButtonAddDeviceForDiscrimination_Click(sender As Object, e As EventArgs) Handles ButtonAddDeviceForDiscrimination.Click
        ' SelectedIndex is -1 when the combo is empty or nothing is chosen, and indexing the
        ' parallel list with it would throw.
        If ComboBoxAvailableDevicesForDiscrimination.SelectedIndex < 0 Then Return
        ' The same index picks the family from the list that was filled alongside the combo items.
        DiscriminatioTable.InitDownStream(DeviceFamelyXBindersDiscimination(ComboBoxAvailableDevicesForDiscrimination.SelectedIndex))
        ' Calls the combo's selection handler directly so the view refreshes after the downstream
        ' change, even though the selection itself stayed the same.
        ComboBoxAvailableDevicesForDiscrimination_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub ButtonDeleteDescrimination_Click(sender As Object, e As EventArgs) Handles ButtonDeleteDescrimination.Click
        ' Afterwards the selection handler is re-run for the same refresh as after an add.
        DiscriminatioTable.RemoveDownStream()
        ComboBoxAvailableDevicesForDiscrimination_SelectedIndexChanged(sender, e)
    End Sub
#End Region


    ''' <summary>
    ''' Skips hidden items at every level, and a hidden item drops its whole subtree. Each visible
    ''' object goes to `publish_dir` under M (by manufacturer name), T, F or D (by Id), with
    ''' discrimination records under DT\&lt;manufacturer name&gt;\. `publish_dir` must end with a
    ''' path separator, because subfolder names are appended by plain concatenation. The index
    ''' document is saved only after all files are written.
    ''' </summary>
    Shared Sub PublishDevs(doc As XDocument, indexname As String, publish_dir As String, Optional label As Label = Nothing)
        Dim originaltext = ""
        Dim totalCount As Integer = 0
        Dim parsed As Integer = 0

        If label IsNot Nothing Then
            originaltext = label.Text
            ' Without a label, `totalCount` stays 0, so neither progress branch below runs.
            totalCount = doc.Root.Elements().Count
        End If

        Dim res = New XDocument
        res.Add(New XElement("Ms"))


        Dim pathh = publish_dir
        Dim di = IO.Directory.CreateDirectory(pathh)
        Dim formatter As IFormatter = New BinaryFormatter
        For Each manufacturerXml In doc.Root.Elements
            ' With several manufacturers, progress counts manufacturers, hidden ones included,
            ' since the count comes before the Hidden check. For example, with 4 manufacturers the
            ' third shows `Math.Round(100*3/4)` = "75 %".
            If totalCount > 1 Then
                parsed += 1
                If label IsNot Nothing Then
                    label.Text = originaltext + " " + Math.Round(100 * parsed / totalCount).ToString + " %" + vbNewLine
                    label.Invalidate()
                    label.Parent.Invalidate()
                    ' Refresh repaints at once, which the label needs because this loop runs on
                    ' the UI thread without pumping messages.
                    label.Parent.Refresh()
                End If
            End If
            Dim ManufactureXBinder = New ManufactureXBinder(manufacturerXml)
            ' A hidden manufacturer gets no index entry, no files and no DT folder, and none of
            ' its types, families or devices are published.
            If ManufactureXBinder.Hidden Then Continue For

            Dim m = New Manufacture(manufacturerXml)
            Dim manufacturerEntry = New XElement("M", New XAttribute("N", m.Name), New XAttribute("V", m.Version), New XAttribute("DC", m.DC), New XAttribute("HV", m.HV))
            res.Root.Add(manufacturerEntry)
            Dim path = pathh + "M\"
            Dim di1 = IO.Directory.CreateDirectory(path)
            ' `FileMode.Create` overwrites any existing file of the same name, so republishing
            ' replaces earlier output.
            Dim stream As Stream = New FileStream(path + m.Name, FileMode.Create, FileAccess.Write, FileShare.None)
            formatter.Serialize(stream, m)
            stream.Close()
            ' This folder is created for every visible manufacturer, even when none of its
            ' families have discrimination records.
            Dim di2 = IO.Directory.CreateDirectory(pathh + "DT\" + m.Name)
            Dim DeviceTypecount As Integer = 0
            ' With exactly one manufacturer, progress moves per device type instead. `parsed` is
            ' still 0 here because the manufacturer branch did not run.
            If totalCount = 1 Then
                DeviceTypecount = manufacturerXml.Elements().Count
            End If
            Dim originaltextForDevieTypes = ""
            If label IsNot Nothing Then
                ' This text is captured before the type loop. The family updates below rebuild the
                ' label from it, so a per-type percentage is quickly replaced by the dot trail.
                originaltextForDevieTypes = label.Text
            End If
            For Each typeXml In manufacturerXml.Elements
                ' For example, with 8 device types the second one shows `Math.Round(100*2/8)` =
                ' "25 %". Hidden types still count, because the increment comes before the Hidden
                ' check.
                If totalCount = 1 AndAlso DeviceTypecount > 0 Then
                    parsed += 1
                    If label IsNot Nothing Then
                        label.Text = originaltext + " " + Math.Round(100 * parsed / DeviceTypecount).ToString + " %" + vbNewLine
                        label.Invalidate()
                        label.Parent.Invalidate()
                        label.Parent.Refresh()
                    End If
                End If

                Dim DeviceTypeXBinder = New DeviceTypeXBinder(typeXml)
                If DeviceTypeXBinder.Hidden Then Continue For

                Dim dt = New DeviceType(typeXml, m)
                ' The type is stored in the index as its integer value, not its name.
                Dim typeEntry = New XElement("T", New XAttribute("I", dt.Id), New XAttribute("T", CInt(dt.Type)), New XAttribute("N", dt.Name))
                manufacturerEntry.Add(typeEntry)
                Dim path2 = pathh + "T\"
                Dim di11 = IO.Directory.CreateDirectory(path2)
                stream = New FileStream(path2 + dt.Id, FileMode.Create, FileAccess.Write, FileShare.None)
                formatter.Serialize(stream, dt)
                stream.Close()

                ' The dot trail runs across all families of this device type and is not reset for
                ' the next type.
                Dim temp As String = ""
                For Each familyXml In typeXml.Elements
                    Dim DeviceFamelyXBinder = New DeviceFamelyXBinder(familyXml)
                    If DeviceFamelyXBinder.Hidden Then Continue For

                    If label IsNot Nothing Then
                        ' This strips the trailing vbNewLine added above, when present, and
                        ' appends a dot trail.
                        label.Text = If(originaltextForDevieTypes.EndsWith(vbNewLine), originaltextForDevieTypes.Remove(originaltextForDevieTypes.Length - 2, 2), originaltextForDevieTypes) + temp + vbNewLine
                        label.Invalidate()
                        label.Parent.Invalidate()
                        label.Parent.Refresh()

                        ' The trail shows from 0 up to 20 dots. After the 20-dot frame it restarts
                        ' empty, so it cycles every 21 visible families.
                        If temp.Length = 20 Then
                            temp = ""
                        Else
                            temp = temp + "."
                        End If
                    End If

                    Dim fam = New DeviceFamely(familyXml, dt)
                    Dim familyEntry = New XElement("F", New XAttribute("I", fam.Id), New XAttribute("N", fam.Name))
                    typeEntry.Add(familyEntry)
                    Dim path3 = pathh + "F\"
                    Dim di13 = IO.Directory.CreateDirectory(path3)
                    stream = New FileStream(path3 + fam.Id, FileMode.Create, FileAccess.Write, FileShare.None)
                    formatter.Serialize(stream, fam)
                    stream.Close()
                    ' Discriminations are optional per family. Devices are not: the loop further
                    ' down dereferences the Devices element without a check.
                    If familyXml.Element("Discriminations") IsNot Nothing Then
                        For Each discriminationXml In familyXml.Element("Discriminations").Elements
                            Dim UpId As String = Nothing
                            Dim d_temp As New Dictionary(Of String, Double)
                            Dim DownId As String = ""
                            ' The attributes are read in a single pass in document order. The
                            ' scale factor therefore applies only to D_ attributes that come after
                            ' `DiscriminationValuesInKA="True"`. For example, D_x="2.5" placed
                            ' after it is stored as 2500, but placed before it, 2.5.
                            Dim mult As Double = 1
                            For Each attrib In discriminationXml.Attributes
                                If attrib.Name.LocalName = "DownId" Then
                                    DownId = attrib.Value
                                ElseIf attrib.Name.LocalName = "UpId" Then
                                    ' An empty UpId stays Nothing, which later selects the shorter
                                    ' file name.
                                    If attrib.Value.Length > 0 Then UpId = attrib.Value
                                ElseIf attrib.Name.LocalName = "DiscriminationValuesInKA" Then
                                    If attrib.Value = "True" Then
                                        mult = 1000
                                    End If
                                ElseIf attrib.Name.LocalName.StartsWith("D_") Then
                                    ' Non-numeric D_ values are dropped silently. Attribute names
                                    ' are unique within an element, so `Add` never meets a
                                    ' duplicate key.
                                    If attrib.Value IsNot Nothing AndAlso IsNumeric(attrib.Value) Then
                                        Dim v = CDbl(attrib.Value)
                                        ' A value of exactly 999 is always stored without the
                                        ' scale factor.
                                        If v = 999 Then
                                            d_temp.Add(attrib.Name.LocalName, v)
                                        Else
                                            d_temp.Add(attrib.Name.LocalName, v * mult)
                                        End If
                                    End If
                                End If
                            Next
                            ' A record with no usable D_ values writes no file.
                            If d_temp.Count > 0 Then
                                Dim path4 = pathh + "DT\" + m.Name + "\" + fam.Id + "_"
                                ' File names are `fam.Id_UpId_DownId`, or `fam.Id_DownId` without
                                ' an UpId. For example, family F1, UpId U and DownId D give
                                ' `DT\<manufacturer>\F1_U_D`. A missing DownId leaves the name
                                ' ending in "_".
                                If UpId IsNot Nothing Then path4 = path4 + UpId + "_" + DownId Else path4 = path4 + DownId
                                Dim discTRecord = New DiscriminationTableRecord
                                discTRecord.TableRecord = d_temp
                                stream = New FileStream(path4, FileMode.Create, FileAccess.Write, FileShare.None)
                                formatter.Serialize(stream, discTRecord)
                                stream.Close()
                            End If
                        Next
                    End If
                    For Each deviceXml In familyXml.Element("Devices").Elements
                        Dim deviceInBinder = New DeviceInXBinder(deviceXml)
                        If deviceInBinder.Hidden Then Continue For

                        Dim device = New DeviceIn(deviceXml, fam)
                        Dim ICU_415 As Double = -1
                        Dim ICU_240 As Double = -1
                        Dim ICU_DC As Double = -1

                        ' Exact 415 V and 240 V points always win. Otherwise the first point of
                        ' 415 V or more fills `ICU_415`, and the first point below 240 V fills
                        ' `ICU_240`. Points strictly between 240 V and 415 V are ignored. For
                        ' example, points (690 V, 50 kA) then (415 V, 36 kA) give 50 first, then
                        ' 36.
                        For Each bc In device.BreakingCapacityPoints
                            If bc.Volts = 415 Then
                                ICU_415 = bc.Icu
                            ElseIf bc.Volts = 240 Then
                                ICU_240 = bc.Icu
                            ElseIf bc.Volts >= 415 AndAlso ICU_415 = -1 Then
                                ICU_415 = bc.Icu
                            ElseIf bc.Volts < 240 AndAlso ICU_240 = -1 Then
                                ICU_240 = bc.Icu
                            End If
                        Next
                        ' For DC, the last point in the list wins, whatever its voltage.
                        For Each bc In device.BreakingCapacityPointsDC
                            ICU_DC = bc.Icu
                        Next
                        ' -1 in KA_415 or KA_240 marks that no point qualified.
                        Dim deviceEntry = New XElement("D", New XAttribute("R", device.Rating), New XAttribute("KA_415", ICU_415), New XAttribute("KA_240", ICU_240), New XAttribute("S", device.HasSettings), New XAttribute("I", device.Id))
                        ' KA_DC is written only when positive, so devices without DC points have
                        ' no such attribute.
                        If ICU_DC > 0 Then
                            deviceEntry.Add(New XAttribute("KA_DC", ICU_DC))
                        End If
                        familyEntry.Add(deviceEntry)
                        Dim path98 = pathh + "D\"
                        Dim di2000 = IO.Directory.CreateDirectory(path98)
                        stream = New FileStream(path98 + device.Id, FileMode.Create, FileAccess.Write, FileShare.None)
                        formatter.Serialize(stream, device)
                        stream.Close()

                    Next
                Next
            Next
        Next
        ' If any earlier step throws, this index is not written, although the files created up to
        ' that point stay on disk.
        res.Save(pathh + "\" + indexname)
    End Sub
    ''' <summary>
    ''' Both documents are saved to fixed files first, then published into the same folder. The
    ''' second run overwrites any M, T, F or D files whose names or Ids match the first run. No
    ''' label is passed, so no progress is shown.
    ''' </summary>
    Private Sub ToolStripButtonPublish_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPublish.Click
        Me.Cursor = Cursors.WaitCursor
        genDevs.Save("c:\tmp\gdevs.xml")
        Devs.Save("c:\tmp\devs.xml")
        MessageBox.Show("Save completed! Start Publishing. Please wait...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        PublishDevs(genDevs, "_g", "c:\tmp\DevsData\")
        PublishDevs(Devs, "_m", "c:\tmp\DevsData\")
        MessageBox.Show("Publish completed! ", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ButtonGenerateId_Click(sender As Object, e As EventArgs) Handles ButtonGenerateId.Click
        ' Only fills the text box. Whatever handles that text box decides whether the Id reaches
        ' the XML.
        TextBoxId.Text = Functions.getGUID(False)
    End Sub

    Private Sub CheckBoxRCDAdjustable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxRCDAdjustable.CheckedChanged
        ' Only device and family binders take the RCD values. The write-back is skipped while the
        ' form is filling controls itself.
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                DirectCast(_x, DeviceInXBinder).RCDAdjustable = CheckBoxRCDAdjustable.Checked
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                DirectCast(_x, DeviceFamelyXBinder).RCDAdjustable = CheckBoxRCDAdjustable.Checked
            End If
        End If
    End Sub

    Private Sub TextBoxRCDType_TextChanged(sender As Object, e As EventArgs) Handles TextBoxRCDType.TextChanged
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                DirectCast(_x, DeviceInXBinder).RCDType = TextBoxRCDType.Text
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                DirectCast(_x, DeviceFamelyXBinder).RCDType = TextBoxRCDType.Text
            End If
        End If
    End Sub

    Private Sub ComboBoxMCBCurveType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMCBCurveType.SelectedIndexChanged
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                ' The selected item is passed through as is. When nothing is selected,
                ' SelectedItem is Nothing.
                DirectCast(_x, DeviceInXBinder).MCBCurveType = ComboBoxMCBCurveType.SelectedItem
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                DirectCast(_x, DeviceFamelyXBinder).MCBCurveType = ComboBoxMCBCurveType.SelectedItem
            End If
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveGenerics.Click
        Me.Cursor = Cursors.WaitCursor
        ' Saves only the generic document, unlike the publish button, which saves both.
        genDevs.Save("c:\tmp\gdevs.xml")
        Me.Cursor = Cursors.Default
        MessageBox.Show("Save completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub ToolStripMain_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles ToolStripMain.MouseDoubleClick
        ' A right-button double-click reveals the save and publish buttons. Nothing in this code
        ' hides them again.
        If e.Button = MouseButtons.Right Then
            ToolStripButtonSaveGenerics.Visible = True
            ToolStripButtonPublish.Visible = True
            ToolStripButtonSaveDevsForPublsh.Visible = True
        End If
    End Sub
    Private Sub CopyCurvePointsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyCurvePointsToolStripMenuItem.Click
        If TypeOf _x Is DeviceInXBinder Then
            ' Keeps a reference to the source device, not a snapshot, so a later paste uses the
            ' source's state at paste time. Copying from any other node clears the source.
            _CopyPointsDeviceIn = _x
        Else
            _CopyPointsDeviceIn = Nothing
        End If
    End Sub

    Private Sub PasteCurvePointsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteCurvePointsToolStripMenuItem.Click
        If _CopyPointsDeviceIn IsNot Nothing AndAlso TypeOf _x Is DeviceInXBinder Then
            Dim s = CType(_CopyPointsDeviceIn, DeviceInXBinder)
            Dim t = CType(_x, DeviceInXBinder)
            ' The grids are cleared before the copy, presumably so the target's old points do not
            ' stay shown.
            DataGridViewTimeAmpearsMin.Rows.Clear()
            DataGridViewTimeAmpearsMax.Rows.Clear()
            DeviceInXBinder.CopyMinMaxCurve(s, t)
        End If
    End Sub

    Private Sub CheckBoxHidden_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHidden.CheckedChanged
        ' Unlike the RCD handlers, this writes the Hidden flag without checking `underTreeSelect`.
        If TypeOf _x Is ManufactureXBinder Then
            CType(_x, ManufactureXBinder).Hidden = CheckBoxHidden.Checked
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            CType(_x, DeviceTypeXBinder).Hidden = CheckBoxHidden.Checked
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Hidden = CheckBoxHidden.Checked
        ElseIf TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Hidden = CheckBoxHidden.Checked
        End If

    End Sub

    Private Sub ClipCopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipCopyToolStripMenuItem.Click
        If TypeOf _x Is ManufactureXBinder Then
            ' The clipboard gets the element's full XML text, descendants included.
            Clipboard.SetData(DataFormats.StringFormat, CType(_x, ManufactureXBinder).x.ToString)
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            Clipboard.SetData(DataFormats.StringFormat, CType(_x, DeviceTypeXBinder).x.ToString)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            Clipboard.SetData(DataFormats.StringFormat, CType(_x, DeviceFamelyXBinder).x.ToString)
        ElseIf TypeOf _x Is DeviceInXBinder Then
            Clipboard.SetData(DataFormats.StringFormat, CType(_x, DeviceInXBinder).x.ToString)
        End If
    End Sub

    ''' <summary>
    ''' A paste is accepted only one level below the selected node: device types into a
    ''' manufacturer, families into a type, devices into a family's Devices element. Unless Copy
    ''' GUID is checked, each pasted item and its descendants get new Ids before insertion, so the
    ''' copy does not share Ids with its source.
    ''' </summary>
    Private Sub ClipPasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipPasteToolStripMenuItem.Click
        Try
            If Clipboard.GetData(DataFormats.StringFormat) IsNot Nothing Then
                ' Any parse failure, for example non-XML clipboard text, is caught below and shown
                ' as a message.
                Dim pastedXml = XElement.Parse(Clipboard.GetData(DataFormats.StringFormat))
                If TypeOf _x Is ManufactureXBinder Then
                    If pastedXml.Name.LocalName = "DeviceType" Then
                        Dim d = New DeviceTypeXBinder(pastedXml)
                        If Not ToolStripButtonCopyGUID.Checked Then
                            d.Id = Functions.getGUID(False)
                        End If
                        For Each f In d.DeviceFamelyXBinders
                            If Not ToolStripButtonCopyGUID.Checked Then
                                f.Id = Functions.getGUID(False)
                            End If
                            For Each di In f.DeviceInXBinders
                                If Not ToolStripButtonCopyGUID.Checked Then
                                    di.Id = Functions.getGUID(False)
                                End If
                            Next
                        Next
                        ' The Ids are set through binders wrapping `pastedXml`, then that same
                        ' element is inserted.
                        CType(_x, ManufactureXBinder).x.Add(pastedXml)
                        TreeView1.BeginUpdate()
                        ' The whole tree is rebuilt from both documents so the new subtree shows
                        ' up, which loses the previous selection.
                        TreeView1.Nodes.Clear()
                        LoadDevs(genDevs)
                        LoadDevs(Devs)
                        TreeView1.EndUpdate()
                        If d.Id IsNot Nothing AndAlso d.Id <> "" Then
                            ' `Find` with `True` searches all levels for nodes whose Name equals
                            ' the pasted Id, and the first match is reselected.
                            Dim f = TreeView1.Nodes.Find(d.Id, True)
                            If f.Length > 0 Then
                                TreeView1.SelectedNode = f(0)
                                TreeView1.SelectedNode.EnsureVisible()
                            End If
                        End If
                    Else
                        MessageBox.Show("Only Device Types")
                    End If
                ElseIf TypeOf _x Is DeviceTypeXBinder Then
                    If pastedXml.Name.LocalName = "DeviceFamely" Then
                        Dim d = New DeviceFamelyXBinder(pastedXml)
                        If Not ToolStripButtonCopyGUID.Checked Then
                            d.Id = Functions.getGUID(False)
                        End If
                        For Each d1 In d.DeviceInXBinders
                            If Not ToolStripButtonCopyGUID.Checked Then
                                d1.Id = Functions.getGUID(False)
                            End If
                        Next
                        CType(_x, DeviceTypeXBinder).x.Add(pastedXml)
                        TreeView1.BeginUpdate()
                        TreeView1.Nodes.Clear()
                        LoadDevs(genDevs)
                        LoadDevs(Devs)
                        TreeView1.EndUpdate()
                        If d.Id IsNot Nothing AndAlso d.Id <> "" Then
                            Dim f = TreeView1.Nodes.Find(d.Id, True)
                            If f.Length > 0 Then
                                TreeView1.SelectedNode = f(0)
                                TreeView1.SelectedNode.EnsureVisible()
                            End If
                        End If
                    Else
                        MessageBox.Show("Only Device Famely")
                    End If
                ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                    If pastedXml.Name.LocalName = "DeviceIn" Then
                        Dim d = New DeviceInXBinder(pastedXml)
                        If Not ToolStripButtonCopyGUID.Checked Then
                            d.Id = Functions.getGUID(False)
                        End If
                        ' Only this branch adds a copy of the parsed element. The other branches
                        ' add pastedXml itself.
                        CType(_x, DeviceFamelyXBinder).x.Element("Devices").Add(New XElement(pastedXml))
                        TreeView1.BeginUpdate()
                        TreeView1.Nodes.Clear()
                        LoadDevs(genDevs)
                        LoadDevs(Devs)
                        TreeView1.EndUpdate()
                        If d.Id IsNot Nothing AndAlso d.Id <> "" Then
                            Dim f = TreeView1.Nodes.Find(d.Id, True)
                            If f.Length > 0 Then
                                TreeView1.SelectedNode = f(0)
                                TreeView1.SelectedNode.EnsureVisible()
                            End If
                        End If
                    Else
                        MessageBox.Show("Only Device In")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Err " + ex.Message)
        End Try


    End Sub

    Private Sub ToolStripButtonOpenForCopy_Click(sender As Object, e As EventArgs) Handles ToolStripButtonOpenForCopy.Click
        Dim ofd As New OpenFileDialog

        ' The extension check is case-sensitive, so a name ending in ".XML" opens nothing.
        If ofd.ShowDialog = DialogResult.OK AndAlso ofd.FileName.EndsWith(".xml") Then
            Dim editor = New PDEditor
            ' The copy-mode flag and path are set before Show, so the new editor has them when it
            ' opens.
            editor.ForCopy = True
            editor.LoadPathManufacturesForCopy = ofd.FileName
            editor.Show()
            editor.ShowInTaskbar = True
        End If

    End Sub

End Class
