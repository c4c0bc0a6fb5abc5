' Fills a DevExpress spreadsheet from a template worksheet, writing one block of rows per board
' ("db") and one row per circuit element, then builds a front cover. Template cells carry markers:
' "&f" cells are replaced once per pass, "&o_way_color_odd"/"&o_way_color_even" supply the two
' alternating band colours, "&s…n" cells fill split-board header fields, and "&c" cells mark the
' template row that is cloned for each element. Cable schedules write every board into one sheet.
' Other template types copy the template into a separate sheet per board. The template and
' discarded sheets are removed only after all copying is done. The cover is filled last, either in
' place or from a cover workbook, with one row per project revision.
Imports System.IO
Imports DevExpress.Office.Utils
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpreadsheet
Imports ElectricalOMCommon
Imports Microsoft.Win32

Partial Public Class ReportFromExcel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Entry point for report generation. The sender must expose a settable Cursor, because the
    ''' call is late-bound. DBs is modified: split boards are removed from the caller's list in
    ''' per-board mode. exclude_cover skips both keeping an existing cover sheet and building a new
    ''' cover.
    ''' </summary>
    Public Shared Sub FillReport(ByVal _main As main,
                                 ByVal sender As Object,
                                 ByVal SpreadsheetControl As SpreadsheetControl, DBs As List(Of db),
                                 ExcelTemplateType As EnumExcelTemplateType, Optional exclude_cover As Boolean = False)
        ' The wait cursor stays on until the last statement sets the default cursor again.
        sender.Cursor = Cursors.WaitCursor

        Dim main_ws = SpreadsheetControl.Document.Worksheets
        ' Maps each non-split board to the sheet created for it, so the fill loop can find that
        ' board's sheet again.
        Dim dbsnwst As New Dictionary(Of db, Worksheet)
        Dim ws_template As Worksheet = Nothing

        Dim worksheetToDelete As New List(Of Worksheet)

        ' The two cable-schedule types write all boards into a single sheet. Every other type gets
        ' one sheet per board.
        Dim db_single As Boolean = (ExcelTemplateType = EnumExcelTemplateType.HL_DBCBL_SCHEDULES) OrElse (ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES)

        Dim ws_dbs As Worksheet = Nothing
        Dim ws_cover As Worksheet = Nothing

        Dim crng_c2CellToCenter As Cell = Nothing

        ws_template = TemplateWorksheet(main_ws, exclude_cover)

        ' Only the first sheet named "front cover" (in any case) is kept as the cover. The
        ' template, and every other sheet when KeepSheets is false, is queued and deleted only
        ' after filling, because each output sheet is copied from the template first.
        For Each worksheet As Worksheet In main_ws
            If exclude_cover = False AndAlso ws_cover Is Nothing AndAlso worksheet.Name.ToLower = "front cover" Then
                ws_cover = worksheet
            ElseIf worksheet Is ws_template OrElse Not KeepSheets Then
                worksheetToDelete.Add(worksheet)
            End If
        Next

        ' One-based counter used as a sheet-name prefix. For example, the first non-split board
        ' with prefix "DB1" gets the sheet "1.DB1". It only advances for boards that get a sheet.
        Dim dbottom As Integer = 1

        If db_single = True Then
            ' With KeepSheets the first existing sheet is overwritten by the template. Otherwise a
            ' new sheet is added and named after the schedule type.
            If KeepSheets Then
                ws_dbs = main_ws(0)
            Else
                Dim newname As String = If(ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES, "Cable Schedule", "Distribution cable schedule")
                ws_dbs = main_ws.Add(newname)
            End If

            ws_dbs.CopyFrom(ws_template)
        Else
            ' Split boards get no sheet of their own. They are collected and removed from DBs
            ' after the loop, because removing items from a List while enumerating it throws.
            Dim DbsToRemove As New List(Of db)

            For Each db As db In DBs
                If Not db.isSplitDB Then
                    Dim newws As Worksheet = main_ws.Add(dbottom & "." & db.PrefixForExcelSpreadSheet)
                    newws.CopyFrom(ws_template)
                    dbsnwst.Add(db, newws)
                    ' With the local ME option on, each board's schedule data is prepared before
                    ' its sheet is filled.
                    If _main.Options.LocalRegME Then VALVANIX_EditGrid.FillValvanixDBSchedule(db, _main)
                    dbottom += 1
                Else
                    DbsToRemove.Add(db)
                End If
            Next

            For Each dbtr As db In DbsToRemove
                DBs.Remove(dbtr)
            Next
        End If

        ' Default band colours. They are replaced by the fill colours of the "&o" marker cells if
        ' the template has them.
        Dim color_for_structure As Color = Color.Transparent
        Dim color_for_structure_even As Color = Color.WhiteSmoke

        ' Shared row counter, incremented once per written element. In single-sheet mode a value
        ' above 1 means a previous element already used the template row.
        Global_RowsCount = 0

        ' In single-sheet mode the template markers are scanned only for the first board. Later
        ' boards reuse the collected "&c" cell list and append rows below. In per-board mode every
        ' sheet is scanned.
        Dim db_copy_template As Boolean = True
        ' rows is the number of rows inserted so far on the current sheet and is added to every
        ' template row index. tc is the 0-based row last written. total_nextway_before_row and
        ' enddb_multidb accumulate way numbers across the sub-boards of a split board.
        Dim indexrw, rows, tc, total_nextway_before_row, enddb_multidb, total_rows As Integer
        Dim crng_LastDB As CellRange = Nothing
        Dim dbToLoad As List(Of Object()) = Nothing
        Dim structColor As Color = color_for_structure

        rows = 0
        total_nextway_before_row = 0
        enddb_multidb = 0
        total_rows = 0

        If db_single Then
            crng_LastDB = ws_dbs.GetUsedRange
        End If

        ' Elements already written in single-sheet mode. They prevent an element reached from more
        ' than one board from being listed twice.
        Dim dbs_done As New List(Of element)
        For Each db As db In DBs
            indexrw = 0
            Dim dbs_multidb As New List(Of db)
            ' For split schedules the board's child boards are filled one after another on the
            ' same sheet. Otherwise the board is its own only entry.
            If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                For Each el_rl As element In db.Nodes
                    If TypeOf el_rl Is db Then
                        dbs_multidb.Add(el_rl)
                    End If
                Next
            Else
                dbs_multidb.Add(db)
            End If

            Dim ColsToFill As List(Of String) = db.getDensityTotals

            Dim WS_ToActOn As Worksheet = ws_dbs
            If Not db_single Then
                WS_ToActOn = dbsnwst(db)
                crng_LastDB = WS_ToActOn.GetUsedRange
            End If

            Dim rows_to_remove_all_db As New List(Of Integer)

            ' Supply data is built only when the active supply has a main board. Otherwise
            ' mapValue receives Nothing.
            Dim suppDataSet As ActiveSupplyDataSet = Nothing
            If Not _main.ActiveSupply.MainDb Is Nothing Then
                suppDataSet = ReportDataSetFunctions.GetActiveSupplyReportDataSet(_main, _main.ActiveSupply, _main.ActiveSupply.MainDb, True, True, db)
            End If

            If db_copy_template = True Or Not db_single Then

                For iRows As Integer = 0 To crng_LastDB.RowCount - 1
                    For Columns As Integer = 0 To crng_LastDB.ColumnCount - 1
                        Dim crng As Cell = crng_LastDB(iRows, Columns)

                        ' "&f" markers are single values for the whole sheet, resolved against the
                        ' board and its density totals.
                        If crng.Value.ToString.StartsWith("&f") Then
                            Dim newValue As String = ""
                            newValue = mapValue(_main, db, db, crng.Value.ToString, ColsToFill, "", suppDataSet, ExcelTemplateType)
                            crng.Value = newValue
                        ElseIf crng.Value.ToString.StartsWith("&o") Then
                            ' The marker cell's own fill colour becomes the band colour. The cell
                            ' is then blanked and made transparent so the marker does not show in
                            ' the report.
                            If crng.Value.TextValue = "&o_way_color_odd" Then
                                color_for_structure = crng.FillColor
                                crng.SetValue("")
                                crng.FillColor = Color.Transparent
                            ElseIf crng.Value.TextValue = "&o_way_color_even" Then
                                color_for_structure_even = crng.FillColor
                                crng.SetValue("")
                                crng.FillColor = Color.Transparent
                            End If
                        ElseIf crng.Value.ToString.StartsWith("&s") Then
                            If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                                If crng.Value.ToString.StartsWith("&s_init_point_split_board_3") Then
                                    ' Remembered across boards. Its row marks where the third
                                    ' split board's area starts, which is cut away when only two
                                    ' sub-boards exist.
                                    crng_c2CellToCenter = crng
                                End If
                                ' The last character of the marker picks the sub-board. For
                                ' example, "…_2" uses dbs_multidb(1). A non-digit or a value
                                ' outside 1–3 leaves the cell untouched. A number beyond the
                                ' available sub-boards passes a Nothing board and an empty value.
                                Dim split_db_ws As String = crng.Value.ToString.Chars(crng.Value.ToString.Length - 1)
                                If split_db_ws.Length > 0 AndAlso IsNumeric(split_db_ws) Then
                                    Dim wsnumber = CInt(split_db_ws)
                                    If wsnumber >= 1 AndAlso wsnumber <= 3 Then
                                        Dim ws_el_dbms As db = Nothing
                                        If dbs_multidb.Count >= wsnumber Then
                                            ws_el_dbms = dbs_multidb(wsnumber - 1)
                                        End If
                                        Dim val As Object = Nothing
                                        If ws_el_dbms Is Nothing Then val = ""
                                        Dim newvat As String = ""
                                        newvat = mapValue(_main, db, ws_el_dbms, crng.Value.ToString, val, wsnumber, Nothing, ExcelTemplateType)
                                        ' Numeric results are parsed so the cell holds a number
                                        ' rather than text. Empty or non-numeric results are
                                        ' stored as strings.
                                        If newvat IsNot Nothing AndAlso newvat.Length > 0 AndAlso IsNumeric(newvat) Then
                                            crng.SetValueFromText(newvat, True)
                                        Else
                                            crng.Value = newvat
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
            End If

            ' For split schedules, mlList(n-1) holds the "&c" cells of the first template row
            ' containing "&c{n}", found in top-to-bottom order. Each entry is {row index, column
            ' index, marker text, template cell}. Cells with formulas are skipped.
            Dim mlList As New List(Of List(Of Object()))
            If db_copy_template = True Or Not db_single Then
                dbToLoad = New List(Of Object())

                ' Multiload db
                If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                    Dim nverticalLoad As Integer = 1
                    For iRows As Integer = 0 To crng_LastDB.RowCount - 1
                        Dim foundlinepattern As Boolean = False
                        For Columns As Integer = 0 To crng_LastDB.ColumnCount - 1
                            Dim crng As Cell = crng_LastDB(iRows, Columns)
                            If crng.Value.ToString.StartsWith("&c" & nverticalLoad) AndAlso Not crng.HasFormula Then
                                foundlinepattern = True
                                Dim drow() As Object = {crng.RowIndex, crng.ColumnIndex, crng.Value.ToString, crng}
                                dbToLoad.Add(drow)
                            End If
                        Next
                        If foundlinepattern Then
                            mlList.Add(dbToLoad)
                            nverticalLoad += 1
                            dbToLoad = New List(Of Object())
                        End If
                    Next
                Else
                    ' Without split boards, every "&c" cell of the template forms one list that is
                    ' written once per element.
                    For iRows As Integer = 0 To crng_LastDB.RowCount - 1
                        For Columns As Integer = 0 To crng_LastDB.ColumnCount - 1
                            Dim crng As Cell = crng_LastDB(iRows, Columns)
                            If crng.Value.ToString.StartsWith("&c") AndAlso Not crng.HasFormula Then
                                Dim drow() As Object = {crng.RowIndex, crng.ColumnIndex, crng.Value.ToString, crng}
                                dbToLoad.Add(drow)
                            End If
                        Next
                    Next
                End If

            End If


            ' A new per-board sheet starts with no inserted rows. In single-sheet mode the
            ' counters carry over so each board continues below the previous one.
            If Not db_single Then
                rows = 0
                total_nextway_before_row = 0
                enddb_multidb = 0
                total_rows = 0
            End If


            db_copy_template = False

            For Each sdb As db In dbs_multidb

                If Not db_single Then
                    ' Banding restarts at the odd colour for each sub-board on per-board sheets.
                    structColor = color_for_structure
                End If


                ' One-based sub-board index. For split schedules it becomes the marker suffix and
                ' picks the row list. For example, the second sub-board reads "&c2_Phase" from
                ' mlList(1).
                total_rows += 1

                Dim total_rows_suffix As String = ""
                If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                    total_rows_suffix = total_rows
                End If

                Dim list_el_tofill As New List(Of element)
                If db_single AndAlso CheckElement(_main, sdb, ExcelTemplateType) Then
                    list_el_tofill.Add(sdb)
                End If


                Dim listNodes As New List(Of Tree.TreeNode)

                Dim nodes As Object
                Dim multidb As Boolean = False
                Dim getSwitchboardProps As Boolean = False
                Dim way_to_check As Double = 1

                Dim phase_tofill As String
                ' Starting phase label is L1. Single-phase boards coloured black or gray start on
                ' L2 or L3 instead.
                phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF

                If sdb.type = 1 Then
                    If sdb.Color = Color.Black Then
                        phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF
                    ElseIf sdb.Color = Color.Gray Then
                        phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF
                    End If

                End If

                Dim itc As Integer = 0

                Dim mergidRange As Cell = Nothing
                Dim rowat1 As Integer = -1

                ' For DB schedules, the children of split sub-boards are flattened into the
                ' parent's list. A single-phase split child sets multidb, which later suppresses
                ' per-cell merging.
                If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SCHEDULE Then
                    nodes = New List(Of Tree.TreeNode)
                    For Each el_sub As element In sdb.Nodes
                        nodes.add(el_sub)
                        If el_sub.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(el_sub, db).isSplitDB Then
                            If el_sub.type = 1 Then
                                multidb = True
                            End If
                            For Each el_split As element In el_sub.Nodes
                                nodes.add(el_split)
                            Next
                        End If
                    Next
                    ' On single-phase boards the ways are renumbered 1, 2, 3… in list order. Split
                    ' sub-boards get way 0. This overwrites next_way on the elements themselves.
                    If sdb.type = 1 Then
                        Dim next_way_idx As Integer = 1
                        For Each el_way As element In nodes
                            If el_way.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso CType(el_way, db).isSplitDB Then
                                el_way.next_way = 0
                            Else
                                el_way.next_way = next_way_idx
                                next_way_idx += 1
                            End If
                        Next
                    End If
                Else
                    nodes = sdb.Nodes
                End If

                ' A spare occupied by a switchboard is replaced by that switchboard's node, once
                ' per switchboard. The node takes its own auto way when positive, otherwise the
                ' spare's way.
                For Each el_node As element In nodes
                    If TypeOf el_node Is spare AndAlso CType(el_node, spare).OccupiedBySwitchboard Then
                        If listNodes.Contains(CType(el_node, spare).Switchboard.Treenode) Then
                            Continue For
                        End If
                        listNodes.Add(CType(el_node, spare).Switchboard.Treenode)
                        Dim spare_way As Integer = el_node.next_way
                        el_node = CType(el_node, spare).Switchboard.Treenode
                        If el_node.auto_node_way > 0 Then
                            el_node.next_way = el_node.auto_node_way
                        Else
                            el_node.next_way = spare_way
                        End If
                    End If
                    If CheckElement(_main, el_node, ExcelTemplateType) Then
                        list_el_tofill.Add(el_node)
                        ' Three-phase elements are listed once per phase row: twice in every case,
                        ' and a third time for boards or when ThreePhaseSetting is not 2.
                        If el_node.type = 3 Then
                            list_el_tofill.Add(el_node)
                            If TypeOf el_node Is db OrElse el_node.TypeElement.ThreePhaseSetting <> 2 Then
                                list_el_tofill.Add(el_node)
                            End If
                        End If
                    End If
                Next

                ' A board with nothing to list still gets placeholder spares on way 1: three
                ' labelled L1, L2, L3 for a three-phase board, or a number equal to the board type
                ' with the board's own phase otherwise.
                If list_el_tofill.Count = 0 Then
                    For sp_idx As Integer = 0 To sdb.type - 1
                        Dim new_spare As New spare()
                        new_spare.next_way = 1
                        If sdb.type = 3 Then
                            If sp_idx = 0 Then
                                new_spare._phaseForSwitchBoard = "L1"
                            ElseIf sp_idx = 1 Then
                                new_spare._phaseForSwitchBoard = "L2"
                            ElseIf sp_idx = 2 Then
                                new_spare._phaseForSwitchBoard = "L3"
                            End If
                        Else
                            new_spare._phaseForSwitchBoard = sdb._phaseForSwitchBoard
                        End If
                        list_el_tofill.Add(new_spare)
                    Next
                End If


                ' The distribution cable schedule lists boards only, each once, which undoes the
                ' per-phase repeats above.
                If ExcelTemplateType = EnumExcelTemplateType.HL_DBCBL_SCHEDULES Then
                    Dim list_el_tofill_new As New List(Of element)
                    For Each el As element In list_el_tofill
                        If el.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                            If Not list_el_tofill_new.Contains(el) Then
                                list_el_tofill_new.Add(el)
                            End If
                        End If
                    Next
                    list_el_tofill = list_el_tofill_new
                End If



                For Each el As element In list_el_tofill

                    ' Per-board sheets write every listed entry. The single sheet writes an
                    ' element only the first time it is met, and only if its cable check passes.
                    If Not db_single OrElse ((Not dbs_done.Contains(el) AndAlso el.UseCableCheck(ExcelTemplateType = EnumExcelTemplateType.HL_CBL_SCHEDULES))) Then
                        dbs_done.Add(el)

                        If _main.HasMiddleEast AndAlso _main.Options.LocalRegME AndAlso Not el.valvanix_row Is Nothing Then
                            el.valvanix_row.SetADDCScheduleDetails(el)
                        End If

                        itc += 1
                        Global_RowsCount += 1

                        ' On per-board sheets a higher way number starts a new band: the phase
                        ' resets and the colour toggles. Rows sharing a way, such as the three
                        ' phases of one element, keep one colour.
                        If Not db_single AndAlso way_to_check < el.getEffectiveNextWay() Then
                            phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF

                            If sdb.type = 1 Then
                                If sdb.Color = Color.Black Then
                                    phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF
                                ElseIf sdb.Color = Color.Gray Then
                                    phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF
                                End If
                            End If

                            If structColor = color_for_structure Then
                                structColor = color_for_structure_even
                            Else
                                structColor = color_for_structure
                            End If
                        End If

                        If TypeOf el Is element Then
                            way_to_check = CType(el, element).getEffectiveNextWay
                            ' Running way across sub-boards. For example, if the previous
                            ' sub-board ended at way 12, way 3 here yields 15 for "_split_Way".
                            enddb_multidb = total_nextway_before_row + CType(el, element).getEffectiveNextWay
                        End If


                        Dim mllistd As List(Of Object())

                        If ExcelTemplateType = EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                            mllistd = mlList(total_rows - 1)
                        Else
                            mllistd = dbToLoad
                        End If

                        ' In single-sheet mode the band colour toggles once per element, before
                        ' its first cell, so consecutive rows alternate.
                        Dim greenRowsToFill As Boolean = True

                        ' In single-sheet mode a copy of the previous row is inserted before every
                        ' element except the first, so each board continues below the last one.
                        If db_single AndAlso Global_RowsCount > 1 AndAlso tc > 0 Then
                            WS_ToActOn.Rows.Insert(tc + 1, 1, RowFormatMode.FormatAsNext)
                            WS_ToActOn.Rows(tc + 1).CopyFrom(WS_ToActOn.Rows(tc))
                            rows += 1
                            indexrw += 1
                        End If

                        For Each d As Object() In mllistd
                            If db_single Then
                                If greenRowsToFill Then
                                    greenRowsToFill = False
                                    If structColor = color_for_structure Then
                                        structColor = color_for_structure_even
                                    Else
                                        structColor = color_for_structure
                                    End If
                                End If
                            End If

                            ' The target cell keeps the template column and is shifted down by the
                            ' rows already inserted. For example, a template cell in row heading
                            ' "6" with rows = 2 writes to row "8".
                            Dim crng1 As Cell = d(3)
                            Dim crng_coll As String = WS_ToActOn.Columns(crng1.ColumnIndex).Heading
                            Dim crng_row As String = CInt(WS_ToActOn.Rows(crng1.RowIndex).Heading) + rows

                            Dim crng = WS_ToActOn.Cells(crng_coll & crng_row)

                            ' Row index of the row just written. The next row insertion is placed
                            ' right below it.
                            tc = crng1.RowIndex + rows

                            Dim newValue As String = ""
                            Dim vl As Object = Nothing
                            ' Phase, way and board-name markers are computed here and passed to
                            ' mapValue as the value. Other markers pass Nothing and are resolved
                            ' by mapValue.
                            If d(2) = "&c" & total_rows_suffix & "_Phase" Then
                                vl = phase_tofill
                            ElseIf d(2) = "&c" & total_rows_suffix & "_split_Way" Then
                                vl = enddb_multidb
                            ElseIf d(2) = "&c" & total_rows_suffix & "_RYBWay" Then
                                vl = way_to_check
                            ElseIf d(2) = "&c" & total_rows_suffix & "_split_board" Then
                                ' The board-name cell is remembered, together with the first row
                                ' it appeared in, so the column can be merged across all of this
                                ' sub-board's rows afterwards.
                                vl = sdb.Description & " (" & If(sdb.useIncomerSC OrElse sdb.useIncomerEarth, sdb.getIncomerProtectionDescriptionAll(True, False, True), sdb.getProtectionDescriptionAll(True, False)) & ")"
                                getSwitchboardProps = True
                                mergidRange = crng
                                If rowat1 < 0 Then
                                    rowat1 = crng.RowIndex
                                End If
                            End If

                            newValue = mapValue(_main, sdb, el, CStr(d(2)), vl, total_rows_suffix, Nothing, ExcelTemplateType)


                            If newValue IsNot Nothing AndAlso newValue.Length > 0 AndAlso IsNumeric(newValue) Then
                                crng.SetValueFromText(newValue, True)
                            Else
                                crng.Value = newValue
                            End If

                            ' Every written cell takes the current band colour, overriding the
                            ' template row's fill.
                            crng.FillColor = structColor


                            ' Merge runs per cell only on per-board sheets without single-phase
                            ' split children.
                            If Not db_single AndAlso Not multidb Then
                                Merge(WS_ToActOn, crng, d(2), el, phase_tofill, sdb, total_rows_suffix)
                            End If

                        Next

                        ' On per-board sheets, after every element except the last, a copy of the
                        ' row just written is inserted beneath it, so the next element writes into
                        ' a fresh row and rows grows by one. Nothing is inserted when the template
                        ' row is sheet row 1 (tc = 0).
                        If Not db_single AndAlso tc > 0 AndAlso itc < list_el_tofill.Count Then
                            WS_ToActOn.Rows.Insert(tc + 1, 1, RowFormatMode.FormatAsNext)
                            WS_ToActOn.Rows(tc + 1).CopyFrom(WS_ToActOn.Rows(tc))
                            rows += 1
                            indexrw += 1
                        End If
                        ' Three-phase boards cycle the label L1 → L2 → L3 → L1 per written row.
                        ' Any other label also returns to L1.
                        If Not db_single Then
                            If sdb.type = 3 Then

                                If phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF Then
                                    phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF
                                ElseIf phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL2_DEF Then
                                    phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL3_DEF
                                Else
                                    phase_tofill = ElectricalOMCommon.GlobalData.PhaseLabelL1_DEF
                                End If

                            End If
                        End If
                    End If
                Next

                ' Merges the board-name column from its first row to its last. For example, rows 6
                ' to 10 of column B become "B6:B10".
                If getSwitchboardProps Then
                    Dim mergestartfrom = WS_ToActOn.Columns(mergidRange.ColumnIndex).Heading
                    Dim mergestartto = WS_ToActOn.Rows(mergidRange.RowIndex).Heading
                    Dim mergeRangeto = CInt(WS_ToActOn.Rows(rowat1).Heading)
                    WS_ToActOn.MergeCells(WS_ToActOn.Range(mergestartfrom & mergeRangeto & ":" & mergestartfrom & mergestartto))
                End If
                ' The last way reached becomes the offset for the next sub-board. Per-sub-board
                ' merge tracking is cleared.
                total_nextway_before_row = enddb_multidb
                enddb_multidb = 0
                getSwitchboardProps = False
                mergidRange = Nothing
                rowat1 = -1
            Next

            If Not db_single Then
                Dim iRows As Integer = 0
                For Each indx As Integer In rows_to_remove_all_db
                    WS_ToActOn.Rows.Remove(indx - iRows)
                    iRows += 1
                Next

                ' Remove the rows if not full
                If dbs_multidb.Count > 1 AndAlso dbs_multidb.Count < 3 Then
                    If crng_c2CellToCenter IsNot Nothing Then
                        WS_ToActOn.Rows.Remove(crng_c2CellToCenter.RowIndex + indexrw, 100)
                    End If
                End If

            End If

        Next

        ' Deleted only now, after every output sheet has been copied from the template.
        For Each ws As Worksheet In worksheetToDelete
            SpreadsheetControl.Document.Worksheets.Remove(ws)
        Next

        ' The cover comes from the kept "front cover" sheet if one exists. Otherwise it is loaded
        ' into a separate SpreadsheetControl from the working-path cover file, or from the
        ' registry "excel_cover" path when that file exists.
        If exclude_cover = False Then
            Dim lcvr_ws As Worksheet = ws_cover
            Dim lcvcrange As CellRange = Nothing
            Dim lctrlxprt As SpreadsheetControl = Nothing
            Try
            If Not ws_cover Is Nothing Then
                lcvcrange = ws_cover.GetUsedRange
            Else
                Dim cvpth = ElectricalOMCommon.Electrical2OMeditionFunctions.WORKING_PATH & "FRONTCOVER_EOM.xlsx"
                Dim rk As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
                If Not rk.GetValue("excel_cover") Is Nothing Then
                    If File.Exists(rk.GetValue("excel_cover")) Then
                        cvpth = rk.GetValue("excel_cover")
                    End If
                End If
                lctrlxprt = New SpreadsheetControl()
                lctrlxprt.LoadDocument(cvpth)
                lcvcrange = lctrlxprt.ActiveWorksheet.GetUsedRange
                lcvr_ws = lctrlxprt.ActiveWorksheet
            End If

            ' Single-value cover markers are resolved without a revision.
            For iRows As Integer = 0 To lcvcrange.RowCount - 1
                For Columns As Integer = 0 To lcvcrange.ColumnCount - 1
                    Dim crng As Cell = lcvcrange(iRows, Columns)
                    If crng.Value.ToString.StartsWith("&f") Then
                        Dim newValue As String = ""
                        newValue = mapValueCover(_main, crng.Value.ToString, ExcelTemplateType, Nothing, "")
                        crng.Value = newValue
                    End If
                Next
            Next

            ' Positions are stored relative to the used range, because the revision rows below
            ' index the same range.
            dbToLoad = New List(Of Object())
            For iRows As Integer = 0 To lcvcrange.RowCount - 1
                For Columns As Integer = 0 To lcvcrange.ColumnCount - 1
                    Dim crng As Cell = lcvcrange(iRows, Columns)
                    If crng.Value.ToString.StartsWith("&c") AndAlso Not crng.HasFormula Then
                        Dim drow() As Object = {iRows, Columns, crng.Value.ToString, crng}
                        dbToLoad.Add(drow)
                    End If
                Next
            Next

            rows = 0
            tc = 0
            total_rows = 0

            Dim crnrotations As New List(Of Object)

            For Each crn As ProjectInfo.ProjectRevision In _main.ProjectData.ProjectInfo.ProjectRevisions
                crnrotations.Add(crn)
            Next

            ' With no project revisions, one blank revision is added so the revision-row markers
            ' are still replaced.
            If crnrotations.Count = 0 Then
                Dim newrp As New ProjectInfo.ProjectRevision()
                newrp.RevisionComment = ""
                newrp.RevisionBy = ""
                newrp.RevisionDate = ""
                crnrotations.Add(newrp)
            End If


            ' Each revision writes the cover's "&c" cells into the row offset by rows, copying the
            ' template cell's format when the target is not merged. The revision number is passed
            ' as text, starting at "1".
            For Each rev As Object In crnrotations
                total_rows += 1
                For Each d As Object() In dbToLoad
                    Dim crng1 As Cell = d(3)

                    Dim crng = lcvcrange(d(0) + rows, d(1))
                    If Not crng.IsMerged Then
                        crng.CopyFrom(crng1)
                    End If

                    tc = crng.RowIndex
                    Dim newValue As String = ""
                    newValue = mapValueCover(_main, CStr(d(2)), ExcelTemplateType, rev, CStr(total_rows))
                    crng.Value = newValue
                Next

                rows += 1

                ' A copy of the row just written is inserted below it for every revision except
                ' the last. For example, three revisions insert two rows.
                If rows < crnrotations.Count Then
                    lcvr_ws.Rows.Insert(tc + 1, 1, RowFormatMode.FormatAsNext)
                    lcvr_ws.Rows(tc + 1).CopyFrom(lcvr_ws.Rows(tc))
                End If

            Next


            If ws_cover Is Nothing Then
                ' The cover becomes the first sheet. The separate control is disposed only after
                ' its sheet has been copied, or when filling it fails.
                SpreadsheetControl.Document.Worksheets.Insert(0, "Front cover")
                ' The loaded cover becomes the first sheet, named "Front cover". A kept cover
                ' sheet was already filled in place.
                SpreadsheetControl.Document.Worksheets(0).CopyFrom(lcvr_ws)
            End If
            Finally
                If lctrlxprt IsNot Nothing Then lctrlxprt.Dispose()
            End Try

        End If

        ' Activates the first sheet, which is the cover when one was built or kept.
        If SpreadsheetControl.Document.Worksheets.Count > 0 Then
            SpreadsheetControl.Document.Worksheets.ActiveWorksheet = SpreadsheetControl.Document.Worksheets(0)
        End If

        sender.Cursor = Cursors.Default

    End Sub

End Class
