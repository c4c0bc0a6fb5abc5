Partial Public Class PDEditor

    ' Families copied by "Copy all families below", pasted by "Paste all families below".
    Private _familiesToPaste As List(Of XElement)

    ' First step of "Copy discriminations and cascadings from original device": the selected
    ' family is held; CopyDiscrimination runs when the original family is picked.
    Private Sub FunctionFixXT7ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FunctionFixXT7ToolStripMenuItem.Click
        _newTypeToFix = Nothing
        If TypeOf _x Is DeviceFamelyXBinder Then
            _newTypeToFix = _x
            MessageBox.Show("Select the original family")
            underOriginalTypeSelectionForDiscriminationTablesCopy = True
        Else
            MessageBox.Show("Select a family first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' The device elements under the selection: one device, the devices of a family, or of every
    ' family of a type.
    Private Function SelectedDeviceElements() As List(Of XElement)
        Dim l As New List(Of XElement)
        If TypeOf _x Is DeviceInXBinder Then
            l.Add(CType(_x, DeviceInXBinder).x)
        ElseIf TypeOf _x Is DeviceFamelyXBinder Then
            l.AddRange(CType(_x, DeviceFamelyXBinder).DeviceInXBinders.Select(Function(d) d.x))
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            For Each f In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                l.AddRange(f.DeviceInXBinders.Select(Function(d) d.x))
            Next
        End If
        Return l
    End Function

    ' Enter sets the slope of every LT characteristic of the devices under the selection.
    Private Sub ToolStripTextBoxSlope_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxSlope.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        Dim slope As Double
        If Not Double.TryParse(ToolStripTextBoxSlope.Text, slope) Then Return
        Dim n = 0
        For Each d In SelectedDeviceElements()
            If d.Element("Settings") Is Nothing OrElse d.Element("Settings").Element("LTs") Is Nothing Then Continue For
            For Each lt In d.Element("Settings").Element("LTs").Elements
                lt.SetAttributeValue("Slope", ToolStripTextBoxSlope.Text) : n += 1
            Next
        Next
        e.SuppressKeyPress = True
        If TypeOf _x Is DeviceInXBinder OrElse TypeOf _x Is DeviceFamelyXBinder Then FillSettingsLT(SettingsOwner())
        MessageBox.Show("Slope set on " & n & " characteristics.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Enter adds a device of the typed rating to every family of the selected type that lacks it,
    ' as a copy of the family's nearest rating with a new id.
    Private Sub ToolStripTextBoxRatingToAll_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxRatingToAll.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        Dim r As Double
        If Not Double.TryParse(ToolStripTextBoxRatingToAll.Text, r) OrElse r <= 0 Then Return
        e.SuppressKeyPress = True
        Dim t = TryCast(_x, DeviceTypeXBinder)
        If t Is Nothing OrElse TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a Device Type node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim n = 0
        For Each famNode As TreeNode In TreeView1.SelectedNode.Nodes
            Dim fam As XElement = famNode.Tag
            If fam.Element("Devices") Is Nothing Then Continue For
            Dim devs = fam.Element("Devices").Elements.ToList()
            If devs.Count = 0 OrElse devs.Any(Function(d) CDbl(d.Attribute("Rating").Value) = r) Then Continue For
            Dim nearest = devs.OrderBy(Function(d) Math.Abs(CDbl(d.Attribute("Rating").Value) - r)).First()
            Dim x As New XElement(nearest)
            x.SetAttributeValue("Id", Functions.getGUID(False))
            x.SetAttributeValue("Rating", r)
            ' Kept in rating order.
            Dim after = devs.LastOrDefault(Function(d) CDbl(d.Attribute("Rating").Value) < r)
            If after Is Nothing Then fam.Element("Devices").AddFirst(x) Else after.AddAfterSelf(x)
            Dim node As New TreeNode(r & " A") With {.Tag = x}
            famNode.Nodes.Insert(If(after Is Nothing, 0, devs.IndexOf(after) + 1), node)
            node.Name = node.FullPath
            n += 1
        Next
        MessageBox.Show("Added to " & n & " families.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CopyAllBelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyAllBelowToolStripMenuItem.Click
        _familiesToPaste = Nothing
        If TypeOf _x Is DeviceTypeXBinder AndAlso TreeView1.SelectedNode IsNot Nothing Then
            _familiesToPaste = TreeView1.SelectedNode.Nodes.Cast(Of TreeNode).Select(Function(n) New XElement(CType(n.Tag, XElement))).ToList()
        Else
            MessageBox.Show("Please select a Device Type node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ' Pastes the copied families under the selected type, each family and device with a new id.
    Private Sub PasteAllBelowlToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteAllBelowlToolStripMenuItem.Click
        If _familiesToPaste Is Nothing OrElse _familiesToPaste.Count = 0 Then Return
        If Not TypeOf _x Is DeviceTypeXBinder OrElse TreeView1.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a Device Type node...", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        Dim typeNode = TreeView1.SelectedNode
        For Each f In _familiesToPaste
            Dim fam As New XElement(f)
            fam.SetAttributeValue("Id", Functions.getGUID(False))
            fam.SetAttributeValue("Name", getUniqueName(fam.Attribute("Name").Value, typeNode.Nodes))
            CType(typeNode.Tag, XElement).Add(fam)
            Dim fn As New TreeNode(fam.Attribute("Name").Value) With {.Tag = fam}
            typeNode.Nodes.Add(fn)
            fn.Name = fn.FullPath
            If fam.Element("Devices") Is Nothing Then Continue For
            For Each d In fam.Element("Devices").Elements
                d.SetAttributeValue("Id", Functions.getGUID(False))
                Dim dn As New TreeNode(d.Attribute("Rating").Value & " A") With {.Tag = d}
                fn.Nodes.Add(dn)
                dn.Name = dn.FullPath
            Next
        Next
    End Sub

    ' The families under the selected tree node (the node itself when it is a family, its family
    ' when it is a device).
    Private Function FamiliesUnderSelection() As List(Of DeviceFamelyXBinder)
        Dim l As New List(Of DeviceFamelyXBinder)
        If TreeView1.SelectedNode Is Nothing Then Return l
        Dim walk As Action(Of TreeNode) = Nothing
        walk = Sub(n As TreeNode)
                   Dim x = TryCast(n.Tag, XElement)
                   If x IsNot Nothing AndAlso x.Name.LocalName = "DeviceFamely" Then
                       l.Add(New DeviceFamelyXBinder(x))
                   Else
                       For Each c As TreeNode In n.Nodes
                           walk(c)
                       Next
                   End If
               End Sub
        Dim start = TreeView1.SelectedNode
        If TypeOf start.Tag Is XElement AndAlso CType(start.Tag, XElement).Name.LocalName = "DeviceIn" AndAlso start.Parent IsNot Nothing Then start = start.Parent
        walk(start)
        Return l
    End Function

    ' Electronic trip units: families whose devices have an adjustable Ir (LC setting).
    Private Shared Function IsETU(f As DeviceFamelyXBinder) As Boolean
        Return f.DeviceInXBinders.Any(Function(d) d.x.Element("Settings") IsNot Nothing AndAlso d.x.Element("Settings").Element("LCs") IsNot Nothing)
    End Function

    ' Allows fine tuning of Ir on every ETU family under the selection; with a step, sets it too.
    Private Sub FineTuneETUs(stepA As Double)
        Dim n = 0
        For Each f In FamiliesUnderSelection().Where(AddressOf IsETU)
            f.AllowFineTuneIr = True
            If stepA > 0 Then f.FineTuneIrStep = stepA
            n += 1
        Next
        MessageBox.Show("Fine tune allowed on " & n & " families.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        FineTuneETUs(0)
    End Sub

    Private Sub FineTineWithStep1ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FineTineWithStep1ToolStripMenuItem.Click
        FineTuneETUs(1)
    End Sub

    ' The LT times are given at 6 × Ir: every LT characteristic under the selection gets RatingMultiplier 6.
    Private Sub FixRatingMultiplier6xToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixRatingMultiplier6xToolStripMenuItem.Click
        Dim n = 0
        For Each f In FamiliesUnderSelection()
            For Each d In f.DeviceInXBinders
                If d.x.Element("Settings") Is Nothing OrElse d.x.Element("Settings").Element("LTs") Is Nothing Then Continue For
                For Each lt In d.x.Element("Settings").Element("LTs").Elements
                    lt.SetAttributeValue("RatingMultiplier", "6") : n += 1
                Next
            Next
        Next
        If TypeOf _x Is DeviceInXBinder OrElse TypeOf _x Is DeviceFamelyXBinder Then FillSettingsLT(SettingsOwner())
        MessageBox.Show("Rating multiplier set on " & n & " characteristics.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' "Copy → Step Settings" keeps the step attributes of the selected device's LC, LT, SC, ST and
    ' IC settings; "Paste StepSettings" gives them to the selected device or to every device of the
    ' selected family (the key box: only the setting type typed in it, e.g. LC).
    Private Shared ReadOnly StepAttributes As String() = {"UseStep", "HasOff", "EndOff", "StepMin", "StepMax", "StepValue", "StepMinTol", "StepMaxTol", "Ending"}
    Private Shared ReadOnly StepSettingTypes As DeviceIn.DeviceSetting.SettingTypes() = {
        DeviceIn.DeviceSetting.SettingTypes.LC, DeviceIn.DeviceSetting.SettingTypes.LT, DeviceIn.DeviceSetting.SettingTypes.SC,
        DeviceIn.DeviceSetting.SettingTypes.ST, DeviceIn.DeviceSetting.SettingTypes.IC}
    Private _stepSettingsToPaste As Dictionary(Of DeviceIn.DeviceSetting.SettingTypes, List(Of XAttribute))

    Private Sub StepSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StepSettingsToolStripMenuItem.Click
        _stepSettingsToPaste = Nothing
        Dim d = TryCast(_x, DeviceInXBinder)
        If d Is Nothing OrElse Not d.HasSettings Then
            MessageBox.Show("Select a device with settings first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        _stepSettingsToPaste = New Dictionary(Of DeviceIn.DeviceSetting.SettingTypes, List(Of XAttribute))
        For Each t In StepSettingTypes
            Dim ec = d.GetSettings(t)
            If ec Is Nothing Then Continue For
            _stepSettingsToPaste(t) = StepAttributes.Where(Function(a) ec.Attribute(a) IsNot Nothing).Select(Function(a) New XAttribute(ec.Attribute(a))).ToList()
        Next
    End Sub

    Private Sub PasteStepSettings(onlyType As String)
        If _stepSettingsToPaste Is Nothing Then Return
        Dim targets As New List(Of DeviceInXBinder)
        If TypeOf _x Is DeviceInXBinder Then targets.Add(CType(_x, DeviceInXBinder))
        If TypeOf _x Is DeviceFamelyXBinder Then targets.AddRange(CType(_x, DeviceFamelyXBinder).DeviceInXBinders)
        Dim n = 0
        For Each d In targets.Where(Function(t) t.HasSettings)
            For Each kv In _stepSettingsToPaste
                If onlyType IsNot Nothing AndAlso Not String.Equals(kv.Key.ToString(), onlyType, StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim ec = d.GetSettings(kv.Key)
                If ec Is Nothing Then Continue For
                For Each a In StepAttributes
                    If ec.Attribute(a) IsNot Nothing Then ec.Attribute(a).Remove()
                Next
                For Each a In kv.Value
                    ec.Add(New XAttribute(a))
                Next
                n += 1
            Next
        Next
        MessageBox.Show("Step settings pasted to " & n & " settings.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub PasteStepSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteStepSettingsToolStripMenuItem.Click
        PasteStepSettings(Nothing)
    End Sub

    Private Sub ToolStripTextBoxStepSettingKey_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBoxStepSettingKey.KeyDown
        If e.KeyCode <> Keys.Enter OrElse ToolStripTextBoxStepSettingKey.Text.Trim().Length = 0 Then Return
        e.SuppressKeyPress = True
        PasteStepSettings(ToolStripTextBoxStepSettingKey.Text.Trim())
    End Sub

    ' Fix: drops the discrimination tables, of the families under the selection, that refer to a
    ' downstream family or an upstream device no longer in the catalogue.
    Private Sub ButtonFixDiscrTablesRemovingInTABLES_Click(sender As Object, e As EventArgs) Handles ButtonFixDiscrTablesRemovingInTABLES.Click
        Dim famIds As New HashSet(Of String)
        For Each d In {genDevs, Devs}
            If d Is Nothing Then Continue For
            For Each f In d.Descendants("DeviceFamely")
                If f.Attribute("Id") IsNot Nothing Then famIds.Add(f.Attribute("Id").Value)
            Next
        Next
        Dim n = 0
        For Each f In FamiliesUnderSelection()
            Dim ds = f.x.Element("Discriminations")
            If ds Is Nothing Then Continue For
            Dim devIds As New HashSet(Of String)(f.DeviceInXBinders.Select(Function(d) d.Id))
            Dim gone = ds.Elements.Where(Function(t) t.Attribute("DownId") Is Nothing OrElse Not famIds.Contains(t.Attribute("DownId").Value) OrElse
                                              (t.Attribute("UpId") IsNot Nothing AndAlso t.Attribute("UpId").Value <> "" AndAlso Not devIds.Contains(t.Attribute("UpId").Value))).ToList()
            For Each t In gone
                t.Remove() : n += 1
            Next
        Next
        MessageBox.Show("Removed " & n & " discrimination tables.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ' Enable I²t → LSI: the ST of every LSI device (LT, ST and IC settings) under the selection gets
    ' I²t on, with the multiplier a new ST takes (10) where it has none.
    Private Sub LSIToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LSIToolStripMenuItem.Click
        Dim n = 0
        For Each f In FamiliesUnderSelection()
            For Each d In f.DeviceInXBinders
                Dim st = d.x.Element("Settings")
                If st Is Nothing OrElse st.Element("LCs") Is Nothing OrElse st.Element("ICs") Is Nothing OrElse st.Element("STs") Is Nothing Then Continue For
                Dim s = st.Element("STs").Element("ST")
                If s Is Nothing Then Continue For
                s.SetAttributeValue("I2t", "1")
                If s.Attribute("I2t_multiplier") Is Nothing Then s.SetAttributeValue("I2t_multiplier", "10")
                n += 1
            Next
        Next
        If TypeOf _x Is DeviceInXBinder OrElse TypeOf _x Is DeviceFamelyXBinder Then FillSettingsST(SettingsOwner())
        MessageBox.Show("I²t enabled on " & n & " devices.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
