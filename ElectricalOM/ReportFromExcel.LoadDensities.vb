' Builds the load-density report inside SpreadsheetControl1: one numbered sheet per database, each
' copied from a template, plus a front cover listing project revisions. Marker cells drive the
' filling: "&f" cells are replaced once, "&o" cells set the two alternating row colours, and "&c"
' cells form a row that is repeated once per space row (or once per revision on the cover), with
' rows inserted below. The sheets the document held beforehand, apart from the first "front cover"
' sheet, are removed after the new ones are filled. The routine resets and increments
' Global_RowsCount, and the row colours c1 and c2 carry over from one database sheet to the next.
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon

Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    'Old excel
#Region "old excel"
    Private Sub FillReportLoadDensities()
        Cursor = Cursors.WaitCursor
        Dim DbWorksheet As New Dictionary(Of db, DevExpress.Spreadsheet.Worksheet)
        ' The template is fetched before any sheet is added or removed; each new database sheet is
        ' copied from it in the loop below, before the queued sheets are deleted.
        Dim TemplateWorksheet1 = TemplateWorksheet(SpreadsheetControl1.Document.Worksheets, False)
        Dim DeleteWorksheetList As New List(Of DevExpress.Spreadsheet.Worksheet)
        Dim CoverWorksheet As DevExpress.Spreadsheet.Worksheet = Nothing

        For Each WorkSheet As DevExpress.Spreadsheet.Worksheet In SpreadsheetControl1.Document.Worksheets
            ' The name test ignores case. Every other sheet already in the document is queued for
            ' removal, so the result holds only the cover and the sheets added here.
            If CoverWorksheet Is Nothing AndAlso WorkSheet.Name.ToLower = "front cover" Then
                CoverWorksheet = WorkSheet
            Else
                DeleteWorksheetList.Add(WorkSheet)
            End If
        Next

        Dim cnt As Integer = 1
        For Each DbItem In DBs
            ' Sheets are named "1.<prefix>", "2.<prefix>" and so on, in DBs order. A db listed
            ' twice in DBs would make Dictionary.Add throw.
            Dim worksheet = SpreadsheetControl1.Document.Worksheets.Add(cnt & "." & DbItem.PrefixForExcelSpreadSheet)
            worksheet.CopyFrom(TemplateWorksheet1)
            DbWorksheet.Add(DbItem, worksheet)
            cnt += 1
        Next
        ' These are the default alternating fills. Because they are declared outside the per-sheet
        ' loop, a colour taken from an "&o" marker on one sheet stays in effect for later sheets
        ' unless they set their own.
        Dim c1 As Color = Color.Transparent
        Dim c2 As Color = Color.WhiteSmoke

        ' After the loop, this counter equals the total number of space rows across all databases.
        Global_RowsCount = 0
        For Each DbKey In DbWorksheet.Keys
            Dim DbWorksheet1 = DbWorksheet(DbKey)
            Dim Gl_RowIndexes As New List(Of Integer)

            Dim r0 As CellRange = DbWorksheet1.GetUsedRange()
            Dim TotalDensities As List(Of String) = DbKey.getDensityTotals
            Dim ActiveSupply As ActiveSupplyDataSet = Nothing
            ' Without a MainDb, ActiveSupply stays Nothing and mapValue receives Nothing. When it
            ' is built, it starts from the first node of the active supply.
            If _main.ActiveSupply.MainDb IsNot Nothing Then
                ActiveSupply = ReportDataSetFunctions.GetActiveSupplyReportDataSet(_main, _main.ActiveSupply, _main.ActiveSupply.Nodes(0), True, True, DbKey)
            End If
            For i As Integer = 0 To r0.RowCount - 1
                For j As Integer = 0 To r0.ColumnCount - 1
                    Dim cel As Cell = r0(i, j)
                    ' This first pass runs before "&c" cells are collected, so cells already
                    ' replaced by mapValue are not seen as row fields.
                    If cel.Value.ToString.StartsWith("&f") Then
                        Dim v As String = ""
                        v = mapValue(_main, DbKey, DbKey, cel.Value.ToString, TotalDensities, "", ActiveSupply, ExcelTemplateType)
                        cel.Value = v
                    ElseIf cel.Value.ToString.StartsWith("&o") Then
                        ' Colour markers are blanked and made transparent after their fill is
                        ' read, so they never show in the output.
                        If cel.Value.TextValue = "&o_way_color_odd" Then
                            c1 = cel.FillColor
                            cel.SetValue("")
                            cel.FillColor = Color.Transparent
                        ElseIf cel.Value.TextValue = "&o_way_color_even" Then
                            c2 = cel.FillColor
                            cel.SetValue("")
                            cel.FillColor = Color.Transparent
                        End If
                    End If
                Next
            Next

            Dim FieldsToFind As New List(Of Object())
            For i As Integer = 0 To r0.RowCount - 1
                For j As Integer = 0 To r0.ColumnCount - 1
                    Dim cel As Cell = r0(i, j)
                    If cel.Value.ToString.StartsWith("&c") AndAlso cel.HasFormula = False Then
                        ' Each entry holds the range-relative row and column, the marker text, and
                        ' the template cell itself.
                        Dim oo As Object() = {i, j, cel.Value.ToString, cel}
                        FieldsToFind.Add(oo)
                    End If
                Next
            Next

            Dim Rw As Integer = 0
            Dim c As Color = c1
            Dim cnt_row1 As Integer = 0
            Dim cnt_row As Integer = 0
            For Each row In DbKey.SpaceRows

                cnt_row += 1
                cnt_row1 += 1
                Global_RowsCount = Global_RowsCount + 1
                ' The colour flips before the row is written, so with distinct colours the rows
                ' get c2, c1, c2 and so on.
                If c1 = c Then
                    c = c2
                Else
                    c = c1
                End If

                Dim rw_idx1 As Integer
                For Each oo In FieldsToFind
                    Dim cel As Cell = oo(3)
                    Dim col_idx As String = DbWorksheet1.Columns(cel.ColumnIndex).Heading
                    ' The row heading is 1-based, so for a field at RowIndex 4 in column C, the
                    ' first space row writes C5, and with Rw = 1 the next one writes C6.
                    Dim rw_idx As String = CInt(DbWorksheet1.Rows(cel.RowIndex).Heading) + Rw
                    Dim cl = DbWorksheet1.Cells(col_idx & rw_idx)
                    ' rw_idx1 ends as the zero-based row of the last field, and the next row is
                    ' inserted directly below it.
                    rw_idx1 = cel.RowIndex + Rw
                    Dim v As String = ""
                    v = mapValueSpaceRow(oo(2), row)
                    cl.Value = v
                    cl.FillColor = c
                Next
                ' No row is inserted when there are no fields, when the fields sit on row 0, or
                ' after the last space row, so there are no trailing blank copies.
                If rw_idx1 > 0 Then
                    If cnt_row < DbKey.SpaceRows.Count Then
                        DbWorksheet1.Rows.Insert(rw_idx1 + 1, 1)
                        ' The new row is copied from the one just filled, so it takes its
                        ' formatting and any non-field content; its field cells are overwritten on
                        ' the next pass.
                        DbWorksheet1.Rows(rw_idx1 + 1).CopyFrom(DbWorksheet1.Rows(rw_idx1))
                        Rw = Rw + 1
                    End If
                End If

            Next

            Dim cnt6 As Integer = 0
            For Each rw5 In Gl_RowIndexes
                DbWorksheet1.Rows.Remove(rw5 - cnt6)
                cnt6 = cnt6 + 1
            Next

        Next

        For Each DbWorksheet1 In DeleteWorksheetList
            SpreadsheetControl1.Document.Worksheets.Remove(DbWorksheet1)
        Next
        Dim xx As CellRange
        Dim tt As DevExpress.Spreadsheet.Worksheet = CoverWorksheet
        Dim coverSpreadsheet As DevExpress.XtraSpreadsheet.SpreadsheetControl = Nothing

        ' An existing cover is filled in place. Otherwise the cover is read from a separate file
        ' into its own control, and tt points at that control's sheet.
        If CoverWorksheet IsNot Nothing Then
            xx = CoverWorksheet.GetUsedRange
        Else
            Dim filename_cover_excel As String = Electrical2OMeditionFunctions.WORKING_PATH & "FRONTCOVER_EOM.xlsx"
            Dim reg1 As Microsoft.Win32.RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
            ' The registry path replaces the default only when it is set and the file exists.
            If reg1.GetValue("excel_cover") IsNot Nothing AndAlso IO.File.Exists(reg1.GetValue("excel_cover")) Then
                filename_cover_excel = reg1.GetValue("excel_cover")
            End If
            coverSpreadsheet = New DevExpress.XtraSpreadsheet.SpreadsheetControl()
            coverSpreadsheet.LoadDocument(filename_cover_excel)
            xx = coverSpreadsheet.ActiveWorksheet.GetUsedRange
            tt = coverSpreadsheet.ActiveWorksheet
        End If

        For i As Integer = 0 To xx.RowCount - 1
            For j As Integer = 0 To xx.ColumnCount - 1
                Dim cel As Cell = xx(i, j)
                If cel.Value.ToString.StartsWith("&f") Then
                    Dim v As String = ""
                    ' Passing Nothing as the revision fills only the fields that do not depend on
                    ' a revision.
                    v = mapValueCover(_main, cel.Value.ToString, ExcelTemplateType, Nothing, "")
                    cel.Value = v
                End If
            Next
        Next

        Dim FieldsToFind22 As New List(Of Object())
        For i As Integer = 0 To xx.RowCount - 1
            For j As Integer = 0 To xx.ColumnCount - 1
                Dim cel As Cell = xx(i, j)
                If cel.Value.ToString.StartsWith("&c") AndAlso cel.HasFormula = False Then
                    Dim oo As Object() = {i, j, cel.Value.ToString, cel}
                    FieldsToFind22.Add(oo)
                End If
            Next
        Next

        Dim pages_rw As Integer = 0
        Dim pages_rev As Integer = 0
        Dim rw_max As Integer = 0
        Dim copy_rw As Integer = 0
        Dim cnt_row_add As New List(Of Object)
        For Each jj1 In _main.ProjectData.ProjectInfo.ProjectRevisions
            cnt_row_add.Add(jj1)
        Next
        ' With no revisions, one blank revision is added so the cover's "&c" row is still filled
        ' once.
        If cnt_row_add.Count = 0 Then
            Dim rev_info As New ProjectInfo.ProjectRevision
            rev_info.RevisionComment = ""
            rev_info.RevisionBy = ""
            rev_info.RevisionDate = ""
            cnt_row_add.Add(rev_info)
        End If
        For Each rev_inf1 In cnt_row_add
            pages_rev += 1
            pages_rw += 1
            For Each oo As Object() In FieldsToFind22
                Dim cel1 As Cell = oo(3)
                ' copy_rw shifts each field down one row per revision already written. For
                ' example, fields on range row 10 with three revisions fill rows 10, 11 and 12.
                Dim cel As Cell = xx(oo(0) + copy_rw, oo(1))
                ' rw_max ends as the row of the last field collected, and the next revision row is
                ' inserted below it.
                rw_max = cel.RowIndex
                Dim v As String = ""
                v = mapValueCover(_main, oo(2), ExcelTemplateType, rev_inf1, pages_rev)
                cel.Value = v
                ' Font, fill, alignment and borders are copied from the original template cell so
                ' every revision row matches it.
                Dim f = cel1.Font
                Dim f1 = cel.Font
                f1.Name = f.Name
                f1.Size = f.Size
                f1.Color = f.Color
                f1.Bold = f.Bold
                f1.UnderlineType = f.UnderlineType
                cel.FillColor = cel1.FillColor
                cel.Alignment.Horizontal = cel1.Alignment.Horizontal
                cel.Alignment.Vertical = cel1.Alignment.Vertical
                cel.Alignment.Indent = cel1.Alignment.Indent
                cel.Alignment.RotationAngle = cel1.Alignment.RotationAngle
                cel.Alignment.ShrinkToFit = cel1.Alignment.ShrinkToFit
                cel.Alignment.WrapText = cel1.Alignment.WrapText

                cel.Borders.TopBorder.Color = cel1.Borders.TopBorder.Color
                cel.Borders.TopBorder.LineStyle = cel1.Borders.TopBorder.LineStyle
                cel.Borders.RightBorder.Color = cel1.Borders.RightBorder.Color
                cel.Borders.RightBorder.LineStyle = cel1.Borders.RightBorder.LineStyle
                cel.Borders.LeftBorder.Color = cel1.Borders.LeftBorder.Color
                cel.Borders.LeftBorder.LineStyle = cel1.Borders.LeftBorder.LineStyle
                cel.Borders.BottomBorder.Color = cel1.Borders.BottomBorder.Color
                cel.Borders.BottomBorder.LineStyle = cel1.Borders.BottomBorder.LineStyle


            Next
            copy_rw += 1
            ' A row is inserted only while revisions remain, so the last revision leaves no empty
            ' row.
            If copy_rw < cnt_row_add.Count Then
                tt.Rows.Insert(rw_max + 1, 1)
                tt.Rows(rw_max + 1).CopyFrom(tt.Rows(rw_max))

            End If

        Next

        ' The cover is copied in before coverSpreadsheet is disposed, since tt belongs to coverSpreadsheet.
        If CoverWorksheet Is Nothing Then
            ' A cover loaded from file is placed first as "Front cover".
            SpreadsheetControl1.Document.Worksheets.Insert(0, "Front cover")
            SpreadsheetControl1.Document.Worksheets(0).CopyFrom(tt)
            coverSpreadsheet.Dispose()
        End If
        ' The first sheet is activated, so the report opens on the cover when there is one.
        If SpreadsheetControl1.Document.Worksheets.Count > 0 Then
            SpreadsheetControl1.Document.Worksheets.ActiveWorksheet = SpreadsheetControl1.Document.Worksheets(0)
        End If
        Cursor = Cursors.Default
    End Sub
#End Region

End Class
