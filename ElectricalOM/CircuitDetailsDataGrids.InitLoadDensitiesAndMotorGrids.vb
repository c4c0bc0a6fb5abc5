' Builds the column layouts of two grids, DataGridViewLoadDensities and DataGridViewMotor,
' entirely in code. Each column is a read-only, non-sortable, centred text column whose header is
' a custom header cell rather than the default one. Button headers route their
' ButtonCheckedChanged events to SetLoadDensities or SetMotors. The two check-box headers of the
' motor grid are kept in class fields and raise SetMotorChecked. The motor grid's layout depends
' on the class field _phase, so that field must be set before InitMotorGrid runs.
Imports System.Runtime.CompilerServices
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository
Imports ElectricalOM.DataGridComboItem

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl

#Region "Mutal"

#End Region

#Region "WinForm controls"

#Region "Load Densities"

#End Region

#Region "Motors"

#End Region

#End Region

#Region "Forms initialization"

#Region "Load Densities"
    ''' <summary>
    ''' Appends ten columns to DataGridViewLoadDensities without clearing any existing ones, so
    ''' running it again would duplicate the whole set. Display position follows the order of the
    ''' Add calls, not the numbers in the variable names: Name, Level, Type, Loading density,
    ''' Density method, Area(m²) or Units, Diversity, 3rd Harmonics (%), cosφ, kW.
    ''' </summary>
    Private Sub InitLoadDensitiesGrid()

        Dim column2 As New DataGridViewTextBoxColumn
        Dim headerCell8 As New DatagridViewButtonHeaderCell()
        headerCell8.ToolTipText = "Name"
        headerCell8.Text = "Name"
        ' NotSortable keeps the rows in their loaded order when this header is clicked.
        column2.SortMode = DataGridViewColumnSortMode.NotSortable
        column2.HeaderCell = headerCell8
        ' Read-only columns stop users typing into the cells directly, so the grid only shows
        ' values placed there by code.
        column2.ReadOnly = True
        column2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column2.Resizable = DataGridViewTriState.True
        ' Name and Type get the widest minimum (250) of this grid; Area and 3rd Harmonics get 150,
        ' and the rest keep the default minimum.
        column2.MinimumWidth = 250
        DataGridViewLoadDensities.Columns.Add(column2)
        ' Every header button in this grid is wired to this same SetLoadDensities method, so one
        ' handler receives the events of all ten columns.
        AddHandler headerCell8.ButtonCheckedChanged, AddressOf SetLoadDensities


        ' Level sits in the second position because it is added right after Name, even though its
        ' variable is column10.
        Dim column10 As New DataGridViewTextBoxColumn
        Dim headerCell10 As New DatagridViewButtonHeaderCell()
        headerCell10.ToolTipText = "Level"
        headerCell10.Text = "Level"
        column10.SortMode = DataGridViewColumnSortMode.NotSortable
        column10.HeaderCell = headerCell10
        column10.ReadOnly = True
        column10.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column10.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column10)
        AddHandler headerCell10.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column4 As New DataGridViewTextBoxColumn
        Dim headerCell4 As New DatagridViewButtonHeaderCell()
        headerCell4.ToolTipText = "Type"
        headerCell4.Text = "Type"
        column4.SortMode = DataGridViewColumnSortMode.NotSortable
        column4.HeaderCell = headerCell4
        column4.ReadOnly = True
        column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column4.Resizable = DataGridViewTriState.True
        column4.MinimumWidth = 250
        DataGridViewLoadDensities.Columns.Add(column4)
        AddHandler headerCell4.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column6 As New DataGridViewTextBoxColumn
        Dim headerCell6 As New DatagridViewButtonHeaderCell()
        headerCell6.ToolTipText = "Loading density"
        headerCell6.Text = "Loading density"
        column6.SortMode = DataGridViewColumnSortMode.NotSortable
        column6.HeaderCell = headerCell6
        column6.ReadOnly = True
        column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column6.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column6)
        AddHandler headerCell6.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column7 As New DataGridViewTextBoxColumn
        Dim headerCell7 As New DatagridViewButtonHeaderCell()
        headerCell7.ToolTipText = "Density method"
        headerCell7.Text = "Density method"
        column7.SortMode = DataGridViewColumnSortMode.NotSortable
        column7.HeaderCell = headerCell7
        column7.ReadOnly = True
        column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column7.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column7)
        AddHandler headerCell7.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column1 As New DataGridViewTextBoxColumn
        Dim headerCell1 As New DatagridViewButtonHeaderCell()
        ' The same column holds either an area or a unit count, so its values are not of one fixed
        ' kind.
        headerCell1.ToolTipText = "Area(m²) or Units"
        headerCell1.Text = "Area(m²) or Units"
        column1.SortMode = DataGridViewColumnSortMode.NotSortable
        column1.HeaderCell = headerCell1
        column1.ReadOnly = True
        column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column1.Resizable = DataGridViewTriState.True
        column1.MinimumWidth = 150
        DataGridViewLoadDensities.Columns.Add(column1)
        AddHandler headerCell1.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column5 As New DataGridViewTextBoxColumn
        Dim headerCell5 As New DatagridViewButtonHeaderCell()
        headerCell5.ToolTipText = "Diversity"
        headerCell5.Text = "Diversity"
        column5.SortMode = DataGridViewColumnSortMode.NotSortable
        column5.HeaderCell = headerCell5
        column5.ReadOnly = True
        column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column5.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column5)
        AddHandler headerCell5.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column8 As New DataGridViewTextBoxColumn
        ' Named headerCell8b because headerCell8 is already taken by the Name column's header in
        ' this method.
        Dim headerCell8b As New DatagridViewButtonHeaderCell()
        headerCell8b.ToolTipText = "3rd Harmonics (%)"
        headerCell8b.Text = "3rd Harmonics (%)"
        column8.SortMode = DataGridViewColumnSortMode.NotSortable
        column8.HeaderCell = headerCell8b
        column8.ReadOnly = True
        column8.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column8.Resizable = DataGridViewTriState.True
        column8.MinimumWidth = 150
        DataGridViewLoadDensities.Columns.Add(column8)
        AddHandler headerCell8b.ButtonCheckedChanged, AddressOf SetLoadDensities

        Dim column3 As New DataGridViewTextBoxColumn
        Dim headerCell3 As New DatagridViewButtonHeaderCell()
        ' The tooltip spells out what cosφ means, while the header text stays short to keep the
        ' column narrow.
        headerCell3.ToolTipText = "cosφ - power factor"
        headerCell3.Text = "cosφ"
        column3.SortMode = DataGridViewColumnSortMode.NotSortable
        column3.HeaderCell = headerCell3
        column3.ReadOnly = True
        column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column3.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column3)
        AddHandler headerCell3.ButtonCheckedChanged, AddressOf SetLoadDensities

        ' kW is added last, so it becomes the right-most column of the load density grid.
        Dim column9 As New DataGridViewTextBoxColumn
        Dim headerCell9 As New DatagridViewButtonHeaderCell()
        headerCell9.ToolTipText = "kW"
        headerCell9.Text = "kW"
        column9.SortMode = DataGridViewColumnSortMode.NotSortable
        column9.HeaderCell = headerCell9
        column9.ReadOnly = True
        column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column9.Resizable = DataGridViewTriState.True
        DataGridViewLoadDensities.Columns.Add(column9)
        AddHandler headerCell9.ButtonCheckedChanged, AddressOf SetLoadDensities
    End Sub
#End Region

#Region "Motors"
    ''' <summary>
    ''' Appends seven columns to DataGridViewMotor, or eight when _phase equals 3, again without
    ''' clearing existing columns. Resulting order: Type, Usage, Efficiency, Starting Current Mult.,
    ''' Starting Duration, the Starting VD Check column, Starting VD Limit, and, for three phases
    ''' only, SC Contrib.
    ''' </summary>
    Private Sub InitMotorGrid()

        Dim column1 As New DataGridViewTextBoxColumn
        Dim headerCell1 As New DatagridViewButtonHeaderCell()
        headerCell1.ToolTipText = "Type"
        headerCell1.Text = "Type"
        column1.SortMode = DataGridViewColumnSortMode.NotSortable
        column1.HeaderCell = headerCell1
        column1.ReadOnly = True
        column1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column1.Resizable = DataGridViewTriState.True
        DataGridViewMotor.Columns.Add(column1)
        ' Button headers in this grid all go to SetMotors, kept apart from the check-box headers,
        ' which go to SetMotorChecked.
        AddHandler headerCell1.ButtonCheckedChanged, AddressOf SetMotors

        Dim column3 As New DataGridViewTextBoxColumn
        Dim headerCell3 As New DatagridViewButtonHeaderCell()
        headerCell3.ToolTipText = "Usage"
        headerCell3.Text = "Usage"
        column3.SortMode = DataGridViewColumnSortMode.NotSortable
        column3.HeaderCell = headerCell3
        column3.ReadOnly = True
        column3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column3.Resizable = DataGridViewTriState.True
        DataGridViewMotor.Columns.Add(column3)
        AddHandler headerCell3.ButtonCheckedChanged, AddressOf SetMotors

        Dim column4 As New DataGridViewTextBoxColumn
        Dim headerCell4 As New DatagridViewButtonHeaderCell()
        headerCell4.ToolTipText = "Efficiency"
        headerCell4.Text = "Efficiency"
        column4.SortMode = DataGridViewColumnSortMode.NotSortable
        column4.HeaderCell = headerCell4
        column4.ReadOnly = True
        column4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column4.Resizable = DataGridViewTriState.True
        DataGridViewMotor.Columns.Add(column4)
        AddHandler headerCell4.ButtonCheckedChanged, AddressOf SetMotors

        Dim column5 As New DataGridViewTextBoxColumn
        Dim headerCell5 As New DatagridViewButtonHeaderCell()
        ' vbNewLine splits the tooltip over two lines, while the header itself shows the
        ' abbreviated one-line text.
        headerCell5.ToolTipText = "Starting Current" & vbNewLine & "Multiplier"
        headerCell5.Text = "Starting Current Mult."
        column5.SortMode = DataGridViewColumnSortMode.NotSortable
        column5.HeaderCell = headerCell5
        column5.ReadOnly = True
        column5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column5.Resizable = DataGridViewTriState.True
        column5.MinimumWidth = 150
        DataGridViewMotor.Columns.Add(column5)
        AddHandler headerCell5.ButtonCheckedChanged, AddressOf SetMotors

        Dim column6 As New DataGridViewTextBoxColumn
        Dim headerCell6 As New DatagridViewButtonHeaderCell()
        headerCell6.ToolTipText = "Starting Duration (s)"
        headerCell6.Text = "Starting Duration"
        column6.SortMode = DataGridViewColumnSortMode.NotSortable
        column6.HeaderCell = headerCell6
        column6.ReadOnly = True
        column6.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column6.Resizable = DataGridViewTriState.True
        column6.MinimumWidth = 150
        DataGridViewMotor.Columns.Add(column6)
        AddHandler headerCell6.ButtonCheckedChanged, AddressOf SetMotors

        ' Unlike the button columns, this one gets a Name, which gives it a key in the Columns
        ' collection so it can be found by name rather than by position.
        Dim column9 As New DataGridViewTextBoxColumn
        column9.Name = "MotorVDCheck"
        ' The header cell goes into a class field rather than a local, so the cell stays reachable
        ' after this method returns; a new instance replaces any earlier one on every call.
        MotorStartVoltageDropCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell
        MotorStartVoltageDropCheckBoxCell.ToolTipText = "Motor Starting Voltage Drop Check"
        MotorStartVoltageDropCheckBoxCell.Text = "Starting VD Check"
        column9.SortMode = DataGridViewColumnSortMode.NotSortable
        column9.HeaderCell = MotorStartVoltageDropCheckBoxCell
        ' HeaderText is emptied after the custom header cell is attached, so the header shows only
        ' what the check-box cell draws from its own Text.
        column9.HeaderText = ""
        column9.Width = 50
        column9.ReadOnly = True
        column9.Resizable = DataGridViewTriState.True
        column9.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column9.MinimumWidth = 150
        DataGridViewMotor.Columns.Add(column9)
        ' Check-box changes on this header reach SetMotorChecked, the same handler used by the
        ' short-circuit contribution header below.
        AddHandler MotorStartVoltageDropCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetMotorChecked


        ' Added after the VD check column even though its variable number is lower, so the limit
        ' column sits directly to the right of its check column.
        Dim column7 As New DataGridViewTextBoxColumn
        Dim headerCell7 As New DatagridViewButtonHeaderCell()
        headerCell7.ToolTipText = "Starting Voltage Drop Limit (%)"
        headerCell7.Text = "Starting VD Limit"
        column7.Width = 120
        column7.SortMode = DataGridViewColumnSortMode.NotSortable
        column7.HeaderCell = headerCell7
        column7.ReadOnly = True
        column7.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        column7.Resizable = DataGridViewTriState.True
        DataGridViewMotor.Columns.Add(column7)
        AddHandler headerCell7.ButtonCheckedChanged, AddressOf SetMotors

        ' The short-circuit contribution column exists only when _phase is exactly 3. For any
        ' other value, such as 1, the grid ends at Starting VD Limit with seven columns.
        If _phase = 3 Then
            Dim column11 As New DataGridViewTextBoxColumn
            column11.Name = "MotorContribution"
            ' MotorContributionCheckBoxCell is assigned only inside this branch. When _phase is
            ' not 3, the field keeps whatever value it held before this call.
            MotorContributionCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell
            MotorContributionCheckBoxCell.ToolTipText = "Motor Contribution to Short Circuit Capacity"
            MotorContributionCheckBoxCell.Text = "SC Contrib."
            column11.SortMode = DataGridViewColumnSortMode.NotSortable
            column11.HeaderCell = MotorContributionCheckBoxCell
            column11.HeaderText = ""
            ' A 75-pixel width fits the short "SC Contrib." label.
            column11.Width = 75
            column11.ReadOnly = True
            column11.Resizable = DataGridViewTriState.True
            column11.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DataGridViewMotor.Columns.Add(column11)
            ' Both check-box headers share SetMotorChecked, so that one handler serves both the VD
            ' check column and this contribution column.
            AddHandler MotorContributionCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetMotorChecked

        End If

    End Sub
#End Region

#End Region


End Class
