' Counts bill-of-quantities rows across a list of project files and writes the totals to an Xlsx
' workbook. Count walks the files in order and reuses a project already open in the program, or
' opens it for the batch. It merges rows into one shared item table keyed by section, description
' and part number, and keeps per-file quantities split by equipment type (or one "" bucket). It
' then closes what it opened and restores each project's .eomaccess file. WriteExcel takes that
' result with a caller-ordered item list and writes one sheet per counted project, a Total sheet,
' and a Log sheet when any file failed or carries notes.
Imports System.Text
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSplashScreen
Imports ElectricalOM.CustomReportInitializer

Module BoqFolderExporter
    ''' <summary>
    ''' Bucket name used when a parent row's equipment type is blank or "[No Equipment Type]"; Count
    ''' always lists it after the sorted named types.
    ''' </summary>
    Public Const NoTypeName As String = "No type"

    ''' <summary>
    ''' Builds "T" or "N", then "|lowercased path@UTC ticks" per file, so the string changes with
    ''' the mode, the file order, a path or any last write time. For example, one file C:\A.prj in
    ''' type mode gives "T|c:\a.prj@" followed by its ticks. If reading the time throws, that file's
    ''' entry ends at "@".
    ''' </summary>
    Public Function Signature(ByVal files As List(Of String), ByVal byType As Boolean) As String
        Dim s As New StringBuilder()
        s.Append(If(byType, "T", "N"))
        For Each f As String In files
            s.Append("|").Append(f.ToLowerInvariant()).Append("@")
            Try
                s.Append(IO.File.GetLastWriteTimeUtc(f).Ticks)
            Catch
            End Try
        Next
        Return s.ToString()
    End Function

    ''' <summary>
    ''' Each file gets a BoqFileResult even when it can't be opened. Items, sections and types are
    ''' shared across all files, so an item's SectionIndex reflects the first file that contained
    ''' its section.
    ''' </summary>
    Public Function Count(ByVal files As List(Of String), ByVal byType As Boolean) As BoqCountResult
        Dim result As New BoqCountResult With {.ByType = byType, .Signature = Signature(files, byType)}
        Dim sections As New List(Of String)
        Dim types As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        ' The active project is remembered because the loop switches ActiveMain to each counted
        ' project; it is restored after the loop.
        Dim main As main = _MainForm.ActiveMain
        Dim splash As SplashScreenManager = _MainForm.SplashScreenManager1
        For i As Integer = 0 To files.Count - 1
            Dim filePath As String = files(i)
            Dim fr As New BoqFileResult With {.Path = filePath, .Name = IO.Path.GetFileNameWithoutExtension(filePath)}
            result.Files.Add(fr)
            _show_progress(splash, "BOQ export " & (i + 1) & " of " & files.Count & ": " & IO.Path.GetFileName(filePath))
            Dim opened As main = Nothing
            ' An open child with the same path, matched case-insensitively and not being closed,
            ' is reused, so its current in-memory state is what gets counted.
            For Each o As main In _MainForm.MdiChildren
                If Not o.UnderCloasing AndAlso String.Equals(o.FILENAME_PATH, filePath, StringComparison.OrdinalIgnoreCase) Then
                    opened = o
                    Exit For
                End If
            Next
            Dim openedForBatch As Boolean = False
            ' The sidecar's content is captured before a batch open so the Finally block can put
            ' it back unchanged, or delete the file if there was none before.
            Dim accessPath As String = filePath & ".eomaccess"
            Dim accessContent As String = Nothing
            Try
                If opened Is Nothing Then
                    If IO.File.Exists(accessPath) Then accessContent = IO.File.ReadAllText(accessPath)
                    ' The opener receives fr.Notes and may add its own reasons there.
                    opened = _MainForm.OpenProjectForBatch(filePath, fr.Notes)
                    openedForBatch = opened IsNot Nothing
                    ' Progress is shown again in case the wait form was hidden during the open.
                    _show_progress(splash, "BOQ export " & (i + 1) & " of " & files.Count & ": " & IO.Path.GetFileName(filePath))
                ElseIf opened.isSave = "*" Then
                    fr.Notes.Add("open in the program with changes not saved: counted as it is now")
                End If
                If opened Is Nothing Then
                    ' "not opened" is added only when the opener left no note of its own.
                    If fr.Notes.Count = 0 Then fr.Notes.Add("not opened")
                Else
                    _MainForm.ActiveMain = opened
                    ' Concatenating with "" turns a Nothing title into ""; line breaks become
                    ' spaces. Any failure leaves Title unset without stopping the count.
                    Try : fr.Title = ("" & opened.ProjectData.ProjectInfo.Title).Replace(vbCr, " ").Replace(vbLf, " ").Trim() : Catch : End Try
                    _count_project(opened, byType, fr, result, sections, types)
                    fr.Counted = True
                End If
            Catch ex As Exception
                fr.Counted = False
                fr.Quantities.Clear()
                fr.Notes.Add("not counted: " & ex.Message)
            Finally
                ' Only projects opened here are closed. Their change flags are cleared first so
                ' the close sees no pending changes. Close and sidecar errors are swallowed so the
                ' loop continues.
                If openedForBatch Then
                    Try
                        opened.isSave = ""
                        opened.isChanged = 0
                        opened.Close()
                    Catch ex2 As Exception
                    End Try
                    Try
                        If accessContent IsNot Nothing Then
                            IO.File.WriteAllText(accessPath, accessContent)
                        ElseIf IO.File.Exists(accessPath) Then
                            IO.File.Delete(accessPath)
                        End If
                    Catch ex3 As Exception
                    End Try
                End If
            End Try
        Next
        Try
            If splash.IsSplashFormVisible Then splash.CloseWaitForm()
        Catch
        End Try
        If main IsNot Nothing AndAlso Not main.IsDisposed Then
            _MainForm.ActiveMain = main
            Try : main.Activate() : Catch : End Try
        End If
        ' Named types are sorted with BoqOrder.NaturalCompare, and NoTypeName is appended last if
        ' any row used it.
        Dim rawTypes As List(Of String) = types.Where(Function(t As String) t <> NoTypeName).ToList()
        rawTypes.Sort(AddressOf BoqOrder.NaturalCompare)
        result.Types.AddRange(rawTypes)
        If types.Contains(NoTypeName) Then result.Types.Add(NoTypeName)
        Return result
    End Function

    ''' <summary>
    ''' Shows the wait form on first use and updates its text. Splash errors are ignored so progress
    ''' can't abort a count.
    ''' </summary>
    Private Sub _show_progress(ByVal splash As SplashScreenManager, ByVal text As String)
        Try
            If Not splash.IsSplashFormVisible Then splash.ShowWaitForm()
            splash.SetWaitFormDescription(text)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' A missing column or a null or DBNull value gives "".
    ''' </summary>
    Private Function _text(ByVal row As DataRow, ByVal column As String) As String
        If Not row.Table.Columns.Contains(column) Then Return ""
        Dim v As Object = row(column)
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        Return v.ToString()
    End Function

    Private Function _number(ByVal row As DataRow, ByVal column As String, ByRef found As Boolean) As Double
        found = False
        If Not row.Table.Columns.Contains(column) Then Return 0.0
        Dim v As Object = row(column)
        If v Is Nothing OrElse IsDBNull(v) Then Return 0.0
        If TypeOf v Is String Then
            Dim d As Double
            If Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.CurrentCulture, d) OrElse
               Double.TryParse(CStr(v), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d) Then
                found = True
                Return d
            End If
            Return 0.0
        End If
        found = True
        Return Convert.ToDouble(v)
    End Function

    Private Sub _count_project(ByVal m As main, ByVal byType As Boolean, ByVal fr As BoqFileResult, ByVal result As BoqCountResult, ByVal sections As List(Of String), ByVal types As HashSet(Of String))
        ' The by-type dataset gives parent rows carrying an EquipmentType. Parent rows are
        ' sections; a parent with an empty Title is skipped together with all its children.
        Dim ds As BillOfQuantitiesDataSet = If(byType, getBillOfQuantitiesByTypeDataSet(m, True), getBillOfQuantitiesDataSet(m, True))
        For Each parent As DataRow In ds.ParentItem.Rows
            Dim section As String = _text(parent, "Title")
            If section = "" Then Continue For
            If Not sections.Contains(section) Then sections.Add(section)
            Dim type As String = ""
            If byType Then
                type = _text(parent, "EquipmentType").Trim()
                If type = "" OrElse type = "[No Equipment Type]" Then type = NoTypeName
                types.Add(type)
            End If
            For Each child As DataRow In parent.GetChildRows("Parentitem_item")
                Dim d As String = _text(child, "Description")
                Dim p As String = _text(child, "PartNo")
                ' The key joins section, description and part number, so the same part in two
                ' sections gives two items.
                Dim key As String = BoqExportItem.MakeKey(section, d, p)
                Dim it As BoqExportItem = Nothing
                ' An item is created once for the whole count, so its sort fields come from the
                ' first row seen. Their found flags are ignored, and missing values become 0.
                If Not result.Items.TryGetValue(key, it) Then
                    it = New BoqExportItem() With {.Section = section, .Description = d, .PartNo = p, .SectionIndex = sections.IndexOf(section)}
                    Dim fnd As Boolean = False
                    it.SortGroup = CInt(_number(child, "BoqSortGroup", fnd))
                    it.SortSize = _number(child, "BoqSortSize", fnd)
                    it.SortSize2 = _number(child, "BoqSortSize2", fnd)
                    result.Items(key) = it
                End If
                Dim fnd2 As Boolean = False
                ' fnd2 ends up reflecting only the Sets read. If Sets is absent, Total falls back
                ' to Num: Num 4 with no Sets column adds 4 to Qty and 4 to Total.
                Dim num As Double = _number(child, "Num", fnd2)
                Dim sets As Double = _number(child, "Sets", fnd2)
                If Not fnd2 Then sets = num
                Dim byProject As Dictionary(Of String, BoqQty) = Nothing
                If Not fr.Quantities.TryGetValue(key, byProject) Then
                    byProject = New Dictionary(Of String, BoqQty)(StringComparer.OrdinalIgnoreCase)
                    fr.Quantities(key) = byProject
                End If
                Dim q As BoqQty = Nothing
                ' Outside type mode, type is "", so every row lands in one bucket. Repeated rows
                ' with the same key and type in a file add up.
                If Not byProject.TryGetValue(type, q) Then
                    q = New BoqQty()
                    byProject(type) = q
                End If
                q.Qty += num
                q.Total += sets
            Next
        Next
    End Sub

    ''' <summary>
    ''' Replaces characters Excel rejects in sheet names, strips quotes, defaults to "Project" and
    ''' cuts to 31 characters. Clashes get " (2)", " (3)" and so on, compared case-insensitively.
    ''' The base is shortened to keep 31: an already-used 31-character name becomes its first 27
    ''' characters + " (2)".
    ''' </summary>
    Private Function _sheet_name(ByVal name As String, ByVal used As HashSet(Of String)) As String
        Dim n As String = name
        For Each ch As Char In {":"c, "\"c, "/"c, "?"c, "*"c, "["c, "]"c}
            n = n.Replace(ch, "_"c)
        Next
        n = n.Trim().Trim("'"c)
        If n = "" Then n = "Project"
        If n.Length > 31 Then n = n.Substring(0, 31)
        Dim result As String = n
        Dim i As Integer = 2
        While used.Contains(result)
            Dim suf As String = " (" & i & ")"
            result = If(n.Length + suf.Length > 31, n.Substring(0, 31 - suf.Length), n) & suf
            i += 1
        End While
        used.Add(result)
        Return result
    End Function

    Private Sub _set(ByVal ws As Worksheet, ByVal r As Integer, ByVal c As Integer, ByVal value As String, Optional ByVal bold As Boolean = False)
        Dim cell As Cell = ws.Cells(r, c)
        cell.Value = value
        If bold Then cell.Font.Bold = True
    End Sub

    ''' <summary>
    ''' A Nothing quantity leaves both cells blank. Otherwise Qty and Total go into two adjacent
    ''' columns, rounded to 3 decimals.
    ''' </summary>
    Private Sub _set_qty(ByVal ws As Worksheet, ByVal r As Integer, ByVal c As Integer, ByVal q As BoqQty)
        If q Is Nothing Then Return
        ws.Cells(r, c).Value = Math.Round(q.Qty, 3)
        ws.Cells(r, c + 1).Value = Math.Round(q.Total, 3)
    End Sub

    Private Sub _header_style(ByVal ws As Worksheet, ByVal rows As Integer, ByVal cols As Integer)
        With ws.Range.FromLTRB(0, 0, cols - 1, rows - 1)
            .Font.Bold = True
            .Fill.BackgroundColor = Color.FromArgb(230, 230, 230)
            .Alignment.Vertical = SpreadsheetVerticalAlignment.Center
        End With
        ' Columns from index 3 onward are the quantity pairs and get centered headers.
        ws.Range.FromLTRB(3, 0, cols - 1, rows - 1).Alignment.Horizontal = SpreadsheetHorizontalAlignment.Center
    End Sub

    Private Sub _finish_sheet(ByVal ws As Worksheet, ByVal headerRows As Integer, ByVal cols As Integer, ByVal lastRow As Integer)
        _header_style(ws, headerRows, cols)
        If lastRow >= 0 Then
            ' Borders cover at least the header rows, even when no item rows follow.
            With ws.Range.FromLTRB(0, 0, cols - 1, Math.Max(lastRow, headerRows - 1))
                .Borders.SetAllBorders(Color.FromArgb(200, 200, 200), BorderLineStyle.Thin)
            End With
        End If
        ws.Columns.AutoFit(0, cols - 1)
        For c As Integer = 3 To cols - 1
            ' Quantity columns are widened to at least 10 characters after AutoFit.
            If ws.Columns(c).WidthInCharacters < 10 Then ws.Columns(c).WidthInCharacters = 10
        Next
        ' The offsets are the last header row and the Part No. column, so the header and the three
        ' text columns stay in view.
        ws.FreezePanes(headerRows - 1, 2)
    End Sub

    Private Sub _write_item_columns(ByVal ws As Worksheet, ByVal r As Integer, ByVal o As BoqOrderedItem, ByRef lastCategory As String)
        ' The category is written only on the first row of each run. lastCategory is ByRef so the
        ' caller carries it from row to row, and the ordered list must keep each category's items
        ' together.
        If Not String.Equals(o.Category, lastCategory, StringComparison.Ordinal) Then
            _set(ws, r, 0, o.Category, True)
            lastCategory = o.Category
        End If
        _set(ws, r, 1, o.Item.Description)
        _set(ws, r, 2, o.Item.PartNo)
    End Sub

    ''' <summary>
    ''' Only counted files get a sheet or a Total column; uncounted ones appear only in the Log.
    ''' </summary>
    Public Sub WriteExcel(ByVal count As BoqCountResult, ByVal ordered As List(Of BoqOrderedItem), ByVal outputFile As String)
        Dim parsed As List(Of BoqFileResult) = count.Files.Where(Function(f As BoqFileResult) f.Counted).ToList()
        Using wb As New Workbook()
            wb.BeginUpdate()
            Try
                Dim used As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
                Dim firstSheet As Boolean = True
                Dim filesSheetNames As New Dictionary(Of BoqFileResult, String)
                ' Project names are reserved before "Total", so a project named Total keeps that
                ' name and the total sheet becomes "Total (2)".
                For Each fr As BoqFileResult In parsed
                    filesSheetNames(fr) = _sheet_name(fr.DisplayName, used)
                Next
                Dim totalSheetName As String = _sheet_name("Total", used)

                For Each fr As BoqFileResult In parsed
                    Dim ws As Worksheet
                    ' A new workbook starts with one sheet, which is reused and renamed for the
                    ' first project.
                    If firstSheet Then ws = wb.Worksheets(0) : ws.Name = filesSheetNames(fr) : firstSheet = False _
                    Else ws = wb.Worksheets.Add(filesSheetNames(fr))
                    Dim groupTitles As New List(Of String)
                    ' Each group takes a QTY/TOTAL QTY pair from column 3. With types A and B, the
                    ' pairs are at 3-4, 5-6 and 7-8 for "All types", 9 columns in all, with type
                    ' names on a second header row.
                    If count.ByType Then groupTitles.AddRange(count.Types) : groupTitles.Add("All types") _
                    Else groupTitles.Add("")
                    Dim headerRows As Integer = If(count.ByType, 2, 1)
                    _set(ws, 0, 0, "Category")
                    _set(ws, 0, 1, "Description")
                    _set(ws, 0, 2, "Part No.")
                    For g As Integer = 0 To groupTitles.Count - 1
                        _set(ws, 0, 3 + 2 * g, "QTY")
                        _set(ws, 0, 4 + 2 * g, "TOTAL QTY")
                        If count.ByType Then
                            _set(ws, 1, 3 + 2 * g, groupTitles(g))
                            _set(ws, 1, 4 + 2 * g, groupTitles(g))
                        End If
                    Next
                    Dim r As Integer = headerRows
                    Dim lastCategory As String = Nothing
                    For Each o As BoqOrderedItem In ordered
                        _write_item_columns(ws, r, o, lastCategory)
                        If count.ByType Then
                            For ti As Integer = 0 To count.Types.Count - 1
                                _set_qty(ws, r, 3 + 2 * ti, fr.GetQty(o.Item.Key, count.Types(ti)))
                            Next
                            _set_qty(ws, r, 3 + 2 * count.Types.Count, fr.GetAllTypes(o.Item.Key))
                        Else
                            _set_qty(ws, r, 3, fr.GetQty(o.Item.Key, ""))
                        End If
                        r += 1
                    Next
                    _finish_sheet(ws, headerRows, 3 + 2 * groupTitles.Count, r - 1)
                Next

                Dim total As Worksheet
                ' With no counted files, the default sheet becomes the Total sheet.
                If firstSheet Then total = wb.Worksheets(0) : total.Name = totalSheetName _
                Else total = wb.Worksheets.Add(totalSheetName)
                _set(total, 1, 0, "Category")
                _set(total, 1, 1, "Description")
                _set(total, 1, 2, "Part No.")
                ' The loop runs one past the last project to add the "All projects" pair.
                For p As Integer = 0 To parsed.Count
                    Dim pname As String = If(p < parsed.Count, parsed(p).DisplayName, "All projects")
                    _set(total, 0, 3 + 2 * p, pname)
                    _set(total, 0, 4 + 2 * p, pname)
                    _set(total, 1, 3 + 2 * p, "QTY")
                    _set(total, 1, 4 + 2 * p, "TOTAL QTY")
                Next
                Dim tr As Integer = 2
                Dim lastCat As String = Nothing
                For Each o As BoqOrderedItem In ordered
                    _write_item_columns(total, tr, o, lastCat)
                    ' combined stays Nothing when no project has the item, so its All projects
                    ' cells stay blank rather than showing 0.
                    Dim combined As BoqQty = Nothing
                    For p As Integer = 0 To parsed.Count - 1
                        Dim q As BoqQty = parsed(p).GetAllTypes(o.Item.Key)
                        _set_qty(total, tr, 3 + 2 * p, q)
                        If q IsNot Nothing Then
                            If combined Is Nothing Then combined = New BoqQty()
                            combined.Qty += q.Qty
                            combined.Total += q.Total
                        End If
                    Next
                    _set_qty(total, tr, 3 + 2 * parsed.Count, combined)
                    tr += 1
                Next
                _finish_sheet(total, 2, 3 + 2 * (parsed.Count + 1), tr - 1)

                ' The Log lists every file, counted or not, but only when one failed or has notes.
                If count.Files.Any(Function(f As BoqFileResult) Not f.Counted OrElse f.Notes.Count > 0) Then
                    Dim log As Worksheet = wb.Worksheets.Add(_sheet_name("Log", used))
                    _set(log, 0, 0, "Project")
                    _set(log, 0, 1, "Project title")
                    _set(log, 0, 2, "Counted")
                    _set(log, 0, 3, "Notes")
                    Dim lr As Integer = 1
                    For Each fr As BoqFileResult In count.Files
                        _set(log, lr, 0, fr.Path)
                        _set(log, lr, 1, fr.Title)
                        _set(log, lr, 2, If(fr.Counted, "Yes", "No"))
                        _set(log, lr, 3, String.Join("; ", fr.Notes))
                        lr += 1
                    Next
                    With log.Range.FromLTRB(0, 0, 3, 0)
                        .Font.Bold = True
                        .Fill.BackgroundColor = Color.FromArgb(230, 230, 230)
                    End With
                    log.Columns.AutoFit(0, 3)
                End If

                wb.Worksheets.ActiveWorksheet = wb.Worksheets(totalSheetName)
            Finally
                wb.EndUpdate()
            End Try
            ' Saving happens after EndUpdate, inside the Using block, so the workbook is saved
            ' while it is still alive.
            wb.SaveDocument(outputFile, DocumentFormat.Xlsx)
        End Using
    End Sub
End Module
