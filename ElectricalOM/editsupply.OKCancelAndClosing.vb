' Implements the OK, Cancel and closing behaviour of the supply editing dialog. The OK handler
' validates the input and opens an undo group unless an undo or redo is already running. It then
' copies every control value into `supply`, pushes premises settings down to the boards, refreshes
' the schematic, discrimination and arc-flash views, and closes the undo group. FormClosing uses
' the shared `okcancelClicked` flag to tell an OK or Cancel close from any other close. When the
' form is closed some other way while `isSave` is "*", it asks whether to save and can run the OK
' handler with `interClose` set, so the handler does not call Close from inside the closing event.
Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both validation checks return before the cursor, the undo stack or `supply` is touched, so a
    ''' rejected entry leaves the model unchanged. Change flags such as `supplyIsChanged`,
    ''' `isCableSelectionMeterTailChanged` and `changesupplysymbol` must be computed before the
    ''' matching property is overwritten.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Rejects index 1 of ComboBox2 together with a zero electrode resistance; the message text
        ' names this index the TT earthing system.
        If ComboBox2.SelectedIndex = 1 AndAlso NumericUpDownRa_electrode.Value = 0 Then
            If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                MessageBox.Show("For Earthing Systems TT it is recommended to use an earthing electrode with resistance Re(Ω)>0", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Στο σύστημα γείωσης ΤΤ επιβάλλεται η χρήση ηλεκτροδίου γείωσης με Re(Ω)>0", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

            Return
        End If


        If verifyFaultLevelInput() = False Then Exit Sub


        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        new_main._schematics_control.ClearSymbolProperty(False)

        Dim undo_id As Integer
        ' When an undo or redo is already replaying, no new group is begun and `undo_id` keeps its
        ' default of 0. The EndUndo call near the end checks the same `isundorunning` value, so
        ' Begin and End always pair up.
        Dim isundorunning = new_main.mainUnderUndoRedo
        If isundorunning = False Then
            undo_id = new_main.BeginUndo("Edit source", True, False)
        End If

        ' The replace-properties undo item is added before the first property write below. Moving
        ' it after those writes would capture already edited values. It is skipped when
        ' `PhaseChange` is set.
        If PhaseChange = False Then new_main.AddUndoItem(New main.ReplacePropertiesUndoAction(new_main, supply, supply))
        supply.Reg411_3_1_2 = CheckBoxReg411_3_1_2.Checked
        supply.TNCStype = ComboBoxTNCStype.SelectedIndex
        supply.BondingEl = ComboBoxBondingMaterial.SelectedIndex
        supply.PartNo = TextBoxPartNo.Text
        supply.BoqDesc = txbBocDesc.Text

        ' Simplified fault handling is stored only when the simplified radio is checked and the
        ' supply method is index 3; any other method stores False.
        supply.SimplifiedFaults = (RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3)

        supply.PrimaryVoltage = NumericUpDownPrimaryV.Value
        supply.TxClass = ComboBoxCoolingClass.Text

        Dim supplyIsChanged As Boolean = False
        ' Compares the old MVA with the control before the assignment on the next line. For
        ' example, 10 stored and 12 entered gives True, which later triggers
        ' HandleSpecialDeviceOne when that device is in use.
        If supply.PrimaryMVA <> NumericUpDownMVA.Value Then supplyIsChanged = True

        supply.PrimaryMVA = NumericUpDownMVA.Value
        supply.InrushDuration = NumericUpDownInrushDuration.Value
        supply.InrushMult = NumericUpDownInrushMultiplier.Value

        supply._EqTag = TextBoxEqTag.Text
        supply._EqTagColor = LabelEqTagColor.BackColor.ToArgb


        ApplyStatusControls()
        Dim isCableSelectionMeterTailChanged As Boolean = False
        If CheckBoxMeterTail.Checked Then
            If supply.CableSelectionMeterTail IsNot Nothing Then
                If supply.CableSelectionMeterTail.S <> CableSelectionControlMeterTail.CableSelection.S Or supply.CableSelectionMeterTail.Parallel <> CableSelectionControlMeterTail.CableSelection.Parallel Then
                    isCableSelectionMeterTailChanged = True
                End If
            End If
        End If

        supply.VRiseLimit = NumericUpDownVoltageRiseLimit.Value
        supply.CableSelectionMeterTail = CableSelectionControlMeterTail.CableSelection
        supply.CableSelectionEartingConductor = CableSelectionControlEarthingConductor.CableSelection


        supply.UseEACProtection = CheckBoxUseEACProtection.Checked

        _saveSupplyInrush()
        _saveTxDamage()

        supply.OverloadByMainIncomer = CheckBoxIncomerOverload.Checked

        supply._UseHVProtection = CheckBoxUseHVProtection.Checked
        ' The HV rating percentage is floored at 100: an entry of 90 is stored as 100, and 120 is
        ' stored as 120.
        If NumericUpDownHVRatingPercent.Value >= 100 Then
            supply.HVRatingPercent = NumericUpDownHVRatingPercent.Value
        Else
            supply.HVRatingPercent = 100
        End If
        ' A CT is stored as used only when HV protection is also enabled, whatever the CT checkbox
        ' shows.
        supply.UseCT = CheckBoxUseHVProtection.Checked AndAlso CheckBoxUseCT.Checked
        supply.CTR_Primary = NumericUpDownCT_In.Value
        supply.CTR_Secondary = NumericUpDownCT_out.Value
        _saveCTData()

        supply.UseMVCable = CheckBoxUseMVCable.Checked
        ' The MV cable selection is saved and its results recalculated before `_Isc` is read
        ' below, so `MVIsc` takes the freshly computed value.
        MvCableSelection1.Save()
        MvCableSelection1.RefreshResults(False)
        RefreshHV()
        supply.MVUseArcFlash = CheckBoxArcFlash.Checked
        supply.MVIsc = MvCableSelection1._Isc

        ' EAC parallel values are reset to 1 on every save and replaced only when EAC protection
        ' is enabled. The HV parallel values below have no such reset and keep their old values
        ' when HV protection is off.
        supply.ParallelProtectionDerating = 1
        supply.ParallelProtection = 1
        If CheckBoxUseEACProtection.Checked Then
            supply.EACdeviceSettings = ProtectiveDeviceSelectorControlEAC._DeviceSettings
            supply.EACProtectionDevicePoles = ProtectiveDeviceSelectorControlEAC.ComboBoxPoles.SelectedItem
            supply.EACProtectionID = ProtectiveDeviceSelectorControlEAC._DeviceIn.Key
            supply.ParallelProtectionDerating = ProtectiveDeviceSelectorControlEAC._parallelProtectionDerating
            supply.ParallelProtection = ProtectiveDeviceSelectorControlEAC._parallelProtection
            supply.UseCurrentLimitngEACProtection = ProtectiveDeviceSelectorControlEAC.CheckBoxCurrentLimiting.Checked
        End If

        If CheckBoxUseHVProtection.Checked Then
            supply.HVdeviceSettings = ProtectiveDeviceSelectorControlHV._DeviceSettings
            supply.HVProtectionDevicePoles = ProtectiveDeviceSelectorControlHV.ComboBoxPoles.SelectedItem
            supply.HVProtectionID = ProtectiveDeviceSelectorControlHV._DeviceIn.Key
            supply.HVParallelProtectionDerating = ProtectiveDeviceSelectorControlHV._parallelProtectionDerating
            supply.HVParallelProtection = ProtectiveDeviceSelectorControlHV._parallelProtection
            supply.UseCurrentLimitingHVProtection = ProtectiveDeviceSelectorControlHV.CheckBoxCurrentLimiting.Checked
        End If
        ' Both stored time-current curves are set to Nothing on every OK, whether or not any
        ' protection setting changed.
        supply._BackUpTimeAmperesCurve = Nothing
        supply._HVTimeAmperesCurve = Nothing

        ' Runs before the premises copy below, which reads `supply.PremisesSettings`.
        SystemDetailsControl1.Save()

        ' Only direct children of type MainNode are visited here. With the first checkbox, only
        ' the premises type is copied, and the full settings are cloned only into a board that has
        ' none. With CheckBox3, each board's settings are replaced by a fresh clone.
        If CheckBoxCopyPremisses.Checked Then
            For Each dbmain As ElectricalOMCommon.Tree.TreeNode In supply.Nodes
                If (dbmain.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MainNode) Then

                    If CType(dbmain, ElectricalOMCommon.db).PremisesSettings Is Nothing Then
                        CType(dbmain, ElectricalOMCommon.db).PremisesSettings = supply.PremisesSettings.Clone
                    End If
                    CType(dbmain, ElectricalOMCommon.db).PremisesSettings.PremisesType = supply.PremisesSettings.PremisesType

                    ChangePremissesTypeOnlySettings(CType(dbmain, ElectricalOMCommon.db))
                End If
            Next


        ElseIf CheckBox3.Checked Then
            For Each dbmain As ElectricalOMCommon.Tree.TreeNode In supply.Nodes
                If (dbmain.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.MainNode) Then
                    CType(dbmain, ElectricalOMCommon.db).PremisesSettings = supply.PremisesSettings.Clone
                    ChangePremissesSettings(CType(dbmain, ElectricalOMCommon.db))
                End If
            Next
        End If

        ' If none of the three radios is checked, the previous voltage-drop setting is kept.
        If RadioButton3.Checked = True Then
            supply.VoltDropSetting = 0
        ElseIf RadioButton4.Checked = True Then
            supply.VoltDropSetting = 1
        ElseIf RadioButton5.Checked = True Then
            supply.VoltDropSetting = 2
        End If
        ' Index 1 selects 60 Hz; every other index, including -1 for no selection, stores 50 Hz.
        If ComboBox8.SelectedIndex = 1 Then
            supply.Frequency = 60
        Else
            supply.Frequency = 50
        End If
        supply.useBondingConductor = CheckBoxUseBondingConductor.Checked
        supply.useEarthingConductor = CheckBoxUseEarthingConductor.Checked

        supply.TransformerKVA = NumericUpDownkVA.Value
        supply.LoadKVA = NumericUpDownContLoadkVA.Value
        supply.GeneratorImpedance = NumericUpDownZper.Value
        supply.GeneratorImpedanceSubTr = NumericUpDownGenXst.Value
        supply.VoltsPhase = NumericUpDown3.Value
        Dim changesupplysymbol As Boolean = False
        If ComboBox4.SelectedIndex <> supply.VELROTEC_supply_method_index Then
            changesupplysymbol = True
        End If
        supply.VELROTEC_supply_method_index = ComboBox4.SelectedIndex
        supply.VELROTEC_supply_method_description = ComboBox4.SelectedItem.ToString
        supply.cable_description = ComboBox1.SelectedItem
        supply.cable_length = ComboBox3.SelectedItem

        supply.Ra = NumericUpDownRa_electrode.Value
        ' Index 0 maps to a fixed 2.5 section; other entries store the selected item itself.
        If ComboBoxBondingConductor.SelectedIndex = 0 Then
            supply.BondingConductor_CSA = 2.5
        Else
            supply.BondingConductor_CSA = ComboBoxBondingConductor.SelectedItem
        End If

        supply.Re_circuit = TextBoxRp.Text
        supply.Xe_circuit = TextBoxXp.Text
        supply.Rpn_circuit = TextBoxRpn.Text
        supply.Xpn_circuit = TextBoxXpn.Text

        supply.Re_earth = TextBoxRef.Text
        supply.Xe_earth = TextBoxXef.Text

        supply.imax1 = TextBoxIsc3ph.Text
        supply.imax1n = TextBoxIsc1ph.Text
        supply.imax2 = TextBoxIef.Text

        supply.pf1 = TextBoxPF_3ph.Text
        supply.pf1n = TextBoxPF_1ph.Text
        supply.pf2 = TextBoxPF_ef.Text


        ' For a DC transformer this overrides the text-box values written above: power factors
        ' become 1, reactances 0, and resistances become the voltage divided by 1000 times the
        ' current. For example, 400 with `imax1` = 10 gives 400 / 10000 = 0.04.
        If supply._TransformerDC Then
            supply.pf1 = 1 : supply.pf1n = 1 : supply.pf2 = 1
            supply.Re_circuit = NumericUpDown3.Value / (1000 * supply.imax1)
            supply.Xe_circuit = 0
            supply.Rpn_circuit = NumericUpDown3.Value / (1000 * supply.imax1)
            supply.Xpn_circuit = 0
            supply.Re_earth = NumericUpDown3.Value / (1000 * supply.imax2)
            supply.Xe_earth = 0
        End If
        supply._max_valtage_drop = NumericUpDown2.Value
        supply._max_valtage_drop_lights = NumericUpDownLightsVD.Value
        ' Index 2 is stored as index 0 with `_ITSystem` set; every other index is stored as is,
        ' with `_ITSystem` cleared.
        If ComboBox2.SelectedIndex = 2 Then
            supply.systima_paroxis_index = 0
            supply._ITSystem = True
        Else
            supply.systima_paroxis_index = ComboBox2.SelectedIndex
            supply._ITSystem = False
        End If
        supply.TN_Type = ComboBoxTN_Type.SelectedIndex

        Dim changetosplitPhase As Boolean = False
        If (supply.type = 1 And ComboBox4.SelectedIndex > 2) Then
            changetosplitPhase = True
        End If
        If supply.type <> 1 Then changetosplitPhase = True


        ' Stores the inverse of the adiabatic radio, so any other selection means the table check.
        supply.UseTableForEarthCheck = Not RadioButtonAdiabaticCheck.Checked

        If (ComboBox4.SelectedIndex) > 2 Then
            supply._description = ComboBox4.SelectedItem
        ElseIf ComboBox4.SelectedIndex = 0 Then
            supply._description = ComboBox4.SelectedItem
        Else
            supply._description = ComboBox4.SelectedItem
        End If
        supply.SystemDetail = SystemDetail
        supply.SystemDetailTTelectrode = SystemDetailTTelectrode
        supply.SystemDetailTTelectrodeDescription = SystemDetailTTelectrodeDescription
        supply.SystemDetailTTground = SystemDetailTTground
        supply.SystemDetailTTgroundDescription = SystemDetailTTgroundDescription
        supply.SystemetailTTLength = SystemetailTTLength
        supply.SystemDetailTTDiameter = SystemDetailTTDiameter
        supply.SystemDetailTTDepth = SystemDetailTTDepth

        supply.useMeterTails = CheckBoxExtraCables.Checked
        ' Meter-tail details are copied only when the checkbox is ticked; otherwise the previously
        ' stored values stay on the supply.
        If CheckBoxExtraCables.Checked Then
            supply.meterTailsMethod1 = MT.Method1
            supply.meterTailsMethod2 = MT.Method2
            supply.meterTailsCable1Code = MT.cableCode1
            supply.meterTailsCable2Code = MT.cableCode2


            supply.meterTailsLength1 = MT.cablelength1
            supply.meterTailsLength2 = MT.cablelength2
            supply.meterTailsS1 = MT.cableS1
            supply.meterTailsS2 = MT.cableS2

            supply.meterTailsR1 = MT.R1
            supply.meterTailsR2 = MT.R2
            supply.meterTailsX1 = MT.X1
            supply.meterTailsX2 = MT.X2
        End If
        supply.usemeterTails2 = CheckBoxMeterTail.Checked


        ' `AirGround` is written only when `new_main.EAC` exists: 0 for the air radio, 1
        ' otherwise.
        If new_main.EAC IsNot Nothing Then
            If RadioButtonVELROTECAir.Checked = True Then
                supply.AirGround = 0
            Else
                supply.AirGround = 1
            End If

        End If


        ' The connection is stored only for supply type 3 with method index 3 or 4.
        If supply.type = 3 Then
            If ComboBox4.SelectedIndex = 3 OrElse ComboBox4.SelectedIndex = 4 Then
                supply.SupplyConnection = ComboBoxConnection.SelectedIndex
            End If
        End If


        supply.Ztol = Ztol
        Dim oldsinglephase As Integer = supply.SinglePhaseType
        Dim oldsplitphase = supply._SplitPhase
        If supply.type = 1 Then
            _saveSplitPhase()
        End If

        supply.Description = TextBox26.Text
        supply.Tag.GeneralDescription()
        ' The symbol is chosen by position from the end of the method list. With 6 items, index 5
        ' takes the Count-1 branch, index 4 the Count-2 branch and index 3 the Count-3 branch.
        ' Lower indexes fall to the last branch, and a DC transformer overrides all of them.
        If changesupplysymbol Then
            If supply._TransformerDC Then
                supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000012)
            Else
                If ComboBox4.SelectedIndex = ComboBox4.Items.Count - 1 Then
                    supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000010)
                ElseIf ComboBox4.SelectedIndex = ComboBox4.Items.Count - 2 Then

                    supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000008)
                ElseIf ComboBox4.SelectedIndex = ComboBox4.Items.Count - 3 Then

                    supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000009)
                Else
                    supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000008)
                End If

            End If

        End If
        _splitPhaseSupplySymbol()
        ' Copied after `_splitPhaseSupplySymbol` so the tag holds the final symbol name.
        supply.Tag.SourceKind = supply.SupplySymbolName
        If supply.type = 1 Then

            If oldsplitphase <> supply._SplitPhase Then
                _splitPhaseMainBoards()
            End If

            supply.RefreshNote(supply.TreeView)
            ' Rebuilds the first board's subtree only when the phase arrangement changed. Redraw
            ' and layout are disabled during the refresh, and the returned tokens are handed back
            ' in reverse order.
            If oldsinglephase <> supply.SinglePhaseType OrElse oldsplitphase <> supply._SplitPhase Then
                If supply.Nodes.Count > 0 Then
                    If supply.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then

                        Dim u As Guid = System.Guid.NewGuid(), l As Guid = System.Guid.NewGuid()

                        u = new_main.__schematics_control._ptr_root.DisableRedraw()
                        l = new_main.__schematics_control._ptr_root.DisableLayout()

                        main.Refresh_Node(supply.Nodes(0), new_main.RevitToolStripMenuItem.Visible, new_main.ProjectData.Revit_HighLightNodes, new_main, False)


                        new_main.__schematics_control._ptr_root.EnableLayout(l)
                        new_main.__schematics_control._ptr_root.EnableRedraw(u, True)

                    End If

                End If


            End If
        End If

        ' The same control feeds the transformer zero-sequence value for index 4 and the generator
        ' one for index 5; other methods store neither.
        If ComboBox4.SelectedIndex = 4 Then
            supply.TxZeroSeq = NumericUpDownXo.Value

        ElseIf ComboBox4.SelectedIndex = 5 Then
            supply.GeneratorImpedanceZeroSequence = NumericUpDownXo.Value

        End If

        supply.UsingSpecialDeviceTwo = CheckBoxShowEACDevice.Checked
        supply.UsingSpecialDeviceThree = CheckBoxShowMeter.Checked
        supply.UsingSpecialDeviceFour = CheckBoxShowTail.Checked
        ' Special device one is stored as used only with the MV checkbox ticked and method index
        ' 4.
        supply.UsingSpecialDeviceOne = CheckBoxMV.Checked AndAlso ComboBox4.SelectedIndex = 4

        supply.Prosumer = CheckBoxProsumer.Checked
        supply.BESSSupportsPeak = CheckBoxBESSSupportsPeak.Checked

        ' A DC transformer always stores regulation setting 0.
        If supply._TransformerDC = True Then
            supply.VoltageRegulationSetting = 0
        Else
            supply.VoltageRegulationSetting = VoltageRegSetting
        End If

        ' The special-device handlers run only when the flags computed earlier show a real change,
        ' so an unchanged save does not rebuild those devices.
        If supply.UsingSpecialDeviceOne = True Then
            If supplyIsChanged Then
                supply.Tag.Source.HandleSpecialDeviceOne()
            End If
        End If
        If CheckBoxShowTail.Checked = True Then
            If isCableSelectionMeterTailChanged = True Then
                supply.Tag.Source.HandleSpecialDeviceFour()
            End If
        End If
        If CheckBoxShowEACDevice.Checked = True AndAlso eac_device_update Then supply.Tag.Source.HandleSpecialDeviceTwo()
        If CheckBoxMV.Checked = True Then
            If HV_device_update = True Then
            End If
        End If

        supply.BateryIscProperty = _BateryIsc


        ' Parallel sources are aligned only when more than one exists and this is not a phase
        ' change.
        If PhaseChange = False Then
            If supply.ParallelSources.Count > 1 Then
                supply.MakeIdenticalForParallel()
            End If
        End If

        ' Updates the receiver blocks downstream of the first node when it is a board.
        If supply.Nodes.Count > 0 Then
            If supply.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                ElectricalOMCommon.element.UpdateDownReceiverBlockByNode(supply.Nodes(0), False)
            End If
        End If

        ' The discrimination study is initialised when its control sits outside its tab page, or
        ' when that tab is selected. Initialisation and redraw are skipped when the dialog was
        ' opened from the arc-flash study, and the control is hidden when neither protection is
        ' used.
        If supply.UseHVProtection OrElse supply.UseEACProtection Then
            new_main.DiscriminationStudyControl1.SelectedSource = supply
            If fromArcFlashStudy = False Then
                If new_main.DiscriminationStudyControl1.Parent IsNot new_main.TabPageDiscriminationStudy Then
                    new_main.DiscriminationStudyControl1.Init()
                Else
                    If new_main.TabControl2.SelectedTab Is new_main.TabPageDiscriminationStudy Then new_main.DiscriminationStudyControl1.Init()
                End If
            End If

            new_main.DiscriminationStudyControl1.Visible = True
            If fromArcFlashStudy = False Then
                new_main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.Redraw(True)
            End If
        Else
            new_main.DiscriminationStudyControl1.Visible = False
        End If

        supply.NotesForEarthing = TextBoxNotesForEarthing.Text
        ' The MV arc calculation is cloned onto the supply and initialised with the project's
        ' short-circuit scenarios. Circuits are reassigned only when a tree node is selected and
        ' the arc-flash view is either detached or on the selected tab.
        If new_main.HasArcAddOn Then
            If MVArcCalc IsNot Nothing Then
                supply.ArcCalcMV = MVArcCalc.Clone(supply)
                supply.ArcCalcMV.InitElement(new_main.ProjectData.ShortCircuitSchenarios)
                If Not Me.new_main.ArcFlash.Parent Is new_main.TabArc Then

                    If new_main.TreeView1.SelectedNode IsNot Nothing Then
                        new_main.ArcFlash.SetCircuits(new_main.TreeView1.SelectedNode)
                    End If
                Else
                    If new_main.TabControl2.SelectedTab Is new_main.TabArc Then
                        If new_main.TreeView1.SelectedNode IsNot Nothing Then
                            new_main.ArcFlash.SetCircuits(new_main.TreeView1.SelectedNode)
                        End If
                    End If
                End If
            End If

        End If

        ' The supply is made active before the local calculation supply is cleared and the
        ' schematic is redrawn.
        new_main.SetActiveSupplyInternal(supply, True)

        new_main._LocalActiveSupplyForCalcs = Nothing

        new_main._schematics_control.ActiveDoc.Redraw(True)

        ' Asks before overwriting premises settings through the whole board tree below the first
        ' board.
        If premisesEdit Then
            If supply.Nodes.Count > 0 Then
                If supply.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        If MessageBox.Show("Set the premises settings for all distribution circuits?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            fixdf(supply.Nodes(0))

                        End If
                    Else
                        If MessageBox.Show("Να οριστούν οι επιλογές υποστατικού σε όλα τα κυκλώματα διανομής;", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
                            fixdf(supply.Nodes(0))

                        End If
                    End If
                End If
            End If
        End If
        ' Closes the undo group only if this call opened it.
        If isundorunning = False Then
            new_main.EndUndo(undo_id)
        End If

        Me.Cursor = System.Windows.Forms.Cursors.Default
        ' When a parallel source is waiting to be activated, the form stays open, no DialogResult
        ' is set and `okcancelClicked` stays False. FormClosing reads that state to cancel a
        ' close.
        If Me.ParallelSourceToActivate Is Nothing Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            okcancelClicked = True
            ' `interClose` is True when this handler is called from FormClosing, which is already
            ' closing the form.
            If interClose = False Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Walks the board tree depth first, giving each board its own clone of the control's premises
    ''' setting. Only children of type db are visited, so other node types and their subtrees keep
    ''' their settings.
    ''' </summary>
    Private Sub fixdf(ByVal dbmain As ElectricalOMCommon.db)
        dbmain.PremisesSettings = SystemDetailsControl1.PremisesSetting.Clone
        For Each dbr As ElectricalOMCommon.Tree.TreeNode In dbmain.Nodes
            If dbr.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                Dim childDb As ElectricalOMCommon.db = dbr
                fixdf(childDb)
            End If


        Next
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' Set before Close so FormClosing does not ask about unsaved changes.
        okcancelClicked = True
        Me.Close()
    End Sub

    Private Sub editsupply_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' Runs on every close path, including OK, Cancel and the prompt branches.
        ElectricalOMCommon.Functions.DisableAutoSave = False

    End Sub

    Private Sub editsupply_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The prompt appears only when the close did not come from OK or Cancel and `isSave` is
        ' "*".
        If okcancelClicked = False Then
            If isSave = "*" Then
                ' Starts as OK so that, if the prompt is never shown, the value is treated like a
                ' discard.
                Dim r = Windows.Forms.DialogResult.OK
                ' With OK disabled, the prompt offers only to exit without saving or to stay.
                If OK_Button.Enabled Then
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        r = MessageBox.Show("Save changes?", "Message", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                    Else
                        r = MessageBox.Show("Αποθήκευση αλλαγών παροχής;", "Μήνυμα", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                    End If
                Else
                    If ElectricalOMCommon.Electrical2OMeditionFunctions.lang = "_en" Then
                        r = MessageBox.Show("Unable to save changes. Exit?", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    Else
                        r = MessageBox.Show("Αδύνατη αποθήκευση αλλαγών. Έξοδος;", "Μήνυμα", MessageBoxButtons.OKCancel, MessageBoxIcon.Question)

                    End If
                End If
                ' Yes runs the full OK handler. `okcancelClicked` becomes True only if that
                ' handler reaches its end without stopping at validation or at a pending parallel
                ' source.
                If r = Windows.Forms.DialogResult.Yes Then
                    interClose = True
                    OK_Button_Click(Nothing, Nothing)
                    If okcancelClicked = False Then
                        ' Nothing was saved, so the dialog stays open.
                        interClose = False
                        e.Cancel = True
                    End If
                    Exit Sub
                ElseIf r = Windows.Forms.DialogResult.OK Or r = Windows.Forms.DialogResult.No Then
                    Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

                    Exit Sub
                ElseIf r = Windows.Forms.DialogResult.Cancel Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                ' With no pending changes the dialog closes and reports Cancel.
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

            End If
        End If
    End Sub

End Class
