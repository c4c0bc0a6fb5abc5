' Fills the supply editing form from the current `supply` object when the form loads, showing,
' hiding and captioning controls according to the regulation in force, the supply type and whether
' the supply is DC. Some defaults are written back into `supply` itself: transformer kVA,
' generator impedances, the lighting voltage-drop limit and, under NEC, the earthing-conductor,
' meter-tail and voltage-drop settings. It also builds a new MeterTails helper, `MT`, and fills
' its cable combo boxes and code maps from the `cables` table. `load_flag` stays 0 while controls
' are filled, and `UnderRX_Load` is True during the closing recalculation steps. Layout is
' suspended for the whole fill, and the handler may end early by closing the forms or by clicking
' OK or the arc-flash button.
Imports ElectricalOMCommon

Partial Public Class editsupply
    Inherits System.Windows.Forms.Form

    Private Sub editsupply_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Set before any control is filled; this method never sets it back to False.
        ElectricalOMCommon.Functions.DisableAutoSave = True
        SetDecimalSeparators()
        load_flag = 0

        ' When the registration state is false, both the main form and this form are closed before
        ' SuspendLayout is called, so no layout suspension is left pending.
        If Not ElectricalOMCommon.Functions.stateVars("IsReg") Then
            _MainForm.Close()
            Me.Close()
            Exit Sub
        End If
        Me.SuspendLayout()


        TabControl1.ImageList = new_main.ImageListErrorTab


        'Inrush calculations info
        _loadSupplyInrush()
        _loadTxDamage()


        ' Of the three regulation branches, only the NEC branch changes `supply`: it turns off the
        ' earthing conductor and both meter-tail flags, and sets VoltDropSetting to 2 so that
        ' RadioButton5 is checked further down, because RadioButton3 and RadioButton4 are hidden
        ' here.
        If GlobalData.IsASNZS3000() = True Then
            RadioButtonTableCheck.Text = "AS/NZS 3000, Table 5.1 (Clause 5.3.3.2)"
        ElseIf GlobalData.IsIECFamily() = True Then
            RadioButtonTableCheck.Text = "IEC 60364-5-54, Table 52.4"
        ElseIf GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NECRegulation Then
            RadioButtonTableCheck.Text = "NEC 250.122"
            GroupBox7.Visible = False
            Panel3.Visible = False
            supply.useEarthingConductor = False


            GroupBox9.Visible = False
            GroupBoxMeterTail.Visible = False
            supply.usemeterTails2 = False
            CheckBoxShowTail.Visible = False

            Panel1.Visible = False
            supply.useMeterTails = False


            RadioButton3.Visible = False
            RadioButton4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False
            supply.VoltDropSetting = 2

        End If

        ' The AS/NZS captions for RadioButton3 and RadioButton4 are assigned after SetLang, so
        ' they are the last texts these two buttons receive in this method.
        SetLang()


        If GlobalData.IsASNZS3000() Then
            RadioButton3.Text = "Point of supply (5%)"
            RadioButton4.Text = "Substation on premises (7%)"
        End If

        ' WinForms throws when SelectedIndex is set outside -1 to Items.Count - 1, so the stored
        ' indexes used on this and the following combo boxes must match their item lists.
        ComboBoxTNCStype.SelectedIndex = supply.TNCStype


        CheckBoxReg411_3_1_2.Checked = supply.Reg411_3_1_2


        TextBoxPartNo.Text = supply.PartNo ' For Empty XML Files
        txbBocDesc.Text = supply.BoqDesc

        SystemDetailsControl1.edit_supply = Me
        ComboBoxConnection.SelectedIndex = (supply.SupplyConnection)
        ' Type 1 hides the connection choice, and type 3 hides the phase choice. For other types
        ' SinglePhaseType is treated as 1-based, so a value of 1 selects the first phase item and
        ' 2 the second.
        If supply.type = 1 Then
            Label66.Visible = False
            ComboBoxConnection.Visible = False
        End If
        If supply IsNot Nothing AndAlso supply.type = 3 Then 'external
            LabelPhase.Visible = False
            ComboBoxPhase.Visible = False
        Else
            ComboBoxPhase.SelectedIndex = (supply.SinglePhaseType - 1)
        End If
        If supply.type = 3 Then 'external
            NumericUpDownTransformerV.Visible = True
            LabelTPNV.Visible = True
        End If
        If supply.UseTableForEarthCheck Then
            RadioButtonTableCheck.Checked = True
        Else
            RadioButtonAdiabaticCheck.Checked = True
        End If

        VoltageRegSetting = supply.VoltageRegulationSetting

        ComboBoxParallel.Items.Clear()
        ' The parallel-source picker is shown only when the list holds two or more sources. It
        ' then preselects this supply, which is expected to be one of the listed items.
        If supply.ParallelNonIndenticalSources.Count > 1 Then
            For Each sup As supply In supply.ParallelNonIndenticalSources
                ComboBoxParallel.Items.Add(sup)
            Next
            ComboBoxParallel.Visible = True
            Label65.Visible = True
            ComboBoxParallel.SelectedItem = supply
        Else
            Label65.Visible = False
            ComboBoxParallel.Visible = False
        End If
        ' RaCalculationType values 0, 1 and 2 select manual, simple and calculator. Any other
        ' value leaves all three radio buttons unchecked.
        Select Case supply.EASetup.RaCalculationType
            Case 0
                rdbManually.Checked = True
            Case 1
                rdbSimple.Checked = True
            Case 2
                rdbCalculator.Checked = True
        End Select
        CheckBoxUseBondingConductor.Checked = supply.useBondingConductor
        CheckBoxUseEarthingConductor.Checked = supply.useEarthingConductor
        GroupBox7.Enabled = CheckBoxUseEarthingConductor.Checked

        ' Non-positive values are replaced and stored back into `supply` before being shown, so
        ' opening the form can change the object. For example, with both generator impedances at
        ' 0, GeneratorImpedance becomes 5 and the subtransient value then copies that 5.
        If (supply.TransformerKVA <= 0) Then
            supply.TransformerKVA = 500
        End If
        NumericUpDownkVA.Value = supply.TransformerKVA
        NumericUpDownContLoadkVA.Value = supply.LoadKVA

        If supply.GeneratorImpedance <= 0 Then
            supply.GeneratorImpedance = 5
        End If
        If supply.GeneratorImpedanceSubTr <= 0 Then
            supply.GeneratorImpedanceSubTr = supply.GeneratorImpedance
        End If
        NumericUpDownZper.Value = supply.GeneratorImpedance

        NumericUpDownGenXst.Value = supply.GeneratorImpedanceSubTr


        ' The fault contribution is shown divided by 1000 and rounded to 5 places. For example,
        ' 12345.678 is shown as 12.34568.
        TextBoxMotorContribution.Text = Math.Round(supply.FaultContributionAtOrigin / 1000, 5)


        ' Both cable controls receive the result of Clone rather than the selection objects held
        ' by `supply`, along with the supply type, phase voltage, the fixed value 2.5 and the DC
        ' flag.
        CableSelectionControlEarthingConductor.init(supply.CableSelectionEartingConductor.Clone, supply.type, supply.VoltsPhase, 2.5, supply._TransformerDC)
        CableSelectionControlMeterTail.init(supply.CableSelectionMeterTail.Clone, supply.type, supply.VoltsPhase, 2.5, supply._TransformerDC)


        'VOLTS
        Dim supplyVolts As Double

        ' For an external supply (type 3), getVolts(supply, 3, False) replaces VoltsPhase as the
        ' voltage passed to the EAC device selector.
        supplyVolts = Convert.ToDouble(supply.VoltsPhase)
        If supply.type = 3 Then supplyVolts = Convert.ToDouble(getVolts(supply, 3, False))


        ProtectiveDeviceSelectorControlEAC.Init(new_main, supply.type, supply._TransformerDC, supplyVolts, supply.EACProtectionDevicePoles, _
                                                supply.EACProtectionDeviceIn, supply.EACdeviceSettings _
                                                , pdselector2.EnumSelectionType.EAC, supply.DC_Ikm, supply.ParallelProtection, supply.ParallelProtectionDerating, "AC", 1, 1, 1, False, supply.UseCurrentLimitngEACProtection)
        ' -1 is passed when there is no main distribution board to take Ib from.
        ProtectiveDeviceSelectorControlEAC._Ib = If(supply.MainDb IsNot Nothing, supply.MainDb.Ib, -1)

        ' The HV device selector is initialised only for AC supplies, and PrimaryVoltage is
        ' multiplied by 1000 on the way in, so 11 becomes 11000.
        If Not supply._TransformerDC Then
            ProtectiveDeviceSelectorControlHV.Init(new_main, supply.type, False, supply.PrimaryVoltage * 1000 _
                                                , supply.HVProtectionDevicePoles, supply.HVProtectionDeviceIn, supply.HVdeviceSettings, pdselector2.EnumSelectionType.EAC, 1, supply.HVParallelProtection, supply.HVParallelProtectionDerating, Nothing, 1, 1, 1, True, supply.UseCurrentLimitingHVProtection)
        End If


        CheckBoxUseEACProtection.Checked = supply.UseEACProtection
        GroupBoxEACProtection.Enabled = supply.UseEACProtection


        CheckBoxIncomerOverload.Checked = supply.OverloadByMainIncomer

        If Not supply._TransformerDC Then
            CheckBoxUseHVProtection.Checked = supply.UseHVProtection
            ' A stored HV rating below 100 percent is shown as 100, for example 80 is shown as
            ' 100; `supply` itself is not changed here.
            If supply.HVRatingPercent >= 100 Then
                NumericUpDownHVRatingPercent.Value = supply.HVRatingPercent
            Else
                NumericUpDownHVRatingPercent.Value = 100
            End If
            GroupBox1HV.Enabled = supply.UseHVProtection
        End If
        ' The CT box is checked only when both UseCT and UseHVProtection are set. This line also
        ' runs for DC supplies.
        CheckBoxUseCT.Checked = supply.UseCT AndAlso supply.UseHVProtection

        NumericUpDownCT_In.Value = supply.CTR_Primary
        NumericUpDownCT_out.Value = supply.CTR_Secondary

        _loadCTData()

        CheckBoxUseMVCable.Checked = supply.UseMVCable
        MvCableSelection1.Init(supply, supply.PrimaryMVA, supply.PrimaryVoltage)
        CheckBoxArcFlash.Checked = supply.MVUseArcFlash
        ' The MV arc-flash calculation is cloned against a fresh supply mirrored from this one, so
        ' MVArcCalc is bound to `_sup` rather than to `supply`.
        If supply.ArcCalcMV IsNot Nothing Then

            Dim _sup As New supply
            _sup._mirror(supply)


            MVArcCalc = supply.ArcCalcMV.Clone(_sup)


        End If


        ' The first earthing-system entry is set to "TN" directly, after SetLang has already run.
        ComboBox2.Items(0) = "TN"

        'Load them before refframe
        GroupBox1.Visible = True
        GroupBox2.Visible = True

        ' In 16th edition mode RadioButton5 is forced on whatever VoltDropSetting holds. Otherwise
        ' 0, 1 and 2 select RadioButton3, RadioButton4 and RadioButton5, and any other value
        ' selects none of them.
        If new_main.Is16thEdition Then
            RadioButton5.Checked = True
            RadioButton3.Visible = False
            RadioButton4.Visible = False
            PictureBox5.Visible = False
            PictureBox6.Visible = False

        ElseIf supply.VoltDropSetting = 0 Then
            RadioButton3.Checked = True
        ElseIf supply.VoltDropSetting = 1 Then
            RadioButton4.Checked = True

        ElseIf supply.VoltDropSetting = 2 Then
            RadioButton5.Checked = True 'NA
        End If


        ' Only exactly 50 selects the first frequency entry; any other value, such as 60, selects
        ' the second.
        If supply.Frequency = 50 Then
            ComboBox8.SelectedIndex = 0
        Else
            ComboBox8.SelectedIndex = 1
        End If

        ' A new MeterTails and a new curve table are created on every load, so the maps filled
        ' below start empty.
        MT = New MeterTails


        BackUpTimeAmperesCurve = New Hashtable

        MT.supply = supply

        Dim q As Integer = 0
        Dim comboPosition As Integer = 0
        q = 0
        ' Reads table rows 0 to 8, so cables must hold at least nine rows. For an external supply
        ' the TWINPVC70/M/Cu row is left out of both combo boxes, so comboPosition falls
        ' behind q (table row). If that row is at q = 4, rows 5 to 8 get comboPosition 4 to 7, while
        ' MTCableRealIndexes still keeps every row's q.
        Do


            ' `And` does not short-circuit, so the code column is read even for non-external
            ' supplies. The description column is picked by language; for example, lang "_en"
            ' reads "description_en". MTCableCodes maps combo position to code, and
            ' MTCableCodesIndexes maps code to position.
            If Not (supply.type = 3 And cables(q).Item("code") = "TWINPVC70/M/Cu") Then
                MT.ComboBox3.Items.Add(cables(q).Item("element") & " - " & cables(q).Item("description" & lang))
                MT.ComboBox1.Items.Add(cables(q).Item("element") & " - " & cables(q).Item("description" & lang))
                MT.MTCableCodes.Add(comboPosition, cables(q).Item("code"))
                MT.MTCableCodesIndexes.Add(cables(q).Item("code"), comboPosition)
                comboPosition = comboPosition + 1
            End If
            MT.MTCableRealIndexes.Add(cables(q).Item("code"), q)
            q = q + 1
        Loop Until q > 8

        ' The five aluminium entries are added only to MT.ComboBox3 and are keyed by their display
        ' text in MTCableCodesIndexes only. For a non-external supply they take positions 9 to 13;
        ' for an external supply, with one row left out, they take 8 to 12.
        MT.ComboBox3.Items.Add("Al - ROSA 21 mm²")
        MT.MTCableCodesIndexes.Add(MT.ComboBox3.Items(MT.ComboBox3.Items.Count - 1), comboPosition)
        comboPosition = comboPosition + 1
        MT.ComboBox3.Items.Add("Al - LILY 27 mm²")
        MT.MTCableCodesIndexes.Add(MT.ComboBox3.Items(MT.ComboBox3.Items.Count - 1), comboPosition)
        comboPosition = comboPosition + 1
        MT.ComboBox3.Items.Add("Al - PANSY 42 mm²")
        MT.MTCableCodesIndexes.Add(MT.ComboBox3.Items(MT.ComboBox3.Items.Count - 1), comboPosition)
        comboPosition = comboPosition + 1
        MT.ComboBox3.Items.Add("Al - POPY 53 mm²")
        MT.MTCableCodesIndexes.Add(MT.ComboBox3.Items(MT.ComboBox3.Items.Count - 1), comboPosition)
        comboPosition = comboPosition + 1
        MT.ComboBox3.Items.Add("Al - OXLIP 107 mm²")
        MT.MTCableCodesIndexes.Add(MT.ComboBox3.Items(MT.ComboBox3.Items.Count - 1), comboPosition)

        ' The first entry is preselected in both meter-tail lists, but only when the table loop
        ' added at least one row to ComboBox1.
        If MT.ComboBox1.Items.Count > 0 Then
            MT.ComboBox1.SelectedIndex = 0
            MT.ComboBox3.SelectedIndex = 0
        End If

        If supply.type = 1 Then
            MT.TextBox1.Visible = False
            MT.Label1.Visible = False
        End If

        ' Stored meter-tail codes, lengths, methods, sizes and per-phase R/X values are handed to
        ' MT after its lists are built.
        MT.cableCode1 = supply.meterTailsCable1Code
        MT.cableCode2 = supply.meterTailsCable2Code
        MT.cablelength1 = supply.meterTailsLength1
        MT.cablelength2 = supply.meterTailsLength2
        MT.Method1 = supply.meterTailsMethod1
        MT.Method2 = supply.meterTailsMethod2


        MT.cableS1 = supply.meterTailsS1
        MT.cableS2 = supply.meterTailsS2

        MT.R1 = supply.meterTailsR1
        MT.X1 = supply.meterTailsX1
        MT.R2 = supply.meterTailsR2
        MT.X2 = supply.meterTailsX2

        MT.R1_1ph = supply.meterTailsR1_1Ph
        MT.X1_1ph = supply.meterTailsX1_1Ph
        MT.R2_1ph = supply.meterTailsR2_1Ph
        MT.X2_1ph = supply.meterTailsX2_1Ph


        ' An external supply offers four aluminium service cables with lengths 0 to 75 in steps of
        ' 5. Other types get a single 35mm² cable with lengths 0 to 20 in steps of 1, a wider PSCC
        ' group box captioned by language, and a hidden neutral fault group.
        If supply.type = 3 Then
            ComboBox1.Items.Add("3 x 300/110mm² Al")
            ComboBox1.Items.Add("3 x 185/90mm²   Al")
            ComboBox1.Items.Add("3 x 70/35mm²     Al")
            ComboBox1.Items.Add("3 x 35/25mm²     Al")

            ComboBox3.Items.Add(0)
            ComboBox3.Items.Add(5)
            ComboBox3.Items.Add(10)
            ComboBox3.Items.Add(15)
            ComboBox3.Items.Add(20)
            ComboBox3.Items.Add(25)
            ComboBox3.Items.Add(30)
            ComboBox3.Items.Add(35)
            ComboBox3.Items.Add(40)
            ComboBox3.Items.Add(45)
            ComboBox3.Items.Add(50)
            ComboBox3.Items.Add(55)
            ComboBox3.Items.Add(60)
            ComboBox3.Items.Add(65)
            ComboBox3.Items.Add(70)
            ComboBox3.Items.Add(75)
        Else

            If lang = "_en" Then
                GroupBoxIp.Text = "Prospective Short Circuit Current (PSCC)"

            Else
                GroupBoxIp.Text = "Προσδοκώμενο ρεύμα βλάβης"
            End If
            GroupBoxIp.Width += 10
            GroupBoxIpn.Visible = False
            ComboBox1.Items.Add("35mm² Al")


            ComboBox3.Items.Add(0)
            ComboBox3.Items.Add(1)
            ComboBox3.Items.Add(2)
            ComboBox3.Items.Add(3)
            ComboBox3.Items.Add(4)
            ComboBox3.Items.Add(5)
            ComboBox3.Items.Add(6)
            ComboBox3.Items.Add(7)
            ComboBox3.Items.Add(8)
            ComboBox3.Items.Add(9)
            ComboBox3.Items.Add(10)
            ComboBox3.Items.Add(11)
            ComboBox3.Items.Add(12)
            ComboBox3.Items.Add(13)
            ComboBox3.Items.Add(14)
            ComboBox3.Items.Add(15)
            ComboBox3.Items.Add(16)
            ComboBox3.Items.Add(17)
            ComboBox3.Items.Add(18)
            ComboBox3.Items.Add(19)
            ComboBox3.Items.Add(20)

        End If

        'CHECK
        If supply.type = 1 AndAlso supply._TransformerDC = True Then
            NumericUpDown3.Maximum = 1500
        ElseIf supply.type = 1 Then
            NumericUpDown3.Maximum = 1000
        End If


        NumericUpDown3.Value = supply.VoltsPhase

        ' The summary label shows the DC voltage, the single-phase voltage, or the three-phase
        ' line and phase voltages from getVolts with 3 and 1.
        If supply.type = 1 Then
            If supply._TransformerDC Then
                Label9.Text = "DC: " & getVolts(supply, 1, False) & "V"
                Label60.Visible = False
                ComboBox8.Visible = False
            Else
                NumericUpDown3.Maximum = 1000
                Label9.Text = "Single-phase: " & getVolts(supply, 1, False) & "V 1Ph + N"
            End If
        Else
            Label9.Text = "Three-phase: " & getVolts(supply, 3, False) & "V , " & getVolts(supply, 1, False) & "V 3Ph + N"
            NumericUpDownTransformerV.Value = getVolts(supply, 3, False)
        End If

        ComboBox4.SelectedIndex = supply.VELROTEC_supply_method_index

        ' NEC list indexes are the general method index minus 3. Method 3 selects the first NEC
        ' entry, and method 2 gives -1, which clears the selection.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.NECRegulation Then
            ComboBoxNEC_List.SelectedIndex = supply.VELROTEC_supply_method_index - 3
        End If

        RadioButtonSimplified.Checked = supply.SimplifiedFaults
        _loadSplitPhase()
        ' When the stored cable description matches no item, the selection stays empty and the
        ' first cable is chosen instead.
        ComboBox1.SelectedItem = supply.cable_description
        If ComboBox1.SelectedItem Is Nothing Then

            ComboBox1.SelectedIndex = 0
        End If

        ComboBox3.SelectedItem = supply.cable_length

        SystemDetailTTelectrode = supply.SystemDetailTTelectrode
        SystemDetailTTelectrodeDescription = supply.SystemDetailTTelectrodeDescription
        SystemDetailTTground = supply.SystemDetailTTground
        SystemDetailTTgroundDescription = supply.SystemDetailTTgroundDescription
        SystemetailTTLength = supply.SystemetailTTLength
        SystemDetailTTDiameter = supply.SystemDetailTTDiameter
        SystemDetailTTDepth = supply.SystemDetailTTDepth
        SetASNZSEarthingNames()


        ' For an IT system the earthing-system combo is forced to index 2, ignoring
        ' systima_paroxis_index.
        If supply._ITSystem Then
            ComboBox2.SelectedIndex = 2
        Else
            ComboBox2.SelectedIndex = supply.systima_paroxis_index
        End If


        ComboBoxTN_Type.SelectedIndex = supply.TN_Type
        ' An Ra outside the control's range makes setting Value throw, so 0 is shown instead;
        ' supply.Ra keeps its value.
        Try
            NumericUpDownRa_electrode.Value = supply.Ra
        Catch ex As Exception
            NumericUpDownRa_electrode.Value = 0
        End Try

        NumericUpDownVoltageRiseLimit.Value = supply.VRiseLimit

        ' A lighting voltage-drop limit of 0 inherits the general limit and is stored back into
        ' `supply`. For example, 4 and 0 become 4 and 4.
        If supply._max_valtage_drop_lights = 0 Then
            supply._max_valtage_drop_lights = supply._max_valtage_drop
        End If


        NumericUpDown2.Value = supply._max_valtage_drop
        NumericUpDownLightsVD.Value = supply._max_valtage_drop_lights

        TextBox26.Text = supply.Text

        TextBoxRp.Text = Math.Round(supply.Re_circuit, 6)
        TextBoxXp.Text = Math.Round(supply.Xe_circuit, 6)

        TextBoxRef.Text = Math.Round(supply.Re_earth, 6)
        TextBoxXef.Text = Math.Round(supply.Xe_earth, 6)

        SystemDetailsControl1.init(supply.PremisesSettings, supply._TransformerDC)
        CheckBoxExtraCables.Checked = supply.useMeterTails
        ' Keeps the starting state of the extra-cables box for later comparison.
        prev_Check_1 = CheckBoxExtraCables.Checked
        CheckBoxMeterTail.Checked = supply.usemeterTails2

        If GlobalData.IsIECFamily() Then
            ComboBoxBondingMaterial.Visible = True
        Else
            ComboBoxBondingMaterial.Visible = False
        End If


        ComboBoxBondingMaterial.SelectedIndex = supply.BondingEl
        ' A CSA of 2.5 selects the first bonding size. Other values are matched by their text, for
        ' example 10 matches "10", and the Catch tries the integer 16.
        If supply.BondingConductor_CSA = 2.5 Then
            ComboBoxBondingConductor.SelectedIndex = 0
        Else
            Try
                ComboBoxBondingConductor.SelectedItem = supply.BondingConductor_CSA.ToString
            Catch ex As Exception
                ComboBoxBondingConductor.SelectedItem = 16
            End Try
        End If


        ' The multiplier comes from the main board, or else from the switchboard behind the first
        ' node. When neither exists the label keeps its designer text, and values are rounded to 2
        ' places, so 2 is shown as "2x".
        If supply.MainDb IsNot Nothing Then
            LabelMulti.Text = Math.Round(supply.MainDb.ParallelSourcesCount, 2) & "x"
        ElseIf supply.Nodes.Count > 0 AndAlso supply.Nodes(0).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Switchboard Then
            Dim dbs As db = CType(supply.Nodes(0), spare).Switchboard.Treenode
            LabelMulti.Text = Math.Round(dbs.ParallelSourcesCount, 2) & "x"
        End If



        ' Applied after the regulation-specific captions above have been set.
        ElectricalOMCommon.ASNZS_References.RegRefControls(Me)


        ' load_flag becomes 1 and UnderRX_Load True just before the fault-current text handler is
        ' run once by hand. UnderRX_Load is cleared again after the prosumer settings.
        load_flag = 1
        UnderRX_Load = True
        TextBox_change(TextBoxIef, Nothing)

        ' CheckBoxCmax takes precedence over CheckBoxCmax105, giving Cmax 1.1, then 1.05,
        ' otherwise 1. Cmin is 0.95 only when CheckBoxCmin is checked.
        If new_main.Options.CheckBoxCmax.Checked = True Then
            TextBoxCmax.Text = 1.1
        ElseIf new_main.Options.CheckBoxCmax105.Checked Then
            TextBoxCmax.Text = 1.05
        Else
            TextBoxCmax.Text = 1
        End If

        If new_main.Options.CheckBoxCmin.Checked = True Then
            TextBoxCmin.Text = 0.95
        Else
            TextBoxCmin.Text = 1
        End If

        ' Runs only after all supply values and factors above are in the controls.
        CableSelectionControlEarthingConductor.calc()
        calcMaxAmps()

        NumericUpDownPrimaryV.Value = supply.PrimaryVoltage
        NumericUpDownMVA.Value = supply.PrimaryMVA
        ComboBoxCoolingClass.Text = supply.TxClass
        Ztol = supply.Ztol
        ' A Ztol of 7.5 shows as "±7.5%".
        LinkLabelTolerance.Text = "±" & Ztol & "%"


        CheckMaxDemand()
        checkMeterTail2()

        ' AirGround 0 selects air and any other value selects ground. Without an EAC object on the
        ' main form the whole group is hidden.
        If Not new_main.EAC Is Nothing Then

            If supply.AirGround = 0 Then
                RadioButtonVELROTECAir.Checked = True
            Else
                RadioButtonVELROTECGround.Checked = True
            End If

        Else
            GroupBoxVELROTECAirGround.Visible = False
        End If

        ' A DC supply relabels the phase entry as "DC", fixes the earth-fault power factor at 1,
        ' and hides the reactance, impedance and source-characteristic fields.
        If supply._TransformerDC Then
            ComboBoxPhase.Items(0) = "DC"
            ComboBoxPhase.Enabled = False
            LabelZe.Text = "Ri (Ω)"
            ToolTip1.SetToolTip(LabelZe, "Internal resistance of the battery equivalent to all cells")
            TextBoxPF_ef.Text = 1
            Labelpf_ef.Visible = False
            TextBoxPF_ef.Visible = False
            Label13.Visible = False
            TextBoxRef.Visible = False
            Label15.Visible = False
            TextBoxXef.Visible = False
            PanelSourceCharacteristics.Visible = False
            GroupBox1.Visible = True

            Label52.Visible = False
            LinkLabelTolerance.Visible = False

            NumericUpDownZper.Visible = False
            NumericUpDownGenXst.Visible = False

            LabelZe.Visible = False
            TextBoxZe.Visible = False
            Label6.Visible = False
            TextBoxZp.Visible = False

            LabelPf_3ph.Visible = False
            TextBoxPF_3ph.Visible = False
            Label12.Visible = False
            Label14.Visible = False
            TextBoxRp.Visible = False
            TextBoxXp.Visible = False

            Me.Label47.Text = "Voltage (V)"


        End If

        CheckBoxShowEACDevice.Checked = supply.UsingSpecialDeviceTwo
        CheckBoxShowMeter.Checked = supply.UsingSpecialDeviceThree
        ' Under NEC the meter-tail box is kept unchecked, matching the tail controls hidden for
        ' NEC near the top.
        CheckBoxShowTail.Checked = supply.UsingSpecialDeviceFour AndAlso GlobalData.CoreRegulation <> ElectricalOMCommon.GlobalData.EnumCoreRegulation.NECRegulation
        CheckBoxMV.Checked = supply.UsingSpecialDeviceOne

        ' Index 5 shows the generator zero-sequence reactance together with the subtransient
        ' control, which shows it again even after the DC branch hid it. Index 4 shows the
        ' transformer zero-sequence impedance instead.
        If ComboBox4.SelectedIndex = 5 OrElse ComboBox4.SelectedIndex = 4 Then
            ' Ενεργοποίηση Panel και Label
            LabelXo.Text = If(ComboBox4.SelectedIndex = 5, "Xo (%)", "Zo (%)")

            ToolTip1.SetToolTip(LabelXo, If(ComboBox4.SelectedIndex = 5, "Zero-sequence reactance" & vbCrLf & "Ref: CENELEC CLC/TR 50480", "Zero-sequence impedance (%)"))
            PanelXo.Visible = True
            LabelGenXd.Visible = (ComboBox4.SelectedIndex = 5)
            NumericUpDownGenXst.Visible = (ComboBox4.SelectedIndex = 5)

            NumericUpDownXo.Value = If(ComboBox4.SelectedIndex = 5, supply.GeneratorImpedanceZeroSequence, supply.TxZeroSeq)
        Else
            ' Απενεργοποίηση Panel και Label
            PanelXo.Visible = False
        End If




        If supply._TransformerDC Then
            ButtonPfCalc.Visible = False
            PictureBoxPf.Visible = False
            Label25.Text = "+/- (V)"
        End If


        CheckBoxProsumer.Checked = supply.Prosumer
        CheckBoxBESSSupportsPeak.Checked = supply.BESSSupportsPeak

        UnderRX_Load = False


        TextBoxNotesForEarthing.Text = supply.NotesForEarthing

        LinkLabelVoltageRegulation.Visible = Not supply._TransformerDC

        NumericUpDownInrushDuration.Value = supply.InrushDuration
        NumericUpDownInrushMultiplier.Value = supply.InrushMult

        TextBoxEqTag.Text = supply._EqTag

        LabelEqTagColor.BackColor = Color.FromArgb(supply._EqTagColor)
        LoadStatusControls()
        ' The unsaved marker is cleared because filling the controls may have set it.
        isSave = ""
        If Me.Text.EndsWith(" *") Then
            Me.Text = Me.Text.Remove(Me.Text.Length - 2, 2)
        End If

        _BateryIsc = supply._BateryIsc


        ' A phase change outside premises editing saves at once through the OK button and skips
        ' the remaining steps.
        If Not premisesEdit AndAlso PhaseChange Then
            OK_Button.PerformClick()

            Exit Sub
        End If
        ButtonCalcIsc.ForeColor = Color.Black
        ' Coming from an arc-flash study opens the HV tab and starts that study. Otherwise, for an
        ' external supply with no stored single-phase maximum, the single-phase fields fall back
        ' to imax2 and pf2, and a TT system shows Re_earth + Ra, for example 0.35 + 10 = 10.35.
        If fromArcFlashStudy Then

            TabControl1.SelectedTab = TabPageHV
            ButtonArcFlashStudy.PerformClick()

        ElseIf supply.type = 3 AndAlso supply.imax1n = 0 Then
            TextBoxIsc1ph.Text = supply.imax2
            TextBoxPF_1ph.Text = supply.pf2

            If IsTT() Then
                TextBoxRA_IEF.Text = Me.supply.Re_earth + Me.supply.Ra
            End If

        End If

        ' Cleared again because the arc-flash click and the field fallbacks just above can mark
        ' the form as changed after the first clearing.
        isSave = ""
        If Me.Text.EndsWith(" *") Then
            Me.Text = Me.Text.Remove(Me.Text.Length - 2, 2)
        End If
        Me.ResumeLayout()
    End Sub

End Class
