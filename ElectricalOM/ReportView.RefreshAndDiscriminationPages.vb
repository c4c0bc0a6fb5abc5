' Generates the report from the report view and places its parts, namely discrimination, cascading
' and single-line pages, into a shared set of merge parts. The generate button validates the
' selection and sets global flags (UnderReport, ReportGenerating, DisableAutoSave). It then runs
' GenReports and FinishReports, loads the resulting PDF and clears the flags after the Try block,
' whether or not it failed. Each page helper follows the same pattern: it adds a part, records a
' "title.subtitle. description" key in the pages dictionary mapped to {nextPage, False}, and then
' advances the subtitle and page counters. Those counters are passed ByRef, so numbering continues
' through recursion into child boards. The page map NodesPageNum and the pagesCovetContent offset
' are reset before generation and read when a tree node is selected, so the viewer can jump to
' that report's page.
Imports System.Drawing
Imports System.IO
Imports System.Runtime.ExceptionServices
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOM.PelmeRa.EnumRootSorting
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Directories
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.Tree
Imports Microsoft.Win32

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl


#Region "Update"

    Private Sub ToolStripButtonGenerateReports_Click(sender As Object, e As EventArgs) Handles ToolStripButtonGenerateReports.Click
        ' Reset first so RefreshDoc will not move the viewer to a page of a document that this run
        ' has not produced yet.
        reportOK = False
        ' The warning prompt appears only in single-report mode, and the user can cancel the whole
        ' run from it.
        If _pdfPerReport = False Then
            If main.ShowAnyWarningMessageForReportsContinue(Nothing) = False Then
                Exit Sub
            End If
        End If
        ' For the Education and Free power levels, the "reports_hide_footer" registry value is
        ' written back as the text "False", but only when the value already exists; any registry
        ' failure is ignored.
        If main.PowerRunning = main.Power.Education OrElse main.PowerRunning = main.Power.Free Then
            Try
                Dim versionKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry()
                If versionKey.GetValue("reports_hide_footer") Is Nothing = False Then versionKey.SetValue("reports_hide_footer", False.ToString)
            Catch ex As Exception

            End Try
        End If
        main.DrawingModeEnabled = False

        'Check number of checked nodes
        Dim CheckedNodes As Integer
        ' Both values are rebuilt during generation; TreeView1_AfterSelect reads them to map a
        ' selected node to a PDF page.
        NodesPageNum.Clear()
        pagesCovetContent = 0
        If ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo Is Nothing Then ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo = New ProjectInfo

        ' The loop exits at the first checked top-level node, so CheckedNodes ends up as 0 or 1
        ' and works only as an existence test.
        For Each v As Windows.Forms.TreeNode In TreeView1.Nodes
            If v.Checked Then
                CheckedNodes += 1
                Exit For
            End If
        Next

        If CheckedNodes = 0 Then
            If lang = "_en" Then
                MessageBox.Show("Check at least one report type", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show("Επιλέξτε τουλάχιστον ένα είδος αναφοράς", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Exit Sub
        End If
        ' These flags stay set until the end of the method, including when an exception is caught
        ' below.
        main.TreeView1.UnderReport = True
        ElectricalOMCommon.GlobalData.ReportGenerating = True
        main.Cursor = Cursors.WaitCursor

        ' When the active supply's first child is an info node, the first top-level supply that
        ' has a main board is selected instead.
        If main.ActiveSupply Is Nothing = False AndAlso main.ActiveSupply.Nodes.Count > 0 AndAlso main.ActiveSupply.Nodes(0).TreeNodeType = TreeNode.EnumTreeNodeType.info Then
            For Each supplyNode As supply In main.TreeView1.Nodes
                If supplyNode.MainDb Is Nothing = False Then
                    main.TreeView1.SelectedNode = supplyNode
                    Exit For
                End If
            Next
        End If

        Try
            ' Board information is refreshed before generation, sorted by name and filtered by the
            ' project's ExcludeInactive setting.
            BoardInfos = main._schematics_control._ptr_root.getAllBoards(main.MultiThreadDbs, PelmeRa.RootContainer.BoardInfo.EnumSortingTypeForBoards.Name, Nothing, main.ProjectData.ExcludeInactive)
            Dim progress As New ReportBuilderProgress
            reportOK = False
            Dim files As New List(Of String)
            Dim pages As New Dictionary(Of String, Object())
            ' Any wait form that is already open is closed first, so the new one starts with its
            ' own caption and text.
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
            _MainForm.SplashScreenManager1.ShowWaitForm()
            If _pdfPerReportCaption Is Nothing = False Then _MainForm.SplashScreenManager1.SetWaitFormCaption(_pdfPerReportCaption)
            PDimportFunctions.SetWaitFormText("Creating reports...")
            ElectricalOMCommon.Functions.DisableAutoSave = True
            ' GenReports returns either an Exception or an array holding at least nine results.
            Dim res As Object = GenReports(files, pages, progress)
            ' An exception returned as a value is rethrown with its original stack trace so that
            ' the Catch below handles it.
            If TypeOf res Is Exception Then ExceptionDispatchInfo.Capture(CType(res, Exception)).Throw()
            ' The nine results are passed by position, so their order must match FinishReports'
            ' parameters.
            FinishReports(res(0), res(1), res(2), res(3), res(4), res(5), res(6), res(7), res(8))

            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
            ' Custom page problems are listed only in single-report mode, not when one PDF is made
            ' per report.
            If _pdfPerReport = False Then
                ShowCustomPageProblems()
            End If
            reportOK = True
            ' The viewer is loaded only when the run is not a document export and not per-report;
            ' it opens reportFile at page 1, and print and export follow _allowprint.
            If DocExport = False AndAlso _pdfPerReport = False Then
                Try
                    PdfViewer1.LoadDocument(reportFile)
                    RefreshDoc(1)
                    ToolStripButtonPrint.Enabled = _allowprint
                    ToolStripButtonExportPDF.Enabled = _allowprint
                Catch ex As Exception
                    ' A load failure is reported here without clearing reportOK, because the
                    ' report itself was generated.
                    MessageBox.Show("Error:" & ex.Message)
                End Try
            End If
        Catch ex As Exception
            ' Any generation failure leaves reportOK False, so later RefreshDoc calls record the
            ' page but do not navigate.
            reportOK = False
            If _MainForm.SplashScreenManager1.IsSplashFormVisible Then _MainForm.SplashScreenManager1.CloseWaitForm()
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' The cursor and global flags are restored on both the success and the failure path.
        main.Cursor = Cursors.Default
        main.TreeView1.UnderReport = False
        ElectricalOMCommon.GlobalData.ReportGenerating = False
        ElectricalOMCommon.Functions.DisableAutoSave = False
    End Sub
    ''' <summary>
    ''' The requested page is always stored; the viewer is moved only after a successful generation.
    ''' </summary>
    Private Sub RefreshDoc(p As Integer)
        page = p
        If reportOK Then
            PdfViewer1.CurrentPageNumber = p
        End If
    End Sub
    Private Sub TreeView1_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles TreeView1.AfterSelect
        If e.Node Is Nothing = False Then
            ' The Up and Down buttons are enabled according to whether the node can move one
            ' position earlier (-1) or later (+1).
            ToolStripButtonUp.Enabled = CanMoveReport(e.Node, -1)
            ToolStripButtonDown.Enabled = CanMoveReport(e.Node, 1)
        Else
            ToolStripButtonUp.Enabled = False
            ToolStripButtonDown.Enabled = False
        End If
        If NodesPageNum.ContainsKey(e.Node) Then
            Dim page As Integer = NodesPageNum(e.Node)
            ' Nodes after the first two are shifted by the cover-content page count. For example,
            ' a node at index 2 mapped to page 5 with 3 cover pages opens page 8, while index 0 or
            ' 1 opens page 5.
            If e.Node.Index > 1 Then page += pagesCovetContent
            RefreshDoc(page)
        End If
    End Sub
    ''' <summary>
    ''' Builds the discrimination pages of a board and its sub-boards as saved curve PDFs. The
    ''' board's entry points at the page before any of its curves are added, so it marks the first
    ''' page of that board.
    ''' </summary>
    Private Sub AddDisc(db As db, ByRef files As List(Of String), watermark As String, pages As Dictionary(Of String, Object()), titlenum As Integer, ByRef subtitlenum As Integer, ByRef nextPage As Integer)
        pages.Add(titlenum & "." & subtitlenum & ". " & db.Description, New Object() {nextPage, False}) 'Το subname
        ' Because subtitlenum is shared ByRef through the recursion, numbering runs on across
        ' levels. For example, board A gets "4.1. A" and its child B gets "4.2. B", which also
        ' keeps each key unique within the call.
        subtitlenum += 1
        Dim pagefile As String
        ' A curve page is produced for the board itself when it uses any of CPD, RCD, incomer
        ' short-circuit or incomer earth protection.
        If db._useCPD = True Or db._use_rcd = True Or db._useIncomerSC Or db._useIncomerEarth Then
            'Add specific CPD study 
            main.DiscriminationStudyControl1.SelectedNode = db
            ' The study control must be given the node and initialised before its active curve
            ' document is saved, because the saved PDF is whatever that control currently shows.
            main.DiscriminationStudyControl1.Init()
            ' Each curve is written to a new GUID-named PDF in the reporting directory and then
            ' counted as one page.
            pagefile = ElectricalOMCommon.Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.SaveAs(pagefile)
            files.Add(pagefile)
            nextPage += 1
        End If
        ' Sub-boards are collected and handled after all elements, so a board's element curves
        ' come before any of its sub-boards' pages.
        Dim subBoards As New List(Of db)
        For Each t As TreeNode In db.Nodes
            If t.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                subBoards.Add(t)
            ElseIf t.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                Dim d As ElectricalOMCommon.element = t
                If d.useCPD Or d.use_rcd Then
                    ''Add specific CPD study  
                    main.DiscriminationStudyControl1.SelectedNode = d
                    main.DiscriminationStudyControl1.Init()
                    pagefile = ElectricalOMCommon.Directories.Dir.Reporting.ToString & getGUID(False) & ".pdf"
                    main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ActiveDoc.SaveAs(pagefile)
                    files.Add(pagefile)
                    nextPage += 1
                End If
            End If
        Next
        'Add boards
        For Each subboard As db In subBoards
            AddDisc(subboard, files, watermark, pages, titlenum, subtitlenum, nextPage)
        Next
    End Sub
    ''' <summary>
    ''' Adds the discrimination reports for one board and recurses into its active sub-boards. With
    ''' simple True, data sets are still requested using the data argument, but nothing is added to
    ''' reportsToMerge, Pages or the counters. Where both overcurrent-only and earth-fault-only are
    ''' set, overcurrent-only takes precedence in SetVisibilities.
    ''' </summary>
    Private Sub AddDiscV2(act_supply As supply, db As db, TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts, Optional simple As Boolean = False, Optional data As DiscriminationReportDataSet = Nothing, Optional onlyOvercurrent As Boolean = False, Optional onlyEartFault As Boolean = False)
        ' AddSuperSiled decides which supply-level blocks below still run; it is cleared when a
        ' supply-level report has produced data.
        Dim AddSuperSiled As Boolean = True
        If db.Parent Is Nothing = False AndAlso db.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
            'SupplyLevel
            If DirectCast(db.Parent, supply).UseEACProtection AndAlso DirectCast(db.Parent, supply).UseHVProtection AndAlso main.Options.CheckBoxDiscriminationSupply.Checked() Then
                Dim singleDiscReport As New DiscriminationReportvb
                If onlyOvercurrent Then
                    singleDiscReport.SetVisibilities(True, False)
                ElseIf onlyEartFault Then
                    singleDiscReport.SetVisibilities(False, True)
                End If

                singleDiscReport.DataSource = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, db, db, True, False, True, simple, data, False, onlyOvercurrent, onlyEartFault, Nothing)
                If singleDiscReport.DataSource Is Nothing = False Then
                    AddSuperSiled = False
                    If simple = False Then
                        reportsToMerge.Add(singleDiscReport)
                        Pages.Add(TitleNum & "." & SubTitleNum & ". " & main.ActiveSupply.Text, New Object() {nextPage, False})
                        SubTitleNum += 1
                        nextPage += 1
                    End If
                End If
            End If
        End If
        ' This block tries the HV-only supply case for a board using CPD or incomer SC. The GoTo
        ' statements skip to continuewithDisc when the option is off or no data comes back.
        If AddSuperSiled = True Then
            If db._useCPD OrElse db._useIncomerSC Then
                If db.Parent Is Nothing = False AndAlso db.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply AndAlso DirectCast(db.Parent, supply).UseHVProtection Then


                    If main.Options.CheckBoxDiscriminationSupply.Checked() = False Then
                        GoTo continuewithDisc
                    End If
                    Dim singleDiscReport As New DiscriminationReportvb
                    If onlyOvercurrent Then
                        singleDiscReport.SetVisibilities(True, False)
                    ElseIf onlyEartFault Then
                        singleDiscReport.SetVisibilities(False, True)
                    End If

                    singleDiscReport.DataSource() = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, db, db, True, False, True, simple, data, False, onlyOvercurrent, onlyEartFault, Nothing)
                    If singleDiscReport.DataSource Is Nothing Then
                        GoTo continuewithDisc
                    End If
                    AddSuperSiled = False
                    ' In simple mode the flag is already cleared, so the EAC block after the label
                    ' is skipped even though no page is added.
                    If simple Then GoTo continuewithDisc
                    reportsToMerge.Add(singleDiscReport)
                    Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1

                End If
            End If
            ' Every path through this block jumps past the next line.
            GoTo continuewithDisc
        End If
        ' This line runs only when the first supply-level block produced data and cleared the
        ' flag, and it sets the flag again so the EAC block below still runs.
        AddSuperSiled = True
continuewithDisc:
        If AddSuperSiled = True Then
            If db._useCPD OrElse db._useIncomerSC Then
                ' This EAC supply case passes False as the seventh argument, where both earlier
                ' supply cases pass True.
                If db.Parent Is Nothing = False AndAlso db.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply AndAlso DirectCast(db.Parent, supply).UseEACProtection AndAlso main.Options.CheckBoxDiscriminationSupply.Checked() Then
                    Dim singleDiscReport As New DiscriminationReportvb
                    If onlyOvercurrent Then
                        singleDiscReport.SetVisibilities(True, False)
                    ElseIf onlyEartFault Then
                        singleDiscReport.SetVisibilities(False, True)
                    End If

                    singleDiscReport.DataSource = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, db, db, True, False, False, simple, data, False, onlyOvercurrent, onlyEartFault, Nothing)
                    If singleDiscReport.DataSource Is Nothing = False Then
                        If simple = False Then
                            reportsToMerge.Add(singleDiscReport)
                            Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                            SubTitleNum += 1
                            nextPage += 1
                        End If
                    End If
                End If
            End If
        End If
        ' FirstLandLV is the board itself if it uses CPD or incomer SC; otherwise it is the
        ' nearest ancestor board that does. The climb stops at the first non-board parent, such as
        ' the supply.
        Dim FirstLandLV As db = Nothing
        If db._useCPD = False AndAlso db._useIncomerSC = False Then
            Dim treeNodeScan As TreeNode = db.Parent
            While treeNodeScan Is Nothing = False AndAlso treeNodeScan.TreeNodeType = TreeNode.EnumTreeNodeType.db
                If DirectCast(treeNodeScan, db).useCPD OrElse DirectCast(treeNodeScan, db).useIncomerSC Then
                    FirstLandLV = treeNodeScan
                    Exit While
                End If
                treeNodeScan = treeNodeScan.Parent
            End While
        Else
            FirstLandLV = db
        End If

        Dim AddmainbreakerDisc As Boolean = False
        ' When no such board exists and the supply has EAC protection, the option checked and a
        ' main board, the supply's main board is used and the main-breaker flag is passed to the
        ' later data sets.
        If FirstLandLV Is Nothing AndAlso act_supply.UseEACProtection AndAlso main.Options.CheckBoxDiscriminationSupply.Checked AndAlso act_supply.MainDb Is Nothing = False Then AddmainbreakerDisc = True : FirstLandLV = act_supply.MainDb

        Dim circuitsOK As List(Of element) = Nothing
        ' A single running device yields a one-circuit report only if nothing is reported below it
        ' and it belongs to this board. For a board device, it must be this board itself;
        ' otherwise its parent must be this board.
        Dim SingleRunning As element = SingleDeviceInProject
        If SingleRunning Is Nothing = False Then
            If ReportDataSetFunctions.HasReportedCircuitsBelow(SingleRunning) = False Then
                If If(SingleRunning.TreeNodeType = TreeNode.EnumTreeNodeType.db, SingleRunning Is db, SingleRunning.Parent Is db) Then
                    circuitsOK = New List(Of element) From {SingleRunning}
                End If
            End If
        End If
        If circuitsOK Is Nothing = False Then
            Dim singleDiscReport As New DiscriminationReportvb
            If onlyOvercurrent Then
                singleDiscReport.SetVisibilities(True, False)
            ElseIf onlyEartFault Then
                singleDiscReport.SetVisibilities(False, True)
            End If
            singleDiscReport.DataSource() = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, db, db, False, False, False, simple, data, False, onlyOvercurrent, onlyEartFault, circuitsOK)
            If singleDiscReport.DataSource Is Nothing = False Then
                If simple = False Then
                    reportsToMerge.Add(singleDiscReport)
                    Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1
                End If
            End If
        End If

        If db.IsActive Then

            ' Only an active board that uses both CPD and incomer SC gets this report, and it is
            ' the only call here that passes True as the tenth argument.
            If db.useCPD AndAlso db.useIncomerSC Then
                Dim singleDiscReport As New DiscriminationReportvb
                If onlyOvercurrent Then
                    singleDiscReport.SetVisibilities(True, False)
                ElseIf onlyEartFault Then
                    singleDiscReport.SetVisibilities(False, True)
                End If
                singleDiscReport.DataSource() = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, db, db, False, AddmainbreakerDisc, False, simple, data, True, onlyOvercurrent, onlyEartFault, Nothing)
                If singleDiscReport.DataSource Is Nothing = False Then
                    If simple = False Then
                        reportsToMerge.Add(singleDiscReport)
                        Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                        SubTitleNum += 1
                        nextPage += 1
                    End If
                End If
            End If
        End If
        If FirstLandLV Is Nothing = False Then
            Dim singleDiscReport As New DiscriminationReportvb
            If onlyOvercurrent Then
                singleDiscReport.SetVisibilities(True, False)
            ElseIf onlyEartFault Then
                singleDiscReport.SetVisibilities(False, True)
            End If
            ' The reference board FirstLandLV and the current board db are passed as separate
            ' arguments, and the page is still titled with the current board's description.
            singleDiscReport.DataSource() = ReportDataSetFunctions.GetDiscriminationReportDataSet(main, act_supply, FirstLandLV, db, False, AddmainbreakerDisc, False, simple, data, False, onlyOvercurrent, onlyEartFault, Nothing)
            If singleDiscReport.DataSource Is Nothing = False Then
                If simple = False Then
                    reportsToMerge.Add(singleDiscReport)
                    Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1
                End If
            End If
        End If

        For Each t As TreeNode In db.Nodes
            If t.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                ' Inactive sub-boards are skipped together with their whole subtree.
                If DirectCast(t, db).IsActive Then
                    AddDiscV2(act_supply, t, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge, simple, data, onlyOvercurrent, onlyEartFault)
                End If
            End If

        Next
    End Sub

    ''' <summary>
    ''' Adds at most one cascading report for the given board without recursing, and only when the
    ''' data set comes back non-null.
    ''' </summary>
    Private Sub AddCascading(db As db, TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim singleCascading As New CascadingReport
        singleCascading.DataSource = ReportDataSetFunctions.GetCascadingReportDataSet(main, db)
        If singleCascading.DataSource Is Nothing = False Then
            reportsToMerge.Add(singleCascading)
            Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
            SubTitleNum += 1
            nextPage += 1
        End If
    End Sub

    Private Sub AddSingleLinePages(db As ElectricalOMCommon.db, dbp As DBPrintPages, reportsToMerge As ReportParts, watermark As String, pages As Dictionary(Of String, Object()), titlenum As Integer, ByRef subtitlenum As Integer, ByRef nextPage As Integer)
        ' A board gets a single-line page only if it is not skipped under the ExcludeExisting
        ' setting, passes the page condition, and is not busbar trunking, a split board or an
        ' extension connection.
        If db.SkipReportDB(main.ProjectData.ExcludeExisting) = False AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) AndAlso db.BusBarTrunkingSystem = False AndAlso db._isSplitDB = False AndAlso db.IsExtensionConnection = False Then
            ' The same DBPrintPages instance is reused for every board, so its db is reassigned
            ' before each build.
            dbp.db = db
            If dbp.build(db) = True Then
                PDimportFunctions.SetWaitFormText(ReportDescription(EnumReportType.DBSingleLine) & vbCrLf & db.Description)
                If UserWaterMark Is Nothing = False AndAlso UserWaterMark.Length > 0 Then
                    dbp.WaterMark = UserWaterMark
                    dbp.WaterMarkColor = WaterMarkColour
                    ' Opacity is turned into transparency, so an opacity of 200 gives a
                    ' transparency of 55.
                    dbp.WaterMarkTransparency = 255 - WaterMarkOpacity
                End If
                Dim file As String = dbp.getPagePdf(allowprint)
                reportsToMerge.AddFile(file)

                pages.Add(titlenum & "." & subtitlenum & ". " & db.Description, New Object() {nextPage, False})
                subtitlenum += 1
                nextPage += 1
            End If
        End If
        ' Recursion enters only child boards that have child nodes themselves, so a sub-board with
        ' no nodes is neither paged nor searched.
        For Each t As TreeNode In db.Nodes
            If t.Nodes.Count > 0 Then
                If t.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    AddSingleLinePages(t, dbp, reportsToMerge, watermark, pages, titlenum, subtitlenum, nextPage)
                End If
            End If
        Next
    End Sub
#End Region

#Region "rich"


    Private Sub ToolStripButtonExportPDF_Click(sender As Object, e As EventArgs) Handles ToolStripButtonExportPDF.Click
        ' Demo and unset licences are refused before any file is touched.
        If InitVariables.LicenseMethodRunning = LicenseMethod.Demo Or InitVariables.LicenseMethodRunning = LicenseMethod.NotSet Then
            MessageBox.Show("License restriction. Action denied.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Try
            ' When no report file exists yet, generation is run first with DocExport cleared, so
            ' the new report is also loaded into the viewer.
            If Not File.Exists(reportFile) Then
                DocExport = False
                ToolStripButtonGenerateReports_Click(sender, e)
            End If
            ' This check is repeated because the generation may have failed or been cancelled at
            ' the warning prompt.
            If Not File.Exists(reportFile) Then
                If lang = "_en" Then
                    MessageBox.Show("Report not found.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    MessageBox.Show("Η αναφορά δεν βρέθηκε", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Exit Sub
            Else
                Dim sd As New SaveFileDialog
                sd.FileName = "Report Export.pdf"
                sd.Filter = "PDF File (*.pdf)|*.pdf"
                If sd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The generated report is copied as-is and overwrites an existing file of the
                    ' chosen name; cancelling the dialog does nothing.
                    System.IO.File.Copy(reportFile, sd.FileName, True)
                    If lang = "_en" Then
                        MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Η εξαγωγή ολοκληρώθηκε!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                Else
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ToolStripButtonVELROTEC_Click(sender As Object, e As EventArgs)
        ' The action is delegated entirely to the main form.
        main.VELROTEC()
    End Sub


#End Region

End Class
