' Hosts the tabbed editor for an electrical installation certificate and turns it into a finished
' PDF. Init wires the child page controls to the certificate and parent form and loads their data,
' while FillAll (or the same steps inline in print) copies edits back into the certificate before
' it is bound to a report. print builds the main report with inspection-schedule and extra-supply
' subreports, appends pages from per-board test reports and a guidance report, and exports to PDF.
' It then merges an optional front cover and chosen supporting PDFs, encrypts the result and
' optionally shows it. The tab-change handler toggles parent toolbar items for the visible page,
' and the mobile import methods route an XML document to the page now shown.
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraReports.Parameters
Imports ElectricalOMCommon

Public Class EIC_TabPages

    ''' <summary>
    ''' Set by Init; print returns Nothing without building anything while this is still unset.
    ''' </summary>
    Friend c As ElectricalInstallationCertificate
    ''' <summary>
    ''' Declared without a type, so calls such as _main.Reportview1.allowprint are resolved at run
    ''' time.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm
    ''' <summary>
    ''' Clears the tab pages first, then closes each child control that Init set up.
    ''' </summary>
    Public Sub Close()
        TabPane1.Pages.Clear()
        DB_TestResults1.Close()
        ElectricalInstalltionCertifiacatePage11.Close()
        ElectricalInstalltionCertifiacatePage21.Close()
        ScheduleOfInspectionItems1.Close()
    End Sub
    ''' <summary>
    ''' Order matters: the test-results control gets its Init before its certificate, and each
    ''' certificate page is initialised before LoadData. FixGroups runs only after page 1 has
    ''' loaded. Page 1 receives this control as its owner while page 2 receives the parent form.
    ''' </summary>
    Public Sub Init(p As CertificateForm, _c As ElectricalInstallationCertificate, _m As Object)
        _main = _m
        _parent = p
        c = _c
        DB_TestResults1.Init(p, _m, Nothing)

        ElectricalInstalltionCertifiacatePage11.init(_c)
        ElectricalInstalltionCertifiacatePage21.init(_c)
        DB_TestResults1.SetCertificate(c)
        ElectricalInstalltionCertifiacatePage11.LoadData(c, Me)
        ElectricalInstalltionCertifiacatePage21.LoadData(c, p)

        ElectricalInstalltionCertifiacatePage11.FixGroups()

        ScheduleOfInspectionItems1.init(c.InspectrionItems, c, p)

    End Sub

    ''' <summary>
    ''' Writes both pages' edits into the certificate and commits any cell still being edited in the
    ''' inspection grid, so the certificate holds current values before a report is bound to it.
    ''' </summary>
    Public Sub FillAll()
        ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
        ElectricalInstalltionCertifiacatePage21.FillCertificate(c)
        ScheduleOfInspectionItems1.GridView1.CloseEditor()

    End Sub

    ''' <summary>
    ''' With getPdf True no message box or viewer is shown and the caller just gets the path of the
    ''' encrypted PDF; Nothing is returned when no certificate is loaded.
    ''' </summary>
    Public Function print(Optional getPdf As Boolean = False) As String

        If c Is Nothing Then
            If getPdf = False Then MessageBox.Show($"None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        ' Both branches follow the same pipeline but differ in detail. The single-engineer layout
        ' puts extra supplies in Detail2, hides XrLabel215 when there are no inspections and reads
        ' boards from DBTestsNonSorted. The other layout uses Detail1 with a 5-unit gap, hides
        ' DetailReport1 and walks the combo box items.
        If c.OneEngineer Then

            Dim Report As New EIC_Report_Page1_OnePerson
            ' A watermark is drawn whenever status is not 2 or the "Power" state value is FREE or
            ' EDUCATION. Its text defaults to the parent's status button caption and is replaced
            ' by a fixed phrase for those two values.
            If c.Status <> 2 _
                    Or stateVars("Power") = "FREE" _
                    Or stateVars("Power") = "EDUCATION" _
                    Then
                Report.Watermark.Text = _parent.ButtonStatus.Text
                If stateVars("Power") = "FREE" Then
                    Report.Watermark.Text = "Free (non-commercial use)"
                ElseIf stateVars("Power") = "EDUCATION" Then
                    Report.Watermark.Text = "Education (non-commercial use)"
                End If
                Report.Watermark.ForeColor = Color.Red
                Report.Watermark.TextTransparency = 100
                ' ShowBehind False draws the red diagonal text over the page content rather than
                ' under it.
                Report.Watermark.ShowBehind = False
                Report.DrawWatermark = True
                Report.Watermark.TextDirection = DirectionMode.ForwardDiagonal

            End If

            ' Must run before DataSource is set so the report reads the edited values.
            FillAll()

            Dim cc As New List(Of ElectricalInstallationCertificate)
            cc.Add(c)
            ' A one-element array makes the report render exactly one certificate record.
            Report.DataSource = cc.ToArray
            ' The report's Color parameter receives the certificate colour as a packed ARGB
            ' integer.
            DirectCast(Report.Parameters.Item("Color"), Parameter).Value = c.Color.ToArgb
            Dim haveInspections As Boolean = False
            ' haveInspections becomes True if the general schedule is shown or any board
            ' contributes its own schedule; if neither, the inspections label is hidden.
            If c.InspectionExcludeAll Then
                Report.XrSubreport1.Visible = False
            Else
                haveInspections = True
                Report.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")
            End If
            For Each t In c.getDBTests
                If t.InspectrionItems IsNot Nothing AndAlso t.InspectionExcludeAll = False Then
                    haveInspections = True
                    Dim s As New XRSubreport
                    s.ReportSource = ScheduleOfInspectionItems.getReport(t.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & t.Description)
                    Report.Detail2.Controls.Add(s)
                    ' Each added subreport is placed 10 units below the band's current height and
                    ' spans the printable width, which is page width minus both margins.
                    s.LocationF = New PointF(0, Report.Detail2.HeightF + 10)
                    s.WidthF = Report.PageWidth - Report.Margins.Right - Report.Margins.Left

                End If
            Next
            If Not haveInspections Then
                Report.XrLabel215.Visible = False
            End If
            ' The supply count includes the main supply, so the loop runs 0 to N-2. For example, 3
            ' supplies give ExtraSupplies(0) and (1). Indexes past the stored list are skipped
            ' rather than throwing.
            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For i = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If i < c.ExtraSupplies.Count Then
                        Dim e As SupplySettings = c.ExtraSupplies(i)

                        Dim s As New XRSubreport
                        s.ReportSource = ExtraSupplySettings_26.getReport(e, c)
                        Report.Detail2.Controls.Add(s)
                        s.LocationF = New PointF(0, Report.Detail2.HeightF + 10)
                        s.WidthF = Report.PageWidth - Report.Margins.Right - Report.Margins.Left

                    End If
                Next
            End If
            ' Generation has to follow all subreport additions and precede page appends, because
            ' Pages is filled only by CreateDocument.
            Report.CreateDocument()

            ' Boards flagged Exclude or with no rows are skipped. Each remaining board gets its
            ' own report, and those pages are appended in list order.
            For Each db In DB_TestResults1.DBTestsNonSorted
                If Not db.Exclude AndAlso db.DBRows.Count > 0 Then
                    Dim Report2 As XtraReport = DB_TestResults.getReport(c, db, CBool(_main.Reportview1.allowprint), False, False)
                    Report2.CreateDocument()
                    Report.Pages.AddRange(Report2.Pages)
                End If
            Next

            ' The parent form extends the report before the guidance pages are appended last.
            _parent.AddLimitationsNodesAndAttachmentsToReport(Report)
            Dim Rep As Object
            ' Both minor-works and compact-domestic categories use the _22 guidance report, and
            ' every other category uses the standard one. Rep is typed Object, so CreateDocument
            ' and Pages are bound at run time.
            If c.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MinorElectricalInstallationWorkCertificate _
                    OrElse c.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.CompactDomesticOccupiedOrEmptyAtTheTimeCertificate Then
                Rep = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_22
            Else
                Rep = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report
            End If
            Rep.CreateDocument()
            Report.Pages.AddRange(Rep.Pages)

            ' Numbers the appended pages as one sequence rather than restarting for each source
            ' report.
            Report.PrintingSystem.ContinuousPageNumbering = True

            Dim f As New ReportViewerPdf
            Me.Cursor = Cursors.WaitCursor
            Try
            ' Each export goes to a new GUID-named file in the reporting directory, so repeated
            ' prints do not overwrite one another.
            Dim reportFile = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
            Report.ExportToPdf(reportFile)
            f._allowprint = _main.Reportview1.allowprint

            ' Merge order is front cover (only when the parent returns one), then the main report,
            ' then supporting PDFs that are marked Print and exist on disk; missing files are
            ' silently left out.
            Dim C_PDFs As New List(Of String)
            Dim frontCoverFile As String = _parent.getFrontCoverPdf
            If frontCoverFile IsNot Nothing Then
                C_PDFs.Add(frontCoverFile)
            End If
            C_PDFs.Add(reportFile)

            If c.SupportPDFs.Count > 0 Then
                For Each s In c.SupportPDFs
                    If s.Print Then
                        If File.Exists(s.File) Then
                            C_PDFs.Add(s.File)
                        End If
                    End If

                Next
            End If
            ' With only the main report there is nothing to merge, so it is encrypted directly.
            ' Otherwise the list is merged into another GUID-named file first. In both cases
            ' EncryptPDF's return value becomes the final path.
            If C_PDFs.Count <= 1 Then
                f.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(reportFile, f._allowprint, True)
            Else
                Dim reportFileAll = ElectricalOMCommon.pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", C_PDFs, f._allowprint, False)
                f.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(reportFileAll, f._allowprint, True)

            End If

            Me.Cursor = Cursors.Default
            ' The viewer is shown modally only for interactive printing.
            If getPdf = False Then
                f.ShowDialog(Me)
            End If

            Finally
                ' Restores the cursor and disposes the viewer even if export, merge or encryption
                ' throws.
                Me.Cursor = Cursors.Default
                f.Dispose()
            End Try


            ' The path is stored on the viewer, so it is read from there.
            Return f.reportFile
        Else

            Dim Report As New EIC_Report_Page1
            If c.Status <> 2 _
                    Or stateVars("Power") = "FREE" _
                    Or stateVars("Power") = "EDUCATION" _
                    Then
                Report.Watermark.Text = _parent.ButtonStatus.Text
                If stateVars("Power") = "FREE" Then
                    Report.Watermark.Text = "Free (non-commercial use)"
                ElseIf stateVars("Power") = "EDUCATION" Then
                    Report.Watermark.Text = "Education (non-commercial use)"
                End If
                Report.Watermark.ForeColor = Color.Red
                Report.Watermark.TextTransparency = 100
                Report.Watermark.ShowBehind = False
                Report.DrawWatermark = True
                Report.Watermark.TextDirection = DirectionMode.ForwardDiagonal

            End If


            ' The same filling that FillAll performs, written inline here.
            ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
            ElectricalInstalltionCertifiacatePage21.FillCertificate(c)

            ScheduleOfInspectionItems1.GridView1.CloseEditor()

            Dim cc As New List(Of ElectricalInstallationCertificate)
            cc.Add(c)

            Report.DataSource = cc.ToArray
            DirectCast(Report.Parameters.Item("Color"), Parameter).Value = c.Color.ToArgb

            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For i = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If i < c.ExtraSupplies.Count Then
                        Dim e As SupplySettings = c.ExtraSupplies(i)

                        Dim s As New XRSubreport
                        s.ReportSource = ExtraSupplySettings_26.getReport(e, c)
                        Report.Detail1.Controls.Add(s)
                        ' Extra-supply subreports in this layout go into Detail1 with a 5-unit
                        ' gap.
                        s.LocationF = New PointF(0, Report.Detail1.HeightF + 5)
                        s.WidthF = Report.PageWidth - Report.Margins.Right - Report.Margins.Left

                    End If
                Next
            End If

            Dim haveInspections = False
            If c.InspectionExcludeAll Then
                Report.XrSubreport1.Visible = False
            Else

                haveInspections = True
                Report.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")
            End If

            For Each t In CType(c, ElectricalOMCommon.CertificateBase).getDBTests
                If t.InspectrionItems IsNot Nothing AndAlso t.InspectionExcludeAll = False Then
                    haveInspections = True
                    Dim s As New XRSubreport
                    s.ReportSource = ScheduleOfInspectionItems.getReport(t.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & t.Description)
                    Report.Detail2.Controls.Add(s)
                    s.LocationF = New PointF(0, Report.Detail2.HeightF + 10)
                    s.WidthF = Report.PageWidth - Report.Margins.Right - Report.Margins.Left

                End If
            Next
            ' With no schedules at all, the whole detail report band is hidden rather than just a
            ' label.
            If False = haveInspections Then
                Report.DetailReport1.Visible = False
            End If
            Report.CreateDocument()


            ' Each printed board is selected in the combo box in turn, so the last printed board
            ' stays selected afterwards.
            For Each db As DBTest In DB_TestResults1.ComboboxDBs.Items
                If Not db.Exclude AndAlso db.DBRows.Count > 0 Then
                    DB_TestResults1.ComboboxDBs.SelectedItem = db
                    Dim Report2 As XtraReport = DB_TestResults.getReport(c, db, CBool(_main.Reportview1.allowprint), False, False)
                    Report2.CreateDocument()
                    Report.Pages.AddRange(Report2.Pages)
                End If
            Next

            _parent.AddLimitationsNodesAndAttachmentsToReport(Report)
            Dim Rep As Object
            If c.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.MinorElectricalInstallationWorkCertificate _
                    OrElse c.Category = ElectricalOMCommon.CertificateBase.EnumCertificateCategory.CompactDomesticOccupiedOrEmptyAtTheTimeCertificate Then
                Rep = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_22
            Else
                Rep = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report
            End If
            Rep.CreateDocument()
            Report.Pages.AddRange(Rep.Pages)


            Report.PrintingSystem.ContinuousPageNumbering = True

            ' The cursor is reset further down only on the normal path.
            Me.Cursor = Cursors.WaitCursor
            Dim reportFile = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
            Report.ExportToPdf(reportFile)
            Dim f As New ReportViewerPdf
            f._allowprint = _main.Reportview1.allowprint

            Dim C_PDFs As New List(Of String)
            Dim frontCoverFile As String = _parent.getFrontCoverPdf
            If frontCoverFile IsNot Nothing Then
                C_PDFs.Add(frontCoverFile)
            End If
            C_PDFs.Add(reportFile)

            If c.SupportPDFs.Count > 0 Then
                For Each s In c.SupportPDFs
                    If s.Print Then
                        If File.Exists(s.File) Then
                            C_PDFs.Add(s.File)
                        End If
                    End If

                Next
            End If
            ' Same choice as above: encrypt alone, or merge into a new file and then encrypt.
            If C_PDFs.Count <= 1 Then
                f.reportFile = pdfFunctions.EncryptPDF(reportFile, f._allowprint, True)
            Else
                Dim reportFileAll = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", C_PDFs, f._allowprint, False)
                f.reportFile = pdfFunctions.EncryptPDF(reportFileAll, f._allowprint, True)

            End If

            Me.Cursor = Cursors.Default
            If getPdf = False Then
                f.ShowDialog(Me)
            End If

            f.Dispose()

            Return f.reportFile
        End If

    End Function

    ''' <summary>
    ''' Toolbar items are reset to defaults and then enabled per page. Page 1 gets MobileEOM and
    ''' EmptyNA, pages 2 and 3 get MobileEOM and FillFromProject, and page 2 also gets EmptyNA. The
    ''' DB page gets its own import and fill buttons and the test-results menu, and hides
    ''' import-from-active-file. The _parent check covers events raised before Init.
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
            _parent.ToolStripButtonEmptyNA.Visible = e.page Is TabNavigationPage1 OrElse e.page Is TabNavigationPage2
            If e.page Is TabNavigationPageDBs Then

                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = True
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = True
                _parent.TestResultsToolStripMenuItem.Visible = True
                _parent.ImportFromActiveFileToolStripMenuItem.Visible = False
            Else
                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = False
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = False

            End If
            ' Leaving the inspection tab commits any half-edited grid cell so it is not lost.
            If e.OldPage Is TabNavigationPage3 Then

                ScheduleOfInspectionItems1.GridView1.CloseEditor()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Fetches the mobile XML and passes its root to whichever certificate or inspection page is
    ''' selected. A Nothing document, or any other selected page, does nothing.
    ''' </summary>
    Public Sub FillMobileEOM()
        Dim x As XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If x IsNot Nothing Then
            If TabPane1.SelectedPage Is TabNavigationPage1 Then
                ElectricalInstalltionCertifiacatePage11.FillMobileEOM(x.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationPage2 Then
                ElectricalInstalltionCertifiacatePage21.FillMobileEOM(x.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationPage3 Then
                ScheduleOfInspectionItems1.FillMobileEOM(x.Root)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Passes the whole mobile document and the allDBs flag to the test-results control; a Nothing
    ''' document does nothing.
    ''' </summary>
    Public Sub FillMobileTestEOM(allDBs As Boolean)
        Dim x As XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If x IsNot Nothing Then
            DB_TestResults1.FillMobileEOM(allDBs, x)
        End If

    End Sub

    ''' <summary>
    ''' Pushes the element to both certificate pages only; the inspection schedule and board tests
    ''' are not included.
    ''' </summary>
    Public Sub SetToMobileEOM(x As XElement)
        ElectricalInstalltionCertifiacatePage11.SetToMobileEOM(x)
        ElectricalInstalltionCertifiacatePage21.SetToMobileEOM(x)
    End Sub
End Class
