' Builds the fixed column layout of two read-only result grids on the circuit details control: a
' voltage drop grid and an arc flash grid. InitVDGrid and InitArcFlashGrid each append columns to
' their grid in a set order. Each column gets a custom button or checkbox header cell, and some
' header events are hooked to handlers elsewhere in the partial class. The three checkbox header
' cells are stored in class fields, so other members can reach them after setup. The button header
' cells stay in locals and afterwards are reachable only through each column's HeaderCell. Nothing
' clears a grid first, so every call appends a full column set.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports Schematic.SchematicControl
Imports Schematic.Schematic
Imports DevExpress.XtraBars.Ribbon
Imports ElectricalOM.Conductor_Info
Imports ElectricalOM.CircuitDetailsDataGrids
Imports DevExpress.Printing.Core
Imports ElectricalOM.PDClass
Imports System.Net.Sockets
Imports System.Net.WebRequestMethods
Imports Newtonsoft.Json.Linq
Imports File = System.IO.File
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports RENVELOR
Imports Newtonsoft.Json
Imports ElectricalOM.Schematic.Createobject
Imports arfFormulas
Imports DevExpress.XtraPrinting.Native
Imports System.Net.Http
Imports ElectricalOM.ElementClassStandard
Imports MiviTro.Geometry
Imports ElectricalOM.gemConductor
Imports DevExpress.Utils.Frames
Imports DevExpress.XtraGauges.Core.Model
Imports ElectricalOM.Schematic
Imports ElectricalOM.Schematic.SchematicControl
Imports DevExpress.Charts.Native
Imports Force.DeepCloner
Imports ICSharpCode.SharpZipLib.Zip
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Xml.Serialization
Imports MiviTro.Geometry.Vector2Array
Imports MiviTro.Geometry.Point2D
Imports MiviTro.Reactor.Document
Imports MiviTro.Actions
Imports System.ServiceModel.Security
Imports System.Data.SqlClient
Imports DevExpress.Utils
Imports MiviTro.Utilities
Imports DevExpress.CodeParser
Imports CustomVDFObjects.VDCircuit
Imports ICSharpCode.SharpZipLib.Core
Imports DevExpress.Utils.Drawing


Partial Public Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds ten voltage drop columns to DataGridViewVD in display order: source, circuit and total
    ''' drop, limit, the split limit checkbox, the three fire-condition columns, then nominal and
    ''' load end volts. Column indexes follow the Add order, so inserting or moving a block shifts
    ''' the index of every later column. A repeated call appends a second set and points the
    ''' VDUseSplitLimit field at the newer header cell.
    ''' </summary>
    Private Sub InitVDGrid()
        ' Each column follows the same pattern: a text box column, a custom button header cell
        ' carrying the caption and tooltip, no sorting, read-only cells and no user resizing. Only
        ' the captions, a few widths and the attached handlers differ between blocks.
        Dim ColumnVDTo As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVDFrom As New DatagridViewButtonHeaderCell
        ButtonHeaderVDFrom.ToolTipText = "VD from source"
        ButtonHeaderVDFrom.Text = "From source"
        ' NotSortable keeps header clicks from reordering rows, so rows keep the order in which
        ' code added them.
        ColumnVDTo.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVDTo.HeaderCell = ButtonHeaderVDFrom
        ' ReadOnly blocks typing in the cells, so the values shown here reach the cells from code,
        ' not from the user.
        ColumnVDTo.ReadOnly = True
        ColumnVDTo.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' Resizable False stops the user dragging the column edge. No Width is set for this
        ' column, so it starts at the default width unless the grid's own sizing mode changes it.
        ColumnVDTo.Resizable = DataGridViewTriState.False
        ' On a grid with no columns this lands at index 0, and each later Add takes the next
        ' index.
        DataGridViewVD.Columns.Add(ColumnVDTo)

        Dim ColumnVD As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVD As New DatagridViewButtonHeaderCell
        ButtonHeaderVD.ToolTipText = "VD Withing the circuit"
        ButtonHeaderVD.Text = "Circuit"
        ColumnVD.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVD.HeaderCell = ButtonHeaderVD
        ColumnVD.ReadOnly = True
        ColumnVD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVD.Resizable = DataGridViewTriState.False
        DataGridViewVD.Columns.Add(ColumnVD)

        Dim ColumnTotalVD As New DataGridViewTextBoxColumn
        Dim ButtonHeaderTotalVD As New DatagridViewButtonHeaderCell
        ButtonHeaderTotalVD.ToolTipText = "Total VD"
        ButtonHeaderTotalVD.Text = "Total"
        ColumnTotalVD.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnTotalVD.HeaderCell = ButtonHeaderTotalVD
        ColumnTotalVD.ReadOnly = True
        ColumnTotalVD.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnTotalVD.Resizable = DataGridViewTriState.False
        DataGridViewVD.Columns.Add(ColumnTotalVD)

        Dim ColumnVDLimit As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVDLimit As New DatagridViewButtonHeaderCell
        ButtonHeaderVDLimit.ToolTipText = "Limit"
        ButtonHeaderVDLimit.Text = "Limit"
        ColumnVDLimit.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVDLimit.HeaderCell = ButtonHeaderVDLimit
        ColumnVDLimit.ReadOnly = True
        ColumnVDLimit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVDLimit.Resizable = DataGridViewTriState.False
        DataGridViewVD.Columns.Add(ColumnVDLimit)

        ' The split limit column is the first of the file's three checkbox-header columns. Its
        ' Name lets code find it by name in the Columns collection instead of by index.
        Dim ColumnUseSplitLimit As New DataGridViewTextBoxColumn
        ColumnUseSplitLimit.Name = "VDUseSplitLimit"
        ' The header cell goes into the VDUseSplitLimit field rather than a local, so it outlives
        ' this method and other members of the class can reach it and its event.
        VDUseSplitLimit = New DataGridViewColumnHeaderCheckBoxCell()
        VDUseSplitLimit.ToolTipText = "Use Split Limit"
        VDUseSplitLimit.Text = "Use Split Limit"
        ColumnUseSplitLimit.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnUseSplitLimit.HeaderCell = VDUseSplitLimit
        ' HeaderText is set after HeaderCell is assigned because the column writes HeaderText into
        ' the Value of whatever header cell it holds at that moment. Set before the swap, it would
        ' land on the default cell that is then discarded.
        ColumnUseSplitLimit.HeaderText = ""  ' Display the header cell as a checkbox.
        ColumnUseSplitLimit.Width = 100
        ' With AutoSizeMode None, this column opts out of the grid's auto-size mode, so the width
        ' set above stays at exactly 100 pixels.
        ColumnUseSplitLimit.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ColumnUseSplitLimit.ReadOnly = True
        ColumnUseSplitLimit.Resizable = DataGridViewTriState.False
        ColumnUseSplitLimit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewVD.Columns.Add(ColumnUseSplitLimit)
        ' A CheckBoxCheckedChanged from this header runs SetVDChecked. The handler is attached
        ' only after the column is already in the grid.
        AddHandler VDUseSplitLimit.CheckBoxCheckedChanged, AddressOf SetVDChecked

        ' MinimumWidth limits automatic sizing as well as user sizing. The floors are 180 pixels
        ' for fire length, 150 for each of the two fire percentages and 100 for each volts column.
        Dim ColumnVD_Fire_Length As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVD_Fire_Length As New DatagridViewButtonHeaderCell
        ButtonHeaderVD_Fire_Length.Text = "Cable length in fire(m)"
        ButtonHeaderVD_Fire_Length.ToolTipText = "Cable length in fire(m)"
        ColumnVD_Fire_Length.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVD_Fire_Length.HeaderCell = ButtonHeaderVD_Fire_Length
        ColumnVD_Fire_Length.ReadOnly = True
        ColumnVD_Fire_Length.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVD_Fire_Length.Resizable = DataGridViewTriState.False
        ColumnVD_Fire_Length.MinimumWidth = 180   'This make the user unable to shrink the column
        DataGridViewVD.Columns.Add(ColumnVD_Fire_Length)
        ' Of the VD grid's button headers, only this fire-length one is wired. It goes to SetVD,
        ' while the checkbox header above goes to SetVDChecked.
        AddHandler ButtonHeaderVD_Fire_Length.ButtonCheckedChanged, AddressOf SetVD

        ' This header and the fire limit header after it have no handler attached, unlike the fire
        ' length header just before them.
        Dim ColumnVD_Fire As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVD_Fire As New DatagridViewButtonHeaderCell
        ButtonHeaderVD_Fire.Text = "VD fire (%)"
        ButtonHeaderVD_Fire.ToolTipText = "Voltage drop in fire conditions"
        ColumnVD_Fire.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVD_Fire.HeaderCell = ButtonHeaderVD_Fire
        ColumnVD_Fire.ReadOnly = True
        ColumnVD_Fire.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVD_Fire.Resizable = DataGridViewTriState.False
        ColumnVD_Fire.MinimumWidth = 150   'This make the user unable to shrink the column
        DataGridViewVD.Columns.Add(ColumnVD_Fire)

        Dim ColumnVD_Fire_Limit As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVD_Fire_Limit As New DatagridViewButtonHeaderCell
        ButtonHeaderVD_Fire_Limit.Text = "VD fire Limit (%)"
        ButtonHeaderVD_Fire_Limit.ToolTipText = "Voltage drop Limit in fire conditions"
        ColumnVD_Fire_Limit.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVD_Fire_Limit.HeaderCell = ButtonHeaderVD_Fire_Limit
        ColumnVD_Fire_Limit.ReadOnly = True
        ColumnVD_Fire_Limit.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVD_Fire_Limit.Resizable = DataGridViewTriState.False
        ColumnVD_Fire_Limit.MinimumWidth = 150   'This make the user unable to shrink the column
        DataGridViewVD.Columns.Add(ColumnVD_Fire_Limit)

        Dim ColumnVoltsLine As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVoltsLine As New DatagridViewButtonHeaderCell
        ButtonHeaderVoltsLine.Text = "Nominal Volts"
        ButtonHeaderVoltsLine.ToolTipText = "Nominal Voltage"
        ColumnVoltsLine.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVoltsLine.HeaderCell = ButtonHeaderVoltsLine
        ColumnVoltsLine.ReadOnly = True
        ColumnVoltsLine.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVoltsLine.Resizable = DataGridViewTriState.False
        ColumnVoltsLine.MinimumWidth = 100   'This make the user unable to shrink the column
        DataGridViewVD.Columns.Add(ColumnVoltsLine)

        Dim ColumnVLoadEndVolts As New DataGridViewTextBoxColumn
        Dim ButtonHeaderVLoadEndVolts As New DatagridViewButtonHeaderCell
        ButtonHeaderVLoadEndVolts.Text = "Load End Volts"
        ButtonHeaderVLoadEndVolts.ToolTipText = "Load End Volts"
        ColumnVLoadEndVolts.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnVLoadEndVolts.HeaderCell = ButtonHeaderVLoadEndVolts
        ColumnVLoadEndVolts.ReadOnly = True
        ColumnVLoadEndVolts.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnVLoadEndVolts.Resizable = DataGridViewTriState.False
        ColumnVLoadEndVolts.MinimumWidth = 100   'This make the user unable to shrink the column
        DataGridViewVD.Columns.Add(ColumnVLoadEndVolts)


    End Sub
    ''' <summary>
    ''' Adds thirteen arc flash columns to DataGridViewArcFlash in display order: two with checkbox
    ''' headers (Use and Show) and eleven with button headers. Four button headers raise
    ''' SetArcFlash: work distance, standard, scenario and disconnection device. Both checkbox
    ''' headers raise SetArcFlashChecked. As with the VD grid, Add order fixes the column indexes. A
    ''' repeated call appends another set and points both checkbox fields at the newer cells.
    ''' </summary>
    Private Sub InitArcFlashGrid()

        Dim ColumnArcUseCheckBox As New DataGridViewTextBoxColumn
        ColumnArcUseCheckBox.Name = "ArcUseCheckBox"
        ' The header cell is kept in the ArcUseCheckBoxCell field so it outlives this method. The
        ' column Name also gives a lookup key for this column by name.
        ArcUseCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()
        ArcUseCheckBoxCell.ToolTipText = "Use Arc flash"
        ArcUseCheckBoxCell.Text = "Use"
        ColumnArcUseCheckBox.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnArcUseCheckBox.HeaderCell = ArcUseCheckBoxCell
        ColumnArcUseCheckBox.HeaderText = ""  ' Display the header cell as a checkbox.
        ColumnArcUseCheckBox.Width = 50
        ' Width 50 together with AutoSizeMode None fixes the Use column at 50 pixels whatever the
        ' grid's auto-size mode is.
        ColumnArcUseCheckBox.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        ColumnArcUseCheckBox.ReadOnly = True
        ColumnArcUseCheckBox.Resizable = DataGridViewTriState.False
        ColumnArcUseCheckBox.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewArcFlash.Columns.Add(ColumnArcUseCheckBox)
        ' This handler is shared with the Show column's checkbox header further down, so
        ' SetArcFlashChecked is reached from either of the two headers.
        AddHandler ArcUseCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetArcFlashChecked

        ' Arc fault, energy and arc distance attach no handler to their headers. Only ReadOnly and
        ' NotSortable shape their behaviour.
        Dim ColumnArc_Fault As New DataGridViewTextBoxColumn
        Dim ButtonHeaderArc_Fault As New DatagridViewButtonHeaderCell
        ButtonHeaderArc_Fault.ToolTipText = "Arc fault (kA)"
        ButtonHeaderArc_Fault.Text = "Arc fault (kA)"
        ColumnArc_Fault.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnArc_Fault.HeaderCell = ButtonHeaderArc_Fault
        ColumnArc_Fault.ReadOnly = True
        ColumnArc_Fault.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnArc_Fault.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnArc_Fault)

        Dim ColumnEnergy As New DataGridViewTextBoxColumn
        Dim ButtonHeaderEnergy As New DatagridViewButtonHeaderCell
        ButtonHeaderEnergy.ToolTipText = "Energy (cal/cm²)"
        ButtonHeaderEnergy.Text = "Energy (cal/cm²)"
        ColumnEnergy.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnEnergy.HeaderCell = ButtonHeaderEnergy
        ColumnEnergy.ReadOnly = True
        ColumnEnergy.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnEnergy.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnEnergy)

        Dim ColumnArcDist As New DataGridViewTextBoxColumn
        Dim ButtonHeaderArcDist As New DatagridViewButtonHeaderCell
        ButtonHeaderArcDist.ToolTipText = "Arc dist. (mm)"
        ButtonHeaderArcDist.Text = "Arc dist. (mm)"
        ColumnArcDist.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnArcDist.HeaderCell = ButtonHeaderArcDist
        ColumnArcDist.ReadOnly = True
        ColumnArcDist.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnArcDist.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnArcDist)

        Dim ColumnWorkDist As New DataGridViewTextBoxColumn
        Dim ButtonHeaderWorkDist As New DatagridViewButtonHeaderCell
        ButtonHeaderWorkDist.ToolTipText = "Work dist. (mm)"
        ButtonHeaderWorkDist.Text = "Work dist. (mm)"
        ColumnWorkDist.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnWorkDist.HeaderCell = ButtonHeaderWorkDist
        ColumnWorkDist.ReadOnly = True
        ColumnWorkDist.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnWorkDist.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnWorkDist)
        ' Work distance is the first arc column whose button header is wired to SetArcFlash.
        AddHandler ButtonHeaderWorkDist.ButtonCheckedChanged, AddressOf SetArcFlash

        Dim ColumnLevelEnergy As New DataGridViewTextBoxColumn
        Dim ButtonHeaderLevelEnergy As New DatagridViewButtonHeaderCell
        ButtonHeaderLevelEnergy.ToolTipText = "The Arc Flash Energy Level"
        ButtonHeaderLevelEnergy.Text = "Energy level"
        ColumnLevelEnergy.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnLevelEnergy.HeaderCell = ButtonHeaderLevelEnergy
        ColumnLevelEnergy.ReadOnly = True
        ColumnLevelEnergy.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnLevelEnergy.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnLevelEnergy)

        Dim ColumnDataShow As New DataGridViewTextBoxColumn
        ColumnDataShow.Name = "ArcShowSchematic"
        ' This is a separate instance from ArcUseCheckBoxCell and is kept in its own field, even
        ' though both cells feed the same handler.
        ArcShowInSchematicCheckBoxCell = New DataGridViewColumnHeaderCheckBoxCell()
        ArcShowInSchematicCheckBoxCell.ToolTipText = "Show in schematic"
        ArcShowInSchematicCheckBoxCell.Text = "Show"
        ColumnDataShow.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnDataShow.HeaderCell = ArcShowInSchematicCheckBoxCell
        ColumnDataShow.HeaderText = ""  ' Display the header cell as a checkbox.
        ' Unlike the Use column, AutoSizeMode is left unset here. The 50-pixel width is therefore
        ' only a starting value and can change if the grid's AutoSizeColumnsMode sizes columns.
        ColumnDataShow.Width = 50
        ColumnDataShow.ReadOnly = True
        ColumnDataShow.Resizable = DataGridViewTriState.False
        ColumnDataShow.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewArcFlash.Columns.Add(ColumnDataShow)
        ' SetArcFlashChecked is shared with the Use header, so a change on either checkbox ends in
        ' the same handler.
        AddHandler ArcShowInSchematicCheckBoxCell.CheckBoxCheckedChanged, AddressOf SetArcFlashChecked

        Dim ColumnArcStandard As New DataGridViewTextBoxColumn
        Dim ButtonHeaderArcStandard As New DatagridViewButtonHeaderCell
        ButtonHeaderArcStandard.ToolTipText = "Standard"
        ButtonHeaderArcStandard.Text = "Standard"
        ColumnArcStandard.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnArcStandard.HeaderCell = ButtonHeaderArcStandard
        ColumnArcStandard.ReadOnly = True
        ColumnArcStandard.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnArcStandard.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnArcStandard)
        ' Standard is the second arc header wired to SetArcFlash. Max Isc, kV and the maintenance
        ' column after it attach no handler.
        AddHandler ButtonHeaderArcStandard.ButtonCheckedChanged, AddressOf SetArcFlash

        Dim ColumnMaxIsc As New DataGridViewTextBoxColumn
        Dim ButtonHeaderMaxIsc As New DatagridViewButtonHeaderCell
        ButtonHeaderMaxIsc.ToolTipText = "Max Isc (kA)"
        ButtonHeaderMaxIsc.Text = "Max Isc (kA)"
        ColumnMaxIsc.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnMaxIsc.HeaderCell = ButtonHeaderMaxIsc
        ColumnMaxIsc.ReadOnly = True
        ColumnMaxIsc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnMaxIsc.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnMaxIsc)

        Dim ColumnkV As New DataGridViewTextBoxColumn
        Dim ButtonHeaderkV As New DatagridViewButtonHeaderCell
        ButtonHeaderkV.ToolTipText = "kV"
        ButtonHeaderkV.Text = "kV"
        ColumnkV.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnkV.HeaderCell = ButtonHeaderkV
        ColumnkV.ReadOnly = True
        ColumnkV.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnkV.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnkV)

        Dim ColumnMaintenance As New DataGridViewTextBoxColumn
        Dim ButtonHeaderMaintenance As New DatagridViewButtonHeaderCell
        ButtonHeaderMaintenance.ToolTipText = "Arms Maintenance Mode Enabled"
        ButtonHeaderMaintenance.Text = "Arms Enabled"
        ColumnMaintenance.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnMaintenance.HeaderCell = ButtonHeaderMaintenance
        ColumnMaintenance.ReadOnly = True
        ColumnMaintenance.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnMaintenance.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnMaintenance)

        Dim ColumnScenario As New DataGridViewTextBoxColumn
        Dim ButtonHeaderScenario As New DatagridViewButtonHeaderCell
        ButtonHeaderScenario.ToolTipText = "Short circuit scenario"
        ButtonHeaderScenario.Text = "Scenario"
        ColumnScenario.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnScenario.HeaderCell = ButtonHeaderScenario
        ColumnScenario.ReadOnly = True
        ColumnScenario.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnScenario.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnScenario)
        ' Scenario is the third header wired to SetArcFlash.
        AddHandler ButtonHeaderScenario.ButtonCheckedChanged, AddressOf SetArcFlash


        ' The disconnection device header sets Text only, with no ToolTipText. Because it is added
        ' last, its index is the column count minus one once this method finishes.
        Dim ColumnArcDisconnectionDevice As New DataGridViewTextBoxColumn
        Dim ButtonHeaderArcDisconnectionDevice As New DatagridViewButtonHeaderCell
        ButtonHeaderArcDisconnectionDevice.Text = "Disconnection device"
        ColumnArcDisconnectionDevice.SortMode = DataGridViewColumnSortMode.NotSortable
        ColumnArcDisconnectionDevice.HeaderCell = ButtonHeaderArcDisconnectionDevice
        ' The 140-pixel MinimumWidth keeps this column from being sized below 140, whether by the
        ' user or by automatic sizing.
        ColumnArcDisconnectionDevice.MinimumWidth = 140
        ColumnArcDisconnectionDevice.ReadOnly = True
        ColumnArcDisconnectionDevice.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        ColumnArcDisconnectionDevice.Resizable = DataGridViewTriState.False
        DataGridViewArcFlash.Columns.Add(ColumnArcDisconnectionDevice)
        ' As with every header handler in this file, SetArcFlash is attached only after the column
        ' has been added to the grid.
        AddHandler ButtonHeaderArcDisconnectionDevice.ButtonCheckedChanged, AddressOf SetArcFlash
    End Sub

End Class
