' Builds the dataset behind two bill-of-quantities reports: one overall and one grouped by
' equipment type. Each function empties the module's shared quantity collections, gathers
' quantities from board information, and prepares a MaterialCost. It then fills one header row and
' one labels row from the project options and the current language, and passes the dataset to a
' routine that adds the quantity rows. The two functions differ only in the flag passed to
' AddQuantitiesFromBoardInfo, the report type in the title, the label text and the routine that
' adds the rows. Because the collections are module-level and cleared on entry, each call discards
' whatever an earlier call gathered.
Imports DevExpress.XtraReports.UI
Imports SchematicsVDF
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Module CustomReportInitializer

    ''' <summary>
    ''' Returns a new dataset on every call. When forExport is True, the extra sort columns are
    ''' added before any quantity rows exist.
    ''' </summary>
    Friend Function getBillOfQuantitiesDataSet(ByVal main As main, Optional forExport As Boolean = False) As ElectricalOM.BillOfQuantitiesDataSet
        ' These module-level collections accumulate quantities, so they are emptied first.
        ' Otherwise a second report would add its totals onto the previous report's totals.
        CableLengths.Clear()
        FinalCircuitUnits.Clear()
        DistributionCircuitUnits.Clear()
        ProtectiveDevices.Clear()
        ConduitTrunkingLengths.Clear()
        OtherDevices.Clear()
        CustomizedCosts.Clear()
        MiscCosts.Clear()
        CableSectionsUnits.Clear()

        Dim MatCost As New MaterialCost
        Dim CheckBoxBoQCountByPage As Boolean = False

        ' The stored selection defaults to True when nothing is saved. Counting by page is
        ' therefore on unless the user turned it off.
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCountByPage", True) Then
            CheckBoxBoQCountByPage = True
        End If

        ' The fourth argument is False here and True in the by-type function. That flag is the
        ' only difference in how quantities are gathered for the two reports.
        AddQuantitiesFromBoardInfo(main, MatCost, True, False, CheckBoxBoQCountByPage)
        ' Project data is set on the cost object before Init, so Init runs against the current
        ' project.
        MatCost.CurrentProjectData = main.ProjectData
        MatCost.Init()

        Dim customreport As New BillOfQuantitiesDataSet
        Dim TopFrame As BillOfQuantitiesDataSet.TopFrameRow = customreport.TopFrame.NewTopFrameRow()

        ' The condition is False And'ed with the language test, so it is always False. The Else
        ' branch always runs, although the language test on the right is still evaluated because
        ' And does not short-circuit.
        If False And main.Options.ComboBoxLanguage.SelectedItem = "Turkish" Then
        Else
            ' Only English sets these header captions. For any other language the row keeps
            ' whatever defaults the dataset defines for these columns.
            If lang = "_en" Then
                TopFrame.Label_Date = "Date"
                TopFrame.Label_Office = "Company"
                TopFrame.Label_Engineer = "Designer"
                TopFrame.Label_Scenario = "Scenario"
            End If
        End If

        ' The title is the shared report description with " report" appended. For example, a
        ' description of "Bill of quantities" gives "Bill of quantities report".
        TopFrame.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.BillOfQuantities) + " report"
        ' The logo image is stored as a byte array so the report can bind it from a data column.
        TopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        ' Exactly one header row is added, and the report layout reads the project details from
        ' it.
        customreport.TopFrame.Rows.Add(TopFrame)

        Dim NewLabelsItem As BillOfQuantitiesDataSet.LabelsRow
        NewLabelsItem = customreport.Labels.NewRow
        NewLabelsItem.File_label = main.FILENAME_PATH
        NewLabelsItem.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString(), True)

        ' This value is replaced a few lines below, where the same column is rebuilt from the
        ' project data for main.
        NewLabelsItem.Project_label = ElectricalOMCommon.Functions._ProjectData(False).ProjectInfo.Title
        Dim _Client As String = "Πελάτης: "
        If lang = "_en" Then _Client = "Client: "

        ' Gives two lines: the project title, then the prefixed client details. For example, with
        ' lang "_en" the second line starts "Client: ", and otherwise it starts with the Greek
        ' prefix.
        NewLabelsItem.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbNewLine + _Client + ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        ' Any language code other than "_en" falls back to the Greek captions.
        If lang = "_en" Then
            NewLabelsItem.Report_label = "Bill of quantities"
            NewLabelsItem.Description = "Description"
            NewLabelsItem.Unit = "Unit"
            NewLabelsItem.Price_per_Unit = "Price/Unit"
            NewLabelsItem.Num = "Quantity"
            NewLabelsItem.TotalPrice = "Total price"
        Else
            NewLabelsItem.Report_label = "Επιμέτρηση ποσοτήτων"
            NewLabelsItem.Description = "Περιγραφή"
            NewLabelsItem.Unit = "Μονάδα"
            NewLabelsItem.Price_per_Unit = "Κόστος/Μονάδα"
            NewLabelsItem.Num = "Ποσότητα"
            NewLabelsItem.TotalPrice = "Συνολικό κόστος"
        End If
        customreport.Labels.Rows.Add(NewLabelsItem)

        If forExport Then _add_boq_sort_columns(customreport)

        ' Adds the quantity rows and must run last, after the header and label rows and any export
        ' columns are in place.
        AddQuantitiesData(customreport, main)
        Return customreport
    End Function

    ''' <summary>
    ''' Same steps as getBillOfQuantitiesDataSet, but quantities are gathered with the by-type flag
    ''' and filled by AddQuantitiesDataByType.
    ''' </summary>
    Friend Function getBillOfQuantitiesByTypeDataSet(ByVal main As main, Optional forExport As Boolean = False) As ElectricalOM.BillOfQuantitiesDataSet

        ' Cleared for the same reason as in the overall report: the shared collections would
        ' otherwise still hold totals from a previous run.
        CableLengths.Clear()
        FinalCircuitUnits.Clear()
        DistributionCircuitUnits.Clear()
        ProtectiveDevices.Clear()
        ConduitTrunkingLengths.Clear()
        OtherDevices.Clear()
        CustomizedCosts.Clear()
        MiscCosts.Clear()
        CableSectionsUnits.Clear()

        Dim MatCost As New MaterialCost
        Dim CheckBoxBoQCountByPage As Boolean = False

        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCountByPage", True) Then
            CheckBoxBoQCountByPage = True
        End If

        ' Passing True as the fourth argument selects the by-type gathering.
        AddQuantitiesFromBoardInfo(main, MatCost, True, True, CheckBoxBoQCountByPage)
        MatCost.CurrentProjectData = main.ProjectData
        MatCost.Init()

        Dim customreport As New BillOfQuantitiesDataSet
        Dim TopFrame As BillOfQuantitiesDataSet.TopFrameRow = customreport.TopFrame.NewTopFrameRow()

        ' Always False for the same reason as in the overall report, so only the English captions
        ' below can be set.
        If False And main.Options.ComboBoxLanguage.SelectedItem = "Turkish" Then
        Else
            If lang = "_en" Then
                TopFrame.Label_Date = "Date"
                TopFrame.Label_Office = "Company"
                TopFrame.Label_Engineer = "Designer"
                TopFrame.Label_Scenario = "Scenario"
            End If
        End If

        TopFrame.ReportTitle = reportview.ReportDescription(reportview.EnumReportType.BillOfQuantitiesByType) + " report"
        TopFrame.Logo = ElectricalOMCommon.Functions.ImageToByte(main.Options.ProjectInfoControl1.PictureBoxLogo.Image, Nothing)
        TopFrame.Office = main.Options.ProjectInfoControl1.getFirmOffice
        TopFrame.Engineer = main.Options.ProjectInfoControl1.TextBoxDesigner.Text
        TopFrame.ProjectTitle = main.Options.ProjectInfoControl1.TextBoxProjectTitle.Text
        TopFrame.Client = main.Options.ProjectInfoControl1.TextBoxClient.Text
        TopFrame._Date = main.Options.ProjectInfoControl1.DateTimePickerProjectDate.Value.ToShortDateString
        TopFrame.Scenario = main.Options.ProjectInfoControl1.TextBoxScenario.Text
        customreport.TopFrame.Rows.Add(TopFrame)

        Dim NewLabelsItem As BillOfQuantitiesDataSet.LabelsRow
        NewLabelsItem = customreport.Labels.NewRow
        NewLabelsItem.File_label = main.FILENAME_PATH
        NewLabelsItem.License_label = ElectricalOMCommon.Functions.ReportLicenseLabel(main.RegulationString(), True)

        NewLabelsItem.Project_label = ElectricalOMCommon.Functions._ProjectData(False).ProjectInfo.Title
        Dim _Client As String = "Πελάτης: "
        If lang = "_en" Then _Client = "Client: "

        ' Same two-line project label as in the overall report: title, newline, then the client
        ' prefix and client details.
        NewLabelsItem.Project_label = ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.Title + vbNewLine + _Client + ElectricalOMCommon.Functions._ProjectData(main).ProjectInfo.GetClientDetail(True)

        If lang = "_en" Then
            NewLabelsItem.Report_label = "Bill of quantities by equipment type"
            NewLabelsItem.Description = "Description"
            NewLabelsItem.Unit = "Unit"
            NewLabelsItem.Price_per_Unit = "Price/Unit"
            NewLabelsItem.Num = "Quantity"
            NewLabelsItem.TotalPrice = "Total price"
        Else
            NewLabelsItem.Report_label = "Επιμέτρηση ποσοτήτων ανά είδος"
            NewLabelsItem.Description = "Περιγραφή"
            NewLabelsItem.Unit = "Μονάδα"
            NewLabelsItem.Price_per_Unit = "Κόστος/Μονάδα"
            NewLabelsItem.Num = "Ποσότητα"
            NewLabelsItem.TotalPrice = "Συνολικό κόστος"
        End If
        customreport.Labels.Rows.Add(NewLabelsItem)

        If forExport Then _add_boq_sort_columns(customreport)

        ' The by-type routine fills the rows, while the header and labels match the overall report
        ' apart from the title and the report label.
        AddQuantitiesDataByType(customreport, main)
        Return customreport
    End Function

End Module
