<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class QRCodeLabelReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        ArcFlashLabelDataSet1 = New ElectricalOM.ArcFlashLabelDataSet()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        XrPictureBox4 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        CType(ArcFlashLabelDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel1})
        Detail.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Italic)
        Detail.HeightF = 477.0833F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0F, 0F, 0F, 0F, 100F)
        Detail.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry
        Detail.StylePriority.UseFont = False
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPanel1
        ' 
        XrPanel1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) Or DevExpress.XtraPrinting.BorderSide.Right) Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel1.BorderWidth = 5F
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox1, XrLabel9, XrLabel7, XrLine2})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(10.00004F, 21F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New System.Drawing.SizeF(727.9999F, 430.0001F)
        XrPanel1.StylePriority.UseBorders = False
        XrPanel1.StylePriority.UseBorderWidth = False
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.BorderWidth = 1F
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(215.7083F, 29.54167F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(300F, 300F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        XrPictureBox1.StylePriority.UseBorderWidth = False
        ' 
        ' XrLabel9
        ' 
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.CanGrow = False
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ID]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(149.0764F, 370.0694F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel9.SizeF = New System.Drawing.SizeF(573.25F, 36.88889F)
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "Equipment ID"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel7
        ' 
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 13F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(9.131948F, 370.1598F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel7.SizeF = New System.Drawing.SizeF(139.25F, 35.8472F)
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.Text = "Equipment ID:"
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLine2
        ' 
        XrLine2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine2.LineWidth = 3F
        XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(5.209606F, 351.3063F)
        XrLine2.Name = "XrLine2"
        XrLine2.SizeF = New System.Drawing.SizeF(717.4779F, 3.152039F)
        XrLine2.StylePriority.UseBorders = False
        ' 
        ' TopMargin
        ' 
        TopMargin.HeightF = 9.919877F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0F, 0F, 0F, 0F, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.HeightF = 0F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0F, 0F, 0F, 0F, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' ArcFlashLabelDataSet1
        ' 
        ArcFlashLabelDataSet1.DataSetName = "ArcFlashLabelDataSet"
        ArcFlashLabelDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' Color
        ' 
        Color.Name = "Color"
        Color.Type = GetType(Integer)
        Color.ValueInfo = "0"
        Color.Visible = False
        ' 
        ' PageHeader
        ' 
        PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox4, XrTable1})
        PageHeader.HeightF = 66.12179F
        PageHeader.Name = "PageHeader"
        ' 
        ' XrPictureBox4
        ' 
        XrPictureBox4.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPictureBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[test]")})
        XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(14.51484F, 1.105053F)
        XrPictureBox4.Name = "XrPictureBox4"
        XrPictureBox4.SizeF = New System.Drawing.SizeF(127.6562F, 58.0275F)
        XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox4.StylePriority.UseBorders = False
        ' 
        ' XrTable1
        ' 
        XrTable1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(142.2693F, 0.9774074F)
        XrTable1.Name = "XrTable1"
        XrTable1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 96F)
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1, XrTableRow3, XrTableRow2})
        XrTable1.SizeF = New System.Drawing.SizeF(593.7767F, 58.33333F)
        XrTable1.StylePriority.UseFont = False
        XrTable1.StylePriority.UseTextAlignment = False
        XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell1, XrTableCell2})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 1.0R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.BackColor = System.Drawing.Color.FromArgb(CByte(226), CByte(226), CByte(226))
        XrTableCell1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        DirectCast(XrTableCell1, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.StylePriority.UseBackColor = False
        XrTableCell1.StylePriority.UseBorders = False
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.Text = "Company"
        XrTableCell1.Weight = 0.24519748018301007R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[office]")})
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.StylePriority.UseBorders = False
        XrTableCell2.Text = "XrTableCell2"
        XrTableCell2.Weight = 1.75480251981699R
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell7, XrTableCell8})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.Weight = 1.0R
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.BackColor = System.Drawing.Color.FromArgb(CByte(226), CByte(226), CByte(226))
        XrTableCell7.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrTableCell7.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        DirectCast(XrTableCell7, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseBackColor = False
        XrTableCell7.StylePriority.UseBorders = False
        XrTableCell7.StylePriority.UseFont = False
        XrTableCell7.Text = "Engineer"
        XrTableCell7.Weight = 0.24519748018301007R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[engineer]")})
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.StylePriority.UseBorders = False
        XrTableCell8.Text = "XrTableCell8"
        XrTableCell8.Weight = 1.75480251981699R
        ' 
        ' XrTableRow2
        ' 
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell4, XrTableCell5})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 1.0R
        ' 
        ' XrTableCell4
        ' 
        XrTableCell4.BackColor = System.Drawing.Color.FromArgb(CByte(226), CByte(226), CByte(226))
        XrTableCell4.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        DirectCast(XrTableCell4, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.StylePriority.UseBackColor = False
        XrTableCell4.StylePriority.UseBorders = False
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.Text = "Project"
        XrTableCell4.Weight = 0.24519748018301007R
        ' 
        ' XrTableCell5
        ' 
        XrTableCell5.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[project]")})
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.StylePriority.UseBorders = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.Weight = 1.75480251981699R
        ' 
        ' QRCodeLabelReport
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, PageHeader})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {ArcFlashLabelDataSet1})
        DataMember = "Arc"
        DataSource = ArcFlashLabelDataSet1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        Landscape = True
        Margins = New DevExpress.Drawing.DXMargins(51F, 35F, 9.919877F, 0F)
        PageHeight = 583
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A5
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Color})
        SnappingMode = DevExpress.XtraReports.UI.SnappingMode.None
        Version = "24.1"
        CType(ArcFlashLabelDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ArcFlashLabelDataSet1 As ArcFlashLabelDataSet
    Friend WithEvents Color As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrPanel1 As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Private WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrPictureBox4 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Public WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
End Class
