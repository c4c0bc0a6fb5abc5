' Prints a design board's schedule of test results from an installation certificate and reads back
' the PDF that is produced. The certificate is created through reflection on the UK forms'
' assembly and loaded into the tab. The print item's viewer is intercepted to record its report
' file and print permission before it is closed. PdfText then runs the pdftotext tool on that
' file, and the text is searched for the circuit's number followed by its description.
Imports ElectricalOMCommon
Imports Xunit

''' <summary>The print menu of a certificate's test results, opened in a project's UK certificates tab.</summary>
Public Class TestResultsPrintTests

    Public Sub New()
        ProgramData.Prepare()
        ProgramData.PrepareCable()
    End Sub

    ''' <summary>
    ''' Print selected on an installation certificate of a project with a board: the board's circuits
    ''' come from the design, and the viewer's printing follows the project's licence.
    ''' </summary>
    <Fact>
    Public Sub PrintSelectedPrintsTheDesignBoardsCircuits()
        Ui.Run(
            Sub()
                Dim texts As New List(Of String)
                Dim net = BuildNetwork(texts)
                Dim project = net.Project
                Dim board = CType(net.SinglePhase.Parent, db)
                texts.AddRange(Answering(Of Form)(Sub() project.SetUKFormAddin(), Nothing))
                Dim uk = Member(project, "UKForms")
                ' The nested enum type is found by name, with "+" separating it from its
                ' containing class, and parsed from its member name.
                Dim standard = [Enum].Parse(uk.GetType().Assembly.GetType("WelneZo.CreateCertificate+EnumStandard", True), "BS7671_2026")
                Dim c = CType(Invoke(uk.GetType(), "NewCertificate", standard, CInt(CertificateBase.EnumCertificateType.ElectricalInstallation), False), CertificateBase)
                ' The certificate is added to the project before the tab is entered, so
                ' LoadCertificate(0) finds it at index 0.
                project.ProjectData.Certificates.Add(c)
                texts.AddRange(Answering(Of Form)(Sub() project.UKFormsEnter(project.TabUKForms, EventArgs.Empty), Nothing))
                texts.AddRange(Answering(Of Form)(Sub() Invoke(uk, "LoadCertificate", 0), Nothing))
                Dim results = Member(Member(Member(uk, "ActiveCertificateForm"), "_certificate_control"), "DB_TestResults1")
                Dim combo = CType(Member(results, "ComboboxDBs"), ToolStripComboBox)
                Dim test = combo.Items.Cast(Of DBTest)().First(Function(t) t.db Is board AndAlso Not t.IsMain)
                combo.SelectedItem = test

                Dim file As String = Nothing
                ' allow starts as the opposite of the expected value, so the final assertion
                ' passes only if the viewer callback actually set it.
                Dim allow As Boolean = Not project.Reportview1.allowprint
                texts.AddRange(Answering(Of ReportViewerPdf)(
                    Sub() CType(Member(results, "PrintToolStripMenuItem"), ToolStripItem).PerformClick(),
                    Sub(f)
                        file = f.reportFile
                        allow = f._allowprint
                        f.Close()
                    End Sub))
                Assert.False(texts.Any(Function(t) t.StartsWith("Unhandled") OrElse t.StartsWith("EXC")), String.Join(vbLf, texts))
                Dim text = PdfText(file)
                Dim row = test.DBRows.Single(Function(r) r.element Is net.SinglePhase)
                ' A non-empty description keeps the pattern below from matching on the circuit
                ' number alone.
                Assert.False(String.IsNullOrEmpty(row.Description))
                ' Both parts are regex-escaped because circuit numbers contain dots; \s+ allows
                ' the gap that -layout leaves between the columns.
                Assert.Matches(System.Text.RegularExpressions.Regex.Escape(row.CircuitNo) & "\s+" & System.Text.RegularExpressions.Regex.Escape(row.Description), text)
                Assert.Equal(project.Reportview1.allowprint, allow)
            End Sub)
    End Sub

    Private Shared Function PdfText(file As String) As String
        Assert.True(IO.File.Exists(file), file)
        ' pdftotext must be on the PATH; "-layout" keeps the column order, the final "-" sends the
        ' text to standard output, and the file path is quoted in case it has spaces.
        Dim info As New ProcessStartInfo("pdftotext", "-layout """ & file & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(info)
            ' The output is read to the end before WaitForExit, so a full pipe buffer cannot stall
            ' the child process while the test waits.
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text
        End Using
    End Function

End Class
