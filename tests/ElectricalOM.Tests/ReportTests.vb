' These tests check the project window's reports tab and its warnings list. Each one builds its
' project through `OpenProjectWithBoard`, or through the registered open and insert helpers, and
' ticks report types with `CheckOnly`. It then fires toolbar handlers by reflection through
' `Click`, and every message or dialog they raise is collected into `texts` by `Answering`.
' Generated PDFs are read back by running pdftotext and pdfinfo, and workbooks by unzipping their
' XML parts. Order matters: an export needs the licence state set first, and the PDF export test
' generates before exporting.
Imports ElectricalOMCommon
Imports Xunit
Imports ReportType = ElectricalOM.reportview.EnumReportType

''' <summary>The reports tab and the warnings list of a project with a supply and its main board, behind the licence check.</summary>
Public Class ReportTests

    ''' <summary>
    ''' xUnit builds a new instance for each test, so the program data and cable tables are prepared
    ''' again before every test.
    ''' </summary>
    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    <Fact>
    Public Sub ExportToPdfWritesTheMainSupplyReport()
        ' Each test body runs inside `Ui.Run`, so that forms and controls are created and used on
        ' the UI thread that helper provides.
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                Dim rv = project.Reportview1
                CheckOnly(rv, ReportType.MainSupply)
                ' With only the main supply ticked, Generate builds the report that the PDF export
                ' button then writes.
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonGenerateReports"), Nothing))
                ' The state a passed licence check leaves: export is refused in demo.
                SetLicence("Licensed")
                Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-report-" & Guid.NewGuid().ToString("N"))).FullName, "Report.pdf")
                ' `ChooseFile` answers the save dialog with the path inside a fresh GUID-named
                ' folder, so runs never share or overwrite a file.
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonExportPDF"), Sub(f) ChooseFile(f, file)))
                Assert.True(texts.Contains("Message: Export completed!"), String.Join(vbLf, texts))
                Assert.True(IO.File.Exists(file), String.Join(vbLf, texts))

                ' The supply's name and values as the main supply report prints them.
                Dim text = PdfText(file)
                Assert.Contains("Supply details", text)
                Assert.Matches("Description\s+Supply", text)
                Assert.Contains("Three-phase 400/230V 50Hz", text)
                Assert.Contains("Supply@500kVA", text)
                Assert.Contains("MCB C 3P/6A/10kA", text)
            End Sub)
    End Sub

    <Fact>
    Public Sub ExportToExcelWritesTheCheckedReport()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                Dim rv = project.Reportview1
                CheckOnly(rv, ReportType.MainSupply)
                SetLicence("Licensed")
                Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-report-" & Guid.NewGuid().ToString("N"))).FullName, "Main supply.xlsx")
                ' The Excel button's handler is not named after the button plus "_Click", so the
                ' handler name is passed explicitly.
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonExportExcel", "ToolStripButton1_Click"), Sub(f) ChooseFile(f, file)))
                Assert.True(texts.Contains("Message: Export completed!"), String.Join(vbLf, texts))
                Dim sheet = XlsxText(file)
                Assert.Contains("Supply details", sheet)
                Assert.Contains("Three-phase 400/230V 50Hz", sheet)
            End Sub)
    End Sub

    <Fact>
    Public Sub MainSupplyDataSetHoldsTheSupplyRow()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                ' The inserted supply is the tree's first root node.
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                ' The data set the reports tab hands the main supply report.
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetActiveSupplyReportDataSet", project, supply, supply.MainDb, False, False, Nothing), DataSet)
                ' `Assert.Single` requires exactly one supply row and returns it.
                Dim row = Assert.Single(data.Tables("supply").Rows.Cast(Of DataRow)())
                Assert.Equal(supply.Text, row("description"))
                Assert.Equal("Main supply", data.Tables("Labels").Rows(0)("Report_label"))
                Assert.StartsWith(supply._description, CStr(row("supply_method")))
                ' The main cable column starts with the board's cable symbol, a line break, then
                ' the cable's short description.
                Assert.StartsWith(supply.MainDb._CableSymbolization & vbNewLine & supply.MainDb.CableShortDiscription, CStr(row("main_cable")))
            End Sub)
    End Sub

    <Fact>
    Public Sub GenerateMergesTheCheckedReportsIntoOnePdf()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                Dim rv = project.Reportview1
                ' Four types are ticked, and the merged file follows the tree's order, not the
                ' order given here.
                CheckOnly(rv, ReportType.Cover, ReportType.Content, ReportType.MainSupply, ReportType.DBLoadSchedule)
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonGenerateReports"), Nothing))
                Dim file = CStr(Member(rv, "reportFile"))
                Assert.True(file IsNot Nothing AndAlso IO.File.Exists(file), String.Join(vbLf, texts))
                Assert.True(CBool(Member(rv, "reportOK")))

                ' In the order of the tab's tree: cover, contents, the supply, the main board's circuits (its twelve ways over two pages).
                Assert.Matches("Pages:\s+5\b", Run("pdfinfo", """" & Local(file) & """"))
                ' Page 1 is the cover, which carries the project title placeholder.
                Assert.Contains("Project title...", PdfText(file, 1))
                Dim contents = PdfText(file, 2)
                ' The contents page lists a chapter, its section with a dotted leader, and the
                ' section's page number. For example, the supply section is on page 1 of the
                ' report body.
                Assert.Matches("1\. Main supply\s+1\.1\. Supply \.+\s+1\b", contents)
                Assert.Matches("2\. Circuits schedule\s+2\.1\. DB1 \.+\s+2\b", contents)
                Assert.Contains("Supply details", PdfText(file, 3))
                ' The circuits schedule spans pages 4 and 5, so both pages are joined before
                ' searching.
                Dim schedule = PdfText(file, 4) & PdfText(file, 5)
                Assert.Contains("Circuits schedule report : DB1", schedule)
                Assert.Contains("MCB C 3P/6A/10kA", schedule)
            End Sub)
    End Sub

    <Fact>
    Public Sub WarningsListFiltersAndExportsToExcel()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                Dim supply = CType(project.TreeView1.Nodes(0), supply)
                Dim board = supply.MainDb
                ' A board switched off (the circuit editor's Active box) is a simple warning of the calculation.
                board.IsActiveSaved = False
                ' The warning rows show the tree's image of the element; the images come from resources
                ' that are not in the sources: blank ones of the list's size stand in.
                Dim images = CType(Member(project, "ImageList2"), ImageList)
                While images.Images.Count <= board.ImageIndex
                    images.Images.Add(New Bitmap(images.ImageSize.Width, images.ImageSize.Height))
                End While
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))

                Dim grid = CType(Member(project, "DataGridViewErrors"), DataGridView)
                Dim combo = CType(Member(project, "ToolStripComboBoxWarningsType"), ToolStripComboBox)
                ' The only warning raised is a simple one, so the Critical filter shows no rows.
                combo.SelectedIndex = combo.Items.IndexOf("Critical")
                Assert.Equal(0, grid.Rows.Count)
                combo.SelectedIndex = combo.Items.IndexOf("Simple")
                Dim row = Assert.Single(grid.Rows.Cast(Of DataGridViewRow)())
                Assert.Equal(supply.Text & " -> " & board.DescriptionForUkForms, row.Cells(1).Value)
                Assert.Equal("Simple", row.Cells(2).Value)
                Assert.StartsWith("The circuit '" & board.DescriptionForUkForms & "' is not active.", CStr(row.Cells(3).Value))
                ' The fifth cell holds the element object itself, not its text.
                Assert.Same(board, row.Cells(4).Value)

                ' The export writes into the program's temporary folder under a name the test does
                ' not know. The new file is therefore found as the difference from a listing taken
                ' before the click.
                Dim folder = ElectricalOMCommon.Functions.TempDirectory().TrimEnd("\"c, "/"c)
                Dim before = IO.Directory.GetFiles(folder, "*.xlsx")
                texts.AddRange(Answering(Of Form)(Click(project, "ToolStripButtonWarningsExportExcel"), Nothing))
                Dim file = Assert.Single(IO.Directory.GetFiles(folder, "*.xlsx").Except(before))
                Dim sheet = XlsxText(file)
                Assert.Contains(supply.Text & " -> " & board.DescriptionForUkForms, sheet)
                Assert.Contains("The circuit '" & board.DescriptionForUkForms & "' is not active.", sheet)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReportsOfASupplyWithoutCircuitsAreRefused()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project As Global.ElectricalOM.main = Nothing
                ' Only a supply is inserted, with no main board and no circuits under it.
                texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Registered.InsertSupply(project), Nothing))
                Dim rv = project.Reportview1
                ' Generate refuses with an error message, which leaves `reportFile` as Nothing and
                ' `reportOK` as False.
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonGenerateReports"), Nothing))
                Assert.Contains("Error: Please insert circuits to the active supply by right clicking on it", texts)
                Assert.Null(Member(rv, "reportFile"))
                Assert.False(CBool(Member(rv, "reportOK")))
            End Sub)
    End Sub

    <Fact>
    Public Sub PdfExportIsRefusedWithoutALicence()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim project = OpenProjectWithBoard(texts)
                Dim rv = project.Reportview1
                CheckOnly(rv, ReportType.MainSupply)
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonGenerateReports"), Nothing))
                ' The licence state is switched to NotSet after generating, so only the export
                ' itself meets the check.
                SetLicence("NotSet")
                Dim shown As Form = Nothing
                ' The denial comes before any save dialog, so the answering callback never runs
                ' and `shown` stays Nothing.
                texts.AddRange(Answering(Of Form)(Click(rv, "ToolStripButtonExportPDF"), Sub(f) shown = f))
                Assert.Contains("Message: License restriction. Action denied.", texts)
                Assert.Null(shown)
            End Sub)
    End Sub

    ''' <summary>The project window with a three-phase supply and the main board inserted from the supply's menu.</summary>
    Private Shared Function OpenProjectWithBoard(texts As List(Of String)) As Global.ElectricalOM.main
        Dim project As Global.ElectricalOM.main = Nothing
        texts.AddRange(Answering(Of Form)(Sub() project = Registered.OpenProject(), Nothing))
        Dim supply As supply = Nothing
        texts.AddRange(Answering(Of Form)(Sub() supply = Registered.InsertSupply(project), Nothing))
        ' The supply must be the selected node, because the TPN menu handler inserts the main
        ' board under the tree's selection.
        project.TreeView1.SelectedNode = supply
        texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "TPNToolStripMenuItem_Click", Member(project, "TPNToolStripMenuItem"), EventArgs.Empty), Nothing))
        ' If no main board appeared, the collected texts are shown to explain why.
        Assert.True(supply.MainDb IsNot Nothing, String.Join(vbLf, texts))
        Return project
    End Function

    ''' <summary>Ticks the given report types in the tab's tree and clears the others.</summary>
    Private Shared Sub CheckOnly(rv As Global.ElectricalOM.reportview, ParamArray types As ReportType())
        ' Every root node's Tag holds its report type. Each node is set explicitly, so ticks left
        ' from the tab's defaults do not add reports.
        For Each n As TreeNode In CType(Member(rv, "TreeView1"), TreeView).Nodes
            n.Checked = types.Contains(CType(n.Tag, ReportType))
        Next
    End Sub

    ''' <summary>
    ''' The handler is not run here: an `Action` is returned so that `Answering` can run it while
    ''' watching for forms. The button object is passed as the sender, and the handler name defaults
    ''' to the button name plus "_Click".
    ''' </summary>
    Private Shared Function Click(owner As Object, button As String, Optional handler As String = Nothing) As Action
        Return Sub() Invoke(owner, If(handler, button & "_Click"), Member(owner, button), EventArgs.Empty)
    End Function

    ''' <summary>Sets the licence method the licence check leaves (Licensed after an activation; NotSet without).</summary>
    Private Shared Function PdfText(file As String, Optional page As Integer = 0) As String
        ' A page above 0 limits the text to that single page with -f and -l, while 0 gives the
        ' whole document. The -layout flag keeps columns on one line, which the `\s+` patterns
        ' rely on, and "-" sends the text to standard output.
        Return Run("pdftotext", If(page > 0, "-f " & page & " -l " & page & " ", "") & "-layout """ & Local(file) & """ -")
    End Function

    ''' <summary>The program names its temporary files with a backslash before the name, which Mono reads as the folder's separator.</summary>
    Private Shared Function Local(file As String) As String
        ' Every backslash becomes the platform's separator, so a name such as "tmp\Report.pdf" is
        ' read as a file inside the folder.
        Return file.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

    ''' <summary>
    ''' Runs an external tool without the shell and returns its standard output. The tool must be on
    ''' the path.
    ''' </summary>
    Private Shared Function Run(tool As String, args As String) As String
        Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(info)
            ' Standard output is read to its end before `WaitForExit`. This way a full pipe cannot
            ' stall the child while the test waits for it.
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>The texts of a workbook's sheets and shared strings.</summary>
    Private Shared Function XlsxText(file As String) As String
        ' An xlsx workbook is a zip archive. The entries under "xl/" ending in ".xml" hold the
        ' sheets and the shared strings.
        Using archive = IO.Compression.ZipFile.OpenRead(file)
            Return String.Join(vbLf, archive.Entries.Where(Function(e) e.FullName.StartsWith("xl/") AndAlso e.FullName.EndsWith(".xml")).
                Select(Function(e)
                           Using s = e.Open()
                               ' Only elements with the local name "t" are kept, which are text
                               ' runs. Numeric cell values are therefore absent from the result,
                               ' so assertions can only look for strings.
                               Return String.Join(" ", XDocument.Load(s).Descendants().Where(Function(x) x.Name.LocalName = "t").Select(Function(x) x.Value))
                           End Using
                       End Function))
        End Using
    End Function

End Class
