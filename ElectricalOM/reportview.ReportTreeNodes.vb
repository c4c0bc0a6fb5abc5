' Builds the report-selection tree in the report view and assembles the per-board sections of
' calculation reports. SetDefaultChecks sets the check state of each top-level report node from a
' fixed list. AddReportTreeNodes restores saved selections from the project data and rebuilds the
' child nodes of each report: the board hierarchy of the active supply, layer names, or plan
' layers with their sheets. AddBriefCalcReport and AddVoltageDropReport walk the board tree
' recursively. For each qualifying board they append one report to a shared ReportParts collection
' and record a numbered title with its page index in Pages. SubTitleNum and nextPage are passed by
' reference, so numbering carries on unbroken through the recursion.
Imports ElectricalOMCommon
Imports DevExpress.XtraGrid
Imports DevExpress.Spreadsheet.Components
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraGrid.VB
Imports DevExpress.Utils.Drawing
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Menu
Imports DevExpress.Spreadsheet.Printing
Imports DevExpress.XtraPrinting.Export
Imports System.Security.Cryptography
Imports DevExpress.XtraReports.UI


Partial Public Class reportview
  Inherits System.Windows.Forms.UserControl

  ''' <summary>
  ''' Only the direct top-level nodes are touched, not their children. A node is unchecked when its
  ''' Tag matches any report type in the list, and every other top-level report is checked.
  ''' </summary>
  Public Sub SetDefaultChecks()
    For Each treeNode As TreeNode In TreeView1.Nodes
      ' Tag is an Object compared against enum values, so each test relies on late-bound
      ' comparison. A node whose Tag is not one of these values falls through to checked.
      If treeNode.Tag = EnumReportType.MaximumDemand OrElse treeNode.Tag = EnumReportType.PowerFactor OrElse
        treeNode.Tag = EnumReportType.ConductorEnergyLosses OrElse treeNode.Tag = EnumReportType.ExtraDocuments OrElse
        treeNode.Tag = EnumReportType.HarmonicAssessment OrElse treeNode.Tag = EnumReportType.ITSystemTouchVoltage1stFault OrElse treeNode.Tag = EnumReportType.ITSystemTouchVoltage2ndFault OrElse
        treeNode.Tag = EnumReportType.EquipmentTag OrElse treeNode.Tag = EnumReportType.LoadDensities OrElse treeNode.Tag = EnumReportType.DBSingleLine OrElse
            treeNode.Tag = EnumReportType.Discrimination OrElse treeNode.Tag = EnumReportType.DiscriminationOvercurrent OrElse treeNode.Tag = EnumReportType.DiscriminationEarthFault OrElse treeNode.Tag = EnumReportType.DiscriminationLetThrough OrElse treeNode.Tag = EnumReportType.DiscriminationCurrentLimiting OrElse treeNode.Tag = EnumReportType.DiscriminationSimple OrElse treeNode.Tag = EnumReportType.ArcFlash OrElse treeNode.Tag = EnumReportType.ArcFlashAnalysis OrElse treeNode.Tag = EnumReportType.ArcFlashPPECategories OrElse treeNode.Tag = EnumReportType.Cascading OrElse
          treeNode.Tag = EnumReportType.DBLoadScheduleWithIncomers OrElse treeNode.Tag = EnumReportType.ATSSchedule OrElse treeNode.Tag = EnumReportType.DBLoadScheduleSimple OrElse
          treeNode.Tag = EnumReportType.DBLoadScheduleSimple2 OrElse treeNode.Tag = EnumReportType.ShortCircuitScenarios OrElse treeNode.Tag = EnumReportType.EquipmentTypeLoads OrElse treeNode.Tag = EnumReportType.kWhoursConsumption OrElse
          treeNode.Tag = EnumReportType.BillOfQuantities OrElse treeNode.Tag = EnumReportType.BillOfQuantitiesByType OrElse treeNode.Tag = EnumReportType.LoadTypes OrElse treeNode.Tag = EnumReportType.BoardsSchedule OrElse treeNode.Tag = EnumReportType.ListOfSourcesAndDistributionEquipment OrElse
    treeNode.Tag = EnumReportType.CablesSchedule OrElse treeNode.Tag = EnumReportType.CablesSchedule2 OrElse treeNode.Tag = EnumReportType.CablesScheduleWithSettings OrElse treeNode.Tag = EnumReportType.SPDSchedule OrElse treeNode.Tag = EnumReportType.BESSSchedule OrElse treeNode.Tag = EnumReportType.CablesScheduleVD OrElse
          treeNode.Tag = EnumReportType.CablesInFireConditions OrElse treeNode.Tag = EnumReportType.Warnings OrElse treeNode.Tag = EnumReportType.CircuitNotes OrElse treeNode.Tag = EnumReportType.ProtecticeDevicesCommissioning OrElse treeNode.Tag = EnumReportType.SelectivitySettingsOverview OrElse treeNode.Tag = EnumReportType.MobileEOMTestResults OrElse treeNode.Tag = EnumReportType.BTSTapOffSchedule OrElse treeNode.Tag = EnumReportType.LightingColumnsSchedule OrElse treeNode.Tag = EnumReportType.PlanMaterials OrElse treeNode.Tag = EnumReportType.PlanSymbolsSummary OrElse treeNode.Tag = EnumReportType.MotorStartingAnalysis OrElse treeNode.Tag = EnumReportType.CumulativeInrush OrElse treeNode.Tag = EnumReportType.PlanDrawings OrElse treeNode.Tag = EnumReportType.GEMCReaders Then
          treeNode.Checked = False
      Else
          treeNode.Checked = True
      End If
    Next

  End Sub
  ''' <summary>
  ''' When there is no active supply the method returns at once, so the check states and the
  ''' existing child nodes stay as they were.
  ''' </summary>
  Public Sub AddReportTreeNodes()
    Dim supply As ElectricalOMCommon.supply = Me.main.ActiveSupply
    If supply Is Nothing Then
      Exit Sub
    End If
    For Each treeNode As TreeNode In Me.TreeView1.Nodes
      ' A saved selection overrides the current check state only for report types that have an
      ' entry in ReportsSelected. Other nodes keep whatever state they already had, for example
      ' from SetDefaultChecks.
      If Me.main.ProjectData.ReportsSelected.ContainsKey(treeNode.Tag) Then
        treeNode.Checked = Me.main.ProjectData.ReportsSelected.Item(treeNode.Tag)
      End If
      ' Child nodes are cleared before they are rebuilt, so calling this method again does not
      ' duplicate boards, layers or sheets.
      treeNode.Nodes.Clear()
      ' The main supply report gets no child nodes.
      If treeNode.Tag = EnumReportType.MainSupply Then
      ElseIf treeNode.Tag = EnumReportType.BriefCalculations OrElse treeNode.Tag = EnumReportType.AnalyticalCalculations OrElse treeNode.Tag = EnumReportType.VoltageDropCalculations OrElse treeNode.Tag = EnumReportType.Discrimination OrElse treeNode.Tag = EnumReportType.DiscriminationOvercurrent OrElse treeNode.Tag = EnumReportType.DiscriminationEarthFault OrElse treeNode.Tag = EnumReportType.DiscriminationLetThrough OrElse treeNode.Tag = EnumReportType.DiscriminationCurrentLimiting OrElse treeNode.Tag = EnumReportType.MaximumDemand OrElse treeNode.Tag = EnumReportType.DiscriminationSimple OrElse treeNode.Tag = EnumReportType.Cascading OrElse treeNode.Tag = EnumReportType.ZsReport OrElse treeNode.Tag = EnumReportType.LoadTypes OrElse treeNode.Tag = EnumReportType.BoardsSchedule OrElse treeNode.Tag = EnumReportType.ListOfSourcesAndDistributionEquipment OrElse treeNode.Tag = EnumReportType.BTSTapOffSchedule OrElse treeNode.Tag = EnumReportType.LightingColumnsSchedule OrElse treeNode.Tag = EnumReportType.ZendeToDBSchedule OrElse treeNode.Tag = EnumReportType.ZendeToSWSchedule OrElse treeNode.Tag = EnumReportType.DBLoadSchedule OrElse treeNode.Tag = EnumReportType.CablesSchedule OrElse treeNode.Tag = EnumReportType.CablesSchedule2 OrElse treeNode.Tag = EnumReportType.CablesScheduleVD OrElse treeNode.Tag = EnumReportType.CablesScheduleWithSettings OrElse treeNode.Tag = EnumReportType.CablesInFireConditions OrElse treeNode.Tag = EnumReportType.Warnings OrElse treeNode.Tag = EnumReportType.CircuitNotes OrElse treeNode.Tag = EnumReportType.ProtecticeDevicesCommissioning OrElse treeNode.Tag = EnumReportType.SelectivitySettingsOverview OrElse treeNode.Tag = EnumReportType.MobileEOMTestResults OrElse treeNode.Tag = EnumReportType.DBLoadScheduleWithIncomers OrElse treeNode.Tag = EnumReportType.ATSSchedule OrElse treeNode.Tag = EnumReportType.DBLoadScheduleSimple OrElse treeNode.Tag = EnumReportType.DBLoadScheduleSimple2 OrElse treeNode.Tag = EnumReportType.ShortCircuitScenarios OrElse treeNode.Tag = EnumReportType.EquipmentTypeLoads OrElse treeNode.Tag = EnumReportType.kWhoursConsumption OrElse treeNode.Tag = EnumReportType.DBSingleLine Then
        ' Each top-level node of the supply starts a board subtree under this report. Every
        ' board-based report in the condition above gets its own copy of the same hierarchy.
        For Each tnode As TreeNode In supply.Nodes
          AddDbNodes(tnode, treeNode)
        Next
      ElseIf treeNode.Tag = EnumReportType.InstallationScematicDiagrams Then
        ' One child is added for each entry in the main layers combo box, using its text only.
        ' These children carry no Tag.
        For Each obj As Object In Me.main.LayersComboBox.Items
          treeNode.Nodes.Add(obj.ToString)
        Next
      ElseIf treeNode.Tag = EnumReportType.PlanDrawings Then
        ' Copies the plan's layer tree two levels deep, layer then sheet, by text only. Deeper
        ' nodes and Tags are not carried over.
        For Each tn As TreeNode In Me.main.Plan.LayersTree1.TreeView1.Nodes
          Dim tnLayer As TreeNode = treeNode.Nodes.Add(tn.Text)
          For Each tnSheet As TreeNode In tn.Nodes
            tnLayer.Nodes.Add(tnSheet.Text)
          Next
        Next
      ElseIf treeNode.Tag = EnumReportType.PlanMaterials Then

      End If
    Next
  End Sub
  ''' <summary>
  ''' Adds a node for the board and stores the board object in Tag so selection code can reach it
  ''' later. The node is checked unless the board is flagged ReportUnChecked. Only child nodes of
  ''' type db are followed, so other node types and anything beneath them are left out of the tree.
  ''' </summary>
  Private Sub AddDbNodes(db As db, parent As TreeNode)
    Dim n As TreeNode = parent.Nodes.Add(db.Description)
    n.Tag = db
    n.Checked = Not db.ReportUnChecked
    For Each treeNode As ElectricalOMCommon.Tree.TreeNode In db.Nodes
      If treeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
        AddDbNodes(treeNode, n)
      End If
    Next
  End Sub
  ''' <summary>
  ''' An explicit watermark text takes precedence. When it is Nothing or empty, the user watermark
  ''' is used together with its colour and opacity. When both are empty, the pages are left
  ''' unchanged.
  ''' </summary>
  Friend Sub AddWatermarkToReport(ByVal Pages As DevExpress.XtraPrinting.PageList, watermark As String)
    If watermark IsNot Nothing AndAlso watermark.Length > 0 Then
      Dim w As New DevExpress.XtraPrinting.Drawing.Watermark()
      ' The same single watermark instance, with Id "0", is assigned to every page.
      w.Id = 0.ToString()
      w.Text = watermark
      w.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
      w.ForeColor = Color.Red
      w.ShowBehind = False
      For Each ps As DevExpress.XtraPrinting.Page In Pages
        ps.AssignWatermark(w)
      Next
    Else
      ' Unlike the explicit case, which is always red with default transparency, this branch uses
      ' the user's colour and opacity settings.
      If UserWaterMark IsNot Nothing AndAlso UserWaterMark.Length > 0 Then
        Dim w As New DevExpress.XtraPrinting.Drawing.Watermark()
        w.Id = 0.ToString()
        w.Text = UserWaterMark
        w.TextDirection = DevExpress.XtraPrinting.Drawing.DirectionMode.ForwardDiagonal
        w.ForeColor = WaterMarkColour
        w.TextTransparency = WaterMarkOpacity
        w.ShowBehind = False
        For Each ps As DevExpress.XtraPrinting.Page In Pages
          ps.AssignWatermark(w)
        Next

      End If
    End If
  End Sub
  ''' <summary>
  ''' A board gets a section when SkipReportDB returns False for the ExcludeExisting setting and
  ''' contitionForDBPage returns True. Example: TitleNum 3, SubTitleNum 1, nextPage 5 and board
  ''' "DB-A" add the key "3.1. DB-A" with {5, False}, then leave SubTitleNum at 2 and nextPage at 6.
  ''' </summary>
  Private Sub AddBriefCalcReport(db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
    If db.SkipReportDB(main.ProjectData.ExcludeExisting) = False AndAlso db.contitionForDBPage(db, True) = True Then
      Dim dbBreifCalcReport As New BriefCalculationReport()
      dbBreifCalcReport.DataSource = ReportDataSetFunctions.GetBriefCalculationReportDataSet(main, db)
      ' When no data set comes back, nothing is added and neither counter advances, so the next
      ' board takes this number.
      If dbBreifCalcReport.DataSource Is Nothing Then
      Else
        reportsToMerge.Add(dbBreifCalcReport)
        ' Keys stay unique within one walk because SubTitleNum rises after every Add. Reusing a
        ' TitleNum and a starting SubTitleNum on the same dictionary would make Add throw on a
        ' duplicate key.
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1
      End If
    End If
    ' Child boards are visited whether or not this board produced a section, so a skipped parent
    ' does not hide its children.
    For Each treeNode As ElectricalOMCommon.Tree.TreeNode In db.Nodes
      If treeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
        AddBriefCalcReport(treeNode, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
      End If
    Next
  End Sub
  ''' <summary>
  ''' Works the same way as the brief calculation walk: counters advance only when a data set
  ''' exists, and child boards are always visited.
  ''' </summary>
  Private Sub AddVoltageDropReport(db As db, ByVal TitleNum As Integer, watermark As String, ByRef SubTitleNum As Integer, ByRef nextPage As Integer, ByRef Pages As Dictionary(Of String, Object()), ByRef reportsToMerge As ReportParts)
    If db.SkipReportDB(main.ProjectData.ExcludeExisting) = False AndAlso db.contitionForDBPage(db, True) = True Then
      Dim vdrp As New VoltageDropReport()
      ' The CtVisible report parameter is copied from main.UseCt before the data source is
      ' attached.
      vdrp.Parameters("CtVisible").Value = main.UseCt
      vdrp.DataSource = ReportDataSetFunctions.GetVoltageDropReportDataSet(main, db)
      If vdrp.DataSource Is Nothing Then
      Else
        reportsToMerge.Add(vdrp)
        Pages.Add(TitleNum & "." & SubTitleNum & ". " & db.Description, New Object() {nextPage, False})
        SubTitleNum = SubTitleNum + 1
        nextPage = nextPage + 1
      End If
    End If
    ' Recursion is depth-first in node order, so subtitle numbers and page indexes follow the
    ' order of the board tree.
    For Each treeNode As ElectricalOMCommon.Tree.TreeNode In db.Nodes
      If treeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
        AddVoltageDropReport(treeNode, TitleNum, watermark, SubTitleNum, nextPage, Pages, reportsToMerge)
      End If
    Next
  End Sub

End Class
