' Editor form handlers that rewrite the Setting attribute of each element in a device's Settings
' groups (LCs, LTs, SCs, STs, ICs, GCs, GTs) for every device under the selected tree item. They
' also push relay options from checkboxes and numeric boxes onto the family binder, and copy and
' paste the GCs and GTs groups between devices. All of them act on the binder held in _x, and
' several choose names by comparing an ancestor of TreeView1.SelectedNode with manufacturer names.
' The value handlers write nothing while underTreeSelect is True. GSettingsToPaste carries state
' between the copy and paste handlers, so copy must run on a device before paste does anything.
Partial Public Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Renames the SCs children of every device under the selected family, or under every family of
    ''' the selected type; any other selection does nothing. The manufacturer name is read two tree
    ''' levels above a family node and one level above a type node.
    ''' </summary>
    Private Sub FMakeIsdIiToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MakeIsdIiToolStripMenuItem.Click
        Dim ele As XElement
        If TypeOf _x Is DeviceFamelyXBinder Then
            For Each dev As DeviceInXBinder In _x.DeviceInXBinders
                ' HasSettings and the null checks skip devices that have no Settings or no SCs
                ' group, so Element calls on a missing group never reach Elements.
                If dev.HasSettings AndAlso dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("SCs") IsNot Nothing Then
                    For Each ele In dev.x.Element("Settings").Element("SCs").Elements
                        If ele.Attribute("Setting") IsNot Nothing Then
                            ' ABB devices always get I3. For other manufacturers only an existing
                            ' I2 becomes I3 and any other value becomes Ii, so a non-ABB SC
                            ' holding Isd ends as Ii while one holding I2 ends as I3. Children
                            ' without a Setting attribute are left untouched.
                            If TreeView1.SelectedNode.Parent.Parent.Text = "ABB" OrElse ele.Attribute("Setting").Value = "I2" Then
                                ele.Attribute("Setting").Value = "I3"
                            Else
                                ele.Attribute("Setting").Value = "Ii"
                            End If
                        End If
                    Next
                End If
            Next
        ElseIf TypeOf _x Is DeviceTypeXBinder Then
            For Each dfx As DeviceFamelyXBinder In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                For Each dev As DeviceInXBinder In dfx.DeviceInXBinders
                    If dev.HasSettings AndAlso dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("SCs") IsNot Nothing Then
                        For Each ele In dev.x.Element("Settings").Element("SCs").Elements
                            If ele.Attribute("Setting") IsNot Nothing Then
                                ' The same rule as the family branch, with the manufacturer read
                                ' one level up because a type node sits directly under it.
                                If TreeView1.SelectedNode.Parent.Text = "ABB" OrElse ele.Attribute("Setting").Value = "I2" Then
                                    ele.Attribute("Setting").Value = "I3"
                                Else
                                    ele.Attribute("Setting").Value = "Ii"
                                End If
                            End If
                        Next
                    End If
                Next
            Next
        End If

    End Sub

    ''' <summary>
    ''' Serves two menu items, and sender picks the SCs naming further down. It runs only when a
    ''' device type is selected; any other selection leaves the document unchanged. Every group is
    ''' handled independently, so a device missing some groups still has the others renamed.
    ''' </summary>
    Private Sub FixAbbreviationsAsPerSchninderToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixAbbreviationsAsPerSchninderToolStripMenuItem.Click, FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem.Click
        Dim ele As XElement
        If TypeOf _x Is DeviceTypeXBinder Then
            For Each dfx As DeviceFamelyXBinder In CType(_x, DeviceTypeXBinder).DeviceFamelyXBinders
                For Each dev As DeviceInXBinder In dfx.DeviceInXBinders
                    If dev.HasSettings Then
                        'LCs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("LCs") IsNot Nothing Then
                            'count num of LCs
                            Dim numLCS = 0
                            ' Counts only LCs children that carry a Setting, the same set the
                            ' renaming loop indexes, so lcIndex and numLCS agree even if some
                            ' children lack the attribute.
                            For Each ele In dev.x.Element("Settings").Element("LCs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    numLCS += 1
                                End If
                            Next
                            'rename
                            Dim lcIndex = 0
                            For Each ele In dev.x.Element("Settings").Element("LCs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ' The first of two or more LCs gets a separate name. Two LCs
                                    ' give In, Ir on Terasaki, Ir1, Ir2 on Hager and Io, Ir
                                    ' elsewhere. Three LCs on Hager give Ir1, Ir2, Ir. A single LC
                                    ' has lcIndex 0 but numLCS 1, so it falls through and becomes
                                    ' Ir.
                                    If lcIndex = 0 AndAlso numLCS > 1 Then 'unsymetrical LC
                                        If TreeView1.SelectedNode.Parent.Text = "Terasaki" Then
                                            ele.Attribute("Setting").Value = "In"
                                        ElseIf TreeView1.SelectedNode.Parent.Text = "Hager" Then
                                            ele.Attribute("Setting").Value = "Ir1"
                                        Else
                                            ele.Attribute("Setting").Value = "Io"
                                        End If

                                    Else
                                        ' numLCS is at least 1 whenever this branch runs, so only
                                        ' lcIndex = 1 matters here.
                                        If numLCS <> 0 AndAlso lcIndex = 1 Then
                                            ' Only Hager gives the second LC its own name,
                                            ' matching the Ir1 given to its first.
                                            If TreeView1.SelectedNode.Parent.Text = "Hager" Then
                                                ele.Attribute("Setting").Value = "Ir2"
                                            Else
                                                ele.Attribute("Setting").Value = "Ir"
                                            End If
                                        Else
                                            ' Reached for a single LC and for the third and later
                                            ' LCs, which all become Ir.
                                            ele.Attribute("Setting").Value = "Ir"
                                        End If

                                    End If
                                    lcIndex += 1
                                End If
                            Next
                        End If

                        'LTs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("LTs") IsNot Nothing Then
                            For Each ele In dev.x.Element("Settings").Element("LTs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ' Every LTs child with a Setting becomes tr, whatever its
                                    ' position or manufacturer.
                                    ele.Attribute("Setting").Value = "tr"
                                End If
                            Next
                        End If
                        'SCs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("SCs") IsNot Nothing Then
                            For Each ele In dev.x.Element("Settings").Element("SCs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ' Comparing sender with the magnetic-only menu item gives
                                    ' those devices Ii on Eaton, I3 on ABB and Im elsewhere. The
                                    ' other menu item sets every SC to Isd.
                                    If sender Is FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem Then
                                        If TreeView1.SelectedNode.Parent.Text = "Eaton" Then
                                            ele.Attribute("Setting").Value = "Ii"
                                        ElseIf TreeView1.SelectedNode.Parent.Text = "ABB" Then
                                            ele.Attribute("Setting").Value = "I3"
                                        Else
                                            ele.Attribute("Setting").Value = "Im"
                                        End If
                                    Else
                                        ele.Attribute("Setting").Value = "Isd"
                                    End If
                                End If
                            Next
                        End If
                        'STs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("STs") IsNot Nothing Then
                            For Each ele In dev.x.Element("Settings").Element("STs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ' STs children become tsd, the short-time counterpart of the
                                    ' Isd set above.
                                    ele.Attribute("Setting").Value = "tsd"
                                End If
                            Next
                        End If
                        'ICs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("ICs") IsNot Nothing Then
                            For Each ele In dev.x.Element("Settings").Element("ICs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ' ICs children become Ii for every manufacturer.
                                    ele.Attribute("Setting").Value = "Ii"
                                End If
                            Next
                        End If
                        'GCs & GTs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("GCs") IsNot Nothing Then
                            ' Unlike the groups above, GCs children that lack a Setting attribute
                            ' get one added, so after this step every GCs child holds Ig.
                            For Each ele In dev.x.Element("Settings").Element("GCs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ele.Attribute("Setting").Value = "Ig"
                                Else
                                    ele.Add(New XAttribute("Setting", "Ig"))
                                End If
                            Next
                        End If
                        'GCs & GTs
                        If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("GTs") IsNot Nothing Then
                            ' GTs follows the GCs rule: every child ends with Setting tg, added
                            ' where missing.
                            For Each ele In dev.x.Element("Settings").Element("GTs").Elements
                                If ele.Attribute("Setting") IsNot Nothing Then
                                    ele.Attribute("Setting").Value = "tg"
                                Else
                                    ele.Add(New XAttribute("Setting", "tg"))
                                End If
                            Next
                        End If

                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Applies the ABB naming to one selected device type, or to every device type under a selected
    ''' manufacturer.
    ''' </summary>
    Private Sub FixAbreviationsAsPerABBToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FixAbreviationsAsPerABBToolStripMenuItem.Click
        Dim ele As XElement
        If TypeOf _x Is DeviceTypeXBinder OrElse TypeOf _x Is ManufactureXBinder Then
            Dim devTypes As New List(Of DeviceTypeXBinder)
            If TypeOf _x Is ManufactureXBinder Then
                ' For a manufacturer, a type binder is built from the Tag of each child tree node,
                ' so each Tag must hold an XElement for the cast to succeed.
                For Each ndd As TreeNode In TreeView1.SelectedNode.Nodes
                    devTypes.Add(New DeviceTypeXBinder(CType(ndd.Tag, XElement)))
                Next
            Else
                devTypes.Add(CType(_x, DeviceTypeXBinder))
            End If

            For Each devTyp As DeviceTypeXBinder In devTypes
                For Each dfx As DeviceFamelyXBinder In devTyp.DeviceFamelyXBinders

                    For Each dev As DeviceInXBinder In dfx.DeviceInXBinders
                        If dev.HasSettings Then
                            'LCs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("LCs") IsNot Nothing Then
                                'count num of LCs
                                Dim numLCS = 0
                                For Each ele In dev.x.Element("Settings").Element("LCs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        numLCS += 1
                                    End If
                                Next
                                'rename
                                Dim lcIndex = 0
                                For Each ele In dev.x.Element("Settings").Element("LCs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        ' Every other case yields I1 as well, so only the first of
                                        ' several LCs on Terasaki differs. Two Terasaki LCs become
                                        ' In, I1, while two LCs from any other manufacturer become
                                        ' I1, I1.
                                        If lcIndex = 0 AndAlso numLCS > 1 Then 'unsymetrical LC
                                            If TreeView1.SelectedNode.Parent.Text = "Terasaki" Then
                                                ele.Attribute("Setting").Value = "In"
                                            Else
                                                ele.Attribute("Setting").Value = "I1"
                                            End If
                                        Else
                                            ele.Attribute("Setting").Value = "I1"
                                        End If
                                        lcIndex += 1
                                    End If
                                Next
                            End If
                            'LTs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("LTs") IsNot Nothing Then
                                For Each ele In dev.x.Element("Settings").Element("LTs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        ele.Attribute("Setting").Value = "t1"
                                    End If
                                Next
                            End If
                            'SCs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("SCs") IsNot Nothing Then
                                For Each ele In dev.x.Element("Settings").Element("SCs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        ' The magnetic-only case gives I3; otherwise the SCs
                                        ' become I2.
                                        If sender Is FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem Then
                                            ele.Attribute("Setting").Value = "I3"
                                        Else
                                            ele.Attribute("Setting").Value = "I2"
                                        End If
                                    End If
                                Next
                            End If
                            'STs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("STs") IsNot Nothing Then
                                For Each ele In dev.x.Element("Settings").Element("STs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        ele.Attribute("Setting").Value = "t2"
                                    End If
                                Next
                            End If
                            'ICs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("ICs") IsNot Nothing Then
                                For Each ele In dev.x.Element("Settings").Element("ICs").Elements
                                    If ele.Attribute("Setting") IsNot Nothing Then
                                        ele.Attribute("Setting").Value = "I3"
                                    End If
                                Next
                            End If
                            'GCs & GTs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("GCs") IsNot Nothing Then
                                ' Here the Setting attribute is set on the GCs element itself
                                ' rather than on its children, creating the attribute if it is
                                ' absent.
                                If dev.x.Element("Settings").Element("GCs").Attribute("Setting") IsNot Nothing Then
                                    dev.x.Element("Settings").Element("GCs").Attribute("Setting").Value = "I4"
                                Else
                                    dev.x.Element("Settings").Element("GCs").Add(New XAttribute("Setting", "I4"))
                                End If
                            End If
                            'GCs & GTs
                            If dev.x.Element("Settings") IsNot Nothing AndAlso dev.x.Element("Settings").Element("GTs") IsNot Nothing Then
                                ' GTs is handled the same way, with t4 on the group element
                                ' itself.
                                If dev.x.Element("Settings").Element("GTs").Attribute("Setting") IsNot Nothing Then
                                    dev.x.Element("Settings").Element("GTs").Attribute("Setting").Value = "t4"
                                Else
                                    dev.x.Element("Settings").Element("GTs").Add(New XAttribute("Setting", "t4"))
                                End If
                            End If

                        End If
                    Next
                Next
            Next
        End If
    End Sub

    Private Sub CheckBoxIDMT_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxIDMT.CheckedChanged
        ' While underTreeSelect is True the handler writes nothing, so setting the checkbox
        ' programmatically at that time leaves the binder unchanged.
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                ' For a selected device the flag is stored on its owning family binder, so the
                ' change applies at family level, not to that device alone.
                CType(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayIDMT = CheckBoxIDMT.Checked
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).DigitalRelayIDMT = CheckBoxIDMT.Checked
            End If
        End If
    End Sub

    Private Sub CheckBoxDigitalRelay_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxDigitalRelay.CheckedChanged
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                ' The same routing as the IDMT checkbox: a device selection writes to its family
                ' binder.
                CType(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelay = CheckBoxDigitalRelay.Checked
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).DigitalRelay = CheckBoxDigitalRelay.Checked
            End If
        End If
    End Sub

    Private Sub NumericUpDownRelayCurvesNum_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRelayCurvesNum.ValueChanged
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                ' CInt rounds the Decimal to the nearest integer, with halves going to the even
                ' value, so a value of 2.5 would be stored as 2.
                CType(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayCurveNum = CInt(NumericUpDownRelayCurvesNum.Value)
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).DigitalRelayCurveNum = CInt(NumericUpDownRelayCurvesNum.Value)
            End If
        End If
    End Sub

    Private Sub NumericUpDownPrimaryCT_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPrimaryCT.ValueChanged
        If Not underTreeSelect Then
            If TypeOf _x Is DeviceInXBinder Then
                ' The primary CT value follows the same device-to-family routing and CInt rounding
                ' as the curve number.
                CType(_x, DeviceInXBinder).DeviceFamelyXBinder.DigitalRelayInitPrimaryCT = CInt(NumericUpDownPrimaryCT.Value)
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                CType(_x, DeviceFamelyXBinder).DigitalRelayInitPrimaryCT = CInt(NumericUpDownPrimaryCT.Value)
            End If
        End If
    End Sub

    Private Sub GToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GToolStripMenuItem.Click
        ' The list is replaced on every copy, so copies taken from an earlier device never linger.
        ' Copying from a non-device, or from a device without settings, leaves the list empty.
        GSettingsToPaste = New List(Of XElement)
        If TypeOf _x Is DeviceInXBinder AndAlso CType(_x, DeviceInXBinder).HasSettings Then
            If CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso CType(_x, DeviceInXBinder).x.Element("Settings").Element("GCs") IsNot Nothing Then
                ' The XElement copy constructor makes a deep copy, so later edits to the source
                ' device do not change what will be pasted.
                GSettingsToPaste.Add(New XElement(CType(_x, DeviceInXBinder).x.Element("Settings").Element("GCs")))
            End If
            If CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso CType(_x, DeviceInXBinder).x.Element("Settings").Element("GTs") IsNot Nothing Then
                GSettingsToPaste.Add(New XElement(CType(_x, DeviceInXBinder).x.Element("Settings").Element("GTs")))
            End If
        End If
    End Sub

    Private Sub PasteGSettingsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteGSettingsToolStripMenuItem.Click
        ' Both GCs and GTs must have been copied; a source that lacked either group leaves fewer
        ' than two entries, and the paste then does nothing.
        If GSettingsToPaste IsNot Nothing AndAlso GSettingsToPaste.Count = 2 Then
            If TypeOf _x Is DeviceInXBinder Then
                If CType(_x, DeviceInXBinder).HasSettings AndAlso CType(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing Then
                    If CType(_x, DeviceInXBinder).x.Element("Settings").Element("GCs") IsNot Nothing Then
                        ' Existing groups are removed first so the target ends with one GCs and
                        ' one GTs rather than duplicates.
                        CType(_x, DeviceInXBinder).x.Element("Settings").Element("GCs").Remove()
                    End If
                    If CType(_x, DeviceInXBinder).x.Element("Settings").Element("GTs") IsNot Nothing Then
                        CType(_x, DeviceInXBinder).x.Element("Settings").Element("GTs").Remove()
                    End If
                    ' Add attaches an element that has no parent directly and clones one that
                    ' already has a parent. The first paste therefore inserts the stored copies
                    ' themselves, and later pastes insert clones of them.
                    For Each ele In GSettingsToPaste
                        CType(_x, DeviceInXBinder).x.Element("Settings").Add(ele)
                    Next
                End If
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                'paste to all devices in fam
                For Each ele As XElement In CType(_x, DeviceFamelyXBinder).x.Element("Devices").Elements
                    ' Each raw device element under Devices is wrapped so that HasSettings can
                    ' decide whether it takes the pasted groups. Devices without settings are
                    ' skipped.
                    Dim tempDevX = New DeviceInXBinder(ele)
                    If tempDevX.HasSettings AndAlso tempDevX.x.Element("Settings") IsNot Nothing Then
                        If tempDevX.x.Element("Settings").Element("GCs") IsNot Nothing Then
                            tempDevX.x.Element("Settings").Element("GCs").Remove()
                        End If
                        If tempDevX.x.Element("Settings").Element("GTs") IsNot Nothing Then
                            tempDevX.x.Element("Settings").Element("GTs").Remove()
                        End If
                        For Each eleT In GSettingsToPaste
                            ' After the first device takes the stored elements, each later device
                            ' receives a clone because those elements now have a parent.
                            tempDevX.x.Element("Settings").Add(eleT)
                        Next
                    End If
                Next
            ElseIf TypeOf _x Is DeviceTypeXBinder Then
                'paste to all devices in all fams
                For Each ele1 As XElement In CType(_x, DeviceTypeXBinder).x.Elements
                    ' Each child of the type element is treated as a family whose Devices child
                    ' lists its devices, and the same remove-then-add paste is applied to every
                    ' device.
                    For Each ele As XElement In ele1.Element("Devices").Elements
                        Dim tempDevX = New DeviceInXBinder(ele)
                        If tempDevX.HasSettings AndAlso tempDevX.x.Element("Settings") IsNot Nothing Then
                            If tempDevX.x.Element("Settings").Element("GCs") IsNot Nothing Then
                                tempDevX.x.Element("Settings").Element("GCs").Remove()
                            End If
                            If tempDevX.x.Element("Settings").Element("GTs") IsNot Nothing Then
                                tempDevX.x.Element("Settings").Element("GTs").Remove()
                            End If
                            For Each eleT In GSettingsToPaste
                                tempDevX.x.Element("Settings").Add(eleT)
                            Next
                        End If
                    Next
                Next
            End If
        End If

    End Sub

End Class
