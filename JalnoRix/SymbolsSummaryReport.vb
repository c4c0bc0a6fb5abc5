' Builds a DevExpress report entirely in code: a report header of four bound label lines, a page
' header with Symbol and Total captions, one detail line per row of its data member, and a
' page-number footer at the right. ReportLabel is the shared label factory that PlanItemsReport
' also calls, so changing its font, padding or alignment changes both reports.
Imports DevExpress.XtraReports.UI

''' <summary>
''' The plan's symbols summary: one line per symbol with its total count over all pages. Its data source
''' is a SymbolsSummaryReportData (see SymbolsSummary.getSymbolsSummaryReport): the heading comes from the
''' Labels table and the lines from the SymbolSummary table.
''' </summary>
Public Class SymbolsSummaryReport
    Inherits XtraReport

    Friend WithEvents ReportHeader As ReportHeaderBand
    Friend WithEvents PageHeader As PageHeaderBand
    Friend WithEvents Detail As DetailBand
    Friend WithEvents PageFooter As PageFooterBand

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        ReportHeader = New ReportHeaderBand()
        PageHeader = New PageHeaderBand()
        Detail = New DetailBand()
        PageFooter = New PageFooterBand()
        DataMember = "SymbolSummary"
        Margins = New DevExpress.Drawing.DXMargins(60, 60, 60, 60)
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4

        ReportHeader.HeightF = 110.0F
        ReportHeader.Controls.AddRange(New XRControl() {
            ReportLabel("[Labels].[Report_label]", 0, 0, 700, 30, 14, True),
            ReportLabel("[Labels].[Project_label]", 0, 34, 700, 40, 9.75F, False),
            ReportLabel("[Labels].[File_label]", 0, 76, 700, 16, 8, False),
            ReportLabel("[Labels].[License_label]", 0, 92, 700, 16, 8, False)})

        PageHeader.HeightF = 24.0F
        Dim captionSymbol = ReportLabel(Nothing, 0, 0, 560, 24, 9.75F, True)
        captionSymbol.Text = "Symbol"
        Dim captionTotal = ReportLabel(Nothing, 560, 0, 140, 24, 9.75F, True)
        captionTotal.Text = "Total"
        captionTotal.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        captionSymbol.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        captionTotal.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        PageHeader.Controls.AddRange(New XRControl() {captionSymbol, captionTotal})

        Detail.HeightF = 20.0F
        Dim total = ReportLabel("[Total]", 560, 0, 140, 20, 9.75F, False)
        total.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        Detail.Controls.AddRange(New XRControl() {ReportLabel("[Symbol]", 0, 0, 560, 20, 9.75F, False), total})

        PageFooter.HeightF = 24.0F
        Dim pageInfo As New XRPageInfo()
        pageInfo.LocationFloat = New DevExpress.Utils.PointFloat(560.0F, 2.0F)
        pageInfo.SizeF = New SizeF(140.0F, 20.0F)
        pageInfo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        PageFooter.Controls.Add(pageInfo)

        Bands.AddRange(New Band() {ReportHeader, PageHeader, Detail, PageFooter})
    End Sub

    ''' <summary>
    ''' A label at (x, y) of w by h; field, when given, is the expression its text is bound to.
    ''' </summary>
    Friend Shared Function ReportLabel(field As String, x As Single, y As Single, w As Single, h As Single, size As Single, bold As Boolean) As XRLabel
        Dim label As New XRLabel()
        ' A Nothing field leaves the label unbound, so the caller must set Text itself, as the
        ' page header captions do.
        If field IsNot Nothing Then label.ExpressionBindings.Add(New ExpressionBinding("BeforePrint", "Text", field))
        label.LocationFloat = New DevExpress.Utils.PointFloat(x, y)
        label.SizeF = New SizeF(w, h)
        label.Multiline = True
        label.Font = New DevExpress.Drawing.DXFont("Arial", size, If(bold, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXFontStyle.Regular))
        label.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        label.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Return label
    End Function
End Class
