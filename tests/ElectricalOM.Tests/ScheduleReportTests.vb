Imports ElectricalOMCommon
Imports Xunit

''' <summary>The reports tab's Excel-template schedules: the values their fillers write into our templates.</summary>
Public Class ScheduleReportTests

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
        Return sheets
    End Function

    ''' <summary>
    ''' Excel reports, Split boards: a board split into two extension boards (its sections). A
    ''' section's spare ways take L1, L2 and L3 in turn, as a board's do, and its schedule shows
    ''' each way's three rows on their own phases (the extension board's insert made its spares
    ''' without their phase colour, so every row said L1).
    ''' </summary>
    <Fact>
    Public Sub SplitBoardSectionsShowTheirSpareWaysOnTheirPhases()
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
                Dim rows = Report(project, "SplitBoardsToolStripMenuItem", texts)("1." & board.PrefixForExcelSpreadSheet)
                Dim at = -1
                For Each section In sections
                    at = rows.FindIndex(at + 1, Function(r) r.StartsWith(section.Description & "|"))
                    Assert.True(at > 0, String.Join(vbLf, rows))
                    For way = 0 To 3
                        Assert.StartsWith((way + 1) & "|L1|", rows(at + 2 + way * 3))
                        Assert.StartsWith("|L2|", rows(at + 3 + way * 3))
                        Assert.StartsWith("|L3|", rows(at + 4 + way * 3))
                    Next
                Next
            End Sub)
    End Sub

    ''' <summary>
    ''' Excel reports, After diversity maximum demand: the board's row gives its kVA a phase
    ''' (connected, diversified and design, a line each) under the fields the report fills; the
    ''' single-phase circuit is on L1, so L1 carries more than L2.
    ''' </summary>
    <Fact>
    Public Sub AdmdReportGivesTheBoardsKvaAPhase()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.Supply.Nodes(0), db)
                Dim sheets = Report(net.Project, "AfterDiversityMaximumDemandToolStripMenuItem", texts)
                Dim rows = sheets(sheets.Keys.Single(Function(k) k.StartsWith("ADMD ")))
                Dim header = rows.FindIndex(Function(r) r.StartsWith("Board|"))
                Assert.True(header > 0, String.Join(vbLf, rows))
                Assert.Equal({"L1 (kVA)", "L2 (kVA)", "L3 (kVA)"}, rows(header).Split("|"c).Skip(3).ToArray())
                Dim cells = rows(header + 1).Split("|"c)
                Assert.Equal(board.Description, cells(0))
                Dim kva = cells.Skip(3).Select(Function(c) c.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) Double.Parse(x, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToArray()
                Assert.All(kva, Sub(k) Assert.Equal(3, k.Length))
                Assert.True(kva(0)(0) > kva(1)(0) AndAlso kva(1)(0) > 0, String.Join(vbLf, rows))
            End Sub)
    End Sub

    ''' <summary>
    ''' Excel reports, Split boards: two single-phase extension boards put on the board's L2 and L3
    ''' ways. Each section's spare ways are on its own phase, and its schedule says so (their
    ''' insert left them without a phase colour, so they said L1).
    ''' </summary>
    <Fact>
    Public Sub SinglePhaseSectionsShowTheirSpareWaysOnTheirOwnPhase()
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
                For Each way In {1, 2}
                    project.TreeView1.SelectedNode = board.Nodes(way)
                    Click(project, "PhNToolStripMenuItem1_Click", "EM1PhNToolStripMenuItem", texts)
                Next
                Dim sections = board.Nodes.OfType(Of db)().ToList()
                Assert.Equal({"L2", "L3"}, sections.Select(Function(d) d.phaseForSwitchBoard).ToArray())
                Dim rows = Report(project, "SplitBoardsToolStripMenuItem", texts)("1." & board.PrefixForExcelSpreadSheet)
                Dim at = -1
                For Each section In sections
                    at = rows.FindIndex(at + 1, Function(r) r.StartsWith(section.Description & "|"))
                    Assert.True(at > 0, String.Join(vbLf, rows))
                    For way = 1 To 4
                        Assert.StartsWith(way & "|" & section.phaseForSwitchBoard & "|", rows(at + 1 + way))
                    Next
                Next
            End Sub)
    End Sub

End Class
