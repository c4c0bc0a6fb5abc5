Imports System.Drawing.Printing
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The jobs that rest on the data files the program ships: the CAD engine's command list (schematic print) and the Excel report templates.</summary>
Public Class DataFilesJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    Private Shared Sub NoErrors(texts As List(Of String))
        Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC") OrElse t.Contains("Could Not Load Command")), String.Join(vbLf, texts))
    End Sub

    ''' <summary>
    ''' The schematic's print item behind the licence check: the "print" command reaches the engine's
    ''' print through the shipped command list, its print preview opens, and its document draws the
    ''' page.
    ''' </summary>
    <Fact>
    Public Sub PrintSendsTheSchematicPageToTheEnginesPrint()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = BuildNetwork(texts).Project
                Dim under As Boolean
                Dim document As PrintDocument = Nothing
                ' Each window the print opens is noted and closed: the engine's print preview (its
                ' document kept), and the preview's own note that no printer is set up here.
                Using t As New Timer With {.Interval = 300}
                    AddHandler t.Tick,
                        Sub()
                            For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList()
                                If TypeOf f Is PrintPreviewDialog AndAlso document Is Nothing Then
                                    under = project._schematics_control.UnderPrintCommand
                                    document = CType(f, PrintPreviewDialog).Document
                                End If
                                texts.Add(f.GetType().Name & ":" & f.Text)
                                f.Close()
                            Next
                        End Sub
                    t.Start()
                    SetLicence("Licensed")
                    Try
                        Click(project, "ToolStripButtonPrintVDF_Click", "ToolStripButtonPrintVDF", texts)
                    Finally
                        SetLicence("NotSet")
                    End Try
                End Using
                NoErrors(texts)
                Assert.True(under, String.Join(vbLf, texts) & " | " & project._schematics_control._DrawingCommands.CommandLine.History.Text)
                Assert.False(project._schematics_control.UnderPrintCommand)
                ' The preview's page, drawn as a printer takes it (Mono prints nothing without a printer).
                Dim page As New Bitmap(850, 1100)
                Using g = Graphics.FromImage(page)
                    g.Clear(Color.White)
                    Dim bounds As New Rectangle(0, 0, 850, 1100)
                    Invoke(document, "OnPrintPage", New PrintPageEventArgs(g, bounds, bounds, document.DefaultPageSettings))
                End Using
                Dim inked = Enumerable.Range(0, page.Width \ 5).Any(Function(x) Enumerable.Range(0, page.Height \ 5).Any(Function(y) page.GetPixel(x * 5, y * 5).ToArgb() <> Color.White.ToArgb()))
                Assert.True(inked)
            End Sub)
    End Sub

    ''' <summary>Each sheet's name and its used cells' texts, a line a row (cells joined by "|").</summary>
    Private Shared Function SheetTexts(book As DevExpress.Spreadsheet.IWorkbook) As Dictionary(Of String, List(Of String))
        Dim all As New Dictionary(Of String, List(Of String))
        For Each ws As DevExpress.Spreadsheet.Worksheet In book.Worksheets
            Dim used = ws.GetUsedRange()
            all(ws.Name) = Enumerable.Range(0, used.RowCount).Select(Function(r) String.Join("|", Enumerable.Range(0, used.ColumnCount).Select(Function(c) used(r, c).Value.ToString()))).ToList()
        Next
        Return all
    End Function

    ''' <summary>
    ''' Reports tab, Excel reports, Distribution boards: the shipped template is filled with the
    ''' project's board (its name, its circuits on their ways and phases with their names) behind the
    ''' shipped front cover, and no marker is left.
    ''' </summary>
    <Fact>
    Public Sub ExcelTemplateReportFillsTheBoardsSchedule()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.Supply.Nodes(0), db)
                Dim sheets As Dictionary(Of String, List(Of String)) = Nothing
                ' The report window is read and closed once it is shown.
                Using t As New Timer With {.Interval = 300}
                    AddHandler t.Tick,
                        Sub()
                            For Each f In Application.OpenForms.OfType(Of Global.ElectricalOM.ReportFromExcel)().Where(Function(w) w.Visible).ToList()
                                Try
                                    sheets = SheetTexts(CType(Member(f, "SpreadsheetControl1"), DevExpress.XtraSpreadsheet.SpreadsheetControl).Document)
                                Catch ex As Exception
                                    texts.Add("EXC " & ex.ToString())
                                Finally
                                    f.Close()
                                End Try
                            Next
                        End Sub
                    t.Start()
                    Dim rv = net.Project.Reportview1
                    texts.AddRange(Answering(Of Form)(Sub() Invoke(rv, "SwitchboardsToolStripMenuItem_Click", Member(rv, "DistributionBoardsToolStripMenuItem"), EventArgs.Empty), Nothing))
                End Using
                NoErrors(texts)
                Assert.NotNull(sheets)
                Assert.Equal({"Front cover", "1." & board.PrefixForExcelSpreadSheet}, sheets.Keys.ToArray())
                Assert.Contains(sheets("Front cover"), Function(r) r.StartsWith("Schedule|Distribution boards|"))
                Dim rows = sheets("1." & board.PrefixForExcelSpreadSheet)
                Assert.Contains(rows, Function(r) r.StartsWith("Board|" & board.Description & "|"))
                ' The three-phase circuit on way 1 takes a row a phase (its way and name cells merged), the single-phase one way 2.
                Dim first = rows.FindIndex(Function(r) r.StartsWith("1|L1|" & net.ThreePhase.Description & "|"))
                Assert.True(first > 0, String.Join(vbLf, rows))
                Assert.StartsWith("|L2|", rows(first + 1))
                Assert.StartsWith("|L3|", rows(first + 2))
                Assert.StartsWith("2|L1|" & net.SinglePhase.Description & "|", rows(first + 3))
                Assert.DoesNotContain(sheets.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c_") OrElse r.Contains("&f_"))
            End Sub)
    End Sub

End Class
