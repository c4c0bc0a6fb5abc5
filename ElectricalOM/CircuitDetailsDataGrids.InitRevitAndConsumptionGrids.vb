' Builds the column sets of two grids on this control, DataGridViewRevit and
' DataGridViewConsumption. Each column is a fixed-width, centred, read-only, unsortable text
' column whose header is a DatagridViewButtonHeaderCell. The visible label and tooltip live on
' that header cell's own Text and ToolTipText, while the column's HeaderText is blanked. Some
' header cells have their ButtonCheckedChanged event routed to SetRevitSync or SetConsumption, so
' toggling those headers reaches a handler; the other headers are plain labels. Both init methods
' only append columns, so running one a second time would add a second full set to its grid.
Imports System.ComponentModel
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

#Region "Init"
    ''' <summary>
    ''' Adds eight columns to DataGridViewRevit in display order: RevitID (width 100), RevitFamily
    ''' (200), then six sync-exclude columns of 135 each. That gives a fixed total width of 100 +
    ''' 200 + 6 × 135 = 1110 pixels. Only the six exclude headers are wired to SetRevitSync; the ID
    ''' and family headers get no handler here.
    ''' </summary>
    Private Sub InitReviGtrid()
        ' One variable is reused for every column, and each block assigns a fresh column before
        ' configuring it, so no two blocks configure the same instance.
        Dim dataGridViewTextBoxColumn As New DataGridViewTextBoxColumn
        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        ' Name is the key for Columns(name) and row.Cells(name) lookups, and it is kept separate
        ' from the visible label set on the header cell.
        dataGridViewTextBoxColumn.Name = "RevitID"
        Dim dataGridViewHeaderCell As New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit ID"
        dataGridViewHeaderCell.Text = "Revit ID"
        ' NotSortable means a header click never re-sorts the rows, so rows stay in the order they
        ' are added.
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        ' HeaderCell must be assigned before HeaderText is cleared, because HeaderText writes to
        ' whatever header cell the column holds at that moment; swapping the two lines would blank
        ' the default cell that is about to be replaced.
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        ' A blank HeaderText leaves the header's visible label to the button header cell's own
        ' Text property, set above.
        dataGridViewTextBoxColumn.HeaderText = ""
        ' ReadOnly blocks in-place editing by the user; code can still set cell values.
        dataGridViewTextBoxColumn.ReadOnly = True
        ' Resizable False together with AutoSizeMode None pins the column at the Width given, so
        ' neither cell content nor user dragging changes the layout.
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 100
        ' Columns.Add appends, so column indexes follow the order of these blocks: RevitID is
        ' index 0 and RevitExcFCKind is index 7.
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitFamily"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Family"
        dataGridViewHeaderCell.Text = "Revit Family"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ' RevitFamily, at 200, is the widest column in this grid.
        dataGridViewTextBoxColumn.Width = 200
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        ' From this column on, each header gets a handler attached immediately after its column is
        ' added.
        dataGridViewTextBoxColumn.Name = "RevitExcDesc"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Description"
        dataGridViewHeaderCell.Text = "Sync Exclude Description"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        ' The subscription is made while the variable still points at this column's header cell;
        ' if it were moved below the next New DatagridViewButtonHeaderCell, it would attach to the
        ' following column's header instead.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitExcLength"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Length"
        dataGridViewHeaderCell.Text = "Sync Exclude Length"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        ' Every exclude column shares SetRevitSync as its handler, so that handler receives events
        ' from six different headers and must tell them apart from what the event passes it.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitExcCabl"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Cable"
        dataGridViewHeaderCell.Text = "Sync Exclude Cable"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        ' Same ordering rule as above: subscribe before the variable is reassigned to the device
        ' column's header.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitExcDev"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Device"
        dataGridViewHeaderCell.Text = "Sync Exclude Device"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        ' FC stands in the label for Final Circuit, as the tooltip spells out; the shorter label
        ' fits the shared 135-pixel width.
        dataGridViewTextBoxColumn.Name = "RevitExcFCLoad"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Final Circuit Load"
        dataGridViewHeaderCell.Text = "Sync Exclude FC Load"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitExcFCPoints"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Final Circuit Points"
        dataGridViewHeaderCell.Text = "Sync Exclude FC Points"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "RevitExcFCKind"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Revit Sync Exclude Final Circuit Kind"
        dataGridViewHeaderCell.Text = "Sync Exclude FC Kind"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 135
        DataGridViewRevit.Columns.Add(dataGridViewTextBoxColumn)
        ' This is the last column of the Revit grid, index 7, and the sixth and last header wired
        ' to SetRevitSync.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetRevitSync

    End Sub

    ''' <summary>
    ''' Adds five columns to DataGridViewConsumption: Kind (180), kWatts_consumption (150),
    ''' HoursUsePerDay (150), CProfile (300) and kWhYear (100), which comes to 880 pixels in all.
    ''' Only the hours-per-day and utilisation-profile headers are wired, both to SetConsumption;
    ''' the kind, diversified kW and kWh per year headers carry no handler here.
    ''' </summary>
    Private Sub InitConsumptionGrid()
        Dim dataGridViewTextBoxColumn As New DataGridViewTextBoxColumn
        ' As in the Revit grid, each block assigns a fresh column and header cell before
        ' configuring them.
        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "Kind"
        Dim dataGridViewHeaderCell As New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Element kind"
        dataGridViewHeaderCell.Text = "Kind"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 180
        DataGridViewConsumption.Columns.Add(dataGridViewTextBoxColumn)

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        ' The column Name kWatts_consumption differs from its header label Diversified kW, and
        ' lookups by name must use the Name.
        dataGridViewTextBoxColumn.Name = "kWatts_consumption"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Diversified kWatts"
        dataGridViewHeaderCell.Text = "Diversified kW"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 150
        DataGridViewConsumption.Columns.Add(dataGridViewTextBoxColumn)

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "HoursUsePerDay"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Hours use per day"
        dataGridViewHeaderCell.Text = "Hours use per day"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 150
        DataGridViewConsumption.Columns.Add(dataGridViewTextBoxColumn)
        ' Subscribed while the variable still holds this header cell, before it moves on to the
        ' CProfile header.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetConsumption

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        dataGridViewTextBoxColumn.Name = "CProfile"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "Utilisation profile"
        dataGridViewHeaderCell.Text = "Utilisation profile"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ' CProfile, at 300, is the widest consumption column.
        dataGridViewTextBoxColumn.Width = 300
        DataGridViewConsumption.Columns.Add(dataGridViewTextBoxColumn)
        ' Both wired headers feed SetConsumption, so that one handler receives events from two
        ' different columns.
        AddHandler dataGridViewHeaderCell.ButtonCheckedChanged, AddressOf SetConsumption

        dataGridViewTextBoxColumn = New DataGridViewTextBoxColumn()
        ' kWhYear is the last column, index 4, and like Kind and kWatts_consumption it has no
        ' handler attached.
        dataGridViewTextBoxColumn.Name = "kWhYear"
        dataGridViewHeaderCell = New DatagridViewButtonHeaderCell
        dataGridViewHeaderCell.ToolTipText = "kWh / Year"
        dataGridViewHeaderCell.Text = "kWh / Year"
        dataGridViewTextBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        dataGridViewTextBoxColumn.HeaderCell = dataGridViewHeaderCell
        dataGridViewTextBoxColumn.HeaderText = ""
        dataGridViewTextBoxColumn.ReadOnly = True
        dataGridViewTextBoxColumn.Resizable = DataGridViewTriState.False
        dataGridViewTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        dataGridViewTextBoxColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        dataGridViewTextBoxColumn.Width = 100
        ' Because it is appended last, this column sits at the right-hand edge of the 880-pixel
        ' layout.
        DataGridViewConsumption.Columns.Add(dataGridViewTextBoxColumn)

    End Sub

#End Region

End Class
