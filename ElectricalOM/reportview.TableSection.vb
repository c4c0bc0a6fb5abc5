' Builds one numbered section of a combined report for a single checked tree node, choosing the
' content from the report type held in the node's Tag. Each matching branch increments TitleNum,
' resets SubTitleNum to 1, and records a heading in pages with the value {page, True}; subsections
' are recorded with {page, False}. NodesPageNum stores the heading's page for the node. Report
' objects are appended to reportsToMerge in the same order as their pages entries, and where this
' method adds a report it advances nextPage by one. The ByRef counters carry numbering across
' calls for successive nodes, and progressV rises once for each section that is built.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraReports.UI.PivotGrid
Imports Electricalad.ADMD.ADMDModels
Imports ElectricalOM.ADMD
Imports ElectricalOM.PDimportFunctions
Imports ElectricalOMCommon
Imports JalnoRix
Imports PelmeRa
Imports PelmeRa.Primitives
Imports Newtonsoft.Json

Partial Public Class reportview
    Inherits UserControl

    ''' <summary>
    ''' An unchecked node produces nothing, because every branch tests N.Checked. Example for a
    ''' per-supply branch: entering with TitleNum = 3 and nextPage = 10 for MaximumDemand, with two
    ''' root supplies that have a MainDb, gives "4. &lt;node text&gt;" at page 10, "4.1.
    ''' &lt;description&gt; &lt;supply&gt;" at page 10 and "4.2. ..." at page 11. It leaves TitleNum
    ''' = 4, SubTitleNum = 3 and nextPage = 12. The heading shares its page with the first
    ''' subsection because adding the heading never advances nextPage.
    ''' </summary>
    Private Sub AddTableSection(ByVal N As TreeNode, ByRef TitleNum As Integer, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef progressV As Integer, pages As Dictionary(Of String, Object()), reportsToMerge As ReportParts)


        ' The Tag is converted to EnumReportType once, and every block below compares against this
        ' value, so the section built depends only on the Tag and on whether the node is checked.
        Dim rtp As EnumReportType = N.Tag
        If N.Checked AndAlso rtp = EnumReportType.ExtraDocuments Then
            ' When the list is Nothing or empty, the whole extra-documents section is skipped,
            ' including the progressV increment, so no heading appears without content.
            If Not main.ProjectData.ExtraDocumentForReport Is Nothing AndAlso main.ProjectData.ExtraDocumentForReport.Count > 0 Then
                PDimportFunctions.SetWaitFormText(N.Text)
                ' There are two numbering layouts: in per-page mode each included document becomes
                ' its own top-level entry, and otherwise one numbered heading groups the documents
                ' as subsections.
                If main.ProjectData.ExtraDocPerPage Then
                    ' The node's page is recorded before any document is added, so it points at
                    ' the page of the first document.
                    NodesPageNum.Add(N, nextPage)
                    ' This heading has no number and is keyed by the title text alone; because
                    ' pages is a Dictionary, Add throws if that exact text is already a key.
                    ' Example: TitleNum = 2, nextPage = 5 and two included documents A and B give
                    ' the heading at 5, "3. A" at 5 and "4. B" at 6, leaving TitleNum = 4 and
                    ' nextPage = 7.
                    pages.Add(main.ProjectData.ExtraDocumentForReportTite, {nextPage, True})
                    For Each ed In main.ProjectData.ExtraDocumentForReport
                        If Not ed.Excluded Then
                            ' Each included document uses up a top-level number, so later sections
                            ' continue numbering after the last document rather than after the
                            ' heading.
                            TitleNum += 1
                            pages.Add(TitleNum & ". " & ed.Description, {nextPage, False})
                            SubTitleNum = 1
                            Dim r As New AbbreviationsReport
                            ' Each document is wrapped in an AbbreviationsReport that takes its
                            ' data from GetCalcSymbolsDataSet for that document and its PDF
                            ' content from ed.ToPdf. It is added through AddNoWatermark, whereas
                            ' the other sections use Add.
                            r.DataSource = ReportDataSetFunctions.GetCalcSymbolsDataSet(main, ed)
                            r.XrPdfContent1.Source = ed.ToPdf
                            reportsToMerge.AddNoWatermark(r)
                            ' nextPage advances by exactly one per document, whatever the length
                            ' of the document's PDF content.
                            nextPage += 1
                        End If
                    Next
                Else
                    ' In the grouped layout the whole set gets one number; for example, TitleNum 2
                    ' becomes 3 and the documents are keyed "3.1.Description", "3.2.Description",
                    ' and so on.
                    TitleNum += 1
                    pages.Add(TitleNum & ". " & main.ProjectData.ExtraDocumentForReportTite, {nextPage, True})
                    NodesPageNum.Add(N, nextPage)
                    SubTitleNum = 1
                    For Each ed In main.ProjectData.ExtraDocumentForReport
                        ' An excluded document is skipped without using up a subsection number or
                        ' a page.
                        If Not ed.Excluded Then
                            Dim r As New AbbreviationsReport
                            r.DataSource = ReportDataSetFunctions.GetCalcSymbolsDataSet(main, ed)
                            r.XrPdfContent1.Source = ed.ToPdf
                            reportsToMerge.AddNoWatermark(r)
                            pages.Add(TitleNum & "." & SubTitleNum & "." & ed.Description, {nextPage, False})
                            SubTitleNum += 1
                            nextPage += 1
                        End If
                    Next
                End If
                ' progressV is counted once for the whole extra-documents section, however many
                ' documents it holds.
                progressV += 1
            End If
        End If

        ' The main-supply section gives each root supply one ActiveSupplyReport subsection.
        ' Identical parallel sources are merged under a single title, and each non-identical
        ' parallel source gets its own extra page.
        If N.Checked AndAlso rtp = EnumReportType.MainSupply Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            ' This list tracks supplies already covered. A parallel sibling that was reported with
            ' an earlier supply, or given its own non-identical parallel page, is therefore not
            ' reported again when the outer loop reaches it.
            Dim processedBoards As New List(Of ElectricalOMCommon.supply)
            NodesPageNum.Add(N, nextPage)
            ' The For Each casts every root node of main.TreeView1 to supply. A root node of any
            ' other type would raise an InvalidCastException here and in each later per-supply
            ' loop.
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                ' A supply without a MainDb, or one marked hidden, gets no page in this section.
                If Not processedBoards.Contains(sp) AndAlso sp.MainDb IsNot Nothing AndAlso Not sp.IsHidden Then
                    processedBoards.Add(sp)
                    Dim r As New ActiveSupplyReport
                    r.DataSource = ReportDataSetFunctions.GetActiveSupplyReportDataSet(main, sp, sp.MainDb, False, False, Nothing)
                    reportsToMerge.Add(r)
                    Dim title = sp.Text
                    ' Identical parallel sources share one page: the siblings are marked as
                    ' processed and their names are joined. For example, supply A paralleled with
                    ' B gives the title "A + B", and B's own iteration is then skipped.
                    If sp.ParallelSourcesCount > 1 Then
                        For Each ps In sp.ParallelSources
                            If ps IsNot sp Then
                                processedBoards.Add(ps)
                                title &= " + " & ps.Text
                            End If
                        Next
                    End If
                    pages.Add(TitleNum & "." & SubTitleNum & ". " & title, {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1
                    'Parallel sources that ar not identical
                    For Each ps In sp.ParallelNonIndenticalSources
                        If ps IsNot sp Then
                            If ps.MainDbForParallelSource IsNot Nothing Then
                                Dim pr As New ActiveSupplyReport
                                ' DirectCast requires the Tag to be a SwitchBoardOM; any other
                                ' object throws an InvalidCastException.
                                Dim swb = DirectCast(ps.MainDbForParallelSource.Tag, SwitchBoardOM)
                                For Each wbSupply In swb.Supplies
                                    ' Supplies and Switchboards are read as parallel lists. The
                                    ' switchboard at the same index as the supply whose TreeNode
                                    ' is ps provides the tree node that is passed as the board for
                                    ' the data set.
                                    If wbSupply.TreeNode Is ps Then
                                        processedBoards.Add(ps)
                                        pr.DataSource = ReportDataSetFunctions.GetActiveSupplyReportDataSet(main, ps, swb.Switchboards(swb.Supplies.IndexOf(wbSupply)).TreeNode, False, False, Nothing)
                                        ' The loads panel is hidden on these parallel-supply
                                        ' pages.
                                        pr.XrPanelLoads.Visible = False
                                        reportsToMerge.Add(pr)
                                        ' Example: with TitleNum 2 and SubTitleNum already 2 after
                                        ' the main supply's page, a non-identical source named G
                                        ' adds "2.2. Parallel supply G" and moves SubTitleNum to
                                        ' 3.
                                        pages.Add(TitleNum & "." & SubTitleNum & ". Parallel supply " & ps.Text, {nextPage, False})
                                        SubTitleNum += 1
                                        nextPage += 1
                                    End If
                                Next
                            Else
                                Continue For
                            End If
                        End If

                    Next
                End If
            Next
            progressV += 1
        End If

        ' This loop has neither a processedBoards check nor an IsHidden check. Every root supply
        ' with a MainDb therefore gets its own page, including hidden supplies and each member of
        ' a parallel group.
        If N.Checked AndAlso rtp = EnumReportType.MaximumDemand Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            ' The recorded page equals the first subsection's page, because nextPage has not moved
            ' since the heading was added.
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    Dim r As New ADMDReport
                    ' This is the same data-set call as in the main-supply section, except that
                    ' the fourth argument is True here.
                    r.DataSource = ReportDataSetFunctions.GetActiveSupplyReportDataSet(main, sp, sp.MainDb, True, False, Nothing)
                    reportsToMerge.Add(r)
                    Dim title = sp.Text
                    If sp.ParallelSourcesCount > 1 Then
                        For Each ps In sp.ParallelSources
                            If ps IsNot sp Then
                                title &= " + " & ps.Text
                            End If
                        Next
                    End If
                    ' The subsection title places the text returned by ReportDescription for
                    ' MaximumDemand between the number and the supply name.
                    pages.Add(TitleNum & "." & SubTitleNum & ". " & ReportDescription(EnumReportType.MaximumDemand) & " " & title, {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1
                End If
            Next

            progressV += 1
        End If
        ' The load-schedule style sections differ only in which of the six trailing Boolean
        ' arguments to AddBoardCircuitsSheduleReport are True. None is True here; the simple form
        ' sets the second, simple 2 the third, conductor energy losses the fourth, short-circuit
        ' scenarios the fifth, incomers the first, and the ATS schedule the first and sixth.
        If N.Checked AndAlso rtp = EnumReportType.DBLoadSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    ' After the heading, this branch never changes SubTitleNum or nextPage itself.
                    ' The counters, pages and reportsToMerge are handed to the helper once for
                    ' each root supply that has a MainDb.
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, False, False, False, False, False)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.DBLoadScheduleSimple Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, True, False, False, False, False)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.DBLoadScheduleSimple2 Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, False, True, False, False, False)
                End If
            Next
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.ShortCircuitScenarios Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, False, False, False, True, False)
                End If
            Next
            progressV += 1
        End If

        ' The equipment type loads section calls its own helper for each root supply instead of
        ' the board schedule helper.
        If N.Checked AndAlso rtp = EnumReportType.EquipmentTypeLoads Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddEquipmentTypeLoadsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.ConductorEnergyLosses Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False, False, False, True, False, False)
                End If
            Next
            progressV += 1
        End If
        ' The cable schedule sections call their helper once for the whole section rather than
        ' once per root supply, so this method does no filtering by supply for them.
        If N.Checked AndAlso rtp = EnumReportType.CablesSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddCablesSheduleReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.CablesSchedule2 Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddCablesSheduleReport2(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.CablesScheduleVD Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddCablesSheduleReportVD(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.CablesScheduleWithSettings Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddCablesSheduleReportWithSettings(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        ' The SPD, BESS and fire-condition cable schedules follow the same pattern: one helper
        ' call for the whole section after the heading.
        If N.Checked AndAlso rtp = EnumReportType.SPDSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddSPDScheduleReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.BESSSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddBESSScheduleReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.CablesInFireConditions Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddCablesInFireConditionsSheduleReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.DBLoadScheduleWithIncomers Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, True, False, False, False, False, False)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.ATSSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, True, False, False, False, False, True)
                End If
            Next
            progressV += 1
        End If
        ' The board-based sections pass the BoardInfos collection to their helper instead of
        ' looping over the root supplies.
        If N.Checked AndAlso rtp = EnumReportType.BoardsSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddBoardsSheduleReport(BoardInfos, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.ListOfSourcesAndDistributionEquipment Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddListOfSourcesAndDistributionEquipmentReport(BoardInfos, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        ' The harmonics section, and the sections that follow it in the same style, make one
        ' helper call for each root supply that has a MainDb.
        If N.Checked AndAlso rtp = EnumReportType.HarmonicAssessment Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddHarmonicsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        ' The 1stFault and 2ndFault touch-voltage sections build their headings the same way but
        ' call different helpers, AddITSystemTVReport1stFault and AddITSystemTVReport.
        If N.Checked AndAlso rtp = EnumReportType.ITSystemTouchVoltage1stFault Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddITSystemTVReport1stFault(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.ITSystemTouchVoltage2ndFault Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddITSystemTVReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.LoadDensities Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            ' The loading densities section iterates BoardInfos rather than the root supplies and
            ' skips entries whose DB is Nothing.
            For Each N1 As RootContainer.BoardInfo In BoardInfos
                If N1.DB IsNot Nothing Then
                    Dim d = N1.DB
                    AddLoadingDensitiesReport(d, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.EquipmentTag Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddEqTagReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1

        End If
        ' The BTS tap-off, lighting column, brief calculation and voltage drop sections each make
        ' one helper call for each root supply that has a MainDb.
        If N.Checked AndAlso rtp = EnumReportType.BTSTapOffSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBTSSheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.LightingColumnsSchedule Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddLightingColumnsheduleReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.BriefCalculations Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBriefCalcReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.VoltageDropCalculations Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddVoltageDropReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        ' Each arc flash section calls its own helper once for the whole section.
        If N.Checked AndAlso rtp = EnumReportType.ArcFlash Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddArcFlashStudyReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.ArcFlashAnalysis Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddArcFlashAnalysisStudyReport(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.ArcFlashPPECategories Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddArcFlashPPECategoris(TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.AnalyticalCalculations Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            ' VisitedElements is a fresh empty list that exists only while this section is built.
            ' The call for every root supply shares it, and it is set back to Nothing afterwards.
            VisitedElements = New List(Of element)
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddAnalyticalCalculationsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            VisitedElements = Nothing
            progressV += 1

        End If
        If N.Checked AndAlso rtp = EnumReportType.ZsReport Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    ' The final Boolean chooses the Zs report (False) or the selectivity settings
                    ' overview below (True); both sections use AddZsReport.
                    AddZsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, False)
                End If
            Next

            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.SelectivitySettingsOverview Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddZsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, True)
                End If
            Next

            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.Warnings Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            ' hasWarning starts False and is passed to each per-supply call. If it is still False
            ' after all supplies, one placeholder subsection is added, so the section gets a page
            ' even when no warning pages were produced.
            Dim hasWarning = False
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddWarningsReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, hasWarning)
                End If
            Next
            If Not hasWarning Then
                ' Example: with TitleNum 7, no warnings found and no subsections added, this gives
                ' "7.1. Project warnings" on the current nextPage, after which nextPage advances
                ' by one.
                pages.Add(TitleNum & "." & SubTitleNum & ". Project warnings", {nextPage, False})
                ' The placeholder report takes a data set built with Nothing in place of a board,
                ' and its NoWarnings parameter is set to True.
                Dim wsh = ReportDataSetFunctions.GetWarningsReportDataSet(main, Nothing)
                Dim wrpt As New WarningReport()
                wrpt.Parameters("NoWarnings").Value = True
                wrpt.DataSource = wsh
                reportsToMerge.Add(wrpt)
                nextPage += 1
            End If
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.CircuitNotes Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            ' This uses the same fallback as the warnings section: addedCSchedule starts False,
            ' and if it is still False a placeholder "Circuit Notes" subsection is added. That
            ' placeholder CircuitNotesReport also sets a parameter named NoWarnings.
            Dim addedCSchedule = False
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddCircuitNotesReport(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge, addedCSchedule)
                End If
            Next
            If Not addedCSchedule Then
                pages.Add(TitleNum & "." & SubTitleNum & ". Circuit Notes", {nextPage, False})
                Dim wsh = ReportDataSetFunctions.GetCircuitNotesReportDataSet(main, Nothing)
                Dim wrpt As New CircuitNotesReport()
                wrpt.Parameters("NoWarnings").Value = True
                wrpt.DataSource = wsh
                reportsToMerge.Add(wrpt)
                nextPage += 1
            End If

            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.BillOfQuantities Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            ' The bill of quantities sections pass the node text to their helper along with the
            ' counters, and each calls its helper once per section.
            AddBillofquantitiesReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.BillOfQuantitiesByType Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddBillofquantitiesByTypeReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        If N.Checked AndAlso rtp = EnumReportType.GEMCReaders Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddGEMCReadersReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If
        ' The kWh consumption section calls its own schedule helper for each root supply that has
        ' a MainDb.
        If N.Checked AndAlso rtp = EnumReportType.kWhoursConsumption Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            For Each sp As ElectricalOMCommon.supply In main.TreeView1.Nodes
                If sp.MainDb IsNot Nothing Then
                    AddBoardCircuitsSheduleReportkWhoursConsumption(sp.MainDb, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
                End If
            Next
            progressV += 1
        End If
        ' Like the bill of quantities sections, the load types, plan materials and plan symbol
        ' summary sections pass N.Text to their helpers and call them once.
        If N.Checked AndAlso rtp = EnumReportType.LoadTypes Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddLoadTypesReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.PlanMaterials Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddPlanListOfMaterialsReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

        If N.Checked AndAlso rtp = EnumReportType.PlanSymbolsSummary Then
            PDimportFunctions.SetWaitFormText(N.Text)
            TitleNum += 1
            SubTitleNum = 1
            pages.Add(TitleNum & ". " & N.Text, {nextPage, True})
            NodesPageNum.Add(N, nextPage)
            AddPlanSymbolSummaryReport(N.Text, TitleNum, watermark, SubTitleNum, nextPage, pages, reportsToMerge)
            progressV += 1
        End If

    End Sub

End Class
