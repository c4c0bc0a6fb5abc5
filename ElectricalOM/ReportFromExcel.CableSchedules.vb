' Fills a spreadsheet template with a cable schedule and an optional front cover. First the cover
' sheet is found and the other sheets are queued for removal. A schedule sheet is then made from
' the template, and its "&f", "&o" and "&s" marker cells are resolved in place. Next the remaining
' "&c" cells are collected as a one-row pattern, and that row is filled and duplicated once for
' each cable that passes the checks. Finally the queued sheets are deleted, the cover gets one row
' per project revision, and the first sheet is activated. The code reads and writes the shared
' KeepSheets and Global_RowsCount values.
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.Spreadsheet
Imports ElectricalOMCommon
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports SchematicsVDF
Imports JalnoRix
Imports ElectricalOM.ReportFromExcel
Imports ElectricalOMCommon.ProjectInfo
Imports ExpandableGridView
Imports System.Resources
Imports System.Linq.Expressions

Partial Public Class ReportFromExcel
    Inherits Form

#Region "DC Schedule"

    ''' <summary>
    ''' Compila o relatorio com a estrtura definida pelo utilizador no conjunto de templates de cabos
    ''' </summary>
    ''' <param name="_main"></param>
    ''' <param name="sender"></param>
    ''' <param name="SpreadsheetControl"></param>
    ''' <param name="allcables"></param>
    ''' <param name="exclude_cover">For Aero output we don't use a cover</param>
    Public Shared Sub FillReportCBLSchedules(ByVal _main As main, ByVal sender As Object, ByVal SpreadsheetControl As SpreadsheetControl, ByVal allcables As List(Of element), ExcelTemplateType As EnumExcelTemplateType, Optional exclude_cover As Boolean = False)

        sender.Cursor = Cursors.WaitCursor

        Dim cb As Object
        Dim cbl_prefix As Object
        Dim supplyDataSet As Object
        Dim bg_color_total As Object
        Dim nextWayUp As Object
        Dim cbl_name As Object
        Dim phase As Object
        Dim row_counter_total As Object

        ' The first list item serves as the db passed as the first argument to every mapValue
        ' call; it stays Nothing when the list is empty or starts with another element type.
        Dim cabledumb As db = Nothing
        If allcables.Count > 0 AndAlso TypeOf allcables(0) Is db Then
            cabledumb = allcables(0)
        End If

        Dim mspsc_main As SpreadsheetControl = SpreadsheetControl ' principal

        Dim boardWorksheets As Dictionary(Of db, Worksheet) = New Dictionary(Of db, Worksheet)
        Dim workTemp As Worksheet = Nothing

        'Folhas a Remover
        Dim sheets_to_remove As List(Of Worksheet) = New List(Of Worksheet)

        ' For these two template types all cables go onto a single sheet, instead of a per-board
        ' sheet.
        Dim exportDistributionCableSchedule As Boolean = ExcelTemplateType = EnumExcelTemplateType.HL_DBCBL_SCHEDULES OrElse ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES

        Dim distribution_cable_schedule As Worksheet = Nothing
        Dim Cover As Worksheet = Nothing
        If KeepSheets = False Then
            workTemp = TemplateWorksheet(mspsc_main.Document.Worksheets, exclude_cover)
        End If

        Dim lines_coll As List(Of Object())

        'Tratar da Front Cover
        For Each ws As Worksheet In mspsc_main.Document.Worksheets
            ' The first sheet named "front cover" in any letter case is kept as the cover unless
            ' covers are excluded. Every other sheet is queued for removal, and removal waits
            ' until the end so that the template sheet still exists when it is copied.
            If exclude_cover = False AndAlso Cover Is Nothing AndAlso ws.Name.ToLower = "front cover" Then
                Cover = ws
            Else
                If KeepSheets = False Then
                    sheets_to_remove.Add(ws)
                End If
            End If
        Next

        'CRIAR FOLHAS NOVAS
        If exportDistributionCableSchedule = True Then
            ' With KeepSheets set, the first existing worksheet is filled directly and nothing is
            ' copied.
            If KeepSheets = True Then
                'a folha a folha
                distribution_cable_schedule = mspsc_main.Document.Worksheets(0)
            Else
                Dim sheet_name As String = "Distribution cable schedule"
                If ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES Then sheet_name = "Cable Schedule"
                distribution_cable_schedule = mspsc_main.Document.Worksheets.Add(sheet_name)
                distribution_cable_schedule.CopyFrom(workTemp)
            End If
        End If

        ' These are the default stripe colours; marker cells "&o_way_color_odd" and
        ' "&o_way_color_even" in the template replace them with their own fill colours.
        Dim datasheetRange_color_odd As System.Drawing.Color = System.Drawing.Color.Transparent
        Dim datasheetRange_color_even As System.Drawing.Color = System.Drawing.Color.WhiteSmoke

        Global_RowsCount = 0
        Dim firstTime As Boolean = True
        Dim totalRowsCount As Integer = 0
        Dim Cbl_RowsCountLast As Integer = 0
        Dim Cbl_RowsCountSum As Integer = 0
        Dim datasheetRange As CellRange = Nothing
        Dim bg_color As System.Drawing.Color = datasheetRange_color_odd

        If exportDistributionCableSchedule Then
            ' The used range sets the bounds of both template scans below.
            datasheetRange = distribution_cable_schedule.GetUsedRange()
        End If

        Dim cbl_result As List(Of element) = New List(Of element)

        Dim cbl_worksheet As Worksheet = distribution_cable_schedule
        If exportDistributionCableSchedule = False Then
            cbl_worksheet = boardWorksheets(cb)
            datasheetRange = cbl_worksheet.GetUsedRange()
        End If

        Dim columns_total_linear_features As List(Of Integer)
        columns_total_linear_features = New List(Of Integer)

        'contar as linhas uma unica
        If firstTime OrElse Not exportDistributionCableSchedule Then

            For currentRow As Integer = 0 To datasheetRange.RowCount - 1
                For currentColumn As Integer = 0 To datasheetRange.ColumnCount - 1
                    Dim curCell As Cell = datasheetRange(currentRow, currentColumn)

                    ' "&f" cells are whole-document fields and are replaced by their mapped text.
                    If curCell.Value.ToString.StartsWith("&f") Then

                        Dim value As String = ""
                        value = mapValue(_main, cabledumb, cabledumb, curCell.Value.ToString, cbl_prefix, "", CType(supplyDataSet, ActiveSupplyDataSet), ExcelTemplateType)
                        curCell.Value = value

                    ElseIf curCell.Value.ToString.StartsWith("&o") Then

                        ' The marker cell only carries a colour. Its text is cleared and its fill
                        ' made transparent so the marker does not show in the output.
                        If curCell.Value.TextValue = "&o_way_color_odd" Then
                            datasheetRange_color_odd = curCell.FillColor
                            curCell.SetValue("")
                            curCell.FillColor = System.Drawing.Color.Transparent
                        ElseIf curCell.Value.TextValue = "&o_way_color_even" Then
                            datasheetRange_color_even = curCell.FillColor
                            curCell.SetValue("")
                            curCell.FillColor = System.Drawing.Color.Transparent
                        End If
                    ElseIf curCell.Value.ToString.StartsWith("&s") Then

                        If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then

                            ' The split index is the marker's last character. For example, a
                            ' marker ending in "2" gives index 2; only indexes 1 to 3 are filled,
                            ' and only for HL_DB_SPLIT_SCHEDULE.
                            Dim lastchar As String = curCell.Value.ToString()(curCell.Value.ToString.Length - 1)
                            If lastchar.Length > 0 AndAlso IsNumeric(lastchar) Then
                                Dim splitIndex As Integer = CInt(lastchar)
                                If splitIndex >= 1 AndAlso splitIndex <= 3 Then
                                    Dim split_db As db
                                    split_db = Nothing
                                    Dim prefix As Object = Nothing
                                    If split_db Is Nothing Then
                                        prefix = ""
                                    End If
                                    Dim value As String = ""
                                    value = mapValue(_main, cb, split_db, curCell.Value.ToString, prefix, CStr(splitIndex), Nothing, ExcelTemplateType)
                                    ' SetValueFromText makes the spreadsheet parse the text as if
                                    ' typed, so numeric results are stored as numbers and the
                                    ' cell's number format is kept.
                                    If Not value Is Nothing AndAlso value.Length > 0 AndAlso IsNumeric(value) Then
                                        curCell.SetValueFromText(value, True) 'Nao altar para numeric
                                    Else
                                        curCell.Value = value
                                    End If
                                End If
                            End If

                        End If
                    End If

                Next currentColumn
            Next currentRow

            'recolher todas as templates por folha
            lines_coll = New List(Of Object())
            ' A second pass runs after the first has resolved the other markers. Each remaining
            ' "&c" cell without a formula is stored as {row index, column index, marker text,
            ' cell}, and these form the per-cable row pattern.
            For currentRow As Integer = 0 To datasheetRange.RowCount - 1
                For currentColumn As Integer = 0 To datasheetRange.ColumnCount - 1
                    Dim curCell As Cell = datasheetRange(currentRow, currentColumn)
                    If curCell.Value.ToString.StartsWith("&c") AndAlso Not curCell.HasFormula Then
                        'collects cell info
                        Dim infocell As Object() = New Object() {curCell.RowIndex, curCell.ColumnIndex, curCell.Value.ToString, curCell}
                        lines_coll.Add(infocell)
                    End If
                Next currentColumn
            Next currentRow

        End If

        ' Per-board sheets start their row counters from zero.
        If exportDistributionCableSchedule = False Then
            Cbl_RowsCountLast = 0
            Cbl_RowsCountSum = 0
            totalRowsCount = 0
        End If
        firstTime = False

        Dim cablePerSector As List(Of ElectricalOMCommon.Tree.TreeNode) = New List(Of ElectricalOMCommon.Tree.TreeNode)

        ' Reverse changes the caller's list in place. Each cable is written into the same template
        ' row and then copied down, so processing in reverse gives the original order top to
        ' bottom. For example, with cables A, B, C processed as C, B, A, the rows end up as A, B,
        ' C.
        allcables.Reverse()

        For Each cable As element In allcables
            ' bg_color_total starts as Nothing, which the late-bound += treats as zero, so it
            ' counts every cable looped over, including skipped ones.
            bg_color_total += 1
            ' Per-board output needs CheckElement. Either output is accepted when UseCableCheck is
            ' true, and its argument is True only for HL_CBL_SCHEDULES.
            If (CheckElement(_main, cable, ExcelTemplateType) AndAlso exportDistributionCableSchedule = False) OrElse cable.UseCableCheck(ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES) Then

                If exportDistributionCableSchedule = False Then
                    If Not bg_color = datasheetRange_color_odd Then
                        bg_color = datasheetRange_color_odd
                    Else
                        bg_color = datasheetRange_color_even
                    End If
                End If

                If TypeOf cable Is ElectricalOMCommon.element Then
                    nextWayUp = cable.getEffectiveNextWay()
                    ' This sum is the value written for the "_split_Way" marker of this cable.
                    Cbl_RowsCountSum = Cbl_RowsCountLast + cable.getEffectiveNextWay()
                End If

                'Unica linha do cabo
                Dim lines_cache As List(Of Object()) = lines_coll
                Dim lines_cache_rows_firstTime As Boolean = True
                Dim currNewPositionRow As Integer

                ' infocell(2) keeps the original marker text, so later cables still map correctly
                ' after earlier ones have overwritten the template cells.
                For Each infocell As Object() In lines_cache
                    If exportDistributionCableSchedule = True AndAlso lines_cache_rows_firstTime = True Then
                        lines_cache_rows_firstTime = False
                        If bg_color = datasheetRange_color_odd Then
                            bg_color = datasheetRange_color_even
                        Else
                            bg_color = datasheetRange_color_odd
                        End If
                    End If

                    Dim currentCell As Cell = CType(infocell(3), Cell)
                    Dim columnName As String = cbl_worksheet.Columns(currentCell.ColumnIndex).Heading
                    ' The cell address is built from the column heading letters and the 1-based
                    ' row heading plus the offset. For example, column "C", row heading "12" and
                    ' offset 0 give "C12".
                    Dim rowname As String = CInt(cbl_worksheet.Rows(currentCell.RowIndex).Heading) + totalRowsCount
                    Dim currentNewPositionCell As Cell = cbl_worksheet.Cells(columnName + rowname)
                    currNewPositionRow = currentCell.RowIndex + totalRowsCount

                    Dim value_new As String = ""
                    Dim value As Object = Nothing
                    ' The three special markers pass a per-cable value to mapValue as its fifth
                    ' argument; any other marker passes Nothing.
                    If infocell(2) = "&c" & cbl_name & "_Phase" Then
                        value = phase
                    ElseIf infocell(2) = "&c" & cbl_name & "_split_Way" Then
                        value = Cbl_RowsCountSum
                    ElseIf infocell(2) = "&c" & cbl_name & "_RYBWay" Then
                        value = nextWayUp
                    End If
                    value_new = mapValue(_main, cabledumb, cable, CStr(infocell(2)), value, CStr(cbl_name), Nothing, ExcelTemplateType)
                    If Not value_new Is Nothing AndAlso value_new.Length > 0 AndAlso IsNumeric(value_new) Then
                        currentNewPositionCell.SetValueFromText(value_new, True) 'Nao altar para numeric
                    Else
                        currentNewPositionCell.Value = value_new
                    End If

                    currentNewPositionCell.FillColor = bg_color
                Next 'Cablescript

                'Inserir 1 linha
                If bg_color_total < allcables.Count Then
                    cbl_worksheet.Rows.Insert(currNewPositionRow + 1, 1, RowFormatMode.FormatAsNext)
                    cbl_worksheet.Rows(currNewPositionRow + 1).CopyFrom(cbl_worksheet.Rows(currNewPositionRow))
                End If

            End If

        Next

        ' Queued sheets are removed only now, after the template sheet has been copied and filled.
        For Each wss As Worksheet In sheets_to_remove
            mspsc_main.Document.Worksheets.Remove(wss)
        Next

        If exclude_cover = False Then

            'Prepare the cover
            Dim cover_temp As Worksheet = Cover
            ' This control exists only when the cover is loaded from a file, and the Finally block
            ' disposes of it.
            Dim REMOVE_AT_FINAL As SpreadsheetControl = Nothing
            Try
            Dim subdatasheetRange As CellRange
            If Not cover_temp Is Nothing Then
                subdatasheetRange = cover_temp.GetUsedRange()
            Else
                Dim p As String
                ' The default cover file is in the working path. A registry value "excel_cover"
                ' replaces it only when that file exists.
                p = Electrical2OMeditionFunctions.WORKING_PATH + "FRONTCOVER_EOM.xlsx"
                Dim reg As Microsoft.Win32.RegistryKey
                reg = ElectricalOMCommon.Functions.ValitadeRegistry()

                If Not reg.GetValue("excel_cover") Is Nothing AndAlso System.IO.File.Exists(reg.GetValue("excel_cover")) Then
                    p = reg.GetValue("excel_cover")
                End If
                REMOVE_AT_FINAL = New SpreadsheetControl()
                REMOVE_AT_FINAL.LoadDocument(p)
                subdatasheetRange = REMOVE_AT_FINAL.ActiveWorksheet.GetUsedRange()

                cover_temp = REMOVE_AT_FINAL.ActiveWorksheet
            End If

            For currentRow As Integer = 0 To subdatasheetRange.RowCount - 1
                For currentColumn As Integer = 0 To subdatasheetRange.ColumnCount - 1
                    Dim curCell As Cell = subdatasheetRange(currentRow, currentColumn)
#Region "Coverpage Config treeview"
                    ' Cover "&f" fields are resolved once, with no revision.
                    If curCell.Value.ToString.StartsWith("&f") Then
                        Dim value As String = ""
                        value = CStr(mapValueCover(_main, curCell.Value.ToString, ExcelTemplateType, Nothing, ""))
                        curCell.Value = value
                    End If
#End Region
                Next currentColumn
            Next currentRow

            lines_coll = New List(Of Object())
            For currentRow As Integer = 0 To subdatasheetRange.RowCount - 1
                For currentColumn As Integer = 0 To subdatasheetRange.ColumnCount - 1
                    Dim curCell As Cell = subdatasheetRange(currentRow, currentColumn)
                    If curCell.Value.ToString.StartsWith("&c") AndAlso Not curCell.HasFormula Then
                        'collects cell info
                        Dim infocell As Object() = New Object() {currentRow, currentColumn, curCell.Value.ToString, curCell}
                        lines_coll.Add(infocell)
                    End If
                Next currentColumn
            Next currentRow

            Dim current_row As Integer = 0
            Dim row_counter_circuit_cover As Integer = 0
            Dim revisionCoverage As List(Of Object) = New List(Of Object)
            ' The cover gets one row per project revision. When there are none, one blank revision
            ' is used so the pattern row is still filled with empty text.
            For Each revision As ElectricalOMCommon.ProjectInfo.ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                revisionCoverage.Add(revision)
            Next
            If revisionCoverage.Count = 0 Then
                Dim emptyrev As New ProjectInfo.ProjectRevision
                emptyrev.RevisionComment = ""
                emptyrev.RevisionBy = ""
                emptyrev.RevisionDate = ""
                revisionCoverage.Add(emptyrev)
            End If

            For Each Title_revision As Object In revisionCoverage
                ' The counter carries on from the cable loop, so with 5 cables and 2 revisions,
                ' mapValueCover receives "6" and then "7".
                bg_color_total += 1
                row_counter_total += 1

                For Each infocell As Object() In lines_coll

                    Dim cellOnSourceCoverage As Cell = CType(infocell(3), Cell)
                    ' The target row is the pattern row moved down by the number of revisions
                    ' already written. Merged cells are not overwritten with the source cell's
                    ' formatting.
                    Dim currentCoverCell As Cell = subdatasheetRange(CInt(infocell(0) + row_counter_circuit_cover), CInt(infocell(1)))
                    If Not currentCoverCell.IsMerged Then
                        currentCoverCell.CopyFrom(cellOnSourceCoverage)
                    End If

                    current_row = currentCoverCell.RowIndex

                    Dim value_new As String = ""

                    value_new = CStr(mapValueCover(_main, CStr(infocell(2)), ExcelTemplateType, Title_revision, CStr(bg_color_total)))

                    currentCoverCell.Value = value_new

                Next

                row_counter_circuit_cover += 1

                ' After each revision except the last, a copy of the row just written is inserted
                ' below, giving the next revision its own row.
                If row_counter_circuit_cover < revisionCoverage.Count Then
                    cover_temp.Rows.Insert(current_row + 1, 1, RowFormatMode.FormatAsNext)
                    cover_temp.Rows(current_row + 1).CopyFrom(cover_temp.Rows(current_row))
                End If

            Next

            ' Only a cover loaded from a file is added, as the new first sheet; an existing cover
            ' sheet was filled in place.
            If Cover Is Nothing Then
                mspsc_main.Document.Worksheets.Insert(0, "Front cover")
                mspsc_main.Document.Worksheets(0).CopyFrom(cover_temp)
            End If
            Finally
                If REMOVE_AT_FINAL IsNot Nothing Then REMOVE_AT_FINAL.Dispose()
            End Try
        End If

        ' The first sheet becomes active, which is the cover whenever one was kept or added.
        If mspsc_main.Document.Worksheets.Count > 0 Then
            mspsc_main.Document.Worksheets.ActiveWorksheet = mspsc_main.Document.Worksheets(0)
        End If

        sender.Cursor = Cursors.Default

    End Sub

#End Region

End Class
