' Builds the sections of a merged project report. Each Add…Report method obtains one XtraReport
' and binds it to a dataset built from Me.main. It appends the report to reportsToMerge and
' records a contents entry in Pages, whose value is {nextPage, False}. SubTitleNum and nextPage
' are ByRef counters that every added section advances by exactly one, so callers must thread the
' same variables through successive calls for numbering and page positions to stay consecutive.
' The per-board methods recurse depth-first into child electrical database nodes, so a board's
' sub-boards are numbered right after it. Several methods skip boards through SkipReportDB and
' contitionForDBPage, or add nothing when their dataset builder returns Nothing.
Imports System.Runtime.Intrinsics
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraSpreadsheet.Commands
Imports ElectricalOM.DialogsAndForms
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa

Partial Public Class reportview
    Inherits UserControl

    ''' <summary>
    ''' Adds one list section covering every board in dbs, built as a single dataset. The section is
    ''' always added, with no skip or empty check.
    ''' </summary>
    Private Sub AddListOfSourcesAndDistributionEquipmentReport(ByVal dbs As List(Of PelmeRa.RootContainer.BoardInfo), _
                                                               ByVal TitleNum As Integer, _
                                                               ByVal watermark As String, _
                                                               ByRef SubTitleNum As Integer, _
                                                               ByRef nextPage As Integer, _
                                                               ByRef Pages As Dictionary(Of String, Object()), _
                                                               ByRef reportsToMerge As ReportParts)
        Dim SourcesAndDistributionEquipmentReport As New SupplyAndDBsList
        ' The whole BoardInfo list goes to the builder at once, so this produces one section
        ' rather than one per board.
        SourcesAndDistributionEquipmentReport.DataSource = ReportDataSetFunctions.GetAddSupplyAndDBReportDataSet(Me.main, dbs)
        reportsToMerge.Add(SourcesAndDistributionEquipmentReport)
        ' The description is appended straight after the second dot with no space. With TitleNum 3
        ' and SubTitleNum 2 the key is "3.2." followed by the text. Pages is a Dictionary and Add
        ' throws on a duplicate key, so distinct keys depend on SubTitleNum having been advanced
        ' by every earlier section.
        Pages.Add(TitleNum & "." & SubTitleNum & "." & ReportDescription(EnumReportType.ListOfSourcesAndDistributionEquipment), New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        ' nextPage counts sections, not rendered pages: each section moves it on by one however
        ' long the report turns out.
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one harmonics section for the given board with no skip or empty check.
    ''' </summary>
    Private Sub AddHarmonicsReport(ByVal db As db, _
                    ByVal TitleNum As Integer, _
                    ByVal watermark As String, _
                    ByRef SubTitleNum As Integer, _
                    ByRef nextPage As Integer, _
                    ByRef Pages As Dictionary(Of String, Object()), _
                    ByRef reportsToMerge As ReportParts)

        Dim harmonicsReport As New HarmonicsReport
        ' The third argument is passed as False here; the builder decides what it controls.
        harmonicsReport.DataSource = ReportDataSetFunctions.GetHarmonicsReportDataSet(Me.main, db, False)
        reportsToMerge.Add(harmonicsReport)
        ' Only the numbering forms the key, with no board description. Two harmonics sections
        ' under the same TitleNum therefore rely on SubTitleNum differing to avoid a duplicate-key
        ' exception.
        Pages.Add(TitleNum & "." & SubTitleNum, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds a load-density section for one board only when three guards pass in order. The board
    ''' must pass check_for_Boards_Report, allow spaces, and have at least one space row. The method
    ''' does not recurse into child boards.
    ''' </summary>
    Private Sub AddLoadingDensitiesReport(ByVal db As db, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        If Not check_for_Boards_Report(db) Then Exit Sub
        If Not db.AllowSpaces Then Exit Sub
        ' OrElse short-circuits, so Count is never read when SpaceRows is Nothing. An empty list
        ' is treated the same as a missing one.
        If db.SpaceRows Is Nothing OrElse db.SpaceRows.Count = 0 Then Exit Sub
        Dim report As New LoadDensitiesReport
        report.DataSource = GetLoadingDensitieDataSet(db, Me.main)
        reportsToMerge.Add(report)
        ' The key has a space after the number, for example "3.2. " followed by the board
        ' description, unlike the list and harmonics sections.
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one project-wide equipment-tag section; it takes no board and draws everything from
    ''' Me.main.
    ''' </summary>
    Private Sub AddEqTagReport(ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        Dim EqTagReport As New EqTagReport
        EqTagReport.DataSource = ReportDataSetFunctions.GetEqTagReportDataSet(Me.main)
        reportsToMerge.Add(EqTagReport)
        Pages.Add(TitleNum & "." & SubTitleNum, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one IT-system first-fault section. The db argument is accepted but the dataset is built
    ''' from Me.main alone, so the result does not depend on which board is passed.
    ''' </summary>
    Private Sub AddITSystemTVReport1stFault(ByVal db As db, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        Dim report As New ITSystemTouchVoltageReport1stFault
        report.DataSource = GetITSystemTVReportFirstFaultDataSet(Me.main)
        reportsToMerge.Add(report)
        Pages.Add(TitleNum & "." & SubTitleNum, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one IT-system touch-voltage section for the given board, built from both the project
    ''' and that board.
    ''' </summary>
    Private Sub AddITSystemTVReport(ByVal db As db, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)
        Dim report As New ITSystemTouchVoltageReport
        report.DataSource = GetITSystemTVReportDataSet(Me.main, db)
        reportsToMerge.Add(report)
        Pages.Add(TitleNum & "." & SubTitleNum, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds an analytical-calculation section for this board, then recurses through its child
    ''' electrical database nodes. No SkipReportDB or contitionForDBPage check is applied, so every
    ''' board in the subtree is considered.
    ''' </summary>
    Friend Sub AddAnalyticalCalculationsReport(ByVal db As db, _
                    ByVal TitleNum As Integer, _
                    ByVal watermark As String, _
                    ByRef SubTitleNum As Integer, _
                    ByRef nextPage As Integer, _
                    ByRef Pages As Dictionary(Of String, Object()), _
                    ByRef reportsToMerge As ReportParts)

        Dim report As New AnalyticalCalculationReport
        ' Nothing is passed as the third argument. A Nothing result means the board has no
        ' section, and no counters move.
        report.DataSource = getAnalyticalCalculationsReportDataSet(Me.main, db, Nothing)
        If Not report.DataSource Is Nothing Then
            reportsToMerge.Add(report)
            Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
            SubTitleNum = SubTitleNum + 1
            nextPage = nextPage + 1
        End If
        ' Recursion runs whether or not the parent produced a section, so a board with no data
        ' still lets its children add theirs. Only nodes whose TreeNodeType is electricaldatabase
        ' are descended into.
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddAnalyticalCalculationsReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds either a Zs section or, when devices_settings is True, a devices-settings section for
    ''' this board, then repeats for every child electrical database node. The flag is forwarded so
    ''' the whole subtree uses the same report type.
    ''' </summary>
    Friend Sub AddZsReport(ByVal db As db, _
                    ByVal TitleNum As Integer, _
                    ByVal watermark As String, _
                    ByRef SubTitleNum As Integer, _
                    ByRef nextPage As Integer, _
                    ByRef Pages As Dictionary(Of String, Object()), _
                    ByRef reportsToMerge As ReportParts, _
                    Optional ByVal devices_settings As Boolean = False)

        ' AndAlso means contitionForDBPage is evaluated only for boards that SkipReportDB did not
        ' exclude. SkipReportDB receives the project's ExcludeExisting setting.
        If Not db.SkipReportDB(Me.main.ProjectData.ExcludeExisting) AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) Then
            Dim report As XtraReport
            ' Without devices_settings, a Zs section is produced only when VoltsEarth is strictly
            ' greater than MinVoltsForEarth. With VoltsEarth 40 and MinVoltsForEarth 40 nothing is
            ' added; with 41 a ZsReport is built. Setting devices_settings bypasses this voltage
            ' test entirely.
            If db.VoltsEarth > db.MinVoltsForEarth OrElse devices_settings Then
                If devices_settings Then
                    report = New DevicesSettingsReport
                Else
                    report = New ZsReport
                End If

                report.DataSource = GetZsReportDataSet(Me.main, db, devices_settings)
                ' The report object is created before its dataset is known. When the builder
                ' returns Nothing the report is simply dropped and the counters stay unchanged.
                If Not report.DataSource Is Nothing Then
                    reportsToMerge.Add(report)
                    Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                    SubTitleNum = SubTitleNum + 1
                    nextPage = nextPage + 1
                End If
            End If
        End If
        ' Children are visited even when the parent was skipped or produced no section, so
        ' excluding one board does not hide its sub-boards.
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddZsReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge, devices_settings)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a protective-device commissioning section per board across the tree rooted at db, using
    ''' the same skip and page-condition checks as the Zs section.
    ''' </summary>
    Friend Sub AddProtectiveDevicesCommissioningReport(ByVal db As db, _
                    ByVal TitleNum As Integer, _
                    ByVal watermark As String, _
                    ByRef SubTitleNum As Integer, _
                    ByRef nextPage As Integer, _
                    ByRef Pages As Dictionary(Of String, Object()), _
                    ByRef reportsToMerge As ReportParts)

        If Not db.SkipReportDB(Me.main.ProjectData.ExcludeExisting) AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) Then
            ' The dataset is built first and the report is only constructed when it is not
            ' Nothing. Boards without commissioning data add nothing and leave numbering
            ' untouched.
            Dim dataset = GetProtecticeDevicesCommissioningReportDataSet(Me.main, db)
            If Not dataset Is Nothing Then
                Dim report As New ProtectiveDevicesCommissioningReport
                report.DataSource = dataset
                reportsToMerge.Add(report)
                Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                SubTitleNum = SubTitleNum + 1
                nextPage = nextPage + 1
            End If
        End If
        ' Depth-first: a board's children are numbered immediately after it and before its later
        ' siblings.
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddProtectiveDevicesCommissioningReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Overload that walks a flat list of BoardInfo entries in list order instead of recursing
    ''' through the tree. It applies only the null and SkipReportDB checks, not contitionForDBPage.
    ''' </summary>
    Friend Sub AddProtectiveDevicesCommissioningReport(ByVal dbs As List(Of PelmeRa.RootContainer.BoardInfo), _
                    ByVal TitleNum As Integer, _
                    ByVal watermark As String, _
                    ByRef SubTitleNum As Integer, _
                    ByRef nextPage As Integer, _
                    ByRef Pages As Dictionary(Of String, Object()), _
                    ByRef reportsToMerge As ReportParts)
        ' One list instance is created before the loop and the same instance is passed to every
        ' dataset call. Whatever the builder records in it for one board is therefore visible when
        ' later boards are processed.
        Dim ExistingEquipmentAddresses As New List(Of element)
        For Each dba In dbs
            ' OrElse ensures SkipReportDB is never called on a missing DB; such entries are
            ' skipped without adding a section.
            If dba.DB Is Nothing OrElse dba.DB.SkipReportDB(Me.main.ProjectData.ExcludeExisting) Then Continue For
            Dim dataset = GetProtecticeDevicesCommissioningReportDataSet(Me.main, dba, ExistingEquipmentAddresses)
            If Not dataset Is Nothing Then
                Dim report As New ProtectiveDevicesCommissioningReport
                report.DataSource = dataset
                reportsToMerge.Add(report)
                ' The key uses the description of the wrapped DB, not of the BoardInfo entry
                ' itself.
                Pages.Add(TitleNum & "." & SubTitleNum & ". " & dba.DB.Description, New Object() {nextPage, False})
                SubTitleNum = SubTitleNum + 1
                nextPage = nextPage + 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a mobile test-results section per board across the subtree, with the same skip,
    ''' page-condition and empty-dataset rules as the commissioning section.
    ''' </summary>
    Friend Sub AddMobileEOMTestResultsReport(ByVal db As db, _
            ByVal TitleNum As Integer, _
            ByVal watermark As String, _
            ByRef SubTitleNum As Integer, _
            ByRef nextPage As Integer, _
            ByRef Pages As Dictionary(Of String, Object()), _
            ByRef reportsToMerge As ReportParts)

        If Not db.SkipReportDB(Me.main.ProjectData.ExcludeExisting) AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) Then
            Dim dataset = GetMobileEOMTestResultsReportDataSet(Me.main, db)
            If Not dataset Is Nothing Then
                Dim report As New MobileEOMTestResultsReport
                report.DataSource = dataset
                reportsToMerge.Add(report)
                Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                SubTitleNum = SubTitleNum + 1
                nextPage = nextPage + 1
            End If
        End If
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddMobileEOMTestResultsReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Adds a warnings section per board across the subtree and reports through warnings_found
    ''' whether any board produced one.
    ''' </summary>
    Friend Sub AddWarningsReport(ByVal db As db, _
            ByVal TitleNum As Integer, _
            ByVal watermark As String, _
            ByRef SubTitleNum As Integer, _
            ByRef nextPage As Integer, _
            ByRef Pages As Dictionary(Of String, Object()), _
            ByRef reportsToMerge As ReportParts, _
            ByRef warnings_found As Boolean)

        If Not db.SkipReportDB(Me.main.ProjectData.ExcludeExisting) AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) Then
            Dim dataset = GetWarningsReportDataSet(Me.main, db)
            If Not dataset Is Nothing Then
                ' The flag is only ever set to True and never reset, so the caller must start it
                ' at False. Because it is passed ByRef through the recursion, a warning on any
                ' descendant board sets it for the whole run.
                warnings_found = True
                Dim report As New WarningReport
                report.DataSource = dataset
                reportsToMerge.Add(report)
                Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                SubTitleNum = SubTitleNum + 1
                nextPage = nextPage + 1
            End If
        End If
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddWarningsReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge, warnings_found)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a circuit-notes section per board across the subtree. nodes_found is set to True when
    ''' at least one board has notes, and the caller must initialise it to False.
    ''' </summary>
    Friend Sub AddCircuitNotesReport(ByVal db As db, _
                      ByVal TitleNum As Integer, _
                      ByVal watermark As String, _
                      ByRef SubTitleNum As Integer, _
                      ByRef nextPage As Integer, _
                      ByRef Pages As Dictionary(Of String, Object()), _
                      ByRef reportsToMerge As ReportParts, _
                      ByRef nodes_found As Boolean)

        If Not db.SkipReportDB(Me.main.ProjectData.ExcludeExisting) AndAlso ElectricalOMCommon.db.contitionForDBPage(db, True) Then
            Dim dataset = GetCircuitNotesReportDataSet(Me.main, db)
            If Not dataset Is Nothing Then
                nodes_found = True
                ' Circuit notes are rendered with the WarningReport layout, bound to the
                ' circuit-notes dataset instead of the warnings one.
                Dim report As New WarningReport
                report.DataSource = dataset
                reportsToMerge.Add(report)
                Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
                SubTitleNum = SubTitleNum + 1
                nextPage = nextPage + 1
            End If
        End If
        For Each n As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.electricaldatabase Then
                AddCircuitNotesReport(n, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge, nodes_found)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds one project-wide load-types section. The Title argument supplies the descriptive part
    ''' of the contents key.
    ''' </summary>
    Private Sub AddLoadTypesReport(ByVal Title As String, _
                             ByVal TitleNum As Integer, _
                             ByVal watermark As String, _
                             ByRef SubTitleNum As Integer, _
                             ByRef nextPage As Integer, _
                             ByRef Pages As Dictionary(Of String, Object()), _
                             ByRef reportsToMerge As ReportParts)

        Dim LoadTypesReport As New LoadTypesReport
        LoadTypesReport.DataSource = ReportDataSetFunctions.GetLoadTypesReportDataset(Me.main)
        reportsToMerge.Add(LoadTypesReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & Title, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one bill-of-quantities section for the whole project, titled by the Title argument.
    ''' </summary>
    Private Sub AddBillofquantitiesReport(ByVal Title As String, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        Dim BillofQuantitiesReport As New BillofQuantitiesReport
        ' The dataset comes from CustomReportInitializer with False as its second argument; the
        ' same call shape is used for the by-type variant below.
        BillofQuantitiesReport.DataSource = CustomReportInitializer.getBillOfQuantitiesDataSet(Me.main, False)
        reportsToMerge.Add(BillofQuantitiesReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & Title, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub


    ''' <summary>
    ''' Adds one bill-of-quantities section grouped by type, titled by the Title argument, with no
    ''' emptiness check.
    ''' </summary>
    Private Sub AddBillofquantitiesByTypeReport(ByVal Title As String, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)


        Dim BillofQuantitiesByTypeReport As New BillofQuantitiesByTypeReport
        BillofQuantitiesByTypeReport.DataSource = CustomReportInitializer.getBillOfQuantitiesByTypeDataSet(Me.main, False)
        reportsToMerge.Add(BillofQuantitiesByTypeReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & Title, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one GEMC readers section for the boards held in the class-level BoardInfos, not a list
    ''' passed in by the caller.
    ''' </summary>
    Private Sub AddGEMCReadersReport(ByVal Title As String, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        Dim GEMCReadersReport As New GEMCReadersReport
        GEMCReadersReport.DataSource = GetGEMCReadersReportDataSet(Me.main, BoardInfos, False)
        reportsToMerge.Add(GEMCReadersReport)
        ' The key text comes from ReportDescription for the GEMC readers type, so the Title
        ' argument does not affect this entry.
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & ReportDescription(EnumReportType.GEMCReaders), New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub


    ''' <summary>
    ''' Adds the plan's list-of-materials section. The report object comes ready-made from
    ''' Me.main.Plan, so no DataSource is assigned here.
    ''' </summary>
    Private Sub AddPlanListOfMaterialsReport(ByVal Title As String, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)

        Dim PlanListOfMaterialsReport As JalnoRix.PlanItemsReport = Me.main.Plan.getListOfMaterialsReport
        reportsToMerge.Add(PlanListOfMaterialsReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & Title, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds the plan symbol-summary section. The report is produced by the shared
    ''' getSymbolsSummaryReport function from Me.main.Plan and added as returned.
    ''' </summary>
    Private Sub AddPlanSymbolSummaryReport(ByVal Title As String, _
                        ByVal TitleNum As Integer, _
                        ByVal watermark As String, _
                        ByRef SubTitleNum As Integer, _
                        ByRef nextPage As Integer, _
                        ByRef Pages As Dictionary(Of String, Object()), _
                        ByRef reportsToMerge As ReportParts)
        Dim PlanSymbolSummaryReport As JalnoRix.SymbolsSummaryReport = JalnoRix.SymbolsSummary.getSymbolsSummaryReport(Me.main.Plan)
        reportsToMerge.Add(PlanSymbolSummaryReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & Title, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1
    End Sub

    ''' <summary>
    ''' Adds one power-factor-correction section for a single element. The key carries the element's
    ''' description, so calling this once per correction element gives one titled entry each.
    ''' </summary>
    Private Sub AddPowerFactorCorrectionReport(ByVal pfc As element, _
                            ByVal TitleNum As Integer, _
                            ByVal watermark As String, _
                            ByRef SubTitleNum As Integer, _
                            ByRef nextPage As Integer, _
                            ByRef Pages As Dictionary(Of String, Object()), _
                            ByRef reportsToMerge As ReportParts)

        Dim PowerFactorCorrectionReport As New PowerFactorCorrectionReport
        PowerFactorCorrectionReport.DataSource = GetPowerFactorReportDataSet(Me.main, pfc)
        reportsToMerge.Add(PowerFactorCorrectionReport)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & pfc.Description, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1

    End Sub

    ''' <summary>
    ''' Adds one project-wide motor-starting analysis section. Its key is only the numbering, for
    ''' example "3.2", with no descriptive text.
    ''' </summary>
    Private Sub AddMotorStartingAnalysisReport(ByVal TitleNum As Integer, _
                         ByVal watermark As String, _
                         ByRef SubTitleNum As Integer, _
                         ByRef nextPage As Integer, _
                         ByRef Pages As Dictionary(Of String, Object()), _
                         ByRef reportsToMerge As ReportParts)
        Dim report As New MotorStartingAnalysisReport
        report.DataSource = ReportDataSetFunctions.GetMotorStartingAnalysisReport(Me.main)
        reportsToMerge.Add(report)
        Pages.Add(TitleNum & "." & SubTitleNum, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1
    End Sub

End Class
