Imports ElectricalOMCommon
Imports Xunit

''' <summary>The regional form sets tab of the project window: the Middle East load schedules, their export and print.</summary>
Public Class RegionalFormsJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' A project window with a board, the Middle East licence flag and the local regulation chosen
    ''' in the options (index of the options' list), and the regional tab joined as the window's
    ''' load joins it.
    ''' </summary>
    Private Shared Function JoinTab(texts As List(Of String), regulation As Integer) As Tuple(Of Network, Global.ElectricalOM.VALVANIX_EditGrid)
        Dim net = BuildNetwork(texts)
        Dim project = net.Project
        SetMember(project, "HasMiddleEast", True)
        Ctl(Of ComboBox)(project.Options, "ComboBoxCoreReg").SelectedIndex = 0
        Ctl(Of CheckBox)(project.Options, "CheckBoxUseLocalRequlations").Checked = True
        Ctl(Of ComboBox)(project.Options, "ComboBoxLocalRequlations").SelectedIndex = regulation
        Assert.True(project.Options.LocalRegME())
        Global.ElectricalOM.load_data.InitVALVANIX_CablevsInn()
        Dim tab As New TabPage With {.Text = Ctl(Of ComboBox)(project.Options, "ComboBoxLocalRequlations").SelectedItem.ToString}
        project.TabControl2.TabPages.Add(tab)
        Dim grid As New Global.ElectricalOM.VALVANIX_EditGrid
        grid.init(project)
        tab.Controls.Add(grid)
        grid.Dock = DockStyle.Fill
        SetMember(project, "VALVANIX", grid)
        Return Tuple.Create(net, grid)
    End Function

    ''' <summary>Each sheet of the tab's spreadsheet, a line a row (cells joined by "|").</summary>
    Private Shared Function Sheets(grid As Global.ElectricalOM.VALVANIX_EditGrid) As Dictionary(Of String, List(Of String))
        Dim result As New Dictionary(Of String, List(Of String))
        For Each ws As DevExpress.Spreadsheet.Worksheet In Ctl(Of DevExpress.XtraSpreadsheet.SpreadsheetControl)(grid, "SpreadsheetControl1").Document.Worksheets
            Dim used = ws.GetUsedRange()
            result(ws.Name) = Enumerable.Range(0, used.RowCount).Select(Function(r) String.Join("|", Enumerable.Range(0, used.ColumnCount).Select(Function(c) used(r, c).Value.ToString()))).ToList()
        Next
        Return result
    End Function

    ''' <summary>Exports the tab's spreadsheet with its export button and gives the file name the save dialog offered.</summary>
    Private Shared Function Export(grid As Global.ElectricalOM.VALVANIX_EditGrid, file As String, texts As List(Of String)) As String
        Dim offered As String = Nothing
        texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "ToolStripButton1").PerformClick(),
            Sub(f)
                Dim dlg = f.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Select(Function(x) x.GetValue(f)).OfType(Of FileDialog)().FirstOrDefault()
                If dlg IsNot Nothing Then offered = dlg.FileName
                If Not ChooseFile(f, file) Then f.Close()
            End Sub))
        Return offered
    End Function

    ''' <summary>
    ''' VALVANIX (Dubai): the DB load schedules item builds a sheet for the project's board with a
    ''' row a pole of its circuits, the DB schedules item one with the board's ways, and the export
    ''' button saves the schedule under the regulation's name.
    ''' </summary>
    <Fact>
    Public Sub ValvanixSchedulesBuildTheBoardsSheetsAndExport()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim joined = JoinTab(texts, 1)
                Dim grid = joined.Item2
                Dim board = CType(joined.Item1.ThreePhase.Parent, db)

                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "VALVANIX_DBLoadSchedulesToolStripMenuItem").PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim load = Assert.Single(Sheets(grid))
                Assert.Equal("1." & board.PrefixForExcelSpreadSheet, load.Key)
                Assert.Contains(load.Value, Function(r) r.Contains(board.Description))
                Assert.DoesNotContain(load.Value, Function(r) r.Contains("&c") OrElse r.Contains("&f_"))
                ' Three rows for the three-phase circuit, one for the single-phase one, one for each spare way's pole.
                Assert.True(board.Valvanix_DB_Schedule.Rows.Count >= 4)

                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "VALVANIX_AllSWBSchedulesToolStripMenuItem").PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim schedule = Sheets(grid)
                Assert.Contains("1." & board.PrefixForExcelSpreadSheet, schedule.Keys)
                Assert.DoesNotContain(schedule.Values.SelectMany(Function(v) v), Function(r) r.Contains("&c") OrElse r.Contains("&f_"))

                Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-regional-" & Guid.NewGuid().ToString("N"))).FullName, "schedule.xlsx")
                Dim offered = Export(grid, file, texts)
                Assert.Equal("VALVANIX DB Schedule.xlsx", offered)
                Assert.True(IO.File.Exists(file), String.Join(vbLf, texts))
                Assert.Contains(texts, Function(t) t.Contains("Save completed"))
            End Sub)
    End Sub

    ''' <summary>
    ''' ADDC (Abu Dhabi): the DB load schedules item fills the ADDC board template with the
    ''' project's board, and the export offers the ADDC load distribution name.
    ''' </summary>
    <Fact>
    Public Sub AddcDBLoadSchedulesFillTheBoardAndExportUnderTheAddcName()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim joined = JoinTab(texts, 0)
                Dim grid = joined.Item2
                Dim board = CType(joined.Item1.ThreePhase.Parent, db)

                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "ADDC_DBLoadSchedulesToolStripMenuItem").PerformClick(), Nothing))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Dim rows = Sheets(grid).Values.SelectMany(Function(v) v).ToList()
                Assert.Contains(rows, Function(r) r.Contains(board.Description))
                Assert.DoesNotContain(rows, Function(r) r.Contains("&c") OrElse r.Contains("&f_"))

                Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-regional-" & Guid.NewGuid().ToString("N"))).FullName, "addc.xlsx")
                Assert.Equal("ADDC Load Distribution Schedule.xlsx", Export(grid, file, texts))
                Assert.True(IO.File.Exists(file), String.Join(vbLf, texts))
            End Sub)
    End Sub

    ''' <summary>The print button shows the built schedule's print preview.</summary>
    <Fact>
    Public Sub PrintShowsThePreviewOfTheBuiltSchedule()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim grid = JoinTab(texts, 1).Item2
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "VALVANIX_DBLoadSchedulesToolStripMenuItem").PerformClick(), Nothing))
                Dim shown As String = Nothing
                texts.AddRange(Answering(Of Form)(Sub() Ctl(Of ToolStripItem)(grid, "ToolStripButtonPrint").PerformClick(),
                    Sub(f)
                        shown = f.GetType().Name
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled")), String.Join(vbLf, texts))
                Assert.Equal("PrintPreviewFormEx", shown)
            End Sub)
    End Sub

End Class
