' The form edits a supply's list of earth electrode records. A method-specific input control in
' pnlMethodControls computes one electrode's resistance, and each record appears as a dgvDetails
' row whose Tag holds the same EarthResistance object as the list. selectedMethod,
' selectedSoilType and selectedRainfall, set by the three combo boxes, decide which control type
' is looked up and what soil data is stamped onto records. CalculateTotal recomputes the current
' electrode on each input change and then SaveValues writes it back into the selected row and the
' list, while tsbAdd appends a new record. Row changes recompute the parallel total in
' txtGrandTotal, and OK copies the list, notes and clamped total back into edit_supply.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.EarthResistance
Public Class RaCalculationNew

    ''' <summary>
    ''' Must be set by the caller before the form loads. When it is Nothing, OK only closes the
    ''' form. When only its supply is Nothing, OK still sets NumericUpDownRa_electrode but stores no
    ''' records.
    ''' </summary>
    Friend edit_supply As editsupply = Nothing
    ''' <summary>
    ''' Working copy of the records. Each row LoadData or tsbAdd creates has a Tag that refers to an
    ''' element of this list, which is how tsbDelete and SaveValues find the record for a row.
    ''' </summary>
    Public _earthRestistances As List(Of EarthResistance)
    Private _soilResDefaults() As Integer = {30, 100, 200, 500, 1000, 3000}

    ''' <summary>
    ''' Indexes match the cell positions that LoadData, tsbAdd and SaveValues write, e.g. 3 is
    ''' SoilResistivity and 4 is Resistance. InitFormatting styles these columns and
    ''' dgvDetails_CellFormatting checks membership here.
    ''' </summary>
    Private numericIndexes() As Integer = {3, 4, 7, 8, 10, 11, 12, 13, 14, 15, 16, 17, 18,
                                           20, 21, 22, 23, 24, 25}

    ''' <summary>
    ''' Order matters. The option lists and the resistivity range must exist before the
    ''' SelectedIndex assignments fire their handlers, and the list copy must exist before LoadData
    ''' builds rows from it.
    ''' </summary>
    Private Sub RaCalculationNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Always enable double buffering
        ElectricalOMCommon.DataGridViewControlHelper.DoubleBufferedDG(Me.dgvDetails, True)

        ' Initialize the form controls
        InitCbxMethod()
        InitCbxSoilType()
        InitCbxRainfall()
        ' The range is set before the soil and rainfall handlers assign a default to
        ' nudSoilResistivity.Value, which throws when the value lies outside Minimum..Maximum.
        InitNumericUpDownControls()

        ' Set default selections
        cbxMethod.SelectedIndex = 0
        ' The method combo is set first because its handler fills pnlMethodControls. The soil and
        ' rainfall handlers then call CalculateTotal, which reads pnlMethodControls.Controls(0)
        ' and would fail on an empty panel.
        cbxSoilType.SelectedIndex = 0
        ' While the soil handler ran, selectedRainfall still held the enum's zero value, so the
        ' default resistivity is looked up again here with the rainfall item actually selected.
        cbxRainfall.SelectedIndex = 0

        ' Initialize and load passed data
        If edit_supply IsNot Nothing AndAlso edit_supply.supply IsNot Nothing Then
            ' The combo handlers above already ran CalculateTotal. The grid was still empty then,
            ' so their SaveValues calls returned without writing.
            ' A copy, so Cancel leaves the supply's own list untouched; OK writes it back.
            _earthRestistances = If(edit_supply.supply.EASetup.EarthResistanceList Is Nothing, Nothing, New List(Of EarthResistance)(edit_supply.supply.EASetup.EarthResistanceList))
            txtCommonNotes.Text = edit_supply.supply.EASetup.Notes
            ' LoadData normally ends with CalculateGrandTotal, so this stored total is replaced by
            ' the value recomputed from the rows, or 0.000 when there are none.
            txtGrandTotal.Text = edit_supply.supply.EASetup.TotalResistance.ToString()
        Else
            _earthRestistances = New List(Of EarthResistance)
        End If

        ' Runs before LoadData so column formats and the CellFormatting handler are in place when
        ' rows are first shown.
        InitFormatting()
        LoadData()
    End Sub

#Region "init control"

    ''' <summary>
    ''' Rebuilds every row from _earthRestistances, storing the record itself, not a copy, in
    ''' row.Tag; Nothing entries get no row. Any exception ends the load silently and keeps whatever
    ''' rows were already added.
    ''' </summary>
    Private Sub LoadData()
        Try
            If dgvDetails Is Nothing Then Exit Sub

            dgvDetails.Rows.Clear()
            If _earthRestistances Is Nothing OrElse _earthRestistances.Count = 0 Then
                CalculateGrandTotal()
                Exit Sub
            End If

            For Each record In _earthRestistances
                Dim row As DataGridViewRow
                If record IsNot Nothing Then
                    row = New DataGridViewRow
                    ' Writes a cell only when the index exists, so a grid with fewer columns than
                    ' the record has fields still loads.
                    Dim SetValue = Sub(idx As Integer, val As Object)
                                       If idx >= 0 AndAlso idx < row.Cells.Count Then row.Cells(idx).Value = val
                                   End Sub

                    row.CreateCells(dgvDetails)

                    ' Enum fields passed through GetDescription are stored as text, while Soil and
                    ' Rainfall go in as enum values.
                    SetValue(0, GetDescription(record.Method))
                    SetValue(1, record.Soil)
                    SetValue(2, record.Rainfall)
                    SetValue(3, record.SoilResistivity)
                    SetValue(4, record.Resistance)
                    SetValue(5, record.Notes)
                    SetValue(6, record.RodEncased)
                    SetValue(7, record.RodLength)
                    SetValue(8, record.RodDiameter)
                    SetValue(9, record.RodsNumber)
                    SetValue(10, record.RodsSpacing)
                    SetValue(11, record.RodGroupFactor)
                    SetValue(12, GetDescription(record.RodsArrangement))
                    SetValue(13, record.RodsBackfillResistivity)
                    SetValue(14, record.RodsConcreteThickness)
                    SetValue(15, record.RodsEncasedArrangement)
                    SetValue(16, record.PlatesArea)
                    SetValue(17, GetDescription(record.StripConductorType))
                    SetValue(18, GetDescription(record.StripsArrangement))
                    SetValue(19, record.StripLength)
                    SetValue(20, record.StripWidth)
                    SetValue(21, record.StripsRunsNumber)
                    SetValue(22, record.StripsRunsSpacing)
                    SetValue(23, record.StripsK)
                    SetValue(24, record.StripsDepth)
                    SetValue(25, record.MeshArea)
                    SetValue(26, record.MeshStripLength)
                    SetValue(27, record.MeshSpacing)
                    row.Tag = record
                    dgvDetails.Rows.Add(row)
                End If
            Next

            ' Select the first row
            dgvDetails.ClearSelection()
            ' Picks the first data row and never selects the grid's new-row placeholder. Setting
            ' CurrentCell raises RowEnter when the current row changes, so UpdateControls then
            ' loads that record into the editors.
            If dgvDetails.Rows.Count > 0 Then
                Dim idx As Integer = 0
                If dgvDetails.Rows(0).IsNewRow AndAlso dgvDetails.Rows.Count > 1 Then
                    idx = 1
                End If
                If Not dgvDetails.Rows(idx).IsNewRow Then
                    dgvDetails.Rows(idx).Selected = True
                    dgvDetails.CurrentCell = dgvDetails.Rows(idx).Cells(0)
                End If
            End If
            CalculateGrandTotal()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Safe to call more than once: each handler is removed before it is added, so repeated calls
    ''' never subscribe twice.
    ''' </summary>
    Private Sub InitFormatting()
        ' Make all numeric textboxes aligned right and formatted to 3 decimals
        For Each tb In {TryCast(Nothing, TextBox), txtTotal, txtGrandTotal}
            If tb IsNot Nothing Then
                Dim d As Double
                ' Text that does not parse under the current culture is left as typed.
                If Double.TryParse(tb.Text, d) Then
                    tb.Text = d.ToString("F3")
                End If
                tb.TextAlign = HorizontalAlignment.Right
                RemoveHandler tb.Leave, AddressOf NumericTextBox_Leave
                AddHandler tb.Leave, AddressOf NumericTextBox_Leave
            End If
        Next

        ' Formatting for DataGridView numeric columns
        If dgvDetails IsNot Nothing AndAlso dgvDetails.Columns IsNot Nothing Then
            For Each idx In numericIndexes
                ' Indexes beyond the grid's column count are ignored.
                If idx >= 0 AndAlso idx < dgvDetails.Columns.Count Then
                    Dim col As DataGridViewColumn = dgvDetails.Columns(idx)
                    col.DefaultCellStyle.Format = "F3"
                    col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                End If
            Next
        End If

        RemoveHandler dgvDetails.CellFormatting, AddressOf dgvDetails_CellFormatting
        AddHandler dgvDetails.CellFormatting, AddressOf dgvDetails_CellFormatting
    End Sub

    Private Sub NumericTextBox_Leave(sender As Object, e As EventArgs)
        Dim tb As TextBox = TryCast(sender, TextBox)
        If tb IsNot Nothing Then
            Dim d As Double
            If Double.TryParse(tb.Text, d) Then
                tb.Text = d.ToString("F3")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only on the listed numeric columns. A value that parses, such as 12.5, is displayed as
    ''' 12.500, and a value that does not parse keeps the default display.
    ''' </summary>
    Private Sub dgvDetails_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
        If e Is Nothing Then Exit Sub
        If e.Value Is Nothing Then Exit Sub
        If Array.IndexOf(numericIndexes, e.ColumnIndex) < 0 Then Exit Sub

        Dim d As Double
        Dim s As String = Convert.ToString(e.Value)
        If Double.TryParse(s, d) Then
            e.Value = d.ToString("F3")
            e.FormattingApplied = True
        End If
    End Sub

    ''' <summary>
    ''' MeshWithRods is never offered. cbxMethod_SelectedIndexChanged treats the item index as the
    ''' enum value, so positions and values agree only while values run 0, 1, 2 in GetValues order
    ''' up to the skipped member.
    ''' </summary>
    Private Sub InitCbxMethod()
        cbxMethod.Items.Clear()
        For Each e As EarthResistanceMethod In [Enum].GetValues(GetType(EarthResistanceMethod))
            If e = EarthResistanceMethod.MeshWithRods Then Continue For
            cbxMethod.Items.Add(GetDescription(e))
        Next
    End Sub

    Private Sub InitCbxSoilType()
        cbxSoilType.Items.Clear()
        ' Items are enum names, which the soil handler parses back with Enum.Parse. UpdateControls
        ' selects by the enum's numeric value, so item n must hold the member whose value is n.
        For Each e As SoilType In [Enum].GetValues(GetType(SoilType))
            cbxSoilType.Items.Add(e.ToString())
        Next
    End Sub

    Private Sub InitCbxRainfall()
        cbxRainfall.Items.Clear()
        For Each e As RainfallCondition In [Enum].GetValues(GetType(RainfallCondition))
            cbxRainfall.Items.Add(e.ToString())
        Next
    End Sub

    ''' <summary>
    ''' The control keeps its Value between 0.001 and 100000, so zero or negative resistivity cannot
    ''' be entered through it.
    ''' </summary>
    Private Sub InitNumericUpDownControls()
        nudSoilResistivity.Minimum = 0.001D
        nudSoilResistivity.Maximum = 100000
    End Sub

#End Region

#Region "combo box selection handling"


    ''' <summary>
    ''' Replaces the input control with a new one for the chosen method, seeded with a new
    ''' EarthResistance rather than the selected record, and then recalculates. CalculateTotal's
    ''' SaveValues call writes the result into the selected row, if there is one.
    ''' </summary>
    Private Sub cbxMethod_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxMethod.SelectedIndexChanged
        If cbxMethod.SelectedIndex < 0 Then Exit Sub

        ' The index-to-enum conversion relies on the ordering described at InitCbxMethod.
        selectedMethod = cbxMethod.SelectedIndex
        ' Every later lookup reads Controls(0). Clearing first keeps the current control at that
        ' index.
        pnlMethodControls.Controls.Clear()

        Dim earthRes = New EarthResistance(selectedMethod)

        Select Case selectedMethod
            Case EarthResistanceMethod.Rods
                Dim Control = New RaRodsControl(earthRes)
                Control.Dock = DockStyle.Fill
                pnlMethodControls.Controls.Add(Control)
                AddHandler Control.ValuesChanged, AddressOf Controls_ValuesChanged
            Case EarthResistanceMethod.Plates
                Dim Control = New RaPlatesControl(earthRes)
                Control.Dock = DockStyle.Fill
                pnlMethodControls.Controls.Add(Control)
                AddHandler Control.ValuesChanged, AddressOf Controls_ValuesChanged

            Case EarthResistanceMethod.StripsRoundConductor
                Dim Control = New RaStripsControl(earthRes)
                Control.Dock = DockStyle.Fill
                pnlMethodControls.Controls.Add(Control)
                AddHandler Control.ValuesChanged, AddressOf Controls_ValuesChanged
            Case EarthResistanceMethod.Mesh
                Dim Control = New RaMeshControl(earthRes)
                Control.Dock = DockStyle.Fill
                pnlMethodControls.Controls.Add(Control)
                AddHandler Control.ValuesChanged, AddressOf Controls_ValuesChanged
            Case EarthResistanceMethod.MeshWithRods
                Dim Control = New RaMeshRodsControl(earthRes)
                Control.Dock = DockStyle.Fill
                pnlMethodControls.Controls.Add(Control)
                AddHandler Control.ValuesChanged, AddressOf Controls_ValuesChanged
        End Select

        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Each ValuesChanged from the method control recalculates and, through SaveValues, rewrites
    ''' the selected row.
    ''' </summary>
    Private Sub Controls_ValuesChanged(sender As Object, e As EventArgs)
        CalculateTotal()
    End Sub

    Private Sub cbxSoilType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxSoilType.SelectedIndexChanged
        If cbxSoilType.SelectedIndex < 0 Then Exit Sub
        ' Choosing a soil type replaces the resistivity with the default for the soil and rainfall
        ' pair, even when manual entry is checked.
        selectedSoilType = [Enum].Parse(GetType(SoilType), cbxSoilType.SelectedItem.ToString())
        nudSoilResistivity.Value = GetDefaultSoilResistivity(selectedSoilType, selectedRainfall)
        CalculateTotal()
    End Sub

    Private Sub cbxRainfall_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbxRainfall.SelectedIndexChanged
        If cbxRainfall.SelectedIndex < 0 Then Exit Sub
        selectedRainfall = [Enum].Parse(GetType(RainfallCondition), cbxRainfall.SelectedItem.ToString())
        nudSoilResistivity.Value = GetDefaultSoilResistivity(selectedSoilType, selectedRainfall)
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Adds the current inputs as a new record. It refuses when txtTotal, last written by
    ''' CalculateTotal, is not a finite positive number, e.g. 0.000 from a zero resistivity or an
    ''' infinite result from a zero plate area.
    ''' </summary>
    Private Sub tsbAdd_Click(sender As Object, e As EventArgs) Handles tsbAdd.Click
        ' Declared As Object, so CommitData and EarthResistance are resolved late-bound at run
        ' time, which relies on Option Strict Off.
        Dim currentControl As Object = Nothing

        Select Case selectedMethod
            Case EarthResistanceMethod.Rods
                ' TryCast yields Nothing when the panel holds a control of another type than
                ' selectedMethod expects, and then no record is added.
                currentControl = TryCast(pnlMethodControls.Controls(0), RaRodsControl)
            Case EarthResistanceMethod.Plates
                currentControl = TryCast(pnlMethodControls.Controls(0), RaPlatesControl)
            Case EarthResistanceMethod.StripsRoundConductor
                currentControl = TryCast(pnlMethodControls.Controls(0), RaStripsControl)
            Case EarthResistanceMethod.Mesh
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshControl)
            Case EarthResistanceMethod.MeshWithRods
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshRodsControl)

        End Select

        If currentControl IsNot Nothing Then
            ' 1) Commit data from control and build a NEW EarthResistance copy
            currentControl.CommitData()

            Dim tmp As Double
            If Not Double.TryParse(txtTotal.Text, tmp) OrElse Double.IsInfinity(tmp) OrElse Double.IsNaN(tmp) OrElse tmp <= 0 Then
                MessageBox.Show("Cannot calculate resistivity. Please check your input parameters!", "Cannot add record", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' produce a unique EarthResistance instance to store with the current row/record
            Dim newEr As EarthResistance = currentControl.EarthResistance.Clone()
            ' The clone is stamped with the form-level soil data. The control's own
            ' EarthResistance stays with the control and keeps changing.
            newEr.Soil = selectedSoilType
            newEr.Rainfall = selectedRainfall
            ' TryParse writes straight into the field and leaves 0 when the text does not parse.
            ' The check above has already made sure this text parses.
            Double.TryParse(txtTotal.Text, newEr.Resistance)
            ' Reads Text rather than Value, so a typed or restored resistivity counts even before
            ' the NumericUpDown validates it.
            Double.TryParse(nudSoilResistivity.Text, newEr.SoilResistivity)
            newEr.Notes = txtNotes.Text


            Dim newRow As New DataGridViewRow
            newRow.CreateCells(dgvDetails)

            If newRow.Cells.Count >= 20 Then
                newRow.Cells(0).Value = GetDescription(newEr.Method)
                newRow.Cells(1).Value = newEr.Soil
                newRow.Cells(2).Value = newEr.Rainfall
                newRow.Cells(3).Value = newEr.SoilResistivity
                newRow.Cells(4).Value = newEr.Resistance
                newRow.Cells(5).Value = newEr.Notes
                newRow.Cells(6).Value = newEr.RodEncased
                newRow.Cells(7).Value = newEr.RodLength
                newRow.Cells(8).Value = newEr.RodDiameter
                newRow.Cells(9).Value = newEr.RodsNumber
                newRow.Cells(10).Value = newEr.RodsSpacing
                newRow.Cells(11).Value = newEr.RodGroupFactor
                newRow.Cells(12).Value = GetDescription(newEr.RodsArrangement)
                newRow.Cells(13).Value = newEr.RodsBackfillResistivity
                newRow.Cells(14).Value = newEr.RodsConcreteThickness
                newRow.Cells(15).Value = GetDescription(newEr.RodsEncasedArrangement)
                newRow.Cells(16).Value = newEr.PlatesArea
                newRow.Cells(17).Value = GetDescription(newEr.StripConductorType)
                newRow.Cells(18).Value = GetDescription(newEr.StripsArrangement)
                newRow.Cells(19).Value = newEr.StripLength
                newRow.Cells(20).Value = newEr.StripWidth
                newRow.Cells(21).Value = newEr.StripsRunsNumber
                newRow.Cells(22).Value = newEr.StripsRunsSpacing
                newRow.Cells(23).Value = newEr.StripsK
                newRow.Cells(24).Value = newEr.StripsDepth
                newRow.Cells(25).Value = newEr.MeshArea
                newRow.Cells(26).Value = newEr.MeshStripLength
                newRow.Cells(27).Value = newEr.MeshSpacing
            End If

            newRow.Tag = newEr
            ' The record joins the list before the row is added and made current, so the
            ' SaveValues run from RowEnter finds it by reference through Tag.
            _earthRestistances.Add(newEr)
            dgvDetails.Rows.Add(newRow)

            ' The selection is cleared first so that SelectedCells(0), which UpdateControls and
            ' SaveValues read, belongs to the new row.
            dgvDetails.ClearSelection()
            newRow.Selected = True
            dgvDetails.CurrentCell = newRow.Cells(0)
        End If

    End Sub

    ''' <summary>
    ''' Deletes the row of the first selected cell after a Yes answer. The record is removed by
    ''' reference through Tag. A row without a Tag falls back to the first record whose Resistance
    ''' is within 0.000001 of column 4, e.g. 12.3450004 matches a cell of 12.345.
    ''' </summary>
    Private Sub tsbDelete_Click(sender As Object, e As EventArgs) Handles tsbDelete.Click
        If dgvDetails Is Nothing OrElse dgvDetails.SelectedCells.Count = 0 Then Exit Sub
        Dim rowIndex As Integer = dgvDetails.SelectedCells(0).RowIndex
        If rowIndex < 0 OrElse rowIndex >= dgvDetails.Rows.Count Then Exit Sub
        Dim row As DataGridViewRow = dgvDetails.Rows(rowIndex)
        If row Is Nothing OrElse row.IsNewRow Then Exit Sub

        Dim result = MessageBox.Show("Are you sure you want to delete the selected record?", "Delete Record", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If result = DialogResult.No Then Exit Sub
        Try
            Dim er As EarthResistance = TryCast(row.Tag, EarthResistance)
            If er IsNot Nothing Then
                _earthRestistances.Remove(er)
            Else
                ' Try to find by Resistance value from cells
                Dim resVal As Double
                If row.Cells.Count > 4 AndAlso Double.TryParse(Convert.ToString(row.Cells(4).Value), resVal) Then
                    Dim tolerance As Double = 0.000001
                    For i As Integer = 0 To _earthRestistances.Count - 1
                        Try
                            If Math.Abs(_earthRestistances(i).Resistance - resVal) <= tolerance Then
                                _earthRestistances.RemoveAt(i)
                                Exit For
                            End If
                        Catch
                        End Try
                    Next
                End If
            End If

            ' Remove the row from the grid
            dgvDetails.Rows.RemoveAt(rowIndex)

        Catch

        Finally
            ' Runs even when removal failed, so the total matches the rows left in the grid.
            ' RowsRemoved also recalculates after a successful removal.
            Try
                ' Recalculate grand total after changes
                CalculateGrandTotal()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Copies the selected row's record into the editors (method combo, method control, soil and
    ''' rainfall combos, resistivity, notes and total) and then recalculates. It works on a clone,
    ''' so the editors never hold the row's own object.
    ''' </summary>
    Private Sub UpdateControls()
        If dgvDetails Is Nothing OrElse dgvDetails.SelectedCells.Count = 0 Then Exit Sub
        Dim rowIndex As Integer = dgvDetails.SelectedCells(0).RowIndex
        If rowIndex < 0 OrElse rowIndex >= dgvDetails.Rows.Count Then Exit Sub
        Dim row As DataGridViewRow = dgvDetails.Rows(rowIndex)
        If row Is Nothing OrElse row.IsNewRow Then Exit Sub

        Dim er As EarthResistance = TryCast(row.Tag, EarthResistance).Clone()
        If er Is Nothing Then Exit Sub

        '  sync top-level combo selections for Method/Soil/Rainfall so UI reflects the selected record
        Dim methodIndex = CInt(er.Method)
        ' A different index raises cbxMethod_SelectedIndexChanged, which builds a new control
        ' seeded with a new EarthResistance. The same index keeps the existing control.
        If methodIndex >= 0 AndAlso methodIndex < cbxMethod.Items.Count Then
            cbxMethod.SelectedIndex = methodIndex
        Else
            ' If the method doesn't exist in the combo (removed from new calculation), publish to internal selectedMethod
            Try
                ' A method whose value has no combo item only updates selectedMethod. The panel
                ' keeps the control it already had.
                selectedMethod = er.Method
            Catch
            End Try
        End If


        ' 2) Try to load the EarthResistance into the currently selected method control so the specific controls are populated
        If pnlMethodControls IsNot Nothing AndAlso pnlMethodControls.Controls.Count > 0 Then
            ' LoadData is called late-bound on whichever control is present. A control without it,
            ' or one that throws, fails silently.
            Dim ctrl As Object = pnlMethodControls.Controls(0)
            Try
                ' ctrl.LoadData(er) should update the controls so ctrl.EarthResistance reflects er
                ctrl.LoadData(er)
            Catch
            End Try
        End If

        ' Set before the combos change so that, when their handlers look up the default
        ' resistivity, they use the record's soil and rainfall rather than the previous row's.
        selectedSoilType = er.Soil
        selectedRainfall = er.Rainfall

        Try
            ' The enum value is used as the item index. A change fires the handler, which sets a
            ' default resistivity and recalculates.
            cbxSoilType.SelectedIndex = er.Soil
        Catch
        End Try

        Try
            cbxRainfall.SelectedIndex = er.Rainfall
        Catch
        End Try
        Try
            ' Applied after the combo handlers so the record's stored resistivity replaces the
            ' default they just set.
            nudSoilResistivity.Text = er.SoilResistivity.ToString()
        Catch
            nudSoilResistivity.Text = ""
        End Try
        txtNotes.Text = er.Notes

        Try
            ' Shown only until CalculateTotal below recomputes txtTotal from the loaded control.
            txtTotal.Text = er.Resistance.ToString()
        Catch
            txtTotal.Text = ""
        End Try

        Try
            selectedMethod = er.Method
        Catch
        End Try
        Try
            selectedSoilType = er.Soil
        Catch
        End Try

        Try
            ' The recalculation ends in SaveValues, which swaps a fresh clone of the editor state
            ' into the list in place of the row's record.
            CalculateTotal()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editor state into the selected data row and the list. The current control is
    ''' committed and cloned, stamped with soil data, resistance, resistivity and notes, copied into
    ''' the cells, and then placed in _earthRestistances. Each stage is wrapped separately, so a
    ''' failure in one still lets the later ones run.
    ''' </summary>
    Private Sub SaveValues()
        If dgvDetails.SelectedCells.Count <= 0 Then Exit Sub
        Dim rowIndex As Integer = dgvDetails.SelectedCells(0).RowIndex
        If rowIndex < 0 OrElse rowIndex >= dgvDetails.Rows.Count Then Exit Sub
        Dim row As DataGridViewRow = dgvDetails.Rows(rowIndex)
        If row Is Nothing OrElse row.IsNewRow Then Exit Sub

        Dim record As EarthResistance = TryCast(row.Tag, EarthResistance)
        Dim currentControl As Object = Nothing
        Select Case selectedMethod
            Case EarthResistanceMethod.Rods
                currentControl = TryCast(pnlMethodControls.Controls(0), RaRodsControl)
            Case EarthResistanceMethod.Plates
                currentControl = TryCast(pnlMethodControls.Controls(0), RaPlatesControl)
            Case EarthResistanceMethod.StripsRoundConductor
                currentControl = TryCast(pnlMethodControls.Controls(0), RaStripsControl)
            Case EarthResistanceMethod.Mesh
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshControl)
            Case EarthResistanceMethod.MeshWithRods
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshRodsControl)
        End Select

        If currentControl IsNot Nothing Then
            Try
                ' Only a clone of the control's object is stored, so later edits in the control
                ' cannot change a saved record directly.
                currentControl.CommitData()

                Dim newEr As EarthResistance = currentControl.EarthResistance.Clone()
                newEr.Soil = selectedSoilType
                newEr.Rainfall = selectedRainfall
                Double.TryParse(txtTotal.Text, newEr.Resistance)
                Double.TryParse(nudSoilResistivity.Text, newEr.SoilResistivity)
                newEr.Notes = txtNotes.Text


                ' The cell writes are wrapped on their own, so a missing column skips the
                ' remaining cells but not the list update below. Writing column 4 also raises
                ' CellValueChanged, which recomputes the grand total.
                Try
                    row.Cells(0).Value = GetDescription(newEr.Method)
                    row.Cells(1).Value = newEr.Soil
                    row.Cells(2).Value = newEr.Rainfall
                    row.Cells(3).Value = newEr.SoilResistivity
                    row.Cells(4).Value = newEr.Resistance
                    row.Cells(5).Value = newEr.Notes
                    row.Cells(6).Value = newEr.RodEncased
                    row.Cells(7).Value = newEr.RodLength
                    row.Cells(8).Value = newEr.RodDiameter
                    row.Cells(9).Value = newEr.RodsNumber
                    row.Cells(10).Value = newEr.RodsSpacing
                    row.Cells(11).Value = newEr.RodGroupFactor
                    row.Cells(12).Value = GetDescription(newEr.RodsArrangement)
                    row.Cells(13).Value = newEr.RodsBackfillResistivity
                    row.Cells(14).Value = newEr.RodsConcreteThickness
                    row.Cells(15).Value = GetDescription(newEr.RodsEncasedArrangement)
                    row.Cells(16).Value = newEr.PlatesArea
                    row.Cells(17).Value = GetDescription(newEr.StripConductorType)
                    row.Cells(18).Value = GetDescription(newEr.StripsArrangement)
                    row.Cells(19).Value = newEr.StripLength
                    row.Cells(20).Value = newEr.StripWidth
                    row.Cells(21).Value = newEr.StripsRunsNumber
                    row.Cells(22).Value = newEr.StripsRunsSpacing
                    row.Cells(23).Value = newEr.StripsK
                    row.Cells(24).Value = newEr.StripsDepth
                    row.Cells(25).Value = newEr.MeshArea
                    row.Cells(26).Value = newEr.MeshStripLength
                    row.Cells(27).Value = newEr.MeshSpacing
                Catch
                End Try

                ' First choice: replace the exact object the row's Tag points at, which keeps the
                ' record's position in the list.
                Dim replaced As Boolean = False
                Try
                    If record IsNot Nothing Then
                        For i As Integer = 0 To _earthRestistances.Count - 1
                            If Object.ReferenceEquals(_earthRestistances(i), record) Then
                                _earthRestistances(i) = newEr
                                replaced = True
                                Exit For
                            End If
                        Next
                    End If
                Catch
                End Try

                Try
                    ' Fallback when the Tag object is not found: the first record with the same
                    ' Method and a Resistance within 0.000001 of the newly computed value is
                    ' replaced.
                    If Not replaced Then
                        Dim tolerance As Double = 0.000001
                        For i As Integer = 0 To _earthRestistances.Count - 1
                            Dim existing As EarthResistance = Nothing
                            Try
                                existing = _earthRestistances(i)
                            Catch
                            End Try

                            If existing Is Nothing Then Continue For

                            Try
                                If existing.Method = newEr.Method AndAlso Math.Abs(existing.Resistance - newEr.Resistance) <= tolerance Then
                                    _earthRestistances(i) = newEr
                                    replaced = True
                                    Exit For
                                End If
                            Catch
                            End Try
                        Next
                    End If
                Catch
                End Try

                Try
                    ' With no match the record is appended, and after the Tag update below it
                    ' belongs to this row.
                    If Not replaced Then
                        _earthRestistances.Add(newEr)
                    End If
                Catch
                End Try

                ' Update row.Tag so it reflects the saved record
                Try
                    ' Pointing Tag at the new object is what lets the next save, and tsbDelete,
                    ' find it by reference.
                    row.Tag = newEr
                Catch
                End Try

                Try
                    ' Recalculate grand total after modifications
                    CalculateGrandTotal()
                Catch
                End Try

            Catch
            End Try
        End If
    End Sub

#End Region

#Region "calculate earth resistance"


    ''' <summary>
    ''' Current editor context. selectedMethod chooses the control type that every lookup casts to,
    ''' and the other two are stamped on each saved record and feed the default resistivity lookup.
    ''' All three start at their enum's zero value until the combo handlers run.
    ''' </summary>
    Private selectedMethod As EarthResistanceMethod
    Private selectedSoilType As SoilType
    Private selectedRainfall As RainfallCondition

    ''' <summary>
    ''' Computes one electrode's resistance from the current control and the soil resistivity text,
    ''' writes it to txtTotal with three decimals, and then calls SaveValues. The control's own
    ''' EarthResistance, not a copy, receives the soil data and notes.
    ''' </summary>
    Private Sub CalculateTotal()
        Dim currentControl As Object = Nothing
        Select Case selectedMethod
            Case EarthResistanceMethod.Rods
                currentControl = TryCast(pnlMethodControls.Controls(0), RaRodsControl)
            Case EarthResistanceMethod.Plates
                currentControl = TryCast(pnlMethodControls.Controls(0), RaPlatesControl)
            Case EarthResistanceMethod.StripsRoundConductor
                currentControl = TryCast(pnlMethodControls.Controls(0), RaStripsControl)
            Case EarthResistanceMethod.Mesh
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshControl)
            Case EarthResistanceMethod.MeshWithRods
                currentControl = TryCast(pnlMethodControls.Controls(0), RaMeshRodsControl)
        End Select

        If currentControl IsNot Nothing Then
            currentControl.CommitData()
            Dim earthRes = CType(currentControl.EarthResistance, EarthResistance)
            earthRes.Soil = selectedSoilType
            earthRes.Rainfall = selectedRainfall
            Double.TryParse(nudSoilResistivity.Text, earthRes.SoilResistivity)
            earthRes.Notes = txtNotes.Text
            Dim soilresistivity As Double
            Double.TryParse(nudSoilResistivity.Text, soilresistivity)
            Dim Rt As Double
            Select Case selectedMethod
                Case EarthResistanceMethod.Rods

                    Rt = CalculateRtRods2(earthRes)
                Case EarthResistanceMethod.Plates

                    ' Plate electrode: Rt = (ρ/4)·√(π/A). For ρ = 100 and A = 1 this gives 25 ×
                    ' 1.7725 = 44.311, and A = 0 makes the result infinite.
                    Rt = (soilresistivity / 4) * Math.Sqrt(Math.PI / earthRes.PlatesArea)

                Case EarthResistanceMethod.StripsRoundConductor

                    Rt = CalculateRtaStrips(earthRes)

                Case EarthResistanceMethod.Mesh

                    Rt = CalculateRmMesh(soilresistivity, earthRes.MeshArea, earthRes.MeshStripLength)

                Case EarthResistanceMethod.MeshWithRods

                    ' MeshWithRods uses the same mesh formula and the same arguments as Mesh.
                    Rt = CalculateRmMesh(soilresistivity, earthRes.MeshArea, earthRes.MeshStripLength)


            End Select
            txtTotal.Text = Rt.ToString("F3")
            ' This call is why any input change rewrites the selected grid row.
            SaveValues()
        End If
    End Sub

    Private Sub CalculateGrandTotal()
        ' Compute equivalent parallel-combination of resistances from rows
        ' Use Rt = 1/sum(1/r_i) for all parsed resistance values
        Dim invSum As Double = 0.0

        ' For rows of 10 and 40, invSum = 0.1 + 0.025 = 0.125 and the total is 8.000. A row of 0
        ' adds Infinity, which makes the total 0.
        For Each row As DataGridViewRow In dgvDetails.Rows
            If row.IsNewRow Then Continue For
            Dim r As Double
            ' Parses the cell in column 4 rather than the Tag record, so every row in the grid
            ' counts. Cells that do not parse are skipped.
            If Double.TryParse(Convert.ToString(row.Cells(4).Value), r) Then
                invSum += 1.0 / r
            End If
        Next

        Dim grandTotal As Double = 0.0
        ' With no parsable rows the total is 0 rather than infinite.
        If invSum = 0.0 Then
            grandTotal = 0
        Else
            grandTotal = 1.0 / invSum
        End If
        txtGrandTotal.Text = grandTotal.ToString("F3")
    End Sub

#End Region

#Region "save and apply changes"


    Private Sub txtSoilResistivity_TextChanged(sender As Object, e As EventArgs)
        CalculateTotal()
    End Sub

    ''' <summary>
    ''' Only edits to column 4 on real rows count. Header cells and the new-row placeholder are
    ''' ignored.
    ''' </summary>
    Private Sub DataGridView1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDetails.CellValueChanged
        ' Recalculate grand total when any resistance cell changes
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 AndAlso e.ColumnIndex = 4 Then
            If dgvDetails.Rows Is Nothing OrElse dgvDetails.Rows.Count = 0 OrElse e.RowIndex >= dgvDetails.Rows.Count OrElse dgvDetails.Rows(e.RowIndex).IsNewRow Then
                Exit Sub
            End If

            CalculateGrandTotal()
        End If
    End Sub

    ''' <summary>
    ''' Rows.Add in LoadData and tsbAdd passes through here, and so does the removal in tsbDelete
    ''' through RowsRemoved below.
    ''' </summary>
    Private Sub DataGridView1_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs) Handles dgvDetails.RowsAdded
        ' Recalculate grand total when rows are added
        CalculateGrandTotal()
    End Sub

    Private Sub DataGridView1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles dgvDetails.RowsRemoved
        ' Recalculate grand total when rows are removed
        CalculateGrandTotal()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Close without applying changes
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Writes the grand total into edit_supply's NumericUpDownRa_electrode, clamped to that
    ''' control's range: e.g. 1500 with a Maximum of 1000 becomes 1000. Text that does not parse, or
    ''' is not finite, sets the control to 0.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        ' Apply Changes to the parent form and close
        If edit_supply IsNot Nothing Then
            Dim val As Double
            If Double.TryParse(txtGrandTotal.Text, val) AndAlso Not Double.IsInfinity(val) AndAlso Not Double.IsNaN(val) Then
                Dim newVal As Decimal = Math.Max(Convert.ToDouble(edit_supply.NumericUpDownRa_electrode.Minimum), Math.Min(Convert.ToDouble(edit_supply.NumericUpDownRa_electrode.Maximum), val))
                edit_supply.NumericUpDownRa_electrode.Value = newVal
            Else
                edit_supply.NumericUpDownRa_electrode.Value = 0
            End If

            ' Persist setup-level notes and total into the original supply object, if available
            If edit_supply.supply IsNot Nothing Then
                ' The records are copied into the supply's existing list object. When the supply
                ' has no list, the edited records are not stored.
                If edit_supply.supply.EASetup.EarthResistanceList IsNot Nothing AndAlso _earthRestistances IsNot Nothing Then
                    edit_supply.supply.EASetup.EarthResistanceList.Clear()
                    edit_supply.supply.EASetup.EarthResistanceList.AddRange(_earthRestistances)
                End If
                edit_supply.supply.EASetup.Notes = txtCommonNotes.Text
                ' Stores the clamped control value, so TotalResistance can differ from the
                ' unclamped grand total.
                edit_supply.supply.EASetup.TotalResistance = Convert.ToDouble(edit_supply.NumericUpDownRa_electrode.Value)
            End If
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region "soil resistivity person UI"

    ''' <summary>
    ''' Opens RaSoilResistivity modally and, on OK, writes its Resistivity into the resistivity box
    ''' as text, the form that CalculateTotal and SaveValues read.
    ''' </summary>
    Private Sub btnSoliResistivity_Click(sender As Object, e As EventArgs) Handles btnSoliResistivity.Click
        ' Show the Soil Resistivity Person UI
        Using soilResistivityUI As New RaSoilResistivity()
            soilResistivityUI.ShowDialog(Me)
            If soilResistivityUI.DialogResult = DialogResult.OK Then
                nudSoilResistivity.Text = soilResistivityUI.Resistivity.ToString()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' The checkbox only enables typing and the helper dialog. Changing the soil type or rainfall
    ''' still overwrites the value with a default.
    ''' </summary>
    Private Sub cbxSoilManually_CheckedChanged(sender As Object, e As EventArgs) Handles cbxSoilManually.CheckedChanged
        nudSoilResistivity.Enabled = cbxSoilManually.Checked
        btnSoliResistivity.Enabled = cbxSoilManually.Checked
    End Sub

#End Region

    ''' <summary>
    ''' Each change of the current row reloads the editors. Through UpdateControls' recalculation,
    ''' the entered row's record is then saved back as a fresh clone.
    ''' </summary>
    Private Sub dgvDetails_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDetails.RowEnter
        UpdateControls()
    End Sub

End Class
