''' <summary>
''' The final-circuit editor of a project window (main.FinalCircuitEditor1, docked in the editor
''' panel) and its hidden copy FinalCircuitEditorForGrid that the circuit grids, the plan and the
''' imports drive from code. Besides the shared fields (CircuitEditorBase) it holds the load
''' (type, watts, power factor), the power-factor and motor tabs and the labels shown on the
''' schematic.
''' </summary>
Public Class FinalCircuitEditor
    Inherits CircuitEditorBase

    Public TabPagePowerFactor As New TabPage("Power factor")
    Public motorTab As New TabPage("Motor")
    Public WithEvents ComboBox10 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents TextBox2 As New TextBox
    ''' <summary>
    ''' Power factor is held between 0 and 1. Dialog1_Load clamps the element's pf into that range
    ''' before assigning it, because a NumericUpDown throws when it is given a value outside Minimum
    ''' to Maximum.
    ''' </summary>
    Public WithEvents NumericUpDown2 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 1, .Value = 1}
    ''' <summary>
    ''' ImportRingNeeds30A reads this box directly, so import sizing sees the state on screen and
    ''' not the element's value.
    ''' </summary>
    Public WithEvents CheckBox14 As New CheckBox With {.Text = "Ring circuit"}
    Public WithEvents TextBox22 As New TextBox
    Public WithEvents NumericUpDown8 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100000}
    Public WithEvents NumericUpDown11 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100000}
    Public WithEvents NumericUpDown19 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100000}
    Public WithEvents CheckBoxMotorContrubution As New CheckBox With {.Text = "Motor contribution"}
    Public WithEvents CheckBoxMotorStartingVoltage As New CheckBox With {.Text = "Motor starting voltage drop"}
    ''' <summary>
    ''' This is a percent from 0 to 100, and SetNumber clamps the element's stored limit into that
    ''' range on load.
    ''' </summary>
    Public WithEvents NumericUpDownMotorStartingVoltageDropLimit As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 100}
    Public WithEvents ComboBoxMotorType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' Its selected index is stored as MotorUseType, so the order of the items added in the
    ''' constructor fixes what 0 and 1 mean.
    ''' </summary>
    Public WithEvents ComboBoxMotorUseType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ' Power-factor correction results (read by the reports).
    Public TextBox15 As New TextBox With {.ReadOnly = True}
    Public TextBox29 As New TextBox With {.ReadOnly = True}
    Public TextBox31 As New TextBox With {.ReadOnly = True}
    Public TextBox48 As New TextBox With {.ReadOnly = True}
    Public TextBox49 As New TextBox With {.ReadOnly = True}
    Public TextBox51 As New TextBox With {.ReadOnly = True}
    Public TextBox53 As New TextBox With {.ReadOnly = True}
    Friend WithEvents PVEditor As New PVStringEditor
    ''' <summary>
    ''' This page is not added in the constructor. Dialog1_Load adds or removes it for each circuit.
    ''' </summary>
    Public TabPagePV As New TabPage("PV string")
    ''' <summary>The final-circuit types listed in ComboBox10, for the element's phase.</summary>
    Public FinalCircuitTypes As New List(Of ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType)

    ' What the schematic label of the circuit shows.
    Public DescriptionShowWatts As Boolean
    Public DescriptionShowKVA As Boolean
    Public DescriptionShowIb As Boolean
    Public DescriptionShowZs As Boolean
    Public DescriptionShowZs80 As Boolean
    Public DescriptionShowPFC As Boolean
    Public DescriptionShowPf As Boolean
    Public DescriptionShowDutyIb As Boolean
    Public DescriptionShowLoadEndVolts As Boolean

    ''' <summary>
    ''' Rows are placed with AddRow. TabControl1, TabPage1 and TabPage3 come from CircuitEditorBase.
    ''' </summary>
    Public Sub New(main As main)
        MyBase.New(main)
        TabControl1.TabPages.Add(TabPagePowerFactor)
        TabControl1.TabPages.Add(motorTab)
        ' pvchecks must exist before AddRow puts it on the PV page, because Dialog1_Load and
        ' CheckOpt later call its Init.
        pvchecks = New PVCableSizingChecks
        AddRow(TabPagePV, "", PVEditor)
        AddRow(TabPagePV, "", pvchecks)
        AddRow(TabPage1, "Circuit type", ComboBox10)
        AddRow(TabPage1, "Load (W)", TextBox2)
        AddRow(TabPage1, "Power factor", NumericUpDown2)
        AddRow(TabPage1, "", CheckBox14)
        AddRow(TabPage3, "Conduit length", TextBox22)
        AddRow(TabPagePowerFactor, "PF", TextBox15)
        AddRow(TabPagePowerFactor, "PF corrected", TextBox29)
        AddRow(TabPagePowerFactor, "kW", TextBox31)
        AddRow(TabPagePowerFactor, "kVAr", TextBox49)
        AddRow(TabPagePowerFactor, "kVAr corrected", TextBox48)
        AddRow(TabPagePowerFactor, "kVA", TextBox53)
        AddRow(TabPagePowerFactor, "kVA corrected", TextBox51)
        AddRow(motorTab, "Efficiency", NumericUpDown11)
        AddRow(motorTab, "Starting current multiplier", NumericUpDown8)
        AddRow(motorTab, "Starting duration (s)", NumericUpDown19)
        ' The use list is filled once here, while the motor-type list is rebuilt on every load
        ' because it depends on the phase.
        ComboBoxMotorUseType.Items.AddRange(New Object() {"General", "Lift"})
        AddRow(motorTab, "Motor type", ComboBoxMotorType)
        AddRow(motorTab, "Use", ComboBoxMotorUseType)
        AddRow(motorTab, "", CheckBoxMotorContrubution)
        AddRow(motorTab, "", CheckBoxMotorStartingVoltage)
        AddRow(motorTab, "Starting VD limit %", NumericUpDownMotorStartingVoltageDropLimit)
    End Sub

    ''' <summary>
    ''' Gives the base class's ConduitSizes combo under this name.
    ''' </summary>
    Public ReadOnly Property ComboBox16 As ComboBox
        Get
            Return ConduitSizes
        End Get
    End Property

    Public ReadOnly Property TypeElement As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType
        Get
            ' Returns Nothing when nothing is selected (-1) or the index is past the list, for
            ' example when the list is empty because GlobalData has no circuit types.
            If ComboBox10.SelectedIndex < 0 OrElse ComboBox10.SelectedIndex >= FinalCircuitTypes.Count Then Return Nothing
            Return FinalCircuitTypes(ComboBox10.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' Fills the controls from the element this. With no element it returns early and the controls
    ''' keep their previous contents.
    ''' </summary>
    Public Overrides Sub Dialog1_Load()
        If this Is Nothing Then Exit Sub
        MyBase.Dialog1_Load()
        ' flag_load is set to 0 while the controls are filled. The Finally restores the previous
        ' value even if filling throws.
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        Try
            FinalCircuitTypes.Clear()
            ComboBox10.Items.Clear()
            If ElectricalOMCommon.GlobalData.FinalCircuitTypes IsNot Nothing Then
                ' A phase of 3 takes the three-phase list, and any other phase takes the
                ' single-phase list.
                FinalCircuitTypes.AddRange(If(Phase = 3, ElectricalOMCommon.GlobalData.FinalCircuitTypes.ThreePhaseFinalCircuitTypes, ElectricalOMCommon.GlobalData.FinalCircuitTypes.SinglePhaseFinalCircuitTypes))
            End If
            For Each t In FinalCircuitTypes
                ComboBox10.Items.Add(t.ToString())
            Next
            ' IndexOf gives -1 when the element's type is not in the list. That clears the
            ' selection, and TypeElement then returns Nothing.
            ComboBox10.SelectedIndex = FinalCircuitTypes.IndexOf(this.TypeElement)
            TextBox2.Text = CStr(this.watt)
            ' For example, a pf of 1.2 shows as 1 and a pf of -0.5 shows as 0.
            NumericUpDown2.Value = CDec(Math.Max(0, Math.Min(1, this.pf)))
            ' A PV string is edited on its own page, with the PV cable sizing checks.
            If this.PVString IsNot Nothing Then
                ' The Contains check stops the page from being added twice when one editor is
                ' loaded for one circuit after another.
                If Not TabControl1.TabPages.Contains(TabPagePV) Then TabControl1.TabPages.Add(TabPagePV)
                PVEditor.Init(Me)
                pvchecks.Init(Me)
            ElseIf TabControl1.TabPages.Contains(TabPagePV) Then
                TabControl1.TabPages.Remove(TabPagePV)
            End If
            ' The motor types offered depend on the phases, as in ValueSelectorForCircuitDetails.
            ComboBoxMotorType.Items.Clear()
            ComboBoxMotorType.Items.AddRange(New Object() {"Direct On Line", "Soft Start"})
            ' Single-phase circuits get two motor types and three-phase circuits get five. A
            ' MotorType not in the list leaves SelectedIndex at -1.
            If Phase = 3 Then ComboBoxMotorType.Items.AddRange(New Object() {"Auto Transformer", "Star Delta", "VSD"})
            ComboBoxMotorType.SelectedIndex = ComboBoxMotorType.Items.IndexOf(this.MotorType)
            SetIndex(ComboBoxMotorUseType, this.MotorUseType)
            SetNumber(NumericUpDown11, this.MotorEfficiency)
            SetNumber(NumericUpDown8, this.MotorStartingCurrentM)
            SetNumber(NumericUpDown19, this.MotorStartingCurentDuration)
            SetNumber(NumericUpDownMotorStartingVoltageDropLimit, this._MotorStartingVoltageDrop)
            CheckBoxMotorContrubution.Checked = this._UseMotorContribution
            CheckBoxMotorStartingVoltage.Checked = this._useMotorStartingVoltageDrop
            DescriptionShowWatts = this.ShowWatts
            DescriptionShowKVA = this.ShowKVA
            DescriptionShowIb = this.ShowIb
            DescriptionShowZs = this.ShowZs
            DescriptionShowZs80 = this.ShowZs80
            DescriptionShowPFC = this.ShowPFC
            DescriptionShowPf = this.ShowPf
            DescriptionShowDutyIb = this.ShowDutyIb
            DescriptionShowLoadEndVolts = this.ShowLoadEndVolts
        Finally
            flag_load = prevLoad
        End Try
    End Sub

    Private Shared Sub SetNumber(n As NumericUpDown, v As Double)
        ' NumericUpDown11 has a Minimum of 0 and a Maximum of 100000, so a v of -3 becomes 0 and a
        ' v of 250000 becomes 100000.
        n.Value = CDec(Math.Max(CDbl(n.Minimum), Math.Min(CDbl(n.Maximum), v)))
    End Sub

    ''' <summary>
    ''' Writes the controls back into the element, the reverse of Dialog1_Load.
    ''' </summary>
    Protected Overrides Sub ApplyOwn()
        Dim w As Double
        ' Load text that does not parse as a number leaves watt unchanged rather than setting it
        ' to 0.
        If Double.TryParse(TextBox2.Text, w) Then this.watt = w
        this.pf = CDbl(NumericUpDown2.Value)
        ' A PV string from the editor is stored only for a circuit that already has one, so
        ' applying never adds a PV string to a plain circuit.
        If this.PVString IsNot Nothing Then this.PVString = PVEditor.getPV()
        ' When no motor type is selected, for example after loading a type not in the list, the
        ' stored MotorType is kept.
        If ComboBoxMotorType.SelectedItem IsNot Nothing Then this.MotorType = CStr(ComboBoxMotorType.SelectedItem)
        If ComboBoxMotorUseType.SelectedIndex >= 0 Then this.MotorUseType = ComboBoxMotorUseType.SelectedIndex
        this.MotorEfficiency = CDbl(NumericUpDown11.Value)
        this.MotorStartingCurrentM = CDbl(NumericUpDown8.Value)
        this.MotorStartingCurentDuration = CDbl(NumericUpDown19.Value)
        this._MotorStartingVoltageDrop = CDbl(NumericUpDownMotorStartingVoltageDropLimit.Value)
        this._UseMotorContribution = CheckBoxMotorContrubution.Checked
        this._useMotorStartingVoltageDrop = CheckBoxMotorStartingVoltage.Checked
    End Sub

    Private Sub PVEditor_OnChange() Handles PVEditor.OnChange
        MarkChanged()
    End Sub

    ''' <summary>
    ''' One handler serves all the editor's own inputs, so each change reaches MarkChanged the same
    ''' way as a PV editor change.
    ''' </summary>
    Private Sub OwnChanged(sender As Object, e As EventArgs) Handles TextBox2.TextChanged, NumericUpDown2.ValueChanged, ComboBox10.SelectedIndexChanged, ComboBoxMotorType.SelectedIndexChanged, ComboBoxMotorUseType.SelectedIndexChanged, NumericUpDown8.ValueChanged, NumericUpDown11.ValueChanged, NumericUpDown19.ValueChanged, NumericUpDownMotorStartingVoltageDropLimit.ValueChanged, CheckBoxMotorContrubution.CheckedChanged, CheckBoxMotorStartingVoltage.CheckedChanged
        MarkChanged()
    End Sub

    ''' <summary>Shows the load-end and cable results of the loaded circuit (the power-factor tab).</summary>
    Public Sub calcs()
        If this Is Nothing Then Exit Sub
        ' Ib, Iz and it are copied from the element into the editor's members before the power
        ' figures are shown.
        Ib = this.Ib
        Iz = this.Iz
        it = this.it
        Dim kw = this.watt / 1000.0
        ' A pf of 0 or less is treated as 1, so the kVA division never divides by zero.
        Dim pf = If(this.pf > 0, this.pf, 1.0)
        ' For example, watt 2000 and pf 0.8 give 2 kW, 2.5 kVA and a kVAr of sqrt(6.25 - 4) = 1.5.
        Dim kva = kw / pf
        TextBox15.Text = CStr(Math.Round(pf, 3))
        TextBox31.Text = CStr(Math.Round(kw, 3))
        TextBox53.Text = CStr(Math.Round(kva, 3))
        ' If the element's pf is above 1, kva is below kw and the difference is negative. Max then
        ' gives 0 kVAr instead of NaN.
        TextBox49.Text = CStr(Math.Round(Math.Sqrt(Math.Max(0, kva * kva - kw * kw)), 3))
    End Sub

    ''' <summary>Refreshes the optimiser state of a PV string before it is edited.</summary>
    Public Sub CheckOpt()
        ' Re-initialises the PV cable checks only when the loaded element has a PV string.
        If this IsNot Nothing AndAlso this.PVString IsNot Nothing Then pvchecks.Init(Me)
    End Sub

    ''' <summary>Shows the circuit's phase and line voltages after a supply or phase change.</summary>
    Public Sub SetVolts()
        If this Is Nothing Then Exit Sub
        ' Only re-runs calcs, which refreshes the current and power figures.
        calcs()
    End Sub

    Public Sub ToolStripButton1_Click(sender As Object, e As EventArgs)
        ' This handler and the menu handler below both just switch to the first tab.
        TabControl1.SelectedTab = TabPage1
    End Sub

    Public Sub LoadEndLocationEquipmentToolStripMenuItem_Click(sender As Object, e As EventArgs)
        TabControl1.SelectedTab = TabPage1
    End Sub

#Region "Import sizing (final circuits)"
    Public Function ImportRingNeeds30A() As Boolean
        Return CheckBox14.Checked
    End Function

    ''' <summary>The volt-drop limit, percent, that the supply's options give this circuit.</summary>
    Public Function ImportVDLimitFromSource() As Double
        If this Is Nothing Then Return 0
        ' A forced limit wins. Otherwise ImportCircuitVDLimit decides, which applies the same
        ' forced-limit test, so both functions return the same value.
        If this.ForceMaxVDLimit Then Return this.ForceMaxVDLimitValue
        Return ImportCircuitVDLimit()
    End Function

    Public Function ImportCircuitVDLimit() As Double
        If this Is Nothing Then Return 0
        If this.ForceMaxVDLimit Then Return this.ForceMaxVDLimitValue
        ' Without a forced limit, the element's report volt-drop maximum is used.
        Return this.getMaxVdForReport()
    End Function

    Public Function ImportCircuitVDPercent() As Double
        If this Is Nothing Then Return 0
        ' VD_TOTAL_Calcs holds the result of the last calculation, which is why
        ' ImportUpsizeForCircuitVD calculates before reading it.
        Return this.VD_TOTAL_Calcs
    End Function

    Public Function ImportUpsizeForCircuitVD() As Boolean
        ' The controls are applied and the circuit is recalculated before the limit is read, so
        ' the comparison uses current data.
        ApplyAndCalc()
        Dim limit = ImportCircuitVDLimit()
        ' The limit is read once, while the lambda rereads the circuit's volt-drop percent each
        ' time it is checked. The condition is true for a drop of 6.2 against a limit of 5, and
        ' false for 4.8.
        Return UpsizeWhile(Function() ImportCircuitVDPercent() > limit)
    End Function
#End Region

End Class
