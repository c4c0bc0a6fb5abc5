' Builds the columns of the protective-device grid DataGridViewPD by appending nineteen read-only,
' unsortable, non-resizable text columns whose headers are custom button or checkbox cells. When
' the global core regulation is UL489, the headers for the residual-current columns and the
' breaking-capacity column use different wording. Button headers on the device and
' residual-current columns report to SetPDButtonChecked, and the Poles, class, disconnection-time
' and RDF button headers report to SetPDOtherButtonChecked. Every checkbox header reports to
' SetRCDAdditionalProtectionCheckBoxChecked, and its cell is stored in a field, so it outlives
' this method. Because columns are appended, each column's index is its position in this sequence.
Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Expects an empty column collection: nothing is cleared first, so every call appends another
    ''' full set of nineteen columns after any already present.
    ''' </summary>
    Private Sub InitPDGrid()

        Dim columnPD As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellPD As New DatagridViewButtonHeaderCell()

        ' Button headers keep their caption in Text and their hover hint in ToolTipText; the
        ' column's own HeaderText is never set for these columns.
        buttonHeaderCellPD.ToolTipText = "Select the overcurrent protective device"
        buttonHeaderCellPD.Text = "Overcurrent Protective device"

        ' Text box columns sort automatically by default, so a header click would also reorder
        ' rows; NotSortable leaves header clicks to the custom header cell.
        columnPD.SortMode = DataGridViewColumnSortMode.NotSortable
        columnPD.HeaderCell = buttonHeaderCellPD
        ' Only this column and the next one leave AutoSizeMode at its inherited value and set
        ' MinimumWidth instead of Width, so they follow the grid's auto-size mode but never shrink
        ' below 250 and 150 pixels.
        columnPD.MinimumWidth = 250
        columnPD.ReadOnly = True
        ' Frozen columns must form a block starting at the left edge; as the first column added,
        ' this one stays in view while the rest scroll horizontally.
        columnPD.Frozen = True
        columnPD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnPD.Resizable = DataGridViewTriState.False
        ' The extra parentheses around the argument change nothing here; this column lands at
        ' index 0 and the RCD column at index 1.
        DataGridViewPD.Columns.Add((columnPD))
        ' The device column and the residual-current column share SetPDButtonChecked, so that
        ' handler receives events from both header cells.
        AddHandler buttonHeaderCellPD.ButtonCheckedChanged, AddressOf SetPDButtonChecked


        ' Defaults used for every regulation except UL489. Protection1 is the long name,
        ' Protection2 the class caption and Protection3 the short name used in the "not required"
        ' caption.
        Dim Protection1 As String = "RCD"
        Dim Protection2 As String = "RCD Class"
        Dim Protection3 As String = "RCD"
        ' Under UL489 the residual-current header reads "Ground fault device" with tooltip "Select
        ' the Ground fault device", instead of "RCD" and "Select the RCD".
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.UL489 Then
            Protection1 = "Ground fault device"
            Protection2 = "GF Class"
            Protection3 = "GF device"
        End If

        Dim columnRCD As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellRCD As New DatagridViewButtonHeaderCell()

        buttonHeaderCellRCD.ToolTipText = "Select the " & Protection1
        buttonHeaderCellRCD.Text = Protection1

        columnRCD.SortMode = DataGridViewColumnSortMode.NotSortable
        columnRCD.MinimumWidth = 150
        ' The header cell is attached before the column is added, so the grid never shows this
        ' column with a default header.
        columnRCD.HeaderCell = buttonHeaderCellRCD
        columnRCD.ReadOnly = True
        columnRCD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnRCD.Resizable = DataGridViewTriState.False

        DataGridViewPD.Columns.Add((columnRCD))
        AddHandler buttonHeaderCellRCD.ButtonCheckedChanged, AddressOf SetPDButtonChecked

        Dim columnPDPoles As New DataGridViewTextBoxColumn()
        Dim buttonHeaderCellPDPoles As New DatagridViewButtonHeaderCell()

        buttonHeaderCellPDPoles.ToolTipText = "Protective device poles"
        buttonHeaderCellPDPoles.Text = "Poles"

        columnPDPoles.SortMode = DataGridViewColumnSortMode.NotSortable
        ' With AutoSizeMode None, Width 80 stays fixed whatever auto-size mode the grid uses;
        ' Resizable False also stops the user from dragging it.
        columnPDPoles.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnPDPoles.Width = 80
        columnPDPoles.HeaderCell = buttonHeaderCellPDPoles
        columnPDPoles.ReadOnly = True
        columnPDPoles.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnPDPoles.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnPDPoles))
        ' SetPDOtherButtonChecked is shared by the Poles, class, disconnection-time and RDF
        ' headers.
        AddHandler buttonHeaderCellPDPoles.ButtonCheckedChanged, AddressOf SetPDOtherButtonChecked

        Dim columnProrectionClass As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellProrectionClass As New DatagridViewButtonHeaderCell()
        ' Tooltip and caption draw on different labels: outside UL489 they read "RCD class type"
        ' and "RCD Class", and under UL489 "Ground fault device class type" and "GF Class".
        buttonHeaderCellProrectionClass.ToolTipText = Protection1 & " class type"
        buttonHeaderCellProrectionClass.Text = Protection2

        columnProrectionClass.SortMode = DataGridViewColumnSortMode.NotSortable
        columnProrectionClass.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnProrectionClass.Width = 80
        columnProrectionClass.HeaderCell = buttonHeaderCellProrectionClass
        columnProrectionClass.ReadOnly = True
        columnProrectionClass.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnProrectionClass.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnProrectionClass))
        AddHandler buttonHeaderCellProrectionClass.ButtonCheckedChanged, AddressOf SetPDOtherButtonChecked

        Dim columnUseRCDAdditionProtection As New DataGridViewTextBoxColumn()
        ' The checkbox columns get a Name, unlike the button columns, so they can be looked up by
        ' name as well as by index.
        columnUseRCDAdditionProtection.Name = "RCDAdditionalProtection"
        ' Stored in a field rather than a local, so the checkbox state stays reachable from other
        ' members after InitPDGrid returns.
        RCDAdditionalProrectionCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        RCDAdditionalProrectionCheckBoxCell.ToolTipText = "Use overcurrent protective device for earth fault protection"
        RCDAdditionalProrectionCheckBoxCell.Text = "Use OCPD for earth fault"
        columnUseRCDAdditionProtection.SortMode = DataGridViewColumnSortMode.NotSortable
        columnUseRCDAdditionProtection.HeaderCell = RCDAdditionalProrectionCheckBoxCell
        ' HeaderText writes into the current header cell's value, so it is cleared only after the
        ' custom cell is attached; the cell's Text is then the only caption set on it.
        columnUseRCDAdditionProtection.HeaderText = ""
        columnUseRCDAdditionProtection.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnUseRCDAdditionProtection.Width = 160
        columnUseRCDAdditionProtection.ReadOnly = True
        columnUseRCDAdditionProtection.Resizable = DataGridViewTriState.False
        columnUseRCDAdditionProtection.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((columnUseRCDAdditionProtection))
        ' SetRCDAdditionalProtectionCheckBoxChecked also receives the AFDD, AFDD-not-required,
        ' residual-current-not-required, hide-kA, hide-details and SPD checkbox events, so it has
        ' to tell the sending cell apart.
        AddHandler RCDAdditionalProrectionCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        Dim columnUseAFDD As New DataGridViewTextBoxColumn()
        columnUseAFDD.Name = "AFDD"
        afddCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        afddCheckBoxCell.ToolTipText = "Use AFDD"
        afddCheckBoxCell.Text = "AFDD"
        columnUseAFDD.SortMode = DataGridViewColumnSortMode.NotSortable
        columnUseAFDD.HeaderCell = afddCheckBoxCell
        columnUseAFDD.HeaderText = ""
        columnUseAFDD.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnUseAFDD.Width = 100
        columnUseAFDD.ReadOnly = True
        columnUseAFDD.Resizable = DataGridViewTriState.False
        columnUseAFDD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((columnUseAFDD))
        ' Handled by the same checkbox handler as the previous column.
        AddHandler afddCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        Dim columnAFDDNotRequired As New DataGridViewTextBoxColumn()
        columnAFDDNotRequired.Name = "AFDDNOTREQUIRED"
        afddNotRCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        afddNotRCheckBoxCell.ToolTipText = "AFDD Not Required"
        afddNotRCheckBoxCell.Text = "AFDD Not Required"
        columnAFDDNotRequired.SortMode = DataGridViewColumnSortMode.NotSortable
        columnAFDDNotRequired.HeaderCell = afddNotRCheckBoxCell
        columnAFDDNotRequired.HeaderText = ""
        columnAFDDNotRequired.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnAFDDNotRequired.Width = 150
        columnAFDDNotRequired.ReadOnly = True
        columnAFDDNotRequired.Resizable = DataGridViewTriState.False
        columnAFDDNotRequired.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((columnAFDDNotRequired))
        AddHandler afddNotRCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        Dim columnRCDNotRequired As New DataGridViewTextBoxColumn()
        columnRCDNotRequired.Name = "RCDNOTREQUIRED"
        RCDNotRCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        ' Tooltip uses the long name and caption the short one: "RCD not required" for both
        ' outside UL489, and "Ground fault device not required" over "GF device not required"
        ' under UL489.
        RCDNotRCheckBoxCell.ToolTipText = Protection1 & " not required"
        RCDNotRCheckBoxCell.Text = Protection3 & " not required"
        columnRCDNotRequired.SortMode = DataGridViewColumnSortMode.NotSortable
        columnRCDNotRequired.HeaderCell = RCDNotRCheckBoxCell
        columnRCDNotRequired.HeaderText = ""
        columnRCDNotRequired.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnRCDNotRequired.Width = 150
        columnRCDNotRequired.ReadOnly = True
        columnRCDNotRequired.Resizable = DataGridViewTriState.False
        columnRCDNotRequired.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((columnRCDNotRequired))
        AddHandler RCDNotRCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        ' Disconnection-time column at index 8, handled by the shared non-device button handler.
        Dim columnPDDisconnectionTime As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellPDDisconnectionTime As New DatagridViewButtonHeaderCell()

        buttonHeaderCellPDDisconnectionTime.ToolTipText = "Max. Permitted Disconnection Time"
        buttonHeaderCellPDDisconnectionTime.Text = "Max disc. time"
        columnPDDisconnectionTime.SortMode = DataGridViewColumnSortMode.NotSortable
        columnPDDisconnectionTime.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnPDDisconnectionTime.Width = 100
        columnPDDisconnectionTime.HeaderCell = buttonHeaderCellPDDisconnectionTime
        columnPDDisconnectionTime.ReadOnly = True
        columnPDDisconnectionTime.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnPDDisconnectionTime.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnPDDisconnectionTime))
        AddHandler buttonHeaderCellPDDisconnectionTime.ButtonCheckedChanged, AddressOf SetPDOtherButtonChecked

        ' Index 9; only the header wording depends on the regulation, and column width, name and
        ' handler are the same either way.
        Dim HideKA As New DataGridViewTextBoxColumn
        HideKA.Name = "HideKA"
        HideKACheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()
        ' Example: under UL489 the caption reads "Hide AIC"; under any other regulation it reads
        ' "Hide Icu".
        If ElectricalOMCommon.GlobalData.CoreRegulation = ElectricalOMCommon.GlobalData.EnumCoreRegulation.UL489 Then
            HideKACheckBoxCell.ToolTipText = "Hide device interrupting rating - AIC (kA)"
            HideKACheckBoxCell.Text = "Hide AIC"
        Else
            HideKACheckBoxCell.ToolTipText = "Hide device breaking capacity rating - Icu (kA)"
            HideKACheckBoxCell.Text = "Hide Icu"
        End If

        HideKA.SortMode = DataGridViewColumnSortMode.NotSortable
        HideKA.HeaderCell = HideKACheckBoxCell
        HideKA.HeaderText = ""
        HideKA.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        HideKA.Width = 100
        HideKA.ReadOnly = True
        HideKA.Resizable = DataGridViewTriState.False
        HideKA.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((HideKA))


        ' Attaching the handler after the column is added is harmless, because the subscription is
        ' on the header cell object, not on the grid.
        AddHandler HideKACheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        ' Hide-details column at index 10, with the same field and handler pattern as the other
        ' checkbox headers.
        Dim HidePDdetails As New DataGridViewTextBoxColumn
        HidePDdetails.Name = "HidePDdetails"
        HidePDCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        HidePDCheckBoxCell.ToolTipText = "Hide device details"
        HidePDCheckBoxCell.Text = "Hide PD details"

        HidePDdetails.SortMode = DataGridViewColumnSortMode.NotSortable
        HidePDdetails.HeaderCell = HidePDCheckBoxCell
        HidePDdetails.HeaderText = ""
        HidePDdetails.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        HidePDdetails.Width = 100
        HidePDdetails.ReadOnly = True
        HidePDdetails.Resizable = DataGridViewTriState.False
        HidePDdetails.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((HidePDdetails))
        AddHandler HidePDCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        ' The In/Ir header gets no ButtonCheckedChanged handler in this method, and neither do the
        ' Ib, motor overload, device settings, Zs and Max. Zs headers.
        Dim columnPDRating As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellPDRating As New DatagridViewButtonHeaderCell()

        buttonHeaderCellPDRating.ToolTipText = "Device rating - In/Ir"
        buttonHeaderCellPDRating.Text = "In/Ir"

        columnPDRating.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnPDRating.Width = 80
        columnPDRating.SortMode = DataGridViewColumnSortMode.NotSortable
        columnPDRating.HeaderCell = buttonHeaderCellPDRating
        columnPDRating.ReadOnly = True
        columnPDRating.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnPDRating.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnPDRating))


        ' Design current column at index 12, fixed at 80 pixels.
        Dim columnIb As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellIb As New DatagridViewButtonHeaderCell()

        buttonHeaderCellIb.ToolTipText = "Design current - Ib"
        buttonHeaderCellIb.Text = "Ib"

        columnIb.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnIb.Width = 80
        columnIb.SortMode = DataGridViewColumnSortMode.NotSortable
        columnIb.HeaderCell = buttonHeaderCellIb
        columnIb.ReadOnly = True
        columnIb.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnIb.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnIb))

        ' RDF column at index 13; among the columns after the disconnection-time column, this is
        ' the only button header that gets a handler here.
        Dim rdf As New DataGridViewTextBoxColumn
        Dim rdfHeaderCell As New DatagridViewButtonHeaderCell()

        rdfHeaderCell.ToolTipText = "RDF - Rrated Diversity Factor (EN 61439-1:2011)"
        rdfHeaderCell.Text = "RDF (Ib/RDF)"

        rdf.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        rdf.Width = 100
        rdf.SortMode = DataGridViewColumnSortMode.NotSortable
        rdf.HeaderCell = rdfHeaderCell
        rdf.ReadOnly = True
        rdf.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        rdf.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((rdf))
        AddHandler rdfHeaderCell.ButtonCheckedChanged, AddressOf SetPDOtherButtonChecked

        ' Motor overload column at index 14, fixed at 110 pixels.
        Dim motorOverload As New DataGridViewTextBoxColumn
        Dim motorOverloadHeaderCell As New DatagridViewButtonHeaderCell()

        motorOverloadHeaderCell.ToolTipText = "Motor Overload"
        motorOverloadHeaderCell.Text = "Motor overload"

        motorOverload.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        motorOverload.Width = 110
        motorOverload.SortMode = DataGridViewColumnSortMode.NotSortable
        motorOverload.HeaderCell = motorOverloadHeaderCell
        motorOverload.ReadOnly = True
        motorOverload.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        motorOverload.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((motorOverload))

        ' Device settings column at index 15; at 300 pixels it is the widest fixed-width column in
        ' the grid.
        Dim PDTripSetting As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellPDTripunit As New DatagridViewButtonHeaderCell()

        buttonHeaderCellPDTripunit.ToolTipText = "Device Settings"
        buttonHeaderCellPDTripunit.Text = "Device Settings"

        PDTripSetting.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        PDTripSetting.Width = 300
        PDTripSetting.SortMode = DataGridViewColumnSortMode.NotSortable
        PDTripSetting.HeaderCell = buttonHeaderCellPDTripunit
        PDTripSetting.ReadOnly = True
        PDTripSetting.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        PDTripSetting.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((PDTripSetting))

        ' SPD column at index 16 is the last checkbox header, named "SPDDB", and it shares the
        ' common checkbox handler.
        Dim SPD As New DataGridViewTextBoxColumn
        SPD.Name = "SPDDB"
        SPDCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()

        SPDCheckBoxCell.ToolTipText = "SPD"
        SPDCheckBoxCell.Text = "SPD"

        SPD.SortMode = DataGridViewColumnSortMode.NotSortable
        SPD.HeaderCell = SPDCheckBoxCell
        SPD.HeaderText = ""
        SPD.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        SPD.Width = 150
        SPD.ReadOnly = True
        SPD.Resizable = DataGridViewTriState.False
        SPD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewPD.Columns.Add((SPD))
        AddHandler SPDCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetRCDAdditionalProtectionCheckBoxChecked

        ' Zs and Max. Zs close the sequence at indices 17 and 18, each fixed at 80 pixels with
        ' identical tooltip and caption.
        Dim columnZs As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellZs As New DatagridViewButtonHeaderCell()

        buttonHeaderCellZs.ToolTipText = "Zs(Ω)"
        buttonHeaderCellZs.Text = "Zs(Ω)"

        columnZs.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnZs.Width = 80
        columnZs.SortMode = DataGridViewColumnSortMode.NotSortable
        columnZs.HeaderCell = buttonHeaderCellZs
        columnZs.ReadOnly = True
        columnZs.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnZs.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnZs))

        ' Last column added; any column inserted before it shifts its index.
        Dim columnMaxZs As New DataGridViewTextBoxColumn
        Dim buttonHeaderCellMaxZs As New DatagridViewButtonHeaderCell()

        buttonHeaderCellMaxZs.ToolTipText = "Max. Zs(Ω)"
        buttonHeaderCellMaxZs.Text = "Max. Zs(Ω)"

        columnMaxZs.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        columnMaxZs.Width = 80
        columnMaxZs.SortMode = DataGridViewColumnSortMode.NotSortable
        columnMaxZs.HeaderCell = buttonHeaderCellMaxZs
        columnMaxZs.ReadOnly = True
        columnMaxZs.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        columnMaxZs.Resizable = DataGridViewTriState.False
        DataGridViewPD.Columns.Add((columnMaxZs))
    End Sub

End Class
