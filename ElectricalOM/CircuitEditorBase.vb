''' <summary>
''' What the two circuit editors of a project window share (FinalCircuitEditor for final circuits,
''' DBCircuitEditor for boards). The editor is a form without a frame that main docks into its
''' editor panel (TopLevel off); the "ForGrid" copies are never shown and are driven from code:
''' the caller sets this, calls Dialog1_Load, changes controls and applies with Button1_Click.
''' flag_load is 0 while the controls are being filled (and before the first load), so change
''' events do not mark the editor changed; callers that set a control without that save, zero and
''' restore it; isSave is "*" while there are changes not yet applied.
''' </summary>
Public MustInherit Class CircuitEditorBase
    Inherits System.Windows.Forms.Form

    Public new_main As main
    Public flag_load As Integer = 0
    Public isSave As String = ""
    Public FromCableChange As Boolean
    Public FromArcOut As Boolean
    Public FromMinCableSizesUpdate As Boolean
    Public UnderSave As Boolean
    Public UnderCheckSave As Boolean
    Public SkipFilterCables As Boolean
    Public Run70Fix As Boolean
    Public Ib As Double
    Public Inn As Double
    Public Iz As Double
    Public it As Double
    Friend pvchecks As PVCableSizingChecks
    Public GEMCReaderControl As Control
    ''' <summary>The method categories and method codes listed in ComboBoxMethodCategory and ComboBox2.</summary>
    Public Categories As New List(Of Integer)
    Public MethodCodes As New List(Of String)

    ''' <summary>True once the cable row was changed here (by the user or by TestCables);
    ''' only then does Apply write the cable, so a cable outside the listed filter stays.</summary>
    Private cableChanged As Boolean
    Private loadedParallel As Decimal
    ''' <summary>The ambient, Ci, depth and Cc1, soil resistivity and Cc2 chosen since the load.</summary>
    Private ReadOnly chosenFactors As New Dictionary(Of String, Double)

    Private _this As ElectricalOMCommon.element
    Public Property this As ElectricalOMCommon.element
        Get
            Return _this
        End Get
        Set(value As ElectricalOMCommon.element)
            _this = value
        End Set
    End Property

    Public WithEvents TabControl1 As New TabControl With {.Dock = DockStyle.Fill}
    Public TabPage1 As New TabPage("General")
    Public TabPage3 As New TabPage("Cable")
    Public WithEvents Button1 As New Button With {.Text = "Apply", .Dock = DockStyle.Bottom}
    Public WithEvents TextBox1 As New TextBox
    Public WithEvents TextBoxPrefix As New TextBox
    Public WithEvents TextBoxCableID As New TextBox
    Public WithEvents TextBox4 As New TextBox
    Public WithEvents TextBoxCc As New TextBox
    Public WithEvents CheckBoxIsActive As New CheckBox With {.Text = "Active"}
    Public WithEvents CheckBoxIsRun70 As New CheckBox With {.Text = "Run at 70°C"}
    Public WithEvents UseRcdBtn As New CheckBox With {.Text = "RCD"}
    Public WithEvents CheckBox10 As New CheckBox With {.Text = "Temperature factor"}
    Public WithEvents CheckBox12 As New CheckBox With {.Text = "Protective device"}
    Public WithEvents ComboboxCableScheme As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox2 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox6 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox7 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox9 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox12 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox17 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox18 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox19 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBoxCi As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBoxCs As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBoxDepth As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBoxMethodCategory As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents InstallationSettingsCombo As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents NumericUpDown1 As New NumericUpDown With {.Maximum = 100000}
    Public WithEvents NumericUpDown4 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Value = 1}
    Public WithEvents NumericUpDown5 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Value = 1}
    ''' <summary>The line and cpc conductor sizes, mm² (CPCSizes).</summary>
    Public WithEvents ComboBox4 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents ComboBox8 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>The conduit sizes (FinalCircuitEditor.ComboBox16, DBCircuitEditor.ComboBox11).</summary>
    Protected WithEvents ConduitSizes As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public GroupBoxEAC As New GroupBox With {.Text = "EAC", .Visible = False}
    Public GroupBoxMobileEOM As New GroupBox With {.Text = "Test results", .Height = 40}
    ''' <summary>The cable list and its filters (standard, material, insulation, armour) are the
    ''' program's own cable selection control.</summary>
    Public WithEvents CableDetailsSelectionControl1 As New CableDetailsSelectionControl

    Public ReadOnly Property ComboBox3 As ComboBox
        Get
            Return CableDetailsSelectionControl1.ComboBox3
        End Get
    End Property
    Public ReadOnly Property cableIndexes As ArrayList
        Get
            Return CableDetailsSelectionControl1.cableIndexes
        End Get
    End Property
    Public ReadOnly Property ComboBoxStandard As ComboBox
        Get
            Return CableDetailsSelectionControl1.ComboBoxStandard
        End Get
    End Property
    Public ReadOnly Property ComboBoxInsulation As ComboBox
        Get
            Return CableDetailsSelectionControl1.ComboBoxInsulation
        End Get
    End Property
    Public ReadOnly Property ComboBoxArmourKind As ComboBox
        Get
            Return CableDetailsSelectionControl1.ComboBoxArmourKind
        End Get
    End Property
    Public ReadOnly Property RadioButtonCu As RadioButton
        Get
            Return CableDetailsSelectionControl1.RadioButtonCu
        End Get
    End Property
    Public ReadOnly Property RadioButtonAl As RadioButton
        Get
            Return CableDetailsSelectionControl1.RadioButtonAl
        End Get
    End Property

    Protected Sub New(main As main)
        new_main = main
        TopLevel = False
        FormBorderStyle = FormBorderStyle.None
        TabControl1.TabPages.Add(TabPage1)
        TabControl1.TabPages.Add(TabPage3)
        AddRow(TabPage1, "Description", TextBox1)
        AddRow(TabPage1, "Prefix", TextBoxPrefix)
        AddRow(TabPage1, "Cable ID", TextBoxCableID)
        AddRow(TabPage1, "Length (m)", TextBox4)
        AddRow(TabPage1, "", CheckBoxIsActive)
        AddRow(TabPage1, "", UseRcdBtn)
        AddRow(TabPage1, "", CheckBox12)
        AddRow(TabPage1, "Cable label", ComboboxCableScheme)
        AddRow(TabPage1, "", GroupBoxEAC)
        AddRow(TabPage1, "", GroupBoxMobileEOM)
        AddRow(TabPage3, "", CableDetailsSelectionControl1)
        AddRow(TabPage3, "Line conductor (mm²)", ComboBox4)
        AddRow(TabPage3, "CPC (mm²)", ComboBox8)
        AddRow(TabPage3, "Method category", ComboBoxMethodCategory)
        AddRow(TabPage3, "Method", ComboBox2)
        AddRow(TabPage3, "Installation", InstallationSettingsCombo)
        AddRow(TabPage3, "Conduit size (mm)", ConduitSizes)
        AddRow(TabPage3, "Trunking size", ComboBox18)
        AddRow(TabPage3, "Bends", ComboBox17)
        AddRow(TabPage3, "Conduit type", ComboBox19)
        AddRow(TabPage3, "Parallel cables", NumericUpDown1)
        AddRow(TabPage3, "Cc", TextBoxCc)
        AddRow(TabPage3, "Ci", ComboBoxCi)
        AddRow(TabPage3, "Cs", ComboBoxCs)
        AddRow(TabPage3, "Depth", ComboBoxDepth)
        AddRow(TabPage3, "", CheckBoxIsRun70)
        AddRow(TabPage3, "Ambient temperature (°C)", ComboBox7)
        AddRow(TabPage3, "Ca", NumericUpDown4)
        AddRow(TabPage3, "Grouped circuits", ComboBox6)
        AddRow(TabPage3, "Cg", NumericUpDown5)
        For i As Integer = 0 To 2
            ComboboxCableScheme.Items.Add(CStr(i))
        Next
        For Each csa As Double In CPCSizes
            ComboBox4.Items.Add(csa)
            ComboBox8.Items.Add(csa)
        Next
        ' The conduit/trunking lists are the method selector's own (InstallationMethodSelector).
        Using sel As New InstallationMethodSelector
            For Each pair In {New ComboBox() {InstallationSettingsCombo, sel.InstallationSettingsCombo}, New ComboBox() {ComboBox17, sel.ComboboxBends}, New ComboBox() {ComboBox19, sel.ComboboxLightHeavy}, New ComboBox() {ComboBox18, sel.ComboBox18}, New ComboBox() {ConduitSizes, sel.ComboBox16}}
                For Each it As Object In pair(1).Items
                    pair(0).Items.Add(it)
                Next
            Next
        End Using
        ' The lists hold the same entries, in the same order, as ValueSelectorForCircuitDetails
        ' offers for them, since the circuit grids copy the selected index across.
        For t As Integer = 10 To 185 Step 5
            ComboBox7.Items.Add(t)
        Next
        ComboBoxCi.Items.AddRange(New Object() {0, 50, 100, 200, 400, "≥500"})
        ComboBox6.Items.AddRange(New Object() {2, 3, 4, 5, 6, 7, 8, 9, 10, 12, 14, 16, 18, 20, "No grouping"})
        For d As Double = 0.5 To 3.1 Step 0.1
            ComboBoxDepth.Items.Add(Math.Round(d, 1))
            ComboBoxCs.Items.Add(Math.Round(d, 1))
        Next
        Controls.Add(TabControl1)
        Controls.Add(Button1)
        Button1.Enabled = False
    End Sub

    ''' <summary>
    ''' The size lists for the regulation: under NEC the AWG/kcmil sizes in mm² (those the circuit
    ''' grids' CSA selector lists, which the NEC cable tables hold), else the metric sizes.
    ''' </summary>
    Private Sub FillSizes()
        Dim sizes As IEnumerable(Of Double) = CPCSizes
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.NEC_USA Then sizes = Functions.getCPCSeparateRX2(True).Item("PVC").Keys
        If ComboBox4.Items.Cast(Of Double)().SequenceEqual(sizes) Then Exit Sub
        ComboBox4.Items.Clear()
        ComboBox8.Items.Clear()
        For Each csa As Double In sizes
            ComboBox4.Items.Add(csa)
            ComboBox8.Items.Add(csa)
        Next
    End Sub

    ''' <summary>A frameless form is hidden until shown; once main docks it in a panel it shows
    ''' with that panel.</summary>
    Private Sub CircuitEditorBase_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If Parent IsNot Nothing Then Visible = True
    End Sub

    ''' <summary>Adds a labelled control to a page; each page lays out its rows top to bottom.</summary>
    Protected Sub AddRow(page As Control, caption As String, c As Control)
        Dim flow As FlowLayoutPanel
        If page.Controls.Count > 0 AndAlso TypeOf page.Controls(0) Is FlowLayoutPanel Then
            flow = page.Controls(0)
        Else
            flow = New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .AutoScroll = True, .WrapContents = False}
            page.Controls.Add(flow)
        End If
        If caption.Length > 0 Then flow.Controls.Add(New Label With {.Text = caption, .AutoSize = True})
        If c.Width < 200 AndAlso Not TypeOf c Is CheckBox Then c.Width = 200
        flow.Controls.Add(c)
    End Sub

    Public Overridable Sub setLang()
        ' The captions are English; no other language table stands in the program for this editor.
    End Sub

    Protected ReadOnly Property Phase As Integer
        Get
            If this Is Nothing Then Return 1
            Return If(this.type = 3, 3, 1)
        End Get
    End Property

    ''' <summary>Fills the controls from this.</summary>
    Public Overridable Sub Dialog1_Load()
        If this Is Nothing Then Exit Sub
        flag_load = 0
        Try
            TextBox1.Text = this._Description
            TextBoxPrefix.Text = this._PlanPrefix
            TextBoxCableID.Text = this._CableID
            TextBox4.Text = CStr(this.length)
            CheckBoxIsActive.Checked = this.IsActiveSaved
            CheckBoxIsRun70.Checked = this.IsRunTo70
            UseRcdBtn.Checked = this.use_rcd
            CheckBox12.Checked = this.useCPD
            loadedParallel = Math.Max(NumericUpDown1.Minimum, Math.Min(NumericUpDown1.Maximum, CDec(Math.Max(1, this.ParallelCables))))
            NumericUpDown1.Value = loadedParallel
            If this.CableDisplayShceme >= 0 AndAlso this.CableDisplayShceme < ComboboxCableScheme.Items.Count Then ComboboxCableScheme.SelectedIndex = this.CableDisplayShceme
            FillMethods(0)
            ComboBox2.SelectedIndex = MethodCodes.IndexOf(this.MethodCode)
            InstallationSettingsCombo.SelectedIndex = InstallationSettingsCombo.Items.IndexOf(this.InstallationSetting)
            ComboBox17.SelectedIndex = ComboBox17.Items.IndexOf(CStr(this.ConduitBends))
            ComboBox19.SelectedIndex = ComboBox19.Items.IndexOf(this.ConduitType)
            ConduitSizes.SelectedIndex = ConduitSizes.Items.IndexOf(CStr(this.ConduitDiameter))
            SetIndex(ComboBox7, this.Ca_index)
            SetIndex(ComboBoxCi, this.Ci_index)
            SetIndex(ComboBox6, this.Cg_index)
            ' The depth and the soil's resistivity are listed by value (Cc1Value, Cc2Value, else the
            ' standard's table entry at Cc1_index, Cc2_index).
            Dim m As Integer = If(ChosenMethod() Is Nothing, this.InstallMethodNum, CInt(ChosenMethod()("method")))
            ComboBoxDepth.SelectedIndex = ComboBoxDepth.Items.IndexOf(getDepthFromCc1_index(this, CInt(this.Cc1_index), m))
            ComboBoxCs.SelectedIndex = ComboBoxCs.Items.IndexOf(getSoilResistivityFromCc2_index(this, CInt(this.Cc2_index), m))
            NumericUpDown4.Value = CDec(Math.Max(0, Math.Min(10, this.Ca)))
            NumericUpDown5.Value = CDec(Math.Max(0, Math.Min(10, this.Cg)))
            chosenFactors.Clear()
            ' The line and cpc conductor sizes, as the minimum sizes update (MinCableSizes) sets them.
            FillSizes()
            ComboBox4.SelectedIndex = ComboBox4.Items.IndexOf(this.s1)
            ComboBox8.SelectedIndex = ComboBox8.Items.IndexOf(this.s2)
            Ib = this.Ib
            Iz = this.Iz
            it = this.it
            Inn = this._Inn
            CableDetailsSelectionControl1.init(Phase, this.DC)
            cableChanged = False
            SelectCable(this.cable_code)
            isSave = ""
            Button1.Enabled = False
        Finally
            flag_load = 1
        End Try
    End Sub

    ''' <summary>Lists the categories and the installation methods of the element's cable for its
    ''' phases, as InstallationMethodSelector does: ComboBoxMethodCategory is "All methods" and
    ''' then Categories; ComboBox2 has one row per key in MethodCodes (keys of methods), in the
    ''' category chosen (0: all).</summary>
    Private Sub FillMethods(category As Integer)
        Dim table As Hashtable = Nothing
        Dim code As String = ChosenCableCode()
        For Each key As Object In cables.Keys
            If CStr(cables(key)("code")) = code Then table = cables(key) : Exit For
        Next
        If category = 0 Then
            Categories.Clear()
            ComboBoxMethodCategory.Items.Clear()
            ComboBoxMethodCategory.Items.Add("All methods")
            If table IsNot Nothing AndAlso table("categories") IsNot Nothing Then
                For Each item In CType(table("categories"), IEnumerable)
                    Dim categoryNo As Integer = item
                    ' Category 8 is not offered under the IEC family and under NEC.
                    If categoryNo = 8 AndAlso (ElectricalOMCommon.GlobalData.IsIECFamily() OrElse ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.NEC) Then Continue For
                    Categories.Add(categoryNo)
                    ComboBoxMethodCategory.Items.Add(load_data.Method_Catgories_En(categoryNo - 1))
                Next
            End If
            Dim prevLoad As Integer = flag_load
            flag_load = 0
            ComboBoxMethodCategory.SelectedIndex = 0
            flag_load = prevLoad
        End If
        MethodCodes.Clear()
        ComboBox2.Items.Clear()
        If table Is Nothing OrElse table("methods") Is Nothing Then Exit Sub
        For Each key As String In table("methods")
            If methods(key)("phase") <> Phase Then Continue For
            If category > 0 AndAlso methods(key)("category") <> Categories(category - 1) Then Continue For
            Dim info As String = methods(key)("info_code")
            Dim d As Hashtable = methods_descriptions(info)
            MethodCodes.Add(key)
            ComboBox2.Items.Add(If(CStr(table("core")) = "M", d("m_short_description" & lang), d("short_description" & lang)))
        Next
    End Sub

    Private Sub ComboBoxMethodCategory_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxMethodCategory.SelectedIndexChanged
        If flag_load = 0 OrElse this Is Nothing Then Exit Sub
        FillMethods(ComboBoxMethodCategory.SelectedIndex)
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
        MarkChanged()
    End Sub

    Protected Shared Sub SetIndex(c As ComboBox, index As Integer)
        c.SelectedIndex = If(index >= 0 AndAlso index < c.Items.Count, index, -1)
    End Sub

    ''' <summary>Selects the row of ComboBox3 whose catalogue cable has the given code.</summary>
    Protected Function SelectCable(code As String) As Boolean
        If String.IsNullOrEmpty(code) Then Return False
        For row As Integer = 0 To cableIndexes.Count - 1
            If CStr(cables(cableIndexes(row)).Item("code")) = code Then
                ComboBox3.SelectedIndex = row
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        _Button1_Click(sender, e)
    End Sub

    ''' <summary>Writes the controls back to this and recalculates the project when asked.</summary>
    Public Overridable Sub _Button1_Click(sender As Object, e As EventArgs, Optional recalc As Boolean = True, Optional fromImport As Boolean = False)
        If this Is Nothing Then Exit Sub
        UnderSave = True
        Try
            this._Description = TextBox1.Text
            this._PlanPrefix = TextBoxPrefix.Text
            this._CableID = TextBoxCableID.Text
            Dim len As Double
            If Double.TryParse(TextBox4.Text, len) AndAlso len >= 0 Then this.length = len
            this.IsActiveSaved = CheckBoxIsActive.Checked
            this.IsRunTo70 = CheckBoxIsRun70.Checked
            this.use_rcd = UseRcdBtn.Checked
            this.useCPD = CheckBox12.Checked
            If NumericUpDown1.Value <> loadedParallel Then this.ParallelCables = CInt(NumericUpDown1.Value)
            If ComboboxCableScheme.SelectedIndex >= 0 Then this.CableDisplayShceme = ComboboxCableScheme.SelectedIndex
            If cableChanged AndAlso ComboBox3.SelectedIndex >= 0 AndAlso ComboBox3.SelectedIndex < cableIndexes.Count Then
                ' The cable as the imports set it: its code, the actual code and index the grids and
                ' the method selector read, its short description and its cores.
                this.cable = CInt(cableIndexes(ComboBox3.SelectedIndex))
                this.cable_code = CStr(cables(this.cable).Item("code"))
                this.CableActualCode = this.cable_code
                this._CableShortDiscription = getCableShortDescription(this.cable)
                this.cable_core = If(CStr(cables(this.cable)("core")) = "S", 0, 1)
            End If
            If ComboBox2.SelectedIndex >= 0 AndAlso ComboBox2.SelectedIndex < MethodCodes.Count Then
                ' The method's key, and its table code as the cable selection and the PD import set it: the
                ' cable's methods_table entry, else the column the method's table_values_codes names for the
                ' table code the catalogue gives the cable, else the method's method/submethod/phase.
                this.MethodCode = MethodCodes(ComboBox2.SelectedIndex)
                Dim m As Hashtable = methods(this.MethodCode)
                Dim cable As Hashtable = If(getCable(this.cable_code), New Hashtable)
                Dim keys As String() = TryCast(cable("methods_table"), String())
                Dim index As Integer = If(keys Is Nothing, -1, Array.IndexOf(CType(cable("methods"), Array), this.MethodCode))
                Dim tableCode As Object = If(cable("table_value_cable_code"), If(cable("code_tables"), this.cable_code))
                Dim codes As Hashtable = TryCast(m("table_values_codes"), Hashtable)
                this.install_method_code = If(index >= 0 AndAlso index < keys.Length, keys(index), If(codes IsNot Nothing AndAlso codes.ContainsKey(tableCode), CStr(codes(tableCode)), m("method") & "/" & m("submethod") & "/" & m("phase")))
            End If
            If InstallationSettingsCombo.SelectedItem IsNot Nothing Then this.InstallationSetting = CStr(InstallationSettingsCombo.SelectedItem)
            If ComboBox17.SelectedItem IsNot Nothing AndAlso IsNumeric(ComboBox17.SelectedItem) Then this.ConduitBends = CInt(ComboBox17.SelectedItem)
            If ComboBox19.SelectedItem IsNot Nothing Then this.ConduitType = CStr(ComboBox19.SelectedItem)
            If ConduitSizes.SelectedItem IsNot Nothing AndAlso IsNumeric(ConduitSizes.SelectedItem) Then this.ConduitDiameter = CInt(ConduitSizes.SelectedItem)
            If ComboBox7.SelectedIndex >= 0 Then this.Ca_index = ComboBox7.SelectedIndex
            If ComboBoxCi.SelectedIndex >= 0 Then this.Ci_index = ComboBoxCi.SelectedIndex
            If ComboBox6.SelectedIndex >= 0 Then this.Cg_index = ComboBox6.SelectedIndex
            this.Ca = NumericUpDown4.Value
            this.Cg = NumericUpDown5.Value
            If chosenFactors.ContainsKey("ambient") Then this.AmpientTemp = CInt(chosenFactors("ambient"))
            If chosenFactors.ContainsKey("Ci") Then this.Ci = chosenFactors("Ci")
            If chosenFactors.ContainsKey("Cc1") Then this.Cc1Value = chosenFactors("depth") : this.Cc1 = chosenFactors("Cc1")
            If chosenFactors.ContainsKey("Cc2") Then this.Cc2Value = chosenFactors("soil") : this.Cc2 = chosenFactors("Cc2")
            chosenFactors.Clear()
            If ComboBox4.SelectedItem IsNot Nothing Then this.s1 = CDbl(ComboBox4.SelectedItem)
            If ComboBox8.SelectedItem IsNot Nothing Then this.s2 = CDbl(ComboBox8.SelectedItem)
            ApplyOwn()
            isSave = ""
            Button1.Enabled = False
            If recalc AndAlso new_main IsNot Nothing AndAlso Not FromCableChange Then
                new_main.isSave = "*"
                new_main.updatecalcs(False)
            End If
            Ib = this.Ib
            Iz = this.Iz
            it = this.it
        Finally
            UnderSave = False
        End Try
    End Sub

    ''' <summary>Writes the controls that only the final-circuit or the board editor has.</summary>
    Protected Overridable Sub ApplyOwn()
    End Sub

    ''' <summary>Asked when the selection leaves the editor: Yes applies the changes, No drops them,
    ''' Cancel stays. None when there is nothing to apply.</summary>
    Public Function Dialog1_FormClosing() As DialogResult
        If isSave <> "*" OrElse this Is Nothing Then Return DialogResult.None
        UnderCheckSave = True
        Try
            Dim dr = MessageBox.Show("Apply the changes to " & this._Description & "?", "Circuit editor", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If dr = DialogResult.Yes Then _Button1_Click(Nothing, Nothing)
            If dr = DialogResult.No Then isSave = ""
            Return dr
        Finally
            UnderCheckSave = False
        End Try
    End Function

    Private Sub AnyChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged, TextBoxPrefix.TextChanged, TextBoxCableID.TextChanged, TextBox4.TextChanged, TextBoxCc.TextChanged, CheckBoxIsActive.CheckedChanged, CheckBoxIsRun70.CheckedChanged, UseRcdBtn.CheckedChanged, CheckBox12.CheckedChanged, ComboboxCableScheme.SelectedIndexChanged, NumericUpDown1.ValueChanged, ComboBox7.SelectedIndexChanged, ComboBoxCi.SelectedIndexChanged, ComboBox6.SelectedIndexChanged, ComboBoxDepth.SelectedIndexChanged, ComboBoxCs.SelectedIndexChanged, ComboBox4.SelectedIndexChanged, ComboBox8.SelectedIndexChanged, ComboBox2.SelectedIndexChanged, InstallationSettingsCombo.SelectedIndexChanged, ComboBox17.SelectedIndexChanged, ComboBox18.SelectedIndexChanged, ComboBox19.SelectedIndexChanged, ConduitSizes.SelectedIndexChanged, NumericUpDown4.ValueChanged, NumericUpDown5.ValueChanged
        MarkChanged()
    End Sub

    Private Sub CableSelectionChanged() Handles CableDetailsSelectionControl1.SelectionChange
        If flag_load = 0 OrElse this Is Nothing Then Exit Sub
        cableChanged = True
        ' The methods offered are those of the cable now chosen; the method stays when it has one.
        Dim method As String = If(ComboBox2.SelectedIndex >= 0 AndAlso ComboBox2.SelectedIndex < MethodCodes.Count, MethodCodes(ComboBox2.SelectedIndex), this.MethodCode)
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        FillMethods(0)
        ' Methods are matched by info_code, since each cable lists them under its own keys.
        Dim info As Object = If(method IsNot Nothing AndAlso methods.ContainsKey(method), methods(method)("info_code"), Nothing)
        ComboBox2.SelectedIndex = MethodCodes.FindIndex(Function(k) Object.Equals(methods(k)("info_code"), info))
        flag_load = prevLoad
        MarkChanged()
    End Sub

    ''' <summary>The code of the cable chosen here (the element's own until the cable row is changed).</summary>
    Private Function ChosenCableCode() As String
        If cableChanged AndAlso ComboBox3.SelectedIndex >= 0 AndAlso ComboBox3.SelectedIndex < cableIndexes.Count Then Return CStr(cables(cableIndexes(ComboBox3.SelectedIndex)).Item("code"))
        Return this.cable_code
    End Function

    ''' <summary>The entry in methods of the method chosen here, else of the element's (Nothing when none).</summary>
    Private Function ChosenMethod() As Hashtable
        Dim key As String = If(ComboBox2.SelectedIndex >= 0 AndAlso ComboBox2.SelectedIndex < MethodCodes.Count, MethodCodes(ComboBox2.SelectedIndex), this.MethodCode)
        Return If(key IsNot Nothing AndAlso methods.ContainsKey(key), CType(methods(key), Hashtable), Nothing)
    End Function

    ''' <summary>
    ''' A correction-factor choice turned into the factor the calculation multiplies, for the
    ''' cable and the method chosen: Ca and Cg go to their boxes, the others wait in chosenFactors;
    ''' Apply writes them. The ambient factor is the cable standard's own, from the cable's
    ''' normal temperature; Cg is getCg's (getCg118119120's for methods 118 to 120).
    ''' </summary>
    Private Sub FactorChoiceChanged(sender As Object, e As EventArgs) Handles ComboBox7.SelectedIndexChanged, ComboBoxCi.SelectedIndexChanged, ComboBox6.SelectedIndexChanged, ComboBoxDepth.SelectedIndexChanged, ComboBoxCs.SelectedIndexChanged
        If flag_load = 0 OrElse this Is Nothing OrElse CType(sender, ComboBox).SelectedIndex < 0 Then Exit Sub
        Dim code As String = ChosenCableCode()
        Dim cable As Hashtable = getCable(code)
        Dim std As String = If(cable IsNot Nothing AndAlso cable.ContainsKey("Standard"), CStr(cable("Standard")), this._StandardForCable)
        Dim core As Integer = If(cable Is Nothing, this.cable_core, If(CStr(cable("core")) = "S", 0, 1))
        Dim size As Double = If(ComboBox4.SelectedItem IsNot Nothing, CDbl(ComboBox4.SelectedItem), this.s1)
        Dim method As Hashtable = ChosenMethod()
        Dim m As Integer = If(method Is Nothing, this.InstallMethodNum, CInt(method("method")))
        Dim ground As Boolean = (m >= 21 AndAlso m <= 24) OrElse ASNZS_Functions.IsASNZSGroundMethod(m)
        If sender Is ComboBox7 Then
            Dim t As Double = CDbl(ComboBox7.SelectedItem)
            Dim normal As Double = If(cable IsNot Nothing AndAlso cable.ContainsKey("normal_temperature"), CDbl(cable("normal_temperature")), this.NORMAL_TEMP_S1)
            Dim ca As Double
            If ASNZS_Functions.IsASNZSStandard(std) Then
                ca = ASNZS_Functions.getCaForASNZS(t, normal, ground, std)
            ElseIf std = "NEC US" Then
                ca = getCaForNEC(t, normal, method IsNot Nothing AndAlso method.ContainsKey("40deg"), "")
            ElseIf std = "KSA" Then
                ca = getCaKSA(t, normal, ground)
            ElseIf std = "IS" Then
                ca = getCaForIS(t, CStr(cable("insulation")), ground)
            ElseIf std = load_data_oblatra.OblatraStandard Then
                ca = getCaForOblatra(t, normal, ground)
            ElseIf std = "SANS" AndAlso ground Then
                ca = getCaGroundForSANS(t)
            Else
                ca = getCaForBS(t, normal, ground)
            End If
            ' Past the cable's table (hotter than it may run) no factor is set.
            If ca > 0 Then
                NumericUpDown4.Value = CDec(ca)
                chosenFactors("ambient") = t
            End If
        ElseIf sender Is ComboBox6 Then
            Dim n As Integer = CInt(getNumberOfCircuitsFromCg_index(ComboBox6.SelectedIndex))
            Dim cg As Double = 1
            If n > 1 AndAlso m >= 118 AndAlso m <= 120 Then
                cg = getCg118119120(size, m, Phase, core, n, this.DC)
            ElseIf n > 1 Then
                cg = getCg(m, this.getReferenceMethod(False), n, core, 0, False, False, std, 0, False, this.getIsMethodEmbedded(), code)
            End If
            NumericUpDown5.Value = CDec(cg)
        ElseIf sender Is ComboBoxCi Then
            chosenFactors("Ci") = getCiFromCi_index(ComboBoxCi.SelectedIndex)
        ElseIf sender Is ComboBoxDepth Then
            chosenFactors("depth") = CDbl(ComboBoxDepth.SelectedItem)
            chosenFactors("Cc1") = getCc1(m, chosenFactors("depth"), core, size, std)
        Else
            Dim r As Double = CDbl(ComboBoxCs.SelectedItem)
            chosenFactors("soil") = r
            If std = "SANS" Then
                chosenFactors("Cc2") = getCc2ForSANS(m, r, core)
            ElseIf std = "KSA" Then
                chosenFactors("Cc2") = getCc2ForKSA(m, r, core)
            ElseIf load_data_oblatra.IsIndianStandard(std) Then
                chosenFactors("Cc2") = getCc2ForIS(m, r, core)
            ElseIf std = FleXbusStandard Then
                chosenFactors("Cc2") = getCc2ForFleXbus(m, r)
            Else
                chosenFactors("Cc2") = getCc2ForBS(m, r)
            End If
        End If
    End Sub

    Protected Sub MarkChanged()
        If flag_load = 0 Then Exit Sub
        isSave = "*"
        Button1.Enabled = True
    End Sub

    ''' <summary>Re-reads the active state after element statuses changed (Nothing: the status
    ''' definitions changed).</summary>
    Public Sub RefreshStatusControls(changed As IEnumerable(Of ElectricalOMCommon.Tree.TreeNode))
        If this Is Nothing Then Exit Sub
        If changed IsNot Nothing AndAlso Not changed.Contains(this) Then Exit Sub
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        CheckBoxIsActive.Checked = this.IsActiveSaved
        flag_load = prevLoad
    End Sub

    ''' <summary>The cable list is filtered by the selection control itself as each filter
    ''' changes; this keeps a row selected afterwards.</summary>
    Public Sub FilterCables2(sender As Object, e As EventArgs)
        If ComboBox3.Items.Count > 0 AndAlso ComboBox3.SelectedIndex < 0 Then ComboBox3.SelectedIndex = 0
    End Sub

    ''' <summary>Sets the length so the cable's R1+R2 at 20°C matches a measured R1+R2 (ohm).
    ''' R_ff is the ohm per metre of line plus cpc.</summary>
    Public Sub EstimateLengthFromTestR1R2(r1r2 As Double, R_ff As Double, apply As Boolean)
        If R_ff <= 0 OrElse r1r2 <= 0 Then Exit Sub
        Dim n As Integer = Math.Max(1, CInt(NumericUpDown1.Value))
        TextBox4.Text = CStr(Math.Round(r1r2 * n / R_ff, 2))
        If apply Then _Button1_Click(Nothing, Nothing)
    End Sub

    ''' <summary>Writes the controls to the element and recalculates the project, so this.Iz,
    ''' this.Ib and the volt drops are those of the cable now selected.</summary>
    Protected Sub ApplyAndCalc()
        If this Is Nothing Then Exit Sub
        Dim old = FromCableChange
        FromCableChange = True
        _Button1_Click(Nothing, Nothing, False)
        FromCableChange = old
        If new_main IsNot Nothing Then new_main.updatecalcs(False)
        Ib = this.Ib
        Iz = this.Iz
        it = this.it
    End Sub

    ''' <summary>True when the cable carries less than the calculation requires of it: its
    ''' tabulated it (the allowable it_allowable under NEC) below the required Iz.</summary>
    Protected Function CapacityFails() As Boolean
        Return this.Iz > If(ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.NEC_USA, this.it_allowable, this.it)
    End Function

    ''' <summary>Runs the calculation of the loaded element with every cable in the list, then
    ''' puts the cable it had back. Cables whose calculation fails are listed; with showWarnings
    ''' also those that carry less than the required Iz.</summary>
    Public Sub TestCables(showWarnings As Boolean)
        If this Is Nothing OrElse ComboBox3.Items.Count = 0 Then Exit Sub
        Dim start = ComboBox3.SelectedIndex
        Dim startCode = this.cable_code
        Dim report As New System.Text.StringBuilder
        For row As Integer = 0 To ComboBox3.Items.Count - 1
            ComboBox3.SelectedIndex = row
            cableChanged = True
            Try
                ApplyAndCalc()
                If showWarnings AndAlso CapacityFails() Then report.AppendLine(ComboBox3.Items(row).ToString() & ": it " & this.it & " A < Iz " & Math.Round(this.Iz, 2) & " A")
            Catch ex As Exception
                report.AppendLine(ComboBox3.Items(row).ToString() & ": " & ex.Message)
            End Try
        Next
        ComboBox3.SelectedIndex = start
        this.cable_code = startCode
        cableChanged = False
        ApplyAndCalc()
        If report.Length > 0 Then MessageBox.Show(report.ToString(), "Test cables", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Chooses the circuit's RCD in the device selector (as the circuit grid does);
    ''' the choice is written to the element and the editor is marked changed.</summary>
    Public Sub RcdBtnChange_Click(sender As Object, e As EventArgs)
        If this Is Nothing Then Exit Sub
        Using f As New CircuitDetailsPDSelection
            f.ProtectiveDeviceSelectorControl1.Init(new_main, Phase, this.DC, this.getVoltsForPDSelection(), this.rcd_classification_type, this.DeviceInRCD, Nothing, ElectricalOMCommon.pdselector2.EnumSelectionType.RCD, 1, 1, 1, Nothing, this._Inn_RCD, this._IDn_RCD, this.RCDAdjustableSec, False, False)
            f.CheckBoxUse.Checked = this.use_rcd
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim sel = f.ProtectiveDeviceSelectorControl1
            this.use_rcd = f.CheckBoxUse.Checked
            If this.use_rcd Then
                this.RCDId = sel._DeviceIn.Key
                If sel._DeviceIn.RCD_Adjustable Then
                    this.RCDAdjustableSec = Convert.ToDouble(sel.NumericUpDownRCDAdj_Sec.Value)
                    this.Inn_RCD = Convert.ToDouble(sel.NumericUpDownRCDAdjIn.Value)
                    this.IDn_RCD = Convert.ToDouble(sel.NumericUpDownRCDAdjIDn.Value)
                Else
                    this.Inn_RCD = sel._DeviceIn.Rating
                End If
                this.rcd_classification_type = sel.ComboBoxRCD_TYPE.SelectedItem.ToString
                this.ResetTimeAmperesCurveEarthFaultForUndoRedo = True
            End If
        End Using
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        UseRcdBtn.Checked = this.use_rcd
        flag_load = prevLoad
        isSave = "*"
        Button1.Enabled = True
    End Sub

    ''' <summary>Chooses the circuit's protective device in the device selector (as the circuit
    ''' grid does); the choice is written to the element and the editor is marked changed.</summary>
    Public Sub pdBtnChange_Click(sender As Object, e As EventArgs)
        If this Is Nothing Then Exit Sub
        Using f As New CircuitDetailsPDSelection
            f.ProtectiveDeviceSelectorControl1.Init(new_main, Phase, this.DC, this.getVoltsForPDSelection(), this._CPDPoles, this.DeviceInSC, this.DeviceSettings, ElectricalOMCommon.pdselector2.EnumSelectionType.PD, this.DC_Ikm, this.ParallelProtection, this.ParallelProtectionDerating, this._rcbo_type, 1, 1, 1, False, False)
            f.CheckBoxUse.Checked = this.useCPD
            If f.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim sel = f.ProtectiveDeviceSelectorControl1
            this.useCPD = f.CheckBoxUse.Checked
            If Not this.useCPD Then
                this._DeviceSettings = New List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer)
            Else
                this.PDSCID = sel._DeviceIn.Key
                this.DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(this.DeviceInSC, sel._DeviceSettings, True)
                ' The rating the calculation reads: the setting of an adjustable device, else its rating.
                this.Inn = If(this.DeviceSettings IsNot Nothing AndAlso this.DeviceSettings.Count > 0, this.DeviceInSC.getIr(this.DeviceSettings, False, False), this.DeviceInSC.Rating)
                Inn = this.Inn
                this.CPDPoles = If(this.IsPhPh, 2, sel.ComboBoxPoles.SelectedItem)
                this.UseLimited = sel.CheckBoxCurrentLimiting.Checked
                this.rcbo_type = sel.Comboboxrcbotype.SelectedItem
                If this.DC Then this.DC_Ikm = sel._DC_IKm_selected
                this.ResetTimeAmperesCurveForUndoRedo = True
            End If
            this.RaiseCPD()
        End Using
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        CheckBox12.Checked = this.useCPD
        flag_load = prevLoad
        isSave = "*"
        Button1.Enabled = True
    End Sub

    Public Sub SetDeviceIDs()
        If this Is Nothing Then Exit Sub
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        TextBoxCableID.Text = this._CableID
        flag_load = prevLoad
    End Sub

#Region "Import sizing (PDImportAutoSize)"
    ''' <summary>The line conductor's size, its row in ComboBox4 (compared before and after a sizing pass), -1 when none.</summary>
    Public ReadOnly Property ImportCableIndex As Integer
        Get
            Return ComboBox4.SelectedIndex
        End Get
    End Property

    ''' <summary>The cpc size in hundredths of mm² (compared before and after a sizing pass).</summary>
    Public ReadOnly Property ImportCPCIndex As Integer
        Get
            If this Is Nothing Then Return -1
            Return CInt(Math.Round(this.cpc * 100))
        End Get
    End Property

    Public Function ImportRequiredDeviceCurrent() As Double
        If this Is Nothing Then Return 0
        Return Math.Abs(this.Ib)
    End Function

    Public Function ImportRDF() As Double
        If this Is Nothing Then Return 1
        Return this.RDF
    End Function

    ''' <summary>The volt drop of this cable alone, percent (highest phase).</summary>
    Public Function ImportOwnVDPercent() As Double
        If this Is Nothing Then Return 0
        Return Math.Max(this.VD_L1, Math.Max(this.VD_L2, this.VD_L3))
    End Function

    ''' <summary>Steps the line conductor of the element's own cable up one size at a time while
    ''' test fails; the element is recalculated with each size. False when the sizes end first.</summary>
    Protected Function UpsizeWhile(test As Func(Of Boolean)) As Boolean
        If this Is Nothing Then Return False
        While test()
            If ComboBox4.SelectedIndex < 0 OrElse ComboBox4.SelectedIndex + 1 >= ComboBox4.Items.Count Then Return False
            ComboBox4.SelectedIndex += 1
            ApplyAndCalc()
        End While
        Return True
    End Function

    Public Function ImportSizeCableForCurrent() As Boolean
        ApplyAndCalc()
        Return UpsizeWhile(AddressOf CapacityFails)
    End Function

    Public Function ImportUpsizeForOwnVD(limit As Double) As Boolean
        ApplyAndCalc()
        Return UpsizeWhile(Function() ImportOwnVDPercent() > limit)
    End Function

    ''' <summary>Single-core cables carry no cpc of their own, so theirs is sized separately.</summary>
    Public Function ImportHasSeparateCPC() As Boolean
        If this Is Nothing Then Return False
        For Each key As Object In cables.Keys
            If CStr(cables(key)("code")) = this.cable_code Then Return CStr(cables(key)("core")) <> "M"
        Next
        Return False
    End Function

    Public Function ImportEarthFaultDisconnectionFails() As Boolean
        If this Is Nothing Then Return False
        Return this.MaxEarthFaultZs > 0 AndAlso this.CalcedZsProperty > this.MaxEarthFaultZs
    End Function

    Public Function ImportCPCChecksFail() As Boolean
        Return ImportEarthFaultDisconnectionFails()
    End Function

    ''' <summary>The conductor sizes, mm², a cpc is chosen from.</summary>
    Protected Shared ReadOnly CPCSizes As Double() = {1, 1.5, 2.5, 4, 6, 10, 16, 25, 35, 50, 70, 95, 120, 150, 185, 240, 300, 400, 500, 630}

    Private Shared Function SizeAtLeast(csa As Double) As Double
        For Each c In CPCSizes
            If c >= csa - 0.0001 Then Return c
        Next
        Return CPCSizes(CPCSizes.Length - 1)
    End Function

    ''' <summary>Steps the cpc up one size at a time, up to the line conductor, until the earth
    ''' fault disconnection check passes.</summary>
    Public Function ImportFindCPC() As Boolean
        If this Is Nothing Then Return False
        While ImportEarthFaultDisconnectionFails()
            Dim nextSize = CPCSizes.FirstOrDefault(Function(c) c > this.cpc + 0.0001)
            If nextSize = 0 OrElse nextSize > this.s1 + 0.0001 Then Return False
            this.cpc = nextSize
            ApplyAndCalc()
        End While
        Return True
    End Function

    ''' <summary>Sizes the cpc from the line conductor: rule 0 as the table (equal up to 16 mm²,
    ''' 16 mm² up to 35 mm², half above), 1 equal, 2 half, 3 a quarter; rounded up to a size.</summary>
    Public Sub ImportSizeCPCByRule(rule As Integer)
        If this Is Nothing Then Exit Sub
        Dim s1 = this.s1
        Dim csa As Double
        Select Case rule
            Case 1 : csa = s1
            Case 2 : csa = s1 / 2
            Case 3 : csa = s1 / 4
            Case Else : csa = If(s1 <= 16, s1, If(s1 <= 35, 16, s1 / 2))
        End Select
        this.cpc = SizeAtLeast(csa)
        ApplyAndCalc()
    End Sub
#End Region

End Class
