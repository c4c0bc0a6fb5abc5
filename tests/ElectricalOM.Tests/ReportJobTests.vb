Imports ElectricalOMCommon
Imports Xunit

''' <summary>The reports tab's jobs on a project with a supply, its main board and two final circuits, behind the licence check.</summary>
Public Class ReportJobTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Export Pdf per report with every report of the tab ticked in its wizard: each report with
    ''' something to print is saved as a PDF of its own behind the tab's cover and contents; those
    ''' that print the board's ways name the board and both circuits.
    ''' </summary>
    <Fact>
    Public Sub PdfPerReportExportsEveryReportOfTheTab()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim rv = net.Project.Reportview1
                ' The state a passed licence check leaves: export is refused in demo.
                SetLicence("Licensed")
                Dim folder = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-reports-" & Guid.NewGuid().ToString("N"))).FullName
                Dim reports = CType(Member(rv, "TreeView1"), TreeView).Nodes.Count - 2
                Dim button = CType(Member(rv, "ToolStrip1"), ToolStrip).Items("ToolStripButtonExportPdfPerReport")
                texts.AddRange(Answering(Of Form)(Sub() button.PerformClick(),
                    Sub(wizard)
                        ' All reports, the folder, then through the pages to Finish.
                        CType(Member(wizard, "ButtonAll"), Button).PerformClick()
                        CType(Member(wizard, "FolderEdit"), Control).Text = folder
                        Dim buttons = Descendants(CType(Member(wizard, "WizardControl1"), Control)).OfType(Of Button)().ToList()
                        For i = 1 To 3
                            buttons.First(Function(b) b.Text = "Next >").PerformClick()
                        Next
                        buttons.First(Function(b) b.Text = "Finish").PerformClick()
                    End Sub))
                Dim message = texts.Single(Function(t) t.Contains(" PDF file(s) saved in "))
                Assert.DoesNotContain("Not saved", message)
                Dim files = IO.Directory.GetFiles(folder, "*.pdf").ToDictionary(Function(f) IO.Path.GetFileNameWithoutExtension(f))
                Assert.StartsWith("Message: " & files.Count & " PDF file(s) saved in " & folder, message)
                ' The reports with nothing to print in this project (no such equipment, documents or curves).
                Dim empty = message.Split({vbCrLf}, StringSplitOptions.None).SkipWhile(Function(l) l <> "Nothing to print, no file made:").Skip(1).TakeWhile(Function(l) l.Length > 0).ToList()
                Assert.Equal(reports, files.Count + empty.Count)
                Assert.Contains("Extra documents", empty)
                Assert.Contains("Power factor correction", empty)

                ' Each file: the cover, the contents with the report's own chapter, then its pages.
                For Each f In files
                    Assert.Equal("%PDF", IO.File.ReadAllText(f.Value).Substring(0, 4))
                    Assert.Matches("Pages:\s+([3-9]|\d\d+)\b", Run("pdfinfo", """" & f.Value & """"))
                    Assert.Contains("Project title...", PdfText(f.Value, 1, 1))
                    Assert.Matches("1\.\s+" & Text.RegularExpressions.Regex.Escape(f.Key.Replace("_", "/").Replace("  ", " ")), PdfText(f.Value, 2, 2))
                Next
                For Each name In {"Circuits schedule", "Circuits schedule with incomers", "Circuits schedule (simple)", "Circuits schedule (simple #2)",
                                  "Short circuit evaluation", "Conductor energy losses", "Consumption kWh_year",
                                  "Cables schedule", "Cables schedule (#2)", "Cables schedule with volt drop", "Cables schedule with protective device settings",
                                  "Selectivity study results", "Selectivity  study analysis", "Selectivity study analysis (Overcurrent)",
                                  "Protective devices commissioning", "Warnings", "Voltage drop analysis", "Zs - Earth fault loop impedance", "Brief calculations", "Analytical calculations"}
                    Dim body = PdfText(files(name), 3, 0)
                    For Each circuit In {"DB1", "FC1", "FC2"}
                        Assert.True(body.Contains(circuit), name & " lacks " & circuit & ":" & vbLf & body)
                    Next
                Next
                Assert.Matches("Description\s+Supply", PdfText(files("Main supply"), 3, 0))
                ' The reports whose designer parts are lost print their title, and those that list boards the board.
                For Each name In {"Maximum demand", "Voltage drop analysis", "Zs - Earth fault loop impedance", "Brief calculations", "Analytical calculations",
                                  "Boards schedule", "Harmonic assessment", "Equipment type loads", "List of sources and distribution equipment",
                                  "Short circuit current limiting", "Protective devices commissioning",
                                  "Connected loads analysis", "Equipment Type", "IT System 1st Fault Touch Voltage", "IT System 2nd Fault Touch Voltage"}
                    Dim body = PdfText(files(name), 3, 0)
                    Assert.True(body.Contains(name & " report"), name & " lacks its title:" & vbLf & body)
                    If Not name.StartsWith("IT System") AndAlso Not name.StartsWith("Equipment Type") AndAlso name <> "Connected loads analysis" Then Assert.True(body.Contains("DB1"), name & " lacks DB1:" & vbLf & body)
                Next
                ' The circuits' rows carry the design current the calculation gave them.
                For Each name In {"Voltage drop analysis", "Analytical calculations"}
                    Dim body = PdfText(files(name), 3, 0)
                    Assert.Matches("FC1\s+\S.*?\s" & Text.RegularExpressions.Regex.Escape(CStr(Math.Round(net.ThreePhase.Ib, 2))) & "\s", body)
                    Assert.Matches("FC2\s+\S.*?\s" & Text.RegularExpressions.Regex.Escape(CStr(Math.Round(net.SinglePhase.Ib, 2))) & "\s", body)
                Next
                Assert.Matches("DB1 \[Sub-Circuits\]\s+5\.8", PdfText(files("Maximum demand"), 3, 0))
                Assert.Contains("Circuit notes", PdfText(files("Circuit notes"), 3, 0))
            End Sub)
    End Sub

    ''' <summary>
    ''' Print warnings (the warnings list's print button): the print dialog lists the shown warnings,
    ''' numbered from 1, with their element, type and text, under the type and count. Printing itself
    ''' needs a printer, which Mono here does not have.
    ''' </summary>
    <Fact>
    Public Sub PrintWarningsListsTheShownWarnings()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = net.Supply.MainDb
                ' A board switched off is a simple warning of the calculation.
                board.IsActiveSaved = False
                ' The rows show the tree's image of the element: blank ones of the list's size stand in for the missing resources.
                Dim images = CType(Member(project, "ImageList2"), ImageList)
                While images.Images.Count <= board.ImageIndex
                    images.Images.Add(New Bitmap(images.ImageSize.Width, images.ImageSize.Height))
                End While
                texts.AddRange(Answering(Of Form)(Sub() project.updatecalcs(False), Nothing))
                Dim combo = CType(Member(project, "ToolStripComboBoxWarningsType"), ToolStripComboBox)
                combo.SelectedIndex = combo.Items.IndexOf("Simple")
                Dim rows As List(Of String) = Nothing
                Dim title As String = Nothing
                texts.AddRange(Answering(Of Form)(Sub() Invoke(project, "ToolStripButtonPrintWarnings_Click_1", Member(project, "ToolStripButtonPrintWarnings"), EventArgs.Empty),
                    Sub(dialog)
                        rows = CType(Member(dialog, "DataGridView1"), DataGridView).Rows.Cast(Of DataGridViewRow)().
                            Select(Function(r) String.Join(" | ", {0, 2, 3, 4}.Select(Function(i) CStr(r.Cells(i).Value)))).ToList()
                        title = CType(Member(dialog, "Label1"), Label).Text
                        dialog.Close()
                    End Sub))
                Assert.Equal("Warnings (Simple) : 1", title)
                Dim row = Assert.Single(rows)
                Assert.StartsWith("1 | " & net.Supply.Text & " -> " & board.DescriptionForUkForms & " | Simple | The circuit '" & board.DescriptionForUkForms & "' is not active.", row)
            End Sub)
    End Sub

    Private Shared Iterator Function Descendants(c As Control) As IEnumerable(Of Control)
        For Each x As Control In c.Controls
            Yield x
            For Each y In Descendants(x)
                Yield y
            Next
        Next
    End Function

    ''' <summary>The text of the pages first to last (0: to the end).</summary>
    Private Shared Function PdfText(file As String, first As Integer, last As Integer) As String
        Return Run("pdftotext", "-f " & first & If(last > 0, " -l " & last, "") & " -layout """ & file & """ -")
    End Function

    Private Shared Function Run(tool As String, args As String) As String
        Dim info As New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True}
        Using p = Process.Start(info)
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

    ''' <summary>The energy-loss schedule of a board leaves out switchboard rows only: a sub-board has its row.</summary>
    <Fact>
    Public Sub EnergyLossScheduleKeepsTheSubBoardsRow()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                net.Project.TreeView1.SelectedNode = board
                Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                Dim subBoard = board.Nodes.Cast(Of Object)().OfType(Of db)().Single()
                net.Project.TreeView1.SelectedNode = subBoard
                Click(net.Project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetBoardCircuitsScheduleReportDataSet", net.Project, board, False, False, True, False, False), DataSet)
                Assert.Contains(data.Tables("ELEMENT").Rows.Cast(Of DataRow)(), Function(r) CStr(r("Description")).StartsWith(subBoard.Description))
            End Sub)
    End Sub

    ''' <summary>Equipment type loads: the main board, listed before any sub-board, keeps its name; only the whole-installation entry is "General".</summary>
    <Fact>
    Public Sub LoadTypesNameOnlyTheWholeInstallationGeneral()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                net.Project.TreeView1.SelectedNode = board
                Click(net.Project, "TPNToolStripMenuItem_Click", "TPNToolStripMenuItem", texts)
                net.Project.TreeView1.SelectedNode = board.Nodes.Cast(Of Object)().OfType(Of db)().Single()
                Click(net.Project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetLoadTypesReportDataset", net.Project), DataSet)
                Dim names = data.Tables("LoadTypeDB").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("DB"))).ToList()
                Assert.Single(names.Where(Function(n) n = "General"))
                Assert.Contains(board.Description, names)
            End Sub)
    End Sub

    ''' <summary>Analytical calculations: a circuit with no device rating (Inn 0) still has its row, with no device description.</summary>
    <Fact>
    Public Sub AnalyticalCalculationsKeepACircuitWithoutDeviceRating()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                net.SinglePhase.Inn = 0
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "getAnalyticalCalculationsReportDataSet", net.Project, CType(net.SinglePhase.Parent, db), Nothing), DataSet)
                Dim row = data.Tables("ELEMENT").Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("element_name")) = net.SinglePhase.Name)
                Assert.Equal("", CStr(row("PD_description")))
            End Sub)
    End Sub

    ''' <summary>Warnings report of a transformer on a board: the transformer's row gives its own Uo, not that of the board feeding it.</summary>
    <Fact>
    Public Sub WarningsShowTheTransformersUo()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim board = CType(net.SinglePhase.Parent, db)
                net.Project.TreeView1.SelectedNode = board
                Click(net.Project, "SB3PhNToolStripMenuItem_Click", "TRANSOFRMER_3PhNToolStripMenuItem6", texts)
                Dim tx = board.Nodes.Cast(Of Object)().OfType(Of db)().Single(Function(d) d.IsTransformerAC)
                tx.TransformerVoltsPhase = 110
                ' A circuit switched off is a warning, so the report is made.
                net.Project.TreeView1.SelectedNode = tx
                Click(net.Project, "ΤριφασικούΣτοιχείουToolStripMenuItem_Click", "ThreePhElementToolStripMenuItem", texts)
                CType(tx.Nodes(0), element).IsActiveSaved = False
                texts.AddRange(Answering(Of Form)(Sub() net.Project.updatecalcs(False), Nothing))
                Dim data = CType(Invoke(ProgramType("ReportDataSetFunctions"), "GetWarningsReportDataSet", net.Project, tx), DataSet)
                Assert.EndsWith("Uo: 110V", CStr(data.Tables("DB").Rows(0)("description")))
            End Sub)
    End Sub

End Class
