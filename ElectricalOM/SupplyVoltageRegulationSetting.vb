' Lets the user choose how supply voltage regulation is set (none, running load or full load) and
' shows the regulation drop for that choice. On load, the setting stored on the owning editsupply
' form selects a radio button. That button's change event runs Calc, which reads voltage, load,
' power factor and impedance from that form and fills this form's text boxes. OK writes the chosen
' setting back to editsupply, and Cancel leaves it unchanged.
Imports ElectricalOMCommon

Public Class SupplyVoltageRegulationSetting

    ''' <summary>
    ''' Must be set by the caller before the form is shown, because Load, Calc and OK all read
    ''' through it.
    ''' </summary>
    Friend editSupply As editsupply

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click

        ' If no button is checked, the stored setting keeps its previous value.
        If RadioButton1.Checked = True Then

            editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.None

        ElseIf RadioButton2.Checked = True Then

            editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.RunningLoad

        ElseIf RadioButton3.Checked = True Then

            editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.FullLoad

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Public Sub Calc()

        Dim voltage As Double = Convert.ToDouble(editSupply.NumericUpDown3.Value)
        Dim voltageTransf As Double = Convert.ToDouble(editSupply.NumericUpDownTransformerV.Value)
        Dim load_kVA As Double = 0.0
        Dim pf = 1.0

        If editSupply.supply.MainDb IsNot Nothing Then
            pf = editSupply.supply.MainDb.pf
        End If

        If RadioButton2.Checked Then
            If editSupply.supply.MainDb IsNot Nothing Then
                load_kVA = editSupply.supply.MainDb.load_br + editSupply.supply.MainDb.load_bl + editSupply.supply.MainDb.load_gr
                load_kVA /= editSupply.supply.MainDb.ParallelSourcesCount            '[so the design load in parallel supplies is supplied only from their share]
            End If
        ElseIf RadioButton3.Checked Then
            load_kVA = Convert.ToDouble(editSupply.NumericUpDownkVA.Value)
        End If

        ' Single-phase current from kVA; for example, 10 kVA at 230 V gives about 43.48 A.
        Dim load_Amps As Double = 1000 * load_kVA / voltage

        ' Type 3 replaces this with the three-phase line current at the transformer voltage; for
        ' example, 100 kVA at 400 V gives about 144.34 A.
        If editSupply.supply.type = 3 Then

            load_Amps = 1000 * load_kVA / (System.Math.Sqrt(3) * voltageTransf)

        End If

        ' For running load, the kVA-based current is discarded whenever MainDb exists, so it is
        ' used only for full load or when MainDb is Nothing.
        If RadioButton2.Checked Then     '[If there is a ParallelConsumer it uses its share of the design current otherwise the full current]
            If editSupply.supply.MainDb IsNot Nothing Then
                load_Amps = editSupply.supply.MainDb.Ib
            End If
        End If

        Dim impedance As Double = editSupply.TextBoxZe.Text
        Dim r_ef As Double = editSupply.TextBoxRef.Text
        Dim x_ef As Double = editSupply.TextBoxXef.Text

        TextBoxPF.Text = Math.Round(pf, 4)
        TextBoxLoadkVA.Text = Math.Round(load_kVA, 2)
        TextBoxLoadAmps.Text = Math.Round(load_Amps, 2)
        TextBoxVoltage.Text = Math.Round(voltage, 2)
        TextBoxImpedance.Text = Math.Round(impedance, 4)

        ' Holds the angle φ in radians, not its sine; a pf of 0.8 gives about 0.6435.
        Dim sys_sin As Double = Math.Acos(pf)
        ' Math.Sin(Math.Acos(pf)) is sin φ. Example: I = 100 A, R = 0.01 Ω, X = 0.02 Ω, pf 0.8, V = 100 V
        ' gives 100 × (0.008 + 0.012) = 2.0 V plus (1.6 − 0.6)² / (2 × 100) = 0.005 V, so 2.005 V.
        Dim reg_no_harmonics As Double = load_Amps * (r_ef * pf + x_ef * Math.Sin(sys_sin)) + (Math.Pow(load_Amps * x_ef * pf - load_Amps * r_ef * Math.Sin(sys_sin), 2)) / (2 * voltage)
        TextBoxRegVolts.Text = Math.Round(reg_no_harmonics, 4)
        ' Expresses the drop as a share of the supply voltage, so 2.005 V on 100 V is 2.005 %.
        Dim reg_no_harmonics_percent As Double = 100 * reg_no_harmonics / voltage
        TextBoxRegPer.Text = Math.Round(reg_no_harmonics_percent, 4)

    End Sub

    Private Sub SupplyVoltageRegulationSetting_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Checking a button here raises CheckedChanged, so Calc runs and the results are already
        ' filled in when the form opens.
        If editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.None Then

            RadioButton1.Checked = True

        ElseIf editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.RunningLoad Then

            RadioButton2.Checked = True

        ElseIf editSupply.VoltageRegSetting = supply.EnumVoltageRegulationSetting.FullLoad Then

            RadioButton3.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Switching buttons unchecks one and checks another, so Calc can run more than once per
    ''' switch; each run reads all inputs afresh.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged, RadioButton3.CheckedChanged, RadioButton2.CheckedChanged

        Calc()

    End Sub

End Class
