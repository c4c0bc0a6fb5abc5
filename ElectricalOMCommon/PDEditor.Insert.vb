' Adds device families and devices under the selected tree node, and copies a device's ARMS
' settings for pasting. Each add handler checks the binder in _x, builds the XElement, adds a
' TreeNode tagged with it, names the node by its full path, and selects it.
Partial Public Class PDEditor

    Private Sub DeviceFamelyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeviceFamelyToolStripMenuItem.Click
        ' A family goes under the selected device type, with an empty device list.
        If TreeView1.SelectedNode Is Nothing OrElse Not TypeOf _x Is DeviceTypeXBinder Then
            MessageBox.Show("Please select a Device Type node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim x As New XElement("DeviceFamely", {
                    New XAttribute("Id", Functions.getGUID(False)),
                    New XAttribute("Name", getUniqueName("Device Famely", TreeView1.SelectedNode.Nodes)),
                    New XAttribute("TrippingType", 0)},
                    New XElement("Devices"))
        Dim n As New TreeNode(x.Attribute("Name").Value)
        n.Tag = x
        TreeView1.SelectedNode.Nodes.Add(n)
        n.Name = n.FullPath
        ' Tag is called late-bound as the type's XElement, so the family joins the XML as well as
        ' the tree.
        TreeView1.SelectedNode.Tag.Add(x)
        TreeView1.SelectedNode = n
    End Sub

    Private Sub DeviceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeviceToolStripMenuItem.Click
        ' A device goes under the selected family; its rating is asked for.
        If TreeView1.SelectedNode Is Nothing OrElse Not TypeOf _x Is DeviceFamelyXBinder Then
            MessageBox.Show("Please select a Device Famely node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim r As Double
        ' Cancel gives an empty string, which fails TryParse, and a zero or negative rating also
        ' returns with nothing added.
        If Not Double.TryParse(InputBox("Rating (A)", "Device", "16"), r) OrElse r <= 0 Then Return
        Dim fam As XElement = TreeView1.SelectedNode.Tag
        ' A family that lacks a Devices list gets one, so the Add below has a parent.
        If fam.Element("Devices") Is Nothing Then fam.Add(New XElement("Devices"))
        Dim x As New XElement("DeviceIn", New XAttribute("Id", Functions.getGUID(False)), New XAttribute("Rating", r))
        fam.Element("Devices").Add(x)
        ' A rating of 16 shows as "16 A".
        Dim n As New TreeNode(r & " A")
        n.Tag = x
        TreeView1.SelectedNode.Nodes.Add(n)
        n.Name = n.FullPath
        TreeView1.SelectedNode = n
    End Sub

    ' Copies the ARMS setting of the selected device, for Paste.
    Private Sub ARMSToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ARMSToolStripMenuItem.Click
        ' Both buffers are cleared first, so a failed copy leaves nothing to paste.
        SingleSettingToPaste = Nothing
        SingleSettingListToPaste = Nothing
        Dim d = TryCast(_x, DeviceInXBinder)
        If d IsNot Nothing AndAlso d.HasSettings AndAlso d.x.Element("Settings") IsNot Nothing AndAlso d.x.Element("Settings").Element("ARMSs") IsNot Nothing Then
            ' The copy is taken now, so later edits to this device do not change what is pasted.
            SingleSettingToPaste = New XElement(d.x.Element("Settings").Element("ARMSs"))
        End If
    End Sub

End Class
