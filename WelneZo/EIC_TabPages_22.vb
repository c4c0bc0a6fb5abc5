' Hosts the tab pages that edit one electrical installation certificate (two certificate pages,
' the inspection schedule and the distribution-board test results) and connects them to a shared
' certificate, parent form and main object. Init must run first: it passes the certificate to
' every child control and loads their data. print copies the edits back into the certificate and
' builds a DevExpress report. It then appends the board test pages, limitations and attachments,
' and the guidance pages, exports the result to PDF, merges it with any cover and support PDFs,
' encrypts it, and either shows it or returns its path. Tab changes adjust the parent's toolbar,
' and the mobile EOM methods route XML to the visible page.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Linq
Imports DevExpress.XtraBars.Navigation
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Drawing
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon
Imports MimeKit
Imports MimeKit.Utils
Imports UKFormsShares

Public Class EIC_TabPages_22
    ''' <summary>
    ''' Holds the certificate being edited. Init sets it and Close clears it; print returns Nothing
    ''' whenever it is Nothing.
    ''' </summary>
    Friend c As ElectricalInstallationCertificate

    ''' <summary>
    ''' Declared without a type, so it is Object and members such as Reportview1.allowprint are
    ''' resolved by late binding at run time.
    ''' </summary>
    Friend _main
    Friend _parent As CertificateForm

    ''' <summary>
    ''' Pages are cleared first, then the shared references are dropped and each child control is
    ''' closed; a later print call then hits the null check on c and returns Nothing.
    ''' </summary>
    Sub Close()
        TabPane1.Pages.Clear()
        _main = Nothing
        _parent = Nothing
        c = Nothing
        DB_TestResults1.Close()
        ElectricalInstalltionCertifiacatePage11.Close()
        ElectricalInstalltionCertifiacatePage21.Close()
        ScheduleOfInspectionItems1.Close()
    End Sub

    ''' <summary>
    ''' The order is required: each child gets its init before LoadData, DB_TestResults1 is
    ''' initialised before it receives the certificate, and FixGroups runs only after page 1 has
    ''' loaded its data.
    ''' </summary>
    Sub Init(ByVal p As CertificateForm, ByVal _c As ElectricalOMCommon.ElectricalInstallationCertificate, ByVal _m As Object)

        _main = _m
        _parent = p
        c = _c
        DB_TestResults1.Init(p, _m, Nothing)
        ElectricalInstalltionCertifiacatePage11.init(_c)
        ElectricalInstalltionCertifiacatePage21.init(_c)


        DB_TestResults1.SetCertificate(c)

        ' Page 1 receives this tab control as its context, while page 2 receives the parent form.
        ElectricalInstalltionCertifiacatePage11.LoadData(c, Me)
        ElectricalInstalltionCertifiacatePage21.LoadData(c, _parent)

        ElectricalInstalltionCertifiacatePage11.FixGroups()
        ScheduleOfInspectionItems1.init(c.InspectrionItems, c, p)


    End Sub

    ''' <summary>
    ''' Copies the editor values on both certificate pages back into c; CloseEditor commits any cell
    ''' still being edited in the inspection grid so that value is not lost.
    ''' </summary>
    Sub FillAll()
        ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
        ElectricalInstalltionCertifiacatePage21.FillCertificate(c)
        ScheduleOfInspectionItems1.GridView1.CloseEditor()
    End Sub

    ''' <summary>
    ''' With getPdf True the method runs silently: no message box and no viewer dialog, only the
    ''' returned path of the encrypted PDF.
    ''' </summary>
    Function print(Optional ByVal getPdf As Boolean = False) As String

        If c Is Nothing Then
            If getPdf = False Then
                MessageBox.Show("None certificate selected", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return Nothing
        End If
        ' The two branches differ only in the report class, the labels rewritten, where
        ' extra-supply subreports go (Detail2 at +10 versus Detail1 at +5), what is hidden with no
        ' schedule, and which list of boards is printed.
        If c.OneEngineer Then




            Dim package As New EIC_Report_Page1_OnePerson_22() 'frontcover

            ' A watermark is drawn unless the certificate is Completed and the Power setting is
            ' neither FREE nor EDUCATION. The text defaults to the parent's status button caption
            ' and is overridden for those two Power values. Or evaluates all three comparisons.
            If (c.Status <> CertificateBase.CertificateStatus.Completed) Or (stateVars("Power") = "FREE") Or (stateVars("Power") = "EDUCATION") Then
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = _parent.ButtonStatus.Text
                If (stateVars("Power") = "FREE") Then
                    CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = "Free (non-commercial use)"
                ElseIf (stateVars("Power") = "EDUCATION") Then
                    CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = "Education (non-commercial use)"
                End If
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).ForeColor = Color.Red

                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).TextTransparency = 100
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).ShowBehind = False
                package.DrawWatermark = True
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).TextDirection = DirectionMode.ForwardDiagonal

            End If

            ' The same two categories also select the _22 guidance report below, so these label
            ' edits and that choice must stay in step.
            If c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_Minor _
        OrElse c.Category = CertificateBase.EnumCertificateCategory.DESIGN_BUILD_Domestic Then
                package.XrLabel91.Text = package.XrLabel91.Text.Replace("3:2024", "2:2022")
                package.XrLabel89.Text = package.XrLabel89.Text.Replace("3:2024", "2:2022")
            End If


            ' Runs before binding so the report shows edits not yet pushed into c.
            FillAll()

            ' Binding a one-element array makes the report's detail band render exactly once, for
            ' this certificate.
            Dim l As New List(Of ElectricalInstallationCertificate)
            l.Add(c)
            package.DataSource = l.ToArray
            ' The colour is passed as its ARGB integer because the report parameter holds a
            ' number.
            package.Parameters("Color").Value = c.Color.ToArgb

            ' Records whether any inspection schedule, general or per board, ends up in the
            ' report.
            Dim detailhas As Boolean = False

            If c.InspectionExcludeAll Then
                package.XrSubreport1.Visible = False
            Else
                detailhas = True
                package.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")

            End If

            ' Each board with its own inspection items that are not excluded adds a subreport to
            ' Detail2. It is placed 10 units below the band's current height and given the
            ' printable width: page width minus the left and right margins.
            For Each db As DBTest In c.getDBTests()
                If db.InspectrionItems IsNot Nothing AndAlso db.InspectionExcludeAll = False Then
                    detailhas = True
                    Dim xrs As New XRSubreport
                    xrs.ReportSource = ScheduleOfInspectionItems.getReport(db.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & db.Description)
                    package.Detail2.Controls.Add(xrs)
                    xrs.LocationF = New PointF(0, package.Detail2.HeightF + 10)
                    xrs.WidthF = package.PageWidth - (package.Margins.Right + package.Margins.Left)
                End If
            Next

            If detailhas = False Then
                package.XrLabel215.Visible = False
            End If


            ' The supply count includes the main supply, so extras are indexed 0 to N-2. For
            ' example, N = 3 adds ExtraSupplies(0) and (1); the Count check skips indexes that
            ' were never stored, and N of 1 or less adds nothing.
            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For ss As Integer = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If ss < c.ExtraSupplies.Count Then
                        Dim s As SupplySettings = c.ExtraSupplies(ss)

                        Dim xrs As New XRSubreport
                        xrs.ReportSource = ExtraSupplySettings_26.getReport(s, c)
                        package.Detail2.Controls.Add(xrs)
                        xrs.LocationF = New PointF(0, package.Detail2.HeightF + 10)
                        xrs.WidthF = package.PageWidth - (package.Margins.Right + package.Margins.Left)
                    End If
                Next
            End If

            ' The front report must be generated before pages from other reports can be appended
            ' to it.
            package.CreateDocument()

            ' Each board that is not excluded and has at least one row produces its own report,
            ' whose pages are appended in DBTestsNonSorted order.
            For Each db As DBTest In DB_TestResults1.DBTestsNonSorted
                If db.Exclude Then Continue For
                If db.DBRows.Count = 0 Then Continue For
                Dim r As XtraReport = DB_TestResults.getReport(c, db, _main.Reportview1.allowprint, False, False)
                r.CreateDocument()
                package.Pages.AddRange(r.Pages)
            Next


            ' Limitations and attachments are appended after the board pages and before the
            ' guidance pages.
            _parent.AddLimitationsNodesAndAttachmentsToReport(package)


            ' Typed as Object so the late-bound CreateDocument and Pages calls work on either
            ' guidance report class.
            Dim GS As Object
            If c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_Minor _
            OrElse c.Category = CertificateBase.EnumCertificateCategory.DESIGN_BUILD_Domestic Then
                GS = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_22
            Else
                GS = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report
            End If
            GS.CreateDocument()
            package.Pages.AddRange(GS.Pages)

            ' Makes page numbers run on across all the appended pages instead of restarting for
            ' each source report.
            package.PrintingSystem.ContinuousPageNumbering = True

            Cursor = Cursors.WaitCursor
            ' A GUID file name in the reporting directory keeps repeated prints from overwriting
            ' one another.
            Dim reportFile As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"

            package.ExportToPdf(reportFile)


            Dim reportview As New ReportVIewerPdf
            reportview._allowprint = _main.Reportview1.allowprint

            ' Merge order is the parent's front cover if it returns one, then the main report,
            ' then each support PDF marked Print; files that no longer exist are silently skipped.
            Dim files As New List(Of String)
            Dim frotCover As String = _parent.getFrontCoverPdf()
            If frotCover IsNot Nothing Then files.Add(frotCover)

            Dim mainReport As String = reportFile

            files.Add(mainReport)


            If c.SupportPDFs.Count > 0 Then
                For Each s In c.SupportPDFs
                    If s.Print AndAlso File.Exists(s.File) Then
                        files.Add(s.File)
                    End If
                Next
            End If

            ' When the main report is the only file, it is encrypted directly; otherwise the files
            ' are merged into a new GUID-named file and that file is encrypted. Both paths pass
            ' the same allowprint flag.
            If files.Count <= 1 Then
                reportview.reportFile = pdfFunctions.EncryptPDF(reportFile, reportview._allowprint, True)
            Else
                Dim mergedFile As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf", files, reportview._allowprint, False)
                reportview.reportFile = pdfFunctions.EncryptPDF(mergedFile, reportview._allowprint, True)
            End If


            Cursor = Cursors.Default
            If getPdf = False Then
                reportview.ShowDialog(Me)
            End If
            ' The path returned is the one assigned to reportFile above.
            reportview.Dispose()
            Return reportview.reportFile


        Else
            ' Multi-engineer certificate: a different front report class, with four labels
            ' rewritten for the domestic categories.
            Dim package As New EIC_Report_Page1_22() 'frontcover

            If (c.Status <> CertificateBase.CertificateStatus.Completed) Or (stateVars("Power") = "FREE") Or (stateVars("Power") = "EDUCATION") Then
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = _parent.ButtonStatus.Text
                If (stateVars("Power") = "FREE") Then
                    CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = "Free (non-commercial use)"
                ElseIf (stateVars("Power") = "EDUCATION") Then
                    CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).Text = "Education (non-commercial use)"
                End If
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).ForeColor = Color.Red
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).TextTransparency = 100
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).ShowBehind = False
                package.DrawWatermark = True
                CType(package.Watermark, DevExpress.XtraPrinting.Drawing.PageWatermark).TextDirection = DirectionMode.ForwardDiagonal

            End If

            If c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_Minor _
                OrElse c.Category = CertificateBase.EnumCertificateCategory.DESIGN_BUILD_Domestic Then
                package.XrLabel34.Text = package.XrLabel34.Text.Replace("3:2024", "2:2022")
                package.XrLabel60.Text = package.XrLabel60.Text.Replace("3:2024", "2:2022")
                package.XrLabel49.Text = package.XrLabel49.Text.Replace("3:2024", "2:2022")
                package.XrLabel89.Text = package.XrLabel89.Text.Replace("3:2024", "2:2022")
            End If



            ' The same steps as FillAll, done inline.
            ElectricalInstalltionCertifiacatePage11.FillCertificate(c)
            ElectricalInstalltionCertifiacatePage21.FillCertificate(c)
            ScheduleOfInspectionItems1.GridView1.CloseEditor()

            Dim l As New List(Of ElectricalInstallationCertificate)
            l.Add(c)
            package.DataSource = l.ToArray
            package.Parameters("Color").Value = c.Color.ToArgb


            ' In this branch the extra-supply subreports go into Detail1, 5 units below its
            ' height, and are added before the inspection subreports.
            If c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies > 1 Then
                For ss As Integer = 0 To c.SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies - 2
                    If ss < c.ExtraSupplies.Count Then
                        Dim s As SupplySettings = c.ExtraSupplies(ss)

                        Dim xrs As New XRSubreport
                        xrs.ReportSource = ExtraSupplySettings_26.getReport(s, c)
                        package.Detail1.Controls.Add(xrs)
                        xrs.LocationF = New PointF(0, package.Detail1.HeightF + 5)
                        xrs.WidthF = package.PageWidth - (package.Margins.Right + package.Margins.Left)
                    End If
                Next
            End If

            Dim detailhas As Boolean = False
            If c.InspectionExcludeAll Then
                package.XrSubreport1.Visible = False
            Else
                detailhas = True
                package.XrSubreport1.ReportSource = ScheduleOfInspectionItems.getReport(c.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - General")
            End If

            For Each db As DBTest In c.getDBTests()
                If db.InspectrionItems IsNot Nothing AndAlso db.InspectionExcludeAll = False Then
                    detailhas = True
                    Dim xrs As New XRSubreport
                    xrs.ReportSource = ScheduleOfInspectionItems.getReport(db.InspectrionItems, "SCHEDULE OF ITEMS INSPECTED - " & db.Description)
                    package.Detail2.Controls.Add(xrs)
                    xrs.LocationF = New PointF(0, package.Detail2.HeightF + 10)
                    xrs.WidthF = package.PageWidth - (package.Margins.Right + package.Margins.Left)
                End If
            Next

            ' With no schedule at all, the whole DetailReport1 band is hidden rather than a single
            ' label.
            If detailhas = False Then
                package.DetailReport1.Visible = False
            End If

            package.CreateDocument()

            ' Boards come from the combobox items, and each printed board is selected in turn, so
            ' the combobox is left on the last printed board. Each item is cast to DBTest, so an
            ' item of another type would throw.
            For Each db As DBTest In DB_TestResults1.ComboboxDBs.Items
                If db.Exclude Then Continue For
                If db.DBRows.Count = 0 Then Continue For
                DB_TestResults1.ComboboxDBs.SelectedItem = db
                Dim r As XtraReport = DB_TestResults.getReport(c, db, _main.Reportview1.allowprint, False, False)
                r.CreateDocument()
                package.Pages.AddRange(r.Pages)
            Next


            _parent.AddLimitationsNodesAndAttachmentsToReport(package)


            Dim GS As Object
            If c.Category = CertificateBase.EnumCertificateCategory.EIC_Domestic_Minor _
                OrElse c.Category = CertificateBase.EnumCertificateCategory.DESIGN_BUILD_Domestic Then
                GS = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report_22
            Else
                GS = New DOMESTIC_ELECTRICAL_INSTALLATION_CERTIFICATE_Guildance_Report
            End If
            GS.CreateDocument()
            package.Pages.AddRange(GS.Pages)

            package.PrintingSystem.ContinuousPageNumbering = True

            Cursor = Cursors.WaitCursor
            Dim reportFile As String = Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf"

            package.ExportToPdf(reportFile)


            Dim reportview As New ReportVIewerPdf
            reportview._allowprint = _main.Reportview1.allowprint

            Dim files As New List(Of String)
            Dim frotCover As String = _parent.getFrontCoverPdf()
            If frotCover IsNot Nothing Then files.Add(frotCover)

            Dim mainReport As String = reportFile

            files.Add(mainReport)


            If c.SupportPDFs.Count > 0 Then
                For Each s In c.SupportPDFs
                    If s.Print AndAlso File.Exists(s.File) Then
                        files.Add(s.File)
                    End If
                Next
            End If

            If files.Count <= 1 Then
                reportview.reportFile = pdfFunctions.EncryptPDF(reportFile, reportview._allowprint, True)
            Else
                Dim mergedFile As String = pdfFunctions.CreateMergedPDF(Directories.Dir.Reporting.ToString & Functions.getGUID(False) & ".pdf", files, reportview._allowprint, False)
                reportview.reportFile = pdfFunctions.EncryptPDF(mergedFile, reportview._allowprint, True)
            End If


            Cursor = Cursors.Default
            If getPdf = False Then
                reportview.ShowDialog(Me)
            End If
            reportview.Dispose()
            Return reportview.reportFile


        End If
    End Function


    ''' <summary>
    ''' First resets a baseline of parent toolbar visibility, then enables items per page. Mobile
    ''' EOM is shown on pages 1–3 and the DB page, Fill From Project on pages 2–3, Empty N/A on
    ''' pages 1–2, and the DB-only buttons on the DB page. It exits when _parent is Nothing, before
    ''' Init or after Close.
    ''' </summary>
    Private Sub TabPane1_SelectedPageChanged(sender As Object, e As SelectedPageChangedEventArgs) Handles TabPane1.SelectedPageChanged
        If _parent Is Nothing Then Exit Sub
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

        ' Leaving the inspection page commits any unfinished grid edit.
        If e.OldPage Is TabNavigationPage3 Then
            ScheduleOfInspectionItems1.GridView1.CloseEditor()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no mobile EOM document is returned. Otherwise it passes the root element
    ''' to whichever of the first three pages is active; the DB page is served by FillMobileTestEOM
    ''' instead.
    ''' </summary>
    Sub FillMobileEOM()
        Dim x As XDocument = GetMobileEOMXdoc(_main, False)
        If x Is Nothing Then Return

        If TabPane1.SelectedPage Is TabNavigationPage1 Then
            ElectricalInstalltionCertifiacatePage11.FillMobileEOM(x.Root)
        ElseIf TabPane1.SelectedPage Is TabNavigationPage2 Then
            ElectricalInstalltionCertifiacatePage21.FillMobileEOM(x.Root)
        ElseIf TabPane1.SelectedPage Is TabNavigationPage3 Then
            ScheduleOfInspectionItems1.FillMobileEOM(x.Root)
        End If

    End Sub

    ''' <summary>
    ''' Writes both certificate pages into the same element; the inspection schedule and board tests
    ''' are not included here.
    ''' </summary>
    Sub SetToMobileEOM(ByVal x As XElement)
        ElectricalInstalltionCertifiacatePage11.SetToMobileEOM(x)
        ElectricalInstalltionCertifiacatePage21.SetToMobileEOM(x)
    End Sub

    ''' <summary>
    ''' The board control receives the whole document, not its root, together with the flag choosing
    ''' all boards or not.
    ''' </summary>
    Sub FillMobileTestEOM(ByVal allDBs As Boolean)
        Dim x As XDocument = GetMobileEOMXdoc(_main, False)
        If x Is Nothing Then Return
        DB_TestResults1.FillMobileEOM(allDBs, x)
    End Sub

End Class
