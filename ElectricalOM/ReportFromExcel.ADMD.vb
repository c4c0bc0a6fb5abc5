' Builds the report workbook: one "ADMD" worksheet per supply plus a front cover. For each supply
' in the main tree that has a database, a template sheet is copied. "&f" cells get single values,
' "&o" cells supply the two alternating row colours, and "&c" cells are filled once per load, with
' a row inserted under each load except the last. The front cover, either the workbook's own
' "front cover" sheet or one loaded from a file, then gets project values and one row per
' revision. The cover is made the first sheet and activated.
Imports System.Security.Cryptography
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing but reset the cursor when the active supply has no main database.
    ''' </summary>
    Private Sub FillReportADMD()
        If _main.ActiveSupply.MainDb() IsNot Nothing Then
            ' If no template is found, the supply sheets are skipped but the front cover is still
            ' built.
            Dim eomExcelTemplate = TemplateWorksheet(SpreadsheetControl1.Document.Worksheets, False)
            Dim eomFrontCover As Worksheet = Nothing
            For Each eomWorksheet As Worksheet In SpreadsheetControl1.Document.Worksheets
                ' Takes the first sheet whose name, ignoring case, is "front cover"; that sheet is
                ' edited in place rather than replaced.
                If eomFrontCover Is Nothing AndAlso eomWorksheet.Name.ToLower() = "front cover" Then eomFrontCover = eomWorksheet
            Next

            If eomExcelTemplate IsNot Nothing Then
                ' Tree nodes are treated as supplies; those without a main database get no sheet.
                For Each objSupply As ElectricalOMCommon.supply In _main.TreeView1.Nodes
                    If objSupply.MainDb() Is Nothing Then
                        Continue For
                    End If

                    '------------------ Set the supply name 
                    Dim mainWorkSheet As Worksheet = SpreadsheetControl1.Document.Worksheets.Add(ElectricalOMCommon.element.FixStringForExcelSpreadSheetWorkSheet("ADMD " + objSupply.Text()))
                    ' The new sheet receives the template's cells and formats; the template itself
                    ' is taken out of the workbook after the first copy.
                    mainWorkSheet.CopyFrom(eomExcelTemplate)
                    If SpreadsheetControl1.Document.Worksheets.Contains(eomExcelTemplate) Then
                        SpreadsheetControl1.Document.Worksheets.Remove(eomExcelTemplate)
                    End If

                    ' Builds the supply's report dataset, whose DBLoads table drives how many rows
                    ' are written below.
                    Dim ds As ActiveSupplyDataSet = ReportDataSetFunctions.GetActiveSupplyReportDataSet(_main, objSupply, objSupply.MainDb(), True, True, Nothing)

                    ' -------------- Define the colors for the odd and even for the line 
                    Dim o_wayColorOdd As System.Drawing.Color = Color.Transparent
                    Dim o_wayColorEven As System.Drawing.Color = Color.WhiteSmoke

                    ' Reset for each supply and then raised once per load, so it ends holding this
                    ' supply's load count.
                    Global_RowsCount = 0
                    Dim RowsToDelete As New List(Of Integer)

                    ' The used range is read once, before any rows are inserted, so the
                    ' placeholder positions found below refer to the template layout.
                    Dim Range As CellRange = mainWorkSheet.GetUsedRange()
                    For i As Integer = 0 To Range.RowCount - 1
                        For j As Integer = 0 To Range.ColumnCount - 1
                            Dim cell As Cell = Range(i, j)
                            ' "&f" cells hold single values and are mapped with row index 0.
                            If cell.Value.ToString().StartsWith("&f") Then
                                Dim eomCellText = ""
                                eomCellText = mapValueActiveSupplyDataSet(_main, ds, cell.Value.ToString(), 0)
                                cell.Value = eomCellText
                            ElseIf cell.Value.ToString().StartsWith("&o") Then

                                ' The two "&o" marker cells only carry a colour: their fill is
                                ' taken as the odd or even row colour, and the cell is then
                                ' blanked and made transparent.
                                If cell.Value.TextValue = "&o_way_color_odd" Then
                                    o_wayColorOdd = cell.FillColor
                                    cell.SetValue("")
                                    cell.FillColor = Color.Transparent
                                ElseIf cell.Value.TextValue = "&o_way_color_even" Then
                                    o_wayColorEven = cell.FillColor
                                    cell.SetValue("")
                                    cell.FillColor = Color.Transparent
                                End If
                            End If
                        Next
                    Next

                    ' Each entry holds the row, the column, the placeholder text and the Cell
                    ' itself; these are the per-load columns.
                    Dim collection As New List(Of Object())

                    For index1 As Integer = 0 To Range.RowCount - 1
                        For index2 As Integer = 0 To Range.ColumnCount - 1
                            Dim cell As Cell = Range(index1, index2)
                            ' Cells holding formulas are left out even when their text starts with
                            ' "&c".
                            If cell.Value.ToString().StartsWith("&c") AndAlso Not cell.HasFormula() Then
                                Dim item As Object() = {index1, index2, cell.Value.ToString(), cell}
                                collection.Add(item)
                            End If
                        Next
                    Next

                    Dim rowOffset As Integer = 0
                    ' The colour is flipped before each load is written, so the first load gets
                    ' the even colour and the second the odd. If both colours are equal, every row
                    ' looks the same.
                    Dim actualWayColor As Color = o_wayColorOdd
                    Dim loadRowIndex As Integer = 0
                    Dim actualRowIndex As Integer = 0
                    For i As Integer = 0 To ds.DBLoads.Rows.Count - 1
                        actualRowIndex += 1  'count only actual rows not offset
                        loadRowIndex += 1
                        Global_RowsCount += 1

                        If actualWayColor = o_wayColorOdd Then
                            actualWayColor = o_wayColorEven
                        Else
                            actualWayColor = o_wayColorOdd
                        End If

                        Dim datarowIndex As Integer
                        For Each item As Object() In collection
                            Dim cell1 As Cell = DirectCast(item(3), Cell)
                            Dim columnName As String = mainWorkSheet.Columns(cell1.ColumnIndex).Heading
                            ' The row heading is 1-based, so a placeholder at row index 5 has
                            ' heading "6". With rowOffset 1, the second load is written to row 7
                            ' of the same column.
                            Dim rowName As String = CInt(mainWorkSheet.Rows(cell1.RowIndex).Heading) + rowOffset
                            Dim cellname As Cell = mainWorkSheet.Cells(columnName & rowName)

                            ' get the correct index of the datatable
                            datarowIndex = cell1.RowIndex + rowOffset

                            Dim eomCellText = ""
                            ' The placeholder text and the load index i select the value for this
                            ' load.
                            eomCellText = mapValueActiveSupplyDataSet(_main, ds, item(2), i)
                            ' Numeric text is parsed so the cell holds a number; anything else,
                            ' including an empty result, is stored as text.
                            If eomCellText IsNot Nothing AndAlso eomCellText.Length > 0 AndAlso IsNumeric(eomCellText) Then
                                cellname.SetValueFromText(eomCellText, True)
                            Else
                                cellname.Value = eomCellText
                            End If

                            cellname.FillColor = actualWayColor

                        Next

                        ' Uses the row of the last placeholder handled. No row is added after the
                        ' final load, and none when there are no "&c" cells, because the index
                        ' then stays 0.
                        If datarowIndex > 0 AndAlso actualRowIndex < ds.DBLoads.Rows.Count Then
                            '---------- New row of actual row ----------------
                            mainWorkSheet.Rows.Insert(datarowIndex + 1, 1, RowFormatMode.FormatAsNext)
                            ' Copies the row just filled into the new row beneath it, so the next
                            ' load inherits its formats. Placeholder cells are overwritten on the
                            ' next pass; other cells keep the copied contents.
                            mainWorkSheet.Rows(datarowIndex + 1).CopyFrom(mainWorkSheet.Rows(datarowIndex))

                            ' set the format of the actual row 
                            rowOffset += 1
                            datarowIndex += 1
                        End If

                    Next

                    Dim deletedCount As Integer = 0
                    For Each item As Integer In RowsToDelete
                        mainWorkSheet.Rows.Remove(item - deletedCount)
                        deletedCount += 1
                    Next

                Next

            End If

            '------------------------------------------------------------------------------------------------
            '------------------ Set the Front cover
            Dim eomFrontCoverTemplate = eomFrontCover
            Dim eomFrontCoverSpreadSheet As DevExpress.XtraSpreadsheet.SpreadsheetControl = Nothing
            ' The Finally block disposes the temporary control used to load an external cover
            ' file.
            Try
            Dim eomRange As CellRange
            If eomFrontCover IsNot Nothing Then
                eomRange = eomFrontCover.GetUsedRange()

            Else
                ' The default cover comes from the working path; a registry "excel_cover" value
                ' replaces it only if the file it names exists.
                Dim bodyFilePath As String = ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH + "FRONTCOVER_EOM.xlsx"
                Dim reg As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
                If reg.GetValue("excel_cover") IsNot Nothing AndAlso IO.File.Exists(CStr(reg.GetValue("excel_cover"))) Then
                    bodyFilePath = CStr(reg.GetValue("excel_cover"))
                End If
                eomFrontCoverSpreadSheet = New SpreadsheetControl()
                eomFrontCoverSpreadSheet.LoadDocument(bodyFilePath)
                eomRange = eomFrontCoverSpreadSheet.ActiveWorksheet.GetUsedRange()
                eomFrontCoverTemplate = eomFrontCoverSpreadSheet.ActiveWorksheet
            End If

            ' -- Set the  data from the project 
            For i As Integer = 0 To eomRange.RowCount - 1
                For j As Integer = 0 To eomRange.ColumnCount - 1
                    Dim cell As Cell = eomRange(i, j)
                    ' Cover "&f" cells are mapped without a revision.
                    If cell.Value.ToString().StartsWith("&f") Then
                        Dim cellText = ""
                        cellText = mapValueCover(_main, cell.Value.ToString(), ExcelTemplateType, Nothing, "")
                        cell.Value = cellText
                    End If
                Next
            Next

            Dim coverCollection As New List(Of Object())
            For index1 As Integer = 0 To eomRange.RowCount - 1
                For index2 As Integer = 0 To eomRange.ColumnCount - 1
                    Dim cell As Cell = eomRange(index1, index2)
                    If cell.Value.ToString().StartsWith("&c") AndAlso Not cell.HasFormula() Then
                        Dim item As Object() = {index1, index2, cell.Value.ToString(), cell}
                        coverCollection.Add(item)
                    End If
                Next
            Next

            '-------- initiate the variables
            Dim rowIndex As Integer = 0
            Dim file_row As Integer = 0
            Dim actualIndex As Integer = 0
            Dim filesIndex As Integer = 0  ' the index of the actual file

            '--------- get all the files 
            Dim revisions As New List(Of Object)

            ' The revisions are copied into a list so a placeholder revision can be added below.
            For Each item As ElectricalOMCommon.ProjectInfo.ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                revisions.Add(item)
            Next

            ' With no revisions, one blank revision is used, so the revision row is still filled
            ' once.
            If revisions.Count = 0 Then
                Dim vdfRevision As New ElectricalOMCommon.ProjectInfo.ProjectRevision()
                vdfRevision.RevisionComment = ""
                vdfRevision.RevisionBy = ""
                vdfRevision.RevisionDate = ""
                revisions.Add(vdfRevision)
            End If

            '---------------------- define the files 
            For Each revision In revisions

                ' The 1-based counter is passed as the revision number text.
                actualIndex += 1  'counts only actual rows not offset
                filesIndex += 1   'counts all rows between the files  (offset + actual)
                ' set the file info 
                For Each item As Object() In coverCollection

                    Dim cell1 As Cell = DirectCast(item(3), Cell) ' the object corresponding to the actual file 
                    ' Targets the cell rowIndex rows below the template placeholder. With three
                    ' revisions, a placeholder at range row 10 is filled at rows 10, 11 and 12.
                    Dim cell2 = eomRange(CInt(item(0) + rowIndex), CInt(item(1))) ' define the object in the same position but that belongs to the working sheet
                    file_row = cell2.RowIndex         ' Define the actual row of the file
                    Dim eomCellText = ""
                    ' Each revision's value comes from the placeholder text, the revision object
                    ' and its number.
                    eomCellText = mapValueCover(_main, item(2), ExcelTemplateType, revision, CStr(actualIndex))
                    cell2.Value = eomCellText

                    ' Font, fill, alignment and borders are copied one by one from the template
                    ' placeholder cell, so every revision row matches the original styling.
                    Dim font1 As SpreadsheetFont = cell1.Font
                    Dim font2 As SpreadsheetFont = cell2.Font

                    font2.Name = font1.Name
                    font2.Size = font1.Size
                    font2.Color = font1.Color
                    font2.Bold = font1.Bold
                    font2.UnderlineType = font1.UnderlineType

                    cell2.FillColor = cell1.FillColor

                    cell2.Alignment.Horizontal = cell1.Alignment.Horizontal
                    cell2.Alignment.Vertical = cell1.Alignment.Vertical
                    cell2.Alignment.Indent = cell1.Alignment.Indent
                    cell2.Alignment.RotationAngle = cell1.Alignment.RotationAngle
                    cell2.Alignment.ShrinkToFit = cell1.Alignment.ShrinkToFit
                    cell2.Alignment.WrapText = cell1.Alignment.WrapText

                    cell2.Borders.TopBorder.Color = cell1.Borders.TopBorder.Color
                    cell2.Borders.TopBorder.LineStyle = cell1.Borders.TopBorder.LineStyle
                    cell2.Borders.RightBorder.Color = cell1.Borders.RightBorder.Color
                    cell2.Borders.RightBorder.LineStyle = cell1.Borders.RightBorder.LineStyle
                    cell2.Borders.LeftBorder.Color = cell1.Borders.LeftBorder.Color
                    cell2.Borders.LeftBorder.LineStyle = cell1.Borders.LeftBorder.LineStyle
                    cell2.Borders.BottomBorder.Color = cell1.Borders.BottomBorder.Color
                    cell2.Borders.BottomBorder.LineStyle = cell1.Borders.BottomBorder.LineStyle

                Next

                rowIndex += 1
                ' A new row is inserted under the row just filled only while revisions remain.
                ' Three revisions therefore add two rows, each a copy of the row above.
                If rowIndex < revisions.Count Then
                    eomFrontCoverTemplate.Rows.Insert(file_row + 1, 1, RowFormatMode.FormatAsNext)
                    eomFrontCoverTemplate.Rows(file_row + 1).CopyFrom(eomFrontCoverTemplate.Rows(file_row))
                End If

            Next

            ' A cover loaded from file is copied into a new "Front cover" sheet at position 0; an
            ' existing cover sheet is already in the workbook.
            If eomFrontCover Is Nothing Then
                SpreadsheetControl1.Document.Worksheets.Insert(0, "Front cover")
                SpreadsheetControl1.Document.Worksheets(0).CopyFrom(eomFrontCoverTemplate)
            End If
            Finally
                If eomFrontCoverSpreadSheet IsNot Nothing Then eomFrontCoverSpreadSheet.Dispose()
            End Try

            ' Makes the first sheet active, which is the cover when one was inserted.
            If SpreadsheetControl1.Document.Worksheets.Count > 0 Then
                SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)
            End If
        End If

        ' The cursor is reset whether or not a report was built.
        Me.Cursor = Cursors.Default
    End Sub

End Class
