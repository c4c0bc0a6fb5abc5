' Builds two sections of the exported PDF report and manages the project's custom page lists.
' AddCurveStudySection and AddAttachedPdfsSection share running state with the report builder
' through their ByRef counters and two shared objects. The counters are TitleNum, SubTitleNum,
' nextPage and progressV. The shared objects are the pages dictionary, which maps heading text to
' {start page, is-heading flag}, and ReportsToMerge. Custom page files are resolved by
' CustomPageFile, which logs each unusable page into CustomPageProblems for ShowCustomPageProblems
' to report. After the merged PDF exists, AddContentsLinks uses the same pages dictionary to turn
' the contents lines into links to the pages they name.
Imports ElectricalOMCommon
Imports DevExpress.Pdf
Imports DevExpress.XtraPdfViewer
Imports ElectricalOMCommon.pdfFunctions
Imports PelmeRa.RootContainer
Imports DevExpress.Data.Filtering
Imports DevExpress.Spreadsheet
Imports SchematicsVDF
Imports ExcelVCADFunctions.ExcelVCADFunctions
Imports DevExpress.XtraPdfViewer.Bookmarks.Native
Imports DevExpress.XtraPdfViewer.Bookmarks
Imports ElectricalOMCommon.DiscriminationStudy
Imports System.IO
Imports MathNet.Numerics
Imports Newtonsoft.Json
Imports System.Net.Sockets
Imports DevExpress.Utils
Imports ElectricalOMCommon.ReportParts
Imports GARVAVIKConnectionCore.ConnectionCore
Imports SmartThreadPool
Imports DevExpress.XtraGauges.Base
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.ReportEnumsAndDocumentation
Imports ElectricalOMCommon.ReportFactoryHelpers

''' <summary> Displays the reports and diagrams. </summary> 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds one message per custom page left out of the report. CustomPageFile fills it and
    ''' ShowCustomPageProblems reads it; the reference is fixed, but its contents change.
    ''' </summary>
    Friend ReadOnly CustomPageProblems As New List(Of String)
    Friend LastBuild As BuildLayout

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonNotesForReport As System.Windows.Forms.ToolStripButton

    Private Const TemplateOrderKey As String = "order"
    Private _programOrder As New List(Of Integer)
    Private _pdfPerReport As Boolean
    Private _pdfPerReportCaption As String
    Private _includeFrontPages As Boolean = True
    Private _includeLastPages As Boolean = True
    Private _pdfPerReportFolder As String
    Private _pdfPerReportFolderPerReport As Boolean
    Private main As main
    Dim _allowprint As Boolean
    Public watermark As String
    Dim IsLoad As Boolean = False
    ''' <summary>
    ''' Both section builders add their tree node with the page where its section starts;
    ''' Dictionary.Add throws if the same node is added twice.
    ''' </summary>
    Public NodesPageNum As New Dictionary(Of TreeNode, Integer) ' page number of each diagram that will appear on report
    ''' <summary>
    ''' VisitedElements and SingleDeviceInProject hold values only while AddCurveStudySection runs
    ''' its supplies, and are Nothing otherwise.
    ''' </summary>
    Public Shared VisitedElements As List(Of element)
    Public Shared SingleDeviceInProject As element
    Private reportFile As String
    Friend pagesCovetContent As Integer
    Friend reportOK As Boolean
    Friend page As Integer = 1
    Friend DocExport As Boolean = False
    Public BoardInfos As List(Of BoardInfo)
    Private DocExportFile As String
    Friend UserWaterMark As String
    Friend WaterMarkColour As Color = Color.Red
    Friend WaterMarkOpacity As Integer = 216
    Friend useWaterMark As Boolean
    Private ReportTemplatesUnderBuild As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ' --------------------------------------------------------------------
    ' Curve study page for the exported report
    ' --------------------------------------------------------------------

    ''' <summary>
    ''' Add the curve study section to the report.
    ''' </summary>
    Private Sub AddCurveStudySection(n As TreeNode, ByRef TitleNum As Integer, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef progressV As Integer, pages As Dictionary(Of String, Object()), ReportsToMerge As ReportParts)
        ' The node's tag picks the curve type; only the two discrimination report types produce a
        ' section.
        Dim curveType As ElectricalOMCommon.CurveViewer.CurveInstance.EnumCurveTypes
        If n.Checked Then
            Dim reportType As EnumReportType = CType(n.Tag, EnumReportType)
            Select Case reportType
                Case EnumReportType.DiscriminationLetThrough
                    curveType = ElectricalOMCommon.CurveViewer.CurveInstance.EnumCurveTypes.Letthrough
                Case EnumReportType.DiscriminationCurrentLimiting
                    curveType = ElectricalOMCommon.CurveViewer.CurveInstance.EnumCurveTypes.CurrentLimiting
                ' Any other report type returns before any counter or dictionary is touched, so
                ' the node gets no heading and no progress step.
                Case Else
                    Return
            End Select
            ' Starts a new numbered heading and restarts sub-numbering at 1; with TitleNum 3 the
            ' heading becomes "4. " followed by the node text.
            TitleNum += 1 : SubTitleNum = 1
            ' The value pairs the section's first page with True, which marks a main heading;
            ' entries under a heading carry False. Add throws if the same heading text already
            ' exists.
            pages.Add(CStr(TitleNum) & ". " & n.Text, New Object() {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)
            NodesPageNum.Add(n, nextPage)
            ' The discrimination control is switched into report mode, with earth curves hidden
            ' and overcurrent curves shown, for the duration of the build.
            Me.main.DiscriminationStudyControl1.FromReport = True
            Me.main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = False
            Me.main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True
            VisitedElements = New List(Of element)()
            ' Computed once here so AddDiscV2 can read the project's single device for every
            ' supply without recomputing it.
            SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes(), Me.main.ProjectData.ExcludeSpareSelectivity)
            SelectivityCurveReports.ReportCurveType = curveType
            Try
                ' Only supplies that have a main board contribute pages; AddDiscV2 advances
                ' TitleNum, SubTitleNum and nextPage through its ByRef arguments.
                For Each S As supply In Me.main.TreeView1.Nodes()
                    If S.MainDb IsNot Nothing Then
                        AddDiscV2(S, S.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, ReportsToMerge, False, Nothing, True, False)
                    End If
                Next
            Finally
                ' The Finally block restores the shared state and viewer flags even if AddDiscV2
                ' throws, so later use of the viewer outside the report sees earth curves again.
                SelectivityCurveReports.ReportCurveType = Nothing
                VisitedElements = Nothing
                SingleDeviceInProject = Nothing
                Me.main.DiscriminationStudyControl1.FromReport = False
                Me.main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
                Me.main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True
            End Try
            ' Progress advances by one per section, however many supplies were processed.
            progressV += 1
        End If
    End Sub

    ' --------------------------------------------------------------------
    ' Custom pages in the exported report
    ' --------------------------------------------------------------------

    ''' <summary>
    ''' Adds the custom pages drop-down, with an entry for each of the
    ''' three custom pages lists, to the tool strip.
    ''' </summary>
    Private Sub AddCustomPagesMenu()
        ' Every user-visible text in these methods is chosen between English and Greek by this
        ' flag.
        Dim en = lang = "_en"
        Dim item As New ToolStripDropDownButton(If(en, "Custom pages", "Προσαρμοσμένες σελίδες")) With {
            .Image = If(DevExpress.Images.ImageResourceCache.Default.GetImage("images/reports/addheader_32x32.png"),
                        ToolStripButtonNotesForReport.Image),
            .ImageScaling = ToolStripItemImageScaling.None,
            .ImageTransparentColor = Color.Magenta,
            .TextImageRelation = TextImageRelation.ImageAboveText,
            .Name = "ToolStripDropDownCustomPages"}
        ' Each lambda captures its own enum value, so each entry opens the dialog for its own
        ' list.
        item.DropDownItems.Add(If(en, "Front pages...", "Πρώτες σελίδες..."), Nothing, Sub() ShowCustomPages(CustomPagesList.FrontPages))
        item.DropDownItems.Add(If(en, "Last pages...", "Τελευταίες σελίδες..."), Nothing, Sub() ShowCustomPages(CustomPagesList.LastPages))
        item.DropDownItems.Add(If(en, "Attached PDFs...", "Συνημμένα PDF..."), Nothing, Sub() ShowCustomPages(CustomPagesList.AttachedPdfs))
        ' place them right after the "Notes for report" button, in its own group
        Dim index = ToolStrip1.Items.IndexOf(ToolStripButtonNotesForReport) + 1
        ToolStrip1.Items.Insert(index, New ToolStripSeparator() With {.Name = "ToolStripSeparatorCustomPages"})
        ToolStrip1.Items.Insert(index + 1, item)
    End Sub

    ''' <summary>
    ''' The list of one of the three custom pages lists.
    ''' With create true the list is created if necessary.
    ''' </summary>
    Private Function CustomPages(which As CustomPagesList, Optional create As Boolean = False) As List(Of ReportCustomPage)
        ' Without create, a list the project never had comes back as Nothing; Case Else serves
        ' AttachedPdfs and any other value.
        Dim project = main.ProjectData
        Select Case which
            Case CustomPagesList.FrontPages
                If project.ReportFrontPages Is Nothing AndAlso create Then project.ReportFrontPages = New List(Of ReportCustomPage)
                Return project.ReportFrontPages
            Case CustomPagesList.LastPages
                If project.ReportLastPages Is Nothing AndAlso create Then project.ReportLastPages = New List(Of ReportCustomPage)
                Return project.ReportLastPages
            Case Else
                If project.ReportAttachedPdfs Is Nothing AndAlso create Then project.ReportAttachedPdfs = New List(Of ReportCustomPage)
                Return project.ReportAttachedPdfs
        End Select
    End Function

    ''' <summary>
    ''' Shows the dialog for one of the three custom pages lists.
    ''' The result is the list itself, the project is marked for saving.
    ''' </summary>
    Friend Sub ShowCustomPages(which As CustomPagesList)
        ' With no project loaded, nothing is shown.
        If main Is Nothing OrElse main.ProjectData Is Nothing Then Return
        Dim en = lang = "_en"
        Dim sectionText As String
        Select Case which
            Case CustomPagesList.FrontPages
                sectionText = If(en, "Front pages (before the cover, not numbered)", "Πρώτες σελίδες (πριν το εξώφυλλο, χωρίς αρίθμηση)")
            Case CustomPagesList.LastPages
                sectionText = If(en, "Last pages (at the end, not numbered)", "Τελευταίες σελίδες (στο τέλος, χωρίς αρίθμηση)")
            Case Else
                sectionText = ReportDescription(EnumReportType.AttachedPdfs)
        End Select
        ' The dialog receives the current list (possibly Nothing), a flag that is False only for
        ' attached PDFs, the project path, the section text and the enum name.
        Using dialog As New ReportCustomPagesForm(CustomPages(which),
                                                  which <> CustomPagesList.AttachedPdfs, main.FILENAME_PATH,
                                                  sectionText, which.ToString)
            If dialog.ShowDialog(Me) = DialogResult.OK Then
                ' With create True, a project without this list gets one before the result is
                ' copied in. Clear and AddRange replace the contents in place, so other holders of
                ' the same list see the change.
                Dim list = CustomPages(which, True)
                list.Clear()
                list.AddRange(dialog.Pages)
                ' Setting isSave to "*" marks the project as changed.
                main.isSave = "*"
            End If
        End Using
    End Sub

    ''' <summary>
    ''' PDF files of the included pages of a list,
    ''' and with pages the number of all the pages they carry.
    ''' Missing files end in the problems list.
    ''' </summary>
    Private Function CustomPageFiles(list As List(Of ReportCustomPage), ByRef pages As Integer) As List(Of String)
        Dim files As New List(Of String)
        ' The caller's counter is reset even when the list is Nothing. For example, two included
        ' files of 3 and 2 pages give 5; excluded or unusable pages add nothing.
        pages = 0
        If list Is Nothing Then Return files
        For Each p In list
            If p.Included Then
                Dim pageCount As Integer
                Dim file = CustomPageFile(p, pageCount)
                If file IsNot Nothing Then
                    files.Add(file)
                    pages += pageCount
                End If
            End If
        Next
        Return files
    End Function

    ''' <summary>
    ''' The PDF file of a custom page, with pageCount the number of its pages,
    ''' or Nothing with a problem logged if the file cannot be used.
    ''' </summary>
    Private Function CustomPageFile(p As ReportCustomPage, ByRef pageCount As Integer) As String
        Dim en = lang = "_en"
        Try
            ' ToPdfFile resolves the page against the project path and returns Nothing when no
            ' file can be produced.
            Dim file = p.ToPdfFile(main.FILENAME_PATH)
            If file Is Nothing Then
                ' Only a missing linked PDF is reported. Other kinds without a file are
                ' dropped silently.
                If p.Kind = ReportCustomPage.PageKind.LinkedPdf Then
                    CustomPageProblems.Add(p.Description & ": " & If(en, "file not found", "δεν βρέθηκε το αρχείο") & " (" & If(p.RelativePath, p.FullPath) & ")")
                End If
                Return Nothing
            End If
            ' The page count is read from the resolved PDF so callers can advance their page
            ' numbering by it.
            pageCount = ElectricalOMCommon.pdfFunctions.CalcPages(file)
            Return file
        Catch ex As Exception
            CustomPageProblems.Add(p.Description & ": " & If(en, "could not be read", "δεν διαβάστηκε") & " (" & ex.Message & ")")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Adds the attached PDFs section to the report.
    ''' </summary>
    Private Sub AddAttachedPdfsSection(N As TreeNode, ByRef TitleNum As Integer, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef progressV As Integer, pages As Dictionary(Of String, Object()), ReportsToMerge As ReportParts)
        ' Each included page is resolved once, and its file and page count are kept so the loop
        ' below needs no second read.
        Dim list = main.ProjectData.ReportAttachedPdfs
        If list Is Nothing Then Return
        Dim files As New List(Of KeyValuePair(Of ReportCustomPage, String))
        Dim pageCounts As New Dictionary(Of String, Integer)
        For Each p In list
            If p.Included Then
                Dim pageCount As Integer
                Dim file = CustomPageFile(p, pageCount)
                If file IsNot Nothing Then
                    files.Add(New KeyValuePair(Of ReportCustomPage, String)(p, file))
                    pageCounts(file) = pageCount
                End If
            End If
        Next
        ' With no usable file, the section is skipped entirely: no heading, no node entry, no
        ' progress step.
        If files.Count = 0 Then Return
        PDimportFunctions.SetWaitFormText(N.Text)
        TitleNum += 1 : SubTitleNum = 1
        pages.Add(CStr(TitleNum) & ". " & N.Text, New Object() {nextPage, True})
        NodesPageNum.Add(N, nextPage)
        For Each f In files
            ' Each file gets a numbered entry at the page where it starts. With nextPage 10,
            ' TitleNum 5 and files of 3 and 2 pages, "5.1." lands at page 10, "5.2." at page 13,
            ' and nextPage ends at 15.
            pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & f.Key.Description, New Object() {nextPage, False})
            SubTitleNum += 1
            ReportsToMerge.AddFile(f.Value)
            nextPage += pageCounts(f.Value)
        Next
        progressV += 1
    End Sub

    ''' <summary>
    ''' Shows the problems found while the report was built.
    ''' </summary>
    Private Sub ShowCustomPageProblems()
        ' Shows nothing when every custom page was usable.
        If CustomPageProblems.Count = 0 Then Return
        MessageBox.Show((If(lang = "_en", "These pages were left out of the report:", "Οι σελίδες αυτές δεν μπήκαν στην αναφορά:") & vbCrLf & vbCrLf &
                         String.Join(vbCrLf, CustomPageProblems)),
                        "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub


#Region "CONTENTS"
    ''' <summary> Finds contents lines and links them to the pages.</summary>
    ''' <returns> The number of links added.</returns>
    ''' <remarks></remarks>
    Friend Shared Function AddContentsLinks(pdf As String, before As Integer, contentsCount As Integer, pages As Dictionary(Of String, Object())) As Integer
        Dim res = 0
        Try
            Using document As New PdfDocumentProcessor
                ' Loading from a byte copy leaves the file free, so SaveDocument can overwrite it
                ' at the end.
                document.LoadDocument(New MemoryStream(File.ReadAllBytes(pdf)))
                ' Only the contents pages are scanned: the pages after the first "before" pages,
                ' contentsCount of them. Each found line carries a 1-based page number, hence the
                ' -1 used when annotating it.
                Dim lines As List(Of ContentsLine) = ContentsLines(document, before + 1, before + contentsCount)
                Dim facade As PdfDocumentFacade = document.DocumentFacade
                Dim first As Integer = 0

                ' Matching assumes the dictionary entries and the contents lines run in the same
                ' order, because each search resumes after the previous match.
                For Each page As KeyValuePair(Of String, Object()) In pages

                    ' Entries whose key yields no contents identifier are skipped without
                    ' consuming a line.
                    Dim ID As String = ContentsKey(page.Key)
                    If ID.Length <> 0 Then
                        For L = first To lines.Count - 1
                            If LineMatches(lines(L).Key, ID) Then
                                '' found it
                                Dim packet = before + contentsCount + CInt(page.Value(0)) - 1
                                ' A target outside the document adds no link, but the matched line
                                ' is still consumed below.
                                If packet >= 0 AndAlso packet < document.Document.Pages.Count Then
                                    ' A zero border width keeps the link area invisible over the
                                    ' contents text.
                                    facade.Pages(lines(L).Page - 1).AddLinkAnnotation(lines(L).Rect, New PdfXYZDestination(document.Document.Pages(packet), Nothing, Nothing, Nothing)).BorderWidth = 0
                                    res += 1
                                End If
                                first = L + 1 '' advance for next iteration. This accounts for same key set on multiple pages
                                Exit For
                            End If
                        Next
                    End If
                Next
                ' The links are written back into the same file.
                document.SaveDocument(pdf)
            End Using
        Catch ex As Exception
        End Try
        Return res
    End Function

#End Region


End Class
