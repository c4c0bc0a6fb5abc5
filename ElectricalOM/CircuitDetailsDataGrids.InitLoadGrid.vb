' Builds the column set of DataGridViewLoad, one column per load property, in a fixed
' left-to-right order. Every column is a read-only, non-sortable, fixed-width text column whose
' header is replaced by a custom header cell. Checkbox headers route to SetActiveCheckBoxChecked
' and most button headers route to SetLoads, so in this file changes are offered through header
' events rather than by typing into cells. Several header captions and tooltips, and whether the
' continuous-load column is visible, depend on GlobalData.CoreRegulation at the moment
' InitLoadGrid runs. Later changes to that setting are not reflected here.
Imports ElectricalOMCommon

Partial Public Class CircuitDetailsDataGrids
    Inherits UserControl



    ''' <summary>
    ''' Appends 20 columns and wires their header events. Counted from the first column added here,
    ''' the indexes run Active 0, Kind 1, Watt 2, Amps 3, Points 4, PowerFactor 5, Harmonics 6,
    ''' Diversity 7, TotalLoad 8, ContinuousLoad 9, TotalWatts 10, DiversifiedLoad 11, Equipment
    ''' type 12, Board load type 13, Existing 14, Display options 15, board location 16, Notes 17,
    ''' DBFaultRating 18, DBFaultType 19. Nothing is cleared first and handlers are added on every
    ''' call, so a second call would append a second full set of columns and handlers.
    ''' </summary>
    Private Sub InitLoadGrid()
        ' Active load column with a checkbox header
        Dim newColumn = New DataGridViewTextBoxColumn With {.Name = "Active"}

        ' The checkbox header is kept in a class-level field rather than a local, so it stays
        ' reachable through that field after this method returns. The button headers below are
        ' reachable only through their columns.
        ActiveLoadeaderCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {
            .ToolTipText = "Select Active",
            .Text = "Active"}

        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = ActiveLoadeaderCheckBoxCell
        ' HeaderText writes into whatever header cell the column holds at that moment. It is
        ' therefore set after HeaderCell, so the blank goes to the custom cell. The caption is
        ' carried in the custom cell's Text property instead.
        newColumn.HeaderText = ""
        newColumn.Width = 50
        ' The fixed Width only holds because AutoSizeMode is None and Resizable is False.
        ' Otherwise the grid or the user could change it.
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ' Cells cannot be edited in place. In this method the only interactive parts of the column
        ' are the header cells.
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLoad.Columns.Add(newColumn)

        ' The same handler is attached to four checkbox headers in this method: Active, Total
        ' load, Continuous Load and Existing. Any one of them can raise it.
        AddHandler ActiveLoadeaderCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetActiveCheckBoxChecked

        ' Load Kind
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Kind"}

        ' HeaderCell is a single local that is reassigned with a new instance for each column.
        ' Each AddHandler must therefore come after its assignment and before the next New, or the
        ' handler would land on the wrong column's header.
        Dim HeaderCell As New DatagridViewButtonHeaderCell With {
        .ToolTipText = "Set the kind",
        .Text = "Kind"
    }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 180

        DataGridViewLoad.Columns.Add(newColumn)

        ' SetLoads is shared by 14 button headers in this method. Every header from Kind through
        ' the fault ratings uses it, except Design kW and Design Amps.
        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        ' Load Watts
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Watt"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the watts per point",
            .Text = "Watts/Point"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 100
        DataGridViewLoad.Columns.Add(newColumn)

        ' The watts column is wired like Kind. Only its Name, caption, tooltip and width of 100
        ' differ.
        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        ' Load amps
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Amps"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the amps per point",
            .Text = "Amps/Point"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 100
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads


        ' Load points
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Points"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the installation points",
            .Text = "Inst. points"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Width = 80
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLoad.Columns.Add(newColumn)

        ' Installation points also go through the shared SetLoads handler.
        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        'Power Factor
        newColumn = New DataGridViewTextBoxColumn With {.Name = "PowerFactor"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the power factor",
            .Text = "cosφ"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 50
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads
        ' Harmonics
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Harmonics"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the 3rd Harmonics %",
            .Text = "3rd Harmonics"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 120
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        ' Diversity
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Diversity"}
        HeaderCell = New DatagridViewButtonHeaderCell
        ' Under OSSG the header reads Demand factor, and otherwise it reads Diversity. The column
        ' Name is "Diversity" in both cases, so finding the column by name works the same either
        ' way.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.OSSG Then
            HeaderCell.ToolTipText = "Set the Demand factor"
            HeaderCell.Text = "Demand factor"
        Else
            HeaderCell.ToolTipText = "Set the diversity factor"
            HeaderCell.Text = "Diversity"
        End If
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 90
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        ' Total Load
        Dim totalLoadColumn = New DataGridViewTextBoxColumn With {.Name = "TotalLoad"}
        ' Only the tooltip wording differs by regulation: load current under OSSG, design current
        ' (Ib) otherwise. Both describe the same choice between Amps/phase alone and Amps/phase x
        ' Points.
        TotalLoadeaderCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.OSSG Then
            TotalLoadeaderCheckBoxCell.ToolTipText = "If total load is checked then the load current is calculated based on the Amps/phase value." & vbCrLf &
                                                     "Otherwise based on Amps/phase x Points."
        Else
            TotalLoadeaderCheckBoxCell.ToolTipText = "If total load is checked then the design current (Ib) is calculated based on the Amps/phase value." & vbCrLf &
                                                     "Otherwise based on Amps/phase x Points."
        End If


        TotalLoadeaderCheckBoxCell.Text = "Total load"

        totalLoadColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        totalLoadColumn.HeaderCell = TotalLoadeaderCheckBoxCell
        totalLoadColumn.HeaderText = ""
        totalLoadColumn.ReadOnly = True
        totalLoadColumn.Resizable = DataGridViewTriState.False
        totalLoadColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        totalLoadColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        totalLoadColumn.Width = 50
        DataGridViewLoad.Columns.Add(totalLoadColumn)
        ' Total load shares SetActiveCheckBoxChecked with the other checkbox headers rather than
        ' using SetLoads.
        AddHandler TotalLoadeaderCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetActiveCheckBoxChecked
        ' Continuous
        Dim continuousLoadColumn = New DataGridViewTextBoxColumn With {.Name = "ContinuousLoad"}
        ' This checkbox header is also kept in a field. Its tooltip text is the same regardless of
        ' regulation, even though the column is only shown under OSSG.
        ColumnContinuousLoadCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {
            .ToolTipText = "A continuous load, as defined by the National Electrical Code, is a load where the maximum current is expected" & vbCrLf &
                           "to continue for three hours or more. Circuits serving such loads must be sized at 125% of the total load.",
            .Text = "Continuous Load"
        }
        continuousLoadColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        continuousLoadColumn.HeaderCell = ColumnContinuousLoadCheckBoxCell
        continuousLoadColumn.HeaderText = ""
        continuousLoadColumn.ReadOnly = True
        continuousLoadColumn.Resizable = DataGridViewTriState.False
        continuousLoadColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        continuousLoadColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        continuousLoadColumn.Width = 100
        ' The column is always added and only hidden outside OSSG. Every later column therefore
        ' keeps the same index under any regulation; for example, TotalWatts stays at 10 instead
        ' of shifting to 9.
        continuousLoadColumn.Visible = (GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.OSSG)
        DataGridViewLoad.Columns.Add(continuousLoadColumn)
        ' The handler is wired even when the column is hidden. A hidden header cannot be clicked,
        ' so in practice it only fires under OSSG.
        AddHandler ColumnContinuousLoadCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetActiveCheckBoxChecked

        'Total Watts
        newColumn = New DataGridViewTextBoxColumn With {.Name = "TotalWatts"}
        ' The default caption and tooltip are set in the initializer. The following If replaces
        ' both under OSSG, leaving the column Name TotalWatts unchanged.
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Design kWatts",
            .Text = "Design kW"
        }
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.OSSG Then
            HeaderCell.ToolTipText = "Full Load kWatts"
            HeaderCell.Text = "Full Load kW"
        End If
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 50
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' No ButtonCheckedChanged handler is attached to this header, unlike the input columns
        ' above. Clicking it reaches neither SetLoads nor SetActiveCheckBoxChecked from this
        ' method.
        DataGridViewLoad.Columns.Add(newColumn)

        ' Total amps
        newColumn = New DataGridViewTextBoxColumn With {.Name = "DiversifiedLoad"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Total Design load in Amperes",
            .Text = "Design Amps"
        }
        ' Under OSSG the caption becomes Sizing Load (A). The Name stays DiversifiedLoad, and as
        ' with Design kW, no header handler is attached.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.OSSG Then
            HeaderCell.ToolTipText = "Sizing Load Current is the sum of the total demand continuous and non-continuous loads including spare"
            HeaderCell.Text = "Sizing Load (A)"
        End If
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 120
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLoad.Columns.Add(newColumn)

        ' Equipment type
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Equipment type"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the Equipment type",
            .Text = "Equipment type"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 100
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)


        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads
        ' Board load type
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Board load type"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the Board load type",
            .Text = "Board load type"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 110
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        'Existing Checkbox 
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Existing"}

        ' Existing is the fourth checkbox header kept in a field. Per its tooltip it marks entries
        ' to exclude from checks; that exclusion itself happens outside this method.
        ExistingCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell With {
            .ToolTipText = "Existing installation - Exclude from checks",
            .Text = "Existing"
        }

        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = ExistingCheckBoxCell
        newColumn.HeaderText = ""
        newColumn.Width = 50
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewLoad.Columns.Add(newColumn)

        ' The Existing header is wired to the same handler as Active, Total load and Continuous
        ' Load.
        AddHandler ExistingCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetActiveCheckBoxChecked
        ' Optional display load columns
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Display options"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Display options",
            .Text = "Display options"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.Width = 130
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        ' Board location
        newColumn = New DataGridViewTextBoxColumn With {.Name = ColBoardLocation}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the location of the Board",
            .Text = "Board Location"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 180
        DataGridViewLoad.Columns.Add(newColumn)


        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads


        ' Notes
        newColumn = New DataGridViewTextBoxColumn With {.Name = "Notes"}
        ' Notes uses the same header wiring as the data columns and is given 180 pixels of width.
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set general notes",
            .Text = "Notes"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 180
        DataGridViewLoad.Columns.Add(newColumn)

        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        'Board Fault rating
        newColumn = New DataGridViewTextBoxColumn With {.Name = "DBFaultRating"}
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the board's peak fault rating",
            .Text = "Peak fault (kA)"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 180
        DataGridViewLoad.Columns.Add(newColumn)


        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads

        'Board Fault rating
        newColumn = New DataGridViewTextBoxColumn With {.Name = "DBFaultType"}
        ' The header comment above is repeated for this column. This one holds the RMS/1 s rating,
        ' as opposed to the peak rating in DBFaultRating, even though its Name says DBFaultType.
        HeaderCell = New DatagridViewButtonHeaderCell With {
            .ToolTipText = "Set the board's rms/1s fault rating",
            .Text = "RMS/1sec (kA)"
        }
        newColumn.SortMode = DataGridViewColumnSortMode.NotSortable
        newColumn.HeaderCell = HeaderCell
        newColumn.HeaderText = ""
        newColumn.ReadOnly = True
        newColumn.Resizable = DataGridViewTriState.False
        newColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        newColumn.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        newColumn.Width = 180
        DataGridViewLoad.Columns.Add(newColumn)


        ' This is the last header wired to SetLoads. With it, 14 headers share that handler, and
        ' Design kW and Design Amps remain the only button headers without one.
        AddHandler HeaderCell.ButtonCheckedChanged, AddressOf SetLoads


    End Sub


End Class
