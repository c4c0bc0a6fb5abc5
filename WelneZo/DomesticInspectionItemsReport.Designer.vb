Imports DevExpress.XtraReports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DomesticInspectionItemsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport designer
    'It can be modified using the XtraReport designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DomesticInspectionItemsReport))
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        FormattingRule2 = New DevExpress.XtraReports.UI.FormattingRule()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        InspectionItemsDataSet1 = New InspectionItemsDataSet()
        DetailReport3 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail4 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        FormattingRule1 = New DevExpress.XtraReports.UI.FormattingRule()
        Title = New DevExpress.XtraReports.Parameters.Parameter()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        CType(XrTable4, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(InspectionItemsDataSet1, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable4})
        Detail.HeightF = 25F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrTable4
        ' 
        XrTable4.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        XrTable4.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable4.Name = "XrTable4"
        XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow4})
        XrTable4.SizeF = New SizeF(748F, 25F)
        XrTable4.StylePriority.UseBackColor = False
        XrTable4.StylePriority.UseBorders = False
        XrTable4.StylePriority.UseTextAlignment = False
        XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTableRow4
        ' 
        XrTableRow4.BorderColor = Color.Black
        XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell10, XrTableCell11})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.StylePriority.UseBorderColor = False
        XrTableRow4.Weight = 1D
        ' 
        ' XrTableCell10
        ' 
        XrTableCell10.BackColor = Color.FromArgb(CByte(160), CByte(160), CByte(160))
        XrTableCell10.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell10.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Category.No")})
        XrTableCell10.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        XrTableCell10.FormattingRules.Add(FormattingRule2)
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.StylePriority.UseBackColor = False
        XrTableCell10.StylePriority.UseBorders = False
        XrTableCell10.StylePriority.UseFont = False
        XrTableCell10.StylePriority.UseTextAlignment = False
        XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell10.Weight = 0.2020387904529266R
        ' 
        ' FormattingRule2
        ' 
        FormattingRule2.Condition = "[IsMain]==false"
        FormattingRule2.DataMember = "Category"
        FormattingRule2.Formatting.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        FormattingRule2.Formatting.Font = New Font("Microsoft Sans Serif", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(161))
        FormattingRule2.Name = "FormattingRule2"
        ' 
        ' XrTableCell11
        ' 
        XrTableCell11.BackColor = Color.FromArgb(CByte(160), CByte(160), CByte(160))
        XrTableCell11.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell11.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Category.Description")})
        XrTableCell11.Font = New Font("Arial", 9.75F, FontStyle.Bold)
        XrTableCell11.FormattingRules.Add(FormattingRule2)
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.StylePriority.UseBackColor = False
        XrTableCell11.StylePriority.UseBorders = False
        XrTableCell11.StylePriority.UseFont = False
        XrTableCell11.StylePriority.UseTextAlignment = False
        XrTableCell11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell11.Weight = 2.5332553679930334R
        ' 
        ' TopMargin
        ' 
        TopMargin.HeightF = 0F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrTable1
        ' 
        XrTable1.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        XrTable1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTable1.Font = New Font("Arial", 10F)
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 23.00002F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New SizeF(748F, 25F)
        XrTable1.StylePriority.UseBackColor = False
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseFont = False
        XrTable1.StylePriority.UseTextAlignment = False
        XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.BorderColor = Color.Gray
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell1, XrTableCell2, XrTableCell3})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.StylePriority.UseBorderColor = False
        XrTableRow1.Weight = 1D
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.BorderColor = Color.Black
        XrTableCell1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.StylePriority.UseBorderColor = False
        XrTableCell1.StylePriority.UseBorders = False
        XrTableCell1.StylePriority.UseTextAlignment = False
        XrTableCell1.Text = "Item"
        XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell1.Weight = 0.22159094478994773R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.BorderColor = Color.Black
        XrTableCell2.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.StylePriority.UseBorderColor = False
        XrTableCell2.StylePriority.UseBorders = False
        XrTableCell2.StylePriority.UseTextAlignment = False
        XrTableCell2.Text = "Description"
        XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell2.Weight = 2.5137032136560125R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.BorderColor = Color.Black
        XrTableCell3.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell3.Multiline = True
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.StylePriority.UseBorderColor = False
        XrTableCell3.StylePriority.UseBorders = False
        XrTableCell3.StylePriority.UseTextAlignment = False
        XrTableCell3.Text = "Outcome"
        XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell3.Weight = 0.26470584155404R
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel1})
        BottomMargin.HeightF = 68.75F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.Font = New Font("DejaVu Sans", 8F)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10.00001F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New SizeF(747.9999F, 57.37498F)
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.Text = resources.GetString("XrLabel1.Text")
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        ' 
        ' InspectionItemsDataSet1
        ' 
        InspectionItemsDataSet1.DataSetName = "InspectionItemsDataSet"
        InspectionItemsDataSet1.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' DetailReport3
        ' 
        DetailReport3.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail4})
        DetailReport3.DataMember = "Category.Category_Item"
        DetailReport3.DataSource = InspectionItemsDataSet1
        DetailReport3.FormattingRules.Add(FormattingRule1)
        DetailReport3.Level = 0
        DetailReport3.Name = "DetailReport3"
        ' 
        ' Detail4
        ' 
        Detail4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable3})
        Detail4.FormattingRules.Add(FormattingRule1)
        Detail4.HeightF = 25F
        Detail4.Name = "Detail4"
        ' 
        ' XrTable3
        ' 
        XrTable3.BackColor = Color.FromArgb(CByte(224), CByte(224), CByte(224))
        XrTable3.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable3.Name = "XrTable3"
        XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow3})
        XrTable3.SizeF = New SizeF(748F, 25F)
        XrTable3.StylePriority.UseBackColor = False
        XrTable3.StylePriority.UseBorders = False
        XrTable3.StylePriority.UseTextAlignment = False
        XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.BorderColor = Color.Gray
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell7, XrTableCell8, XrTableCell9})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.StylePriority.UseBorderColor = False
        XrTableRow3.Weight = 1D
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.BorderColor = Color.Black
        XrTableCell7.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell7.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Category.Category_Item.No")})
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseBorderColor = False
        XrTableCell7.StylePriority.UseBorders = False
        XrTableCell7.StylePriority.UseTextAlignment = False
        XrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell7.Weight = 0.22159092949035977R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.BorderColor = Color.Black
        XrTableCell8.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell8.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Category.Category_Item.Description")})
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.StylePriority.UseBorderColor = False
        XrTableCell8.StylePriority.UseBorders = False
        XrTableCell8.StylePriority.UseTextAlignment = False
        XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell8.Weight = 2.5137032289556003R
        ' 
        ' XrTableCell9
        ' 
        XrTableCell9.BackColor = Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrTableCell9.BorderColor = Color.Black
        XrTableCell9.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrTableCell9.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Category.Category_Item.Outcome")})
        XrTableCell9.Font = New Font("DejaVu Sans", 11F)
        XrTableCell9.Multiline = True
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.StylePriority.UseBackColor = False
        XrTableCell9.StylePriority.UseBorderColor = False
        XrTableCell9.StylePriority.UseBorders = False
        XrTableCell9.StylePriority.UseFont = False
        XrTableCell9.StylePriority.UseTextAlignment = False
        XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell9.Weight = 0.26470584155404R
        ' 
        ' FormattingRule1
        ' 
        FormattingRule1.Condition = "[DataSource.RowCount] = 0"
        FormattingRule1.DataMember = "Category.Category_Item"
        FormattingRule1.Formatting.Visible = DevExpress.Utils.DefaultBoolean.False
        FormattingRule1.Name = "FormattingRule1"
        ' 
        ' Title
        ' 
        Title.Name = "Title"
        Title.Visible = False
        ' 
        ' XrLabel16
        ' 
        XrLabel16.BackColor = Color.Gray
        XrLabel16.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel16.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding(Title, "Text", "")})
        XrLabel16.Font = New Font("Arial", 10F, FontStyle.Bold)
        XrLabel16.ForeColor = Color.White
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel16.SizeF = New SizeF(747.9999F, 23F)
        XrLabel16.StylePriority.UseBackColor = False
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseForeColor = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' PageHeader
        ' 
        PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable1, XrLabel16})
        PageHeader.HeightF = 48.00002F
        PageHeader.Name = "PageHeader"
        ' 
        ' DomesticInspectionItemsReport
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, DetailReport3, PageHeader})
        DataMember = "Category"
        DataSource = InspectionItemsDataSet1
        Font = New Font("Arial", 9.75F)
        FormattingRuleSheet.AddRange(New DevExpress.XtraReports.UI.FormattingRule() {FormattingRule1, FormattingRule2})
        Margins = New DevExpress.Drawing.DXMargins(41, 38, 0, 69)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Title})
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Version = "17.2"
        CType(XrTable4, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).EndInit()
        CType(InspectionItemsDataSet1, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As UI.DetailBand
    Friend WithEvents TopMargin As UI.TopMarginBand
    Friend WithEvents BottomMargin As UI.BottomMarginBand
    Friend WithEvents XrTable1 As UI.XRTable
    Friend WithEvents XrTableRow1 As UI.XRTableRow
    Friend WithEvents XrTableCell1 As UI.XRTableCell
    Friend WithEvents XrTableCell2 As UI.XRTableCell
    Friend WithEvents XrTableCell3 As UI.XRTableCell
    Friend WithEvents InspectionItemsDataSet1 As InspectionItemsDataSet
    Friend WithEvents XrTable4 As UI.XRTable
    Friend WithEvents XrTableRow4 As UI.XRTableRow
    Friend WithEvents XrTableCell10 As UI.XRTableCell
    Friend WithEvents XrTableCell11 As UI.XRTableCell
    Friend WithEvents DetailReport3 As UI.DetailReportBand
    Friend WithEvents Detail4 As UI.DetailBand
    Friend WithEvents XrTable3 As UI.XRTable
    Friend WithEvents XrTableRow3 As UI.XRTableRow
    Friend WithEvents XrTableCell7 As UI.XRTableCell
    Friend WithEvents XrTableCell8 As UI.XRTableCell
    Friend WithEvents XrTableCell9 As UI.XRTableCell
    Friend WithEvents FormattingRule1 As UI.FormattingRule
    Friend WithEvents FormattingRule2 As UI.FormattingRule
    Friend WithEvents XrLabel1 As UI.XRLabel
    Friend WithEvents Title As Parameters.Parameter
    Friend WithEvents XrLabel16 As UI.XRLabel
    Friend WithEvents PageHeader As UI.PageHeaderBand
End Class
