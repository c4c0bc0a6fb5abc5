Imports DevExpress.XtraReports.UI

''' <summary>
''' The plan's list of materials: one table per group code ("All items &amp; wires" first), each listing
''' the item codes with their quantities. Its data source is a PlanItemsData (see
''' PlanDesign.getListOfMaterialsReport): the heading comes from the Labels table, the groups from the
''' GroupCode table and their lines through the GroupCode_Item relation.
''' </summary>
Public Class PlanItemsReport
    Inherits XtraReport

    Friend WithEvents ReportHeader As ReportHeaderBand
    Friend WithEvents Detail As DetailBand
    Friend WithEvents DetailReportItems As DetailReportBand
    Friend WithEvents DetailItems As DetailBand
    Friend WithEvents PageFooter As PageFooterBand

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ReportHeader = New ReportHeaderBand()
        Detail = New DetailBand()
        DetailReportItems = New DetailReportBand()
        DetailItems = New DetailBand()
        PageFooter = New PageFooterBand()
        DataMember = "GroupCode"
        Margins = New DevExpress.Drawing.DXMargins(60, 60, 60, 60)
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        ReportHeader.HeightF = 110.0F
        ReportHeader.Controls.AddRange(New XRControl() {
            SymbolsSummaryReport.ReportLabel("[Labels].[Report_label]", 0, 0, 700, 30, 14, True),
            SymbolsSummaryReport.ReportLabel("[Labels].[Project_label]", 0, 34, 700, 40, 9.75F, False),
            SymbolsSummaryReport.ReportLabel("[Labels].[File_label]", 0, 76, 700, 16, 8, False),
            SymbolsSummaryReport.ReportLabel("[Labels].[License_label]", 0, 92, 700, 16, 8, False)})

        ' One heading line per group code.
        Detail.HeightF = 34.0F
        Dim group = SymbolsSummaryReport.ReportLabel("[Group]", 0, 10, 700, 22, 11, True)
        group.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        group.BackColor = Color.LightGray
        Detail.Controls.Add(group)

        ' The codes of that group with their quantities.
        DetailReportItems.DataMember = "GroupCode.GroupCode_Item"
        DetailItems.HeightF = 20.0F
        Dim number = SymbolsSummaryReport.ReportLabel("[Number]", 560, 0, 140, 20, 9.75F, False)
        number.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        DetailItems.Controls.AddRange(New XRControl() {SymbolsSummaryReport.ReportLabel("[Code]", 0, 0, 560, 20, 9.75F, False), number})
        DetailReportItems.Bands.Add(DetailItems)

        PageFooter.HeightF = 24.0F
        Dim pageInfo As New XRPageInfo()
        pageInfo.LocationFloat = New DevExpress.Utils.PointFloat(560.0F, 2.0F)
        pageInfo.SizeF = New SizeF(140.0F, 20.0F)
        pageInfo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        PageFooter.Controls.Add(pageInfo)

        Bands.AddRange(New Band() {ReportHeader, Detail, DetailReportItems, PageFooter})
    End Sub
End Class
