' Builds supply nodes for the single-line tree and handles the menu commands that insert them,
' with helpers for ELV checks, relay-detail updates, SPD warnings and unique node keys.
' CreateSupplyNode fills a supply with default loop impedances, fault currents and power factors,
' then overlays regional values chosen from GlobalData. Both insert handlers either route through
' SchematicToolStripItem, tagging it with the supply type, or add the node themselves inside a
' single undo step while redraw is suspended. UpdateDevicesOfProject passes each relay in the
' selectivity studies to ApplyRelayDetailsForUpdate, which counts changes in shared form fields,
' then recalculates and reports the result.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Class_electrical_elements
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.ToolStripManagerOwner
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.MiviTroAddInManager
Imports ElectricalOMCommon.supply
Imports JalnoRix
Imports MiviTro.Professional.MathUtils
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdObjects
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Caching

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Type 3 gives a three-phase supply and any other value a single-phase one; type 4 is turned
    ''' into type 1 with dc set, so CreateSupplyNode(4) yields a DC source. The default figures are
    ''' consistent with each other: for single phase, Re 0.01586 and Xe 0.02747 give |Z| of about
    ''' 0.03172, so pf = 0.01586 / 0.03172 = 0.5, and 230 / 0.03172 / 1000 gives imax1 of about
    ''' 7.251.
    ''' </summary>
    Public Function CreateSupplyNode(type As Integer, Optional ByVal dc As Boolean = False) As supply
        If type = 4 Then
            type = 1
            dc = True
        End If
        Dim s1 As New supply
        s1.Text = SupplyTxt
        s1.type = type
        ' With several tree sources allowed, the text gets a number one above the current root
        ' count, so a third supply is labelled with 3.
        If TreeView1.AllowMultiTreeSources Then
            s1.Text += " " & CStr(TreeView1.Nodes.Count + 1)
        End If
        If type = 3 Then
            'κυκλωμα 3φ παροχης
            s1.EACProtectionDevicePoles = 3
            s1.CableSelectionEartingConductor = New ElectricalOMCommon.CableSelection(CStr(3))
            s1.CableSelectionMeterTail = New ElectricalOMCommon.CableSelection(CStr(3))

            s1.VoltsPhase = 230
            s1.ImageIndex = 94
            s1.SelectedImageIndex = 94

            ' The three-phase figures follow the same pattern: Re 0.00576 and Xe 0.018316 give |Z|
            ' of about 0.0192, which gives pf1 of 0.3 and 230 / 0.0192 / 1000, about 12.0, for
            ' imax1.
            s1.meterTailsR1 = 0.0378886114155692
            s1.meterTailsR2 = 0.0189443057077846
            s1.cable_description = "3 x 300/110mm² Al"

            '6Ω
            s1.GeneratorImpedance = 6.0#
            s1.imax1 = 12.027911
            s1.Re_circuit = 0.00576
            s1.Xe_circuit = 0.018316
            s1.pf1 = 0.3
            s1.imax1n = 6.944412
            s1.Rpn_circuit = 0.016628
            s1.Xpn_circuit = 0.028801
            s1.pf1n = 0.5
            s1.imax2 = 6.944412
            s1.Re_earth = 0.016628
            s1.Xe_earth = 0.028801
            s1.pf2 = 0.5
            s1.setDefault()
        Else
            'μονοφασικό
            'κυκλωμα ισχυος
            s1.CableSelectionEartingConductor = New ElectricalOMCommon.CableSelection(CStr(1))
            s1.CableSelectionMeterTail = New ElectricalOMCommon.CableSelection(CStr(1))
            s1.VoltsPhase = 230
            s1.ImageIndex = 95
            s1.SelectedImageIndex = 95

            'S203 C10 -> default αυτόματος
            s1._EACProtectionID = "8B3EEF735B448BF07A7F48B4"

            'ελαχιστη εμποδηση βρογχου
            s1.GeneratorImpedance = 18.0#
            s1.TransformerKVA = 100
            s1.LoadKVA = 100
            s1.GeneratorImpedance = 6.0#

            s1.imax1 = 7.25101
            s1.pf1 = 0.5#
            s1.Re_circuit = 0.01586
            s1.Xe_circuit = 0.02747

            '1 = (L+N), 3 = (N+PE)
            s1.imax2 = 7.25101 '1 = (L+N), 3 = (N+PE)
            s1.Re_earth = 0.01586 '4 = Rc
            s1.Xe_earth = 0.02747 '4 = Xc


            ' The DC source drops all reactance, so its power factors are 1 and imax is 230 /
            ' 0.0527 / 1000, about 4.36.
            If dc Then

                s1._TransformerDC = True
                s1._DC_Ikm = 1.5
                s1.Text = "DC Source"
                s1._description = "DC Source"
                s1._SupplySymbolName = DefaultSymbols.GetDefaultSymbolName(CStr(100000012))
                s1.ImageIndex = 99
                s1.SelectedImageIndex = 99

                s1.VoltDropSetting = 1
                s1.Xe_circuit = 0.0#
                s1.Xe_earth = 0.0#

                s1.Re_circuit = 0.0527
                s1.Re_earth = 0.0527
                s1.imax1 = 4.3636
                s1.imax2 = 4.3636
                s1.pf1 = 1.0#
                s1.pf2 = 1.0#

            End If

        End If
        ' This runs after the DC branch, so under the 16th edition a DC source ends with
        ' VoltDropSetting 2 instead of 1.
        If Is16thEdition() Then
            s1.VoltDropSetting = 2
        End If
        ' Like the AS/NZS branch, this branch skips a DC source, so it keeps the zero reactances
        ' and unity power factors set above.
        If GlobalData.CoreRegulation = CType(2, ElectricalOMCommon.GlobalData.EnumCoreRegulation) AndAlso Not dc Then
            'NA

            s1.Frequency = 60
            s1.FreqXMultiplier = 1.2
            s1.VoltsPhase = 277
            s1.PremisesSettings.PremisesType = ElectricalOMCommon.PremisesSettings.EnumPremisesType.Other
            s1.VoltDropSetting = 2
            s1._max_valtage_drop = 5
            s1._max_valtage_drop_lights = 5

            'μετρητής + κυθηκες τροφοδοσιες ππ
            s1.imax1 = 10.023317
            s1.Re_circuit = 0.008294
            s1.Xe_circuit = 0.026375
            s1.pf1 = 0.3

            s1.imax1n = 5.786961
            s1.Rpn_circuit = 0.033522
            s1.Xpn_circuit = 0.034199
            s1.pf1n = 0.7

            '1 = (L+N), 3 = (N+PE)
            s1.imax2 = 5.786961 ' L+N
            s1.Re_earth = 0.033522 '4 = Rc
            s1.Xe_earth = 0.034199 '4 = Xc
            s1.pf2 = 0.7
            ' For single phase, the 277 V figures follow the same pattern: Re 0.023019 and Xe
            ' 0.039869 give |Z| of about 0.04604, and 277 / 0.04604 / 1000 is about 6.017. The
            ' neutral and earth loops are then copied from the phase loop, so all three loops
            ' match.
            If s1.type = 1 Then
                s1.imax1 = 6.016891
                s1.Re_circuit = 0.023019
                s1.Xe_circuit = 0.039869
                s1.pf1 = 0.5
                s1.imax1n = s1.imax1
                s1.Rpn_circuit = s1.Re_circuit
                s1.Xpn_circuit = s1.Xe_circuit
                s1.pf1n = s1.pf1

                '1 = (L+N), 3 = (N+PE)
                s1.imax2 = s1.imax1 ' L+N
                s1.Re_earth = s1.Re_circuit '4 = Rc
                s1.Xe_earth = s1.Xe_circuit '4 = Xc
                s1.pf2 = s1.pf1

            End If


            ' DH 2FuPr gr.nH_1A
            s1._EACProtectionID = "AFAF94E7104F0FA2F1365DA3"
            ' The backup curves are cleared together with the protection device change, so curves
            ' left over from the earlier default device are not kept.
            s1._BackUpTimeAmperesCurve = Nothing
            s1._BackUpTimeAmperesCurveEarth = Nothing

        ElseIf GlobalData.IsASNZS3000() AndAlso Not dc Then
            ''ASNZS



            s1._EACProtectionID = ProjectData.DefaultDeviceIdServiceFuse(s1._EACProtectionID)

            'μετρητής + κυθηκες τροφοδοσιες ππ
            If s1.type = 3 Then
                s1.imax1 = 10.0#
                s1.Re_circuit = 0.0069282
                s1.Xe_circuit = 0.0220303
                s1.pf1 = 0.3

                s1.imax1n = 5.773503
                s1.Rpn_circuit = 0.02
                s1.Xpn_circuit = 0.034641
                s1.pf1n = 0.5

                '1 = (L+N), 3 = (N+PE)
                s1.imax2 = s1.imax1n
                s1.Re_earth = s1.Rpn_circuit
                s1.Xe_earth = s1.Xpn_circuit
                s1.pf2 = s1.pf1n
            Else
                'μονοφασικο
                s1.imax1 = 6.0#
                s1.Re_circuit = 0.0191667
                s1.Xe_circuit = 0.0331976
                s1.pf1 = 0.5

                s1.imax1n = s1.imax1
                s1.Rpn_circuit = s1.Re_circuit
                s1.Xpn_circuit = s1.Xe_circuit
                s1.pf1n = s1.pf1

                '1 = (L+N), 3 = (N+PE)
                s1.imax2 = s1.imax1 'L+N
                s1.Re_earth = s1.Re_circuit
                s1.Xe_earth = s1.Xe_circuit
                s1.pf2 = s1.pf1

            End If
        End If


        ' This runs after every regional override; for three phase, setDefault runs a second time
        ' here, after the call inside the three-phase branch.
        s1.setDefault()
        Return s1
    End Function

    ''' <summary>
    ''' When SchematicToolStripItem exists, the insertion is handed over to it, with Tag 3 giving
    ''' the supply type, and this handler only recalculates and marks the project as changed.
    ''' Otherwise it builds the node directly, and every cursor, redraw and zoom step below has to
    ''' keep its pairing.
    ''' </summary>
    Public Sub TPNToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TPNToolStripMenuItem1.Click, ToolStripMenuItemSupplyMenu3PH.Click
        If SchematicToolStripItem IsNot Nothing Then
            ΣχηματικόToolStripMenuItem.Visible = True
            SchematicToolStripItem.Visible = True
            SchematicToolStripItem.Tag = 3
            SchematicToolStripItem.PerformClick()
            updatecalcs(False)
            is_save()
        Else


            Cursor = Cursors.WaitCursor

            ' The token returned here must go back to EnableRedraw further down; an exception
            ' between the two would leave redraw disabled.
            Dim guid = _schematics_control._ptr_root.DisableRedraw()


            Dim Parent As supply = CreateSupplyNode(3, False)

            Dim undo_num As Integer
            ' Adding the node, describing it and reorienting it form one "Insert Supply" undo
            ' entry. _undo_active is cleared around the ExtendedTag calls and set again before
            ' EndUndo.
            undo_num = BeginUndo("Insert Supply", True, False)
            TreeView1.Nodes.Add(Parent)
            Parent.ExtendedTag._undo_active = False
            Parent.ExtendedTag.GeneralDescription()
            Dim _reorient2 = getOrientationKindFromOption()
            If _reorient2 >= 0 Then
                Parent.ExtendedTag.Reorientate(_reorient2)
            End If
            Parent.ExtendedTag._undo_active = True
            EndUndo(undo_num)


            If lang = "_en" Then fixSupplySettingsLang(Parent)


            _schematics_control.ActiveDoc.ZoomExtents()
            ' After ZoomExtents fits the drawing, the view size is multiplied by 5, which zooms
            ' out so that the new lone supply is not shown filling the view.
            _schematics_control.ActiveDoc.ViewSize = _schematics_control.ActiveDoc.ViewSize * 5

            _TreeView1.SelectedNode = Parent

            If Not Parent Is Nothing Then
                PropertyGrid.SelectedObject = New PropertyElement(Parent)
            Else
                PropertyGrid.SelectedObject = Nothing
            End If

            ' Only the first root becomes the active supply and updates the status bar; later
            ' supplies leave the active one as it was.
            If TreeView1.Nodes.Count = 1 Then
                ActiveSupply = Parent
                TreeView1.ExtendedTag = Parent.Name
                ToolStripStatusLabel1.Text = ActiveSupplyTxt + ActiveSupply.Text
                ToolStripStatusLabel1.Enabled = True
                StatusStrip1.Enabled = True
            End If
            If ToolStripButtonFollowSelection.Checked Then
                TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
            End If
            TreeView1.ContextMenuStrip.Hide()
            is_save()
            _schematics_control._ptr_root.EnableRedraw(guid, True)

            ' refresh_panel runs only after redraw is enabled again, and only for the first
            ' supply.
            If TreeView1.Nodes.Count = 1 Then
                refresh_panel()
            End If

            _schematics_control.ActiveDoc.Redraw(True)

            Cursor = Cursors.Default

        End If
    End Sub

    ''' <summary>
    ''' Maps the options combo to the code used by Reorientate: index 1 gives 2, 2 gives 0, 3 gives
    ''' 1. Index 0 or no selection gives -1, and callers then skip reorientation.
    ''' </summary>
    Public Function getOrientationKindFromOption() As Integer
        If Options.ComboBoxMainSupplyOrientation.SelectedIndex = 1 Then
            Return 2 'left
        ElseIf Options.ComboBoxMainSupplyOrientation.SelectedIndex = 2 Then
            Return 0 'right
        ElseIf Options.ComboBoxMainSupplyOrientation.SelectedIndex = 3 Then
            Return 1 'vertic.
        Else
            Return -1
        End If
    End Function


    ''' <summary>
    ''' Same flow as the three-phase handler, for single-phase and DC supplies. On the delegated
    ''' path the two DC menu items set Tag 4, which CreateSupplyNode turns into a DC type 1; on the
    ''' direct path the same test is passed as the dc argument.
    ''' </summary>
    Private Sub SPNToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles SPNToolStripMenuItem1.Click, ToolStripMenuItemSupplyMenu1ph.Click, DCSourceToolStripMenuItem.Click, Menu_DCSourceBatteryToolStripMenuItem.Click
        If SchematicToolStripItem IsNot Nothing Then
            ΣχηματικόToolStripMenuItem.Visible = True
            SchematicToolStripItem.Visible = True
            If sender Is DCSourceToolStripMenuItem Or sender Is Menu_DCSourceBatteryToolStripMenuItem Then
                SchematicToolStripItem.Tag = 4
            Else
                SchematicToolStripItem.Tag = 1
            End If
            SchematicToolStripItem.PerformClick()
            updatecalcs(False)
            is_save()
        Else


            Cursor = Cursors.WaitCursor

            Dim guid = _schematics_control._ptr_root.DisableRedraw()


            ' Create the node.
            Dim Parent As supply = CreateSupplyNode(1, sender Is DCSourceToolStripMenuItem Or sender Is Menu_DCSourceBatteryToolStripMenuItem)

            Dim undo_num As Integer
            undo_num = BeginUndo("Insert Supply", True, False)
            TreeView1.Nodes.Add(Parent)
            Parent.ExtendedTag._undo_active = False
            Parent.ExtendedTag.GeneralDescription()
            Dim _reorient2 = getOrientationKindFromOption()
            If _reorient2 >= 0 Then
                Parent.ExtendedTag.Reorientate(_reorient2)
            End If
            Parent.ExtendedTag._undo_active = True
            EndUndo(undo_num)


            If lang = "_en" Then fixSupplySettingsLang(Parent)


            _schematics_control.ActiveDoc.ZoomExtents()
            _schematics_control.ActiveDoc.ViewSize = _schematics_control.ActiveDoc.ViewSize * 5

            _TreeView1.SelectedNode = Parent

            If Not Parent Is Nothing Then
                PropertyGrid.SelectedObject = New PropertyElement(Parent)
            Else
                PropertyGrid.SelectedObject = Nothing
            End If

            If TreeView1.Nodes.Count = 1 Then
                ActiveSupply = Parent
                TreeView1.ExtendedTag = Parent.Name
                ToolStripStatusLabel1.Text = ActiveSupplyTxt + ActiveSupply.Text
                ToolStripStatusLabel1.Enabled = True
                StatusStrip1.Enabled = True
            End If
            If ToolStripButtonFollowSelection.Checked Then
                TreeView1.ZoomToNode(TreeView1.SelectedNode, False)
            End If
            TreeView1.ContextMenuStrip.Hide()
            is_save()
            _schematics_control._ptr_root.EnableRedraw(guid, True)

            If TreeView1.Nodes.Count = 1 Then
                refresh_panel()
            End If

            _schematics_control.ActiveDoc.Redraw(True)

            Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' True for an ELV element unless both UseELVCPC and DC_ELV_CPC_Check are set; one of the two
    ''' flags alone still counts as having no CPC.
    ''' </summary>
    Public Function elv_with_no_cpc_check(ByVal el As element) As Boolean
        Return is_elv(el) AndAlso Not (el.UseELVCPC AndAlso el.DC_ELV_CPC_Check)
    End Function

    Public Function is_elv(ByVal el As element) As Boolean
        ' An element counts as ELV when its voltage to earth is at or below its own
        ' MinVoltsForEarth, so the limit itself counts as ELV.
        Return el.VoltsEarth <= el.MinVoltsForEarth()
    End Function

    ''' <summary>
    ''' ApplyRelayDetails reports whether it fixed anything and fills the list of changes.
    ''' MatchRelayStages is first called with False, which only counts the mismatches and collects
    ''' their text; only a non-zero count leads to the second call with True. A relay changed by
    ''' either step adds one to the shared counter under the lock.
    ''' </summary>
    Private Function ApplyRelayDetailsForUpdate(ByVal settings As List(Of DeviceIn.DeviceSettingContainer), ByVal where As String) As Boolean
        Dim changes = New List(Of String)
        Dim fixed = DeviceIn.DeviceSettingContainer.ApplyRelayDetails(settings, where, changes)
        Dim updated = New List(Of String)
        If DeviceIn.DeviceSettingContainer.MatchRelayStages(settings, where, False, updated) > 0 Then
            DeviceIn.DeviceSettingContainer.MatchRelayStages(settings, where, True, Nothing)
            changes.AddRange(updated)
            fixed = True
        End If
        If Not fixed Then Return False
        SyncLock _relay_details_changes
            _relay_details_updated += 1
            _relay_details_changes.AddRange(changes)
        End SyncLock
        Return True
    End Function
    Public Sub UpdateDevicesOfProject()
        Cursor = Cursors.WaitCursor

        ' The counter and the change list are shared with ApplyRelayDetailsForUpdate, so they are
        ' reset before each run.
        _relay_details_changes.Clear()
        _relay_details_updated = 0

        ' _allow_fix_devices stays set during the relay pass and the first recalculation, and the
        ' Finally clears it even if either throws.
        _allow_fix_devices = True
        Try
            If _ProjectData(False).SelectivityStudies IsNot Nothing Then
                For Each o In _ProjectData(False).SelectivityStudies
                    If o.SelectivityItems IsNot Nothing Then
                        For Each o2 In o.SelectivityItems
                            Dim item = TryCast(o2, SelectivityItemDevice)
                            If item Is Nothing Then Continue For
                            ' An exception while reading the device family or type skips the item
                            ' in the same way as a missing device or a device other than a relay.
                            Try
                                If item.DeviceIn Is Nothing OrElse item.DeviceIn.DeviceFamelyParent.DeviceType.Type <> DeviceType.EnumDeviceInType.Relay Then Continue For
                            Catch
                                Continue For
                            End Try
                            ApplyRelayDetailsForUpdate(item.Settings, o.Description & " - " & item.Description)
                        Next
                    End If
                Next
            End If

            ' Clearing _LocalActiveSupplyForCalcs before each updatecalcs call makes the
            ' calculation start again from the supply instead of a cached one.
            _LocalActiveSupplyForCalcs = Nothing
            updatecalcs(False)
        Finally
            _allow_fix_devices = False
        End Try

        If _relay_details_updated > 0 Then
            _LocalActiveSupplyForCalcs = Nothing
            updatecalcs(False)
        End If

        isSave = "*"
        Cursor = Cursors.Default

        If _relay_details_updated > 0 Then
            ' Entries containing " -> " are placed first and at most 30 are shown; with 45
            ' changes, 30 lines are listed and then "... (15 more)".
            Dim more = _relay_details_changes.OrderBy(Function(x) If(x.Contains(" -> "), 0, 1)).Take(30).ToList()
            If _relay_details_changes.Count > 30 Then more.Add("... (" & (_relay_details_changes.Count - 30) & " more)")
            If lang = "_en" Then
                MessageBox.Show(Me, _relay_details_updated & " relay(s) now follow their manufacturer's details as the library has them: curve limits, the fastest stage, IDMT start, minimum operate time, and the manual's tolerance in place of their own where the manual gives one." & If(more.Count > 0, vbCrLf & vbCrLf & "Changed besides:" & vbCrLf & String.Join(vbCrLf, more), ""), "Update devices", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(Me, _relay_details_updated & " ηλεκτρονόμοι ακολουθούν πλέον τα στοιχεία του κατασκευαστή όπως τα έχει η βιβλιοθήκη: όρια καμπυλών, ταχύτερη βαθμίδα, έναρξη IDMT, ελάχιστο χρόνο λειτουργίας, και την ανοχή του εγχειριδίου στη θέση της δικής τους όπου το εγχειρίδιο τη δίνει." & If(more.Count > 0, vbCrLf & vbCrLf & "Άλλες αλλαγές:" & vbCrLf & String.Join(vbCrLf, more), ""), "Ενημέρωση συσκευών", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Dim node = TreeView1.SelectedNode
        ' Setting the selection to Nothing and then back to the same node makes the tree raise the
        ' selection change again, so views showing the node pick up the updated values.
        If node IsNot Nothing Then
            TreeView1.SelectedNode = Nothing
            TreeView1.SelectedNode = node
        End If
    End Sub


    ''' <summary>
    ''' Each issue adds one entry to each of the comment, commendation, type and category lists, so
    ''' entries with the same index describe the same warning. Warnings must already hold those four
    ''' keys; the add calls on them are late bound. An element that is not an SPD but is a db is
    ''' checked as being at the supply.
    ''' </summary>
    Public Sub SPDChecks(ByVal SpdSettngs As SPDSettings, ByRef Warnings As Hashtable, ByVal element As element)
        Dim atSupply = Not element.SPD AndAlso TypeOf element Is db
        For Each issue In SpdRules.Issues(SpdSettngs, SpdRules.PlaceOf(element, atSupply))
            Warnings("comment").add(issue.Comment)
            Warnings("commendation").add(issue.Text)
            ' Level 0 marks the node with a critical warning; any other level marks it as
            ' important.
            If issue.Level = 0 Then
                Warnings("type").add(criticalErrorTxt)
                CType(element, Tree.TreeNode).HasCriticalWarning = True
            Else
                Warnings("type").add(ImportantErrorTxt)
                CType(element, Tree.TreeNode).HasImportantWarning = True
            End If
            Warnings("category").add(EnumWarningCategories.Other)
        Next
    End Sub

    ''' <summary>
    ''' Keeps node names unique within keys. A taken name gets a new GUID key, with a prefix chosen
    ''' by node type, until the name is free, then the name is registered. For a type other than the
    ''' three listed, the prefix is Nothing and the name is the bare key.
    ''' </summary>
    Public Sub FixKeyNode(ByVal n As element, ByVal keys As Dictionary(Of String, Tree.TreeNode))
        If keys.ContainsKey(CType(n, Tree.TreeNode).Name) Then
            Dim a As String
            If n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                a = "ELEMENT_"
            ElseIf n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                a = "DB_"
            ElseIf n.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.SparePHBlocks Then
                a = "Spare_"
            End If
            Do While keys.ContainsKey(CType(n, Tree.TreeNode).Name)
                n.Key = getGUID(False)
                CType(n, Tree.TreeNode).Name = a & n.Key
            Loop
        End If
        ' The loop above makes sure the name is not already in keys, so Add never meets a
        ' duplicate; every name passed through here stays reserved for later calls.
        keys.Add(CType(n, Tree.TreeNode).Name, n)
    End Sub

End Class
