' Builds the column set of DataGridViewConductor. Every column is a read-only, non-sortable,
' centred, fill-sized text column. Its header cell is one of two kinds: a button-style
' DatagridViewButtonHeaderCell, whose ButtonCheckedChanged goes to SetConductor or to a dedicated
' conductor or installation-method handler, or a DataGridViewColumnHeaderCheckBoxCell, whose
' CheckBoxCheckedChanged goes to SetConductorChecked. Checkbox headers are also stored in class
' fields so their state stays reachable after setup. GlobalData.CoreRegulation is read throughout
' and, when it is EN50617, changes header texts and widths and hides several columns. Column
' positions are fixed purely by the order of the Add calls.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' Each call appends another full set of nineteen columns and subscribes every handler again.
    ''' Calling it twice would therefore duplicate the columns, and each header action would then
    ''' reach its handler once per subscription.
    ''' </summary>
    Private Sub InitConductorGrid()

        'Init Self.DataGridViewConductor

        Dim Column1 As New System.Windows.Forms.DataGridViewTextBoxColumn
        ' Button-style header: its interaction is reported through ButtonCheckedChanged, which is
        ' wired to a handler right after the column is added.
        Dim CellText1 As DatagridViewButtonHeaderCell
        CellText1 = New DatagridViewButtonHeaderCell
        CellText1.ToolTipText = "Select the circuit conductor"
        CellText1.Text = "Conductor"
        Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column1.HeaderCell = CellText1
        Column1.ReadOnly = True
        Column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column1.Resizable = DataGridViewTriState.True
        Column1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column1.Width = 250
        ' If the grid starts with no columns, this becomes index 0. Indices follow Add order, so
        ' inserting, removing or moving any block below shifts the index of every later column.
        Me.DataGridViewConductor.Columns.Add(Column1)
        ' Only the conductor and installation-method headers get their own handlers; the other
        ' button headers share SetConductor.
        AddHandler CellText1.ButtonCheckedChanged, AddressOf SetConductorButtonChecked


        Dim Column2 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText2 As DatagridViewButtonHeaderCell
        CellText2 = New DatagridViewButtonHeaderCell
        CellText2.ToolTipText = "Select the installation method"
        CellText2.Text = "Inst. method"
        Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column2.HeaderCell = CellText2
        Column2.ReadOnly = True
        Column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column2.Resizable = DataGridViewTriState.True
        Column2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column2.Width = 200
        Me.DataGridViewConductor.Columns.Add(Column2)
        ' Wired the same way as the conductor header, but to the installation-method handler.
        AddHandler CellText2.ButtonCheckedChanged, AddressOf SetConductorInstallationMethodButtonChecked


        Dim Column3 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeader3 As DatagridViewButtonHeaderCell
        CellHeader3 = New DatagridViewButtonHeaderCell
        CellHeader3.ToolTipText = "Set the circuit length"
        ' Worked example: under EN50617 the header reads "Length (m/ft)", and under any other
        ' regulation it reads just "Length". The width set further down follows the same test, 100
        ' versus 60, so the longer text gets more room.
        CellHeader3.Text = "Length" + If(ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617, " (m/ft)", "")
        Column3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column3.HeaderCell = CellHeader3
        Column3.ReadOnly = True
        Column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column3.Resizable = DataGridViewTriState.True
        Column3.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column3.Width = If(ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617, 100, 60)
        Me.DataGridViewConductor.Columns.Add(Column3)
        ' From here on, button headers share SetConductor, so that single handler receives clicks
        ' from the Length, Phase CSA, CPC installation, Sepr.CPC, Cable ID, Display Scheme,
        ' Max.temp, Extra cores and Cable class headers.
        AddHandler CellHeader3.ButtonCheckedChanged, AddressOf SetConductor

        Dim Column4 As New System.Windows.Forms.DataGridViewTextBoxColumn
        ' First checkbox header. These raise CheckBoxCheckedChanged rather than
        ' ButtonCheckedChanged, so they are wired to SetConductorChecked instead of SetConductor.
        Dim CellHeader4 As New DataGridViewColumnHeaderCheckBoxCell
        CellHeader4.ToolTipText = "Show length in schematic"
        CellHeader4.Text = "Show L"
        Column4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column4.HeaderCell = CellHeader4
        Column4.ReadOnly = True
        Column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column4.Resizable = DataGridViewTriState.True
        ' Here the column is added before AutoSizeMode and Width are set. Both still apply because
        ' they are set on the same column object that is now in the grid.
        Me.DataGridViewConductor.Columns.Add(Column4)
        Column4.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column4.Width = 50
        ' Keeping the header cell in a field lets its checkbox state be read or set after this
        ' method returns. The same pattern is used for LSF, LSZH, FR, Run70, Hide and Show Meth.
        ShowLengthCheckBoxCell = CellHeader4
        ' Every checkbox header in this grid shares this one handler.
        AddHandler CellHeader4.CheckBoxCheckedChanged, AddressOf SetConductorChecked

        Dim Column5 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText5 As DatagridViewButtonHeaderCell
        CellText5 = New DatagridViewButtonHeaderCell
        CellText5.ToolTipText = "Set the Phase conductor CSA"
        ' The header text depends on the regulation: "Phase CSA" under EN50617 and "Phase CSA
        ' (It)" otherwise, while the width stays 150 in both cases.
        If ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617 Then
            CellText5.Text = "Phase CSA"
        Else
            CellText5.Text = "Phase CSA (It)"
        End If

        Column5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column5.HeaderCell = CellText5
        Column5.ReadOnly = True
        Column5.Width = 150
        Column5.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column5.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(Column5)
        AddHandler CellText5.ButtonCheckedChanged, AddressOf SetConductor

        'Init CPC installation choices
        Dim Column6 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText6 As DatagridViewButtonHeaderCell
        CellText6 = New DatagridViewButtonHeaderCell
        ' Button header for the CPC installation configuration, sharing SetConductor like the
        ' length and CSA headers.
        CellText6.ToolTipText = "Set the CPC installation configuration"
        CellText6.Text = "CPC installation"
        Column6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column6.HeaderCell = CellText6
        Column6.ReadOnly = True
        Column6.Width = 120
        Column6.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column6.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(Column6)
        AddHandler CellText6.ButtonCheckedChanged, AddressOf SetConductor


        Dim Column7 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText7 As DatagridViewButtonHeaderCell
        CellText7 = New DatagridViewButtonHeaderCell
        CellText7.ToolTipText = "Set the Separate CPC CSA"
        ' Header text is abbreviated to "Sepr.CPC"; the full wording lives only in the tooltip.
        CellText7.Text = "Sepr.CPC"
        Column7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column7.HeaderCell = CellText7
        Column7.ReadOnly = True
        Column7.Width = 80
        Column7.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column7.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(Column7)
        AddHandler CellText7.ButtonCheckedChanged, AddressOf SetConductor

        Dim Column8 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText8 As DatagridViewButtonHeaderCell
        CellText8 = New DatagridViewButtonHeaderCell
        ' The tooltip stays "minIz" under every regulation, even when the visible header text
        ' changes below.
        CellText8.ToolTipText = "minIz"
        ' Worked example: under EN50617 the header reads "Min.Allowed(A)" at width 90; otherwise
        ' it reads "minIz(A)" at width 65.
        If ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617 Then
            CellText8.Text = "Min.Allowed(A)"
            Column8.Width = 90
        Else
            CellText8.Text = "minIz(A)"
            Column8.Width = 65
        End If
        Column8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column8.HeaderCell = CellText8
        Column8.ReadOnly = True

        Column8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column8.Resizable = DataGridViewTriState.True
        Column8.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' Unlike every other button header in this method, no ButtonCheckedChanged handler is
        ' attached to this one.
        Me.DataGridViewConductor.Columns.Add(Column8)

        Dim Column9 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText9 As DatagridViewButtonHeaderCell
        CellText9 = New DatagridViewButtonHeaderCell
        ' Cable ID column; its header is wired to SetConductor like the others.
        CellText9.ToolTipText = "Set Cable ID"
        CellText9.Text = "Cable ID"
        Column9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column9.HeaderCell = CellText9
        Column9.ReadOnly = True
        Column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column9.Resizable = DataGridViewTriState.True
        Column9.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column9.Width = 100
        Me.DataGridViewConductor.Columns.Add(Column9)
        AddHandler CellText9.ButtonCheckedChanged, AddressOf SetConductor


        Dim Column10 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText10 As DatagridViewButtonHeaderCell
        CellText10 = New DatagridViewButtonHeaderCell
        CellText10.ToolTipText = "Set the cable's Display Scheme"
        ' Display Scheme column, also wired to SetConductor.
        CellText10.Text = "Display Scheme"
        Column10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column10.HeaderCell = CellText10
        Column10.ReadOnly = True
        Column10.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column10.Resizable = DataGridViewTriState.True
        Column10.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column10.Width = 120
        Me.DataGridViewConductor.Columns.Add(Column10)
        AddHandler CellText10.ButtonCheckedChanged, AddressOf SetConductor

        'LSF
        Dim ColumnLSF As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderLSF As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderLSF = New DataGridViewColumnHeaderCheckBoxCell
        CellHeaderLSF.ToolTipText = "Low Smoke and Fume cables"
        CellHeaderLSF.Text = "LSF"
        ColumnLSF.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnLSF.HeaderCell = CellHeaderLSF
        ColumnLSF.ReadOnly = True
        ColumnLSF.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnLSF.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnLSF)
        ' The LSF header cell is stored in LSFCheckBoxCell once the column is in the grid.
        LSFCheckBoxCell = CellHeaderLSF
        ColumnLSF.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnLSF.Width = 50
        AddHandler CellHeaderLSF.CheckBoxCheckedChanged, AddressOf SetConductorChecked
        ' Hidden only when the regulation is EN50617 and visible under any other. A hidden column
        ' keeps its index, so with an empty start LSF sits at index 10 either way.
        ColumnLSF.Visible = Not (ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617)

        'LSHZ 
        Dim ColumnLSHZ As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderLSHZ As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderLSHZ = New DataGridViewColumnHeaderCheckBoxCell
        CellHeaderLSHZ.ToolTipText = "Low Smoke Halogen Free"
        CellHeaderLSHZ.Text = "LSZH"
        ColumnLSHZ.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnLSHZ.HeaderCell = CellHeaderLSHZ
        ColumnLSHZ.ReadOnly = True
        ColumnLSHZ.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnLSHZ.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnLSHZ)
        LSZHCheckBoxCell = CellHeaderLSHZ
        ColumnLSHZ.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnLSHZ.Width = 50
        AddHandler CellHeaderLSHZ.CheckBoxCheckedChanged, AddressOf SetConductorChecked
        ' Same visibility rule as LSF. The LSZH header cell is kept in LSZHCheckBoxCell even
        ' though the local variable is spelled LSHZ.
        ColumnLSHZ.Visible = Not (ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617)

        'Fire Resistant Cable
        Dim ColumnFR As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderFR As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderFR = New DataGridViewColumnHeaderCheckBoxCell
        CellHeaderFR.ToolTipText = "Fire Resistant Cable"
        CellHeaderFR.Text = "FR"
        ColumnFR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnFR.HeaderCell = CellHeaderFR
        ColumnFR.ReadOnly = True
        ColumnFR.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnFR.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnFR)
        ' The FR header cell is stored in FPCheckBoxCell.
        FPCheckBoxCell = CellHeaderFR
        ColumnFR.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnFR.Width = 50
        AddHandler CellHeaderFR.CheckBoxCheckedChanged, AddressOf SetConductorChecked
        ' FR follows the same EN50617-hidden rule as LSF and LSZH.
        ColumnFR.Visible = Not (ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617)

        'Max Temp Cable
        Dim ColumnRun70 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderRun70 As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderRun70 = New DataGridViewColumnHeaderCheckBoxCell
        ' The tooltip spans two lines, joined by vbCrLf.
        CellHeaderRun70.ToolTipText = "The cable is connected to equipment which are not able to operate at temperatures above 70 °C or" + vbCrLf +
            "the cable is grouped together with thermoplastic cables (PVC 70 °C)"

        CellHeaderRun70.Text = "Run70"
        ColumnRun70.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnRun70.HeaderCell = CellHeaderRun70
        ColumnRun70.ReadOnly = True
        ColumnRun70.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnRun70.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnRun70)
        Run70CheckBoxCell = CellHeaderRun70
        ColumnRun70.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnRun70.Width = 50
        AddHandler CellHeaderRun70.CheckBoxCheckedChanged, AddressOf SetConductorChecked
        ' The If form gives the same result as the Not(...) assignments above, because a new
        ' column is visible by default and is only switched off under EN50617.
        If ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617 Then
            ColumnRun70.Visible = False
        End If

        Dim Column11 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText11 As DatagridViewButtonHeaderCell
        CellText11 = New DatagridViewButtonHeaderCell
        CellText11.ToolTipText = "The conductor's maximum operating temperature"
        ' Column header for the conductor's maximum operating temperature, with no
        ' regulation-specific text or visibility.
        CellText11.Text = "Max.temp(°C)"
        Column11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column11.HeaderCell = CellText11
        Column11.ReadOnly = True
        Column11.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column11.Resizable = DataGridViewTriState.True
        Column11.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column11.Width = 100
        Me.DataGridViewConductor.Columns.Add(Column11)
        AddHandler CellText11.ButtonCheckedChanged, AddressOf SetConductor

        'Hide from schematic
        Dim ColumnHideCable As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderHideCable As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderHideCable = New DataGridViewColumnHeaderCheckBoxCell
        CellHeaderHideCable.ToolTipText = "Hide from schematic"
        CellHeaderHideCable.Text = "Hide"
        ColumnHideCable.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnHideCable.HeaderCell = CellHeaderHideCable
        ColumnHideCable.ReadOnly = True
        ColumnHideCable.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnHideCable.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnHideCable)
        HideCableCheckBoxCell = CellHeaderHideCable
        ColumnHideCable.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnHideCable.Width = 50
        AddHandler CellHeaderHideCable.CheckBoxCheckedChanged, AddressOf SetConductorChecked

        Dim Column12 As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellText12 As DatagridViewButtonHeaderCell
        CellText12 = New DatagridViewButtonHeaderCell
        CellText12.ToolTipText = "Set any extra conductors/cores"
        CellText12.Text = "Extra cores"
        Column12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Column12.HeaderCell = CellText12
        Column12.ReadOnly = True
        Column12.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Column12.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(Column12)
        Column12.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Column12.Width = 130
        AddHandler CellText12.ButtonCheckedChanged, AddressOf SetConductor
        ' Extra cores is the only button-header column hidden under EN50617; it still occupies its
        ' index (16 with an empty start).
        Column12.Visible = Not (ElectricalOMCommon.GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.EN50617)


        ' Show Meth. is another checkbox header, kept in ShowMethodCheckBoxCell and sent to
        ' SetConductorChecked like the Show L header.
        Dim ColumnShowMethod As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderShowMethod As DataGridViewColumnHeaderCheckBoxCell
        CellHeaderShowMethod = New DataGridViewColumnHeaderCheckBoxCell
        CellHeaderShowMethod.ToolTipText = "Show method in schematic"
        CellHeaderShowMethod.Text = "Show Meth."
        ColumnShowMethod.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnShowMethod.HeaderCell = CellHeaderShowMethod
        ColumnShowMethod.ReadOnly = True
        ColumnShowMethod.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnShowMethod.Resizable = DataGridViewTriState.True
        Me.DataGridViewConductor.Columns.Add(ColumnShowMethod)
        ColumnShowMethod.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnShowMethod.Width = 80
        ShowMethodCheckBoxCell = CellHeaderShowMethod
        AddHandler CellHeaderShowMethod.CheckBoxCheckedChanged, AddressOf SetConductorChecked


        ' Last column added, so with an empty start it sits at index 18. It has no
        ' regulation-dependent text, width or visibility.
        Dim ColumnCableClass As New System.Windows.Forms.DataGridViewTextBoxColumn
        Dim CellHeaderCableClass As DatagridViewButtonHeaderCell
        CellHeaderCableClass = New DatagridViewButtonHeaderCell
        CellHeaderCableClass.ToolTipText = "Cable classification"
        CellHeaderCableClass.Text = "Cable class"
        ColumnCableClass.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        ColumnCableClass.HeaderCell = CellHeaderCableClass
        ColumnCableClass.ReadOnly = True
        ColumnCableClass.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnCableClass.Resizable = DataGridViewTriState.True
        ColumnCableClass.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ColumnCableClass.Width = 200
        Me.DataGridViewConductor.Columns.Add(ColumnCableClass)
        ' Wired to SetConductor, so the Cable class header reaches the same shared handler as the
        ' other non-dedicated button headers.
        AddHandler CellHeaderCableClass.ButtonCheckedChanged, AddressOf SetConductor

    End Sub



End Class
