' Event handlers for the device editor form that edit the XML held by the device tree, either in
' bulk or for the current selection. They reset LT Tmin/Tmax, set ARMS and EVRCD flags, turn a
' percentage into Tmin/Tmax factors on SC and IC curves, write I2t attributes into the ST setting,
' and add, edit or remove LT rows. The tree is walked as level nodes, then device type nodes, then
' family nodes, with each node's Tag holding its XElement. Most handlers act on the binder in _x,
' and control-change handlers return early while underTreeSelect is set. The TM fix and the I2t
' copy reassign TreeView1.SelectedNode for each sibling before reading the grid or setting the
' controls, so what they act on depends on what that selection loads.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every device of every family under every device type and level. Wherever a grandchild
    ''' of the LT setting has a Tmin attribute and either Tmin or Tmax is not "0", both are set to
    ''' "0". It then prints "level type family" to the console.
    ''' </summary>
    Private Sub ButtonTrMinMaxCheck(sender As Object, e As EventArgs)
        Dim changed As List(Of String) = New List(Of String)
        For Each LvLNode As TreeNode In TreeView1.Nodes
            For Each DeviceTypeNode As TreeNode In LvLNode.Nodes
                Dim typeBinder As New DeviceTypeXBinder(DeviceTypeNode.Tag)

                For Each fam As DeviceFamelyXBinder In typeBinder.DeviceFamelyXBinders
                    For Each din As DeviceInXBinder In fam.DeviceInXBinders
                        ' Reset for each device, so a family is logged once for each of its
                        ' devices that changed and can appear several times.
                        Dim trchanged As Boolean = False
                        If din.HasSettings Then
                            Dim LT = din.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LT)
                            If LT IsNot Nothing Then
                                For Each o In LT.Elements
                                    For Each s In o.Elements
                                        If s.Attribute("Tmin") IsNot Nothing Then
                                            If s.Attribute("Tmin").Value <> "0" OrElse s.Attribute("Tmax").Value <> "0" Then
                                                s.Attribute("Tmin").Value = "0"
                                                s.Attribute("Tmax").Value = "0"
                                                trchanged = True
                                            End If
                                        End If
                                    Next
                                Next
                            End If
                        End If
                        If trchanged Then
                            changed.Add(LvLNode.Text + " " + DeviceTypeNode.Text + " " + fam.Name)
                        End If
                    Next
                Next
            Next
        Next

        ' Output is written only after the whole walk, in tree order.
        For Each line As String In changed
            Console.WriteLine(line)
        Next

    End Sub
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles ButtonSeMainDeviceForCascading.Click
        ' Opened non-modally, with pde pointing back to this editor so the helper form can reach
        ' it.
        Dim d As Form = New CascadingUpDeviceHelperForm With {.pde = Me}
        d.Show()
    End Sub
    ''' <summary>
    ''' Sets HasARMS only on families of the selected device type whose name contains "Touch" (a
    ''' case-sensitive match). Other families keep their current flag, and nothing happens if the
    ''' selection is not a device type.
    ''' </summary>
    Private Sub ABBEkipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ABBEkipToolStripMenuItem.Click
        If TypeOf _x Is DeviceTypeXBinder Then
            Dim dt As DeviceTypeXBinder = _x
            For Each f In dt.DeviceFamelyXBinders
                If f.Name.Contains("Touch") Then
                    f.HasARMS = True
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears HasARMS on every family of the selected device type, whatever its name.
    ''' </summary>
    Private Sub RemoveArmsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveArmsToolStripMenuItem.Click
        If TypeOf _x Is DeviceTypeXBinder Then
            Dim dt As DeviceTypeXBinder = _x
            For Each f In dt.DeviceFamelyXBinders
                f.HasARMS = False
            Next
        End If
    End Sub
    ''' <summary>
    ''' First step of a two-step copy. It stores the selected family as the target and raises
    ''' underCopyCascadingFromDevice, and the prompt asks the user to select the source family next.
    ''' </summary>
    Private Sub CopyCascadingValuesFromDeviceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyCascadingValuesFromDeviceToolStripMenuItem.Click
        ' Cleared first so that a selection that is not a family leaves no stale target, and the
        ' flag stays unraised.
        _newTypeToFix = Nothing
        If TypeOf _x Is DeviceFamelyXBinder Then
            _newTypeToFix = _x
            MessageBox.Show("Select the original family")
            underCopyCascadingFromDevice = True

        End If
    End Sub
    Private Sub ToolStripButtonFixTM_Click(sender As Object, e As EventArgs) Handles ToolStripButtonFixTM.Click
        If MessageBox.Show("Fix for TM devices! " & "Confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            ' Needs a selected node that has a parent; the fix runs across every
            ' sibling of the selected node.
            If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Parent Is Nothing Then Return
            Dim parentnode As TreeNode = TreeView1.SelectedNode.Parent
            For Each d As TreeNode In parentnode.Nodes

                ' Selecting the sibling comes before the grid loop, so DataGridViewSC holds
                ' whatever this selection loads.
                TreeView1.SelectedNode = d
                For Each r As DataGridViewRow In DataGridViewSC.Rows
                    ' Column 0 is copied into column 1, and columns 2 and 3 get fixed factors 0.8
                    ' and 1.2 for every row.
                    r.Cells(1).Value = r.Cells(0).Value
                    r.Cells(2).Value = 0.8
                    r.Cells(3).Value = 1.2
                Next

                ' Saves through the toolbar button once for each sibling. The selection is left on
                ' the last sibling.
                ToolStripButtonSaveIsd.PerformClick()
            Next
        End If
    End Sub
    Private Sub CheckBoxi2tAlways_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxi2tAlways.CheckedChanged
        ' Skips writes while the tree selection is filling the controls.
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            Dim xel As XElement = _x.x
            If xel.Element("Settings") Is Nothing Then Return
            If xel.Element("Settings").Element("STs") Is Nothing Then Return

            ' Element("ST") returns only the first ST, so only that setting receives I2tAlways.
            Dim sts = xel.Element("Settings").Element("STs").Element("ST")
            ' The attribute is updated when present and created otherwise, always as "1" or "0".
            If sts.Attribute("I2tAlways") IsNot Nothing Then
                sts.Attribute("I2tAlways").Value = If(CheckBoxi2tAlways.Checked, "1", "0")
            Else
                sts.Add(New XAttribute("I2tAlways", If(CheckBoxi2tAlways.Checked, "1", "0")))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the I2t, I2t-always and multiplier values shown for the current node onto every
    ''' sibling by selecting each one and setting the controls.
    ''' </summary>
    Private Sub Button9_Click_1(sender As Object, e As EventArgs) Handles Button9.Click
        If MessageBox.Show("Confirm", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            If TreeView1.SelectedNode Is Nothing OrElse TreeView1.SelectedNode.Parent Is Nothing Then Return
            Dim parentnode As TreeNode = TreeView1.SelectedNode.Parent
            ' Read once before the loop so every sibling gets the values shown for the originally
            ' selected node, whatever the controls hold after each selection.
            Dim t = CheckBoxI2t.Checked
            Dim ia = CheckBoxi2tAlways.Checked
            Dim m = Convert.ToDouble(NumericUpDownI2tMultiplier.Value)
            For Each d As TreeNode In parentnode.Nodes
                TreeView1.SelectedNode = d

                ' Setting these controls fires their change handlers, which write the XML of the
                ' device now selected. WinForms raises CheckedChanged and ValueChanged only when
                ' the value actually differs. CheckBoxI2t is set before the multiplier because the
                ' multiplier handler writes only while CheckBoxI2t is checked.
                CheckBoxI2t.Checked = t
                NumericUpDownI2tMultiplier.Value = m
                CheckBoxi2tAlways.Checked = ia
            Next
        End If
    End Sub
    ''' <summary>
    ''' On Enter with numeric text, a percentage p becomes Tmin = (100 - p) / 100 and Tmax = (100 +
    ''' p) / 100. These go on every curve under Settings/SCs of every device in the selected device
    ''' type. For example, 20 gives 0.8 and 1.2.
    ''' </summary>
    Private Sub ToolStripTextBoxIsdMinMax_Enter(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxIsdMinMax.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(sender.Text) Then
                'Apply min isd setting to device
                If TypeOf _x Is DeviceTypeXBinder Then
                    Dim dt As DeviceTypeXBinder = _x
                    For Each f In dt.DeviceFamelyXBinders
                        For Each d In f.DeviceInXBinders
                            If d.x.Element("Settings") IsNot Nothing Then
                                Dim settings = d.x
                                If settings.Element("Settings").Element("SCs") IsNot Nothing Then
                                    ' SCs holds curve containers, and the curves are their
                                    ' children. Only curves that already have both Tmin and Tmax
                                    ' are touched.
                                    For Each CurvesContainer In settings.Element("Settings").Element("SCs").Elements()
                                        For Each curve In CurvesContainer.Elements
                                            If curve.Attribute("Tmin") IsNot Nothing AndAlso
                                                curve.Attribute("Tmax") IsNot Nothing Then
                                                ' CStr formats with the current culture, so the
                                                ' decimal separator follows the machine's locale.
                                                curve.Attribute("Tmin").Value = CStr((100 - CDbl(sender.Text)) / 100)
                                                curve.Attribute("Tmax").Value = CStr((100 + CDbl(sender.Text)) / 100)
                                            End If
                                        Next
                                    Next
                                End If

                            End If
                        Next
                    Next

                End If

            End If


        End If

    End Sub
    ''' <summary>
    ''' Same conversion as the SC handler but applied to Settings/ICs curves. For example, 10 gives
    ''' Tmin 0.9 and Tmax 1.1.
    ''' </summary>
    Private Sub ToolStripTextBoxIiiMinMax_Enter(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxIiMinMax.KeyDown
        If e.KeyCode = Keys.Enter Then
            If IsNumeric(sender.Text) Then
                If TypeOf _x Is DeviceTypeXBinder Then
                    Dim dt As DeviceTypeXBinder = _x
                    For Each f In dt.DeviceFamelyXBinders
                        For Each d In f.DeviceInXBinders
                            If d.x.Element("Settings") IsNot Nothing Then
                                Dim settings = d.x
                                If settings.Element("Settings").Element("ICs") IsNot Nothing Then
                                    For Each CurvesContainer In settings.Element("Settings").Element("ICs").Elements()
                                        For Each curve In CurvesContainer.Elements
                                            If curve.Attribute("Tmin") IsNot Nothing AndAlso
                                                curve.Attribute("Tmax") IsNot Nothing Then
                                                curve.Attribute("Tmin").Value = CStr((100 - CDbl(sender.Text)) / 100)
                                                curve.Attribute("Tmax").Value = CStr((100 + CDbl(sender.Text)) / 100)
                                            End If
                                        Next
                                    Next
                                End If

                            End If
                        Next
                    Next

                End If

            End If


        End If

    End Sub
    ''' <summary>
    ''' The flag goes to a device or a family, depending on which binder is selected. Other
    ''' selections are ignored.
    ''' </summary>
    Private Sub CheckBoxEVRCD_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxEVRCD.CheckedChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).EVRCD = CheckBoxEVRCD.Checked
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).EVRCD = CheckBoxEVRCD.Checked
        End If
    End Sub

    ''' <summary>
    ''' Lists, by full tree path, each family of type RCBO whose RCD_IDn is zero or negative. If
    ''' none match, the message box is empty.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click

        'check rcbo devices with no rcd
        Dim s As String = ""
        For Each LvLNode As TreeNode In TreeView1.Nodes
            For Each DeviceTypeNode As TreeNode In LvLNode.Nodes

                For Each f As TreeNode In DeviceTypeNode.Nodes
                    ' Each family is read through a new binder built from the node's Tag.
                    Dim fa As New DeviceFamelyXBinder(f.Tag)
                    If fa.Type = DeviceType.EnumDeviceInType.RCBO AndAlso fa.RCD_IDn <= 0 Then
                        s = s + f.FullPath + vbNewLine
                    End If
                Next
            Next
        Next
        MessageBox.Show(s)

    End Sub

    ''' <summary>
    ''' Within each family, a discrimination is a duplicate when it repeats an earlier one's
    ''' UpId_DownId key. A missing UpId counts as empty. Duplicates are only found inside one
    ''' family, never across families.
    ''' </summary>
    Private Sub CheckDiscriminationsForDuplicatesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckDiscriminationsForDuplicatesToolStripMenuItem.Click
        'Get all ds
        Dim toRemove As List(Of XElement) = New List(Of XElement)
        For Each LvLNode As TreeNode In TreeView1.Nodes
            For Each DeviceTypeNode As TreeNode In LvLNode.Nodes
                For Each fam As TreeNode In DeviceTypeNode.Nodes
                    Dim x As XElement = fam.Tag
                    If x.Element("Discriminations") IsNot Nothing Then
                        Dim tmp As List(Of String) = New List(Of String)
                        For Each ds As XElement In x.Element("Discriminations").Elements
                            Dim _upid = If(ds.Attribute("UpId") IsNot Nothing, ds.Attribute("UpId").Value, "")
                            Dim _downid = ds.Attribute("DownId").Value

                            Dim _key As String = _upid & "_" & _downid
                            ' The first occurrence of a key is kept, and each later one is queued
                            ' for removal.
                            If Not tmp.Contains(_key) Then tmp.Add(_key) : Continue For
                            toRemove.Add(ds)
                        Next

                    End If
                Next
            Next
        Next

        ' Removal waits until all walks are done so the lazy Elements sequences are not altered
        ' while they are being enumerated.
        For Each l In toRemove
            l.Remove()
        Next
        MessageBox.Show("Removed " & toRemove.Count)
    End Sub
    ''' <summary>
    ''' Writes I2t and I2t_multiplier only while CheckBoxI2t is checked, so inside this branch I2t
    ''' always becomes "1".
    ''' </summary>
    Private Sub NumericUpDownI2tMultiplier_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownI2tMultiplier.ValueChanged
        If underTreeSelect Then Return
        If CheckBoxI2t.Checked AndAlso TypeOf _x Is DeviceInXBinder Then
            Dim xel As XElement = _x.x
            If xel.Element("Settings") Is Nothing Then Return
            If xel.Element("Settings").Element("STs") Is Nothing Then Return

            Dim sts = xel.Element("Settings").Element("STs").Element("ST")
            If sts.Attribute("I2t") IsNot Nothing Then
                sts.Attribute("I2t").Value = If(CheckBoxI2t.Checked, "1", "0")
            Else
                sts.Add(New XAttribute("I2t", If(CheckBoxI2t.Checked, "1", "0")))
            End If

            If sts.Attribute("I2t_multiplier") IsNot Nothing Then
                ' The decimal value is stored through an implicit string conversion that uses the
                ' current culture.
                sts.Attribute("I2t_multiplier").Value = NumericUpDownI2tMultiplier.Value
            Else
                sts.Add(New XAttribute("I2t_multiplier", NumericUpDownI2tMultiplier.Value))
            End If
        End If

    End Sub
    Private Sub ButtonAddLTSetting_Click(sender As Object, e As EventArgs) Handles ButtonAddLTSetting.Click
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then

            Dim device As XElement = CType(_x, DeviceInXBinder).x

            ' Settings and LTs are created on demand, so a device with no settings gets a full
            ' path.
            If device.Element("Settings") Is Nothing Then
                device.Add(New XElement("Settings"))
            End If

            Dim ltsElement As XElement
            If device.Element("Settings").Element("LTs") Is Nothing Then
                ltsElement = New XElement("LTs")
            Else
                ltsElement = device.Element("Settings").Element("LTs")
            End If

            ' A new LT row starts with fixed defaults: tr, type 0, multiplier 6, tracking on,
            ' slope -2, default 15.
            Dim lt As New XElement("LT", {
                                   New XAttribute("Setting", "tr"),
                                   New XAttribute("Type", "0"),
                                   New XAttribute("RatingMultiplier", "6"),
                                   New XAttribute("Track", "1"),
                                   New XAttribute("Slope", "-2"),
                                   New XAttribute("Default", "15")})
            ltsElement.Add(lt)

            ' A parentless LTs element is newly created and is attached only after the LT is added
            ' to it. An existing LTs element is already in place.
            If ltsElement.Parent Is Nothing Then
                device.Element("Settings").Add(ltsElement)
            End If
            ' Refills the LT grid so the new row shows.
            FillSettingsLT(device)
        End If

    End Sub
    ''' <summary>
    ''' Maps the edited row to the nth element of the LT setting by counting, so this relies on the
    ''' grid rows being in element order. Columns 0 to 4 map to Setting, Type, RatingMultiplier,
    ''' Track and Slope. Default is not editable here.
    ''' </summary>
    Private Sub DataGridViewLT_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewLT.CellEndEdit
        ' An empty cell is ignored, so clearing a cell leaves the XML unchanged.
        If DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then Return

        If TypeOf _x Is DeviceInXBinder Then
            Dim di As DeviceInXBinder = _x
            Dim number As Integer = 0

            If di.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LT) IsNot Nothing Then
                For Each c In di.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LT).Elements
                    If e.RowIndex = number Then
                        If e.ColumnIndex = 0 Then
                            ' Only attributes that already exist are updated, and none are
                            ' created.
                            If c.Attribute("Setting") IsNot Nothing Then
                                c.Attribute("Setting").Value = DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If
                        ElseIf e.ColumnIndex = 1 Then
                            If c.Attribute("Type") IsNot Nothing Then
                                c.Attribute("Type").Value = DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If
                        ElseIf e.ColumnIndex = 2 Then
                            If c.Attribute("RatingMultiplier") IsNot Nothing Then
                                c.Attribute("RatingMultiplier").Value = DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If

                        ElseIf e.ColumnIndex = 3 Then
                            If c.Attribute("Track") IsNot Nothing Then
                                c.Attribute("Track").Value = DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If
                        ElseIf e.ColumnIndex = 4 Then
                            If c.Attribute("Slope") IsNot Nothing Then
                                c.Attribute("Slope").Value = DataGridViewLT.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                            End If
                        End If

                        ' Stops once the matching element is handled.
                        Return
                    End If
                    number = number + 1
                Next

            End If

        End If
    End Sub
    Private Sub ButtonRemoveLTSetting_Click(sender As Object, e As EventArgs) Handles ButtonRemoveLTSetting.Click
        If underTreeSelect Then Return
        If Not TypeOf _x Is DeviceInXBinder Then Return
        If DataGridViewLT.SelectedCells.Count = 0 Then Return
        ' The row of the first selected cell decides which LT is removed.
        Dim l = DataGridViewLT.SelectedCells(0).RowIndex
        ' Any answer other than Cancel proceeds.
        If MessageBox.Show("Removing LT setting at index: " & l & "?", "Confirm", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) <> DialogResult.Cancel Then
            Dim device As XElement = CType(_x, DeviceInXBinder).x

            If device.Element("Settings") IsNot Nothing Then
                If device.Element("Settings").Element("LTs") IsNot Nothing Then
                    ' Finds the LT by position. If the index is past the last element, nothing is
                    ' removed.
                    For index = 0 To device.Element("Settings").Element("LTs").Elements.Count - 1
                        If index = l Then
                            device.Element("Settings").Element("LTs").Elements.ElementAt(index).Remove()
                            Exit For
                        End If
                    Next
                End If

            End If
            ' Refills the grid in either case, so it matches the XML again.
            FillSettingsLT(device)
        End If
    End Sub


End Class
