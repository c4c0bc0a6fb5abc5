' Handles the editor's copy, paste and flag-toggle commands for whatever tree node is currently
' held in _x, which may be a single device, a device family, a device type or a manufacturer. Each
' handler first checks the runtime type of _x and does nothing for types it does not expect. Copy
' handlers fill clipboard fields (binder references, cloned Settings child elements, or a
' rating-keyed dictionary), and the matching paste handlers later read those fields against the
' new selection, so a copy must come before its paste. Checkbox and numeric handlers write
' straight into the selected binder, guarded by underTreeSelect so that filling the controls on
' selection does not write the values back.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Overwrites Tmin and Tmax on every child of Settings/GCs of the selected device with the
    ''' fixed strings 0.9 and 1.1; nothing happens unless both Settings and GCs exist.
    ''' </summary>
    Private Sub GCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GCToolStripMenuItem.Click
        If TypeOf (_x) Is DeviceInXBinder Then
            Dim x = CType(_x, DeviceInXBinder).x
            If x.Element("Settings") IsNot Nothing AndAlso x.Element("Settings").Element("GCs") IsNot Nothing Then
                For Each el As XElement In x.Element("Settings").Element("GCs").Elements
                    el.Attribute("Tmin").Value = "0.9"
                    el.Attribute("Tmax").Value = "1.1"
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores a reference to the selected device or family, not a snapshot, so any edits made to
    ''' the source before pasting are what get pasted.
    ''' </summary>
    Private Sub ToolStripButton2_Click_2(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If TypeOf (_x) Is DeviceInXBinder Then
            deviceInClipCopyCurvePoints = _x
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            deviceFamelyClipCopyCurvePoints = _x
        End If
    End Sub

    ''' <summary>
    ''' Pastes min/max curve points from the curve clipboard, using the target's type to decide the
    ''' scope: one device, every device in a family, or every other family of a type.
    ''' </summary>
    Private Sub ClipPasteCruvePointsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClipPasteCruvePointsToolStripMenuItem.Click
        If TypeOf (_x) Is DeviceInXBinder AndAlso
           deviceInClipCopyCurvePoints IsNot Nothing Then

            'new
            DeviceInXBinder.CopyMinMaxCurve(deviceInClipCopyCurvePoints, CType(_x, DeviceInXBinder))
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder AndAlso
               deviceFamelyClipCopyCurvePoints IsNot Nothing Then

            'new
            For Each d_dest As DeviceInXBinder In (CType(_x, DeviceFamelyXBinder).DeviceInXBinders)
                ' Devices are matched by equal Rating. For example, a target rated 16 takes its
                ' points from the first source device rated 16, and a target with no equal rating
                ' in the source is left unchanged.
                For Each d_in As DeviceInXBinder In deviceFamelyClipCopyCurvePoints.DeviceInXBinders
                    If d_in.Rating = d_dest.Rating Then
                        DeviceInXBinder.CopyMinMaxCurve(d_in, d_dest)
                        ' Stops at the first match so a duplicate rating in the source family is
                        ' never applied twice to the same target.
                        Exit For
                    End If
                Next
            Next

        ElseIf TypeOf (_x) Is DeviceTypeXBinder Then
            ' Only the family clipboard is used at type level, and a copied single device is
            ' ignored here.
            If deviceFamelyClipCopyCurvePoints IsNot Nothing Then
                If MessageBox.Show("Confirm copy points to all curves in all families having the same rating as the copied one!", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                    For Each f As DeviceFamelyXBinder In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                        ' Skips the family the points were copied from, so it is never both source
                        ' and target of the same paste.
                        If f.Id <> deviceFamelyClipCopyCurvePoints.Id Then
                            For Each d_dest As DeviceInXBinder In f.DeviceInXBinders
                                For Each d_in As DeviceInXBinder In deviceFamelyClipCopyCurvePoints.DeviceInXBinders
                                    If d_in.Rating = d_dest.Rating Then
                                        DeviceInXBinder.CopyMinMaxCurve(d_in, d_dest)
                                        Exit For
                                    End If
                                Next
                            Next
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores a reference to the selected family as the source for CL curve pasting; other
    ''' selection types leave the previous source in place.
    ''' </summary>
    Private Sub ToolStripButtonCopyCLPoints_Click_2(sender As Object, e As EventArgs) Handles ToolStripButtonCopyCLPoints.Click
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            deviceFamelyClipCopyCLPoints = _x
        End If
    End Sub

    ''' <summary>
    ''' Works like the family branch of the min/max paste but calls CopyCLCurve. The target must be
    ''' a family, and devices are paired by first equal Rating.
    ''' </summary>
    Private Sub ToolStripButtonPasteCLPoints_Click(sender As Object, e As EventArgs) Handles ToolStripButtonPasteCLPoints.Click
        If TypeOf (_x) Is DeviceFamelyXBinder AndAlso
               deviceFamelyClipCopyCLPoints IsNot Nothing Then

            'new
            For Each d_dest As DeviceInXBinder In (CType(_x, DeviceFamelyXBinder).DeviceInXBinders)
                For Each d_in As DeviceInXBinder In deviceFamelyClipCopyCLPoints.DeviceInXBinders
                    If d_in.Rating = d_dest.Rating Then
                        DeviceInXBinder.CopyCLCurve(d_in, d_dest)
                        Exit For
                    End If
                Next
            Next
        End If
    End Sub


    ''' <summary>
    ''' Copies the device's GCs element into _copy_setting.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If TypeOf (_x) Is DeviceInXBinder Then

            Dim d As DeviceInXBinder = CType(_x, DeviceInXBinder)
            If d.HasSettings Then
                If d.x.Element("Settings").Element("GCs") IsNot Nothing Then
                    ' Constructing a new XElement from an existing one makes a deep clone, so
                    ' later edits to the device do not change what gets pasted.
                    _copy_setting = New XElement(d.x.Element("Settings").Element("GCs"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the GTs element into the same _copy_setting slot used for GCs, so whichever copy ran
    ''' last decides what the next paste writes.
    ''' </summary>
    Private Sub ButtonCopyGTs_Click(sender As Object, e As EventArgs) Handles ButtonCopyGTs.Click
        If TypeOf (_x) Is DeviceInXBinder Then

            Dim d As DeviceInXBinder = CType(_x, DeviceInXBinder)
            If d.HasSettings Then
                If d.x.Element("Settings").Element("GTs") IsNot Nothing Then
                    _copy_setting = New XElement(d.x.Element("Settings").Element("GTs"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the cloned settings block into the Settings element of the selected device, or of
    ''' every device in the selected family, choosing the target child by the clipboard's element
    ''' name (GCs or GTs).
    ''' </summary>
    Private Sub PasteCopySettingToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteCopySettingToolStripMenuItem.Click
        If _copy_setting IsNot Nothing Then
            If TypeOf (_x) Is DeviceInXBinder Then
                Dim d As DeviceInXBinder = CType(_x, DeviceInXBinder)
                'copying from single device
                If d.HasSettings Then
                    ' When the target block already exists, its node object is kept and only its
                    ' contents are replaced. Otherwise a fresh clone is appended to Settings.
                    If d.x.Element("Settings").Element(_copy_setting.Name.LocalName) IsNot Nothing Then
                        ' RemoveAll drops both child elements and attributes, so the target ends
                        ' up holding exactly the clipboard's content and not a merge of old and
                        ' new.
                        d.x.Element("Settings").Element(_copy_setting.Name.LocalName).RemoveAll()
                        For Each el As XElement In _copy_setting.Elements
                            ' Each child is cloned again, which leaves _copy_setting untouched and
                            ' lets the same copy be pasted into any number of devices.
                            d.x.Element("Settings").Element(_copy_setting.Name.LocalName).Add(New XElement(el))
                        Next
                        For Each at As XAttribute In _copy_setting.Attributes
                            d.x.Element("Settings").Element(_copy_setting.Name.LocalName).Add(New XAttribute(at))
                        Next
                    Else
                        d.x.Element("Settings").Add(New XElement(_copy_setting))
                    End If
                End If
            ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
                Dim f As DeviceFamelyXBinder = CType(_x, DeviceFamelyXBinder)
                'copying from a famely to all devices in the same
                For Each d As DeviceInXBinder In f.DeviceInXBinders
                    ' Devices in the family whose HasSettings is false are skipped silently.
                    If d.HasSettings Then
                        If d.x.Element("Settings").Element(_copy_setting.Name.LocalName) IsNot Nothing Then
                            d.x.Element("Settings").Element(_copy_setting.Name.LocalName).RemoveAll()
                            For Each el As XElement In _copy_setting.Elements
                                d.x.Element("Settings").Element(_copy_setting.Name.LocalName).Add(New XElement(el))
                            Next
                            For Each at As XAttribute In _copy_setting.Attributes
                                d.x.Element("Settings").Element(_copy_setting.Name.LocalName).Add(New XAttribute(at))
                            Next
                        Else
                            d.x.Element("Settings").Add(New XElement(_copy_setting))
                        End If
                    End If
                Next
            End If
        End If
    End Sub


    ''' <summary>
    ''' Stores the checkbox state as a GC_Absolute attribute on Settings/GCs. The attribute is
    ''' created on first use and updated after that, and nothing is written if GCs is missing.
    ''' </summary>
    Private Sub CheckBoxGFAbsoluteRaring_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxGFAbsoluteRaring.CheckedChanged
        ' underTreeSelect is set while the form loads a newly selected node. Checking it here
        ' stops the programmatic change to Checked from being written back into the XML.
        If Not underTreeSelect AndAlso TypeOf (_x) Is DeviceInXBinder Then
            Dim x As XElement = CType(_x, DeviceInXBinder).x
            If x.Element("Settings") IsNot Nothing AndAlso x.Element("Settings").Element("GCs") IsNot Nothing Then
                If x.Element("Settings").Element("GCs").Attribute("GC_Absolute") Is Nothing Then
                    x.Element("Settings").Element("GCs").Add(New XAttribute("GC_Absolute", CheckBoxGFAbsoluteRaring.Checked))
                Else
                    x.Element("Settings").Element("GCs").Attribute("GC_Absolute").Value = CheckBoxGFAbsoluteRaring.Checked
                End If
            End If
        End If
    End Sub

    Private Sub CheckBoxUseDCBreakingCapacity_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseDCBreakingCapacity.CheckedChanged
        If Not underTreeSelect AndAlso TypeOf (_x) Is DeviceInXBinder Then
            Dim d As DeviceInXBinder = CType(_x, DeviceInXBinder)
            ' Shows the DC breaking-capacity grid only while the option is on, and keeps the
            ' device property in step with the checkbox.
            GroupBoxBreakingCapacityDC.Visible = CheckBoxUseDCBreakingCapacity.Checked
            d.UseDCBreakingCapacity = CheckBoxUseDCBreakingCapacity.Checked
        End If
    End Sub

    ''' <summary>
    ''' Saves the DC breaking-capacity grid into the selected device and then reloads the grid from
    ''' the device's XML, so the grid shows what was actually stored.
    ''' </summary>
    Private Sub ToolStripButtonSaveBrakingCapacityDC_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveBrakingCapacityDC.Click
        ' EndEdit commits the cell currently being edited. If it fails, for example because of a
        ' rejected value, nothing is saved and the user is told.
        If DataGridViewBreakingCapacitiesDC.EndEdit Then
            If TypeOf (_x) Is DeviceInXBinder Then
                CType(_x, DeviceInXBinder).SetBreakingCapacitiesDC(DataGridViewBreakingCapacitiesDC)
                FillBreakingCapacities(_x.x)
            End If
        Else
            MessageBox.Show("Unable to save")
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, discards unsaved grid edits by clearing the rows and refilling them from
    ''' the selected device's XML.
    ''' </summary>
    Private Sub ToolStripButtonCancelBreakingCapacityDC_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCancelBreakingCapacityDC.Click
        If MessageBox.Show("Please confirm...", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
            If TypeOf (_x) Is DeviceInXBinder Then
                DataGridViewBreakingCapacitiesDC.Rows.Clear()
                FillBreakingCapacities(_x.x)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the current grid rows as DC breaking capacities into every device of the selected
    ''' device's family, the selected device included. It also switches UseDCBreakingCapacity on for
    ''' each one, so the copied table is actually used.
    ''' </summary>
    Private Sub ToolStripButtonCopyBreakingCapacityToAllDevicesDC_Click(sender As Object, e As EventArgs) Handles ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Click
        If MessageBox.Show("Copy DC Breaking Capacity to all devices of the famely?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
            If TypeOf (_x) Is DeviceInXBinder Then
                Dim d As DeviceInXBinder = CType(_x, DeviceInXBinder)
                For Each d2 As DeviceInXBinder In d.DeviceFamelyXBinder.DeviceInXBinders
                    d2.UseDCBreakingCapacity = True
                    d2.SetBreakingCapacitiesDC(DataGridViewBreakingCapacitiesDC)
                Next
            Else
                MessageBox.Show("Select a device first!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the Afd flag on the selected device or family. Any other selection is ignored.
    ''' </summary>
    Private Sub CheckBoxAFD_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAFD.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Afd = CheckBoxAFD.Checked
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Afd = CheckBoxAFD.Checked
        End If
    End Sub


    ''' <summary>
    ''' Same pattern as the Afd handler, for the BiDir flag.
    ''' </summary>
    Private Sub CheckBoxbd_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxBDirect.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).BiDir = CheckBoxBDirect.Checked
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).BiDir = CheckBoxBDirect.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the Afd handler, for the P5 flag.
    ''' </summary>
    Private Sub CheckBox5p_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox5P.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).P5 = CheckBox5P.Checked
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).P5 = CheckBox5P.Checked
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the Afd handler, for the P3 flag.
    ''' </summary>
    Private Sub CheckBox3p_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox3P.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).P3 = CheckBox3P.Checked
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).P3 = CheckBox3P.Checked
        End If
    End Sub

    ''' <summary>
    ''' Sets the Reflex flag on a device or a family. When a device type is selected, the flag is
    ''' pushed to every family under that type.
    ''' </summary>
    Private Sub CheckBoxReflex_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxReflex.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceInXBinder Then
            CType(_x, DeviceInXBinder).Reflex = CheckBoxReflex.Checked
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).Reflex = CheckBoxReflex.Checked
        ElseIf TypeOf (_x) Is DeviceTypeXBinder Then
            For Each f As DeviceFamelyXBinder In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                f.Reflex = CheckBoxReflex.Checked
            Next
        End If
    End Sub

    ''' <summary>
    ''' Opens the cascading-table editor as a modal dialog, but only when a manufacturer node is
    ''' selected.
    ''' </summary>
    Private Sub CascadingTablesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CascadingTablesToolStripMenuItem.Click
        If TypeOf (_x) Is ManufactureXBinder Then
            Dim ce As New CascadingGroupEditor
            ce.Manufacture = _x
            ce.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Builds a document from Devs, removes every Attachments element at any depth, and saves the
    ''' result to a fixed local path for publishing.
    ''' </summary>
    Private Sub ToolStripButtonSaveDevsForPublsh_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSaveDevsForPublsh.Click
        Me.Cursor = Cursors.WaitCursor
        Dim xd As New XDocument(Devs)
        removeAttachements(xd.Root)

        xd.Save("c:\tmp\publish_devs\devs.xml")

        Me.Cursor = Cursors.Default
        MessageBox.Show("Save completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Recursively removes every element named Attachments below x. Matching uses the local name
    ''' only, so a namespace prefix would not prevent removal.
    ''' </summary>
    Sub removeAttachements(x As XElement)
        ' Matches are collected first and removed after the loop, because removing elements while
        ' Elements is being enumerated would disturb that enumeration and could skip siblings.
        Dim judgment As New List(Of XElement)
        For Each el As XElement In x.Elements
            If el.Name.LocalName = "Attachments" Then
                judgment.Add(el)
            Else
                ' Recursion only descends into elements that are not Attachments, since a matched
                ' element is removed together with everything inside it.
                removeAttachements(el)
            End If
        Next
        For Each el As XElement In judgment
            el.Remove()
        Next
    End Sub

    ''' <summary>
    ''' The fine-tune options below apply only to families, and device or type selections are
    ''' ignored.
    ''' </summary>
    Private Sub CheckBoxAllowFineTune_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxAllowFineTune.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).AllowFineTuneIr = CheckBoxAllowFineTune.Checked
        End If
    End Sub

    Private Sub CheckBoxHAS_ARMS_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHAS_ARMS.CheckedChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).HasARMS = CheckBoxHAS_ARMS.Checked
        End If
    End Sub

    Private Sub NumericUpDownFineTuneStep_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownFineTuneStep.ValueChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            ' The NumericUpDown value is a Decimal and is assigned as-is to the family property.
            CType(_x, DeviceFamelyXBinder).FineTuneIrStep = NumericUpDownFineTuneStep.Value
        End If
    End Sub

    Private Sub NumericUpDownMinIrMultFineTune_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownMinIrMultFineTune.ValueChanged
        If underTreeSelect Then Exit Sub
        If TypeOf (_x) Is DeviceFamelyXBinder Then
            CType(_x, DeviceFamelyXBinder).FineTuneMinIrMult = NumericUpDownMinIrMultFineTune.Value
        End If
    End Sub


    ''' <summary>
    ''' Copies the selected device's SCs block as a deep clone into SingleSettingToPaste.
    ''' </summary>
    Private Sub SCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SCToolStripMenuItem.Click
        ' Both single-setting clipboards are cleared first, so after any of these copy commands at
        ' most one of them holds data. A failed copy leaves both empty rather than keeping an
        ' older copy.
        SingleSettingToPaste = Nothing
        SingleSettingListToPaste = Nothing
        If TypeOf (_x) Is DeviceInXBinder AndAlso
        CType(_x, DeviceInXBinder).HasSettings AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings").Element("SCs") IsNot Nothing Then
            SingleSettingToPaste = New XElement((CType(_x, DeviceInXBinder).x.Element("Settings").Element("SCs")))
        End If
    End Sub

    ''' <summary>
    ''' Same as the SC copy, for the STs block.
    ''' </summary>
    Private Sub STToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles STToolStripMenuItem.Click
        SingleSettingToPaste = Nothing
        SingleSettingListToPaste = Nothing
        If TypeOf (_x) Is DeviceInXBinder AndAlso
        CType(_x, DeviceInXBinder).HasSettings AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings").Element("STs") IsNot Nothing Then
            SingleSettingToPaste = New XElement((CType(_x, DeviceInXBinder).x.Element("Settings").Element("STs")))
        End If
    End Sub

    ''' <summary>
    ''' Same as the SC copy, for the LCs block.
    ''' </summary>
    Private Sub LCToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LCToolStripMenuItem.Click
        SingleSettingToPaste = Nothing
        SingleSettingListToPaste = Nothing
        If TypeOf (_x) Is DeviceInXBinder AndAlso
        CType(_x, DeviceInXBinder).HasSettings AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso
        CType(_x, DeviceInXBinder).x.Element("Settings").Element("LCs") IsNot Nothing Then
            SingleSettingToPaste = New XElement((CType(_x, DeviceInXBinder).x.Element("Settings").Element("LCs")))
        End If
    End Sub

    ''' <summary>
    ''' Copies ICs from a device into SingleSettingToPaste, or from every device of a family into
    ''' SingleSettingListToPaste, keyed by Rating.
    ''' </summary>
    Private Sub ICToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ICToolStripMenuItem.Click
        SingleSettingToPaste = Nothing
        SingleSettingListToPaste = Nothing

        If TypeOf (_x) Is DeviceInXBinder Then
            If CType(_x, DeviceInXBinder).HasSettings AndAlso
                CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso
                CType(_x, DeviceInXBinder).x.Element("Settings").Element("ICs") IsNot Nothing Then
                SingleSettingToPaste = New XElement((CType(_x, DeviceInXBinder).x.Element("Settings").Element("ICs")))
            End If
        ElseIf TypeOf (_x) Is DeviceFamelyXBinder Then
            For Each di As DeviceInXBinder In CType(_x, DeviceFamelyXBinder).DeviceInXBinders
                If di.HasSettings AndAlso
                    di.x.Element("Settings") IsNot Nothing AndAlso
                    di.x.Element("Settings").Element("ICs") IsNot Nothing Then
                    ' The dictionary is created only when the first device with ICs is found, so a
                    ' family with no ICs leaves SingleSettingListToPaste as Nothing.
                    If SingleSettingListToPaste Is Nothing Then
                        SingleSettingListToPaste = New Dictionary(Of Double, XElement)
                    End If
                    ' Dictionary.Add throws ArgumentException on a repeated key. Two devices in
                    ' the family with the same Rating, for example two rated 63, would therefore
                    ' end the copy at the second one.
                    SingleSettingListToPaste.Add(di.Rating, New XElement((di.x.Element("Settings").Element("ICs"))))
                End If
            Next
        End If

    End Sub
End Class
