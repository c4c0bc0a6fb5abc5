<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CablesScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the report Designer
    'It can be modified using the report Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        CablesScheduleDataSet1 = New ElectricalOM.CablesScheduleDataSet()
        PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(CablesScheduleDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable1})
        Detail.HeightF = 25.0F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable1
        '
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New System.Drawing.SizeF(1108.0F, 25.0F)
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseTextAlignment = False
        XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow1
        '
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell1, XrTableCell2, XrTableCell4, XrTableCell5, XrTableCell18, XrTableCell6, XrTableCell7, XrTableCell16, XrTableCell8})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 1.0R
        '
        'XrTableCell1
        '
        XrTableCell1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[CableID]")})
        XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell1.Multiline = True
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.Text = "XrTableCell1"
        XrTableCell1.Weight = 0.22940828369242383R
        '
        'XrTableCell2
        '
        XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[Voltage]")})
        XrTableCell2.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell2.Multiline = True
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell2.StylePriority.UseFont = False
        XrTableCell2.Text = "XrTableCell2"
        XrTableCell2.Weight = 0.15868929773847934R
        '
        'XrTableCell4
        '
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[From]")})
        XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell4.Multiline = True
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.StylePriority.UsePadding = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.Weight = 0.2969685021317531R
        '
        'XrTableCell5
        '
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[To]")})
        XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell5.Multiline = True
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell5.StylePriority.UseFont = False
        XrTableCell5.StylePriority.UsePadding = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.Weight = 0.3123550148948988R
        '
        'XrTableCell18
        '
        XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[Length]")})
        XrTableCell18.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell18.Multiline = True
        XrTableCell18.Name = "XrTableCell18"
        XrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell18.StylePriority.UseFont = False
        XrTableCell18.StylePriority.UsePadding = False
        XrTableCell18.StylePriority.UseTextAlignment = False
        XrTableCell18.Text = "XrTableCell18"
        XrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell18.Weight = 0.11636437548804066R
        '
        'XrTableCell6
        '
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[Makeup]")})
        XrTableCell6.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell6.Multiline = True
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell6.StylePriority.UseFont = False
        XrTableCell6.StylePriority.UsePadding = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.Weight = 0.6021038661612949R
        '
        'XrTableCell7
        '
        XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[Type]")})
        XrTableCell7.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell7.Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell7.StylePriority.UseFont = False
        XrTableCell7.StylePriority.UsePadding = False
        XrTableCell7.Text = "XrTableCell7"
        XrTableCell7.Weight = 0.661057767290526R
        '
        'XrTableCell16
        '
        XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[method]")})
        XrTableCell16.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell16.Multiline = True
        XrTableCell16.Name = "XrTableCell16"
        XrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell16.StylePriority.UseFont = False
        XrTableCell16.StylePriority.UsePadding = False
        XrTableCell16.Text = "XrTableCell16"
        XrTableCell16.Weight = 0.33585124354210716R
        '
        'XrTableCell8
        '
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable].[CableClass]")})
        XrTableCell8.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F)
        XrTableCell8.Multiline = True
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell8.StylePriority.UseFont = False
        XrTableCell8.StylePriority.UsePadding = False
        XrTableCell8.Text = "XrTableCell8"
        XrTableCell8.Weight = 0.2872018609212083R
        '
        'TopMargin
        '
        TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel2})
        TopMargin.HeightF = 68.0F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel2
        '
        XrLabel2.BorderColor = System.Drawing.Color.Gray
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Project_label]")})
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel2.ForeColor = System.Drawing.Color.Gray
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 33.5F)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel2.SizeF = New System.Drawing.SizeF(1108.0F, 28.20832F)
        XrLabel2.StylePriority.UseBorderColor = False
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseForeColor = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "XrLabel2"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPageInfo1})
        BottomMargin.HeightF = 50.0F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPageInfo1
        '
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(1056.396F, 6.357829E-05F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        XrPageInfo1.SizeF = New System.Drawing.SizeF(51.60388F, 17.99994F)
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'CablesScheduleDataSet1
        '
        CablesScheduleDataSet1.DataSetName = "CablesScheduleDataSet"
        CablesScheduleDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PageHeader
        '
        PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel12, XrLabel9, XrLabel5, XrLabel11, XrLabel1, XrPictureBox1})
        PageHeader.HeightF = 75.49839F
        PageHeader.Name = "PageHeader"
        '
        'XrLabel12
        '
        XrLabel12.BorderColor = System.Drawing.Color.Black
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Engineer]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel12.ForeColor = System.Drawing.Color.Black
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(187.724F, 48.00002F)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel12.SizeF = New System.Drawing.SizeF(771.5226F, 18.02543F)
        XrLabel12.StylePriority.UseBorderColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseForeColor = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel9
        '
        XrLabel9.BorderColor = System.Drawing.Color.Black
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Office]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.ForeColor = System.Drawing.Color.Black
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(187.724F, 28.00001F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel9.SizeF = New System.Drawing.SizeF(771.5228F, 18.02544F)
        XrLabel9.StylePriority.UseBorderColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseForeColor = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        XrLabel5.BackColor = System.Drawing.Color.Gray
        XrLabel5.BorderColor = System.Drawing.Color.Black
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.ReportTitle]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 12.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.ForeColor = System.Drawing.Color.White
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel5.Multiline = True
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel5.SizeF = New System.Drawing.SizeF(959.2466F, 24.99999F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorderColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseForeColor = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel11
        '
        XrLabel11.BackColor = System.Drawing.Color.Gray
        XrLabel11.BorderColor = System.Drawing.Color.Black
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Engineer]")})
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel11.ForeColor = System.Drawing.Color.White
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(0F, 48.0F)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel11.SizeF = New System.Drawing.SizeF(187.7208F, 18.02544F)
        XrLabel11.StylePriority.UseBackColor = False
        XrLabel11.StylePriority.UseBorderColor = False
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseForeColor = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel1
        '
        XrLabel1.BackColor = System.Drawing.Color.Gray
        XrLabel1.BorderColor = System.Drawing.Color.Black
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Office]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel1.ForeColor = System.Drawing.Color.White
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(8.046627E-07F, 28.0F)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrLabel1.SizeF = New System.Drawing.SizeF(187.7208F, 18.02544F)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorderColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseForeColor = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPictureBox1
        '
        XrPictureBox1.BorderColor = System.Drawing.Color.Black
        XrPictureBox1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame.Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(959.2465F, 0F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(148.7535F, 66.02541F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox1.StylePriority.UseBorderColor = False
        XrPictureBox1.StylePriority.UseBorders = False
        '
        'XrTable2
        '
        XrTable2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable2.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable2.Name = "XrTable2"
        XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow2})
        XrTable2.SizeF = New System.Drawing.SizeF(1108.0F, 25.0F)
        XrTable2.StylePriority.UseBackColor = False
        XrTable2.StylePriority.UseBorders = False
        XrTable2.StylePriority.UseFont = False
        XrTable2.StylePriority.UseTextAlignment = False
        XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow2
        '
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell9, XrTableCell10, XrTableCell11, XrTableCell12, XrTableCell17, XrTableCell13, XrTableCell14, XrTableCell3, XrTableCell15})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 1.0R
        '
        'XrTableCell9
        '
        XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[CableID]")})
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell9.Text = "XrTableCell1"
        XrTableCell9.Weight = 0.2294081998529235R
        '
        'XrTableCell10
        '
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Voltage]")})
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell10.Text = "XrTableCell2"
        XrTableCell10.Weight = 0.15868929773847934R
        '
        'XrTableCell11
        '
        XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[From]")})
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell11.StylePriority.UsePadding = False
        XrTableCell11.Text = "XrTableCell4"
        XrTableCell11.Weight = 0.29696836670273R
        '
        'XrTableCell12
        '
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[To]")})
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell12.StylePriority.UsePadding = False
        XrTableCell12.Text = "XrTableCell5"
        XrTableCell12.Weight = 0.31235540225804764R
        '
        'XrTableCell17
        '
        XrTableCell17.Name = "XrTableCell17"
        XrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell17.StylePriority.UsePadding = False
        XrTableCell17.StylePriority.UseTextAlignment = False
        XrTableCell17.Text = "L (m)"
        XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell17.Weight = 0.11636419295745762R
        '
        'XrTableCell13
        '
        XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Makeup]")})
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell13.StylePriority.UsePadding = False
        XrTableCell13.Text = "XrTableCell6"
        XrTableCell13.Weight = 0.6021036597986207R
        '
        'XrTableCell14
        '
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Type]")})
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell14.StylePriority.UsePadding = False
        XrTableCell14.Text = "XrTableCell7"
        XrTableCell14.Weight = 0.6610576946283826R
        '
        'XrTableCell3
        '
        XrTableCell3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[method]")})
        XrTableCell3.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell3.StylePriority.UseFont = False
        XrTableCell3.StylePriority.UsePadding = False
        XrTableCell3.Text = "XrTableCell3"
        XrTableCell3.Weight = 0.3358512298409788R
        '
        'XrTableCell15
        '
        XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[ClassOrSettings]")})
        XrTableCell15.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0F)
        XrTableCell15.StylePriority.UseFont = False
        XrTableCell15.StylePriority.UsePadding = False
        XrTableCell15.Text = "Classification"
        XrTableCell15.Weight = 0.28720185234031037R
        '
        'GroupHeader1
        '
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable2})
        GroupHeader1.HeightF = 25.0F
        GroupHeader1.Name = "GroupHeader1"
        GroupHeader1.RepeatEveryPage = True
        '
        'ReportFooter
        '
        ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrSubreport1})
        ReportFooter.HeightF = 23.0F
        ReportFooter.Name = "ReportFooter"
        ReportFooter.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'XrSubreport1
        '
        XrSubreport1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrSubreport1.Name = "XrSubreport1"
        XrSubreport1.ReportSource = New ExtraCircuitNotesReport()
        XrSubreport1.SizeF = New System.Drawing.SizeF(1108.0F, 23.0F)
        '
        'CablesScheduleReport
        '
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, PageHeader, GroupHeader1, ReportFooter})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {CablesScheduleDataSet1})
        DataMember = "Cable"
        DataSource = CablesScheduleDataSet1
        Font = New DevExpress.Drawing.DXFont("Arial", 8.0F)
        Landscape = True
        Margins = New DevExpress.Drawing.DXMargins(33.0F, 28.0F, 68.0F, 50.0F)
        PageHeight = 827
        PageWidth = 1169
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Version = "24.1"
        CType(XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(CablesScheduleDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents CablesScheduleDataSet1 As CablesScheduleDataSet
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents XrSubreport1 As DevExpress.XtraReports.UI.XRSubreport
End Class
