' Builds the study and drawing chapters of a merged report from a tree of section nodes, each
' tagged with a report type. For a checked node of a matching type, a branch moves to the next
' chapter number, resets the subsection number, adds a contents entry to pages and the chapter's
' first page to NodesPageNum, then appends report parts to reportsToMerge. The chapter,
' subsection, page and progress counters are passed by reference, so numbering carries on across
' calls and sections. Some branches change shared state on main (discrimination viewer flags,
' schematic and plan watermarks, the selected layer or plan node) for the export and set it back
' afterwards.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon
Imports JalnoRix
Imports PelmeRa
Imports Microsoft.Win32
Imports UKForms
Imports MiviTro.Professional.Components

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Contents entries hold {start page, True} for a chapter heading and {start page, False} for a
    ''' subsection. Each If below tests a different report type, so for a given node only the
    ''' matching branch runs.
    ''' </summary>
    Private Sub AddStudySection(n As TreeNode, ByRef TitleNum As Integer, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef progressV As Integer, pages As Dictionary(Of String, Object()), reportsToMerge As ReportParts)
        Dim RepType As EnumReportType = n.Tag
        ' The heading is added before any power factor is looked at, so it appears even when no
        ' power factor produces a sub-report.
        If n.Checked AndAlso RepType = EnumReportType.PowerFactor AndAlso main.ActiveSupply IsNot Nothing Then
            PDimportFunctions.SetWaitFormText(n.Text)
            TitleNum += 1
            SubTitleNum = 1

            ' Dictionary.Add throws on a repeated key, so each chapter title must be unique.
            ' Example: with TitleNum at 2 the key becomes "3. " plus the node text.
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            NodesPageNum.Add(n, nextPage)

            ' Top-level nodes are read as supplies, and only those with a MainDb add pages.
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then


                    For Each pf In d.PowerFactors
                        ' Power factors that have no TreeView are skipped.
                        If pf.TreeView IsNot Nothing Then
                            AddPowerFactorCorrectionReport(pf, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                        End If
                    Next
                End If
            Next

            progressV += 1
        End If
        ' Needs an active supply and at least one motor in the network, otherwise the chapter is
        ' left out entirely.
        If n.Checked AndAlso RepType = EnumReportType.MotorStartingAnalysis AndAlso main.ActiveSupply IsNot Nothing AndAlso main.MotorsInNetwork.Count > 0 Then
            PDimportFunctions.SetWaitFormText(n.Text)
            TitleNum += 1
            SubTitleNum = 1

            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            NodesPageNum.Add(n, nextPage)
            AddMotorStartingAnalysisReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)

            progressV += 1
        End If


        ' Rows from all supplies go into one shared dataset, which becomes a single report after
        ' the loop.
        If n.Checked AndAlso RepType = EnumReportType.DiscriminationSimple Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            NodesPageNum.Add(n, nextPage)
            PDimportFunctions.SetWaitFormText(n.Text)
            Dim DiscriminationRedDataSet = New DiscriminationReportDataSet
            ' VisitedElements and SingleDeviceInProject are set only for the AddDiscV2 loop and
            ' cleared right after it, so later sections do not see them.
            VisitedElements = New List(Of element)
            SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes, main.ProjectData.ExcludeSpareSelectivity)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    ' Unlike the full, overcurrent and earth-fault branches, this call passes True
                    ' and the shared dataset instead of False and Nothing.
                    AddDiscV2(d, d.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge,
                              True, DiscriminationRedDataSet, False, False)
                End If
            Next
            VisitedElements = Nothing
            SingleDeviceInProject = Nothing
            ' The report is added only when rows were collected. Example: TitleNum 4, SubTitleNum
            ' 1 gives the entry "4.1. " plus the node text, then SubTitleNum becomes 2 and
            ' nextPage moves on by one.
            If DiscriminationRedDataSet.Discrimination.Rows.Count > 0 Then
                Dim rep = New DiscriminationSimple()
                rep.DataSource = DiscriminationRedDataSet

                reportsToMerge.Add(rep)
                pages.Add(TitleNum & "." & SubTitleNum & ". " & n.Text, {nextPage, False})
                SubTitleNum += 1
                nextPage += 1
                progressV += 1
            End If
        End If

        If n.Checked AndAlso RepType = EnumReportType.CumulativeInrush Then
            ' The data is built first, and the heading, page mapping and report are added only
            ' when it is not Nothing. The report counts as one page.
            Dim ds = CumulativeInrushReportData.GetCumulativeInrushReportDataSet(main)
            If ds IsNot Nothing Then
                TitleNum += 1
                SubTitleNum = 1
                pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
                NodesPageNum.Add(n, nextPage)
                PDimportFunctions.SetWaitFormText(n.Text)
                Dim d = New CumulativeInrushReport(ds)
                reportsToMerge.Add(d)
                nextPage += 1
                progressV += 1
            End If
        End If


        If n.Checked AndAlso RepType = EnumReportType.Discrimination Then
            TitleNum += 1
            SubTitleNum = 1

            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)

            ' FromReport is True only while the loop runs, and both curve kinds are shown for this
            ' full study.
            main.DiscriminationStudyControl1.FromReport = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True

            NodesPageNum.Add(n, nextPage)
            VisitedElements = New List(Of element)
            SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes, main.ProjectData.ExcludeSpareSelectivity)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    AddDiscV2(d, d.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, Nothing, False, False)
                End If
            Next
            VisitedElements = Nothing
            SingleDeviceInProject = Nothing

            ' Afterwards both flags are left True, the same state the overcurrent and earth-fault
            ' branches leave behind.
            main.DiscriminationStudyControl1.FromReport = False
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True
            progressV += 1
        End If

        If n.Checked AndAlso RepType = EnumReportType.DiscriminationOvercurrent Then
            TitleNum += 1
            SubTitleNum = 1

            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)

            NodesPageNum.Add(n, nextPage)

            ' Overcurrent only: earth curves are hidden, and AddDiscV2 gets True in its
            ' second-to-last flag.
            main.DiscriminationStudyControl1.FromReport = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = False
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True


            VisitedElements = New List(Of element)
            SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes, main.ProjectData.ExcludeSpareSelectivity)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    AddDiscV2(d, d.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, Nothing, True, False)
                End If
            Next
            VisitedElements = Nothing
            SingleDeviceInProject = Nothing

            main.DiscriminationStudyControl1.FromReport = False
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True
            progressV += 1
        End If

        ' Earth fault only: overcurrent curves are hidden, and AddDiscV2 gets True in its last
        ' flag.
        If n.Checked AndAlso RepType = EnumReportType.DiscriminationEarthFault Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)

            NodesPageNum.Add(n, nextPage)


            main.DiscriminationStudyControl1.FromReport = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = False

            VisitedElements = New List(Of element)
            SingleDeviceInProject = ReportDataSetFunctions.ProjectSingleDevice(main.TreeView1.Nodes, main.ProjectData.ExcludeSpareSelectivity)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    AddDiscV2(d, d.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, Nothing, False, True)
                End If
            Next
            VisitedElements = Nothing
            SingleDeviceInProject = Nothing
            main.DiscriminationStudyControl1.FromReport = False
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowEarth = True
            main.DiscriminationStudyControl1.PdViewer1.CurveViewer1.ReportShowOvercurrent = True
            progressV += 1
        End If

        ' Called for every node, checked or not, with the same by-reference counters, so any pages
        ' it adds carry on the numbering.
        AddCurveStudySection(n, TitleNum, SubTitleNum, nextPage, progressV, pages, reportsToMerge)

        ' Cascading pages are added for the MainDb of each supply that has one.
        If n.Checked AndAlso RepType = EnumReportType.Cascading Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)
            NodesPageNum.Add(n, nextPage)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    AddCascading(d.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next

            progressV += 1
        End If

        If n.Checked AndAlso RepType = EnumReportType.ProtecticeDevicesCommissioning Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)
            NodesPageNum.Add(n, nextPage)
            ' Commissioning data comes from the BoardInfos field, not from the supply tree.
            AddProtectiveDevicesCommissioningReport(BoardInfos, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If n.Checked AndAlso RepType = EnumReportType.MobileEOMTestResults Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & n.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(n.Text)
            NodesPageNum.Add(n, nextPage)
            For Each d As supply In main.TreeView1.Nodes
                If d.MainDb IsNot Nothing Then
                    ' Each child node of a supply with a MainDb is handed to the test-results
                    ' report on its own.
                    For Each dd As TreeNode In d.Nodes
                        AddMobileEOMTestResultsReport(dd, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                    Next
                End If
            Next

            progressV += 1
        End If
    End Sub

    ''' <summary>
    ''' Adds the drawing chapters (schematics, single-line diagrams, plans) with the same numbering
    ''' scheme as the study section. Progress is passed on only to plan printing.
    ''' </summary>
    Private Sub AddDrawingSection(N As TreeNode, ByRef TitleNum As Integer, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef progressV As Integer, pages As Dictionary(Of String, Object()), reportsToMerge As ReportParts, progress As ReportBuilderProgress)

        Dim RepType As EnumReportType = N.Tag
        If N.Checked AndAlso RepType = EnumReportType.InstallationScematicDiagrams Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            PDimportFunctions.SetWaitFormText(N.Text)

            ' Creates the exclusion list if it is missing, so the Contains check below has a list
            ' to search.
            If main.ProjectData.PagesExcludedFromReport Is Nothing Then main.ProjectData.PagesExcludedFromReport = New List(Of String)
            ' The schematic watermark text, colour and transparency are saved here and put back
            ' after every layer has been exported.
            Dim s As String = main._schematics_control.WaterMark
            Dim schematicWaterMarkColor = main._schematics_control.WaterMarkColor
            Dim schematicWaterMarkTransparency = main._schematics_control.WaterMarkTransparency

            If UserWaterMark IsNot Nothing AndAlso UserWaterMark.Length > 0 Then
                main._schematics_control.WaterMark = UserWaterMark
                main._schematics_control.WaterMarkColor = WaterMarkColour
                ' Opacity becomes transparency by subtracting it from 255. Example: opacity 200
                ' gives transparency 55.
                main._schematics_control.WaterMarkTransparency = 255 - WaterMarkOpacity
            End If


            ' The loop changes the selected layer to export each one, so the user's selection is
            ' saved and put back at the end.
            Dim currentlayer = main.LayersComboBox.SelectedIndex
            For i = 0 To main.LayersComboBox.Items.Count - 1
                ' Excluded layers get no page, no contents entry and no subsection number.
                If main.ProjectData.PagesExcludedFromReport.Contains(main.LayersComboBox.Items(i).Tag.Name) Then Continue For

                ' getSchematicPdf takes no layer argument, so changing the selection is what makes
                ' each pass export the next layer. The frame's project info is refreshed before
                ' export.
                main.LayersComboBox.SelectedIndex = i
                Dim repDescr As String = ReportDescription(EnumReportType.InstallationScematicDiagrams)
                PDimportFunctions.SetWaitFormText(repDescr & vbCrLf & main.LayersComboBox.SelectedItem.ToString)
                main.SetProjectInfoToFrame()
                Dim pdfFile As String = main.getSchematicPdf
                ' Each layer's PDF file becomes one contents subsection, and nextPage moves on by
                ' one per file.
                reportsToMerge.AddFile(pdfFile)
                pages.Add(TitleNum & "." & SubTitleNum & ". " & main.LayersComboBox.SelectedItem.ToString, {nextPage, False})
                SubTitleNum += 1
                nextPage += 1
            Next
            main._schematics_control.WaterMark = s
            main._schematics_control.WaterMarkColor = schematicWaterMarkColor
            main._schematics_control.WaterMarkTransparency = schematicWaterMarkTransparency
            main.LayersComboBox.SelectedIndex = currentlayer
            progressV += 1
        End If

        If N.Checked AndAlso RepType = EnumReportType.DBSingleLine AndAlso main.ActiveSupply IsNot Nothing Then
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            PDimportFunctions.SetWaitFormText(N.Text)
            ' One DBPrintPages helper, set up on the document of a new vdDocumentComponent, is
            ' shared by every board node below.
            Dim db = New DBPrintPages
            db.main = main
            db.FromReport = True
            Dim d = New vdDocumentComponent()
            db.Init(d.Document)

            NodesPageNum.Add(N, nextPage)


            For Each s As supply In main.TreeView1.Nodes
                If s.MainDb Is Nothing Then Continue For
                ' Every child node of each supply with a MainDb goes through AddSingleLinePages,
                ' which gets the shared helper and the counters.
                For Each dd As TreeNode In s.Nodes
                    AddSingleLinePages(dd, db, reportsToMerge, watermark, pages, TitleNum, SubTitleNum, nextPage)
                Next
            Next
            ' The helper's references are cleared before it is disposed, and the document
            ' component is disposed after it.
            db.main = Nothing
            db.db = Nothing
            db.WaterMark = Nothing
            db.Dispose()
            progressV += 1
            d.Dispose()
        End If

        ' Runs only when main has a plan. PushEnable(False) turns undo recording off for the
        ' export, and the PopEnable call at the end must pair with it.
        If main.HasPlan AndAlso N.Checked AndAlso RepType = EnumReportType.PlanDrawings Then
            main.Plan.ActiveDoc.UndoHistory.PushEnable(False)
            ' The drawing is regenerated and the layer tree rebuilt before its nodes are walked,
            ' so the nodes match the current document.
            main.Plan.ActiveDoc.CommandAction.RegenAll()
            main.Plan.LayersTree1.RebuildTree()
            ' The selected layer node is saved so it can be selected again after printing.
            Dim SelectedNode As TreeNode = main.Plan.LayersTree1.TreeView1.SelectedNode

            TitleNum += 1
            SubTitleNum = 1

            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)

            PDimportFunctions.SetWaitFormText(N.Text)

            Dim planWaterMark As String = main.Plan.WaterMark
            Dim planWaterMarkColor = main.Plan.WaterMarkColor
            Dim planWaterMarkTransparency = main.Plan.WaterMarkTransparency

            ' Same watermark override as the schematics: it applies only when the user entered a
            ' watermark, and opacity is turned into transparency.
            If UserWaterMark IsNot Nothing AndAlso UserWaterMark.Length > 0 Then
                main.Plan.WaterMark = UserWaterMark
                main.Plan.WaterMarkColor = WaterMarkColour
                main.Plan.WaterMarkTransparency = 255 - WaterMarkOpacity
            End If

            For Each layerNode As TreeNode In main.Plan.LayersTree1.TreeView1.Nodes
                ' Each top-level layer node is printed with an empty prefix. SubTitleNum goes up
                ' once per node whether or not pages were added.
                PlanReportsPrint("", layerNode, TitleNum, SubTitleNum, nextPage, progress, reportsToMerge, pages)
                SubTitleNum += 1
            Next
            ' The plan's own watermark settings are put back after all layers are printed.
            main.Plan.WaterMark = planWaterMark
            main.Plan.WaterMarkColor = planWaterMarkColor
            main.Plan.WaterMarkTransparency = planWaterMarkTransparency

            main.Plan.LayersTree1.TreeView1.SelectedNode = SelectedNode

            main.Plan.ActiveDoc.UndoHistory.PopEnable()

            progressV += 1
        End If
    End Sub
End Class
