<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class HeaderReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        HeaderReportDataSet1 = New HeaderReportDataSet()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader3 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        ShowWarnings = New DevExpress.XtraReports.Parameters.Parameter()
        ShowRevisions = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport2 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail3 = New DevExpress.XtraReports.UI.DetailBand()
        DetailReport3 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail4 = New DevExpress.XtraReports.UI.DetailBand()
        GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        CType(XrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(HeaderReportDataSet1, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable4, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel24, XrLabel15, XrLabel26, XrLabel27, XrLabel14, XrLabel25})
        Detail.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Stage] != '' Or [Status] != '' Or [Scenario] != ''" & vbLf)})
        Detail.FillEmptySpace = True
        Detail.HeightF = 85.45812F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrTable1
        ' 
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New SizeF(729F, 25F)
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseTextAlignment = False
        XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell11, XrTableCell1, XrTableCell2, XrTableCell3})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 11.5R
        ' 
        ' XrTableCell11
        ' 
        XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Revision]")})
        XrTableCell11.Multiline = True
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.Weight = 0.23373607315645506R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RevisionBy]")})
        XrTableCell1.Multiline = True
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.Weight = 0.3468220748088227R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RevisionDate]")})
        XrTableCell2.Multiline = True
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.Weight = 0.16392687616806695R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RevisionComment]")})
        XrTableCell3.Multiline = True
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.Weight = 0.44370057938379487R
        ' 
        ' TopMargin
        ' 
        TopMargin.HeightF = 44F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel16})
        BottomMargin.HeightF = 56.00001F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel16
        ' 
        XrLabel16.BorderColor = Color.Gray
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.Top
        XrLabel16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[copywrite]")})
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel16.ForeColor = Color.FromArgb(CByte(128), CByte(128), CByte(128))
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(0F, 9.999974F)
        XrLabel16.Multiline = True
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel16.SizeF = New SizeF(729F, 18F)
        XrLabel16.StylePriority.UseBackColor = False
        XrLabel16.StylePriority.UseBorderColor = False
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseForeColor = False
        XrLabel16.Visible = False
        ' 
        ' HeaderReportDataSet1
        ' 
        HeaderReportDataSet1.DataSetName = "HeaderReportDataSet"
        HeaderReportDataSet1.SchemaSerializationMode = Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' XrTable2
        ' 
        XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 43.74997F)
        XrTable2.Name = "XrTable2"
        XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow2})
        XrTable2.SizeF = New SizeF(729F, 25F)
        XrTable2.StylePriority.UseBorders = False
        XrTable2.StylePriority.UseTextAlignment = False
        XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow2
        ' 
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell12, XrTableCell4, XrTableCell5, XrTableCell6})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 11.5R
        ' 
        ' XrTableCell12
        ' 
        XrTableCell12.BackColor = Color.Silver
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.Revision]")})
        XrTableCell12.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell12.Multiline = True
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.StylePriority.UseBackColor = False
        XrTableCell12.StylePriority.UseFont = False
        XrTableCell12.Weight = 0.2337360266552176R
        ' 
        ' XrTableCell4
        ' 
        XrTableCell4.BackColor = Color.Silver
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.RevisionBy_label]")})
        XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.StylePriority.UseBackColor = False
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.Weight = 0.3468221380978924R
        ' 
        ' XrTableCell5
        ' 
        XrTableCell5.BackColor = Color.Silver
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.RevisionDate_label]")})
        XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.StylePriority.UseBackColor = False
        XrTableCell5.StylePriority.UseFont = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.Weight = 0.1639268634778165R
        ' 
        ' XrTableCell6
        ' 
        XrTableCell6.BackColor = Color.Silver
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.RevisionComment_label]")})
        XrTableCell6.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.StylePriority.UseBackColor = False
        XrTableCell6.StylePriority.UseFont = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.Weight = 0.4437005529594363R
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BackColor = Color.Silver
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OfficeDesigner_label]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(0.0005404155F, 193.6041F)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel9.SizeF = New SizeF(143.4061F, 23.00003F)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "XrLabel9"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel10
        ' 
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OfficeDesigner]")})
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(143.4066F, 193.6041F)
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel10.SizeF = New SizeF(585.5939F, 23.00003F)
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "XrLabel10"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel7
        ' 
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OfficeCompany]")})
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(143.4066F, 170.6041F)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel7.SizeF = New SizeF(585.5939F, 23F)
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.Text = "XrLabel7"
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel8
        ' 
        XrLabel8.BackColor = Color.Silver
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OfficeCompany_label]")})
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0005404155F, 170.6041F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New SizeF(143.4061F, 23F)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "XrLabel8"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel5
        ' 
        XrLabel5.BackColor = Color.Silver
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectDate_label]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(0.000667572F, 256.8542F)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel5.SizeF = New SizeF(143.4061F, 22.99998F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "XrLabel5"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel6
        ' 
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectDate]")})
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(143.4067F, 256.8542F)
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel6.SizeF = New SizeF(585.5939F, 22.99998F)
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "XrLabel6"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectClient]")})
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(143.4067F, 233.8542F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New SizeF(585.5939F, 23F)
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "XrLabel3"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel4
        ' 
        XrLabel4.BackColor = Color.Silver
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectClient_label]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(0.000667572F, 233.8542F)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New SizeF(143.4061F, 23F)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "XrLabel4"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(300F, 138F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        ' 
        ' XrLabel2
        ' 
        XrLabel2.BackColor = Color.Silver
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectTitle_label]")})
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 300.6042F)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel2.SizeF = New SizeF(143.4061F, 23F)
        XrLabel2.StylePriority.UseBackColor = False
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "XrLabel2"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectTitle]")})
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 300.6042F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New SizeF(585.5938F, 23F)
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.Text = "XrLabel1"
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' ReportHeader
        ' 
        ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox2, XrLabel22, XrLabel23, XrLabel20, XrLabel21, XrLabel18, XrLabel19, XrLabel2, XrLabel10, XrLabel7, XrLabel8, XrLabel5, XrLabel6, XrLabel3, XrLabel4, XrPictureBox1, XrLabel1, XrLabel9})
        ReportHeader.HeightF = 422.4375F
        ReportHeader.Name = "ReportHeader"
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo_2]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(429.0005F, 10F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New SizeF(300F, 138F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.ZoomImage
        ' 
        ' XrLabel24
        ' 
        XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel24.CanShrink = True
        XrLabel24.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Stage]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Stage] != '' Or [Stage] != '' Or [Scenario] != ''" & vbLf)})
        XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 0F)
        XrLabel24.Name = "XrLabel24"
        XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel24.SizeF = New SizeF(585.5938F, 23F)
        XrLabel24.StylePriority.UseBorders = False
        XrLabel24.StylePriority.UseTextAlignment = False
        XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel25
        ' 
        XrLabel25.BackColor = Color.Silver
        XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel25.CanShrink = True
        XrLabel25.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Stage] != ''")})
        XrLabel25.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel25.Name = "XrLabel25"
        XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel25.SizeF = New SizeF(143.4061F, 23F)
        XrLabel25.StylePriority.UseBackColor = False
        XrLabel25.StylePriority.UseBorders = False
        XrLabel25.StylePriority.UseFont = False
        XrLabel25.StylePriority.UseTextAlignment = False
        XrLabel25.Text = "Stage"
        XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel26
        ' 
        XrLabel26.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel26.CanShrink = True
        XrLabel26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Status]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Status]  != ''" & vbLf)})
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 23.00021F)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel26.SizeF = New SizeF(585.5938F, 23F)
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel27
        ' 
        XrLabel27.BackColor = Color.Silver
        XrLabel27.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel27.CanShrink = True
        XrLabel27.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Status]  != ''" & vbLf)})
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(0F, 23.00021F)
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel27.SizeF = New SizeF(143.4061F, 23F)
        XrLabel27.StylePriority.UseBackColor = False
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = "Status"
        XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel22
        ' 
        XrLabel22.BackColor = Color.Silver
        XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DocTitle_label]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[DocTitle]  != ''" & vbLf)})
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(0F, 385.2292F)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel22.SizeF = New SizeF(143.4061F, 23F)
        XrLabel22.StylePriority.UseBackColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel23
        ' 
        XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel23.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DocTitle]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[DocTitle]  != ''")})
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 385.2292F)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel23.SizeF = New SizeF(585.5938F, 23F)
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel20
        ' 
        XrLabel20.BackColor = Color.Silver
        XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DocNo_label]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[DocNo] != ''")})
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(0F, 362.2293F)
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel20.SizeF = New SizeF(143.4061F, 23F)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel21
        ' 
        XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DocNo]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[DocNo] != ''")})
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 362.2293F)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel21.SizeF = New SizeF(585.5938F, 23F)
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel18
        ' 
        XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectNo]")})
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(143.4062F, 323.6042F)
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel18.SizeF = New SizeF(585.5938F, 23F)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel19
        ' 
        XrLabel19.BackColor = Color.Silver
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProjectNo_label]")})
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(0F, 323.6042F)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel19.SizeF = New SizeF(143.4061F, 23F)
        XrLabel19.StylePriority.UseBackColor = False
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel17
        ' 
        XrLabel17.CanShrink = True
        XrLabel17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Notes] != ''"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo].[Notes]")})
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(0.001271566F, 12.72929F)
        XrLabel17.Multiline = True
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel17.SizeF = New SizeF(728.9998F, 24.04169F)
        XrLabel17.Text = "XrLabel17"
        ' 
        ' XrLabel14
        ' 
        XrLabel14.BackColor = Color.Silver
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel14.CanShrink = True
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Scenario_label]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Scenario]  != ''")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(0F, 46.00029F)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel14.SizeF = New SizeF(143.4061F, 23F)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel15
        ' 
        XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel15.CanShrink = True
        XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Scenario]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[Scenario]  != ''")})
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(143.4067F, 46.00029F)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel15.SizeF = New SizeF(585.5926F, 23F)
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel28
        ' 
        XrLabel28.BackColor = Color.Silver
        XrLabel28.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel28.CanShrink = True
        XrLabel28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo_CustomAttributes].[AttrName]")})
        XrLabel28.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(0.00128746F, 0F)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel28.SizeF = New SizeF(143.4061F, 23F)
        XrLabel28.StylePriority.UseBackColor = False
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel29
        ' 
        XrLabel29.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel29.CanShrink = True
        XrLabel29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo_CustomAttributes].[AttrValue]")})
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(143.4079F, 0F)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel29.SizeF = New SizeF(585.5926F, 23F)
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' DetailReport
        ' 
        DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail1, GroupHeader3})
        DetailReport.DataMember = "HeaderInfo.HeaderInfo_CriticalWarnings"
        DetailReport.DataSource = HeaderReportDataSet1
        DetailReport.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([DataSource.RowCount] = 0, False, ?)")})
        DetailReport.Level = 2
        DetailReport.Name = "DetailReport"
        ' 
        ' Detail1
        ' 
        Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel13, XrTable3})
        Detail1.HeightF = 48.00002F
        Detail1.Name = "Detail1"
        ' 
        ' XrLabel13
        ' 
        XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[details]")})
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(0.0001589457F, 25.00002F)
        XrLabel13.Multiline = True
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel13.SizeF = New SizeF(728.9998F, 23F)
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseBorderWidth = False
        XrLabel13.Text = "XrLabel13"
        ' 
        ' XrTable3
        ' 
        XrTable3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable3.Name = "XrTable3"
        XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow3})
        XrTable3.SizeF = New SizeF(729F, 25F)
        XrTable3.StylePriority.UseBorders = False
        XrTable3.StylePriority.UseTextAlignment = False
        XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell7, XrTableCell8})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.Weight = 11.5R
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[element]")})
        XrTableCell7.ForeColor = Color.Red
        XrTableCell7.Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseForeColor = False
        XrTableCell7.Weight = 0.25199952609943654R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[description]")})
        XrTableCell8.ForeColor = Color.Red
        XrTableCell8.Multiline = True
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.StylePriority.UseForeColor = False
        XrTableCell8.Weight = 0.5286404734174781R
        ' 
        ' GroupHeader3
        ' 
        GroupHeader3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel11, XrTable4})
        GroupHeader3.HeightF = 68.75002F
        GroupHeader3.Name = "GroupHeader3"
        ' 
        ' XrLabel11
        ' 
        XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.critical_warnings_label]")})
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(0.0001589457F, 20.75001F)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel11.SizeF = New SizeF(728.9998F, 23F)
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.Text = "XrLabel11"
        ' 
        ' XrTable4
        ' 
        XrTable4.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(0.0001589457F, 43.75001F)
        XrTable4.Name = "XrTable4"
        XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow4})
        XrTable4.SizeF = New SizeF(728.9998F, 25F)
        XrTable4.StylePriority.UseBorders = False
        XrTable4.StylePriority.UseTextAlignment = False
        XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow4
        ' 
        XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell9, XrTableCell10})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.Weight = 11.5R
        ' 
        ' XrTableCell9
        ' 
        XrTableCell9.BackColor = Color.Silver
        XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.critical_warnings_element_label]")})
        XrTableCell9.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.StylePriority.UseBackColor = False
        XrTableCell9.StylePriority.UseFont = False
        XrTableCell9.Weight = 0.20390326531698802R
        ' 
        ' XrTableCell10
        ' 
        XrTableCell10.BackColor = Color.Silver
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.critical_warnings_description_label]")})
        XrTableCell10.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.StylePriority.UseBackColor = False
        XrTableCell10.StylePriority.UseFont = False
        XrTableCell10.Weight = 0.4277450729976776R
        ' 
        ' DetailReport1
        ' 
        DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail2, GroupHeader2})
        DetailReport1.DataMember = "HeaderInfo.HeaderInfo_Revisions"
        DetailReport1.DataSource = HeaderReportDataSet1
        DetailReport1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Iif([DataSource.RowCount] = 0, False, ?)")})
        DetailReport1.Level = 3
        DetailReport1.Name = "DetailReport1"
        ' 
        ' Detail2
        ' 
        Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable1})
        Detail2.HeightF = 25F
        Detail2.Name = "Detail2"
        ' 
        ' GroupHeader2
        ' 
        GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel12, XrTable2})
        GroupHeader2.HeightF = 68.75F
        GroupHeader2.Name = "GroupHeader2"
        ' 
        ' XrLabel12
        ' 
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[HeaderInfo.revisions_label]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(0.0001589457F, 20.74997F)
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel12.SizeF = New SizeF(728.9998F, 23F)
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.Text = "XrLabel12"
        ' 
        ' ShowWarnings
        ' 
        ShowWarnings.Name = "ShowWarnings"
        ShowWarnings.Type = GetType(Boolean)
        ShowWarnings.ValueInfo = "False"
        ShowWarnings.Visible = False
        ' 
        ' ShowRevisions
        ' 
        ShowRevisions.Name = "ShowRevisions"
        ShowRevisions.Type = GetType(Boolean)
        ShowRevisions.ValueInfo = "False"
        ShowRevisions.Visible = False
        ' 
        ' DetailReport2
        ' 
        DetailReport2.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail3, GroupFooter1})
        DetailReport2.DataMember = "HeaderInfo.HeaderInfo_CustomAttributes"
        DetailReport2.DataSource = HeaderReportDataSet1
        DetailReport2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[DataSource.RowCount] > 0")})
        DetailReport2.Level = 0
        DetailReport2.Name = "DetailReport2"
        ' 
        ' Detail3
        ' 
        Detail3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel28, XrLabel29})
        Detail3.HeightF = 23F
        Detail3.Name = "Detail3"
        ' 
        ' DetailReport3
        ' 
        DetailReport3.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail4})
        DetailReport3.Level = 1
        DetailReport3.Name = "DetailReport3"
        ' 
        ' Detail4
        ' 
        Detail4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel17})
        Detail4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[HeaderInfo].[Notes] != ''")})
        Detail4.HeightF = 46.77098F
        Detail4.Name = "Detail4"
        ' 
        ' GroupFooter1
        ' 
        GroupFooter1.HeightF = 16.8752F
        GroupFooter1.Name = "GroupFooter1"
        ' 
        ' HeaderReport
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, ReportHeader, DetailReport, DetailReport1, DetailReport2, DetailReport3})
        DataMember = "HeaderInfo"
        DataSource = HeaderReportDataSet1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        Margins = New DevExpress.Drawing.DXMargins(47F, 51F, 44F, 56.00001F)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {ShowWarnings, ShowRevisions})
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Version = "24.1"
        CType(XrTable1, ComponentModel.ISupportInitialize).EndInit()
        CType(HeaderReportDataSet1, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable4, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents HeaderReportDataSet1 As HeaderReportDataSet
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents DetailReport As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents DetailReport1 As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail2 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents GroupHeader2 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents GroupHeader3 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel14 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel15 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel17 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel16 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel18 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel19 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents ShowWarnings As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents ShowRevisions As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents XrLabel22 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel23 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel21 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel24 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel25 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel26 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel27 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel20 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Public WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Public WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents XrLabel28 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel29 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents DetailReport2 As DevExpress.XtraReports.UI.DetailReportBand
    Private WithEvents Detail3 As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents DetailReport3 As DevExpress.XtraReports.UI.DetailReportBand
    Private WithEvents Detail4 As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
End Class
