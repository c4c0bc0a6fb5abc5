Imports ElectricalOMCommon
Imports Xunit

''' <summary>Excel-template reports mended after their first tests: the front cover's schedule name, which boards the split board schedule takes.</summary>
Public Class LeftoverJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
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
        NoErrors(texts)
        Return sheets
    End Function

    ''' <summary>Excel reports, Equipment tags: the front cover names the schedule.</summary>
    <Fact>
    Public Sub EquipmentTagsCoverNamesTheSchedule()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                net.ThreePhase.EqTag = "EQ1"
                Dim sheets = Report(net.Project, "ToolStripMenuItemEquipmentTag", texts)
                Assert.True(sheets IsNot Nothing, String.Join(vbLf, texts))
                Assert.Contains(sheets("Front cover"), Function(r) r.StartsWith("Schedule|Equipment types|"))
                Assert.DoesNotContain(sheets.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c") OrElse r.Contains("&f_"))
            End Sub)
    End Sub

    ''' <summary>
    ''' A board whose ways hold one extension board (section) and spares: the split boards report finds
    ''' no split board, and the distribution boards schedule lists the board with no marker left. With
    ''' four sections (one more than the split schedule has blocks for) the same.
    ''' </summary>
    <Fact>
    Public Sub BoardWithOneOrFourSectionsStaysInTheBoardSchedule()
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
                project.TreeView1.SelectedNode = board
                Click(project, "PhNToolStripMenuItem_Click", "EM3PhNToolStripMenuItem", texts)
                Dim section = board.Nodes.OfType(Of db)().Single()

                Assert.Null(Report(project, "SplitBoardsToolStripMenuItem", texts))
                Assert.Contains(texts, Function(x) x.Contains("No relevant elements found"))
                Dim sheets = Report(project, "DistributionBoardsToolStripMenuItem", texts)
                Dim rows = sheets("1." & board.PrefixForExcelSpreadSheet)
                ' The section on way 1, its own ways under it (1.1 to 1.4), then the board's spare ways.
                Dim at = rows.FindIndex(Function(r) r.StartsWith("1|L1|" & section.Description & "|"))
                Assert.True(at > 0, String.Join(vbLf, rows))
                Assert.StartsWith("1.1|L1|", rows(at + 3))
                Assert.StartsWith("2|L1|", rows(at + 15))
                Assert.DoesNotContain(sheets.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c") OrElse r.Contains("&f_") OrElse r.Contains("&s_"))

                For i = 2 To 4
                    project.TreeView1.SelectedNode = board
                    Click(project, "PhNToolStripMenuItem_Click", "EM3PhNToolStripMenuItem", texts)
                Next
                Assert.Equal(4, board.Nodes.OfType(Of db)().Count())
                texts.Clear()
                Assert.Null(Report(project, "SplitBoardsToolStripMenuItem", texts))
                Assert.Contains(texts, Function(x) x.Contains("No relevant elements found"))
                sheets = Report(project, "DistributionBoardsToolStripMenuItem", texts)
                Assert.Contains(sheets("1." & board.PrefixForExcelSpreadSheet), Function(r) r.StartsWith("4.4|L1|"))
                Assert.DoesNotContain(sheets.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c") OrElse r.Contains("&f_") OrElse r.Contains("&s_"))
            End Sub)
    End Sub

End Class
