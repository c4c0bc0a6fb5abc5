' Builds the project report from the sections ticked in TreeView1. GenReports walks the checked
' nodes, adding table, study, drawing and attached-PDF sections to a ReportParts collection while
' recording titles and page counters in the pages dictionary; it returns that state packed in an
' ArrayList, or the caught exception. FinishReports renders those parts, turns the recorded
' counters into page numbers, adds optional cover and contents reports, then either merges PDFs
' into reportFile or, when DocExport is set, joins every report's pages into one RTF or XLSX file.
' PlanReportsPrint adds plan layer PDFs recursively, and CreateLinks wires Link_/Target_ bricks
' into in-document navigation.
Imports System.IO
Imports System.Drawing.Printing
Imports DevExpress.Printing.Core
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports DevExpress.XtraReports.UI
Imports MiviTro.Professional.Actions
Imports DevExpress.XtraEditors
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.Docs.Presentation
Imports DevExpress.Pdf
Imports System.Security.AccessControl
Imports System.ComponentModel
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Grid
Imports MiviTro.Professional.vdPrimaries
Imports DevExpress.Spreadsheet
Imports MiviTro.Professional.vdCollections
Imports System.Security.Cryptography.X509Certificates
Imports DevExpress.Drawing.Diagram
Imports DevExpress.XtraSpreadsheet.Commands
Imports DevExpress.CodeParser
Imports DevExpress.XtraRichEdit
Imports DevExpress.XtraSpreadsheet.Model
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports SmartThreadPool
Imports DevExpress.XtraReports.Parameters
Imports ElectricalOM.ReportDataSetFunctions
Imports MiviTro.Professional.vdFigures
Imports DevExpress.XtraGauges.Base
Imports JalnoRix
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Functions
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class reportview
    Inherits UserControl

    ''' <summary>
    ''' Takes the ReportParts and pages filled by GenReports. It must run after every section has
    ''' been added, because the cover and contents page offsets are computed from the parts rendered
    ''' here.
    ''' </summary>
    Friend Function FinishReports(ByRef files As List(Of String), ByRef pages As Dictionary(Of String, Object()), progress As ReportBuilderProgress, TitleNum As Integer, SubTitleNum As Integer, ByRef nextPage As Integer, progressV As Integer, progressMax As Integer, reportsToMerge As ReportParts) As Boolean
        Dim sw = Stopwatch.StartNew()

        PDimportFunctions.SetWaitFormText("Creating report pages...")

        ' Renders every part, passing each part's pages to the watermark callback, so that PageOf
        ' below can answer with real page numbers.
        reportsToMerge.Render(Sub(p) AddWatermarkToReport(p, watermark))

        ' Each pages entry holds {counter, flag}; the counter stored during section building is
        ' replaced with the page number PageOf returns for it, so the contents report sees final
        ' numbers.
        For Each t In pages.Values
            t(0) = reportsToMerge.PageOf(t(0))
        Next

        ' ToList takes a snapshot of the keys, because assigning through the indexer while
        ' enumerating the live key collection would throw.
        For Each tn In NodesPageNum.Keys.ToList
            NodesPageNum(tn) = reportsToMerge.PageOf(NodesPageNum(tn))
        Next

        If Not DocExport Then reportsToMerge.WritePdfs(files, Directories.Dir.Reporting.ToString)
        Dim CustomFrontPages As New List(Of String)
        Dim CustomLastPages As New List(Of String)
        Dim front = 0

        If Not DocExport Then
            ' Passing Nothing when a flag is off yields no custom pages. front is then used as the
            ' number of pages placed ahead of the cover, so every later offset depends on it.
            CustomFrontPages = CustomPageFiles(If(_includeFrontPages, main.ProjectData.ReportFrontPages, Nothing), front)
            CustomLastPages = CustomPageFiles(If(_includeLastPages, main.ProjectData.ReportLastPages, Nothing), 0)
        End If

        Dim coverReport As HeaderReport = Nothing
        Dim coverFile As String = Nothing
        Dim coverPages = 0

        ' Node 0 is the cover section and node 1 the contents section; only checked nodes produce
        ' those reports.
        If TreeView1.Nodes(0).Checked Then
            coverReport = New HeaderReport
            coverFile = TempDirectory() + getGUID(False)


            Dim showWarnings As Boolean = False, showRevisions As Boolean = False

#Disable Warning BC42016

            ' With no second logo in use, the first picture box is moved toward the page centre:
            ' for PageWidth 850 and WidthF 200, LeftF grows by 425 - 100 - 40 = 285.
            If main.Options.ProjectInfoControl1.PictureBoxLogo2.Image Is Nothing OrElse Not main.Options.ProjectInfoControl1.CheckBoxUseLogo2.Checked Then

                With coverReport.XrPictureBox1
                    .LeftF += (coverReport.PageWidth) / 2 - coverReport.XrPictureBox1.WidthF / 2 - 40
                End With
            End If
            ' showWarnings and showRevisions are read back after this call and copied into the
            ' report parameters.
            coverReport.DataSource = GetCoverReportDataSet(main, showWarnings, showRevisions)
            DirectCast(coverReport.Parameters.Item("ShowWarnings"), Parameter).Value = showWarnings
            DirectCast(coverReport.Parameters.Item("ShowRevisions"), Parameter).Value = showRevisions
            coverReport.CreateDocument()

            AddWatermarkToReport(coverReport.Pages, watermark)
            coverReport.ExportToPdf(coverFile)

            coverPages = coverReport.Pages.Count

            ' The cover starts right after the custom front pages, so with two front pages it is
            ' page 3.
            NodesPageNum.Add(TreeView1.Nodes(0), 1 + front)
            progressV += 1

        End If


        PDimportFunctions.SetWaitFormText("Finalizing report...")
        ' Counts every page ahead of the body: custom front pages, cover, and (added below)
        ' contents.
        pagesCovetContent = front + coverPages

        Dim contentFile As String

        Dim contentPages As Integer = 0
        Dim ContentReport As ContentReport = Nothing
        If TreeView1.Nodes(1).Checked Then

            ContentReport = New ContentReport
            ' Built from pages after the remapping above, so the contents list shows final page
            ' numbers.
            ContentReport.DataSource = GetContentReportDataSet(main, pages)
            ContentReport.CreateDocument()

            AddWatermarkToReport(ContentReport.Pages, watermark)

            contentFile = TempDirectory() + getGUID(False)
            ContentReport.ExportToPdf(contentFile)
            ' Each prepend goes in front of the last: contents here, cover at 128, then custom
            ' front pages. The final order is front pages, cover, contents, body, last pages.
            files.Insert(0, contentFile)

            contentPages = ContentReport.Pages.Count
            pagesCovetContent += contentPages

            ' The contents start after the front and cover pages: with front = 2 and a one-page
            ' cover it is page 4.
            NodesPageNum.Add(TreeView1.Nodes(1), 1 + front + coverPages)

            progressV += 1
        End If

        If coverReport IsNot Nothing Then files.Insert(0, coverFile)
        files.InsertRange(0, CustomFrontPages)
        files.AddRange(CustomLastPages)

        If DocExport Then

            Dim allReports = reportsToMerge.Reports
            If ContentReport IsNot Nothing Then
                allReports.Insert(0, ContentReport)
            End If

            If coverReport IsNot Nothing Then
                allReports.Insert(0, coverReport)
            End If

            ' The first report collects every other report's pages, so one export call writes the
            ' whole document in cover, contents, body order.
            If allReports.Count > 0 Then
                Dim mainDocReport = allReports(0)
                For i = 1 To allReports.Count - 1
                    mainDocReport.Pages.AddRange(allReports(i).Pages)
                Next
                ' Numbers pages across the joined reports rather than restarting for each one.
                mainDocReport.PrintingSystem.ContinuousPageNumbering = True
                Try
                    If DocExportFile.EndsWith("rtf") Then
                        mainDocReport.ExportToRtf(DocExportFile)
                    Else

                        ' XLSX defaults to one sheet per page. The loop switches to a single sheet
                        ' as soon as any checked node is one of the listed tabular types. Continue
                        ' For skips other types, and Exit For stops at the first match.
                        With mainDocReport.ExportOptions.Xlsx
                            .ShowGridLines = True
                            .TextExportMode = TextExportMode.Value
                            .ExportMode = XlsxExportMode.SingleFilePageByPage
                            For Each n1 As TreeNode In TreeView1.Nodes
                                Dim ntG As EnumReportType = n1.Tag
                                If n1.Checked Then
                                    Select Case ntG
                                        Case EnumReportType.CablesSchedule,
                                             EnumReportType.CablesScheduleVD,
                                             EnumReportType.CablesScheduleWithSettings, EnumReportType.SPDSchedule,
                                             EnumReportType.BESSSchedule, EnumReportType.CablesInFireConditions, EnumReportType.BoardsSchedule,
                                             EnumReportType.BillOfQuantities, EnumReportType.BillOfQuantitiesByType, EnumReportType.ArcFlash,
                                             EnumReportType.DiscriminationSimple, EnumReportType.CumulativeInrush, EnumReportType.PowerFactor,
                                             EnumReportType.PlanMaterials, EnumReportType.PlanSymbolsSummary, EnumReportType.MaximumDemand, EnumReportType.ListOfSourcesAndDistributionEquipment

                                        Case Else
                                            Continue For
                                    End Select

                                    .ExportMode = XlsxExportMode.SingleFile
                                    Exit For
                                End If
                            Next
                        End With

                        mainDocReport.ExportToXlsx(DocExportFile)

                    End If
                    ' Only lang "_en" gets the English message; every other value gets the Greek
                    ' one.
                    If lang = "_en" Then
                        MessageBox.Show("Export completed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        MessageBox.Show("Η εξαγωγή ολοκληρώθηκε!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Catch ex As Exception
                    MessageBox.Show("Error creating reports. Exception message: " + ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try

            End If

        Else

            ' The ordered file list is merged into a new temp PDF, and _allowprint is passed to
            ' the merge.
            reportFile = pdfFunctions.CreateMergedPDF(TempDirectory() + getGUID(False), files, _allowprint, False)
            ' Contents links are only added when a contents report exists; they start at page
            ' front + coverPages.
            If contentPages > 0 Then AddContentsLinks(reportFile, front + coverPages, contentPages, pages)

        End If


        ' Records how the merged file is laid out; BodyPages is one less than the value PageOf
        ' returns for the part count.
        LastBuild = New BuildLayout With {
                .File = reportFile,
                .Contents = pages,
                .FrontPages = front,
                .CoverPages = coverPages,
                .ContentsPages = contentPages,
                .BodyPages = reportsToMerge.PageOf(reportsToMerge.Count) - 1
            }
        ' Disposal errors are swallowed, so a finished build still returns True.
        Try
            reportsToMerge.DisposeReports()
            coverReport?.Dispose()
            ContentReport?.Dispose()
        Catch ex As Exception

        End Try
        Return True
    End Function

    ''' <summary>
    ''' Collects bricks by value prefix, then joins them by the name after the prefix. The Substring
    ''' offsets 5, 7 and 10 equal the lengths of "Link_", "Target_" and "PageBrick_". For example,
    ''' "Link_A1" pairs with "Target_A1" and "PageBrick_A1".
    ''' </summary>
    Private Shared Sub CreateLinks(report As XtraReport)

        Dim linkBricks = New List(Of VisualBrick)
        Dim pageBricks = New List(Of VisualBrick)
        Dim targetBricks = New List(Of TargetBrick)

        For Each page As DevExpress.XtraPrinting.Page In report.Pages
            Dim e = New NestedBrickIterator(page.InnerBricks)
            While e.MoveNext()
                Dim vb = TryCast(e.CurrentBrick, VisualBrick)
                If vb IsNot Nothing AndAlso vb.Value IsNot Nothing Then
                    Dim s = vb.Value.ToString()
                    If s.StartsWith("Link_") Then linkBricks.Add(vb)
                    If s.StartsWith("Target_") Then targetBricks.Add(New TargetBrick With {.Brick = vb, .Page = page})
                    If s.StartsWith("PageBrick_") Then pageBricks.Add(vb)
                End If
            End While
        Next

        For Each lb In linkBricks
            Dim aname As String = lb.Value.ToString().Substring(5)
            ' Find returns the first target with the name, so with duplicate names the later
            ' targets are never linked; a link with no target is left untouched.
            Dim tb = targetBricks.Find(Function(b) b.Brick.Value.ToString().Substring(7) = aname)
            If tb IsNot Nothing Then
                tb.Brick.AnchorName = aname
                lb.Url = aname
                ' The navigation pair points the link at the target brick on its page.
                lb.NavigationPair = BrickPagePair.Create(tb.Brick, tb.Page)
                Dim linkPageBrick = pageBricks.Find(Function(b) b.Value.ToString().Substring(10) = aname)
                If linkPageBrick IsNot Nothing Then
                    ' Page.Index is zero-based, so a target on the first page shows "1".
                    linkPageBrick.Text = (tb.Page.Index + 1).ToString()
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks a plan layer node and its children in depth-first order, adding one PDF part per
    ''' printable layer.
    ''' </summary>
    Friend Sub PlanReportsPrint(text As String, n As TreeNode, TitleNum As Integer, SubTitleNum As Integer, ByRef nextPage As Integer, progress As ReportBuilderProgress, reportsToMerge As ReportParts, ByRef pages As Dictionary(Of String, Object()))

        Dim CambeFile As String
        ' Selecting the node is what makes SelectedNode.Tag below refer to n, and getPlanDesignPdf
        ' takes no layer argument, so the selection must come first.
        main.Plan.LayersTree1.TreeView1.SelectedNode = n

        Dim projNode As String
        ' When the parent node is itself a layer, its Name property prefixes the entry title, e.g.
        ' "Floor 1 - ".
        If n.Parent IsNot Nothing AndAlso TypeOf n.Parent.Tag Is vdLayer Then
            projNode = n.Parent.Tag.XProperties("Name") & " - "

        Else
            projNode = ""
        End If

        Dim layer = DirectCast(main.Plan.LayersTree1.TreeView1.SelectedNode.Tag, vdLayer)

        ' Only used layers without the SkipPrint flag get a page. The key joins the numbers with
        ' text, so TitleNum 3, SubTitleNum 2 and text ".1" give "3.2.1 …".
        If (main.Plan.LayersTree1.getIsUsedLayer(layer)) AndAlso Not layer.XProperties.Item("SkipPrint") Then
            pages.Add(TitleNum & "." & SubTitleNum & text & " " & projNode & n.Text, New Object() {nextPage, False})
            CambeFile = main.Plan.getPlanDesignPdf(False)
            reportsToMerge.AddFile(CambeFile)
            ' nextPage advances by one per added file; FinishReports later converts it to a page
            ' number.
            nextPage += 1
        End If

        ' Children are numbered by position, including skipped ones, so the numbering can have
        ' gaps.
        Dim sub_num = 0
        For Each c As TreeNode In n.Nodes
            sub_num += 1
            Dim s As String = text
            s &= "." & sub_num
            PlanReportsPrint(s, c, TitleNum, SubTitleNum, nextPage, progress, reportsToMerge, pages)
        Next
    End Sub

    ''' <summary>
    ''' Only portrait returns a frame; for landscape the function ends without Return and yields
    ''' Nothing.
    ''' </summary>
    Public Function getTopFrameReport(Landscape As Boolean, report As String, m As System.Drawing.Printing.Margins) As DevExpress.XtraReports.UI.XtraReport
        If Not Landscape Then

            Dim tf1 As New TopFrameReport
            tf1.Margins.Left = m.Left
            tf1.Margins.Right = m.Right
            Dim FrameRouter As New TopFrameReportDataSet
            Dim FrameRouterRow As TopFrameReportDataSet.TopFrameRow = FrameRouter.TopFrame.NewTopFrameRow


            ' Labels are set only for English; other languages keep the row's default label
            ' values.
            If False And main.Options.ComboBoxLanguage.SelectedItem = "Turkish" Then
            ElseIf lang = "_en" Then
                FrameRouterRow.Label_Date = "Date"
                FrameRouterRow.Label_Office = "Company"
                FrameRouterRow.Label_Engineer = "Designer"
                FrameRouterRow.Label_Scenario = "Scenario"

            End If
            FrameRouterRow.ReportTitle = report.ToUpper
            ' The project logo is converted to bytes for the image field of the data row.
            FrameRouterRow.Logo = ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
            FrameRouterRow.Office = main.Options.ProjectInfoControl1.getFirmOffice()
            FrameRouterRow.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
            FrameRouterRow.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
            FrameRouterRow.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
            FrameRouterRow._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString()


            FrameRouterRow.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text

            ' The data set holds this single row, which supplies the frame's title, logo and
            ' project details.
            FrameRouter.TopFrame.AddTopFrameRow(FrameRouterRow)

            tf1.DataSource = FrameRouter
            Return tf1
        End If

    End Function


    ''' <summary>
    ''' On success returns an ArrayList in this fixed order: files, pages, progress, SubTitleNum,
    ''' nextPage, progressV, TitleNum, sub_infra, reportsToMerge. On failure returns the exception
    ''' object itself, so callers must check the type.
    ''' </summary>
    Public Function GenReports(files As List(Of String), ByRef pages As Dictionary(Of String, Object()), progress As ReportBuilderProgress)
        Try

            SetCulture(True)
            Dim TitleNum As Integer = 1
            Dim sub_infra As Integer = 0

            ' The bar's maximum becomes the number of checked nodes, with a minimum of 1 so the
            ' bar has a valid range; sub_infra mirrors that count.
            progress.ProgressBar1.Maximum = 0
            For Each n As TreeNode In TreeView1.Nodes
                If n.Checked Then
                    With progress.ProgressBar1
                        .Maximum += 1
                    End With
                    sub_infra += 1
                End If
            Next
            If progress.ProgressBar1.Maximum = 0 Then
                progress.ProgressBar1.Maximum = 1
                sub_infra = 1
            End If
            Dim reportsToMerge As New ReportParts
            Dim SubTitleNum As Integer = 0
            Dim nextPage As Integer = 1
            Dim progressV = 0

            Dim regenerated = False
            Dim tt = Stopwatch.StartNew
            CustomPageProblems.Clear()
            ' Every checked node is passed to both the table and study adders; drawing and
            ' attached-PDF sections are only added for PDF output.
            For Each n As TreeNode In TreeView1.Nodes
                If n.Checked Then

                    AddTableSection(n, SubTitleNum, nextPage, progressV, TitleNum, pages, reportsToMerge)
                    AddStudySection(n, SubTitleNum, nextPage, progressV, TitleNum, pages, reportsToMerge)

                    If Not DocExport AndAlso IsDrawingNode(n.Tag) Then
                        ' RegenAll runs once, before the first drawing section, and not again for
                        ' later drawing nodes.
                        If Not regenerated Then
                            main._schematics_control.ActiveDoc.CommandAction.RegenAll()
                            regenerated = True
                        End If
                        AddDrawingSection(n, SubTitleNum, nextPage, progressV, TitleNum, pages, reportsToMerge, progress)
                    End If

                    If Not DocExport AndAlso CType(n.Tag, reportview.EnumReportType) = reportview.EnumReportType.AttachedPdfs Then
                        AddAttachedPdfsSection(n, SubTitleNum, nextPage, progressV, TitleNum, pages, reportsToMerge)
                    End If
                    Dim c1 = progressV
                    Dim c2 = reportsToMerge.Count
                End If
            Next

            Return New ArrayList From {files, pages, progress, SubTitleNum, nextPage, progressV, TitleNum, sub_infra, reportsToMerge}

        Catch ex As Exception
            Return ex

        End Try

    End Function
    ''' <summary>
    ''' True for the three drawing types, which need the schematic regeneration in GenReports.
    ''' </summary>
    Public Shared Function IsDrawingNode(type As EnumReportType) As Boolean
        Return type = EnumReportType.InstallationScematicDiagrams OrElse type = EnumReportType.DBSingleLine OrElse type = EnumReportType.PlanDrawings
    End Function
End Class
