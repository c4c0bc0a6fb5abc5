' Builds and edits the tabbed pages of an electrical installation condition report, then assembles
' and prints it as a single encrypted PDF. Init hands the same certificate and host form to every
' child control. print first pulls current editor values into the certificate through FillAll,
' then builds the main report with its subreports and DB test pages, observations, limitations and
' guidance pages. It exports that to PDF and merges in linked certificates, a front cover and
' support PDFs. The tab-change handler shows and hides the host form's toolbar items for each page
' and commits or refreshes grids on leaving or entering them.
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Public Class EICR_TabPages
    ''' <summary>
    ''' Certificate shared by all child controls; print reads it after FillAll has copied the editor
    ''' values into it.
    ''' </summary>
    Public c As ElectricalInstallationConditionReport
    ''' <summary>
    ''' Late-bound main object; print reads its Reportview1.allowprint as the print permission for
    ''' the DB reports and the PDF viewer.
    ''' </summary>
    Public _main
    Private UnderInit As Boolean
    Public _parent As CertificateForm
    ''' <summary>
    ''' Clears the tab pages and drops the certificate, host and main references before closing each
    ''' child control.
    ''' </summary>
    Public Sub Close()
        TabPane1.Pages.Clear()
        _parent = Nothing
        _main = Nothing
        c = Nothing
        DB_TestResults1.Close()
        EicR_Page11.Close()
        EicR_Observations1.Close()
        EicR_Page31.Close()

        DB_TestResults1.Close()
        ScheduleOfInspectionItemsCondition1.Close()
    End Sub
    ''' <summary>
    ''' The certificate and host passed here must be set before print or FillAll runs, since both
    ''' dereference c and _parent.
    ''' </summary>
    Public Sub Init(p As CertificateForm, _c As ElectricalOMCommon.ElectricalInstallationConditionReport, _m As Object)
        UnderInit = True
        _parent = p
        _main = _m
        c = _c

        DB_TestResults1.Init(p, _m, Me)

        EicR_Page11.init(_c, Me)
        EicR_Observations1.init(_c, _m, Me)
        EicR_Page31.init(_c, _parent)
        DB_TestResults1.SetCertificate(c)

        ScheduleOfInspectionItemsCondition1.init(c.InspectrionItems, c, Me)
        UnderInit = False
    End Sub
    ''' <summary>
    ''' Writes page values back into c and commits any cell still open in the inspection grid, so
    ''' the report reads what is shown on screen.
    ''' </summary>
    Public Sub FillAll()
        EicR_Page11.FillCertificate(c)
        EicR_Page31.FillCertificate(c)
        EicR_Observations1.FillCertificate()
        ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor()
    End Sub
    ''' <summary>
    ''' Returns the path of the final encrypted PDF. With silentPdf True the viewer is not shown, so
    ''' other certificates can be printed inside this one.
    ''' </summary>
    Public Function print(Optional silentPdf As Boolean = False) As String
        ' Declared As Object so members such as Watermark, Detail1 and Parameters are bound at run
        ' time on whichever report class is chosen below.
        Dim report1 As Object
        Dim report2 As Object

        If c.Category = CertificateBase.EnumCertificateCategory.RecordChanged22 OrElse c.Category = CertificateBase.EnumCertificateCategory.InitialVerification22 Then
            report1 = New EICR_Report_22()
            report2 = New EICR_Guildance_Report_22()
        ElseIf c.Category = CertificateBase.EnumCertificateCategory.RecordChanged22Amd2 OrElse c.Category = CertificateBase.EnumCertificateCategory.InitialVerification22Amd2 Then
            report1 = New EICR_Report_22()
            report2 = New EICR_Guildance_Report_22()
            ' For the Amd2 categories the same report classes are used, but the text "3:2024" in
            ' two labels is replaced with "2:2022".
            CType(report1, EICR_Report_22).XrLabel55.Text = CType(report1, EICR_Report_22).XrLabel55.Text.Replace("3:2024", "2:2022")
            CType(report1, EICR_Report_22).XrLabel89.Text = CType(report1, EICR_Report_22).XrLabel89.Text.Replace("3:2024", "2:2022")
        Else
            report1 = New EICR_Report()
            report2 = New EICR_Guildance_Report()
        End If
        ' Watermarks any certificate that is not Completed, and every report under the FREE or
        ' EDUCATION state. The status button text is used unless one of those states overrides it.
        ' For example, a completed certificate under FREE gets "Free (non-commercial use)".
        If c.Status <> CertificateBase.CertificateStatus.Completed Or Functions.stateVars("Power") = "FREE" Or Functions.stateVars("Power") = "EDUCATION" Then
            report1.Watermark.Text = _parent.ButtonStatus.Text
            If Functions.stateVars("Power") = "FREE" Then
                report1.Watermark.Text = "Free (non-commercial use)"
            ElseIf Functions.stateVars("Power") = "EDUCATION" Then
                report1.Watermark.Text = "Education (non-commercial use)"
            End If
            report1.Watermark.ForeColor = Color.Red
            report1.Watermark.TextTransparency = 100
            report1.Watermark.ShowBehind = False
            report1.DrawWatermark = True
            report1.Watermark.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal

        End If
        ' The selected sort index is used as the enum value. An index of 0 or less keeps the
        ' default of 0.
        Dim sort As DBObservation.EnumSortingStyle = 0
        If EicR_Observations1.ToolStripComboBoxSort.SelectedIndex > 0 Then
            sort = EicR_Observations1.ToolStripComboBoxSort.SelectedIndex
        End If
        ' Observations are reloaded with the chosen sort before FillAll, so the observations
        ' subreport and pages match that order.
        EicR_Observations1.reload(sort)
        FillAll()
        Dim template1 As New List(Of ElectricalInstallationConditionReport)
        template1.Add(c)
        report1.DataSource = template1.ToArray()
        report1.Parameters("Color").Value = c.Color.ToArgb

        ' Any supplies beyond the first are rendered as stacked subreports. With NoOfSupplies = 3,
        ' i runs 0 to 1, and each index without an ExtraSupplies entry is skipped.
        If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
            For i As Integer = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                If i < c.ExtraSupplies.Count Then
                    Dim es As SupplySettings = c.ExtraSupplies.Item(i)
                    Dim sub1 As New DevExpress.XtraReports.UI.XRSubreport
                    sub1.ReportSource = ExtraSupplySettings_26.getReport(es, c)
                    report1.Detail1.Controls.Add(sub1)
                    ' Each subreport is placed 5 units below the band's current height and spans
                    ' the page width between the margins.
                    sub1.LocationF = New PointF(0.0, report1.Detail1.HeightF + 5)
                    sub1.WidthF = report1.PageWidth - report1.Margins.Right - report1.Margins.Left
                End If
            Next
        End If

        Dim haveInpectionAndTesting As Boolean = False
        ' Tracks whether any inspection schedule will print, either the general one or one for a
        ' DB.
        If c.InspectionExcludeAll = True Then
            report1.XrSubreport1.Visible = False
        Else
            haveInpectionAndTesting = True
            report1.XrSubreport1.ReportSource = ScheduleOfInspectionItemsCondition.getReportEICR(c.InspectrionItems, "INSPECTION SCHEDULE - General")
        End If

        Dim listDetailReports As New List(Of DevExpress.XtraReports.UI.XRSubreport)
        ' Adds one schedule subreport per DB that has inspection items and is not fully excluded,
        ' placed 10 units below Detail2 and titled with the DB description.
        For Each item In c.getDBTests()
            If item.InspectrionItems IsNot Nothing AndAlso item.InspectionExcludeAll = False Then
                haveInpectionAndTesting = True
                Dim rs As New DevExpress.XtraReports.UI.XRSubreport
                listDetailReports.Add(rs)
                rs.ReportSource = ScheduleOfInspectionItemsCondition.getReportEICR(item.InspectrionItems, "INSPECTION SCHEDULE - " & item.Description)
                If TypeOf report1 Is EICR_Report_22 Then
                    CType(report1, EICR_Report_22).Detail2.Controls.Add(rs)
                    rs.LocationF = New PointF(0.0, CType(report1, EICR_Report_22).Detail2.HeightF + 10)
                ElseIf TypeOf report1 Is EICR_Report Then
                    CType(report1, EICR_Report).Detail2.Controls.Add(rs)
                    rs.LocationF = New PointF(0.0, CType(report1, EICR_Report).Detail2.HeightF + 10)
                Else
                    report1.Detail2.Controls.Add(rs)
                    rs.LocationF = New PointF(0.0, report1.Detail2.HeightF + 10)
                End If
                rs.WidthF = report1.PageWidth - report1.Margins.Right - report1.Margins.Left

            End If

        Next
        ' With no schedule at all, the whole inspection detail report is hidden on either report
        ' class.
        If haveInpectionAndTesting = False Then
            If TypeOf report1 Is EICR_Report Then
                CType(report1, EICR_Report).DetailReport1.Visible = False
            ElseIf TypeOf report1 Is EICR_Report_22 Then
                CType(report1, EICR_Report_22).DetailReport1.Visible = False
            End If
        End If

        report1.XrSubreport2.ReportSource = EicR_Observations1.Observations1.getReportEICR()

        report1.Parameters("Status").Value = EicR_Observations1.Observations1.Status
        report1.Parameters.Item("LimDetails").Value = c.HasLimitation

        ' Starting page number for the DB test pages: the two subreports' page counts plus 3, plus
        ' each DB schedule's pages.
        Dim page As Integer = report1.XrSubreport1.ReportSource.Pages.Count + report1.XrSubreport2.ReportSource.Pages.Count + 3
        For Each item In listDetailReports
            page += item.ReportSource.Pages.Count

        Next
        Dim dbPageList As New List(Of DevExpress.XtraPrinting.PageList)
        'Create pages for dbs
        Dim start As Integer = 0
        Dim noDB As Integer = 0
        ' Each included DB that has rows is rendered to its own document now, so its pages can be
        ' appended after the main document. The page total counts them for the cover reference.
        For Each db In DB_TestResults1.DBTestsNonSorted
            If Not db.Exclude AndAlso db.DBRows.Count > 0 Then
                noDB += 1
                Dim report As XtraReport = DB_TestResults.getReport(c, db, _main.Reportview1.allowprint, False, False)
                report.CreateDocument()
                dbPageList.Add(report.Pages)
                start += report.Pages.Count
            End If
        Next
        report1.Parameters("DBs").Value = noDB

        ' Page range text, for example page = 7 and start = 3 gives "7 - 9"; a single page gives
        ' "7"; no DB pages gives "N/A".
        If (start > 1) Then
            report1.Parameters("DB_Pages").Value = page & " - " & (page + start - 1)
        ElseIf start = 1 Then
            report1.Parameters("DB_Pages").Value = page
        Else
            report1.Parameters("DB_Pages").Value = "N/A"
        End If

        ' Page order is main document, DB pages, observations (unless excluded or empty),
        ' limitations and attachments, then guidance pages, all numbered continuously.
        report1.CreateDocument()
        For Each item In dbPageList
            report1.Pages.AddRange(item)
        Next
        If Not c.ExcludeObservationsFromReport AndAlso EicR_Observations1.Observations1.GridView1.DataSource.Count > 0 Then
            report1.Pages.AddRange(EicR_Observations1.getObservationsReport().Pages)
        End If

        _parent.AddLimitationsNodesAndAttachmentsToReport(report1)

        report2.CreateDocument()
        report1.Pages.AddRange(report2.Pages)

        report1.PrintingSystem.ContinuousPageNumbering = True
        Cursor = Cursors.WaitCursor
        ' Exported under a GUID name in the reporting directory, so repeated prints do not
        ' overwrite each other.
        Dim filename As String = Directories.Dir.Reporting.ToString() & Functions.getGUID(False) & ".pdf"
        report1.ExportToPdf(filename)

        Dim viewer As ReportViewerPdf = New ReportViewerPdf()

        viewer._allowprint = _main.Reportview1.allowprint
        Dim pdfs As New List(Of String)
        Dim done As New List(Of ElectricalOMCommon.CertificateBase)
        ' For each rectified observation naming a certificate, the matching certificate is looked
        ' up in the host form's certificate list. It is printed silently through a hidden form,
        ' and the done list stops the same certificate being printed twice.
        For Each observation As DBObservation In EicR_Observations1.Observations1.GridControl1.DataSource
            If observation.Rectified AndAlso observation.RectifiedInCert IsNot Nothing Then
                For Each item As ElectricalOMCommon.CertificateBase In _parent._ukforms.GridControl1.DataSource
                    If done.Contains(item) = False AndAlso item.CertificateNumber = observation.RectifiedInCert Then
                        done.Add(item)
                        Dim frm As New CertificateForm
                        If TypeOf item Is ElectricalOMCommon.ElectricalInstallationCertificate Then
                            Dim tp As New EIC_TabPages
                            frm.Init(tp, item, _parent._ukforms)
                            pdfs.Add(tp.print(True))
                        ElseIf TypeOf item Is ElectricalOMCommon.MinorWorksCertificate Then
                            Dim tp As New MW_TabPages
                            frm.Init(tp, item, _parent._ukforms)
                            pdfs.Add(tp.print(True))
                        End If
                        ' The temporary form is disposed after its PDF path has been collected.
                        frm.Dispose()

                    End If
                Next

            End If
        Next
        ' Linked certificate PDFs are merged after this report, and only files that exist are
        ' included.
        If pdfs.Count > 0 Then
            Dim list = New List(Of String)
            list.Add(filename)
            For Each item In pdfs
                If System.IO.File.Exists(item) Then list.Add(item)
            Next
            filename = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString() & Functions.getGUID(False) & ".pdf", list, viewer._allowprint, False)

        End If

        'Front Cover
        Dim ListToMerge = New List(Of String)
        ' Final order is front cover (if any), this report, then support PDFs that are flagged to
        ' print and exist on disk.
        Dim firstPDF As String = _parent.getFrontCoverPdf
        If firstPDF IsNot Nothing Then
            ListToMerge.Add(firstPDF)
        End If
        ListToMerge.Add(filename)
        If c.SupportPDFs.Count > 0 Then
            For Each pdf In c.SupportPDFs
                If pdf.Print AndAlso System.IO.File.Exists(pdf.File) Then
                    ListToMerge.Add(pdf.File)
                End If
            Next
        End If
        ' A merge is needed only when something besides the report itself is in the list. Either
        ' way the result is encrypted with the same print permission.
        If ListToMerge.Count > 1 Then
            Dim mergefilename As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString() & Functions.getGUID(False) & ".pdf", ListToMerge, viewer._allowprint, False)
            viewer.reportFile = pdfFunctions.EncryptPDF(mergefilename, viewer._allowprint, True)
        Else
            viewer.reportFile = pdfFunctions.EncryptPDF(filename, viewer._allowprint, True)
        End If
        Cursor = Cursors.Default
        ' Opens the viewer only for interactive prints; silent calls just return the file path.
        If silentPdf = False Then viewer.ShowDialog(Me)

        viewer.Dispose()
        Return viewer.reportFile
    End Function
    ''' <summary>
    ''' Shows or hides the host toolbar items for the selected page. MobileEOM appears on Page1,
    ''' Page2, Inspection and DBs; FillFromProject appears only on Page2 and Inspection.
    ''' </summary>
    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As DevExpress.XtraBars.Navigation.SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged
        If _parent IsNot Nothing Then
            _parent.ToolStripSplitButtonMobileEOM.Visible = False
            _parent.TestResultsToolStripMenuItem.Visible = False
            _parent.ImportFromActiveFileToolStripMenuItem.Visible = True
            If e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationInspection Then
                _parent.ToolStripButtonFillFromProject.Visible = True
                _parent.ToolStripSplitButtonMobileEOM.Visible = True
            Else
                _parent.ToolStripButtonFillFromProject.Visible = False
                If e.Page Is TabNavigationPage1 Then
                    _parent.ToolStripSplitButtonMobileEOM.Visible = True
                End If
            End If
            ' Empty/N/A appears only on the two form pages and the observations page.
            _parent.ToolStripButtonEmptyNA.Visible = e.Page Is TabNavigationPage1 OrElse e.Page Is TabNavigationPage2 OrElse e.Page Is TabNavigationPage2Observations

            ' The DB tools and the test results menu appear only on the DBs page, where
            ' import-from-active-file is hidden.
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

            ' Leaving a grid page commits its open cell edit. Entering one refreshes or reloads it
            ' so changes made elsewhere show up.
            If e.OldPage Is TabNavigationInspection Then ScheduleOfInspectionItemsCondition1.GridView1.CloseEditor()
            If e.Page Is TabNavigationInspection Then
                ScheduleOfInspectionItemsCondition1.GridControl1.RefreshDataSource()
                ScheduleOfInspectionItemsCondition1.GridControl1.Refresh()
            End If

            If e.OldPage Is TabNavigationPage2Observations Then EicR_Observations1.Observations1.GridView1.CloseEditor()
            If e.Page Is TabNavigationPage2Observations Then EicR_Observations1.reload(EicR_Observations1.ToolStripComboBoxSort.SelectedIndex)
        End If
    End Sub
    ''' <summary>
    ''' Sends the mobile data root only to the control of the selected page. Other pages, and a null
    ''' document, do nothing.
    ''' </summary>
    Public Sub FillMobileEOM()

        Dim xdoc As System.Xml.Linq.XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If xdoc IsNot Nothing Then
            If TabPane1.SelectedPage Is TabNavigationPage1 Then
                EicR_Page11.FillMobileEOM(xdoc.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationPage2 Then
                EicR_Page31.FillMobileEOM(xdoc.Root)
            ElseIf TabPane1.SelectedPage Is TabNavigationInspection Then
                ScheduleOfInspectionItemsCondition1.FillMobileEOM(xdoc.Root)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Passes the whole document to the DB control, and allDBs chooses whether every DB or only the
    ''' current one is filled.
    ''' </summary>
    Public Sub FillMobileTestEOM(allDBs As Boolean)
        Dim xdoc As System.Xml.Linq.XDocument = UKForms.GetMobileEOMXdoc(_main, False)
        If xdoc IsNot Nothing Then
            DB_TestResults1.FillMobileEOM(allDBs, xdoc)
        End If
    End Sub
    ''' <summary>
    ''' Writes Page1 and Page3 values into the given element. Page1 writes first, then Page3.
    ''' </summary>
    Public Sub SetToMobileEOM(x As Xml.Linq.XElement)
        EicR_Page11.SetToMobileEOM(x)
        EicR_Page31.SetToMobileEOM(x)
    End Sub
End Class
