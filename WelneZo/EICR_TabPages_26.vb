' Hosts the child controls that edit one electrical installation condition report and turns that
' report into a finished PDF. Init hands the report object, parent form and main object to each
' child control, and Close releases them. print first pushes pending edits into the report through
' FillAll. It then assembles a DevExpress report from subreports and appended page lists, exports
' it, and merges in PDFs of certificates that rectified observations, a front cover and support
' files. The tab-change handler keeps the parent's toolbar in step with the visible page and
' commits grid edits when a page is left.
Imports ElectricalOMCommon
Imports DevExpress.XtraBars.Navigation
Imports ElectricalOMCommon.Functions
Imports DevExpress.XtraReports.UI

Public Class EICR_TabPages_26
    Public c As ElectricalOMCommon.ElectricalInstallationConditionReport
    Public _main
    Private UnderInit As Boolean
    Public _parent As CertificateForm
    Public Sub Close()
        TabPane1.Pages.clear
        _parent = Nothing
        _main = Nothing
        c = Nothing
        DB_TestResults1.Close
        EicR_Page11.Close
        EicR_Observations1.Close
        EicR_page31.Close
        DB_TestResults1.Close
        ScheduleOfInspectionItemsCondition1.Close
    End Sub

    ''' <summary>
    ''' Must run before FillAll, print or the Fill methods, since they all dereference c, _parent or
    ''' _main. DB_TestResults1 receives parent and main before SetCertificate gives it the report.
    ''' The inspection schedule control is bound to the report's own InspectrionItems collection, so
    ''' its edits land directly in c.
    ''' </summary>
    Public Sub Init(ByVal p As CertificateForm, ByVal _c As ElectricalOMCommon.ElectricalInstallationConditionReport, ByVal _m As Object)
        UnderInit = True
        _parent = p
        _main = _m
        c = _c
        DB_TestResults1.Init(p, _m,Me)
        EicR_Page11.init(_c, Me)
        EicR_Observations1.init(_c, _m, Me)
        EicR_Page31.init(_c, _parent)
        DB_TestResults1.SetCertificate(c)
        ScheduleOfInspectionItemsCondition1.init(c.InspectrionItems, c, Me)
        UnderInit = False
    End Sub

    ''' <summary>
    ''' CloseEditor commits a cell still being edited in the inspection grid; without it the last
    ''' typed value would be missing from the report.
    ''' </summary>
    Public Sub FillAll()
        EicR_Page11.FillCertificate(c)
        EicR_page31.FillCertificate(c)
        EicR_Observations1.FillCertificate()
        ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor()
    End Sub

    ''' <summary>
    ''' Returns the path of the final encrypted PDF; when silentPdf is True the viewer dialog is
    ''' skipped and only the path is produced.
    ''' </summary>
    Public Function print(Optional silentPdf As Boolean = False) As String
        Dim r As New EICR_Report_26
        Dim rguilde1 As New EICR_Guildance_Report_22

        ' The watermark appears when the report is not Completed or the licence power is FREE or
        ' EDUCATION. Its text defaults to the parent's status button caption, and the licence
        ' texts override it.
        If ((c.Status <> CertificateBase.CertificateStatus.Completed) Or (stateVars("Power") = "FREE") Or (stateVars("Power") = "EDUCATION")) Then
            r.Watermark.Text = _parent.ButtonStatus.Text
            If (stateVars("Power") = "FREE") Then
                r.Watermark.Text = "Free (non-commercial use)"
            ElseIf (stateVars("Power") = "EDUCATION") Then
                r.Watermark.Text = "Education (non-commercial use)"
            End If
            r.Watermark.ForeColor = Drawing.Color.Red
            r.Watermark.TextTransparency = 100
            r.Watermark.ShowBehind = False
            r.DrawWatermark = True
            r.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        End If

        ' A selected index of 0 or -1 keeps Code sorting; any higher index is cast to the enum, so
        ' index 2 becomes enum value 2. The reload runs before FillAll so the printed observations
        ' follow that order.
        Dim s As DBObservation.EnumSortingStyle = DBObservation.EnumSortingStyle.Code
        If EicR_Observations1.ToolStripComboBoxSort.SelectedIndex > 0 Then
            s = EicR_Observations1.ToolStripComboBoxSort.SelectedIndex
        End If
        EicR_Observations1.reload(s)

        FillAll()

        Dim _report As New List(Of ElectricalOMCommon.ElectricalInstallationConditionReport)

        _report.add(c)
        r.Datasource = _report.ToArray

        r.Parameters("Color").Value = c.Color.ToArgb

        Dim hasfull As Boolean = False

        ' The supply count includes the main supply, so extras run from 0 to count-2. For example,
        ' 3 supplies gives i = 0 and 1. Indexes beyond ExtraSupplies.Count are skipped, and each
        ' subreport is placed 5 units below Detail1's current height at full printable width.
        If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then

            For i = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2

                If i < c.ExtraSupplies.Count Then

                    Dim Tes As ElectricalOMCommon.SupplySettings = c.ExtraSupplies(i)
                    Dim xsub As New XRSubreport
                    xsub.ReportSource = ExtraSupplySettings_26.getReport(Tes, c)
                    r.Detail1.Controls.Add(xsub)
                    xsub.LocationF = New Drawing.PointF(0, r.Detail1.HeightF + 5)
                    xsub.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
                End If
            Next
        End If

        ' hasfull records whether any inspection schedule is printed. If neither the general
        ' schedule nor any DB schedule is included, DetailReport1 is hidden.
        hasfull = False
        If c.InspectionExcludeAll = True Then
            r.XrSubreport1.Visible = False
        Else
            hasfull = True
            r.XrSubreport1.ReportSource = ScheduleOfInspectionItemsCondition.getReportEICR(c.InspectrionItems, "INSPECTION SCHEDULE - General")
        End If
        Dim lista As New List(Of XRSubreport)
        ' Each DB test with its own inspection items and no exclude-all flag gets a schedule
        ' subreport, stacked 10 units below Detail2's height. These subreports are kept in lista
        ' for the page count below.
        For Each t In c.getDBTests()
            If t.InspectrionItems IsNot Nothing AndAlso t.InspectionExcludeAll = False Then

                hasfull = True
                Dim xrs As New XRSubreport
                lista.add(xrs)
                xrs.ReportSource = ScheduleOfInspectionItemsCondition.getReportEICR(t.InspectrionItems, "INSPECTION SCHEDULE - " & t.Description)
                r.Detail2.Controls.Add(xrs)
                xrs.LocationF = New Drawing.PointF(0, r.Detail2.HeightF + 10)
                xrs.WidthF = r.PageWidth - r.Margins.Right - r.Margins.Left
            End If
        Next

        If hasfull = False Then
            r.DetailReport1.Visible = False
        End If

        r.XrSubreport2.ReportSource = EicR_Observations1.Observations1.getReportEICR_26()
        r.Parameters("Status").Value = EicR_Observations1.Observations1.Status
        r.Parameters("LimDetails").Value = c.HasLimitation

        ' iStartpages is the page number where the DB test pages begin. It adds the general
        ' schedule pages (if shown), the observation subreport pages, 3, and each DB schedule's
        ' pages. For example, 2 + 1 + 3 + 1 + 2 gives 9.
        Dim iStartpages As Integer = If(r.XrSubreport1.Visible AndAlso r.XrSubreport1.ReportSource IsNot Nothing, r.XrSubreport1.ReportSource.Pages.Count, 0) + r.XrSubreport2.ReportSource.Pages.Count + 3
        For Each l In lista
            iStartpages += l.ReportSource.Pages.Count
        Next


        Dim PagesList As New List(Of DevExpress.XtraPrinting.PageList)

        Dim DBPages As Integer = 0
        Dim numDBs As Integer = 0
        ' Each non-excluded DB with at least one row is rendered as its own document now, and its
        ' pages are held to be appended after the main document. With iStartpages 9, DBPages 3
        ' gives "9 - 11", 1 gives "9" and 0 gives "N/A".
        For Each t In DB_TestResults1.DBTestsNonSorted
            If t.Exclude = False AndAlso t.DBRows.Count > 0 Then
                numDBs += 1
                Dim DBR_Rep = DB_TestResults.getReport(c, t, _main.Reportview1.allowprint, False, False)
                DBR_Rep.CreateDocument()
                PagesList.Add(DBR_Rep.Pages)
                DBPages += DBR_Rep.Pages.Count
            End If
        Next
        r.Parameters("DBs").Value = numDBs
        If DBPages > 1 Then
            r.Parameters("DB_Pages").Value = iStartpages & " - " & iStartpages + DBPages - 1
        ElseIf DBPages = 1 Then
            r.Parameters("DB_Pages").Value = iStartpages
        Else
            r.Parameters("DB_Pages").Value = "N/A"
        End If
        ' The main document is generated only after all parameters are set, and the appended pages
        ' follow in this order: DB results, observations, limitations and attachments, then
        ' guidance.
        r.CreateDocument()
        For Each p In PagesList
            r.Pages.AddRange(p)
        Next

        If c.ExcludeObservationsFromReport = False Then
            ' Observation pages are added only when they are not excluded and the grid holds at
            ' least one observation.
            If EicR_Observations1.Observations1.GridView1.DataSource.Count > 0 Then
                r.Pages.AddRange(EicR_Observations1.getObservationsReport.Pages)
            End If
        End If

        _parent.AddLimitationsNodesAndAttachmentsToReport(r)

        rguilde1.CreateDocument()
        r.Pages.AddRange(rguilde1.Pages)

        ' Makes page numbers run across all appended page lists rather than restarting for each
        ' one.
        r.PrintingSystem.ContinuousPageNumbering = True
        Me.Cursor = Cursors.WaitCursor

        ' A fresh GUID file name in the reporting directory keeps each export from overwriting an
        ' earlier one.
        Dim f As String = Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
        r.ExportToPdf(f)
        Dim frm1 As New ReportViewerPDF
        frm1._allowprint = _main.Reportview1.allowprint
        Dim ObservationPdfs As New List(Of String)
        Dim CertsWithObs As New List(Of CertificateBase)
        ' For each rectified observation that names a certificate, the parent's certificate list
        ' is searched by certificate number. CertsWithObs ensures each certificate is processed
        ' once. Only installation and minor works certificates are printed, silently, to a PDF
        ' path; other matching types are recorded but yield no PDF.
        For Each dbobs As DBObservation In EicR_Observations1.Observations1.GridControl1.DataSource
            If dbobs.Rectified AndAlso dbobs.RectifiedInCert IsNot Nothing Then
                For Each cb As CertificateBase In _parent._ukforms.GridControl1.DataSource
                    If CertsWithObs.Contains(cb) = False Then
                        If cb.CertificateNumber = dbobs.RectifiedInCert Then
                            CertsWithObs.add(cb)
                            Dim cert As New CertificateForm
                            If TypeOf cb Is ElectricalInstallationCertificate Then
                                Dim tp As New EIC_TabPages
                                cert.Init(tp, cb, _parent._ukforms)
                                ObservationPdfs.add(tp.print(True))
                                tp.Dispose()
                            ElseIf TypeOf cb Is MinorWorksCertificate Then
                                Dim tp As New MW_TabPages
                                cert.Init(tp, cb, _parent._ukforms)
                                ObservationPdfs.add(tp.print(True))
                                tp.Dispose()
                            End If
                            cert.Dispose()
                        End If

                    End If
                Next
            End If
        Next
        ' The main PDF comes first, followed by the observation PDFs that exist on disk. f is
        ' replaced by the merged file.
        If ObservationPdfs.Count > 0 Then
            Dim lstmerge As New List(Of String)
            lstmerge.Add(f)
            For Each observationPdf In ObservationPdfs
                If IO.File.Exists (observationPdf) Then
                    lstmerge.add(observationPdf)
                End If
            Next
            f = pdfFunctions.CreateMergedPDF(ElectricalOMCommon.Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", lstmerge, frm1._allowprint, False)
        End If

        ' The final order is front cover (if any), the report, then support PDFs marked Print
        ' whose files exist. With only the report, it is encrypted directly; otherwise the list is
        ' merged first. Both paths use the main object's print permission.
        Dim lst As New List(Of String)
        Dim CoverPDF = _parent.getFrontCoverPdf
        If CoverPDF IsNot Nothing Then
            lst.add(CoverPDF)
        End If
        lst.add(F)
        If c.SupportPDFs.Count > 0 Then
            For Each pdf In c.SupportPDFs
                If pdf.Print AndAlso IO.File.Exists(pdf.File) Then
                    lst.add(pdf.File)
                End If
            Next
        End If
        If lst.Count <= 1 Then
            frm1.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(f, frm1._allowprint, True)
        Else
            Dim mergedPdf = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf", lst, frm1._allowprint, False)
            frm1.reportFile = ElectricalOMCommon.pdfFunctions.EncryptPDF(mergedPdf, frm1._allowprint, True)
        End If
        Me.Cursor = Cursors.Default

        ' reportFile is read after Dispose, so the returned path does not depend on the dialog
        ' being shown.
        If silentPdf = False Then
            frm1.ShowDialog(Me)
        End If
        frm1.Dispose()
        Return frm1.reportFile
    End Function

    ''' <summary>
    ''' Fill from project shows only on page 2 and the inspection page. Mobile EOM shows on page 1,
    ''' page 2, the inspection page and the DBs page. Empty N/A shows on page 1, page 2 and
    ''' observations. The DBs page swaps import-from-active-file for the test tools. Leaving a grid
    ''' page commits its editor, and entering one refreshes or reloads it with the current sort
    ''' index.
    ''' </summary>
    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged
        If _parent IsNot Nothing Then
            _parent.ToolStripSplitButtonMobileEOM.Visible = False
            _parent.TestResultsToolStripMenuItem.Visible = False
            _parent.ImportFromActiveFileToolStripMenuItem.Visible = True
            If e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationInspection Then
                _parent.ToolStripButtonFillFromProject.Visible = True
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
            Else
                _parent.ToolStripButtonFillFromProject.Visible = False
                If e.page Is TabNavigationPage1 Then
                    _parent.ToolStripSplitButtonMobileEOM.Visible = True
                End If
            End If
            _parent.ToolStripButtonEmptyNA.Visible = e.Page Is TabNavigationPage1 OrElse e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationPage2Observations
            If e.Page Is TabNavigationPageDBs Then
                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = True
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = True
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
                _parent.ImportFromActiveFileToolStripMenuItem.Visible = False
                _parent.TestResultsToolStripMenuItem.Visible = True
            Else
                _parent.ToolStripButtontFillAllTestDetailsInDBDetails.Visible = False
                _parent.ToolStripSplitButtonImportSumbitedTests.Visible = False
            End If
            If e.OldPage Is TabNavigationInspection Then
                ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor
            End If

            If e.Page Is TabNavigationInspection Then
                ScheduleOfInspectionItemsCondition1.GridControl1.RefreshDataSource
                ScheduleOfInspectionItemsCondition1.GridControl1.refresh()
            End If

            If e.OldPage Is TabNavigationPage2Observations Then
                EicR_Observations1.Observations1.GridView1.CloseEditor
            End If

            If e.Page Is TabNavigationPage2Observations Then
                EicR_Observations1.reload(EicR_Observations1.ToolStripComboBoxSort.SelectedIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The mobile EOM document's root goes only to the control on the selected tab. Other tabs, or
    ''' a Nothing document, leave everything unchanged.
    ''' </summary>
    Public Sub FillMobileEOM()
        Dim xdoc = UKForms.GetMobileEOMXdoc(_main, False)
        If xdoc IsNot Nothing Then
            If TabPane1.SelectedPage Is TabNavigationPage1 Then
                EicR_Page11.FillMobileEOM(xdoc.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationPage2 Then
                EicR_page31.FillMobileEOM(xdoc.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationInspection Then
                ScheduleOfInspectionItemsCondition1.FillMobileEOM(xdoc.Root)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Unlike FillMobileEOM, the whole document is passed to the DB results control along with the
    ''' allDBs choice, whatever tab is selected.
    ''' </summary>
    Public Sub FillMobileTestEOM(ByVal allDBs As Boolean)
        Dim xdoc = UKForms.GetMobileEOMXdoc(_main, False)
        If xdoc IsNot Nothing Then
            DB_TestResults1.FillMobileEOM(allDBs, xdoc)
        End If

    End Sub
    ''' <summary>
    ''' Only page 1 and page 3 write their values into x; inspection items and DB results are not
    ''' written here.
    ''' </summary>
    Public Sub SetToMobileEOM(ByVal x As XElement)
        EicR_Page11.SetToMobileEOM(x)
        EicR_page31.SetToMobileEOM(x)
    End Sub
End Class
