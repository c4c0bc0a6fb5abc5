' Edits a three-level catalogue of busbar data held in XML: manufacturer nodes hold family nodes,
' and family nodes hold busbar nodes, as the paste code builds them. Each tree node's Tag holds a
' binder over one XElement. Selecting a node stores that binder in the shared Binder field and
' loads the form's controls from it. The change handlers then write edited values back, but only
' while Binder is of the type that owns the value. Copy, paste and delete work on the selected
' node's XElement and TreeNode together, so the XML and the tree stay in step.
Partial Public Class BusbarsEditor
    Inherits Form

    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect

        ' Binder is cleared first so that, when no node is selected, control events raised later
        ' find nothing to write to. Panel1 stays hidden unless a busbar node is selected.
        Binder = Nothing
        Panel1.Visible = False
        If e.Node IsNot Nothing Then
            ' Binder is set before any control is loaded. Each control assignment below raises its
            ' change handler only when the value actually differs, and that handler writes the
            ' same value back into this binder.
            Binder = e.Node.Tag
            TextBoxGUID.Text = Binder.ID
            TextBoxModel.Text = Binder.Description
            TextBoxModel.Enabled = True
            CheckBoxHidden.Checked = Binder.Hidden


            ' Conductor material, casing material and the neutral multiplier are edited only when
            ' a family node is selected. For a busbar they are shown read-only, taken from the
            ' parent family.
            GroupBoxCaseMaterial.Enabled = False
            GroupBoxMaterial.Enabled = False

            LabelNeutralMult.Visible = Not Enabled
            NumericUpDownNeutralMultiplier.Enabled = False

            If TypeOf Binder Is BusbarBinder Then
                ' A busbar node's parent is always its family node, so the parent's Tag is cast to
                ' BusbarFamelyBinder. The busbar binder is linked to that family here, and the
                ' material radio buttons below show the family's settings.
                Dim Famely As BusbarFamelyBinder = e.Node.Parent.Tag
                Dim B As BusbarBinder = Binder
                B._Famely = Famely
                ' Only Cu is tested, so any material value other than Cu shows as Al. In the
                ' casing test below, any value other than Cu or Al shows as Steel.
                If Famely.Material = BusbarBinder.EnumBusbarMaterial.Cu Then
                    RadioButtonCu.Checked = True
                Else
                    RadioButtonAl.Checked = True
                End If
                If Famely.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Cu Then
                    RadioButtonCaseCu.Checked = True
                ElseIf Famely.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Al Then
                    RadioButtonCaseAl.Checked = True
                Else
                    RadioButtonCaseSteel.Checked = True
                End If
                NumericUpDownNeutralMultiplier.Value = Famely.NeutralMultiplier
                ' The model box shows the parent family element's Description attribute and is
                ' locked, because a busbar does not own a description of its own here.
                TextBoxModel.Text = Binder.XElement.parent.Attribute("Description").Value
                TextBoxModel.Enabled = False

                ' NumericUpDown.Value throws if the value lies outside the control's
                ' Minimum/Maximum. A stored value outside the designer ranges therefore stops the
                ' load partway, with Panel1 still hidden.
                NumericUpDownRating.Value = B.Rating
                NumericUpDownRVoltageDrop.Value = B.RVoltageDrop
                NumericUpDownXVoltageDrop.Value = B.XVoltageDrop
                NumericUpDownRLive20.Value = B.RLive20
                NumericUpDownRCPC20.Value = B.RCPC20
                NumericUpDownXCPC20.Value = B.XCPC20

                NumericUpDownPeakkA.Value = B.PeakkA
                ' The I2t box is loaded from I2t_Editor, while its change handler writes to I2t.
                NumericUpDownI2t.Value = B.I2t_Editor
                NumericUpDownIscAt1sec.Value = B.WithStandIsc
                NumericUpDownWithStandTime.Value = B.WithStandTime


                NumericUpDownrRSteelCasingCPC20.Value = B.RSteelCasingCPC20
                NumericUpDownrXSteelCasingCPC20.Value = B.XSteelCasingCPC20
                NumericUpDown_CPC_CSA_Given_Integral.Value = B.CPC_CSA_Given_Integral
                NumericUpDown_CPC_CSA_Given_Casing.Value = B.CPC_CSA_Given_Casing
                NumericUpDownTempGiven.Value = B.FullLoadTempGiven
                NumericUpDownCh15.Value = B.Ch15
                NumericUpDownCh33.Value = B.Ch33
                NumericUpDownCh100.Value = B.Ch100

                NumericUpDownLoop_R_Ph_Ph.Value = B.Loop_Ph_Ph_R
                NumericUpDownLoop_X_Ph_Ph.Value = B.Loop_Ph_Ph_X
                NumericUpDownLoop_R_Ph_N.Value = B.Loop_Ph_PN_R
                NumericUpDownLoop_X_Ph_N.Value = B.Loop_Ph_PN_X
                NumericUpDownLoop_R_Ph_PE.Value = B.Loop_Ph_PE_R
                NumericUpDownLoop_X_Ph_PE.Value = B.Loop_Ph_PE_X

                ' The eighteen Ca controls run from 10 to 95 in steps of 5. Each one maps by its
                ' name's number to the binder property of the same number.
                NumericUpDownCa10.Value = B.Ca10
                NumericUpDownCa15.Value = B.Ca15
                NumericUpDownCa20.Value = B.Ca20
                NumericUpDownCa25.Value = B.Ca25
                NumericUpDownCa30.Value = B.Ca30
                NumericUpDownCa35.Value = B.Ca35
                NumericUpDownCa40.Value = B.Ca40
                NumericUpDownCa45.Value = B.Ca45
                NumericUpDownCa50.Value = B.Ca50
                NumericUpDownCa55.Value = B.Ca55
                NumericUpDownCa60.Value = B.Ca60
                NumericUpDownCa65.Value = B.Ca65
                NumericUpDownCa70.Value = B.Ca70
                NumericUpDownCa75.Value = B.Ca75
                NumericUpDownCa80.Value = B.Ca80
                NumericUpDownCa85.Value = B.Ca85
                NumericUpDownCa90.Value = B.Ca90
                NumericUpDownCa95.Value = B.Ca95

                ' Derived text boxes are filled once here, after all inputs are loaded. The panel
                ' is shown only afterwards, and Exit Sub skips the family branch.
                SetCalcs()
                Panel1.Visible = True
                Exit Sub
            ElseIf TypeOf Binder Is BusbarFamelyBinder Then
                ' For a family node Panel1 stays hidden. Only the material groups and the neutral
                ' multiplier are unlocked and loaded.
                Dim B As BusbarFamelyBinder = Binder

                LabelNeutralMult.Visible = Enabled
                NumericUpDownNeutralMultiplier.Enabled = True

                GroupBoxCaseMaterial.Enabled = True
                GroupBoxMaterial.Enabled = True
                ' Setting these radio buttons raises the material handlers. Since Binder is now
                ' the family, those handlers write the shown material back to it.
                If B.Material = BusbarBinder.EnumBusbarMaterial.Cu Then
                    RadioButtonCu.Checked = True
                Else
                    RadioButtonAl.Checked = True
                End If
                If B.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Cu Then
                    RadioButtonCaseCu.Checked = True
                ElseIf B.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Al Then
                    RadioButtonCaseAl.Checked = True
                Else
                    RadioButtonCaseSteel.Checked = True
                End If
                NumericUpDownNeutralMultiplier.Value = B.NeutralMultiplier
            End If




        End If
    End Sub

    Private Sub NumericUpDownRating_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRating.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            ' The node caption follows the rating, so a rating of 630 shows as "630A". This
            ' matches the caption format used when busbar nodes are pasted.
            B.Rating = sender.value
            TreeView1.SelectedNode.Text = NumericUpDownRating.Value & "A"
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the text boxes that show values read from the busbar's properties. Handlers call
    ''' it after changing an input that those properties depend on, which keeps the display current.
    ''' It does nothing unless a busbar is selected.
    ''' </summary>
    Private Sub SetCalcs()
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            TextBoxTemp.Text = B.OperatingTemp
            TextBoxCPCCSA.Text = B.CPCInregralCSA
            TextBoxCasingCSA.Text = B.CPCCasingCSA
            TextBoxLiveCSA.Text = B.LiveCSA
            TextBoxKLive.Text = B.K_Live
            TextBoxKBasbar2.Text = B.K_CPC_Basbar
            TextBoxKBasbarCase.Text = B.K_CPC_Case
        End If
    End Sub

    Private Sub NumericUpDownRVoltageDrop_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRVoltageDrop.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.RVoltageDrop = sender.value
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownRLive20_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRLive20.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.RLive20 = sender.value
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownRCPC20_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownRCPC20.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.RCPC20 = sender.value
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownrRSteelCasingCPC20_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownrRSteelCasingCPC20.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.RSteelCasingCPC20 = sender.value
            SetCalcs()
        End If
    End Sub

    ''' <summary>
    ''' A single handler serves both buttons. Switching from Cu to Al raises it twice, once for the
    ''' button that unchecks and once for the one that checks. Both runs read RadioButtonCu, so the
    ''' final material is the same either way.
    ''' </summary>
    Private Sub RadioButtonCu_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAl.CheckedChanged, RadioButtonCu.CheckedChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarFamelyBinder Then
            Dim B As BusbarFamelyBinder = Binder
            If RadioButtonCu.Checked Then
                B.Material = BusbarBinder.EnumBusbarMaterial.Cu
            Else
                B.Material = BusbarBinder.EnumBusbarMaterial.Al
            End If
            SetCalcs()
        End If
    End Sub

    ''' <summary>
    ''' Peak kA, the Ch values, the Ca values, the X voltage drop, the withstand Isc and the
    ''' withstand time do not call SetCalcs. Only the resistance, reactance, I2t and CSA inputs do.
    ''' </summary>
    Private Sub NumericUpDownPeakkA_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownPeakkA.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.PeakkA = sender.value
        End If
    End Sub

    Private Sub NumericUpDownI2t_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownI2t.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.I2t = sender.value
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownCh15_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownCh15.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.Ch15 = sender.value
        End If
    End Sub

    Private Sub NumericUpDownCh33_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownCh33.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.Ch33 = sender.value
        End If
    End Sub

    Private Sub NumericUpDownCh100_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownCh100.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.Ch100 = sender.value
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all eighteen Ca controls. It finds the property to set by comparing the
    ''' sender's reference with each control in turn. A Ca25 change, for example, falls through to
    ''' the Ca25 branch and sets B.Ca25.
    ''' </summary>
    Private Sub NumericUpDownCa_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownCa20.ValueChanged, NumericUpDownCa15.ValueChanged, NumericUpDownCa10.ValueChanged, NumericUpDownCa95.ValueChanged, NumericUpDownCa90.ValueChanged, NumericUpDownCa85.ValueChanged, NumericUpDownCa80.ValueChanged, NumericUpDownCa75.ValueChanged, NumericUpDownCa70.ValueChanged, NumericUpDownCa65.ValueChanged, NumericUpDownCa60.ValueChanged, NumericUpDownCa55.ValueChanged, NumericUpDownCa50.ValueChanged, NumericUpDownCa45.ValueChanged, NumericUpDownCa40.ValueChanged, NumericUpDownCa35.ValueChanged, NumericUpDownCa30.ValueChanged, NumericUpDownCa25.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            If sender Is NumericUpDownCa10 Then
                B.Ca10 = sender.value
            ElseIf sender Is NumericUpDownCa15 Then
                B.Ca15 = sender.value
            ElseIf sender Is NumericUpDownCa20 Then
                B.Ca20 = sender.value
            ElseIf sender Is NumericUpDownCa25 Then
                B.Ca25 = sender.value
            ElseIf sender Is NumericUpDownCa30 Then
                B.Ca30 = sender.value
            ElseIf sender Is NumericUpDownCa35 Then
                B.Ca35 = sender.value
            ElseIf sender Is NumericUpDownCa40 Then
                B.Ca40 = sender.value
            ElseIf sender Is NumericUpDownCa45 Then
                B.Ca45 = sender.value
            ElseIf sender Is NumericUpDownCa50 Then
                B.Ca50 = sender.value
            ElseIf sender Is NumericUpDownCa55 Then
                B.Ca55 = sender.value
            ElseIf sender Is NumericUpDownCa60 Then
                B.Ca60 = sender.value
            ElseIf sender Is NumericUpDownCa65 Then
                B.Ca65 = sender.value
            ElseIf sender Is NumericUpDownCa70 Then
                B.Ca70 = sender.value
            ElseIf sender Is NumericUpDownCa75 Then
                B.Ca75 = sender.value
            ElseIf sender Is NumericUpDownCa80 Then
                B.Ca80 = sender.value
            ElseIf sender Is NumericUpDownCa85 Then
                B.Ca85 = sender.value
            ElseIf sender Is NumericUpDownCa90 Then
                B.Ca90 = sender.value
            ElseIf sender Is NumericUpDownCa95 Then
                B.Ca95 = sender.value
            End If
        End If
    End Sub

    Private Sub NumericUpDownXVoltageDrop_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownXVoltageDrop.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.XVoltageDrop = sender.value
        End If
    End Sub

    Private Sub NumericUpDownIscAt1sec_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownIscAt1sec.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.WithStandIsc = sender.value
        End If
    End Sub

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        If TypeOf Binder Is BusbarBinder Then
            ' Only a reference to the binder is kept, not a copy of its XML. Paste clones the
            ' element at paste time, so edits made between copy and paste are carried into the
            ' pasted copy.
            _COPY = Binder
        ElseIf TypeOf Binder Is BusbarFamelyBinder Then
            _COPY = Binder
        End If
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        ' Only two pairings paste: a busbar onto a family, or a family onto a manufacturer. Any
        ' other combination of selection and clipboard does nothing.
        If TypeOf Binder Is BusbarFamelyBinder AndAlso TypeOf _COPY Is BusbarBinder Then
            Dim T As XElement = _COPY.XElement
            ' The XElement copy constructor clones the whole subtree. The clone gets a new GUID so
            ' it does not share an ID with its source. It is then appended to the selected
            ' family's element.
            Dim R2 As XElement = New XElement(T)
            Dim A2 = R2.Attribute("ID")
            A2.Value = Guid.NewGuid.ToString
            Binder.XElement.Add(R2)
            Dim R As XElement = R2
            Dim TN1 As New TreeNode(R.Attribute("Rating").Value & "A")
            Dim RV As New BusbarBinder(R)
            TN1.Tag = RV
            ' The new node is added under the selected family node and then selected. That
            ' selection runs AfterSelect, so the form immediately shows the pasted busbar.
            TreeView1.SelectedNode.Nodes.Add(TN1)
            TreeView1.SelectedNode = TN1
        ElseIf TypeOf Binder Is BusbarManufactureBinder AndAlso TypeOf _COPY Is BusbarFamelyBinder Then
            Dim T As XElement = _COPY.XElement
            Dim R2 As XElement = New XElement(T)
            Dim A2 = R2.Attribute("ID")
            A2.Value = Guid.NewGuid.ToString
            ' The cloned family's children are removed first. They are re-added one by one below,
            ' so that each child busbar also gets a fresh ID and a tree node of its own.
            R2.Elements.Remove()
            Binder.XElement.Add(R2)
            Dim R As XElement = R2
            Dim TN2 As New TreeNode(R.Attribute("Description").Value)
            Dim RV As New BusbarFamelyBinder(R)
            TN2.Tag = RV
            TreeView1.SelectedNode.Nodes.Add(TN2)
            ' The loop walks the source element T, not the cloned R2. The children were just
            ' removed from R2, and each re-clone from T is appended there.
            For Each B As XElement In T.Elements()
                Dim R3 As XElement = New XElement(B)
                Dim A3 = R3.Attribute("ID")
                A3.Value = Guid.NewGuid.ToString
                R2.Add(R3)
                ' Every child element is expected to carry both a Rating attribute, used for its
                ' caption, and an ID attribute.
                Dim TN As New TreeNode(R3.Attribute("Rating").Value & "A")
                Dim RV2 As New BusbarBinder(R3)
                TN.Tag = RV2
                TN2.Nodes.Add(TN)
            Next
            ' The family node is selected only after all its busbar children exist. By the time
            ' AfterSelect runs, the subtree is complete.
            TreeView1.SelectedNode = TN2
        End If
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If Binder IsNot Nothing Then
            If MessageBox.Show("Confirm delete", "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = DialogResult.OK Then
                ' Removing the XElement detaches it from its parent together with all its
                ' descendants. Removing the TreeNode likewise drops its child nodes, so the XML
                ' and the tree lose the same subtree.
                Binder.XElement.Remove()
                TreeView1.SelectedNode.Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A right-click selects the node under the cursor before the context menu acts. Copy, paste
    ''' and delete all read Binder and SelectedNode, which AfterSelect sets from this selection.
    ''' </summary>
    Private Sub TreeView1_MouseClick(sender As Object, e As MouseEventArgs) Handles TreeView1.MouseClick
        If e.Button.Equals(Windows.Forms.MouseButtons.Right) Then
            Dim tn As TreeNode = TreeView1.GetNodeAt(e.Location)
            If tn IsNot Nothing Then
                TreeView1.SelectedNode = tn
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each of the three binder levels keeps its own Hidden flag. The checkbox writes to whichever
    ''' type is currently selected. Loading a node in AfterSelect also raises this handler and
    ''' writes the same flag back.
    ''' </summary>
    Private Sub CheckBoxHidden_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxHidden.CheckedChanged
        If TypeOf Binder Is BusbarManufactureBinder Then
            Dim B As BusbarManufactureBinder = Binder
            B.Hidden = Me.CheckBoxHidden.Checked
        ElseIf TypeOf Binder Is BusbarFamelyBinder Then
            Dim B As BusbarFamelyBinder = Binder
            B.Hidden = Me.CheckBoxHidden.Checked
        ElseIf TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.Hidden = Me.CheckBoxHidden.Checked
        End If
    End Sub

    Private Sub NumericUpDownWithStandTime_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownWithStandTime.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.WithStandTime = sender.value
        End If
    End Sub

    Private Sub RadioButtonCaseSteel_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonCaseSteel.CheckedChanged, RadioButtonCaseAl.CheckedChanged, RadioButtonCaseCu.CheckedChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarFamelyBinder Then
            Dim B As BusbarFamelyBinder = Binder
            ' Steel is tested first. One shared handler serves all three buttons, and only the
            ' button that ends up checked decides the stored casing material.
            If RadioButtonCaseSteel.Checked Then
                B.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Steel
            ElseIf RadioButtonCaseCu.Checked Then
                B.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Cu
            ElseIf RadioButtonCaseAl.Checked Then
                B.CaseMaterial = BusbarBinder.EnumBusbarCasingMaterial.Al
            End If
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownXCPC20_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownXCPC20.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.XCPC20 = sender.value
            SetCalcs()
        End If
    End Sub

    Private Sub NumericUpDownrXSteelCasingCPC20_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownrXSteelCasingCPC20.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.XSteelCasingCPC20 = sender.value
            SetCalcs()
        End If
    End Sub

    ''' <summary>
    ''' Editing the given integral CPC cross-section refreshes the derived text boxes, as the
    ''' resistance and reactance inputs do.
    ''' </summary>
    Private Sub NumericUpDown_CPC_CSA_Given_Integral_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown_CPC_CSA_Given_Integral.ValueChanged
        If Binder IsNot Nothing AndAlso TypeOf Binder Is BusbarBinder Then
            Dim B As BusbarBinder = Binder
            B.CPC_CSA_Given_Integral = sender.value
            SetCalcs()
        End If
    End Sub
End Class
