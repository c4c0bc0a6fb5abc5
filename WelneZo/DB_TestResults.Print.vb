Imports DevExpress.XtraReports.UI

' The print menu of the test results (the selected board or every board, with their test results or
' with the design details only, and the RCD circuits of the installation), the board's grid to
' Excel and the counts of the certificate's boards.
Partial Public Class DB_TestResults

    ''' <summary>Prints the design details and test results of the selected board.</summary>
    Private Sub PrintToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintToolStripMenuItem.Click
        PrintSchedules(False, False)
    End Sub

    Private Sub PrintAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PrintAllToolStripMenuItem.Click
        PrintSchedules(True, False)
    End Sub

    ''' <summary>The design schedule of the selected board: its circuits without test results.</summary>
    Private Sub DesignScheduleSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DesignScheduleSelectedToolStripMenuItem.Click
        PrintSchedules(False, True)
    End Sub

    Private Sub OnlyDesignDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OnlyDesignDetailsToolStripMenuItem.Click
        PrintSchedules(True, True)
    End Sub

    ''' <summary>
    ''' The schedules of the selected board, or of every board that is not excluded and has rows
    ''' (as the certificate prints them), in one document.
    ''' </summary>
    Private Sub PrintSchedules(all As Boolean, design As Boolean)
        If _cert Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim tests As New List(Of DBTest)
        If all Then
            tests.AddRange(DBTestsNonSorted.Where(Function(t) Not t.Exclude AndAlso t.DBRows.Count > 0))
        ElseIf _dbtest IsNot Nothing Then
            tests.Add(_dbtest)
        End If
        If tests.Count = 0 Then Return
        Dim allowprint As Boolean = _main.Reportview1.allowprint
        Dim report As XtraReport = getReport(_cert, tests(0), allowprint, False, design)
        For i As Integer = 1 To tests.Count - 1
            report.Pages.AddRange(getReport(_cert, tests(i), allowprint, False, design).Pages)
        Next
        report.PrintingSystem.ContinuousPageNumbering = True
        ShowPdf(report, allowprint)
    End Sub

    ''' <summary>
    ''' The schedule of RCD circuits of the installation: each board that is not excluded, with its
    ''' circuits that have an RCD (an operating current in mA).
    ''' </summary>
    Private Sub RCDCircuitScheduleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RCDCircuitScheduleToolStripMenuItem.Click
        If _cert Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim results As New DBCircuitResultsDataSet
        GlobalData.PrintingUKFormsSchedule = True
        For Each t As DBTest In DBTestsNonSorted
            If t.Exclude Then Continue For
            Dim rows As List(Of DBRow) = t.DBRows.Where(Function(r) r IsNot Nothing AndAlso Not r.HideRow AndAlso Val(r.RCD_mA) > 0).ToList
            If rows.Count = 0 Then Continue For
            Dim d As DBCircuitResultsDataSet.DBRow = AddBoardRow(results, t)
            d.Voltage = t.Nominal_Voltage
            d.phase = t.NoOfPhases
            For Each r As DBRow In rows
                AddResultRow(results, d, r, False, False)
            Next
        Next
        GlobalData.PrintingUKFormsSchedule = False
        If results.DB.Count = 0 Then
            MessageBox.Show("There are no RCD circuits", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        Dim report As New RCDScheduleReport
        report.DataSource = results
        report.DetailReport.DataSource = results
        report.Parameters("Color").Value = _cert.Color.ToArgb
        ShowPdf(report, _main.Reportview1.allowprint)
    End Sub

    ''' <summary>Shows the report in the PDF viewer as PrintBlank does; printing follows allowprint.</summary>
    Private Sub ShowPdf(report As XtraReport, allowprint As Boolean)
        Cursor = Cursors.WaitCursor
        Dim filename As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"
        report.ExportToPdf(filename)
        Dim frm As New ReportViewerPdf
        frm._allowprint = allowprint
        frm.reportFile = pdfFunctions.EncryptPDF(filename, frm._allowprint, True)
        Cursor = Cursors.Default
        frm.ShowDialog(Me)
        frm.Dispose()
    End Sub

    ''' <summary>Exports the selected board's grid, as shown, to an Excel file.</summary>
    Private Sub ToolStripButtonExportToExcel_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportToExcel.Click
        If _dbtest Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim SFD As New SaveFileDialog
        SFD.Filter = "Excel file|*.xlsx"
        SFD.FileName = "Schedule of test results.xlsx"
        If SFD.ShowDialog(Me) = DialogResult.OK Then
            GridControl1.ExportToXlsx(SFD.FileName)
            If MessageBox.Show("Open file?", "Message", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                Functions.OpenFileWebSiteProccess(SFD.FileName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The counts of the certificate's boards: boards (completed, excluded), the circuits of the
    ''' boards that are not excluded (not tested), their observations and limitations, and the
    ''' empty results that the check for empty results finds.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If _cert Is Nothing Then Return
        BandedGridView1.CloseEditor()
        Dim tests As List(Of DBTest) = DBTestsNonSorted.Where(Function(t) t.DBRows.Count > 0).ToList
        Dim included As List(Of DBTest) = tests.Where(Function(t) Not t.Exclude).ToList
        Dim rows As List(Of DBRow) = included.SelectMany(Function(t) t.DBRows).Where(Function(r) r IsNot Nothing AndAlso Not r.HideRow).ToList
        MessageBox.Show("Boards: " & tests.Count & " (completed " & tests.Where(Function(t) t.Status = UKCertificateStatus.Completed).Count & ", excluded " & (tests.Count - included.Count) & ")" & vbCrLf &
                        "Circuits: " & rows.Count & " (not tested " & rows.Where(Function(r) r.NotTested).Count & ")" & vbCrLf &
                        "Observations: " & (included.Sum(Function(t) t.Observations.Count) + rows.Sum(Function(r) r.Observations.Count)) & vbCrLf &
                        "Limitations: " & (included.Sum(Function(t) t.Limitations.Count) + rows.Sum(Function(r) r.Limitations.Count)) & vbCrLf &
                        "Empty results: " & getValidations().Count, "Stats", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
