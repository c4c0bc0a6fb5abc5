' Hosts the tab pages that edit an electrical installation certificate and renders that
' certificate to a PDF. Init must run first: it stores the certificate, parent form and main
' object in shared fields and hands them to the four child controls, which load their data from
' them. print copies the edited values back into the certificate, builds a report whose layout
' depends on OneEngineer, appends test, parent-supplied and guidance pages, exports it, merges it
' with any cover and support PDFs, and encrypts the result. The tab-change handler and the
' MobileEOM methods route toolbar visibility and imported XML to the selected page, and Close
' drops the shared references.
Imports DevExpress.XtraBars.Navigation
Public Class EIC_TabPages_26

    ''' <summary>
    ''' Certificate being edited; set by Init and cleared by Close, and print shows an error (or
    ''' returns Nothing silently) while it is Nothing.
    ''' </summary>
    Friend c As ElectricalOMCommon.ElectricalInstallationCertificate
    ''' <summary>
    ''' Typed as Object, so print reaches _main.Reportview1.allowprint by late binding; whatever is
    ''' passed to Init must expose that member or print fails at run time.
    ''' </summary>
    Friend _main As Object
    ''' <summary>
    ''' Owning form whose toolbar items the tab-change handler toggles and which supplies the status
    ''' text, cover PDF and extra report pages.
    ''' </summary>
    Friend _parent As CertificateForm

    Public Sub New()
        ' This call is required by the designer.

        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    ''' <summary>
    ''' Clears the pages and references before closing the children; afterwards the tab handler does
    ''' nothing because _parent is Nothing.
    ''' </summary>
    Public Sub Close()

        Me.TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        Me.DB_TestResults1.Close()
        Me.ElectricalInstalltionCertifiacatePage11.Close()
        Me.ElectricalInstalltionCertifiacatePage21.Close()
        Me.ScheduleOfInspectionItems1.Close()
    End Sub
    ''' <summary>
    ''' Order matters here: the test control gets the form and main object before it receives the
    ''' certificate, page 1 loads before FixGroups runs on it, and page 1 is given this control
    ''' while page 2 is given the parent form. c must not be Nothing, because the last line reads
    ''' c.InspectrionItems.
    ''' </summary>
    Public Sub Init(p As CertificateForm, _c As ElectricalOMCommon.ElectricalInstallationCertificate, _m As Object)
        _main = _m
        _parent = p
        c = _c
        Me.DB_TestResults1.Init(p, _m, Nothing)
        Me.ElectricalInstalltionCertifiacatePage11.init(_c)
        Me.ElectricalInstalltionCertifiacatePage21.init(_c)
        Me.DB_TestResults1.SetCertificate(c)
        Me.ElectricalInstalltionCertifiacatePage11.LoadData(c, Me)
        Me.ElectricalInstalltionCertifiacatePage21.LoadData(c, _parent)
        Me.ElectricalInstalltionCertifiacatePage11.FixGroups()
        Me.ScheduleOfInspectionItems1.init(c.InspectrionItems, c, p)
    End Sub
    ''' <summary>
    ''' Writes both certificate pages back into c, then closes the active inspection-grid editor so
    ''' a cell still being typed into is committed before printing.
    ''' </summary>
    Public Sub FillAll()
        Me.ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
        Me.ElectricalInstalltionCertifiacatePage21.FillCertificate(c)
        Me.ScheduleOfInspectionItems1.GridView1.CloseEditor()
    End Sub
    ''' <summary>
    ''' With getPdf True no message box or viewer dialog is shown and the caller just gets the
    ''' encrypted PDF path; Nothing comes back when no certificate is loaded. The two branches run
    ''' the same pipeline for the one-engineer and the standard report layouts.
    ''' </summary>
    Public Function print(Optional getPdf As Boolean = False) As String
        If c Is Nothing Then
            If getPdf = False Then MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        If c.OneEngineer = True Then
            Dim r As New EIC_Report_Page1_OnePerson_26
            ' Or evaluates all three tests, so the watermark appears on any certificate not
            ' Completed and on any certificate while the Power state is FREE or EDUCATION. The
            ' text starts as the parent's status button text and is then replaced by the matching
            ' label, so a Completed certificate under FREE shows "Free (non-commercial use)".
            If c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Or ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                r.Watermark.Text = _parent.ButtonStatus.Text
                If ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Then
                    r.Watermark.Text = "Free (non-commercial use)"
                ElseIf ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                    r.Watermark.Text = "Education (non-commercial use)"
                End If
                r.Watermark.ForeColor = Color.Red
                r.Watermark.TextTransparency = 100
                r.Watermark.ShowBehind = False
                r.DrawWatermark = True
                r.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
            End If
            ' Must run before the data source is set so the report binds to the current edits
            ' rather than the values loaded in Init.
            FillAll()
            Dim l As New List(Of ElectricalOMCommon.ElectricalInstallationCertificate)
            l.Add(c)
            ' The report is bound to a one-element array holding just this certificate.
            r.DataSource = l.ToArray
            r.Parameters("Color").Value = c.Color.ToArgb
            ' tests records whether any inspection schedule is printed, either the general one in
            ' the built-in subreport or one per distribution board test.
            Dim tests As Boolean = False
            If c.InspectionExcludeAll = True Then
                r.XrSubreport1.Visible = False
            Else
                tests = True
                r.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")
            End If
            ' Each board test with inspection items that are not excluded gets its own subreport
            ' in Detail2, placed 10 units below the band's current height and as wide as the page
            ' minus both margins (page width 850 with margins 50 and 50 gives 750).
            For Each dbtest As ElectricalOMCommon.DBTest In c.getDBTests
                If dbtest.InspectrionItems IsNot Nothing AndAlso dbtest.InspectionExcludeAll = False Then
                    tests = True
                    Dim sub1 As New DevExpress.XtraReports.UI.XRSubreport
                    sub1.ReportSource = ScheduleOfInspectionItems.getReport(dbtest.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & dbtest.Description)
                    r.Detail2.Controls.Add(sub1)
                    sub1.LocationF = New System.Drawing.PointF(0, r.Detail2.HeightF + 10)
                    sub1.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
                End If
            Next
            ' With no schedule printed at all, XrLabel215 is hidden.
            If tests = False Then
                r.XrLabel215.Visible = False
            End If
            ' The loop takes NoOfSupplies minus one extra supplies: NoOfSupplies 3 gives i = 0 and
            ' 1, reading ExtraSupplies(0) and (1). The index check skips positions that
            ' ExtraSupplies does not have.
            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For i = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If i < c.ExtraSupplies.Count Then
                        Dim x As ElectricalOMCommon.SupplySettings = c.ExtraSupplies(i)
                        Dim sub1 As New DevExpress.XtraReports.UI.XRSubreport
                        sub1.ReportSource = ExtraSupplySettings_26.getReport(x, c)
                        r.Detail2.Controls.Add(sub1)
                        sub1.LocationF = New System.Drawing.PointF(0, r.Detail2.HeightF + 10)
                        sub1.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
                    End If
                Next
            End If

            ' The main report must be rendered before pages are appended, so the board test
            ' reports, parent pages and guidance pages follow it in that order. Boards that are
            ' excluded or have no rows are skipped.
            r.CreateDocument()
            For Each dbtest In Me.DB_TestResults1.DBTestsNonSorted
                If dbtest.Exclude = False AndAlso dbtest.DBRows.Count > 0 Then
                    Dim rp As DevExpress.XtraReports.UI.XtraReport = DB_TestResults.getReport(c, dbtest, _main.Reportview1.allowprint, False, False)
                    rp.CreateDocument()
                    r.Pages.AddRange(rp.Pages)
                End If
            Next
            _parent.AddLimitationsNodesAndAttachmentsToReport(r)

            Dim guidanceReport As New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_26
            guidanceReport.CreateDocument()
            r.Pages.AddRange(guidanceReport.Pages)
            ' Page numbers run on through the appended pages instead of restarting for each added
            ' report.
            r.PrintingSystem.ContinuousPageNumbering = True
            Me.Cursor = Cursors.WaitCursor
            ' A GUID file name in the reporting directory gives each print a new file.
            Dim f As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
            r.ExportToPdf(f)


            Dim viewer As New ElectricalOMCommon.ReportViewerPdf
            viewer._allowprint = _main.Reportview1.allowprint
            ' Merge order is the cover (only if the parent returns one), then the report, then
            ' each support PDF marked Print whose file exists; missing support files are skipped
            ' without notice.
            Dim files As New List(Of String)
            Dim cover As String = _parent.getFrontCoverPdf()
            If cover IsNot Nothing Then
                files.Add(cover)
            End If
            files.Add(f)
            If c.SupportPDFs.Count > 0 Then
                For Each s As ElectricalOMCommon.SupportPDF In c.SupportPDFs
                    If s.Print = True AndAlso System.IO.File.Exists(s.File) Then
                        files.Add(s.File)
                    End If
                Next
            End If
            ' Only the report on its own is encrypted directly; otherwise, for example with no
            ' cover and one printable support PDF (two files), everything is first merged into a
            ' second GUID-named file and that file is encrypted.
            If files.Count <= 1 Then
                viewer.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(f, viewer._allowprint, True)
            Else
                Dim outputFile As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
                outputFile = ElectricalOMCommon.pdfFunctions.CreateMergedPDF(outputFile, files, viewer._allowprint, False)
                viewer.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(outputFile, viewer._allowprint, True)
            End If
            Me.Cursor = Cursors.Default
            If getPdf = False Then
                viewer.ShowDialog(Me)
            End If
            ' reportFile is read after Dispose, so the returned path comes from the disposed
            ' viewer.
            viewer.Dispose()
            Return viewer.reportFile
        Else
            ' Standard layout: supply subreports go into Detail1, 5 units below its height, and
            ' are added before the inspection schedules; with no schedules the whole DetailReport1
            ' is hidden rather than a single label.
            Dim r As New EIC_Report_Page1_26
            If c.Status <> ElectricalOMCommon.CertificateBase.CertificateStatus.Completed Or ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Or ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                r.Watermark.Text = _parent.ButtonStatus.Text
                If ElectricalOMCommon.Functions.stateVars("Power") = "FREE" Then
                    r.Watermark.Text = "Free (non-commercial use)"
                ElseIf ElectricalOMCommon.Functions.stateVars("Power") = "EDUCATION" Then
                    r.Watermark.Text = "Education (non-commercial use)"
                End If
                r.Watermark.ForeColor = Color.Red
                r.Watermark.TextTransparency = 100
                r.Watermark.ShowBehind = False
                r.DrawWatermark = True
                r.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
            End If
            ' Same write-back as FillAll, done inline.
            Me.ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
            Me.ElectricalInstalltionCertifiacatePage21.FillCertificate(c)
            Me.ScheduleOfInspectionItems1.GridView1.CloseEditor()
            Dim l As New List(Of ElectricalOMCommon.ElectricalInstallationCertificate)
            l.Add(c)
            r.DataSource = l.ToArray
            r.Parameters("Color").Value = c.Color.ToArgb
            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For i = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If i < c.ExtraSupplies.Count Then
                        Dim x As ElectricalOMCommon.SupplySettings = c.ExtraSupplies(i)
                        Dim sub1 As New DevExpress.XtraReports.UI.XRSubreport
                        sub1.ReportSource = ExtraSupplySettings_26.getReport(x, c)
                        r.Detail1.Controls.Add(sub1)
                        sub1.LocationF = New System.Drawing.PointF(0, r.Detail1.HeightF + 5)
                        sub1.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
                    End If
                Next
            End If

            Dim tests As Boolean = False
            If c.InspectionExcludeAll = True Then
                r.XrSubreport1.Visible = False
            Else
                tests = True
                r.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")
            End If
            For Each dbtest As ElectricalOMCommon.DBTest In c.getDBTests
                If dbtest.InspectrionItems IsNot Nothing AndAlso dbtest.InspectionExcludeAll = False Then
                    tests = True
                    Dim sub1 As New DevExpress.XtraReports.UI.XRSubreport
                    sub1.ReportSource = ScheduleOfInspectionItems.getReport(dbtest.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & dbtest.Description)
                    r.Detail2.Controls.Add(sub1)
                    sub1.LocationF = New System.Drawing.PointF(0, r.Detail2.HeightF + 10)
                    sub1.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
                End If
            Next
            If tests = False Then
                r.DetailReport1.Visible = False
            End If

            r.CreateDocument()
            ' Boards come from the combo box items here, and each printed board is selected in the
            ' combo before its report is built, so the control is left showing the last printed
            ' board. Every item must be a DBTest or the loop cast fails.
            For Each DBt As ElectricalOMCommon.DBTest In Me.DB_TestResults1.ComboboxDBs.Items
                If DBt.Exclude = False AndAlso DBt.DBRows.Count > 0 Then
                    Me.DB_TestResults1.ComboboxDBs.SelectedItem = DBt
                    Dim rp As DevExpress.XtraReports.UI.XtraReport = DB_TestResults.getReport(c, DBt, _main.Reportview1.allowprint, False, False)
                    rp.CreateDocument()
                    r.Pages.AddRange(rp.Pages)
                End If
            Next
            _parent.AddLimitationsNodesAndAttachmentsToReport(r)
            Dim guidanceReport As New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_26
            guidanceReport.CreateDocument()
            r.Pages.AddRange(guidanceReport.Pages)
            r.PrintingSystem.ContinuousPageNumbering = True
            Me.Cursor = Cursors.WaitCursor
            Dim f As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
            r.ExportToPdf(f)

            Dim viewer As New ElectricalOMCommon.ReportViewerPdf
            viewer._allowprint = _main.Reportview1.allowprint
            Dim files As New List(Of String)
            Dim cover As String = _parent.getFrontCoverPdf()
            If cover IsNot Nothing Then
                files.Add(cover)
            End If
            files.Add(f)
            If c.SupportPDFs.Count > 0 Then
                For Each s As ElectricalOMCommon.SupportPDF In c.SupportPDFs
                    If s.Print = True AndAlso System.IO.File.Exists(s.File) Then
                        files.Add(s.File)
                    End If
                Next
            End If
            If files.Count <= 1 Then
                viewer.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(f, viewer._allowprint, True)
            Else
                Dim outputFile As String = ElectricalOMCommon.Directories.Dir.Reporting.ToString & ElectricalOMCommon.Functions.getGUID(False) & ".pdf"
                outputFile = ElectricalOMCommon.pdfFunctions.CreateMergedPDF(outputFile, files, viewer._allowprint, False)
                viewer.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(outputFile, viewer._allowprint, True)
            End If

            Me.Cursor = Cursors.Default
            If getPdf = False Then
                viewer.ShowDialog(Me)
            End If
            viewer.Dispose()
            Return viewer.reportFile
        End If
    End Function
    ''' <summary>
    ''' Resets the shared buttons to defaults, then enables them per page: pages 1 and 2 get the
    ''' empty/NA button, pages 2 and 3 get fill-from-project, and the boards page gets the
    ''' test-import buttons and hides import-from-active-file. The MobileEOM button shows on pages
    ''' 1, 2, 3 and the boards page. Leaving page 3 commits any open grid edit.
    ''' </summary>
    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged
        If _parent IsNot Nothing Then
            _parent.ToolStripSplitButtonMobileEOM.Visible = False
            _parent.ImportFromActiveFileToolStripMenuItem.Visible = True
            _parent.TestResultsToolStripMenuItem.Visible = False
            If e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationPage3 Then
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
                _parent.ToolStripButtonFillFromProject.Visible = True
            Else
                _parent.ToolStripButtonFillFromProject.Visible = False
                If e.Page Is TabNavigationPage1 Then
                    _parent.ToolStripSplitButtonMobileEOM.Visible = True

                End If
            End If
            _parent.ToolStripButtonEmptyNA.Visible = (e.Page Is TabNavigationPage1 OrElse e.Page Is TabNavigationPage2)
            If e.Page Is TabNavigationPageDBs Then
                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = True
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = True
                _parent.TestResultsToolStripMenuItem.Visible = True
                _parent.ImportFromActiveFileToolStripMenuItem.Visible = False
            Else
                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = False
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = False
            End If
            If e.OldPage Is TabNavigationPage3 Then
                ScheduleOfInspectionItems1.GridView1.CloseEditor()
            End If
        End If

    End Sub
    Public Sub FillMobileEOM()
        ' A Nothing document means there is nothing to import. Only the selected certificate or
        ' schedule page receives the root element; on the boards page nothing happens here, as
        ' test results go through FillMobileTestEOM.
        Dim x As System.Xml.Linq.XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If x Is Nothing Then
            Exit Sub
        End If
        If Me.TabPane1.SelectedPage Is Me.TabNavigationPage1 Then
            Me.ElectricalInstalltionCertifiacatePage11.FillMobileEOM(x.Root)
        ElseIf Me.TabPane1.SelectedPage Is Me.TabNavigationPage2 Then
            Me.ElectricalInstalltionCertifiacatePage21.FillMobileEOM(x.Root)
        ElseIf Me.TabPane1.SelectedPage Is Me.TabNavigationPage3 Then
            Me.ScheduleOfInspectionItems1.FillMobileEOM(x.Root)
        End If
    End Sub
    ''' <summary>
    ''' The same element goes to both certificate pages; the inspection schedule and the test
    ''' control are not called.
    ''' </summary>
    Public Sub SetToMobileEOM(x As System.Xml.Linq.XElement)
        Me.ElectricalInstalltionCertifiacatePage11.SetToMobileEOM(x)
        Me.ElectricalInstalltionCertifiacatePage21.SetToMobileEOM(x)
    End Sub

    ''' <summary>
    ''' Passes the whole document, not just its root, along with the allDBs flag to the test
    ''' control.
    ''' </summary>
    Public Sub FillMobileTestEOM(allDBs As Boolean)
        Dim x As System.Xml.Linq.XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If x Is Nothing Then
            Exit Sub
        End If
        Me.DB_TestResults1.FillMobileEOM(allDBs, x)
    End Sub
End Class
