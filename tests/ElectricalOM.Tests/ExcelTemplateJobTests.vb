Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The reports tab's Excel reports that read the shipped split board, ADMD and load density
''' templates: each opens its template from the program's folder and fills it from the project.
''' </summary>
Public Class ExcelTemplateJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Clicks the reports tab's Excel report item and gives each sheet's used cells a line a row
    ''' (cells joined by "|"), read as the report window shows them; the window is then closed.
    ''' </summary>
    Private Shared Function Report(project As Global.ElectricalOM.main, item As String, texts As List(Of String)) As Dictionary(Of String, List(Of String))
        Dim sheets As Dictionary(Of String, List(Of String)) = Nothing
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick,
                Sub()
                    For Each f In Application.OpenForms.OfType(Of Global.ElectricalOM.ReportFromExcel)().Where(Function(w) w.Visible).ToList()
                        Try
                            sheets = New Dictionary(Of String, List(Of String))
                            For Each ws As DevExpress.Spreadsheet.Worksheet In CType(Member(f, "SpreadsheetControl1"), DevExpress.XtraSpreadsheet.SpreadsheetControl).Document.Worksheets
                                Dim used = ws.GetUsedRange()
                                sheets(ws.Name) = Enumerable.Range(0, used.RowCount).Select(Function(r) String.Join("|", Enumerable.Range(0, used.ColumnCount).Select(Function(c) used(r, c).Value.ToString()))).ToList()
                            Next
                        Catch ex As Exception
                            texts.Add("EXC " & ex.ToString())
                        Finally
                            f.Close()
                        End Try
                    Next
                End Sub
            t.Start()
            Dim rv = project.Reportview1
            texts.AddRange(Answering(Of Form)(Sub() Invoke(rv, "SwitchboardsToolStripMenuItem_Click", Member(rv, item), EventArgs.Empty), Nothing))
        End Using
        Assert.False(texts.Any(Function(x) x.StartsWith("Unhandled") OrElse x.StartsWith("EXC")), String.Join(vbLf, texts))
        Assert.True(sheets IsNot Nothing, String.Join(vbLf, texts))
        Assert.DoesNotContain(sheets.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c") OrElse r.Contains("&f_") OrElse r.Contains("&s_") OrElse r.Contains("&new_"))
        Return sheets
    End Function

    ''' <summary>
    ''' Excel reports, Split boards: a board holding two extension boards (its sections) and spare
    ''' ways only is a split board; its sheet names each section over its own marker rows, and the
    ''' third section's caption stays empty. The board schedule leaves it out.
    ''' </summary>
    <Fact>
    Public Sub SplitBoardsScheduleListsEachSectionOverItsOwnRows()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                Dim supply As supply = Nothing
                texts.AddRange(Answering(Of Form)(Sub() project = OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() supply = InsertSupply(project), Nothing))
                project.TreeView1.SelectedNode = supply
                Click(project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                Dim board = CType(supply.Nodes(0), db)
                For i = 1 To 2
                    project.TreeView1.SelectedNode = board
                    Click(project, "PhNToolStripMenuItem_Click", "EM3PhNToolStripMenuItem", texts)
                Next
                Dim sections = board.Nodes.OfType(Of db)().ToList()
                Assert.Equal(2, sections.Count)
                Assert.True(board.IsSplitBoardForEXCEL_Reports())
                Assert.True(sections(1).IsSplitBoardBoardSectionForEXCEL_Reports())

                Dim sheets = Report(project, "SplitBoardsToolStripMenuItem", texts)
                Assert.Equal({"Front cover", "1." & board.PrefixForExcelSpreadSheet}, sheets.Keys.ToArray())
                Assert.Contains(sheets("Front cover"), Function(r) r.StartsWith("Schedule|Split boards|"))
                Dim rows = sheets("1." & board.PrefixForExcelSpreadSheet)
                Assert.Contains(rows, Function(r) r.StartsWith("Board|" & board.Description & "|"))
                ' Each section's caption, its caption row and its ways (its spares, a row each); the third block is removed.
                Dim first = rows.FindIndex(Function(r) r.StartsWith(sections(0).Description & "|"))
                Dim second = rows.FindIndex(first + 1, Function(r) r.StartsWith(sections(1).Description & "|"))
                Assert.True(first > 0 AndAlso second > first, String.Join(vbLf, rows))
                For Each at In {first, second}
                    Assert.StartsWith("Way|Phase|", rows(at + 1))
                    Assert.StartsWith("1|L1|", rows(at + 2))
                    Assert.StartsWith("4|", rows(at + 11))
                Next
                Assert.Equal(second + 14, rows.Count)
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project.Reportview1, "SwitchboardsToolStripMenuItem_Click", Member(project.Reportview1, "DistributionBoardsToolStripMenuItem"), EventArgs.Empty), Nothing))
                Assert.Contains(texts, Function(x) x.Contains("No relevant elements found"))
            End Sub)
    End Sub

    ''' <summary>Excel reports, After diversity maximum demand: a sheet per supply with a row for its board.</summary>
    <Fact>
    Public Sub AdmdReportGivesTheSupplysBoards()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.Supply.Nodes(0), db)
                Dim sheets = Report(net.Project, "AfterDiversityMaximumDemandToolStripMenuItem", texts)
                Dim rows = sheets(sheets.Keys.Single(Function(k) k.StartsWith("ADMD ")))
                Assert.Contains(rows, Function(r) r.StartsWith(board.Description & "|"))
            End Sub)
    End Sub

    ''' <summary>Two spaces on the board, on two floors (as the board's spaces grid leaves them).</summary>
    Private Shared Function WithSpaces(texts As List(Of String)) As Network
        Dim net = BuildNetwork(texts)
        Dim board = CType(net.Supply.Nodes(0), db)
        Dim office As New SpaceRow.SpaceType With {.Name = "Office", .Density = 25, .DensityMethod = SpaceRow.EnumDensityMethod.WattPerM2}
        board.SpaceRows = New List(Of SpaceRow) From {
            New SpaceRow(board, office) With {.Name = "Room 1", .Level = "Ground", .AreaOrUnits = 100, .Diversity = 1, .pf = 0.9},
            New SpaceRow(board, office) With {.Name = "Room 2", .Level = "First", .AreaOrUnits = 40, .Diversity = 1, .pf = 0.9}}
        Return net
    End Function

    ''' <summary>Excel reports, Load densities details: the board's sheet lists its spaces, a row each.</summary>
    <Fact>
    Public Sub LoadDensityDetailsListTheBoardsSpaces()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = WithSpaces(texts)
                Dim board = CType(net.Supply.Nodes(0), db)
                Dim sheets = Report(net.Project, "LoadDensitiesDetailsToolStripMenuItem", texts)
                Dim rows = sheets("1." & board.PrefixForExcelSpreadSheet)
                Assert.Contains(rows, Function(r) r.StartsWith("Room 1|Ground|Office|25|W/m²|100|"))
                Assert.Contains(rows, Function(r) r.StartsWith("Room 2|First|Office|25|W/m²|40|"))
            End Sub)
    End Sub

    ''' <summary>Excel reports, Load densities floor summary: a row a floor (once each), the space type's density in a column of its own.</summary>
    <Fact>
    Public Sub LoadDensityFloorSummaryGivesARowAFloor()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = WithSpaces(texts)
                Dim sheets = Report(net.Project, "LoadDensitiesFloorSummaryToolStripMenuItem", texts)
                Dim rows = sheets(sheets.Keys.Single(Function(k) k <> "Front cover"))
                ' The density marker's column gives the floors' units, the space type's column follows it.
                Assert.Contains(rows, Function(r) r.StartsWith("|Floor|Area (m²)|Units|Office (25 W/m²)|Total W/m²|"))
                Assert.Equal(1, rows.Where(Function(r) r.StartsWith("|Ground|100|0|25|")).Count())
                Assert.Equal(1, rows.Where(Function(r) r.StartsWith("|First|40|0|25|")).Count())
            End Sub)
    End Sub

End Class
