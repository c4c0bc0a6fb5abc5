' Edits a solar inverter's ratings and its optional optimiser settings, and checks them against
' the PV array figures read through _DE.this. Init copies the stored properties and array values
' into the controls. The TextChanged and CheckedChanged handlers then colour a field red wherever
' an inverter limit is exceeded by the array value it is paired with. Save writes the controls
' back into _DE.SolarInverterProps and its Opt object; the OK button itself only sets DialogResult
' and closes. Init must run before the form is shown, because every handler reads _DE or DcPower.
Imports ElectricalOMCommon

Public Class SolarInverterSettings
    Friend _DE As DBCircuitEditor
    Private underInit As Boolean
    ''' <summary>
    ''' Result of getDownstreamVA_ForDC, cached by Init so that the peak-power check and the
    ''' optimiser editor both work from the same figure.
    ''' </summary>
    Private DcPower As Double
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Setting each Text raises that box's TextChanged handler. For that reason the array values
    ''' (string Isc, volts, DcPower) are loaded before the inverter limits they are compared with;
    ''' in the reverse order the checks would run against empty boxes.
    ''' </summary>
    Public Sub Init(DE As DBCircuitEditor)
        underInit = True
        _DE = DE
        RegRefControls(Me)
        GroupBoxCableSizingMode.Visible = False
        TextBoxPVStringsIsc_MAX.Text = Math.Round(DE.this.MaxPVStringIsc_stc, 2)
        TextBoxMaxVolts.Text = DE.this.RenewableVolts
        TextBoxMinVolts.Text = DE.this.RenewableVoltsMin
        DcPower = _DE.this.getDownstreamVA_ForDC
        TextBoxPOWER.Text = Math.Round(DcPower, 2)
        TextBoxMaxA.Text = DE.SolarInverterProps.MaxI
        TextBoxMaxV.Text = DE.SolarInverterProps.MaxV
        TextBoxMinV.Text = DE.SolarInverterProps.MinV
        ' DcPower is already set at this point, so the peak-power handler fired by this assignment
        ' compares against the loaded value and not against 0.
        TextBoxPeakPower.Text = DE.SolarInverterProps.PeakPVP
        TextBoxNoOfMPPT.Text = DE.SolarInverterProps.NoMPPT
        TextBoxPF.Text = DE.SolarInverterProps.PF
        TextBoxTHD.Text = DE.SolarInverterProps.THD
        TextBoxSelfW.Text = DE.SolarInverterProps.SelfW
        TextBoxFixedDCVolts.Enabled = DE.SolarInverterProps.UseOptimiser
        ' Zero means no AC current was entered, so the box stays blank and the label falls back to
        ' the current derived from the kW rating.
        If DE.SolarInverterProps.MaxACCurrent > 0 Then
            TextBoxMaxACIb.Text = DE.SolarInverterProps.MaxACCurrent
        End If
        ' A missing or non-positive rating defaults to 230 V before it is shown; Save applies the
        ' same default.
        If DE.SolarInverterProps.RatedACV <= 0 Then DE.SolarInverterProps.RatedACV = 230
        ComboboxRatedVolts.Text = DE.SolarInverterProps.RatedACV
        CheckBoxIsolatedMPPTS.Checked = DE.SolarInverterProps.IsolatedMPPTs

        ' Opt is created here when absent because the code below reads Opt.FixedDCVolts and
        ' Opt.ShowOptSymbol and passes Opt to the editor; without it those lines would fail on
        ' Nothing.
        If DE.SolarInverterProps.Opt Is Nothing Then
            DE.SolarInverterProps.Opt = New ElectricalOMCommon.db.InverterProperties.Optimiser
            DE.SolarInverterProps.Opt.Init()
        End If

        ' With an optimiser the DC voltage is Opt.FixedDCVolts, so that value is range-checked
        ' instead of the array voltages. A value outside 30 to 1500 flags both volt boxes, while 0
        ' counts as unset and flags nothing.
        If DE.SolarInverterProps.UseOptimiser Then
            If DE.SolarInverterProps.Opt.FixedDCVolts > 0 Then
                If DE.SolarInverterProps.Opt.FixedDCVolts < 30 OrElse DE.SolarInverterProps.Opt.FixedDCVolts > 1500 Then
                    TextBoxMaxVolts.BackColor = Color.Red
                End If
            End If
            If DE.SolarInverterProps.Opt.FixedDCVolts > 0 Then
                If DE.SolarInverterProps.Opt.FixedDCVolts < 30 OrElse DE.SolarInverterProps.Opt.FixedDCVolts > 1500 Then
                    TextBoxMinVolts.BackColor = Color.Red
                End If
            End If
        Else
            ' Without an optimiser the array's max and min voltages are each checked against the
            ' same 30 to 1500 range, again skipping 0.
            If DE.this.RenewableVolts > 0 Then
                If DE.this.RenewableVolts < 30 OrElse DE.this.RenewableVolts > 1500 Then
                    TextBoxMaxVolts.BackColor = Color.Red
                End If

            End If
            If DE.this.RenewableVoltsMin > 0 Then
                If DE.this.RenewableVoltsMin < 30 OrElse DE.this.RenewableVoltsMin > 1500 Then
                    TextBoxMinVolts.BackColor = Color.Red
                End If

            End If
        End If
        CheckBoxShowOptSymbol.Checked = DE.SolarInverterProps.Opt.ShowOptSymbol

        OptimiserEditor1.SetValues(DE.SolarInverterProps.Opt, False, Nothing, 0, DcPower)
        ' The fixed volts are loaded before the optimiser checkbox is set, so that when its
        ' CheckedChanged handler fires it can copy them into the max and min volt boxes.
        TextBoxFixedDCVolts.Text = DE.SolarInverterProps.Opt.FixedDCVolts
        ' CheckedChanged is raised only if this changes the current state; that handler enables
        ' the optimiser controls and refreshes the voltage and Isc checks.
        CheckBoxOptimiser.Checked = DE.SolarInverterProps.UseOptimiser
        RadioButtonAdjusted.Checked = False
        underInit = False
    End Sub

    ''' <summary>
    ''' TryParse writes 0 into its target when the text does not parse, so a blank or invalid field
    ''' stores 0 rather than keeping the old value.
    ''' </summary>
    Public Sub Save()
        With _DE.SolarInverterProps


            Double.TryParse(TextBoxMaxA.Text, .MaxI)
            Double.TryParse(TextBoxMaxV.Text, .MaxV)
            Double.TryParse(TextBoxMinV.Text, .MinV)
            Double.TryParse(TextBoxPeakPower.Text, .PeakPVP)
            Int32.TryParse(TextBoxNoOfMPPT.Text, .NoMPPT)
            Double.TryParse(TextBoxPF.Text, .PF)
            Double.TryParse(TextBoxTHD.Text, .THD)
            Double.TryParse(TextBoxSelfW.Text, .SelfW)

            Double.TryParse(TextBoxMaxACIb.Text, .MaxACCurrent)
            Double.TryParse(ComboboxRatedVolts.Text, .RatedACV)
            .UseOptimiser = CheckBoxOptimiser.Checked
            Double.TryParse(TextBoxFixedDCVolts.Text, .Opt.FixedDCVolts)

            Double.TryParse(OptimiserEditor1.TextBoxOptIscIn.Text, .Opt.OptIscIn)
            Double.TryParse(OptimiserEditor1.TextBoxOptVocIn.Text, .Opt.OptVocIn)
            Double.TryParse(OptimiserEditor1.TextBoxOptVocOut.Text, .Opt.OptVocOut)
            Double.TryParse(OptimiserEditor1.TextBoxOptIscOut.Text, .Opt.OptIscOut)
            Double.TryParse(OptimiserEditor1.TextBoxMaxW.Text, .Opt.OptMaxW)
            Int32.TryParse(OptimiserEditor1.TextBoxMaxModNo.Text, .Opt.OptMaxMod)
            Int32.TryParse(OptimiserEditor1.TextBoxMinModNo.Text, .Opt.OptMinMod)
            Double.TryParse(OptimiserEditor1.TextBoxOptPmax.Text, .Opt.OptPMax)
            .Opt.NoModParallel = OptimiserEditor1.NumericUpDownNoParallel.Value
            .Opt.NoModSeries = OptimiserEditor1.NumericUpDownNoSeries.Value
            .Opt.ShowOptSymbol = CheckBoxShowOptSymbol.Checked
            _DE.SolarInverterProps.IsolatedMPPTs = CheckBoxIsolatedMPPTS.Checked

            ' Re-applied after parsing because an empty or invalid rated-volts entry leaves
            ' RatedACV at 0.
            If .RatedACV <= 0 Then .RatedACV = 230
        End With

    End Sub


    ''' <summary>
    ''' Turns the inverter's max input current red when the largest string Isc exceeds it, e.g. 12.5
    ''' A against an inverter rating of 12 A. The colour is left unchanged when either box is empty
    ''' or non-numeric.
    ''' </summary>
    Sub CheckMaxA()
        If TextBoxMaxA.Text.Length > 0 And IsNumeric(TextBoxMaxA.Text) AndAlso TextBoxPVStringsIsc_MAX.Text.Length > 0 AndAlso IsNumeric(TextBoxPVStringsIsc_MAX.Text) Then
            Dim IscInverter As Double = 0
            Dim Isc_MAX As Double = 0
            If Double.TryParse(TextBoxMaxA.Text, IscInverter) AndAlso Double.TryParse(TextBoxPVStringsIsc_MAX.Text, Isc_MAX) Then
                If Isc_MAX > IscInverter Then
                    TextBoxMaxA.BackColor = Color.Red
                Else
                    TextBoxMaxA.BackColor = Color.White
                End If
                Exit Sub
            End If

        End If
    End Sub
    Private Sub TextBoxMaxA_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMaxA.TextChanged
        CheckMaxA()
    End Sub
    ''' <summary>
    ''' The max box turns red when the array maximum exceeds the inverter maximum (600 V against 550
    ''' V). The min box turns red when the inverter minimum is above the array minimum (150 V
    ''' against 120 V). An array value of 0, or one that does not parse, skips its check.
    ''' </summary>
    Sub CheckMinMaxV()

        If TextBoxMaxV.Text.Length > 0 AndAlso IsNumeric(TextBoxMaxV.Text) Then
            Dim MaxVinverter As Double = 0
            Dim MaxV As Double = 0
            If Double.TryParse(TextBoxMaxV.Text, MaxVinverter) AndAlso Double.TryParse(TextBoxMaxVolts.Text, MaxV) AndAlso MaxV > 0 Then
                If MaxV > MaxVinverter Then
                    TextBoxMaxV.BackColor = Color.Red
                Else
                    TextBoxMaxV.BackColor = Color.White
                End If
            End If
        End If
        If TextBoxMinV.Text.Length > 0 AndAlso IsNumeric(TextBoxMinV.Text) Then
            Dim MinVinverter As Double = 0
            Dim MinV As Double = 0
            If Double.TryParse(TextBoxMinV.Text, MinVinverter) AndAlso Double.TryParse(TextBoxMinVolts.Text, MinV) AndAlso MinV > 0 Then
                If MinVinverter > MinV Then
                    TextBoxMinV.BackColor = Color.Red
                Else
                    TextBoxMinV.BackColor = Color.White
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' One handler serves both inverter volt boxes because a single check covers both limits.
    ''' </summary>
    Private Sub TextBoxMaxV_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMaxV.TextChanged, TextBoxMinV.TextChanged
        CheckMinMaxV()
    End Sub

    ''' <summary>
    ''' Turns red when the cached DcPower exceeds the typed peak PV power, e.g. 6200 against 6000.
    ''' </summary>
    Private Sub TextBoxPeakPower_TextChanged(sender As Object, e As EventArgs) Handles TextBoxPeakPower.TextChanged
        If sender.Text.Length > 0 And IsNumeric(sender.Text) Then
            Dim MaxVinverter As Double = 0
            If Double.TryParse(sender.Text, MaxVinverter) Then
                If DcPower > MaxVinverter Then
                    sender.BackColor = Color.Red
                Else
                    sender.BackColor = Color.White
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each info icon only shows a fixed message and changes no state.
    ''' </summary>
    Private Sub PictureBoxInfoForFlex_Click(sender As Object, e As EventArgs) Handles PictureBoxInfoForFlex.Click
        MessageBox.Show(ASNZS_References.RegRef("If the maximum AC current is specified, it will be used as the inverter’s design current. Otherwise, the design current will be calculated by multiplying the inverter’s AC kW rating by 1.1, in compliance with BS 7671:2024 Regulation 712.433.104."), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' Runs for both the AC current box and the rated-volts combo, and resets the label first so no
    ''' stale warning remains.
    ''' </summary>
    Private Sub TextBoxMaxACIb_TextChanged(sender As Object, e As EventArgs) Handles TextBoxMaxACIb.TextChanged, ComboboxRatedVolts.TextChanged
        Dim maxACCurrent As Double = 0
        Dim ratedACV As Double = 0
        LabelACIb.Text = ""
        LabelACIb.ForeColor = Color.Black
        ToolTip1.SetToolTip(LabelACIb, "")
        ' Uses the three-phase voltage when _DE.phase is 3 and the phase voltage otherwise,
        ' rounded to whole volts.
        Dim sysVolts As Double = Math.Round(If(_DE.phase = 3, _DE.this.VoltsThreePhase, _DE.this.VoltsPhase))

        If Double.TryParse(TextBoxMaxACIb.Text, maxACCurrent) AndAlso Double.TryParse(ComboboxRatedVolts.Text, ratedACV) AndAlso maxACCurrent > 0 AndAlso ratedACV > 0 Then


            ' You may compare ratedACV vs sysVolts or inverter's AC phase voltage rating

            Dim scpIb As Double = ratedACV / sysVolts
            LabelACIb.Text = "System: " & sysVolts & "V"

            ' Both sides are rounded, so 230.4 V rated against a 230 V system counts as a match.
            If Math.Round(sysVolts) <> Math.Round(ratedACV) Then
                LabelACIb.ForeColor = Color.Red
                ToolTip1.SetToolTip(LabelACIb, "The inverter’s AC rated voltage (" & Math.Round(ratedACV) & "V) does not match the system voltage (" & Math.Round(sysVolts) & "V)")
            End If
        Else
            ' Without a usable AC current and rating, the label shows 1100 × kW from the rectifier
            ' box, divided by this.type and the phase volts, i.e. kW × 1.1 as the info message
            ' describes. For 5 kW, type 1 and 230 V it reads 23.91 A.
            Dim RectkW As Double
            If Double.TryParse(_DE.TextBoxRectifierkW.Text, RectkW) Then
                LabelACIb.Text = Math.Round(1100 * RectkW / _DE.this.type / _DE.this.VoltsPhase, 2) & "A @" & sysVolts & "V"
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggling the optimiser enables its controls. It also switches the checked voltages between
    ''' the fixed DC volts (when positive) and the array's own max and min, then reruns the voltage
    ''' and Isc checks.
    ''' </summary>
    Private Sub CheckBoxOptimiser_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxOptimiser.CheckedChanged
        OptimiserEditor1.Enabled = CheckBoxOptimiser.Checked
        TextBoxFixedDCVolts.Enabled = CheckBoxOptimiser.Checked
        CheckBoxShowOptSymbol.Enabled = CheckBoxOptimiser.Checked
        Dim fixVolts As Double
        If CheckBoxOptimiser.Checked AndAlso Double.TryParse(TextBoxFixedDCVolts.Text, fixVolts) AndAlso fixVolts > 0 Then
            TextBoxMaxVolts.Text = fixVolts
            TextBoxMinVolts.Text = fixVolts
        Else
            TextBoxMaxVolts.Text = _DE.this.RenewableVolts
            TextBoxMinVolts.Text = _DE.this.RenewableVoltsMin

        End If
        CheckMinMaxV()
        setMPPTiscMax()

    End Sub

    ''' <summary>
    ''' Makes the same voltage switch as the checkbox handler but reruns only the voltage check,
    ''' since the Isc source has not changed.
    ''' </summary>
    Private Sub TextBoxFixedDCVolts_TextChanged(sender As Object, e As EventArgs) Handles TextBoxFixedDCVolts.TextChanged
        Dim fixVolts As Double
        If CheckBoxOptimiser.Checked AndAlso Double.TryParse(TextBoxFixedDCVolts.Text, fixVolts) AndAlso fixVolts > 0 Then
            TextBoxMaxVolts.Text = fixVolts
            TextBoxMinVolts.Text = fixVolts
        Else
            TextBoxMaxVolts.Text = _DE.this.RenewableVolts
            TextBoxMinVolts.Text = _DE.this.RenewableVoltsMin

        End If
        CheckMinMaxV()

    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        MessageBox.Show(ASNZS_References.RegRef("For compliance with BS 7671 and IEC 62548, always ensure cables can handle Isc_STC × 1.25 during fault conditions."), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    Private Sub PictureBox2_Click(sender As Object, e As EventArgs) Handles PictureBox2.Click
        MessageBox.Show("The optimiser method calculates cable sizing based on the fixed DC voltage and the string's power. Additionally, a safety multiplier of 1.25 is applied. Consider certified optimisers and manufacturer instructions, to justify deviations", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)


    End Sub

    Private Sub PictureBox3_Click(sender As Object, e As EventArgs) Handles PictureBox3.Click
        MessageBox.Show(ASNZS_References.RegRef("Enabling optimisers allows for more efficient PV system design by utilising their reverse current blocking capability. When confirmed, this feature reduces the fault current contributions from parallel strings, aligning with BS 7671 Regulation 712.431.101 and potentially eliminating the need for additional string overcurrent protection." & vbCrLf & vbCrLf & "Note: For optimal performance and reliability, it is essential to strictly adhere to the manufacturer’s specifications and guidelines."), "Info", MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' With an optimiser, the string Isc is the optimiser output Isc times the most strings on one
    ''' MPPT, e.g. 15 A × 2 = 30 A; an empty or zero output Isc leaves the box as it was. Without
    ''' one, the array's own max string Isc is used. In each case CheckMaxA then recolours the
    ''' inverter current box.
    ''' </summary>
    Public Sub setMPPTiscMax()
        If CheckBoxOptimiser.Checked Then
            Dim IscOutOpt As Double = 0
            If Double.TryParse(OptimiserEditor1.TextBoxOptIscOut.Text, IscOutOpt) AndAlso IscOutOpt > 0 Then

                TextBoxPVStringsIsc_MAX.Text = Math.Round(IscOutOpt * _DE.this.getMaxNoOfStringsPerMPPT, 2)
                CheckMaxA()
            End If
        Else
            Dim MaxPVStringIsc_stc As Double = _DE.this.MaxPVStringIsc_stc

            TextBoxPVStringsIsc_MAX.Text = Math.Round(MaxPVStringIsc_stc, 2)
            CheckMaxA()
        End If

    End Sub

    ''' <summary>
    ''' Raised by the optimiser editor when its output Isc changes, so the string Isc and its check
    ''' follow edits made there.
    ''' </summary>
    Public Sub OptimiserIscOutChange(sender As Object, e As EventArgs) Handles OptimiserEditor1.OnIscOutChange
        setMPPTiscMax()
    End Sub
End Class
