' Builds the column set of DataGridViewCorrectionFactors from code. It adds five read-only,
' unsortable, fixed-size text columns whose header cells are button headers. It then adds three
' named columns whose header cells are checkbox headers. Every button header's
' ButtonCheckedChanged event goes to SetCorrectionFactors, and every checkbox header's
' CheckBoxCheckedChanged event goes to SetSimOverloadCheckBoxChecked. The three checkbox header
' cells are stored in class members rather than locals, so code elsewhere in the class can reach
' them after setup.
Imports ElectricalOMCommon

Imports CustomVDFObjects

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl

    ''' <summary>
    ''' Columns.Add appends, so running this a second time would add eight more columns and attach a
    ''' second handler to each new header.
    ''' </summary>
    Private Sub InitCorrectionFactorsGrid()

        'CORRECTION FACTORS ----------------------------------------------------------
        '
        ' CORRECTION FACTOR GRID  ------------------------
        Dim CorrColumn As New DataGridViewTextBoxColumn
        ' buttonCellCf and CorrColumn are reused for each column, but each AddHandler binds the
        ' instance current at that moment, so every header keeps its own subscription after the
        ' variable is reassigned.
        Dim buttonCellCf As New DatagridViewButtonHeaderCell With {.ToolTipText = "Ca - Ambient temp. (°C)", .Text = "Ca - Ambient temp. (°C)"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = buttonCellCf
        ' ReadOnly stops users from typing into the factor cells, so their values can only be set
        ' from code.
        CorrColumn.ReadOnly = True
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        CorrColumn.Resizable = DataGridViewTriState.False
        ' All five factor columns keep a MinimumWidth of 175 except Cs, which gets 200.
        CorrColumn.MinimumWidth = 175
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler buttonCellCf.ButtonCheckedChanged, AddressOf SetCorrectionFactors

        ' A fresh column object is required here, because a DataGridView column that already
        ' belongs to a grid cannot be added again.
        CorrColumn = New DataGridViewTextBoxColumn
        buttonCellCf = New DatagridViewButtonHeaderCell With {.ToolTipText = "Ci - Length in insulation (mm)", .Text = "Ci - Length in insulation (mm)"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = buttonCellCf
        CorrColumn.ReadOnly = True
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.MinimumWidth = 175
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler buttonCellCf.ButtonCheckedChanged, AddressOf SetCorrectionFactors

        CorrColumn = New DataGridViewTextBoxColumn

        buttonCellCf = New DatagridViewButtonHeaderCell With {.ToolTipText = "Cg - Grouped circuits", .Text = "Cg - Grouped circuits"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = buttonCellCf
        CorrColumn.ReadOnly = True
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.MinimumWidth = 175
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler buttonCellCf.ButtonCheckedChanged, AddressOf SetCorrectionFactors

        CorrColumn = New DataGridViewTextBoxColumn()

        buttonCellCf = New DatagridViewButtonHeaderCell With {.ToolTipText = "Cd - Depth in ground (m)", .Text = "Cd - Depth in ground (m)"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = buttonCellCf
        CorrColumn.ReadOnly = True
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.MinimumWidth = 175
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler buttonCellCf.ButtonCheckedChanged, AddressOf SetCorrectionFactors

        CorrColumn = New DataGridViewTextBoxColumn()

        buttonCellCf = New DatagridViewButtonHeaderCell With {.ToolTipText = "Cs - Soil th. resistivity (K.m/W)", .Text = "Cs - Soil th. resistivity (K.m/W)"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = buttonCellCf
        CorrColumn.ReadOnly = True
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.MinimumWidth = 200
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler buttonCellCf.ButtonCheckedChanged, AddressOf SetCorrectionFactors

        CorrColumn = New DataGridViewTextBoxColumn()
        ' The name lets this column be looked up by "SimOverload" instead of by its position.
        CorrColumn.Name = "SimOverload"

        SimOverloadCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {.ToolTipText = "Liable to simultaneous Overload " + vbCrLf + "(BS 7671:2018+A3:2024 Appendix 4, 5.1.2)", .Text = "Sim. Overload"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = SimOverloadCheckBoxCell
        ' Assigning HeaderText after HeaderCell writes into the new cell's Value, so clearing it
        ' leaves the custom cell's Text as the only caption.
        CorrColumn.HeaderText = ""
        ' With AutoSizeMode set to None, the Width of 120 on the next line is not overridden by
        ' the grid's automatic sizing.
        CorrColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        CorrColumn.Width = 120
        CorrColumn.ReadOnly = True
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' The column is hidden when GlobalData.IsASNZS3000() returns True, but it is still added,
        ' so the positions of the columns after it stay the same in both cases.
        CorrColumn.Visible = Not GlobalData.IsASNZS3000()
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler SimOverloadCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetSimOverloadCheckBoxChecked

        ' The name "FixedCg" allows lookup by name, like "SimOverload" above.
        CorrColumn = New DataGridViewTextBoxColumn() With {.Name = "FixedCg"}
        FixedCgCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {.ToolTipText = "Check if you do not want the grouping factor setting" + vbCrLf +
                "to change during the selection of the parallel conductors", .Text = "Fixed Cg"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = FixedCgCheckBoxCell
        CorrColumn.HeaderText = ""
        CorrColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        CorrColumn.Width = 100
        CorrColumn.ReadOnly = True
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        AddHandler FixedCgCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetSimOverloadCheckBoxChecked

        CorrColumn = New DataGridViewTextBoxColumn() With {.Name = "Cuv"}
        CuvCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {.ToolTipText = "Correction factor due to significant exposure to solar radiation (according to NF C13-200 regulation)", .Text = "Cuv - solar radiation"}
        CorrColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        CorrColumn.HeaderCell = CuvCheckBoxCell
        CorrColumn.HeaderText = ""
        CorrColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        CorrColumn.Width = 100
        CorrColumn.ReadOnly = True
        CorrColumn.Resizable = DataGridViewTriState.False
        CorrColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCorrectionFactors.Columns.Add(CorrColumn)
        ' This is the last column, and column positions follow the Add order: Ca 0, Ci 1, Cg 2, Cd
        ' 3, Cs 4, SimOverload 5, FixedCg 6, Cuv 7. Inserting a column earlier in the method
        ' shifts every later index by one.
        AddHandler CuvCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetSimOverloadCheckBoxChecked

    End Sub


End Class
