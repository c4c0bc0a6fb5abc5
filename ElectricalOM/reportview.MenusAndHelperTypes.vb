' Handles the report view's menu commands for Excel-template reports, template options and extra
' report documents, and refuses PDF printing when printing is not allowed. It also declares helper
' types and the report-type enumeration used by the rest of the class. The shared Excel-report
' handler works in a fixed order: the clicked item picks a template type, the registry may name an
' override template file, and a default file under the working path is used otherwise. The model's
' boards are then filtered into the lists that the ReportFromExcel dialog reads. The floor
' load-density report takes a separate route, through a helper form's grid.
Imports DevExpress.Pdf
Imports Microsoft.Win32
Imports ElectricalOMCommon
Imports PelmeRa

Partial Public Class reportview
    Inherits System.Windows.Forms.UserControl

#Disable Warning IDE0060 ' Remove unused parameter
    ''' <summary>
    ''' One handler serves all nine report items, and the sender is compared by reference to choose
    ''' the template, so a new menu item needs a Handles entry and a branch in each of the If chains
    ''' below.
    ''' </summary>
    Private Sub SwitchboardsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SwitchboardsToolStripMenuItem.Click,
        DistributionBoardsToolStripMenuItem.Click,
        SplitBoardsToolStripMenuItem.Click,
        ToolStripMenuItemEquipmentTag.Click,
        LoadDensitiesFloorSummaryToolStripMenuItem.Click,
        AfterDiversityMaximumDemandToolStripMenuItem.Click,
        LoadDensitiesDetailsToolStripMenuItem.Click,
        CableSchedulesToolStripMenuItem.Click,
        DistributionCableSchedulesToolStripMenuItem.Click
        ' The GetValue calls below use RegKey without a null check, so it must not be Nothing when
        ' this handler runs.
        Dim RegKey As RegistryKey = ElectricalOMCommon.Functions.ValitadeRegistry
        Dim enumExcelTemplateType As ReportFromExcel.EnumExcelTemplateType
        Dim keep_sheets As Boolean = False
        Dim forcedFile As String = Nothing
        ' Each menu item maps to exactly one template type, and that type drives every later
        ' choice: the registry value name, the default file and the board filter.
        If sender Is SwitchboardsToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_SW_SCHEDULE
        ElseIf sender Is DistributionBoardsToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE
        ElseIf sender Is SplitBoardsToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE
        ElseIf sender Is ToolStripMenuItemEquipmentTag Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_EQUIPMENT_TAG
        ElseIf sender Is LoadDensitiesFloorSummaryToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD
        ElseIf sender Is AfterDiversityMaximumDemandToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_ADMD
        ElseIf sender Is LoadDensitiesDetailsToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDESNITY_DETAILS
        ElseIf sender Is CableSchedulesToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES
        ElseIf sender Is DistributionCableSchedulesToolStripMenuItem Then
            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DBCBL_SCHEDULES
        End If

        ' Each report type has its own registry value holding a template path, and only the branch
        ' for the chosen type can set forcedFile. For example, a switchboard schedule with
        ' excel_swb set takes that path, provided the next check finds the file.
        If enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_SW_SCHEDULE AndAlso RegKey.GetValue("excel_swb") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_swb")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE AndAlso RegKey.GetValue("excel_db") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_db")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE AndAlso RegKey.GetValue("excel_split") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_split")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_EQUIPMENT_TAG AndAlso RegKey.GetValue("excel_eqt") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_eqt")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD AndAlso RegKey.GetValue("excel_fld") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_fld")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_ADMD AndAlso RegKey.GetValue("excel_admd") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_admd")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDESNITY_DETAILS AndAlso RegKey.GetValue("excel_ldd") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_ldd")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES AndAlso RegKey.GetValue("excel_cbl") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_cbl")
        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DBCBL_SCHEDULES AndAlso RegKey.GetValue("excel_dbcbl") IsNot Nothing Then
            forcedFile = RegKey.GetValue("excel_dbcbl")
        End If

        ' An override is dropped when it is empty or names a file that does not exist, so a stale
        ' registry path falls back to the default template, for example DB_EOM.xlsx for the
        ' distribution-board schedule. WORKING_PATH is joined by plain concatenation, so it must
        ' already end with a path separator.
        If forcedFile Is Nothing OrElse forcedFile.Length = 0 OrElse Not System.IO.File.Exists(forcedFile) Then
            If enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_SW_SCHEDULE Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "SWB_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "DB_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "SPLITDB_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_EQUIPMENT_TAG Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "EQT_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "FLD_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_ADMD Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "ADMD_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDESNITY_DETAILS Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "LDD_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "CBL_EOM.xlsx"
            ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DBCBL_SCHEDULES Then
                forcedFile = Electrical2OMeditionFunctions.WORKING_PATH + "DBCBL_EOM.xlsx"
            End If
        End If

        ' The stored registry value is converted implicitly to Boolean. When the value is absent,
        ' keep_sheets stays False.
        If RegKey.GetValue("excel_keep_sheets") IsNot Nothing Then
            keep_sheets = RegKey.GetValue("excel_keep_sheets")
        End If

        ' dbList gets each board at most once. dicEqTag stays Nothing until a non-empty tag is
        ' found, and the check before the dialog treats Nothing as "no tags".
        Dim dbList As New List(Of ElectricalOMCommon.db)
        Dim dicEqTag As Dictionary(Of String, List(Of element)) = Nothing
        Dim FDL_DataGrid As AdvancedDataGridView.TreeGridView = Nothing

        ' The floor load-density report never walks the boards. Its data comes from the helper
        ' form's grid, and the branch always exits before the board loop.
        If enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD Then

            ' Showing the form raises its Load event. It is placed at the corner at 1x1, so its
            ' grid is filled without the user seeing it, and closed once the report has read the
            ' grid (Mono empties a grid's rows when its closed form is disposed).
            Dim frm As New LoadDensitySummaryPerFloorLevel With {
                .DataGridView = FDL_DataGrid,
            .Location = New Point(0, 0),
            .Size = New Point(1, 1),
            ._main = main
            }
            ' The grid reference is taken before Show, so the row count read afterwards reflects
            ' what the form's Load event filled in.
            FDL_DataGrid = frm.DataGridView1
            frm.Show(Me)

            ' With an empty grid, the helper form is closed before the warning so that it does not
            ' stay open behind the message box.
            If FDL_DataGrid.RowCount = 0 Then
                frm.Close()
                MessageBox.Show("No relevant elements found in the active model!", "Message",
                                Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim frm1 As New ElectricalOM.ReportFromExcel With {
                .ExcelTemplateType = enumExcelTemplateType,
                .ForceFile = forcedFile,
                ._main = main
            }
            ' KeepSheets is set through the class name, so it is shared state and must be assigned
            ' before each dialog opens.
            ReportFromExcel.KeepSheets = keep_sheets
            frm1.FLD_DataGrid = FDL_DataGrid
            frm1.ShowDialog(Me)
            frm.Close()
            ' The references to the main form and the grid are cleared before Dispose. The helper
            ' form was already closed after the modal dialog returned.
            frm1.ForceFile = Nothing
            frm1._main = Nothing
            frm1.FLD_DataGrid = Nothing
            frm1.Dispose()
            Exit Sub
        End If

        ' allcables is filled only for the cable-schedule report. Every other report type hands
        ' the dialog an empty list.
        Dim allcables As New List(Of element)
        With main._schematics_control._ptr_root
            ' Boards come unsorted, and the project's ExcludeInactive setting is passed through,
            ' so inactive boards can be left out of every report.
            For Each bi In .getAllBoards(main.MultiThreadDbs, RootContainer.BoardInfo.EnumSortingTypeForBoards.None, Nothing, main.ProjectData.ExcludeInactive)
                If enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES Then
                    ' A board is added as an element. Contains keeps each item once even if
                    ' several BoardInfo entries share it, but each lookup is a linear scan.
                    If bi.DB IsNot Nothing AndAlso Not allcables.Contains(bi.DB) Then
                        allcables.Add(bi.DB)
                    End If
                    For Each node In bi.AllNodes
                        ' Only tree nodes that are elements are collected, so nodes without a
                        ' TreeNode or of other types are skipped.
                        If node.TreeNode IsNot Nothing AndAlso TypeOf node.TreeNode Is element AndAlso Not allcables.Contains(node.TreeNode) Then
                            allcables.Add(node.TreeNode)
                        End If
                    Next
                End If
                If bi.DB IsNot Nothing Then
                    Dim db As ElectricalOMCommon.db = bi.DB
                    ' Because of this check, a board reached again from another BoardInfo is
                    ' neither listed twice nor scanned again for equipment tags.
                    If Not dbList.Contains(db) Then
                        If enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SCHEDULE Then
                            ' The distribution-board schedule excludes switchboards and both
                            ' split-board kinds, which have their own reports.
                            If Not db.isSwitchboard AndAlso Not db.IsSplitBoardForEXCEL_Reports AndAlso Not db.IsSplitBoardBoardSectionForEXCEL_Reports Then
                                dbList.Add(db)
                            End If
                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_SW_SCHEDULE Then
                            ' The switchboard schedule takes only switchboards whose kind is below
                            ' 100, and it leaves out busbar trunking sections and systems.
                            If db.isSwitchboard AndAlso db.kind < 100 AndAlso
                                Not db.BusBarTrunkingSection AndAlso Not db.BusBarTrunkingSystem Then
                                dbList.Add(db)
                            End If
                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DB_SPLIT_SCHEDULE Then
                            If db.IsSplitBoardForEXCEL_Reports Then
                                dbList.Add(db)
                            End If
                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDESNITY_DETAILS Then
                            ' The load-density details report needs spaces enabled and at least
                            ' one space row. A board whose SpaceRows is Nothing or empty is
                            ' skipped.
                            If db.AllowSpaces AndAlso db.SpaceRows IsNot Nothing AndAlso db.SpaceRows.Count > 0 Then
                                dbList.Add(db)
                            End If
                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_EQUIPMENT_TAG Then
                            ' For equipment tags, every board is listed. Its own tag and the tags
                            ' of its ways are then grouped by tag text. For example, a board
                            ' tagged EQ1 and one of its circuits tagged EQ1 both end up in the
                            ' list under key EQ1.
                            dbList.Add(db)
                            If db.EqTag IsNot Nothing AndAlso db.EqTag.Length > 0 Then
                                If dicEqTag Is Nothing Then
                                    dicEqTag = New Dictionary(Of String, List(Of element))
                                End If
                                Dim key As String = db.EqTag
                                If Not dicEqTag.ContainsKey(key) Then
                                    dicEqTag.Add(key, New List(Of element))
                                End If
                                If Not dicEqTag(key).Contains(db) Then
                                    dicEqTag(key).Add(db)
                                End If
                            End If

                            For Each way In bi.getWaysForBoQ
                                ' Spares and ways that are not elements are ignored, so they never
                                ' appear under any tag.
                                If TypeOf way Is element AndAlso Not TypeOf way Is spare Then
                                    Dim way_element As ElectricalOMCommon.element = way
                                    If way_element.EqTag IsNot Nothing AndAlso way_element.EqTag.Length > 0 Then
                                        If dicEqTag Is Nothing Then
                                            dicEqTag = New Dictionary(Of String, List(Of element))
                                        End If
                                        Dim key As String = way_element.EqTag
                                        If Not dicEqTag.ContainsKey(key) Then
                                            dicEqTag.Add(key, New List(Of element))
                                        End If
                                        If Not dicEqTag(key).Contains(way_element) Then
                                            dicEqTag(key).Add(way_element)
                                        End If
                                    End If
                                End If
                            Next

                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_CBL_SCHEDULES OrElse
                            enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_DBCBL_SCHEDULES Then
                            ' Both cable-schedule reports take every board without further
                            ' filtering.
                            dbList.Add(db)
                        ElseIf enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_ADMD AndAlso db.AllowSpaces Then
                            dbList.Add(db)
                        End If
                    End If
                End If
            Next
        End With
        ' The report is abandoned when no board qualifies. It is also abandoned when the
        ' equipment-tag report found boards but not a single non-empty tag.
        If dbList.Count = 0 OrElse (dicEqTag Is Nothing AndAlso enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_EQUIPMENT_TAG) OrElse (FDL_DataGrid Is Nothing AndAlso enumExcelTemplateType = ReportFromExcel.EnumExcelTemplateType.HL_LOADDENSITY_FLD) Then
            MessageBox.Show("No relevant elements found in the active model!", "Message",
                                Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        ' All collected data is assigned before ShowDialog, because the dialog reads these
        ' properties while it is open.
        Dim frmview As New ElectricalOM.ReportFromExcel
        ReportFromExcel.KeepSheets = keep_sheets
        frmview.allCables = allcables
        frmview.ExcelTemplateType = enumExcelTemplateType
        frmview.ForceFile = forcedFile
        frmview._main = main
        frmview.DBs = dbList
        frmview.DicEqTag = dicEqTag
        frmview.ShowDialog(Me)
        frmview.Dispose()
    End Sub

    ''' <summary>
    ''' The options dialog is modal, and Using disposes it once it closes.
    ''' </summary>
    Private Sub TemplateFilesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TemplateFilesToolStripMenuItem.Click
        Using frm As New ReportFromExcelOptions
            frm.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ToolStripButtonNotesForReport_Click(sender As Object, e As EventArgs) Handles ToolStripButtonNotesForReport.Click
        ' The extra-document list and its default title are created on first use, so the notes
        ' form always receives a non-null list.
        If main.ProjectData.ExtraDocumentForReport Is Nothing Then
            main.ProjectData.ExtraDocumentForReport = New List(Of ElectricalOMCommon.DocumentForReport)
            main.ProjectData.ExtraDocumentForReportTite = "Extra documents"
        End If
        ' Any notes form that is already open is closed before a new one is made, so only one is
        ' tracked in main._ExtraDocsForm at a time.
        If main._ExtraDocsForm IsNot Nothing Then
            main._ExtraDocsForm.Close()
        End If

        main._ExtraDocsForm = New ElectricalOM.ProjectNotes
        main._ExtraDocsForm._main = main
        main._ExtraDocsForm.Show(Me)
    End Sub
    Private Sub PdfViewer1_PrintPage(sender As Object, e As PdfPrintPageEventArgs) Handles PdfViewer1.PrintPage
        ' Printing is refused page by page while _allowprint is False, and the message is shown
        ' for each page that is cancelled.
        e.Cancel = Not _allowprint
        If e.Cancel Then
            MessageBox.Show("License restriction. Action denied.", "Message",
                               Windows.Forms.MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Holds a file path, a contents map keyed by string with object-array values, and separate
    ''' page counts for the front, cover, contents and body sections.
    ''' </summary>
    Friend Class BuildLayout
        Public File As String
        Public Contents As Dictionary(Of String, Object())
        Public FrontPages As Integer
        Public CoverPages As Integer
        Public ContentsPages As Integer
        Public BodyPages As Integer
    End Class

    ''' <summary>
    ''' Pairs a page number, a key and display text with a PdfRectangle area on that page.
    ''' </summary>
    Friend Class ContentsLine
        Public Page As Integer
        Public Key As String
        Public Text As String
        Public Rect As PdfRectangle
    End Class

    ''' <summary>
    ''' Pairs a printing-system VisualBrick with a Page.
    ''' </summary>
    Friend Class TargetBrick
        Public Property Brick As DevExpress.XtraPrinting.VisualBrick
        Public Property Page As DevExpress.XtraPrinting.Page
    End Class

    ''' <summary>
    ''' Members take implicit values 0, 1 and 2 in declaration order.
    ''' </summary>
    Friend Enum CustomPagesList As Integer
        FrontPages
        LastPages
        AttachedPdfs
    End Enum

    ''' <summary>
    ''' Each member's integer value comes from its position, starting at Cover = 0. Inserting or
    ''' reordering members changes the values of every member after it, so new report types belong
    ''' at the end.
    ''' </summary>
    Public Enum EnumReportType As Integer
        Cover
        Content
        DBLoadSchedule
        BriefCalculations
        VoltageDropCalculations
        AnalyticalCalculations
        InstallationScematicDiagrams
        DBSingleLine
        BillOfQuantities
        PanelLayout
        Discrimination
        MainSupply
        PowerFactor
        PlanDrawings
        ZsReport
        PlanMaterials
        DBLoadScheduleWithIncomers
        LoadTypes
        BoardsSchedule
        BTSTapOffSchedule
        LightingColumnsSchedule
        Cascading
        CablesSchedule
        Warnings
        ProtecticeDevicesCommissioning
        MobileEOMTestResults
        MotorStartingAnalysis
        ZendeToDBSchedule
        ZendeToSWSchedule
        ArcFlash
        DiscriminationSimple
        ArcFlashAnalysis
        HarmonicAssessment
        ITSystemTouchVoltage2ndFault
        EquipmentTag
        LoadDensities
        MaximumDemand
        PlanSymbolsSummary
        DBLoadScheduleSimple
        CircuitNotes
        CablesInFireConditions
        ExtraDocuments
        ArcFlashPPECategories
        kWhoursConsumption
        DBLoadScheduleSimple2
        ConductorEnergyLosses
        SelectivitySettingsOverview
        DiscriminationOvercurrent
        DiscriminationEarthFault
        ShortCircuitScenarios
        ITSystemTouchVoltage1stFault
        EquipmentTypeLoads
        GEMCReaders
        BillOfQuantitiesByType
        CablesScheduleWithSettings
        CablesScheduleVD
        CablesSchedule2
        ListOfSourcesAndDistributionEquipment
        ATSSchedule
        SPDSchedule
        BESSSchedule
        CumulativeInrush
        AttachedPdfs
        DiscriminationLetThrough
        DiscriminationCurrentLimiting
    End Enum
End Class
