' Builds an equipment-tag report in the form's spreadsheet, with one numbered sheet per key of
' DicEqTag, each copied from the template worksheet. In each sheet, "&f" markers are filled once
' per sheet, "&o" markers supply the two alternating row fill colours, and "&c" markers are
' written once per element, with a copy of the marker row inserted below for each further element.
' Every sheet present at the start is then removed, except the first one named "front cover". That
' cover, or a cover workbook loaded from disk, gets the same marker treatment with one row per
' project revision and ends up as the first sheet.
Imports DevExpress.Spreadsheet
Imports Microsoft.Win32
Imports DevExpress.XtraSpreadsheet
Imports System.IO

Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Expects SpreadsheetControl1 to hold the loaded template workbook and DicEqTag to map each
    ''' sheet key to its list of elements.
    ''' </summary>
    Private Sub FillReportEQT()
        Me.Cursor = Cursors.WaitCursor
        Dim DicWs As New Dictionary(Of String, DevExpress.Spreadsheet.Worksheet)
        Dim wsTemplate As Worksheet = TemplateWorksheet(SpreadsheetControl1.Document.Worksheets, False)
        Dim listForDeletion As New List(Of Worksheet)
        Dim frontCoverWorksheet As Worksheet = Nothing

        ' Only sheets present before the report sheets are added are listed here, and they are
        ' removed only at the end, so the template is still there while CopyFrom runs.
        For Each ws As Worksheet In SpreadsheetControl1.Document.Worksheets
            ' The comparison ignores case, and only the first matching sheet is kept as the cover;
            ' any later "front cover" sheet is deleted with the rest.
            If frontCoverWorksheet Is Nothing AndAlso ws.Name.ToLower = "front cover" Then
                frontCoverWorksheet = ws
            Else
                listForDeletion.Add(ws)
            End If
        Next

        Dim Global_WorkSheetCounter As Integer = 1
        For Each item As String In DicEqTag.Keys
            ' Sheets are numbered in key order, so the third key becomes a sheet named "3."
            ' followed by the key as passed through FixStringForExcelSpreadSheetWorkSheet.
            Dim wsAdd As Worksheet = SpreadsheetControl1.Document.Worksheets.Add(
                Global_WorkSheetCounter & "." & ElectricalOMCommon.element.FixStringForExcelSpreadSheetWorkSheet(item))
            wsAdd.CopyFrom(wsTemplate)
            DicWs.Add(item, wsAdd)
            Global_WorkSheetCounter += 1
        Next

        Dim BackColorOdd As Color = Color.Transparent
        Dim BackColorEven As Color = Color.WhiteSmoke
        ' Global_RowsCount counts elements across all sheets of this run, so it is reset once here
        ' and not per sheet.
        Global_RowsCount = 0

        For Each StrWorkSheet As String In DicWs.Keys
            Dim WsAct As Worksheet = DicWs(StrWorkSheet)
            Dim InsertRowQueue As New List(Of Integer)
            Dim RngUsed = WsAct.GetUsedRange()
            For a = 0 To RngUsed.RowCount - 1
                For b = 0 To RngUsed.ColumnCount - 1
                    Dim currentCell As Cell = RngUsed(a, b)
                    ' Sheet-level markers get the sheet key and no element, so they resolve to the
                    ' same value for the whole sheet.
                    If currentCell.Value.ToString.StartsWith("&f") Then
                        Dim str As String = ""
                        str = mapValueEqTag(currentCell.Value.ToString, Nothing, StrWorkSheet)
                        currentCell.Value = str
                    ElseIf currentCell.Value.ToString.StartsWith("&o") Then
                        ' The colour markers carry their colour in the cell's own fill; after the
                        ' colour is read, the cell is blanked and cleared so the marker does not
                        ' show in the report.
                        If currentCell.Value.TextValue = "&o_way_color_odd" Then
                            BackColorOdd = currentCell.FillColor
                            currentCell.SetValue("")
                            currentCell.FillColor = Color.Transparent
                        ElseIf currentCell.Value.TextValue = "&o_way_color_even" Then
                            BackColorEven = currentCell.FillColor
                            currentCell.SetValue("")
                            currentCell.FillColor = Color.Transparent
                        End If
                    End If

                Next
            Next
            ' Repeating markers are collected in a second pass before any row is inserted, so the
            ' stored cells and offsets reflect the template layout; cells holding formulas are
            ' skipped even if their value starts with "&c".
            Dim listObject As New List(Of Object())
            For a = 0 To RngUsed.RowCount - 1
                For b = 0 To RngUsed.ColumnCount - 1
                    Dim currentCell As Cell = RngUsed(a, b)
                    If currentCell.Value.ToString.StartsWith("&c") AndAlso Not currentCell.HasFormula Then
                        Dim markerEntry(3) As Object
                        markerEntry(0) = a
                        markerEntry(1) = b
                        markerEntry(2) = currentCell.Value.ToString
                        markerEntry(3) = currentCell
                        listObject.Add(markerEntry)
                    End If
                Next
            Next
            Dim Global_InserIndex As Integer = 0
            Dim BackColor As Color = BackColorOdd
            Dim index As Integer = 0
            Dim IndexEqT As Integer = 0
            Dim Global_rowIndex As Integer
            For Each _element As ElectricalOMCommon.element In DicEqTag(StrWorkSheet)
                IndexEqT += 1
                index += 1
                Global_RowsCount += 1
                ' BackColor starts at the odd colour and is toggled before use, so elements 1, 2,
                ' 3 get the even, odd and even colours in turn.
                If BackColor = BackColorOdd Then
                    BackColor = BackColorEven
                Else
                    BackColor = BackColorOdd
                End If
                For Each markerEntry As Object() In listObject
                    Dim currentCell As Cell = markerEntry(3)
                    ' The target address is rebuilt from the column letter and the 1-based row
                    ' heading, shifted by the rows inserted so far; a marker on row heading 5 is
                    ' written to row 7 after two insertions.
                    Dim ColumnStr As String = WsAct.Columns(currentCell.ColumnIndex).Heading
                    Dim rowIndex As String = CType(WsAct.Rows(currentCell.RowIndex).Heading, Integer) + Global_InserIndex
                    Dim CellModify As DevExpress.Spreadsheet.Cell = WsAct.Cells(ColumnStr & rowIndex)
                    ' Global_rowIndex is 0-based and ends up as the row of the last marker in
                    ' row-major order, which is the row duplicated below.
                    Global_rowIndex = currentCell.RowIndex + Global_InserIndex

                    Dim str As String = ""
                    str = mapValueEqTag(markerEntry(2), _element, "")
                    CellModify.Value = str
                    CellModify.FillColor = BackColor
                Next
                ' A row is inserted only when another element follows, and never when the marker
                ' row is the first sheet row (index 0). In that case, each element overwrites the
                ' same row.
                If Global_rowIndex > 0 AndAlso IndexEqT < DicEqTag(StrWorkSheet).Count Then
                    ' The new row is inserted right below the filled row and copies it, markers
                    ' included. On the next pass, the raised Global_InserIndex makes the writes
                    ' land on this copy.
                    WsAct.Rows.Insert(Global_rowIndex + 1, 1, RowFormatMode.FormatAsNext)
                    WsAct.Rows(Global_rowIndex + 1).CopyFrom(WsAct.Rows(Global_rowIndex))
                    Global_InserIndex += 1
                End If


            Next
            Dim rowDeleteIndex As Integer = 0
            For Each DeletionIndex In InsertRowQueue
                WsAct.Rows.Remove(DeletionIndex - rowDeleteIndex)
                rowDeleteIndex += 1
            Next
        Next
        ' Removal happens only after every report sheet has been built from the template.
        For Each ItemToDelete As Worksheet In listForDeletion
            SpreadsheetControl1.Document.Worksheets.Remove(ItemToDelete)
        Next
        Dim CoverWs As Worksheet = frontCoverWorksheet
        Dim RngUsedCover As CellRange
        Dim CoverSpreadSheetControl As DevExpress.XtraSpreadsheet.SpreadsheetControl = Nothing
        If frontCoverWorksheet IsNot Nothing Then
            RngUsedCover = frontCoverWorksheet.GetUsedRange()
        Else
            ' The default cover comes from the working path. The registry value "excel_cover"
            ' replaces it only when it names a file that exists.
            Dim excelCover As String = ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH & "FRONTCOVER_EOM.xlsx"
            Dim myKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            If myKey.GetValue("excel_cover") IsNot Nothing AndAlso System.IO.File.Exists(myKey.GetValue("excel_cover")) Then
                excelCover = CStr(myKey.GetValue("excel_cover"))
            End If
            ' The cover file is loaded into a separate control used as a scratch workbook; its
            ' active sheet is later copied into the report and the control is disposed.
            CoverSpreadSheetControl = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
            CoverSpreadSheetControl.LoadDocument(excelCover)
            RngUsedCover = CoverSpreadSheetControl.ActiveWorksheet.GetUsedRange()
            CoverWs = CoverSpreadSheetControl.ActiveWorksheet
        End If
        For a = 0 To RngUsedCover.RowCount - 1
            For b = 0 To RngUsedCover.ColumnCount - 1
                Dim currentCell As Cell = RngUsedCover(a, b)
                If currentCell.Value.ToString.StartsWith("&f") Then
                    Dim str As String = ""
                    ' Cover-level markers are resolved without a revision and with an empty index.
                    str = mapValueCover(_main, currentCell.Value.ToString, ExcelTemplateType, Nothing, "")
                    currentCell.Value = str
                End If
            Next
        Next
        ' Repeating cover markers are gathered before any insertion, as for the report sheets.
        Dim listObjectCover As New List(Of Object())
        For a = 0 To RngUsedCover.RowCount - 1
            For b = 0 To RngUsedCover.ColumnCount - 1
                Dim currentCell As Cell = RngUsedCover(a, b)
                If currentCell.Value.ToString.StartsWith("&c") AndAlso Not currentCell.HasFormula Then
                    Dim markerEntry(3) As Object
                    markerEntry(0) = a
                    markerEntry(1) = b
                    markerEntry(2) = currentCell.Value.ToString
                    markerEntry(3) = currentCell
                    listObjectCover.Add(markerEntry)
                End If
            Next
        Next
        Dim Global_InserIndexCover As Integer = 0
        Dim Global_rowIndexCover As Integer = 0
        Dim indexCover As Integer = 0
        Dim indexRevision As Integer = 0
        'BY DEFAULT WE AT LEAST WE MUST HAVE ONE REVISION INFORMATION IN A COVER
        Dim OBJ_LISTREVISIONS As List(Of Object) = New List(Of Object)

        For Each rev As ElectricalOMCommon.ProjectInfo.ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
            OBJ_LISTREVISIONS.Add(rev)
        Next
        ' The placeholder revision has blank fields, so the repeating markers are still replaced
        ' with values rather than left as raw marker text.
        If OBJ_LISTREVISIONS.Count = 0 Then
            Dim _rev As New ElectricalOMCommon.ProjectInfo.ProjectRevision
            _rev.RevisionComment = ""
            _rev.RevisionBy = ""
            _rev.RevisionDate = ""
            OBJ_LISTREVISIONS.Add(_rev)
        End If
        For Each revision As Object In OBJ_LISTREVISIONS
            indexCover += 1
            indexRevision += 1
            For Each markerEntry As Object() In listObjectCover
                Dim currentCell As Cell = markerEntry(3)

                ' Target cells are addressed relative to the cover's used range, shifted down by
                ' one row per revision already written.
                Dim CellModify As DevExpress.Spreadsheet.Cell = RngUsedCover(markerEntry(0) + Global_InserIndexCover, markerEntry(1))
                Global_rowIndexCover = CellModify.RowIndex
                Dim str As String = ""
                str = mapValueCover(_main, markerEntry(2), ExcelTemplateType, revision, indexCover)
                CellModify.Value = str

                ' Formatting is copied field by field from the original marker cell, so every
                ' revision row matches the template row regardless of what the inserted row
                ' inherited.
                Dim SourceFont As SpreadsheetFont = currentCell.Font
                With CellModify.Font
                    .Name = SourceFont.Name
                    .Size = SourceFont.Size
                    .Color = SourceFont.Color
                    .Bold = SourceFont.Bold
                    .UnderlineType = SourceFont.UnderlineType
                End With
                CellModify.FillColor = currentCell.FillColor
                CellModify.Alignment.Horizontal = currentCell.Alignment.Horizontal
                CellModify.Alignment.Vertical = currentCell.Alignment.Vertical
                CellModify.Alignment.Indent = currentCell.Alignment.Indent
                CellModify.Alignment.RotationAngle = currentCell.Alignment.RotationAngle
                CellModify.Alignment.ShrinkToFit = currentCell.Alignment.ShrinkToFit
                CellModify.Alignment.WrapText = currentCell.Alignment.WrapText
                CellModify.Borders.TopBorder.Color = currentCell.Borders.TopBorder.Color
                CellModify.Borders.TopBorder.LineStyle = currentCell.Borders.TopBorder.LineStyle
                CellModify.Borders.RightBorder.Color = currentCell.Borders.RightBorder.Color
                CellModify.Borders.RightBorder.LineStyle = currentCell.Borders.RightBorder.LineStyle
                CellModify.Borders.LeftBorder.Color = currentCell.Borders.LeftBorder.Color
                CellModify.Borders.LeftBorder.LineStyle = currentCell.Borders.LeftBorder.LineStyle
                CellModify.Borders.BottomBorder.Color = currentCell.Borders.BottomBorder.Color
                CellModify.Borders.BottomBorder.LineStyle = currentCell.Borders.BottomBorder.LineStyle
            Next
            ' A row is added only while more revisions remain. With three revisions, rows are
            ' inserted after the first and second, and none after the third.
            Global_InserIndexCover += 1
            If Global_InserIndexCover < OBJ_LISTREVISIONS.Count Then
                CoverWs.Rows.Insert(Global_rowIndexCover + 1, 1, RowFormatMode.FormatAsNext)
                CoverWs.Rows(Global_rowIndexCover + 1).CopyFrom(CoverWs.Rows(Global_rowIndexCover))
            End If
        Next
        ' When the document had no cover, a "Front cover" sheet is created at position 0 and
        ' filled by copying the scratch sheet; an existing cover was edited in place and needs no
        ' copy.
        If frontCoverWorksheet Is Nothing Then
            SpreadsheetControl1.Document.Worksheets.Insert(0, "Front cover")
            SpreadsheetControl1.Document.Worksheets(0).CopyFrom(CoverWs)
            CoverSpreadSheetControl.Dispose()
        End If
        ' The first sheet, which is the cover when one exists, is made active so the report opens
        ' on it.
        If SpreadsheetControl1.Document.Worksheets.Count > 0 Then
            SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)
        End If
        Me.Cursor = Cursors.Default
    End Sub


End Class
