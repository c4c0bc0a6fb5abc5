''' <summary>
''' The board editor of a project window (main.DBCircuitEditor1, docked in the editor panel) and
''' its hidden copy DBCircuitEditorForGrid: the shared fields of CircuitEditorBase for the cable
''' feeding the board, plus the board's own pages (incomer, SPD, system details, inverter).
''' </summary>
Public Class DBCircuitEditor
    Inherits CircuitEditorBase

    Public TabControl2 As New TabControl With {.Dock = DockStyle.Fill}
    Public TabPage7 As New TabPage("Incomer")
    Public TabPage8 As New TabPage("Ways")
    Public TabPageSPD As New TabPage("SPD")
    Public BtsSelection1 As New Panel With {.Visible = False}
    ''' <summary>The load-from-spaces page is built only when that module opens it.</summary>
    Public LoadFromSpacesControl1 As Object
    Public WithEvents SystemDetailsControl1 As New SystemDetailsControl
    Public WithEvents CheckBox1 As New CheckBox With {.Text = "Main switch"}
    Public WithEvents CheckBox8 As New CheckBox With {.Text = "Isolator"}
    Public WithEvents CheckBox9 As New CheckBox With {.Text = "Incomer device"}
    Public WithEvents CheckBoxSPDIncomer As New CheckBox With {.Text = "SPD at incomer"}
    Public WithEvents ComboBox13 As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
    Public WithEvents NumericUpDown20 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Value = 1}
    Public WithEvents NumericUpDown21 As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Value = 1}
    Public WithEvents NumericUpDownCi As New NumericUpDown With {.DecimalPlaces = 2, .Maximum = 10, .Value = 1}
    Public WithEvents TextBoxRectifierkW As New TextBox
    ''' <summary>Set by the ways-protection editor so the way rules are applied on the next Apply.</summary>
    Public applyWayRules As Boolean
    ''' <summary>The installation method number of the feeding cable (21 to 24 are the buried
    ''' methods, which take the ground correction factors NumericUpDown20/21).</summary>
    Public m As Integer
    ''' <summary>The rated current of the incomer device, used when CheckBox9 is set.</summary>
    Public IncomersInn As Double

    Public Shadows Property this As ElectricalOMCommon.db
        Get
            Return CType(MyBase.this, ElectricalOMCommon.db)
        End Get
        Set(value As ElectricalOMCommon.db)
            MyBase.this = value
        End Set
    End Property

    Public Sub New(main As main)
        MyBase.New(main)
        Dim page As New TabPage("Board")
        TabControl1.TabPages.Add(page)
        page.Controls.Add(TabControl2)
        TabControl2.TabPages.Add(TabPage7)
        TabControl2.TabPages.Add(TabPage8)
        TabControl2.TabPages.Add(TabPageSPD)
        AddRow(TabPage7, "", CheckBox9)
        AddRow(TabPage7, "", CheckBox1)
        AddRow(TabPage7, "", CheckBox8)
        AddRow(TabPage7, "Rectifier kW", TextBoxRectifierkW)
        pvchecks = New PVCableSizingChecks
        AddRow(TabPage8, "", pvchecks)
        AddRow(TabPage8, "", SystemDetailsControl1)
        AddRow(TabPageSPD, "", CheckBoxSPDIncomer)
        AddRow(TabPage3, "", BtsSelection1)
    End Sub

    Public ReadOnly Property ComboBox11 As ComboBox
        Get
            Return ConduitSizes
        End Get
    End Property

    ''' <summary>1 or 3: the phases of the board.</summary>
    Public ReadOnly Property phase As Integer
        Get
            Return MyBase.Phase
        End Get
    End Property

    ''' <summary>The inverter settings of the board (its own copy, created on first use).</summary>
    Public ReadOnly Property SolarInverterProps As ElectricalOMCommon.db.InverterProperties
        Get
            If this Is Nothing Then Return Nothing
            If this.InvProperties Is Nothing Then
                Dim p As New ElectricalOMCommon.db.InverterProperties
                p.Init(this.type)
                this.InvProperties = p
            End If
            Return this.InvProperties
        End Get
    End Property

    Public Overrides Sub Dialog1_Load()
        If this Is Nothing Then Exit Sub
        MyBase.Dialog1_Load()
        Dim prevLoad As Integer = flag_load
        flag_load = 0
        Try
            m = this.InstallMethodNum
            IncomersInn = this._Inn
            SystemDetailsControl1.init(this.PremisesSettings, this.DC)
            CheckBoxSPDIncomer.Checked = this.SPD
            ' A PV array or sub-array board shows the PV cable sizing checks.
            pvchecks.Visible = this.NoOfPVStrings > 0
            If pvchecks.Visible Then pvchecks.Init(Me)
        Finally
            flag_load = prevLoad
        End Try
    End Sub

    Protected Overrides Sub ApplyOwn()
        this.SPD = CheckBoxSPDIncomer.Checked
        applyWayRules = False
    End Sub

    Private Sub OwnChanged(sender As Object, e As EventArgs) Handles CheckBoxSPDIncomer.CheckedChanged, CheckBox1.CheckedChanged, CheckBox8.CheckedChanged, CheckBox9.CheckedChanged
        MarkChanged()
    End Sub

    ''' <summary>After a phase change the board's phase-dependent controls are refilled.</summary>
    Public Sub _do_phase_change_events()
        If this Is Nothing Then Exit Sub
        Dim sel = ComboBox3.SelectedIndex
        CableDetailsSelectionControl1.init(phase, this.DC)
        If sel >= 0 AndAlso sel < ComboBox3.Items.Count Then ComboBox3.SelectedIndex = sel
        MarkChanged()
    End Sub

    Public Sub Button5_Click_1(sender As Object, e As EventArgs)
        TabControl2.SelectedTab = TabPage7
    End Sub

    Public Sub Button6_Click_1(sender As Object, e As EventArgs)
        TabControl2.SelectedTab = TabPage8
    End Sub

    Public Sub ArcFlashStudyToolStripMenuItem_Click(sender As Object, e As EventArgs)
        TabControl1.SelectedTab = TabPage1
    End Sub

    Public Sub IncomerDisconnectorIsolatorDeviceToolStripMenuItem_Click(sender As Object, e As EventArgs)
        TabControl1.SelectedTab = TabControl2.Parent
        TabControl2.SelectedTab = TabPage7
    End Sub

End Class
