Imports ElectricalOMCommon

''' <summary>
''' The handlers of the supply dialog's controls: impedance entry and the short-circuit calculation,
''' earthing, phase and voltage, meter tails, HV/transformer, arc flash, prosumer and the rest.
''' </summary>
Partial Class editsupply

    ''' <summary>Marks the dialog as changed once it has loaded (the " *" of the title).</summary>
    Private Sub _markChanged()
        If load_flag = 1 Then
            isSave = "*"
            If Not Me.Text.EndsWith(" *") Then Me.Text = Me.Text & " *"
        End If
    End Sub

    Private Sub _info(text As String)
        MessageBox.Show(Me, text, "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#Region "Impedance entry and short-circuit calculation"

    ''' <summary>
    ''' From a loop's resistance and reactance: its impedance Z = √(R² + X²) and power factor R/Z and,
    ''' when a current box is given, the fault current V / (1000·Z) kA. UnderRX keeps TextBox_change
    ''' from deriving R and X back from Z and the power factor meanwhile.
    ''' </summary>
    Private Sub _faultFromRX(r As TextBox, x As TextBox, z As TextBox, pf As TextBox, i As TextBox, v As Double)
        Dim rv, xv As Double
        If Not Double.TryParse(r.Text, rv) OrElse Not Double.TryParse(x.Text, xv) Then Return
        Dim zv As Double = Math.Sqrt(rv * rv + xv * xv)
        If zv <= 0 Then Return
        UnderRX = True
        pf.Text = Electrical2OMeditionFunctions.myRound(rv / zv, 6)
        z.Text = Electrical2OMeditionFunctions.myRound(zv, 6)
        If i IsNot Nothing Then i.Text = Electrical2OMeditionFunctions.myRound(v / (1000.0 * zv), 6)
        UnderRX = False
    End Sub

    ''' <summary>
    ''' A resistance or reactance typed (or loaded) gives its loop's impedance and power factor; the
    ''' impedance gives the fault current in TextBox_change.
    ''' </summary>
    Private Sub TextBoxRX_TextChanged(sender As Object, e As EventArgs) Handles TextBoxRp.TextChanged, TextBoxXp.TextChanged, TextBoxRpn.TextChanged, TextBoxXpn.TextChanged, TextBoxRef.TextChanged, TextBoxXef.TextChanged
        If UnderRX OrElse UnderChangeVolds OrElse under_RA_calcs OrElse supply Is Nothing Then Exit Sub
        If sender Is TextBoxRp OrElse sender Is TextBoxXp Then
            _faultFromRX(TextBoxRp, TextBoxXp, TextBoxZp, TextBoxPF_3ph, Nothing, 0)
        ElseIf sender Is TextBoxRpn OrElse sender Is TextBoxXpn Then
            _faultFromRX(TextBoxRpn, TextBoxXpn, TextBoxZpn, TextBoxPF_1ph, Nothing, 0)
        Else
            _faultFromRX(TextBoxRef, TextBoxXef, TextBoxZe, TextBoxPF_ef, Nothing, 0)
        End If
    End Sub

    ''' <summary>
    ''' Calculates the prospective fault currents. Split phase: _calcSplitPhaseFaults. Transformer (4)
    ''' and generator (5): from the rating and Z % (the generator's X''d) at the low tolerance bound,
    ''' Z = U²·z% / (10⁵·kVA), with the HV network (and MV cable) referred to LV for a transformer;
    ''' the phase-earth current is 3·Uo / (2·Z1 + Z0), Z0 from Zo/Xo %. Other sources: from the
    ''' entered R and X of each loop, I = Uo / (1000·Z). The power factors follow (ButtonPfCalc) for
    ''' the rated sources.
    ''' </summary>
    Private Sub ButtonCalcIsc_Click(sender As Object, e As EventArgs) Handles ButtonCalcIsc.Click
        If supply Is Nothing OrElse supply._TransformerDC OrElse ComboBox4.SelectedIndex < 3 Then Return
        Dim simple As Boolean = RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3
        If _calcSplitPhaseFaults() Then
        ElseIf ComboBox4.SelectedIndex = 4 OrElse ComboBox4.SelectedIndex = 5 Then
            Dim three As Boolean = supply.type <> 1
            Dim U As Double = If(three, CDbl(NumericUpDownTransformerV.Value), CDbl(NumericUpDown3.Value))
            Dim Sn As Double = NumericUpDownkVA.Value
            If U <= 0 OrElse Sn <= 0 Then Return
            Dim zper As Double = If(ComboBox4.SelectedIndex = 5, NumericUpDownGenXst.Value, NumericUpDownZper.Value)
            Dim z1 As Double = U * U * zper * (1.0 - Ztol / 100.0) / (10 ^ 5 * Sn)
            Dim z0 As Double = U * U * NumericUpDownXo.Value * (1.0 - Ztol / 100.0) / (10 ^ 5 * Sn)
            If ComboBox4.SelectedIndex = 4 AndAlso NumericUpDownPrimaryV.Value > 0 AndAlso NumericUpDownMVA.Value > 0 Then
                Dim Vhv As Double = NumericUpDownPrimaryV.Value
                Dim zq As Double = Vhv * Vhv / NumericUpDownMVA.Value
                If MvCableSelection1.UseCable AndAlso MvCableSelection1.z_cable > 0 Then zq += MvCableSelection1.z_cable
                z1 += zq * (U / (1000.0 * Vhv)) ^ 2
            End If
            If z1 <= 0 Then Return
            Dim i3 As Double = getVoltsForImax() / z1 / 1000.0
            Dim i1 As Double = If(three, 3 * getVoltsForImax() / (2 * z1 + z0) / 1000.0, i3)
            TextBoxIsc3ph.Text = Electrical2OMeditionFunctions.myRound(i3, 6)
            TextBoxIsc1ph.Text = Electrical2OMeditionFunctions.myRound(i1, 6)
            If Not IsTT() Then TextBoxIef.Text = Electrical2OMeditionFunctions.myRound(i1, 6)
            ButtonPfCalc_Click(Nothing, Nothing)
        Else
            _faultFromRX(TextBoxRp, TextBoxXp, TextBoxZp, TextBoxPF_3ph, TextBoxIsc3ph, getVoltsForImax())
            If Not simple Then
                _faultFromRX(TextBoxRpn, TextBoxXpn, TextBoxZpn, TextBoxPF_1ph, TextBoxIsc1ph, getVoltsForImaxLN())
                If Not IsTT() Then _faultFromRX(TextBoxRef, TextBoxXef, TextBoxZe, TextBoxPF_ef, TextBoxIef, getVoltsForImaxLN())
            End If
        End If
        ButtonCalcIsc.ForeColor = Color.Black
        _markChanged()
    End Sub

    ''' <summary>The source impedance tolerance ± % (Ztol) the calculation takes at its low bound.</summary>
    Private Sub LinkLabelTolerance_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelTolerance.LinkClicked
        Dim text As String = InputBox("Impedance tolerance (± %)", "Tolerance", CStr(Ztol))
        Dim value As Double
        If Double.TryParse(text, value) AndAlso value >= 0 AndAlso value < 100 Then
            Ztol = value
            LinkLabelTolerance.Text = "±" & Ztol & "%"
            ButtonCalcIsc.ForeColor = Color.Red
            _markChanged()
        End If
    End Sub

    ''' <summary>
    ''' Simplified fault levels (user defined source): the single-phase and earth fault currents
    ''' follow the three-phase one, so their R, X and power factor entries are hidden.
    ''' </summary>
    Private Sub RadioButtonSimplified_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonSimplified.CheckedChanged, RadioButtonAdvanced.CheckedChanged
        If Not CType(sender, RadioButton).Checked OrElse supply Is Nothing Then Return
        Dim simple As Boolean = RadioButtonSimplified.Checked AndAlso ComboBox4.SelectedIndex = 3
        Panel3PhAdv.Visible = Not simple
        Panel1phAdv.Visible = Not simple
        If Not IsTT() Then PanelEFAdv.Visible = Not supply._TransformerDC AndAlso Not simple
        If simple AndAlso load_flag = 1 Then TextBox_change(TextBoxIsc3ph, EventArgs.Empty) : ButtonPfCalc_Click(Nothing, Nothing)
        _markChanged()
    End Sub

    Private Sub PictureBoxPf_Click(sender As Object, e As EventArgs) Handles PictureBoxPf.Click
        _info("The power factor of each short circuit follows its current (IEC 60947-2, Table 11):" & vbCrLf &
              "I ≤ 3 kA: 0.9, ≤ 4.5 kA: 0.8, ≤ 6 kA: 0.7, ≤ 10 kA: 0.5, ≤ 20 kA: 0.3, ≤ 50 kA: 0.25, above: 0.2")
    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        _info("Simplified: only the three-phase prospective fault current is entered; the single-phase and earth fault currents are taken as half of it and the power factors follow the currents." & vbCrLf &
              "Detailed: each fault loop is entered by its current or impedance, R and X.")
    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        _info("Isc max = Isc × cmax + the fault contribution at the origin (motors), Isc min = Isc × cmin." & vbCrLf &
              "The voltage factors cmax (1.1 or 1.05) and cmin (0.95) of IEC 60909-0 are set in the options.")
    End Sub

#End Region

#Region "Earthing system and type"

    ''' <summary>
    ''' TN-C-S (PME or PNB) is offered only for a TN-C-S system under the regulation that names it;
    ''' the bonding check follows the earthing arrangement.
    ''' </summary>
    Private Sub ComboBoxTN_Type_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxTN_Type.SelectedIndexChanged, ComboBoxTNCStype.SelectedIndexChanged, ComboBox2.SelectedIndexChanged
        ComboBoxTNCStype.Visible = ComboBox2.SelectedIndex = 0 AndAlso ComboBoxTN_Type.SelectedIndex = 0 AndAlso
            Not GlobalData.IsASNZS3000() AndAlso GlobalData.Regulation = GlobalData.EnumRegulation._18th2026
        If sender Is ComboBox2 Then Return
        CheckBonding()
        _markChanged()
    End Sub

    ''' <summary>
    ''' The electrode resistance typed in the TT earth fault group is the electrode's Ra;
    ''' under_RA_update keeps the Ra handler from writing it back.
    ''' </summary>
    Private Sub TextBoxRA_IEF_TextChanged(sender As Object, e As EventArgs) Handles TextBoxRA_IEF.TextChanged
        Dim ra As Decimal
        If load_flag <> 1 OrElse under_RA_calcs OrElse Not IsTT() OrElse Not TextBoxRA_IEF.Focused Then Return
        If Decimal.TryParse(TextBoxRA_IEF.Text, ra) AndAlso ra >= NumericUpDownRa_electrode.Minimum AndAlso ra <= NumericUpDownRa_electrode.Maximum Then
            under_RA_update = True
            NumericUpDownRa_electrode.Value = ra
            under_RA_update = False
        End If
    End Sub

    ''' <summary>
    ''' The electrode resistance is entered by hand (0), by the simple (1) or the advanced
    ''' calculator (2); the choice is kept with the supply's earth resistance setup.
    ''' </summary>
    Private Sub rdbRaMethod_CheckedChanged(sender As Object, e As EventArgs) Handles rdbManually.CheckedChanged, rdbSimple.CheckedChanged, rdbCalculator.CheckedChanged
        If Not CType(sender, RadioButton).Checked OrElse supply Is Nothing Then Return
        Button1.Enabled = rdbSimple.Checked
        Button2.Enabled = rdbCalculator.Checked
        NumericUpDownRa_electrode.Enabled = rdbManually.Checked
        supply.EASetup.RaCalculationType = If(rdbSimple.Checked, EarthResistanceSetup.RaCalculationTypeMethod.Simple,
            If(rdbCalculator.Checked, EarthResistanceSetup.RaCalculationTypeMethod.Advanced, EarthResistanceSetup.RaCalculationTypeMethod.Manually))
        _markChanged()
    End Sub

    Private Sub RadioButtonEarthCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonAdiabaticCheck.CheckedChanged, RadioButtonTableCheck.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Return
        calcEartingAdiavatic()
        _markChanged()
    End Sub

    Private Sub CheckBoxUseBondingConductor_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseBondingConductor.CheckedChanged
        ComboBoxBondingConductor.Enabled = CheckBoxUseBondingConductor.Checked
        ComboBoxBondingMaterial.Enabled = CheckBoxUseBondingConductor.Checked
        CheckBonding()
        _markChanged()
    End Sub

    Private Sub ComboBoxBonding_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxBondingConductor.SelectedIndexChanged, ComboBoxBondingMaterial.SelectedIndexChanged
        CheckBonding()
        _markChanged()
    End Sub

    Private Sub PictureBoxElectrodeTN_Click(sender As Object, e As EventArgs) Handles PictureBoxElectrodeTN.Click
        _info("An installation earth electrode connected to the main earthing terminal of a TN system: its resistance Ra (Ω) is taken in parallel with the supply's earth fault loop.")
    End Sub

    Private Sub PictureBoxEarthingCoductorInfo_Click(sender As Object, e As EventArgs) Handles PictureBoxEarthingCoductorInfo.Click
        _info("The earthing conductor is checked by the adiabatic equation S ≥ √(Ief² × t) / k, t from the main device at the earth fault current," & vbCrLf &
              "or by the table of minimum sizes against the phase conductor (meter tails or the main board's incoming cable)." & vbCrLf &
              "Its resistance and reactance are added to the earth fault loop.")
    End Sub

    Private Sub PictureBoxReg411_3_1_2_Click(sender As Object, e As EventArgs) Handles PictureBoxReg411_3_1_2.Click
        _info("Regulation 411.3.1.2: protective equipotential bonding. When it is applied to the TT system, the earth fault loop impedance of each circuit is reported.")
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        If supply IsNot Nothing AndAlso supply.EASetup.Notes IsNot Nothing Then _info(supply.EASetup.Notes)
    End Sub

    Private Sub TextBoxNotes_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNotesForEarthing.TextChanged, TextBox26.TextChanged, TextBoxPartNo.TextChanged
        _markChanged()
    End Sub

#End Region

#Region "Phase, voltage and frequency"

    ''' <summary>The phase of a single-phase supply, or its split-phase (L1-N-L2) arrangement.</summary>
    Private Sub ComboBoxPhase_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPhase.SelectedIndexChanged
        _applySplitPhaseUi()
        _markChanged()
    End Sub

    ''' <summary>
    ''' The phase voltage: the line voltage follows it (the table getVolts keeps, delta 2 × V) and
    ''' the fault currents follow it at the same source impedances (UnderChangeVolds holds
    ''' TextBox_change off meanwhile); a rated source's currents are to be calculated again.
    ''' </summary>
    Private Sub NumericUpDown3_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown3.ValueChanged
        If supply Is Nothing Then Return
        Dim v As Double = NumericUpDown3.Value
        If supply.type = ElectricalOMCommon.supply.EnumType.ThreePhase Then
            Dim vl As Decimal = CDec(Electrical2OMeditionFunctions.get3PhVoltsFrom1Ph(v, If(ComboBoxConnection.SelectedIndex = 1, ElectricalOMCommon.supply.EnumSupplyConnection.Delta, ElectricalOMCommon.supply.EnumSupplyConnection.Star)))
            NumericUpDownTransformerV.Value = Math.Max(NumericUpDownTransformerV.Minimum, Math.Min(NumericUpDownTransformerV.Maximum, vl))
            Label9.Text = "Three-phase: " & NumericUpDownTransformerV.Value & "V , " & v & "V 3Ph + N"
        ElseIf supply._TransformerDC Then
            Label9.Text = "DC: " & v & "V"
        ElseIf _splitPhaseSelected() Then
            _applySplitPhaseUi()
        Else
            Label9.Text = "Single-phase: " & v & "V 1Ph + N"
        End If
        If load_flag <> 1 Then Return
        If ComboBox4.SelectedIndex >= 3 Then
            Dim zp, zpn, ze As Double
            UnderChangeVolds = True
            If Double.TryParse(TextBoxZp.Text, zp) AndAlso zp > 0 Then TextBoxIsc3ph.Text = Electrical2OMeditionFunctions.myRound(getVoltsForImax() / (1000.0 * zp), 6)
            If Double.TryParse(TextBoxZpn.Text, zpn) AndAlso zpn > 0 Then TextBoxIsc1ph.Text = Electrical2OMeditionFunctions.myRound(getVoltsForImaxLN() / (1000.0 * zpn), 6)
            If Not IsTT() AndAlso Double.TryParse(TextBoxZe.Text, ze) AndAlso ze > 0 Then TextBoxIef.Text = Electrical2OMeditionFunctions.myRound(getVoltsForImaxLN() / (1000.0 * ze), 6)
            UnderChangeVolds = False
            UnderRX = True
            TextBox_change(Nothing, EventArgs.Empty)
            UnderRX = False
            If ComboBox4.SelectedIndex > 3 AndAlso Not supply._TransformerDC Then ButtonCalcIsc.ForeColor = Color.Red
        End If
        calcMaxAmps()
        _markChanged()
    End Sub

    Private Sub ComboBox8_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox8.SelectedIndexChanged
        _markChanged()
    End Sub

    ''' <summary>Voltage regulation of the source taken in the voltage drop: none, at running or at full load.</summary>
    Private Sub LinkLabelVoltageRegulation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabelVoltageRegulation.LinkClicked
        Dim menu As New ContextMenuStrip
        For Each v As ElectricalOMCommon.supply.EnumVoltageRegulationSetting In [Enum].GetValues(GetType(ElectricalOMCommon.supply.EnumVoltageRegulationSetting))
            Dim item As New ToolStripMenuItem(v.ToString()) With {.Checked = (v = VoltageRegSetting), .Tag = v}
            AddHandler item.Click, Sub(s, a)
                                       VoltageRegSetting = CType(CType(s, ToolStripMenuItem).Tag, ElectricalOMCommon.supply.EnumVoltageRegulationSetting)
                                       _markChanged()
                                   End Sub
            menu.Items.Add(item)
        Next
        menu.Show(LinkLabelVoltageRegulation, 0, LinkLabelVoltageRegulation.Height)
    End Sub

    Private Sub PictureBoxConnection_Click(sender As Object, e As EventArgs) Handles PictureBoxConnection.Click
        _info("Star: the line voltage is √3 × the phase voltage (230 V: 400 V)." & vbCrLf &
              "Delta: the line voltage is twice the voltage to the neutral (centre-tapped delta).")
    End Sub

#End Region

#Region "Meter, meter tails and supplier's protection"

    Private Sub CheckBoxShowSymbols_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxShowMeter.CheckedChanged, CheckBoxShowTail.CheckedChanged, CheckBoxShowEACDevice.CheckedChanged, CheckBoxIncomerOverload.CheckedChanged, CheckBoxMV.CheckedChanged
        _markChanged()
    End Sub

    ''' <summary>The meter tails conductor: its checks (current-carrying capacity, bonding, earthing conductor by table).</summary>
    Private Sub CheckBoxMeterTail_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxMeterTail.CheckedChanged, CableSelectionControlMeterTail.OnCalcsUpdated
        GroupBoxMeterTail.Enabled = CheckBoxMeterTail.Checked
        If supply Is Nothing OrElse load_flag <> 1 Then Return
        checkMeterTail2()
        CheckBonding()
        calcEartingAdiavatic()
        _markChanged()
    End Sub

    ''' <summary>
    ''' Extra supply cables (MT) add their impedance to the source's: on a change the fault levels
    ''' are made again from the source's own values (the snapshots ComboBox3's handler keeps).
    ''' </summary>
    Private Sub CheckBoxExtraCables_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxExtraCables.CheckedChanged
        Button6.Visible = CheckBoxExtraCables.Checked
        If load_flag = 1 AndAlso prev_Check_1 <> CheckBoxExtraCables.Checked Then
            _restoreSourceOnly()
            ComboBox3_SelectedIndexChanged(CheckBoxExtraCables, e)
        End If
        prev_Check_1 = CheckBoxExtraCables.Checked
    End Sub

    Private Sub _restoreSourceOnly()
        If ComboBox4.SelectedIndex < 3 Then Return
        TextBoxRp.Text = Math.Round(RpOriginal, 6) : TextBoxXp.Text = Math.Round(XpOriginal, 6)
        TextBoxRpn.Text = Math.Round(RpnOriginal, 6) : TextBoxXpn.Text = Math.Round(XpnOriginal, 6)
        If Not IsTT() Then TextBoxRef.Text = Math.Round(RefOriginal, 6) : TextBoxXef.Text = Math.Round(XefOriginal, 6)
    End Sub

    ''' <summary>The extra supply cables: their types and lengths.</summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If MT.ShowDialog(Me) = DialogResult.OK Then
            _restoreSourceOnly()
            ComboBox3_SelectedIndexChanged(Button6, e)
        End If
    End Sub

    Private Sub CheckBoxUseEACProtection_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseEACProtection.CheckedChanged
        GroupBoxEACProtection.Enabled = CheckBoxUseEACProtection.Checked
        If supply Is Nothing OrElse load_flag <> 1 Then Return
        CheckMaxDemand()
        checkMeterTail2()
        _markChanged()
    End Sub

    ''' <summary>The supplier's device changed: its checks, and its symbol is updated on OK.</summary>
    Private Sub ProtectiveDeviceSelectorControlEAC_OnSelectionChanged(sender As Object, e As EventArgs) Handles ProtectiveDeviceSelectorControlEAC.OnSelectionChanged
        If supply Is Nothing OrElse load_flag <> 1 Then Return
        eac_device_update = True
        CheckMaxDemand()
        checkMeterTail2()
        _markChanged()
    End Sub

    Private Sub PictureBox21_Click(sender As Object, e As EventArgs) Handles PictureBox21.Click
        _info("The protective device of the supplier (DNO) at the origin: its rating is checked against the maximum demand of the main board, its breaking capacity against the maximum fault current, and the meter tails against its rating.")
    End Sub

#End Region

#Region "HV, transformer and generator"

    Private Sub CheckBoxUseMVCable_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxUseMVCable.CheckedChanged
        GroupBoxMVCable.Enabled = CheckBoxUseMVCable.Checked
        MvCableSelection1.UseCable = CheckBoxUseMVCable.Checked
        If load_flag <> 1 Then Return
        ButtonCalcIsc.ForeColor = Color.Red
        _markChanged()
    End Sub

    Private Sub MvCableSelection1_OnSelectionChanged(sender As Object, e As EventArgs) Handles MvCableSelection1.OnSelectionChanged
        If load_flag <> 1 Then Return
        ButtonCalcIsc.ForeColor = Color.Red
        _markChanged()
    End Sub

    ''' <summary>Generator X''d or transformer/generator zero sequence: the fault levels are to be calculated again.</summary>
    Private Sub NumericUpDownXo_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownXo.ValueChanged, NumericUpDownGenXst.ValueChanged
        If load_flag <> 1 OrElse supply Is Nothing OrElse supply._TransformerDC Then Return
        ButtonCalcIsc.ForeColor = Color.Red
        _markChanged()
    End Sub

    ''' <summary>The rating the HV device needs: the rated primary current times HVRatingPercent.</summary>
    Private Sub NumericUpDownHVRatingPercent_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownHVRatingPercent.ValueChanged
        If supply Is Nothing Then Return
        Dim primary As Double = ElectricalOMCommon.supply.PrimaryAmps(NumericUpDownkVA.Value, NumericUpDownPrimaryV.Value, supply.get3phVFrom1phV(), supply.type)
        TextBoxHVRatingForDevice.Text = Electrical2OMeditionFunctions.myRound(primary * NumericUpDownHVRatingPercent.Value / 100, 2)
        _markChanged()
    End Sub

    Private Sub ComboBoxCoolingClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxCoolingClass.SelectedIndexChanged
        _markChanged()
    End Sub

    ''' <summary>Under NEC the source list stands for ComboBox4's entries from the user defined source on.</summary>
    Private Sub ComboBoxNEC_List_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxNEC_List.SelectedIndexChanged
        If ComboBoxNEC_List.SelectedIndex >= 0 AndAlso ComboBox4.SelectedIndex <> ComboBoxNEC_List.SelectedIndex + 3 Then
            ComboBox4.SelectedIndex = ComboBoxNEC_List.SelectedIndex + 3
        End If
    End Sub

    Private Sub PictureBoxTxClass_Click(sender As Object, e As EventArgs) Handles PictureBoxTxClass.Click
        _info("Cooling class (IEC 60076-2): the internal cooling medium (O mineral oil, K synthetic liquid) and its circulation (N natural, F forced, D directed), then the external medium (A air, W water) and its circulation." & vbCrLf &
              "Dry-type (IEC 60076-11): AN natural air, AF forced air.")
    End Sub

    Private Sub PictureBox4_Click(sender As Object, e As EventArgs) Handles PictureBox4.Click
        _info("The load capacity of the source (kVA) and the current it gives at the supply voltage; the design current of the main board must not exceed it.")
    End Sub

    ''' <summary>The current of the load capacity against the main board's design current.</summary>
    Private Sub TextBox2_TextChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged
        PictureBoxLoadCapacity.Visible = False
        PictureBoxLoadCapacity.Tag = 0
        Dim a As Double
        If supply IsNot Nothing AndAlso supply.MainDb IsNot Nothing AndAlso ComboBox4.SelectedIndex > 2 AndAlso Double.TryParse(TextBox2.Text, a) AndAlso a < Math.Round(supply.MainDb.Ib, 1) Then
            PictureBoxLoadCapacity.Image = new_main.ImageListError.Images.Item("X")
            PictureBoxLoadCapacity.Visible = True
            PictureBoxLoadCapacity.Tag = 1
            ToolTip1.SetToolTip(PictureBoxLoadCapacity, "The design current of the main board (Ib = " & Math.Round(supply.MainDb.Ib, 1) & " A)" & vbCrLf & "exceeds the load capacity of the source (" & a & " A)")
        End If
        RefreshErrors()
    End Sub

#End Region

#Region "Arc flash"

    Private Sub CheckBoxArcFlash_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxArcFlash.CheckedChanged
        GroupBoxArcFlash.Enabled = CheckBoxArcFlash.Checked
        _markChanged()
    End Sub

    ''' <summary>
    ''' The MV arc flash study of the source (MVArcCalc, taken on OK). Opened from the arc flash
    ''' study, the dialog saves on its OK and closes on its cancel.
    ''' </summary>
    Private Sub ButtonArcFlashStudy_Click(sender As Object, e As EventArgs) Handles ButtonArcFlashStudy.Click
        If MVArcCalc Is Nothing Then
            Dim _sup As New supply
            _sup._mirror(supply)
            MVArcCalc = New ArcCalc With {.supply = _sup}
            MVArcCalc.InitElement(new_main.ProjectData.ShortCircuitSchenarios)
        End If
        Dim frm As New ArcFlashForm
        frm.ArchFlashControl1.Init(MVArcCalc, new_main)
        Dim ok As Boolean = frm.ShowDialog(Me) = DialogResult.OK
        If ok Then
            CheckBoxArcFlash.Checked = True
            _markChanged()
        End If
        If fromArcFlashStudy Then
            If ok Then OK_Button.PerformClick() Else Cancel_Button.PerformClick()
        End If
    End Sub

#End Region

#Region "Prosumer and BESS"

    Private Sub CheckBoxProsumer_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxProsumer.CheckedChanged, CheckBoxBESSSupportsPeak.CheckedChanged
        PanelProsumer.Enabled = CheckBoxProsumer.Checked
        _markChanged()
    End Sub

#End Region

#Region "Voltage drop, premises and the rest"

    ''' <summary>
    ''' The voltage drop limits: public supply 3 % lighting and 5 % other uses, private 6 % and 8 %
    ''' (AS/NZS 3000: 5 % and 7 %), or custom values entered.
    ''' </summary>
    Private Sub RadioButtonVD_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged
        If Not CType(sender, RadioButton).Checked Then Return
        NumericUpDown2.Enabled = RadioButton5.Checked
        NumericUpDownLightsVD.Enabled = RadioButton5.Checked
        Dim asnzs As Boolean = GlobalData.IsASNZS3000()
        If RadioButton3.Checked Then
            NumericUpDownLightsVD.Value = If(asnzs, 5, 3) : NumericUpDown2.Value = 5
        ElseIf RadioButton4.Checked Then
            NumericUpDownLightsVD.Value = If(asnzs, 7, 6) : NumericUpDown2.Value = If(asnzs, 7, 8)
        End If
        _markChanged()
    End Sub

    Private Sub NumericUpDownVD_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown2.ValueChanged, NumericUpDownLightsVD.ValueChanged, NumericUpDownVoltageRiseLimit.ValueChanged
        _markChanged()
    End Sub

    Private Sub PictureBox5_Click(sender As Object, e As EventArgs) Handles PictureBox5.Click, PictureBox6.Click
        _info(If(GlobalData.IsASNZS3000(),
            "AS/NZS 3000 Clause 3.6.2: 5 % from the point of supply, 7 % where the supply is from a substation on the premises.",
            "Voltage drop limits (BS 7671 Appendix 4, Table 4Ab): public supply 3 % lighting, 5 % other uses; private supply 6 % lighting, 8 % other uses."))
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        _info("Extra supply cables between the origin and the installation add their impedance to the fault loops.")
    End Sub

    Private Sub SystemDetailsControl1_OnChangeValue(sender As Object, e As EventArgs) Handles SystemDetailsControl1.OnChangeValue
        _markChanged()
    End Sub

    ''' <summary>
    ''' Another source of the parallel group: this one is saved (OK), and the chosen one opens in a
    ''' dialog of its own once this one has closed.
    ''' </summary>
    Private Sub ComboBoxParallel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxParallel.SelectedIndexChanged
        Dim other As supply = TryCast(ComboBoxParallel.SelectedItem, supply)
        If load_flag <> 1 OrElse other Is Nothing OrElse other Is supply Then Return
        OK_Button.PerformClick()
        If Not okcancelClicked Then ComboBoxParallel.SelectedItem = supply : Return
        Dim main As main = new_main
        main.BeginInvoke(Sub()
                             Dim frm As New editsupply With {.new_main = main, .supply = other}
                             main.ActiveSupply = other
                             frm.ShowDialog(main)
                         End Sub)
    End Sub

    ''' <summary>The colour of the equipment type.</summary>
    Private Sub ButtonSelectTag_Click(sender As Object, e As EventArgs) Handles ButtonSelectTag.Click
        Using dlg As New ColorDialog With {.Color = LabelEqTagColor.BackColor}
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                LabelEqTagColor.BackColor = dlg.Color
                _markChanged()
            End If
        End Using
    End Sub

    Private Sub TabControl1_Selected(sender As Object, e As TabControlEventArgs) Handles TabControl1.Selected
        If e.TabPage Is Nothing OrElse supply Is Nothing Then Return
        If e.TabPage Is TabPageHV Then RefreshHV()
        If e.TabPage Is _inrushPage Then _inrushPanel.RefreshList()
    End Sub

    ''' <summary>The extra cables' form the dialog made at its load goes with it.</summary>
    Private Sub editsupply_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        If MT IsNot Nothing Then MT.Dispose()
    End Sub

#End Region

End Class
