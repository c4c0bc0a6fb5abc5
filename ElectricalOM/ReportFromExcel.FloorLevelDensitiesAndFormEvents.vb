' Fills a loaded Excel template in a DevExpress spreadsheet control with report data. On load, the
' form picks a fill routine by template type. For floor load densities, it widens the header
' columns and replaces "&f" and "&c" codes with mapped values. It then writes one alternately
' coloured row per grid child node and puts a front cover sheet, built from the project revisions,
' at the front. Shared helpers pick the template sheet, merge three-row cells for "L3" values and
' build protective device labels for schedules. Saving writes the control's document to a chosen
' xlsx file, and closing clears the form's data references.
Imports DevExpress.Office.Utils
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraSpreadsheet
Imports ElectricalOMCommon
Imports ElectricalOMCommon.ProjectInfo

Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works in place on the first worksheet, in a fixed order. Density columns are expanded first
    ''' so that later scans see the widened layout. Then "&amp;f" codes and colour markers are
    ''' resolved, and "&amp;c" code cells act as a row template repeated once per child node of
    ''' FLD_DataGrid. Last, a front cover sheet is optionally inserted at index 0.
    ''' </summary>
    Private Sub FillReportFLD()
        Cursor = Cursors.WaitCursor
        ' Fallback row colours, used when the template has no "&o_way_color_odd" or
        ' "&o_way_color_even" marker cells.
        Dim oddColor As Color = Color.Transparent
        Dim evenColor As Color = Color.WhiteSmoke
        ' Reset here so the count covers only the node rows written by this fill.
        Global_RowsCount = 0
        Dim ws As Worksheet = SpreadsheetControl1.Document.Worksheets(0)
        ' Sheet row indexes to delete once filling is done; they must be in ascending order for
        ' the removal loop below.
        Dim rowsToRemove As New List(Of Integer)
        Dim usedRange As CellRange = ws.GetUsedRange()
        ' Holds {row, column, text, cell} of the density marker; if several cells carry the
        ' marker, the last one in row-major order wins.
        Dim densityColumn As Object() = Nothing

        For rowIndex As Integer = 0 To usedRange.RowCount - 1
            For columnIndex As Integer = 0 To usedRange.ColumnCount - 1
                Dim currentCell As Cell = usedRange(rowIndex, columnIndex)
                If currentCell.Value.TextValue = "&new_column_density" Then
                    densityColumn = New Object() {rowIndex, columnIndex, currentCell.Value.ToString(), currentCell}
                End If
            Next
        Next

        If densityColumn IsNot Nothing Then
            Dim densityCell As Cell = CType(densityColumn(3), Cell)
            ' Headings are column letters and 1-based row numbers, joined into A1-style addresses
            ' such as "D5"; CStr(CInt(...)) turns the row heading into a plain number string.
            Dim columnHeading As String = ws.Columns(densityCell.ColumnIndex).Heading
            Dim rowHeading As String = CStr(CInt(ws.Rows(densityCell.RowIndex).Heading))
            Dim headerCell As Cell = ws.Cells(columnHeading & rowHeading)
            ' The marker cell itself becomes the header for grid column 2.
            headerCell.Value = FLD_DataGrid.Columns(2).HeaderText
            ' One column is inserted per grid column from 3 to Count-3. For example, an 8-column
            ' grid gives colIndex 3, 4 and 5, so columns are inserted at sheet indexes 4, 5 and 6
            ' and headed with grid columns 3, 4 and 5. The insert position is the absolute sheet
            ' column colIndex+1, not an offset from the marker.
            For colIndex As Integer = 3 To FLD_DataGrid.Columns.Count - 3
                ws.Columns.Insert(colIndex + 1)
                columnHeading = ws.Columns(colIndex + 1).Heading
                rowHeading = CStr(CInt(ws.Rows(densityCell.RowIndex).Heading))
                Dim newHeaderCell As Cell = ws.Cells(columnHeading & rowHeading)
                newHeaderCell.CopyFrom(headerCell)
                newHeaderCell.Value = FLD_DataGrid.Columns(colIndex).HeaderText
                ' The two rows under the header take content and format from the column just left
                ' of the new one (sheet column colIndex).
                rowHeading = CStr(CInt(ws.Rows(densityCell.RowIndex + 1).Heading))
                Dim sourceHeading As String = ws.Columns(colIndex).Heading
                ws.Cells(columnHeading & rowHeading).CopyFrom(ws.Cells(sourceHeading & rowHeading))
                rowHeading = CStr(CInt(ws.Rows(densityCell.RowIndex + 2).Heading))
                ws.Cells(columnHeading & rowHeading).CopyFrom(ws.Cells(sourceHeading & rowHeading))
                ' The column right of the inserted one, which is the column pushed right by the
                ' insert.
                Dim nextHeading As String = ws.Columns(colIndex + 2).Heading
                ' Rows above the header copy from that right-hand neighbour, but merged cells are
                ' skipped so merged blocks stay as they are.
                For upperRow As Integer = 0 To densityCell.RowIndex - 1
                    If Not ws.Cells(columnHeading & CStr(CInt(ws.Rows(upperRow).Heading))).IsMerged Then
                        ws.Cells(columnHeading & CStr(CInt(ws.Rows(upperRow).Heading))).CopyFrom(ws.Cells(nextHeading & CStr(CInt(ws.Rows(upperRow).Heading))))
                    End If
                Next
            Next
        End If

        ' Read again because of the column inserts; both the scan below and the row-template scan
        ' use this range.
        usedRange = ws.GetUsedRange()
        For rowIndex As Integer = 0 To usedRange.RowCount - 1
            For columnIndex As Integer = 0 To usedRange.ColumnCount - 1
                Dim currentCell As Cell = usedRange(rowIndex, columnIndex)
                ' "&f" codes are whole-report fields, so they are mapped with no row data (empty
                ' third argument).
                If currentCell.Value.ToString().StartsWith("&f") Then
                    Dim mappedValue As String = ""
                    mappedValue = CStr(mapValueFLD(currentCell.Value.ToString(), Nothing, ""))
                    currentCell.Value = mappedValue
                ElseIf currentCell.Value.ToString().StartsWith("&o") Then
                    ' Marker cells carry only a fill colour. The colour is taken, then the cell is
                    ' blanked and made transparent so the marker does not show in the output.
                    If currentCell.Value.TextValue = "&o_way_color_odd" Then
                        oddColor = currentCell.FillColor
                        currentCell.SetValue("")
                        currentCell.FillColor = Color.Transparent
                    ElseIf currentCell.Value.TextValue = "&o_way_color_even" Then
                        evenColor = currentCell.FillColor
                        currentCell.SetValue("")
                        currentCell.FillColor = Color.Transparent
                    End If
                End If
            Next
        Next

        ' Row template entries are {row, column, code, cell} in row-major order. Cells with a
        ' formula are skipped even if their value starts with "&c". A cell's position in this list
        ' is the index into the child node's cells used below, so the order of "&c" cells in the
        ' template must match the grid column order.
        Dim codeCells As New List(Of Object())
        For rowIndex As Integer = 0 To usedRange.RowCount - 1
            For columnIndex As Integer = 0 To usedRange.ColumnCount - 1
                Dim currentCell As Cell = usedRange(rowIndex, columnIndex)
                If currentCell.Value.ToString().StartsWith("&c") AndAlso Not currentCell.HasFormula Then
                    Dim codeCell As Object() = New Object() {rowIndex, columnIndex, currentCell.Value.ToString(), currentCell}
                    codeCells.Add(codeCell)
                End If
            Next
        Next

        ' Number of node rows already written, added to each template row number.
        Dim rowOffset As Integer = 0
        Dim rowColor As Color = oddColor
        Dim wayCount As Integer = 0
        Dim circuitCount As Integer = 0
        Dim lastRowIndex As Integer
        ' Only child nodes produce rows; parent nodes only group them.
        For Each parentNode As AdvancedDataGridView.TreeGridNode In FLD_DataGrid.Nodes
            For Each childNode As AdvancedDataGridView.TreeGridNode In parentNode.Nodes
                circuitCount += 1
                wayCount += 1
                Global_RowsCount += 1
                ' The colour flips before it is used, so the first row gets evenColor, the second
                ' oddColor, and so on.
                If rowColor = oddColor Then
                    rowColor = evenColor
                Else
                    rowColor = oddColor
                End If
                Dim cellIndex As Integer = 0
                For Each codeCell As Object() In codeCells
                    Dim templateCell As Cell = CType(codeCell(3), Cell)
                    Dim colHeading As String = ws.Columns(templateCell.ColumnIndex).Heading
                    ' Example: a template cell in row 12 with rowOffset 2 writes to row 14 of the
                    ' same column. At offset 0 the template cell itself is overwritten, but its
                    ' code is kept in codeCell(2).
                    Dim rowHeadingText As String = CStr(CInt(ws.Rows(templateCell.RowIndex).Heading) + rowOffset)
                    Dim targetCell As Cell = ws.Cells(colHeading & rowHeadingText)
                    ' After the inner loop, this is the zero-based row of the last code cell,
                    ' where the next row gets inserted below.
                    lastRowIndex = templateCell.RowIndex + rowOffset
                    Dim mappedValue As String = ""
                    ' The k-th code cell takes the value of the child node's k-th cell.
                    mappedValue = CStr(mapValueFLD(CStr(codeCell(2)), Nothing, CStr(childNode.Cells(cellIndex).Value)))
                    targetCell.Value = mappedValue
                    targetCell.FillColor = rowColor
                    cellIndex += 1
                Next
                ' A new row, formatted like the row below, is inserted under the one just written
                ' and filled by copying it. This gives the next node a row with the same
                ' formatting; the copied values are overwritten on the next pass.
                ws.Rows.Insert(lastRowIndex + 1, 1, RowFormatMode.FormatAsNext)
                ws.Rows(lastRowIndex + 1).CopyFrom(ws.Rows(lastRowIndex))
                rowOffset += 1
            Next
        Next
        ' The copy made after the last floor is no floor's row.
        If rowOffset > 0 Then rowsToRemove.Add(lastRowIndex + 1)

        ' Each removal shifts later rows up by one, so every index is reduced by the number of
        ' rows already removed.
        Dim removedCount As Integer = 0
        For Each rowToRemove As Integer In rowsToRemove
            ws.Rows.Remove(rowToRemove - removedCount)
            removedCount += 1
        Next

        ' The front cover is built only when SkipFrame is not set.
        If Not SkipFrame Then
            Dim coverFile As String = ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH & "FRONTCOVER_EOM.xlsx"
            ' The registry value "excel_cover" replaces the default cover only when it names an
            ' existing file.
            Dim regKey As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If regKey.GetValue("excel_cover") IsNot Nothing AndAlso System.IO.File.Exists(CStr(regKey.GetValue("excel_cover"))) Then
                coverFile = CStr(regKey.GetValue("excel_cover"))
            End If
            ' Temporary control that only hosts the cover workbook; it is disposed in the Finally
            ' after its sheet has been copied.
            Dim coverControl As New SpreadsheetControl()
            Try
            coverControl.LoadDocument(coverFile)
            Dim coverRange As CellRange = coverControl.ActiveWorksheet.GetUsedRange()
            For rowIndex As Integer = 0 To coverRange.RowCount - 1
                For columnIndex As Integer = 0 To coverRange.ColumnCount - 1
                    Dim currentCell As Cell = coverRange(rowIndex, columnIndex)
                    If currentCell.Value.ToString().StartsWith("&f") Then
                        Dim mappedValue As String = ""
                        ' Cover "&f" fields are mapped without a revision.
                        mappedValue = CStr(mapValueCover(_main, currentCell.Value.ToString(), ExcelTemplateType, Nothing, ""))
                        currentCell.Value = mappedValue
                    End If
                Next
            Next

            Dim coverCodeCells As New List(Of Object())
            For rowIndex As Integer = 0 To coverRange.RowCount - 1
                For columnIndex As Integer = 0 To coverRange.ColumnCount - 1
                    Dim currentCell As Cell = coverRange(rowIndex, columnIndex)
                    If currentCell.Value.ToString().StartsWith("&c") AndAlso Not currentCell.HasFormula Then
                        Dim codeCell As Object() = New Object() {rowIndex, columnIndex, currentCell.Value.ToString(), currentCell}
                        coverCodeCells.Add(codeCell)
                    End If
                Next
            Next

            Dim revisionOffset As Integer = 0
            Dim lastCoverRow As Integer = 0
            Dim revisionNumber As Integer = 0
            Dim revisionCount As Integer = 0
            ' Each revision produces one cover row. With no project revisions, a blank revision is
            ' added so the "&c" row is still filled once with empty comment, author and date
            ' instead of raw codes.
            Dim revisions As New List(Of Object)
            For Each revision As ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                revisions.Add(revision)
            Next
            If revisions.Count = 0 Then
                Dim emptyRevision As New ProjectRevision
                emptyRevision.RevisionComment = ""
                emptyRevision.RevisionBy = ""
                emptyRevision.RevisionDate = ""
                revisions.Add(emptyRevision)
            End If

            For Each revision As Object In revisions
                ' Counts 1, 2, 3 and so on; the number is passed to the mapping as text.
                revisionNumber += 1
                revisionCount += 1
                For Each codeCell As Object() In coverCodeCells
                    Dim templateCell As Cell = CType(codeCell(3), Cell)
                    ' Indexes relative to the cover's original used range: template row plus the
                    ' number of revisions already written.
                    Dim targetCell As Cell = coverRange(CInt(codeCell(0) + revisionOffset), CInt(codeCell(1)))
                    lastCoverRow = targetCell.RowIndex
                    Dim mappedValue As String = ""
                    mappedValue = CStr(mapValueCover(_main, CStr(codeCell(2)), ExcelTemplateType, revision, CStr(revisionNumber)))
                    targetCell.Value = mappedValue
                    ' Formatting is copied property by property from the template cell: font,
                    ' fill, alignment and the colour and style of all four borders.
                    Dim sourceFont As SpreadsheetFont = templateCell.Font
                    Dim targetFont As SpreadsheetFont = targetCell.Font
                    targetFont.Name = sourceFont.Name
                    targetFont.Size = sourceFont.Size
                    targetFont.Color = sourceFont.Color
                    targetFont.Bold = sourceFont.Bold
                    targetFont.UnderlineType = sourceFont.UnderlineType
                    targetCell.FillColor = templateCell.FillColor
                    targetCell.Alignment.Horizontal = templateCell.Alignment.Horizontal
                    targetCell.Alignment.Vertical = templateCell.Alignment.Vertical
                    targetCell.Alignment.Indent = templateCell.Alignment.Indent
                    targetCell.Alignment.RotationAngle = templateCell.Alignment.RotationAngle
                    targetCell.Alignment.ShrinkToFit = templateCell.Alignment.ShrinkToFit
                    targetCell.Alignment.WrapText = templateCell.Alignment.WrapText
                    targetCell.Borders.TopBorder.Color = templateCell.Borders.TopBorder.Color
                    targetCell.Borders.TopBorder.LineStyle = templateCell.Borders.TopBorder.LineStyle
                    targetCell.Borders.RightBorder.Color = templateCell.Borders.RightBorder.Color
                    targetCell.Borders.RightBorder.LineStyle = templateCell.Borders.RightBorder.LineStyle
                    targetCell.Borders.LeftBorder.Color = templateCell.Borders.LeftBorder.Color
                    targetCell.Borders.LeftBorder.LineStyle = templateCell.Borders.LeftBorder.LineStyle
                    targetCell.Borders.BottomBorder.Color = templateCell.Borders.BottomBorder.Color
                    targetCell.Borders.BottomBorder.LineStyle = templateCell.Borders.BottomBorder.LineStyle
                Next
                ' Same scheme as the floor rows: a copy of the row just written is inserted below
                ' it for the next revision.
                coverControl.ActiveWorksheet.Rows.Insert(lastCoverRow + 1, 1, RowFormatMode.FormatAsNext)
                coverControl.ActiveWorksheet.Rows(lastCoverRow + 1).CopyFrom(coverControl.ActiveWorksheet.Rows(lastCoverRow))
                revisionOffset += 1
            Next

            ' The filled cover becomes the first sheet, which moves the report sheet to index 1.
            SpreadsheetControl1.Document.Worksheets.Insert(0, "Front cover")
            SpreadsheetControl1.Document.Worksheets(0).CopyFrom(coverControl.ActiveWorksheet)
            Finally
                coverControl.Dispose()
            End Try
        End If

        ' Activates index 0, which is the cover when one was added and otherwise the report sheet.
        If SpreadsheetControl1.Document.Worksheets.Count > 0 Then
            SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)
        End If
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns the first visible sheet. When exclude_cover is False, it passes over the first sheet
    ''' named "front cover" (in any letter case); when it is True, that sheet counts like any other.
    ''' If no eligible sheet is visible, it returns the first hidden one that was not passed over,
    ''' or Nothing.
    ''' </summary>
    Private Shared Function TemplateWorksheet(sheets As WorksheetCollection, exclude_cover As Boolean) As Worksheet

        Dim hiddenWs As Worksheet = Nothing
        Dim alreadyFoundCover As Boolean = False
        For Each ws As Worksheet In sheets
            If Not exclude_cover AndAlso Not alreadyFoundCover AndAlso ws.Name.ToLower() = "front cover" Then
                alreadyFoundCover = True
            ElseIf ws.Visible = True Then
                Return ws
            ElseIf hiddenWs Is Nothing Then
                hiddenWs = ws
            End If
        Next
        Return hiddenWs
    End Function

    ''' <summary>
    ''' Merges the cell with the two cells above it in the same column when the value is "L3" and
    ''' either the db has type 3 with the column code being the Way code, or the element itself has
    ''' type 3. Phase columns are never merged. Example: with extra_txt_for_split "X", the codes
    ''' compared are "&amp;cX_Way" and "&amp;cX_Phase", and a cell at C12 merges C10:C12.
    ''' </summary>
    Public Shared Sub Merge(ws As Worksheet, cell As Cell, column_code As String, element As Object, ByVal value As String, ByVal db As db, ByVal extra_txt_for_split As String)
        Dim ok As Boolean = False
        Dim e As element = element

        If (CType(db, element).type = 3 AndAlso value = "L3" AndAlso column_code = "&c" & extra_txt_for_split & "_Way") _
            OrElse (e.type = 3 AndAlso value = "L3") Then
            If column_code <> "&c" & extra_txt_for_split & "_Phase" Then
                ok = True
            End If
        End If

        If ok Then
            Dim columnName = ws.Columns(cell.ColumnIndex).Heading
            Dim colnumnumberEnd = ws.Rows(cell.RowIndex).Heading
            ' Row heading minus 2 gives the first row of the three-row block.
            Dim colnumnumberStart = CStr(CInt(ws.Rows(cell.RowIndex).Heading) - 2)
            ws.MergeCells(ws.Range(columnName & colnumnumberStart & ":" & columnName & colnumnumberEnd))
        End If
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButtonSave.Click
        ' The suggested file name follows the template type; all other types get a generic export
        ' name.
        Dim sfd As New SaveFileDialog
        If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SCHEDULE Then
            sfd.FileName = "EOM_DistributionBoards.xlsx"
        ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
            sfd.FileName = "EOM_SplitBoards.xlsx"
        ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_SW_SCHEDULE Then
            sfd.FileName = "EOM_SwitchBoards.xlsx"
        Else
            sfd.FileName = "EOM_ReportExport.xlsx"
        End If

        sfd.Filter = "Excel file|*.xlsx"
        If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' A failed save is reported in a message box and the form stays open.
            Try
                SpreadsheetControl1.SaveDocument(sfd.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Nothing is loaded unless ForceFile names an existing file. In that case, Ctrl+S is removed
    ''' from the spreadsheet control and SetCulture(False) is called before loading. Updates are
    ''' suspended during the fill, and EndUpdate runs in Finally even when a fill throws.
    ''' SetCulture(True) is called after the fill, and also when no file was loaded.
    ''' </summary>
    Private Sub ReportFromExcel_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not ForceFile Is Nothing Then
            If System.IO.File.Exists(ForceFile) Then
                SpreadsheetControl1.RemoveShortcutKey(Keys.S, Keys.Control)
                ElectricalOMCommon.Functions.SetCulture(False)
                SpreadsheetControl1.BeginUpdate()
                Try
                    SpreadsheetControl1.LoadDocument(ForceFile)
                    ' Types without their own branch, including HL_DBCBL_SCHEDULES, go to
                    ' FillReport together with the board schedules.
                    If ExcelTemplateType = EnumExcelTemplateType.HL_EQUIPMENT_TAG Then
                        FillReportEQT()
                    ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_LOADDENSITY_FLD Then
                        FillReportFLD()
                    ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_LOADDESNITY_DETAILS Then
                        FillReportLoadDensities()
                    ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_ADMD Then
                        FillReportADMD()
                    ElseIf ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                        FillReportCBLSchedules(_main, Me, SpreadsheetControl1, allCables, ExcelTemplateType, False)
                    Else
                        FillReport(_main, Me, SpreadsheetControl1, DBs, ExcelTemplateType, False)
                    End If
                Finally
                    SpreadsheetControl1.EndUpdate()
                End Try
            End If
        End If
        Cursor = Cursors.Default
        ElectricalOMCommon.Functions.SetCulture(True)
    End Sub

    ''' <summary>
    ''' Members take the default values 0 to 8 in declaration order.
    ''' </summary>
    Public Enum EnumExcelTemplateType
        HL_DB_SCHEDULE
        HL_SW_SCHEDULE
        HL_DB_SPLIT_SCHEDULE
        HL_EQUIPMENT_TAG
        HL_LOADDENSITY_FLD
        HL_ADMD
        HL_LOADDESNITY_DETAILS
        HL_CBL_SCHEDULES
        HL_DBCBL_SCHEDULES
    End Enum

    ''' <summary>
    ''' Checks in order: first the short-circuit device, prefixed "AFDD/" when AFDD is allowed and
    ''' enabled or when the device reports Afd. Then it checks the RCD, and then, for panels, the
    ''' incomer short-circuit device, the incomer earth device, or "SPD". Anything else, including a
    ''' panel with no incomer device in use, gives "N/A".
    ''' </summary>
    Public Shared Function CPD_type_for_excel_schedules(element As element) As String

        If element.useCPD Then
            Dim AFDD_txt = ""
            If element.AllowAFDD() AndAlso element.AFDD Then
                AFDD_txt = "AFDD/"
            ElseIf element.DeviceInSC.Afd Then
                AFDD_txt = "AFDD/"
            End If
            Return AFDD_txt & element.DeviceInSC.DeviceFamelyType.ToString()
        ElseIf element.use_rcd Then
            Return element.DeviceInRCD.DeviceFamelyType.ToString()
        ElseIf element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.PANEL Then
            Dim db As db = element
            If db.useIncomerSC Then
                Return db.DeviceInIncomerSC.DeviceFamelyType.ToString()
            ElseIf db.useIncomerEarth Then
                Return db.DeviceInIncomerRCD.DeviceFamelyType.ToString()
            ElseIf db.useIncomerSPD Then
                Return "SPD"
            End If
        End If
        Return "N/A"
    End Function

    ''' <summary>
    ''' MCB, RCBO and HPMCB devices give the curve type of their family parent. Fuses give "gC", or
    ''' "gM" for a non-board element whose type is a motor. Other devices on a switchboard give
    ''' "ELC." when electronic and "TMD" otherwise. RCD elements give "EF" on a switchboard. A board
    ''' with neither CPD nor RCD is judged the same way by its incomer devices, and every remaining
    ''' case returns "".
    ''' </summary>
    Public Shared Function HL_CPDTCChar(DB As db, element As element) As String
        If element.useCPD Then
            If element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB _
                OrElse element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO _
                OrElse element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.HPMCB Then
                Return element.DeviceInSC.DeviceFamelyParent.MCBCurveType
            ElseIf element.DeviceInSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.Fuse Then
                Dim loadtype = "gC"
                If Not TypeOf element Is ElectricalOMCommon.db Then
                    If element.TypeElement.IsMotor Then
                        loadtype = "gM"
                    End If
                End If
                Return loadtype
            ElseIf DB.isSwitchboard Then
                If element.DeviceInSC.IsElectronic() Then
                    Return "ELC."
                Else
                    Return "TMD"
                End If
            End If
        ElseIf element.use_rcd Then
            If DB.isSwitchboard Then
                Return "EF"
            Else
                Return ""
            End If
        ElseIf TypeOf element Is ElectricalOMCommon.db Then
            Dim dbElement As db = element
            If dbElement.useIncomerSC Then
                If dbElement.DeviceInIncomerSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.MCB _
                OrElse dbElement.DeviceInIncomerSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.RCBO _
                OrElse dbElement.DeviceInIncomerSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.HPMCB Then
                    Return dbElement.DeviceInIncomerSC.DeviceFamelyParent.MCBCurveType
                ElseIf dbElement.DeviceInIncomerSC.DeviceFamelyType = ElectricalOMCommon.DeviceType.EnumDeviceInType.Fuse Then
                    ' Here element is always a db, so the motor test never applies and the result
                    ' is "gC".
                    Dim loadtype = "gC"
                    If Not TypeOf element Is ElectricalOMCommon.db Then
                        If element.TypeElement.IsMotor Then
                            loadtype = "gM"
                        End If
                    End If
                    Return loadtype
                ElseIf DB.isSwitchboard Then
                    If dbElement.DeviceInIncomerSC.IsElectronic() Then
                        Return "ELC."
                    Else
                        Return "TMD"
                    End If
                End If
            ElseIf dbElement._useIncomerEarth Then
                If DB.isSwitchboard Then
                    Return "EF"
                Else
                    Return ""
                End If
            End If
        End If

        Return ""
    End Function

    ''' <summary>
    ''' Drops the form's references to the cables, boards, tag dictionary, forced file name, grid
    ''' and main object when it closes.
    ''' </summary>
    Private Sub ReportFromExcel_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        allCables = Nothing
        DBs = Nothing
        DicEqTag = Nothing
        ForceFile = Nothing
        FLD_DataGrid = Nothing
        _main = Nothing
    End Sub
End Class
