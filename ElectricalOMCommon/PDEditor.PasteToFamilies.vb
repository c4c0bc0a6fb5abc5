' Pastes a copied settings block into device XML, either for the current device or for every
' device in the current family, and rebuilds a device's "SCs" block from a typed number. Each
' handler reads the shared selection _x and the copied fields SingleSettingToPaste and
' SingleSettingListToPaste. Each then edits the XML under the device's "Settings" element in
' place. The "all families below" handler reuses the family paste: it moves the tree selection
' across sibling nodes and calls the paste handler once per node. A last handler walks the tree
' three levels deep and sets a compliance value on matching families.
Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Chooses what to replace by the name of the copied element, which can be "SCs", "STs", "LCs",
    ''' "ICs" or "ARMSs"; any other name changes nothing. A single device uses only
    ''' SingleSettingToPaste. The family path also accepts the rating-keyed SingleSettingListToPaste
    ''' for "ICs". Devices whose HasSettings is false are skipped on both paths.
    ''' </summary>
    Private Sub PasteToDeviceOrAllInFamelyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToDeviceOrAllInFamelyToolStripMenuItem.Click
        ' Collects the family names of devices whose "STs" was not replaced, one per line, for the
        ' warning shown at the end.
        Dim NotUpdatedDevices As String = ""
        ' With nothing copied the handler changes nothing and shows no message.
        If SingleSettingToPaste IsNot Nothing OrElse SingleSettingListToPaste IsNot Nothing Then
            ' _x holds the current selection; a device and a family take separate paths below.
            If TypeOf _x Is DeviceInXBinder Then
                If DirectCast(_x, DeviceInXBinder).HasSettings Then
                    If SingleSettingToPaste IsNot Nothing Then
                        If SingleSettingToPaste.Name.ToString = "SCs" Then
                            ' A device without "Settings" or without "SCs" is skipped and not
                            ' reported, so no new "SCs" element is created here.
                            If DirectCast(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso _
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("SCs") IsNot Nothing Then
                                ' Both children and attributes are cleared, so the result matches
                                ' the copied block exactly instead of merging with old values.
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("SCs").RemoveNodes()
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("SCs").RemoveAttributes()
                                ' New XElement(s) makes a deep copy, so the copied element stays
                                ' unchanged and can be pasted again.
                                For Each s In SingleSettingToPaste.Elements
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("SCs").Add(New XElement(s))
                                Next
                                For Each s In SingleSettingToPaste.Attributes()
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("SCs").Add(New XAttribute(s))
                                Next
                            End If

                        ElseIf SingleSettingToPaste.Name.ToString = "STs" Then
                            If DirectCast(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso _
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("STs") IsNot Nothing Then

                                With DirectCast(_x, DeviceInXBinder)
                                    ' Only the child count of the first "ST" on each side is
                                    ' compared. For example, a copied ST with 4 children replaces
                                    ' a target ST with 4 children, but a target ST with 5 is left
                                    ' as it is and the device's family is reported.
                                    If SingleSettingToPaste.Element("ST").Elements.Count = .x.Element("Settings").Element("STs").Element("ST").Elements.Count Then 'Check if STs structure are the same
                                        .x.Element("Settings").Element("STs").RemoveNodes()
                                        .x.Element("Settings").Element("STs").RemoveAttributes()
                                        For Each s In SingleSettingToPaste.Elements
                                            .x.Element("Settings").Element("STs").Add(New XElement(s))
                                        Next
                                        For Each s In SingleSettingToPaste.Attributes()
                                            .x.Element("Settings").Element("STs").Add(New XAttribute(s))
                                        Next
                                    Else
                                        ' The check is a substring test on the text built so far,
                                        ' so a name already contained in it is not added again.
                                        If Not NotUpdatedDevices.Contains(.DeviceFamelyXBinder.Name) Then NotUpdatedDevices &= .DeviceFamelyXBinder.Name & ControlChars.CrLf
                                    End If
                                End With

                            End If
                        ElseIf SingleSettingToPaste.Name.ToString = "LCs" Then
                            ' Unlike "SCs" and "STs", "LCs" is added even when the device had
                            ' none, as long as "Settings" exists.
                            If DirectCast(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing Then
                                If DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("LCs") IsNot Nothing Then
                                    ' Removing and re-adding puts the pasted "LCs" after the other
                                    ' children of "Settings" rather than at its old position.
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("LCs").Remove()
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Add(New XElement(SingleSettingToPaste))
                                Else
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Add(New XElement(SingleSettingToPaste))
                                End If
                            End If
                        ElseIf SingleSettingToPaste.Name.ToString = "ICs" Then
                            If DirectCast(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing Then
                                If DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ICs") IsNot Nothing Then
                                    ' An existing "ICs" keeps its element; only its children are
                                    ' removed here, and its attributes are cleared below.
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ICs").RemoveNodes()
                                Else
                                    ' A new "ICs" gets the copied attributes here, but the
                                    ' RemoveAttributes call below clears them before they are
                                    ' added again, so both routes end with the same attributes.
                                    Dim icElement As New XElement("ICs")
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Add(icElement)
                                    For Each s In SingleSettingToPaste.Attributes()
                                        icElement.Add(New XAttribute(s))
                                    Next
                                End If
                                ' Clearing attributes here also drops any attribute of an existing
                                ' "ICs" that the copy does not have.
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ICs").RemoveAttributes()
                                For Each s In SingleSettingToPaste.Elements
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ICs").Add(New XElement(s))
                                Next
                                For Each s In SingleSettingToPaste.Attributes()
                                    DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ICs").Add(New XAttribute(s))
                                Next
                            End If
                        ElseIf SingleSettingToPaste.Name.ToString = "ARMSs" Then

                            ' "ARMSs" is replaced as a whole element, as "LCs" is.
                            If DirectCast(_x, DeviceInXBinder).x.Element("Settings") IsNot Nothing AndAlso _
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ARMSs") IsNot Nothing Then
                                DirectCast(_x, DeviceInXBinder).x.Element("Settings").Element("ARMSs").Remove()
                            End If

                            ' This append runs whether or not an old "ARMSs" was removed.
                            DirectCast(_x, DeviceInXBinder).x.Element("Settings").Add(New XElement(SingleSettingToPaste))

                        End If
                    End If
                End If
            ElseIf TypeOf _x Is DeviceFamelyXBinder Then
                ' Each child of the family's "Devices" element is wrapped in a DeviceInXBinder and
                ' goes through the same branches as the single-device path.
                For Each d In DirectCast(_x, DeviceFamelyXBinder).x.Element("Devices").Elements
                    With New DeviceInXBinder(d)
                        If .HasSettings Then
                            ' Each branch checks SingleSettingToPaste for Nothing again, because
                            ' on this path the list may be the only thing copied.
                            If SingleSettingToPaste IsNot Nothing AndAlso SingleSettingToPaste.Name.ToString = "SCs" Then
                                If .x.Element("Settings") IsNot Nothing AndAlso _
                                    .x.Element("Settings").Element("SCs") IsNot Nothing Then
                                    .x.Element("Settings").Element("SCs").RemoveNodes()
                                    .x.Element("Settings").Element("SCs").RemoveAttributes()
                                    For Each s In SingleSettingToPaste.Elements
                                        .x.Element("Settings").Element("SCs").Add(New XElement(s))
                                    Next
                                    For Each s In SingleSettingToPaste.Attributes()
                                        .x.Element("Settings").Element("SCs").Add(New XAttribute(s))
                                    Next
                                End If
                            ElseIf SingleSettingToPaste IsNot Nothing AndAlso SingleSettingToPaste.Name.ToString = "STs" Then
                                ' Devices lacking "Settings" or "STs" are skipped and not
                                ' reported.
                                If .x.Element("Settings") IsNot Nothing AndAlso _
                                   .x.Element("Settings").Element("STs") IsNot Nothing Then

                                    ' A device with a mismatched count adds its family's name to
                                    ' the warning text once, as in the single-device path.
                                    If SingleSettingToPaste.Element("ST").Elements.Count = .x.Element("Settings").Element("STs").Element("ST").Elements.Count Then 'Check if STs structure are the same
                                        .x.Element("Settings").Element("STs").RemoveNodes()
                                        .x.Element("Settings").Element("STs").RemoveAttributes()
                                        For Each s In SingleSettingToPaste.Elements
                                            .x.Element("Settings").Element("STs").Add(New XElement(s))
                                        Next
                                        For Each s In SingleSettingToPaste.Attributes
                                            .x.Element("Settings").Element("STs").Add(New XAttribute(s))
                                        Next
                                    Else
                                        If Not NotUpdatedDevices.Contains(.DeviceFamelyXBinder.Name) Then NotUpdatedDevices &= .DeviceFamelyXBinder.Name & ControlChars.CrLf
                                    End If

                                End If
                            ElseIf SingleSettingToPaste IsNot Nothing AndAlso SingleSettingToPaste.Name.ToString = "LCs" Then
                                If .x.Element("Settings") IsNot Nothing Then
                                    If .x.Element("Settings").Element("LCs") IsNot Nothing Then
                                        .x.Element("Settings").Element("LCs").Remove()
                                        .x.Element("Settings").Add(New XElement(SingleSettingToPaste))
                                    Else
                                        .x.Element("Settings").Add(New XElement(SingleSettingToPaste))
                                    End If
                                End If
                            ElseIf (SingleSettingToPaste IsNot Nothing AndAlso SingleSettingToPaste.Name.ToString = "ICs") OrElse (SingleSettingListToPaste IsNot Nothing AndAlso SingleSettingListToPaste.Count > 0 AndAlso SingleSettingListToPaste.Values(0).Name.ToString = "ICs") Then
                                ' Whenever the list is present, it is used for "ICs" instead of
                                ' SingleSettingToPaste. The entry is picked by exact equality
                                ' between its Double key and the device's Rating.
                                If SingleSettingListToPaste IsNot Nothing Then
                                    For Each DrWtng As Double In SingleSettingListToPaste.Keys
                                        ' For example, with keys 630 and 800, a device rated 800
                                        ' gets the 800 entry. A device rated 1000 matches no key
                                        ' and is left unchanged without being reported.
                                        If DrWtng = .Rating Then
                                            If .x.Element("Settings") IsNot Nothing Then
                                                If .x.Element("Settings").Element("ICs") IsNot Nothing Then
                                                    .x.Element("Settings").Element("ICs").RemoveNodes()
                                                Else
                                                    Dim icElement As New XElement("ICs")
                                                    .x.Element("Settings").Add(icElement)
                                                    For Each s In SingleSettingListToPaste(DrWtng).Attributes()
                                                        icElement.Add(New XAttribute(s))
                                                    Next

                                                End If
                                                ' As in the single-device path, an "ICs" that was
                                                ' just created loses its attributes here and gets
                                                ' them back in the loop below.
                                                .x.Element("Settings").Element("ICs").RemoveAttributes()
                                                For Each s In SingleSettingListToPaste(DrWtng).Elements
                                                    .x.Element("Settings").Element("ICs").Add(New XElement(s))
                                                Next
                                                For Each s In SingleSettingListToPaste(DrWtng).Attributes()
                                                    .x.Element("Settings").Element("ICs").Add(New XAttribute(s))
                                                Next
                                            End If
                                            ' Stops after the first matching key, since each
                                            ' device takes one entry.
                                            Exit For
                                        End If
                                    Next
                                Else
                                    ' Without a list, every device in the family that has
                                    ' "Settings" gets the same single "ICs" block.
                                    If .x.Element("Settings") IsNot Nothing Then
                                        If .x.Element("Settings").Element("ICs") IsNot Nothing Then
                                            .x.Element("Settings").Element("ICs").RemoveNodes()
                                        Else
                                            Dim icElement As New XElement("ICs")
                                            .x.Element("Settings").Add(icElement)
                                            For Each s In SingleSettingToPaste.Attributes()
                                                icElement.Add(New XAttribute(s))
                                            Next
                                        End If
                                        .x.Element("Settings").Element("ICs").RemoveAttributes()
                                        For Each s In SingleSettingToPaste.Elements
                                            .x.Element("Settings").Element("ICs").Add(New XElement(s))
                                        Next
                                        For Each s In SingleSettingToPaste.Attributes()
                                            .x.Element("Settings").Element("ICs").Add(New XAttribute(s))
                                        Next
                                    End If

                                End If
                            ElseIf SingleSettingToPaste IsNot Nothing AndAlso SingleSettingToPaste.Name.ToString = "ARMSs" Then
                                If .x.Element("Settings") IsNot Nothing AndAlso _
                                .x.Element("Settings").Element("ARMSs") IsNot Nothing Then
                                    .x.Element("Settings").Element("ARMSs").Remove()
                                End If

                                .x.Element("Settings").Add(New XElement(SingleSettingToPaste))

                            End If
                        End If
                    End With
                Next
            End If
        End If
        ' The warning appears once per call, after all devices have been processed.
        If NotUpdatedDevices.Length > 0 Then MessageBox.Show("Setting not applied on devices: " & vbCrLf & NotUpdatedDevices, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>
    ''' Applies the family paste to the selected family node and to each sibling after it, in tree
    ''' order; siblings before it are not touched.
    ''' </summary>
    Private Sub PasteToAllFameliesBelowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToAllFameliesBelowToolStripMenuItem.Click
        If SingleSettingToPaste IsNot Nothing OrElse SingleSettingListToPaste IsNot Nothing Then
            ' Runs only when the selection is a family.
            If TypeOf _x Is DeviceFamelyXBinder Then
                With TreeView1.SelectedNode
                    Dim ParentNode = .Parent
                    Dim Index As Integer = .Index
                    ' The loop starts at the selected node's own index, so that node is pasted
                    ' too.
                    For i As Integer = Index To ParentNode.Nodes.Count - 1
                        ' The paste handler works on _x rather than on a node, so the selection is
                        ' moved to each sibling before each call. Each pass then acts on whatever
                        ' _x holds after that change, and the selection ends on the last sibling.
                        TreeView1.SelectedNode = ParentNode.Nodes(i)
                        ' Each call may show its own warning, so several families with mismatched
                        ' "STs" produce several message boxes.
                        PasteToDeviceOrAllInFamelyToolStripMenuItem_Click(sender, e)
                    Next
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' On Enter with numeric text, replaces the children of the selected device's "SCs" with one
    ''' "SC" built from the typed value scaled by the device's Rating.
    ''' </summary>
    Private Sub ToolStripTextBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key as handled keeps the textbox from processing Enter any further.
            e.Handled = True
            ' IsNumeric guards the CDbl conversion below, so non-numeric or empty text is ignored
            ' without a message.
            If TypeOf _x Is DeviceInXBinder AndAlso ToolStripTextBox1.Text.Length > 0 AndAlso IsNumeric(ToolStripTextBox1.Text) Then
                Dim val As Double = CDbl(ToolStripTextBox1.Text)
                With DirectCast(_x, DeviceInXBinder)
                    If .HasSettings Then
                        If .x.Element("Settings") IsNot Nothing AndAlso .x.Element("Settings").Element("SCs") IsNot Nothing Then
                            ' Children are copied to a list before removal, because removing
                            ' elements while enumerating the live Elements sequence would stop the
                            ' enumeration early.
                            Dim l As New List(Of XElement)
                            For Each xe In .x.Element("Settings").Element("SCs").Elements
                                l.Add(xe)
                            Next
                            For Each xe In l
                                xe.Remove()
                            Next
                        Else
                            ' If "Settings" exists without "SCs", only "SCs" is added; if both are
                            ' missing, both are created.
                            If .x.Element("Settings") Is Nothing Then .x.Add(New XElement("Settings"))
                            .x.Element("Settings").Add(New XElement("SCs"))
                        End If
                        ' The new "SC" always gets a "Setting" of "SC" and a "HasOff" of "0".
                        Dim scElement As New XElement("SC", {(New XAttribute("Setting", "SC")), (New XAttribute("HasOff", "0"))})
                        ' L keeps the typed value and V divides it by Rating. For example, typing
                        ' 4000 on a device with Rating 1000 gives L=4000 and V=4, with Tmin 0.8
                        ' and Tmax 1.2 fixed.
                        Dim scValueElement As New XElement("SCV", {((New XAttribute("L", val))), (New XAttribute("V", val / .Rating)), (New XAttribute("Tmin", 0.8)), (New XAttribute("Tmax", 1.2))})
                        scElement.Add(scValueElement)
                        .x.Element("Settings").Element("SCs").Add(scElement)
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Works like the ToolStripTextBox1 handler, except that the typed value is stored unscaled in
    ''' both L and V.
    ''' </summary>
    Private Sub ToolStripTextBox2_KeyDown(sender As Object, e As KeyEventArgs) Handles ToolStripTextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            If TypeOf _x Is DeviceInXBinder AndAlso ToolStripTextBox2.Text.Length > 0 AndAlso IsNumeric(ToolStripTextBox2.Text) Then
                Dim val As Double = CDbl(ToolStripTextBox2.Text)
                With DirectCast(_x, DeviceInXBinder)
                    If .HasSettings Then
                        ' Attributes of an existing "SCs" are kept; only its child elements are
                        ' removed.
                        If .x.Element("Settings") IsNot Nothing AndAlso .x.Element("Settings").Element("SCs") IsNot Nothing Then
                            Dim l As New List(Of XElement)
                            For Each xe In .x.Element("Settings").Element("SCs").Elements
                                l.Add(xe)
                            Next
                            For Each xe In l
                                xe.Remove()
                            Next
                        Else
                            If .x.Element("Settings") Is Nothing Then .x.Add(New XElement("Settings"))
                            .x.Element("Settings").Add(New XElement("SCs"))
                        End If
                        Dim scElement As New XElement("SC", {(New XAttribute("Setting", "SC")), (New XAttribute("HasOff", "0"))})
                        ' For example, typing 4 gives L=4 and V=4 whatever the device's Rating is.
                        Dim scValueElement As New XElement("SCV", {((New XAttribute("L", val))), (New XAttribute("V", val)), (New XAttribute("Tmin", 0.8)), (New XAttribute("Tmax", 1.2))})
                        scElement.Add(scValueElement)
                        .x.Element("Settings").Element("SCs").Add(scElement)
                    End If
                End With
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets Compliance to "60947-2" on each family node whose type is ACB or an MCCB type.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Only nodes exactly three levels down are read as families; nodes at the first two levels
        ' are only walked through, and deeper nodes are not visited.
        For Each devG As TreeNode In TreeView1.Nodes
            For Each devF As TreeNode In devG.Nodes
                For Each dev As TreeNode In devF.Nodes
                    ' DirectCast throws an InvalidCastException if a node's Tag holds something
                    ' other than an XElement.
                    With New DeviceFamelyXBinder(DirectCast(dev.Tag, XElement))
                        ' Families of any other type keep their current Compliance value.
                        If .Type = DeviceType.EnumDeviceInType.ACB OrElse DeviceType.IsMCCB(.Type) Then
                            .Compliance = "60947-2"
                        End If
                    End With

                Next
            Next
        Next

    End Sub

End Class
