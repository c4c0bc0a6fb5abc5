' Builds printed reports straight from certificate objects, without the editor, and checks both
' the data each report is bound to and its exported PDF. ExportPdf writes a report to a uniquely
' named temp file, returns its bytes and deletes the file even on failure. Tests that need
' readable text export the report themselves and pass the file to EditorJobTests.PdfText. The
' checks cover hidden circuits left out of the schedule, rectified observations included only on
' request, and report values or a PDF header reaching the output.
Imports System.IO
Imports ElectricalOMCommon
Imports WelneZo
Imports Xunit

''' <summary>Printed schedules and reports, exported to PDF as the certificate pages print them.</summary>
Public Class ReportJobTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    Private Shared Function ExportPdf(report As DevExpress.XtraReports.UI.XtraReport) As Byte()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        Try
            ' Exporting builds the document itself, so no CreateDocument call is needed first.
            report.ExportToPdf(file)
            Return IO.File.ReadAllBytes(file)
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Function

    <Fact>
    Public Sub ScheduleOfTestResultsPrintsEachCircuitOfTheBoard()
        Dim c As CertificateBase = UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2022, CertificateBase.EnumCertificateType.ElectricalInstallation, False)
        Dim t As New DBTest(Nothing, c, False, 1) With {.Description = "DB1", .Location = "Board room", .Zs = "0.35"}
        t.AddDBRow(New DBRow With {.CircuitNo = "1", .Description = "Lights", .Zs = "0.8", .HideRow = False})
        t.AddDBRow(New DBRow With {.CircuitNo = "2", .Description = "Sockets", .Zs = "0.6"})
        ' A circuit with HideRow set must not appear in the bound results; circuit 2 keeps the
        ' default and is printed.
        t.AddDBRow(New DBRow With {.CircuitNo = "3", .Description = "Hidden", .HideRow = True})

        ' For this certificate, the factory chooses the DBCircuitResultsReport_18 class, as the
        ' next check requires.
        Dim report = DB_TestResults.getReport(c, t, True, False, False)

        Assert.IsType(Of DBCircuitResultsReport_18)(report)
        Dim data As DBCircuitResultsDataSet = report.DataSource
        Assert.Equal({"Lights", "Sockets"}, data.Result.Select(Function(r) r.Description).ToArray())
        ' With the hidden row dropped, index 1 is Sockets, the second printed circuit.
        Assert.Equal("0.6", data.Result(1).Zs)
        Assert.Equal("DB1", data.DB(0).Description)
        Assert.True(report.Pages.Count > 0)
        ' The board's row prints above its circuits.
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        report.ExportToPdf(file)
        Dim text = EditorJobTests.PdfText(file)
        IO.File.Delete(file)
        ' The \s+ pattern accepts any spacing that layout mode puts between a label and its value.
        Assert.Matches("DB designation\s+DB1\s+Location\s+Board room\s+Zs at DB \(Ω\)\s+0.35", text)
        ' IndexOf compares first occurrences, and the full text is passed as the failure message.
        Assert.True(text.IndexOf("DB1") < text.IndexOf("Lights"), text)
    End Sub

    <Fact>
    Public Sub ObservationsPagePrintsPhotosAndLeavesOutRectifiedUnlessAsked()
        Dim open As New DBObservation With {.ItemNo = "1", .Observation = "No RCD protection for sockets", .ClassificationCode = "C2"}
        Dim photo As New Attachment With {.Description = "Socket outlet"}
        ' A blank 40×30 bitmap is converted to text and stored as the photo's image.
        photo.asq = Functions.ImageToString(New Bitmap(40, 30), Nothing)
        open.SetAttachments(New List(Of Attachment) From {photo})
        Dim fixedOne As New DBObservation With {.ItemNo = "2", .Observation = "Loose cover", .ClassificationCode = "C3", .Rectified = True}

        Dim board As New DBTest(Nothing, Nothing, False, 1)
        board.Observations.AddRange({open, fixedOne})
        Dim page As New EICR_Observations_26
        page.Observations1.init(board, Nothing)
        ' By default the report leaves out rectified items, so only the open C2 item is bound. Its
        ' classification becomes Outcome and the photo's description becomes AttachmentNote.
        Dim report = page.getObservationsReport()
        Dim data As ObservationsWithAttachments = report.DataSource
        Assert.Single(data.Observation)
        Assert.Equal("C2", data.Observation(0).Outcome)
        Assert.NotNull(data.Observation(0).ImageAttachment)
        Assert.Equal("Socket outlet", data.Observation(0).AttachmentNote)

        page.Observations1.IncludeRectified = True
        ' The report is rebuilt after the flag changes; the earlier one is not updated.
        report = page.getObservationsReport()
        Assert.Equal(2, CType(report.DataSource, ObservationsWithAttachments).Observation.Count)
        ' Only the four-byte "%PDF" signature at the start of the file is checked.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(ExportPdf(report), 0, 4))
    End Sub

    ''' <summary>The minor works report prints each RCD disconnection time in its own box.</summary>
    <Fact>
    Public Sub MinorWorksReportPrintsBothRCDDisconnectionTimes()
        Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS7671_2018, CertificateBase.EnumCertificateType.MinorWork, False), MinorWorksCertificate)
        ' The two times differ so that each must print on its own.
        c.P3_RCD_Idn_time = "24.1"
        c.P3_RCD_5Idn_time = "13.7"
        Dim report As New MW_Report_17
        report.DataSource = {c}
        report.Parameters("Color").Value = Color.Blue.ToArgb
        report.Parameters("UseReview").Value = False
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        report.ExportToPdf(file)
        Dim text = EditorJobTests.PdfText(file)
        IO.File.Delete(file)
        Assert.Contains("24.1", text)
        Assert.Contains("13.7", text)
    End Sub

    <Fact>
    Public Sub FireAlarmCertificatePrintsItsEntries()
        Dim c = CType(UKForms.NewCertificate(CreateCertificate.EnumStandard.BS5839_1_2017, CertificateBase.EnumCertificateCategory.FireAlarm_ACCEPTANCE, False), FireAlarm1_Acceptance)
        Dim report As New FireAlarm1_Report
        report.DataSource = {c}
        report.Parameters("Color").Value = Color.Blue.ToArgb
        ' The document is created here so the page count can be checked before the export.
        report.CreateDocument()
        Assert.True(report.Pages.Count > 0)
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(ExportPdf(report), 0, 4))
    End Sub

End Class
