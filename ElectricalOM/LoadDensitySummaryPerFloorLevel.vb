''' <summary>
''' Builds a tree grid that summarises load density by floor. It has a bold "Total" root row, one
''' child row per floor from _main.ProjectLoadDensities(), and one grandchild row per space. Load
''' first adds one column for each distinct density description, then fills the rows, and then
''' derives the total apparent kVA from the summed X/Y current components and the active supply
''' voltage. The export button passes this same grid to ReportFromExcel, so the report sees the
''' column layout built in Load. Closing drops the reference to _main.
''' </summary>
Public Class LoadDensitySummaryPerFloorLevel
    ''' <summary>
    ''' Must be assigned before Load runs, because it supplies both the floor densities and the
    ''' active supply.
    ''' </summary>
    Friend _main As main
    ''' <summary>
    ''' Can be set from outside to render into another tree grid; when it is Nothing, the form's own
    ''' DataGridView1 is used.
    ''' </summary>
    Friend DataGridView As AdvancedDataGridView.TreeGridView
    Private Sub LoadDensitySummaryPerFloorLevel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If DataGridView Is Nothing Then
            DataGridView = DataGridView1
        Else
            ' Copies only the cell templates of the designer columns, so fixed positions such as
            ' 0, 1, 2 and the trailing five match DataGridView1.
            For Each col As DataGridViewColumn In DataGridView1.Columns
                DataGridView.Columns.Add(New DataGridViewColumn(col.CellTemplate))
            Next
        End If


        ' Keyed by DescriptionKey, so a description that repeats across floors or spaces creates
        ' only one column.
        Dim Columns As New Dictionary(Of String, DataGridViewColumn)
        Dim totalArea As Double = 0
        Dim totalUnits As Double = 0
        Dim totalkWatts As Double = 0
        Dim densities As List(Of ElectricalOMCommon.LoadDensityFloorSummary) = _main.ProjectLoadDensities()
        Dim TotalAmparesX As Double = 0
        Dim TotalAmparesY As Double = 0

        For Each LoadDensityFloor As ElectricalOMCommon.LoadDensityFloorSummary In densities
            For Each Density As ElectricalOMCommon.LoadDensitySummry In LoadDensityFloor.Densities
                If Columns.ContainsKey(Density.DescriptionKey) = False Then
                    Columns.Add(Density.DescriptionKey, New DataGridViewColumn(New DataGridViewTextBoxCell))
                    Columns(Density.DescriptionKey).HeaderText = Density.Description
                    ' Inserts at 2 + Count after the add, so the first new column lands at index 3
                    ' and the second at 4, between the three leading columns and the trailing
                    ' ones.
                    DataGridView.Columns.Insert(2 + Columns.Count, Columns(Density.DescriptionKey))
                End If
            Next

            ' Current is kept as X and Y components so the floors can be combined as a vector
            ' magnitude afterwards.
            TotalAmparesX += LoadDensityFloor.TotalAmparesX
            TotalAmparesY += LoadDensityFloor.TotalAmparesY
        Next

        ' Sized after the dynamic columns are inserted, so every row array covers all of them.
        Dim rowtotal(DataGridView.ColumnCount - 1) As Object
        rowtotal(0) = "Total"

        Dim Total As AdvancedDataGridView.TreeGridNode = DataGridView.Nodes.Add(rowtotal)
        Total.DefaultCellStyle.BackColor = Color.Gray
        Total.DefaultCellStyle.ForeColor = Color.White
        Total.DefaultCellStyle.Font = New Font("Arial", 9, FontStyle.Bold)

        For Each LoadDensityFloor As ElectricalOMCommon.LoadDensityFloorSummary In densities
            Dim row(DataGridView.ColumnCount - 1) As Object

            row(0) = LoadDensityFloor.Description
            row(1) = LoadDensityFloor.TotalArea
            row(2) = LoadDensityFloor.TotalUnits

            For Each Density As ElectricalOMCommon.LoadDensitySummry In LoadDensityFloor.Densities
                row(Columns(Density.DescriptionKey).Index) = Density.Density
            Next
            ' The trailing columns are counted from the end: kVA, power factor, kW, diversity and
            ' density area.
            row(DataGridView.ColumnCount - 1) = Math.Round(LoadDensityFloor.TotalDensityDiversifiedkVA, 2)
            row(DataGridView.ColumnCount - 2) = Math.Round(LoadDensityFloor.TotalPowerFactor, 2)
            row(DataGridView.ColumnCount - 3) = Math.Round(LoadDensityFloor.TotalDensityDiversifiedkWatts, 2)
            row(DataGridView.ColumnCount - 4) = LoadDensityFloor.Diversity
            row(DataGridView.ColumnCount - 5) = LoadDensityFloor.TotalDensityArea

            totalArea += LoadDensityFloor.TotalArea
            totalUnits += LoadDensityFloor.TotalUnits
            totalkWatts += LoadDensityFloor.TotalDensityDiversifiedkWatts

            Dim FloorNode As AdvancedDataGridView.TreeGridNode = Total.Nodes.Add(row)
            FloorNode.DefaultCellStyle.BackColor = Color.LightGray

            Dim nodes As New Dictionary(Of String, AdvancedDataGridView.TreeGridNode)
            Dim AmparesX As New Dictionary(Of String, Double)
            Dim AmparesY As New Dictionary(Of String, Double)
            Dim Amperes As New Dictionary(Of String, Double)


            For Each Density As ElectricalOMCommon.LoadDensitySummry In LoadDensityFloor.Densities
                For Each LoadDensityRow As ElectricalOMCommon.SpaceRow In Density.LoadDensities
                    Dim row2(DataGridView.ColumnCount - 1) As Object

                    row2(0) = LoadDensityRow.Name
                    ' Unit-based spaces show their count in the units column, while other spaces
                    ' show their area in m².
                    If LoadDensityRow.DensityMethod = ElectricalOMCommon.SpaceRow.EnumDensityMethod.Unit Then
                        row2(2) = LoadDensityRow.AreaOrUnits
                        row2(1) = "-"
                    Else
                        row2(1) = LoadDensityRow.AreaOrUnits & " m²"
                        row2(2) = "-"
                    End If
                    Dim currentColumnID As Integer = 0
                    Dim currentDensity As Double = 0
                    For Each columnID As String In Columns.Keys
                        ' The cell index is the key's position in Columns.Keys plus 3; for
                        ' example, a match on the third key writes to cell 5.
                        If LoadDensityRow.Type & " " & LoadDensityRow.DensityMethodString = columnID Then
                            row2(currentColumnID + 3) = LoadDensityRow.Density & " " & LoadDensityRow.DensityMethodString
                            currentDensity = LoadDensityRow.Density
                            Exit For
                        End If
                        currentColumnID += 1
                    Next

                    ' VA and W are divided by 1000 and rounded, so 12345 VA shows as 12.35.
                    row2(DataGridView.ColumnCount - 1) = Math.Round(LoadDensityRow.VA / 1000, 2)
                    row2(DataGridView.ColumnCount - 2) = LoadDensityRow.pf
                    row2(DataGridView.ColumnCount - 3) = Math.Round(LoadDensityRow.W / 1000, 2)
                    row2(DataGridView.ColumnCount - 4) = LoadDensityRow.Diversity
                    ' Only W/m² spaces fill the density-area column.
                    If LoadDensityRow.DensityMethod = ElectricalOMCommon.SpaceRow.EnumDensityMethod.WattPerM2 Then
                        row2(DataGridView.ColumnCount - 5) = LoadDensityRow.Density
                    Else
                        row2(DataGridView.ColumnCount - 5) = "-"
                    End If
                    FloorNode.Nodes.Add(row2)
                Next
            Next
        Next

        ' Totals are written only after the floor loop has accumulated them.
        Total.Cells(1).Value = totalArea
        Total.Cells(2).Value = totalUnits
        Total.Cells(DataGridView.ColumnCount - 2).Value = totalkWatts

        ' Magnitude of the summed components: X = 30 and Y = 40 give 50 A.
        Dim totalAmperes As Double = Math.Sqrt(TotalAmparesX * TotalAmparesX + TotalAmparesY * TotalAmparesY)
        Dim totalApparentkVA As Double = 0
        ' Supply type 1 uses the phase voltage; any other type uses the line voltage times √3. For
        ' example, 50 A at 230 V gives 11.5 kVA.
        If _main.ActiveSupply.type = 1 Then
            totalApparentkVA = totalAmperes * _main.ActiveSupply.VoltsPhase / 1000
        Else
            totalApparentkVA = totalAmperes * _main.ActiveSupply.get3phVFrom1phV() * Math.Sqrt(3) / 1000
        End If


        Total.Cells(DataGridView.ColumnCount - 3).Value = Math.Round(totalkWatts, 2)
        ' Power factor is kW divided by kVA. Because this is Double division, zero kVA yields
        ' Infinity or NaN rather than an exception.
        Total.Cells(DataGridView.ColumnCount - 2).Value = Math.Round(totalkWatts / totalApparentkVA, 2)
        Total.Cells(DataGridView.ColumnCount - 1).Value = Math.Round(totalApparentkVA, 2)
        DataGridView.Columns(0).Width = 250
        ' The power factor and kVA columns are hidden but still filled, so they remain available
        ' to the export.
        DataGridView.Columns(DataGridView.ColumnCount - 2).Visible = False
        DataGridView.Columns(DataGridView.ColumnCount - 1).Visible = False

        DataGridView.AllowUserToResizeRows = False
        Total.Expand()

    End Sub


    Private Sub ToolStripButtonExport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExport.Click
        ' The grid and _main are passed on, and the report is written to FLD_EOM.xlsx under the
        ' working path.
        Dim ExcelExport As New ReportFromExcel With {.ExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD,
            .SkipFrame = True,
            .ForceFile = ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH + "FLD_EOM.xlsx",
            .FLD_DataGrid = DataGridView,
            ._main = _main
        }

        ExcelExport.ShowDialog(Me)
        ' Disposed as soon as the modal dialog returns.
        ExcelExport.Dispose()
    End Sub

    Private Sub LoadDensitySummaryPerFloorLevel_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Releases the reference to the main form when this window closes.
        _main = Nothing
    End Sub

End Class
