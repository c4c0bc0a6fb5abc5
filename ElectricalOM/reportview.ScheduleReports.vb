' Builds the per-section reports that are merged into one combined report, and the
' table-of-contents entries that go with them. Each method creates a DevExpress report object and
' fills its DataSource from ReportDataSetFunctions. It then appends the report to reportsToMerge
' and adds a Pages entry keyed "TitleNum.SubTitleNum. heading" whose value is {nextPage, False}.
' SubTitleNum and nextPage are passed ByRef, so the caller's counters carry on from one call to
' the next, and the order of calls sets the numbering. The per-board methods recurse depth-first
' through child DB nodes, so a parent's page always comes before its children's pages.
Imports DevExpress.XtraPrinting
Imports ElectricalOM.classes1.clsAnnotationDisplay
Imports ElectricalOM.classes1.clsHelper
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports DevExpress.XtraReports.UI
Imports ElectricalOM.ReportsDevExpress
Imports PelmeRa

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Adds one HLDBSchedule page for each board that passes the page condition and is not a
    ''' switchboard, then recurses into child boards. The data set is added even when it is Nothing,
    ''' which differs from AddBoardCircuitsSheduleReport. For example, with TitleNum 3, SubTitleNum
    ''' 1 and nextPage 10, a board described as "DB1" gives the key "3.1. DB1" with the value {10,
    ''' False}, and the counters leave as 2 and 11.
    ''' </summary>
    Private Sub AddBoardCircuitsSheduleReportZendeTo(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts, Optional with_incomers As Boolean = False)
        ' The exclusion test applies only to this board's own page. The recursion below still
        ' runs, so the children of a skipped board can still get pages.
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            If db.contitionForDBPage(db, True) AndAlso Not db.isSwitchboard Then
                Dim schedule As New HLDBSchedule
                schedule.DataSource = ReportDataSetFunctions.GetBoardCircuitsScheduleReportDataSetZendeTo(main, db)
                reportsToMerge.Add(schedule)
                ' Dictionary.Add throws on a duplicate key. Keys stay unique only because
                ' SubTitleNum is incremented after every Add.
                Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description,
                          New Object() {nextPage, False})
                SubTitleNum += 1
                nextPage += 1
            End If
        End If
        ' Only child nodes whose TreeNodeType is DB are visited. Other circuit nodes under the
        ' board are ignored here.
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                AddBoardCircuitsSheduleReportZendeTo(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages,
                            reportsToMerge, with_incomers)
            End If
        Next
    End Sub

    ''' <summary>
    ''' This is the switchboard counterpart of the method above. It takes the same data set function
    ''' but uses the HLSWSchedule layout, and it is limited by the extra conditions below.
    ''' </summary>
    Private Sub AddSWCircuitsSheduleReportZendeTo(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts, Optional with_incomers As Boolean = False)
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            ' A page is produced only for a switchboard whose kind is the string "0" and which is
            ' neither a bus-bar trunking section nor a bus-bar trunking system. Switchboards of
            ' any other kind still recurse but get no page.
            If db.contitionForDBPage(db, True) AndAlso db.isSwitchboard _
                AndAlso db.kind = "0" AndAlso Not db.BusBarTrunkingSection _
                AndAlso Not db.BusBarTrunkingSystem Then
                Dim schedule As New HLSWSchedule
                schedule.DataSource = ReportDataSetFunctions.GetBoardCircuitsScheduleReportDataSetZendeTo(main, db)
                reportsToMerge.Add(schedule)
                Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description,
                          New Object() {nextPage, False})
                SubTitleNum += 1
                nextPage += 1
            End If
        End If
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                AddSWCircuitsSheduleReportZendeTo(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages, _
                            reportsToMerge, with_incomers)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds an equipment-type loads page for each board and then recurses. Unlike the other
    ''' per-board methods, it applies no exclusion or page-condition check, so every DB node reached
    ''' is considered.
    ''' </summary>
    Private Sub AddEquipmentTypeLoadsReport(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule = New EquipmentTypeTotalLoadsReport
        schedule.DataSource = ReportDataSetFunctions.GetEqTypeLoadsReportDataSet(db, main)
        ' A board whose data set comes back as Nothing gets no page, and the counters stay
        ' unchanged for the next board.
        If schedule.DataSource IsNot Nothing Then
            reportsToMerge.Add(schedule)
            Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description,
                      New Object() {nextPage, False})
            SubTitleNum += 1
            nextPage += 1
        End If
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then AddEquipmentTypeLoadsReport(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages,
                                                                                             reportsToMerge)
        Next
    End Sub

    ''' <summary>
    ''' Chooses one of several circuit schedule layouts from the optional flags, which are checked
    ''' in a fixed priority. with_incomers wins first, then simple, simple2, energyloss,
    ''' ShortCircuitScenarios, and finally the default layout. All flags are forwarded unchanged to
    ''' the data set function and to the recursion. For example, simple=True with energyloss=True
    ''' gives the simple layout, but the data is still fetched with energyloss=True.
    ''' </summary>
    Private Sub AddBoardCircuitsSheduleReport(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts, Optional with_incomers As Boolean = False, Optional simple As Boolean = False, Optional simple2 As Boolean = False, Optional energyloss As Boolean = False, Optional ShortCircuitScenarios As Boolean = False, Optional ats_schedules As Boolean = False)
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            If db.contitionForDBPage(db, True) Then
                Dim n As Boolean = True
                Dim schedule As Object
                ' Under with_incomers, ats_schedules switches to the ATS layout. In that case only
                ' boards that are transfer switches produce a page, and every other board is
                ' skipped through n.
                If with_incomers Then
                    If ats_schedules Then
                        schedule = New ATSScheduleReport
                        n = db.IsTransferSwitch
                    Else
                        schedule = New BoardScheduleReportPortrade
                    End If
                ElseIf simple Then
                    schedule = New BoardScheduleReportSimple
                ElseIf simple2 Then
                    schedule = New BoardScheduleReportSimple2
                ElseIf energyloss Then
                    schedule = New BoardScheduleReportEnergyLosses
                ElseIf ShortCircuitScenarios Then
                    schedule = New BoardScheduleIscScenarios
                Else
                    schedule = New BoardScheduleReport
                End If

                ' n stays True for every layout except the ATS one, so this check filters only ATS
                ' schedules.
                If n Then
                    schedule.DataSource = ReportDataSetFunctions.GetBoardCircuitsScheduleReportDataSet(main, db, with_incomers, False, energyloss, ShortCircuitScenarios, ats_schedules)
                    ' The entry and the counter increments happen only when a data set was
                    ' returned. This keeps page numbers aligned with the reports that are actually
                    ' merged.
                    If schedule.DataSource IsNot Nothing Then
                        reportsToMerge.Add(schedule)
                        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description,
                                  New Object() {nextPage, False})
                        SubTitleNum += 1
                        nextPage += 1
                    End If
                End If
            End If
        End If

        ' Recursion runs whether or not this board produced a page, and every option is passed
        ' down so the whole subtree uses the same layout.
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                AddBoardCircuitsSheduleReport(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages, _
                            reportsToMerge, with_incomers, simple, simple2, energyloss, ShortCircuitScenarios, ats_schedules)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a yearly kWh consumption page for each qualifying board. It uses the same data set
    ''' function as the other board schedules, with only the second flag set to True.
    ''' </summary>
    Private Sub AddBoardCircuitsSheduleReportkWhoursConsumption(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            If db.contitionForDBPage(db, True) Then
                Dim schedule As New BoardScheduleReportkWhYear
                schedule.DataSource = ReportDataSetFunctions.GetBoardCircuitsScheduleReportDataSet(main, db, False, True, False, False, False)
                ' The report is added without checking whether its data set is Nothing, so every
                ' board that passes the page condition takes a page number.
                reportsToMerge.Add(schedule)
                Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description,
                          New Object() {nextPage, False})
                SubTitleNum += 1

                nextPage += 1
            End If
        End If
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                AddBoardCircuitsSheduleReportkWhoursConsumption(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages, _
                            reportsToMerge)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a single cable schedule page for the whole project, using BoardInfos rather than one
    ''' board. This variant passes all three data set flags as False.
    ''' </summary>
    Private Sub AddCablesSheduleReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New CablesScheduleReport
        schedule.DataSource = ReportDataSetFunctions.GetCableScheduleReportDataSet(main, BoardInfos, False, False, False)

        ' The notes subreport is bound to the same data set only when notes are not excluded and
        ' the CircuitNote table has rows. Otherwise the report footer holding it is hidden.
        ' AndAlso short-circuits, so the cast and the row count are evaluated only when notes are
        ' not excluded. The cast also requires the data set to be a CablesScheduleDataSet.
        If Not main.ProjectData.ExcludeAdditionalNotesInCableSchedules AndAlso CType(schedule.DataSource, CablesScheduleDataSet).CircuitNote.Rows.Count > 0 Then
            schedule.XrSubreport1.ReportSource.DataSource = schedule.DataSource
        Else
            schedule.ReportFooter.Visible = False
        End If

        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.CablesSchedule),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' This works the same way as AddCablesSheduleReport and fetches the same data, but it renders
    ''' with the CablesScheduleReport2 layout under the same contents heading.
    ''' </summary>
    Private Sub AddCablesSheduleReport2(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New CablesScheduleReport2
        schedule.DataSource = ReportDataSetFunctions.GetCableScheduleReportDataSet(main, BoardInfos, False, False, False)

        If Not main.ProjectData.ExcludeAdditionalNotesInCableSchedules AndAlso CType(schedule.DataSource, CablesScheduleDataSet).CircuitNote.Rows.Count > 0 Then
            schedule.XrSubreport1.ReportSource.DataSource = schedule.DataSource
        Else
            schedule.ReportFooter.Visible = False
        End If

        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.CablesSchedule),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub


    ''' <summary>
    ''' This is the cable schedule variant titled CablesScheduleVD.
    ''' </summary>
    Private Sub AddCablesSheduleReportVD(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New CablesScheduleReportVD
        ' The third data set flag is True here, where the plain cable schedules pass False.
        schedule.DataSource = ReportDataSetFunctions.GetCableScheduleReportDataSet(main, BoardInfos, False, False, True)

        If Not main.ProjectData.ExcludeAdditionalNotesInCableSchedules AndAlso CType(schedule.DataSource, CablesScheduleDataSet).CircuitNote.Rows.Count > 0 Then
            schedule.XrSubreport1.ReportSource.DataSource = schedule.DataSource
        Else
            schedule.ReportFooter.Visible = False
        End If

        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.CablesScheduleVD),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Uses the standard cable schedule layout, but fetches data with the second flag set and then
    ''' adjusts several cells before adding the report.
    ''' </summary>
    Private Sub AddCablesSheduleReportWithSettings(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New CablesScheduleReport
        schedule.DataSource = ReportDataSetFunctions.GetCableScheduleReportDataSet(main, BoardInfos, False, True, False)

        If Not main.ProjectData.ExcludeAdditionalNotesInCableSchedules AndAlso CType(schedule.DataSource, CablesScheduleDataSet).CircuitNote.Rows.Count > 0 Then
            schedule.XrSubreport1.ReportSource.DataSource = schedule.DataSource
        Else
            schedule.ReportFooter.Visible = False
        End If

        ' The font keeps its existing family and only its size is set to 8. The widths below are
        ' set directly on the named table cells.
        schedule.XrTableCell8.Font = New DevExpress.Drawing.DXFont(schedule.XrTableCell8.Font.Name, 8!)
        schedule.XrTableCell13.WidthF = 200
        schedule.XrTableCell6.WidthF = 200
        schedule.XrTableCell14.WidthF = 200
        schedule.XrTableCell7.WidthF = 200
        schedule.XrTableCell3.WidthF = 100
        schedule.XrTableCell16.WidthF = 100

        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.CablesScheduleWithSettings),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Adds one project-wide battery storage schedule page built from BoardInfos. No emptiness
    ''' check is made, so the page is always counted.
    ''' </summary>
    Private Sub AddBESSScheduleReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New BESSScheduleReport
        schedule.DataSource = ReportDataSetFunctions.GetBESSScheduleReportDataSet(main, BoardInfos)


        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.BESSSchedule),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Adds one project-wide surge protective device schedule page from BoardInfos, and always
    ''' counts it as a page.
    ''' </summary>
    Private Sub AddSPDScheduleReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New SPDScheduleReport
        schedule.DataSource = ReportDataSetFunctions.GetSPDScheduleReportDataSet(main, BoardInfos)


        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.SPDSchedule),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Adds the fire-conditions cable page using the VoltageDropFire layout.
    ''' </summary>
    Private Sub AddCablesInFireConditionsSheduleReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New VoltageDropFire
        ' The first flag is True here, where every other cable schedule in this file passes False.
        schedule.DataSource = ReportDataSetFunctions.GetCableScheduleReportDataSet(main, BoardInfos, True, False, False)


        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & ReportDescription(EnumReportType.CablesInFireConditions),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Arc flash Addition 
    ''' </summary>
    ''' <param name="TitleNum"></param>
    ''' <param name="watermark"></param>
    ''' <param name="SubTitleNum"></param>
    ''' <param name="nextPage"></param>
    ''' <param name="Pages"></param>
    ''' <param name="reportsToMerge"></param>
    Private Sub AddArcFlashStudyReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        ' Fetches the arc flash study data from main alone and does not walk the tree, so this
        ' always adds exactly one page.
        Dim schedule As New ArcFlashReport
        schedule.DataSource = ReportDataSetFunctions.GetArcFlashStudyReportDataSet(main)

        reportsToMerge.Add(schedule)
        ' Unlike the board pages, this heading has no space after the final dot, for example
        ' "5.2.Arc flash results".
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ".Arc flash results",
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub
    ''' <summary>
    ''' Adds the PPE categories page with no DataSource assigned. Whatever it shows comes from the
    ''' report class itself.
    ''' </summary>
    Private Sub AddArcFlashPPECategoris(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim schedule As New ArcFlashPPECategories
        reportsToMerge.Add(schedule)
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ".Arc flash PPE categories",
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub

    ''' <summary>
    ''' Gathers every active ArcCalc in the project and passes them as one list to
    ''' ArchFlashControl.getArcAnalysisReport.
    ''' </summary>
    Private Sub AddArcFlashAnalysisStudyReport(ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        Dim arcs As New List(Of ArcCalc)
        ' Every top-level node of main.TreeView1 is cast to supply by the For Each, so the loop
        ' expects only supply nodes at the root.
        For Each supply As supply In main.TreeView1.Nodes
            If supply.AllowHVProtection() AndAlso supply.UseHVProtection AndAlso supply.ArcCalcMV IsNot Nothing Then
                If supply.ArcCalcMV.Active Then arcs.Add(supply.ArcCalcMV)
            End If
            ' Each supply contributes its own medium-voltage calculation first, then the
            ' calculations of its subtree in tree order through FillArcs.
            If supply.MainDb IsNot Nothing Then FillArcs(arcs, supply)
        Next

        ' If getArcAnalysisReport returns Nothing, neither a report nor a contents entry is added.
        If arcs.Count > 0 Then
            Dim schedule As ArcFlashAnalysisReport = ArchFlashControl.getArcAnalysisReport(arcs, main)
            If schedule IsNot Nothing Then
                reportsToMerge.AddCreated(schedule)

                Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ".Arc flash analysis",
                          New Object() {nextPage, False})
                SubTitleNum += 1
                nextPage += 1
            End If
        Else
            ' When no calculations were found, only a contents entry marked empty is added. No
            ' report is merged, and neither counter is advanced, so the next section reuses the
            ' same subtitle number and page.
            Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ".Arc flash analysis - empty",
                          New Object() {nextPage, False})
        End If
    End Sub

    ''' <summary>
    ''' Appends ArcCalc objects from the subtree below supply to arcs, depth-first. An inactive
    ''' element is skipped together with its whole subtree. al decides whether an element's
    ''' calculations may be listed.
    ''' </summary>
    Sub FillArcs(ByRef arcs As List(Of ArcCalc), supply As System.Windows.Forms.TreeNode)
        ' Each child is cast to element, so every node under a supply or board must be an element.
        For Each el As element In supply.Nodes
            If el.IsActive Then
                Dim al As Boolean = True
                ' An element excluded from reports is not listed, but a board excluded this way is
                ' still descended into further down.
                If el.SkipReport(main.ProjectData.ExcludeExisting) Then
                    al = False
                End If
                ' Kind "1000", or an existing calculation whose Isc is exactly 0, also blocks
                ' listing. For example, an active ArcCalc with Isc 0 is left out.
                If el._kind = "1000" OrElse (el.ArcCalc IsNot Nothing AndAlso el.ArcCalc.Isc = 0) Then
                    al = False
                End If
                ' The element's own calculation is checked before the board-level exclusion below.
                ' So for a board, SkipReportDB affects only its isolator and incomer calculations.
                If el.ArcCalc IsNot Nothing AndAlso el.ArcCalc.Active Then
                    If al Then arcs.Add(el.ArcCalc)
                End If

                If TypeOf el Is db Then
                    Dim db As db = el
                    ' Here al can only change from True to False. A board already blocked above
                    ' stays blocked.
                    If db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
                        al = False
                    End If
                    If al AndAlso db.ArcCalcIsolator IsNot Nothing AndAlso db.ArcCalcIsolator.Active Then
                        arcs.Add(db.ArcCalcIsolator)
                    End If
                    If al AndAlso db.ArcCalcIncomer IsNot Nothing AndAlso db.ArcCalcIncomer.Active Then
                        arcs.Add(db.ArcCalcIncomer)
                    End If

                    ' Recursion happens regardless of al, so the children of an excluded board are
                    ' still evaluated on their own.
                    FillArcs(arcs, db)
                ElseIf al Then
                    ' Only non-board elements reach this branch, and their load-end calculation is
                    ' listed under the same al rule.
                    If el.ArcCalcLoadEnd IsNot Nothing AndAlso el.ArcCalcLoadEnd.Active Then
                        arcs.Add(el.ArcCalcLoadEnd)
                    End If
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Bus-bar trunking system (BTS) Addition 
    ''' </summary>
    ''' <param name="db"></param>
    ''' <param name="TitleNum"></param>
    ''' <param name="watermark"></param>
    ''' <param name="SubTitleNum"></param>
    ''' <param name="nextPage"></param>
    ''' <param name="Pages"></param>
    ''' <param name="reportsToMerge"></param>
    Private Sub AddBTSSheduleReport(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        ' Adds a bus-bar trunking page for each board flagged as a trunking system that is not
        ' excluded, then recurses through child boards.
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            If db.BusBarTrunkingSystem Then
                    Dim schedule As New BTSReport()
                    schedule.DataSource = ReportDataSetFunctions.GetBTSReportDataSet(main, db)
                    reportsToMerge.Add(schedule)
                    Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description, New Object() {nextPage, False})
                    SubTitleNum += 1
                    nextPage += 1
            End If
        End If

        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                 AddBTSSheduleReport(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
            End If
        Next
    End Sub

    ''' <summary>
    ''' For each board that is not itself a street light but has street lights, adds one lighting
    ''' column page for each direct child board flagged StreetLight.
    ''' </summary>
    Private Sub AddLightingColumnsheduleReport(ByVal db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
        If Not db.SkipReportDB(main.ProjectData.ExcludeExisting) Then
            ' Street-light boards are child DB nodes, so the recursion below also visits them.
            ' This condition fails for them, which stops their columns from being reported twice.
            If Not db.StreetLight AndAlso db.HasStreetLight Then
                For Each subdb As System.Windows.Forms.TreeNode In db.Nodes
                    ' Each page is built from the street-light child's data.
                    If TypeOf subdb Is db AndAlso CType(subdb, db).StreetLight Then
                        Dim schedule As New LightingColumnsReport()
                        schedule.DataSource = ReportDataSetFunctions.GetLightingColumnReportDataSet(main, subdb)
                        reportsToMerge.Add(schedule)
                        ' The heading uses the parent board's description. Several street-light
                        ' children therefore share the same text, but their keys differ because
                        ' SubTitleNum increments each time.
                        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & ". " & db.Description, New Object() {nextPage, False})
                        SubTitleNum += 1
                        nextPage += 1
                    End If
                Next
            End If
        End If

        ' This second pass over the same children recurses into every child DB, including the
        ' street-light boards handled above.
        For Each subdb As TreeNode In db.Nodes
            If subdb.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then
                AddLightingColumnsheduleReport(subdb, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
            End If
        Next
    End Sub

    '0044174 
    Private Sub AddBoardsSheduleReport(dbs As List(Of PelmeRa.RootContainer.BoardInfo), ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)

        ' Builds one page summarising all boards in dbs, with the data set's flag set to False.
        Dim schedule As New BoardsReport()

        schedule.DataSource = ReportDataSetFunctions.GetBoardsReportDataSet(main, dbs, False)
        reportsToMerge.Add(schedule)
        ' This heading also has no space after the dot, for example "2.4.Boards schedule", if that
        ' is the text ReportDescription returns.
        Pages.Add(CStr(TitleNum) & "." & CStr(SubTitleNum) & "." & ReportDescription(EnumReportType.BoardsSchedule),
                  New Object() {nextPage, False})
        SubTitleNum += 1
        nextPage += 1
    End Sub
    '0044174.
End Class
