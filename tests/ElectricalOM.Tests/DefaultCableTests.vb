Imports ElectricalOMCommon
Imports Xunit
Imports ReportType = ElectricalOM.reportview.EnumReportType

''' <summary>The cable a new circuit takes (code PVC70/S/Cu), behind the licence check.</summary>
Public Class DefaultCableTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Circuits inserted from the board's menu name a cable the catalogue knows by its code, and the
    ''' analytical calculations, which read that entry for each circuit's cable description, export
    ''' to PDF.
    ''' </summary>
    <Fact>
    Public Sub NewCircuitsCableIsInTheCatalogueAndTheReportReadsIt()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                For Each circuit In {net.ThreePhase, net.SinglePhase}
                    Dim cable = Electrical2OMeditionFunctions.getCable(circuit.CableActualCode)
                    Assert.NotNull(cable)
                    Assert.Equal("Single core PVC insulated, 70°C", cable("description_new_en"))
                    Assert.Equal("4D1A", cable("table_A"))
                Next

                Dim rv = net.Project.Reportview1
                For Each n As TreeNode In CType(Member(rv, "TreeView1"), TreeView).Nodes
                    n.Checked = CType(n.Tag, ReportType) = ReportType.AnalyticalCalculations
                Next
                texts.AddRange(Answering(Of Form)(Sub() Invoke(rv, "ToolStripButtonGenerateReports_Click", Member(rv, "ToolStripButtonGenerateReports"), EventArgs.Empty), Nothing))
                ' The state a passed licence check leaves: export is refused in demo.
                SetLicence("Licensed")
                Dim file = IO.Path.Combine(IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "eom-cable-" & Guid.NewGuid().ToString("N"))).FullName, "Report.pdf")
                texts.AddRange(Answering(Of Form)(Sub() Invoke(rv, "ToolStripButtonExportPDF_Click", Member(rv, "ToolStripButtonExportPDF"), EventArgs.Empty), Sub(f) ChooseFile(f, file)))
                Assert.True(texts.Contains("Message: Export completed!"), String.Join(vbLf, texts))
                Dim text As String
                Dim info As New ProcessStartInfo("pdftotext", "-raw """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
                Using p = Process.Start(info)
                    text = p.StandardOutput.ReadToEnd()
                    p.WaitForExit()
                End Using
                Assert.Contains("Analytical calculations report", text)
                Assert.Matches("FC2 DB1 > 2\.L1 2x1Cx1mm²", text)
            End Sub)
    End Sub

End Class
