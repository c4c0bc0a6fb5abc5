' Handles the device library tree's context menu and the editor controls for whichever node is
' selected. Nodes nest manufacturer, type, family and device, and each node's Tag holds that
' level's data element. Each editor handler writes its value into the binder held in _x, choosing
' the cast from _x's runtime type. Every handler that tests underTreeSelect returns early while it
' is set, so filling the controls after a tree selection never writes back into the data. Grid
' Save buttons commit the edit, push the rows into the binder and refill the grid from _x.x, and
' Cancel buttons clear the grid and refill it from _x.x.
Imports System.ComponentModel


Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens a modal curve preview for the selected device and hides the viewer's Save button so
    ''' the preview cannot write anything.
    ''' </summary>
    Private Sub PreviewCurveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PreviewCurveToolStripMenuItem.Click
        Dim preview As New PDPreview()
        preview.PdViewer1.ToolStripButtonSave.Visible = False
        ' Rebuilds the device with its whole ancestry from the Tags of the selected node and its
        ' three ancestors (device, family, type, manufacturer), so the selection must sit at
        ' device depth or a Parent is Nothing and this throws. The Opening handler below only
        ' enables this item for DeviceIn nodes.
        Dim device As New DeviceIn(TreeView1.SelectedNode.Tag, New DeviceFamely(TreeView1.SelectedNode.Parent.Tag, New DeviceType(TreeView1.SelectedNode.Parent.Parent.Tag, New Manufacture(TreeView1.SelectedNode.Parent.Parent.Parent.Tag))))
        Dim list As New List(Of Object)
        list.Add(device)
        preview.devs = list
        preview.pdselector = pdselector
        preview.ShowDialog()
    End Sub
    ''' <summary>
    ''' Starts disabled each time the menu opens and is enabled only when a node is selected and its
    ''' Tag's local name is DeviceIn, which makes the ancestor chain used by the preview handler
    ''' available.
    ''' </summary>
    Private Sub ContextMenuStripTree_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStripTree.Opening
        PreviewCurveToolStripMenuItem.Enabled = False
        If TreeView1.SelectedNode IsNot Nothing Then
            If TreeView1.SelectedNode.Tag.Name.LocalName = "DeviceIn" Then
                PreviewCurveToolStripMenuItem.Enabled = True
            End If
        End If
    End Sub
    Private Sub ComboBoxTrippingSettingType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTrippingSettingType.SelectedIndexChanged
        If ComboBoxTrippingSettingType.SelectedIndex = 0 Then
            CheckBoxCT.Visible = False
            CheckBoxG.Visible = False
            CheckBoxI.Visible = False
            CheckBoxL.Text = "Thermal"
            CheckBoxS.Text = "Magnetic"
        ElseIf ComboBoxTrippingSettingType.SelectedIndex = 1 Then
            CheckBoxCT.Visible = True
            CheckBoxG.Visible = True
            CheckBoxI.Visible = True
            CheckBoxL.Text = "L - Long Time"
            CheckBoxS.Text = "S - Short Time"
        End If
    End Sub
    ''' <summary>
    ''' The data element is detached first and the tree node second, so cancelling or having no
    ''' selection leaves both untouched.
    ''' </summary>
    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing Then Exit Sub
        If MessageBox.Show("Please confirm deletion...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            TreeView1.SelectedNode.Tag.Remove()
            TreeView1.SelectedNode.Remove()
        End If
    End Sub
    Private Sub TextBoxId_TextChanged(sender As Object, e As EventArgs) Handles TextBoxId.TextChanged
        ' Skips the write-back while the text box is being filled from a newly selected node.
        If underTreeSelect Then Return
        ' A manufacturer binder is not handled here, so typing an Id at manufacturer level changes
        ' nothing.
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Id = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Id = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            CType(_x, DeviceTypeXBinder).Id = CStr(sender.text)
        End If
    End Sub
    Private Sub TextBoxDescription_TextChanged(sender As Object, e As EventArgs) Handles TextBoxDescription.TextChanged
        If underTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Name = CStr(sender.text)
            TreeView1.SelectedNode.Parent.Text = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Name = CStr(sender.text)
            TreeView1.SelectedNode.Text = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            CType(_x, DeviceTypeXBinder).Name = CStr(sender.text)
            TreeView1.SelectedNode.Text = CStr(sender.text)
        ElseIf TypeOf _x Is ManufactureXBinder Then
            ' Manufacturer names are forced unique among the root nodes. The node Name is reset to
            ' FullPath, which for a root node equals its text.
            Dim newName As String = getUniqueName(CStr(sender.Text), TreeView1.Nodes)
            CType(_x, ManufactureXBinder).Name = newName
            TreeView1.SelectedNode.Text = newName
            TreeView1.SelectedNode.Name = TreeView1.SelectedNode.FullPath

        End If
    End Sub
    ''' <summary>
    ''' For a family, the value is also assigned to each child device through a fresh
    ''' DeviceInXBinder built on that child node's Tag.
    ''' </summary>
    Private Sub TextBoxCreatedBy_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCreatedBy.TextChanged
        If underTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).CreatedBy = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).CreatedBy = CStr(sender.text)
            ' Iterates the family's child tree nodes, not the binder's device list.
            For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                Dim device As New DeviceInXBinder(node.Tag)
                device.CreatedBy = sender.text
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same propagation as CreatedBy: a family value is also assigned through a DeviceInXBinder on
    ''' each child node's Tag.
    ''' </summary>
    Private Sub TextBoxCheckedBy_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCheckedBy.TextChanged
        If underTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).CheckedBy = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).CheckedBy = CStr(sender.text)
            For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                Dim device As New DeviceInXBinder(node.Tag)
                device.CheckedBy = sender.text
            Next
        End If
    End Sub
    ''' <summary>
    ''' The text box visibility is updated before the underTreeSelect guard, so it also follows the
    ''' checkbox while a selection is being loaded.
    ''' </summary>
    Private Sub CheckBoxChecked_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxChecked.CheckedChanged
        TextBoxCheckedBy.Visible = CheckBoxChecked.Checked
        If underTreeSelect Then Return
        If TreeView1.SelectedNode Is Nothing Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Checked = CheckBoxChecked.Checked
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Checked = CheckBoxChecked.Checked
            For Each node As TreeNode In TreeView1.SelectedNode.Nodes
                Dim device As New DeviceInXBinder(node.Tag)
                device.Checked = CheckBoxChecked.Checked
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns a name that no node in the collection uses, ignoring the selected node itself. On a
    ''' clash the counter is appended to the original name, never to the previous attempt, and the
    ''' scan restarts. For example, "ABB" with siblings "ABB" and "ABB1" becomes "ABB1" and then
    ''' "ABB2" in the first pass, and a clean second pass returns "ABB2". An empty collection
    ''' returns the name unchanged.
    ''' </summary>
    Private Function getUniqueName(name As String, nodes As TreeNodeCollection) As String
        Dim newName As String = name
        Dim i As Integer = 1
        Dim looped As Boolean = True
        While looped
            looped = False
            For Each node As TreeNode In nodes
                If node IsNot TreeView1.SelectedNode Then
                    If node.Text = newName Then
                        newName = name + CStr(i)
                        i += 1
                        looped = True
                    End If
                End If
            Next
        End While
        Return newName
    End Function
    ''' <summary>
    ''' Compliance is stored only at device and family level; other binders ignore it.
    ''' </summary>
    Private Sub TextBoxCompliance_TextChanged(sender As Object, e As EventArgs) Handles TextBoxCompliance.TextChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Compliance = CStr(sender.text)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Compliance = CStr(sender.text)
        End If
    End Sub
    ''' <summary>
    ''' The device node's text is rebuilt from both stored values, so this handler and the
    ''' motor-rating handler give identical labels whichever is edited last. With MotorR 32 and
    ''' Rating 25 the label is "32M25 A"; with MotorR 0 it is "25 A".
    ''' </summary>
    Private Sub NumericUpDownRating_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRating.ValueChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Rating = CDbl(sender.value)
            If CType(_x, DeviceInXBinder).MotorR > 0 Then
                TreeView1.SelectedNode.Text = CType(_x, DeviceInXBinder).MotorR & "M" & CType(_x, DeviceInXBinder).Rating & " A"
            Else
                TreeView1.SelectedNode.Text = CType(_x, DeviceInXBinder).Rating & " A"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the rating handler: the motor value is stored first, then the same label rule reruns
    ''' with the current Rating.
    ''' </summary>
    Private Sub NumericUpDown_gM_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_gM.ValueChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).MotorR = CDbl(sender.value)
            If CType(_x, DeviceInXBinder).MotorR > 0 Then
                TreeView1.SelectedNode.Text = CType(_x, DeviceInXBinder).MotorR & "M" & CType(_x, DeviceInXBinder).Rating & " A"
            Else
                TreeView1.SelectedNode.Text = CType(_x, DeviceInXBinder).Rating & " A"
            End If
        End If
    End Sub
    ''' <summary>
    ''' The flag is stored at device or family level only.
    ''' </summary>
    Private Sub CheckBoxFuse3036_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxFuse3036.CheckedChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Fuse3036 = CheckBoxFuse3036.Checked
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Fuse3036 = CheckBoxFuse3036.Checked
        End If
    End Sub
    ''' <summary>
    ''' CInt rounds the control's Decimal value to the nearest integer, with halves going to the
    ''' even neighbour, before storing it.
    ''' </summary>
    Private Sub NumericUpDownRCDmA_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRCDmA.ValueChanged
        If underTreeSelect Then Return
        If TypeOf _x Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).RCD_IDn = CInt(sender.value)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).RCD_IDn = CInt(sender.value)
        End If
    End Sub
    ''' <summary>
    ''' EndEdit returns False when the pending cell value cannot be committed. In that case nothing
    ''' is saved. After a save the grid is refilled from the stored element, so it shows what was
    ''' actually kept. Only device-level binders accept breaking capacities.
    ''' </summary>
    Private Sub ToolStripButtonSaveBrakingCapacity_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveBrakingCapacity.Click
        If DataGridViewBreakingCapacities.EndEdit Then
            If TypeOf _x Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetBreakingCapacities(DataGridViewBreakingCapacities)
                FillBreakingCapacities(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Cancelling discards unsaved rows by clearing the grid and reloading it from the current
    ''' element.
    ''' </summary>
    Private Sub ToolStripButtonCancelBreakingCapacity_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancelBreakingCapacity.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            If TypeOf _x Is DeviceInXBinder Then
                DataGridViewBreakingCapacities.Rows.Clear()
                FillBreakingCapacities(_x.x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' And evaluates both operands, so EndEdit is attempted on both grids even when the first
    ''' fails. Min and max curves are saved together or not at all, for both devices and families.
    ''' </summary>
    Private Sub ToolStripButtonSaveMinCurve_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveCurve.Click
        If DataGridViewTimeAmpearsMin.EndEdit And DataGridViewTimeAmpearsMax.EndEdit Then
            If TypeOf _x Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetMinTimeCurve(DataGridViewTimeAmpearsMin)
                CType(_x, DeviceInXBinder).SetMaxTimeCurve(DataGridViewTimeAmpearsMax)
                FillTimeAmpsCurveGridView(_x.x)
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).SetMinTimeCurve(DataGridViewTimeAmpearsMin)
                CType(_x, DeviceFamelyXBinder).SetMaxTimeCurve(DataGridViewTimeAmpearsMax)
                FillTimeAmpsCurveGridView(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Or evaluates both type tests. Both curve grids are cleared and reloaded together so the min
    ''' and max curves stay in step.
    ''' </summary>
    Private Sub ToolStripButtonCancelMinCurve_Click(sender As Object, e As EventArgs) Handles ToolStripButtonMinCurve.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            If TypeOf _x Is DeviceInXBinder Or TypeOf _x Is DeviceFamelyXBinder Then
                DataGridViewTimeAmpearsMin.Rows.Clear()
                DataGridViewTimeAmpearsMax.Rows.Clear()
                FillTimeAmpsCurveGridView(_x.x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the time-current curves, applied to the earth-fault grids and stored through
    ''' the earth-curve setters.
    ''' </summary>
    Private Sub ToolStripButtonSaveEarthCurve_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveEarthCurve.Click
        If DataGridViewTimeAmpearsMinEarth.EndEdit And DataGridViewTimeAmpearsMaxEarth.EndEdit Then
            If TypeOf _x Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetMinTimeEarthCurve(DataGridViewTimeAmpearsMinEarth)
                CType(_x, DeviceInXBinder).SetMaxTimeEarthCurve(DataGridViewTimeAmpearsMaxEarth)
                FillEarthFaultCurve(_x.x)
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).SetMinTimeEarthCurve(DataGridViewTimeAmpearsMinEarth)
                CType(_x, DeviceFamelyXBinder).SetMaxTimeEarthCurve(DataGridViewTimeAmpearsMaxEarth)
                FillEarthFaultCurve(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Discards unsaved earth-fault edits by clearing both grids and reloading them from the
    ''' element.
    ''' </summary>
    Private Sub ToolStripButtonCancelEarthCurve_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancelEarthCurve.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            If TypeOf _x Is DeviceInXBinder Or TypeOf _x Is DeviceFamelyXBinder Then
                DataGridViewTimeAmpearsMinEarth.Rows.Clear()
                DataGridViewTimeAmpearsMaxEarth.Rows.Clear()
                FillEarthFaultCurve(_x.x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The current-limiting curve is stored for devices only; at family level the grid commits but
    ''' nothing is saved.
    ''' </summary>
    Private Sub ToolStripButtonSaveCurrentLimiting_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveCurrentLimiting.Click
        If DataGridViewCurrentLimitingAmps.EndEdit Then
            If TypeOf _x Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetCurrentLimitingCurve(DataGridViewCurrentLimitingAmps)
                FillCLimitGridView(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reloads the current-limiting grid from the selected device's element after confirmation.
    ''' </summary>
    Private Sub ToolStripButtonCancelCurrnetLimiting_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancelCurrnetLimiting.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            If TypeOf _x Is DeviceInXBinder Then
                DataGridViewCurrentLimitingAmps.Rows.Clear()
                FillCLimitGridView(_x.x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' The let-through curve is stored for devices only, then the grid is refilled from the
    ''' element.
    ''' </summary>
    Private Sub ToolStripButtonSaveLTEnergy_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveLTEnergy.Click
        If DataGridViewLetThrougAmps.EndEdit Then
            If TypeOf _x Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetCurrentLetThroughCurve(DataGridViewLetThrougAmps)
                FillLTEnergyGridView(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Reloads the let-through grid from the selected device's element after confirmation.
    ''' </summary>
    Private Sub ToolStripButtonCancelLTEnergy_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancelLTEnergy.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) = DialogResult.OK Then
            If TypeOf _x Is DeviceInXBinder Then
                DataGridViewLetThrougAmps.Rows.Clear()
                FillLTEnergyGridView(_x.x)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Applies the rows currently in the breaking-capacity grid to every device binder listed under
    ''' the selected device's family binder, including the selected device itself. A non-device
    ''' selection only shows an error.
    ''' </summary>
    Private Sub ToolStripButtonCopyBreakingCapacityToAllDevices_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCopyBreakingCapacityToAllDevices.Click
        If MessageBox.Show("Copy Breaking Capacity to all devices of the famely?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            Dim x = TryCast(_x, DeviceInXBinder)
            If x IsNot Nothing Then
                For Each device In x.DeviceFamelyXBinder.DeviceInXBinders
                    device.SetBreakingCapacities(DataGridViewBreakingCapacities)
                Next
            Else
                MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub
End Class
