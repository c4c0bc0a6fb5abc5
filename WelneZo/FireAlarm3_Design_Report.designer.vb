<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FireAlarm3_Design_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel6 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBoxGB = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel9 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel14 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel143 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel144 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel13 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel141 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel142 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel12 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel138 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel140 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel134 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel137 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel133 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel135 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel136 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel139 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel11 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel130 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel145 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel146 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel147 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel154 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel155 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel157 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel10 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel131 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel132 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel129 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel128 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel98 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel96 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel95 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel97 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel8 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel7, XrPanel6, XrPanel5, XrPanel3, XrPanel2, XrPanel1, XrLabel21, XrLabel18, XrPictureBox1, XrPictureBoxGB, XrLabel20})
        Detail.HeightF = 955.3111F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0F, 0F, 0F, 0F, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPanel7
        '
        XrPanel7.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel78, XrLabel77, XrLabel42, XrLabel43, XrLabel44, XrLabel46, XrLabel47, XrLabel48, XrLabel63, XrLabel75, XrLabel37, XrLabel38, XrLabel40, XrLabel41, XrLabel33, XrLabel35, XrLabel36, XrLabel39, XrLabel32, XrLabel23, XrLabel26, XrLabel30, XrLabel31, XrLabel24})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 564F)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New SizeF(748F, 142F)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel78
        '
        XrLabel78.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel78.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel78.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_Combined]")})
        XrLabel78.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel78.LocationFloat = New DevExpress.Utils.PointFloat(644F, 106F)
        XrLabel78.Name = "XrLabel78"
        XrLabel78.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel78.SizeF = New SizeF(96F, 22F)
        XrLabel78.StylePriority.UseBackColor = False
        XrLabel78.StylePriority.UseBorders = False
        XrLabel78.StylePriority.UseFont = False
        XrLabel78.StylePriority.UseTextAlignment = False
        XrLabel78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel77
        '
        XrLabel77.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel77.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel77.LocationFloat = New DevExpress.Utils.PointFloat(668F, 72F)
        XrLabel77.Multiline = True
        XrLabel77.Name = "XrLabel77"
        XrLabel77.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel77.SizeF = New SizeF(60F, 32F)
        XrLabel77.StylePriority.UseBorders = False
        XrLabel77.StylePriority.UseFont = False
        XrLabel77.StylePriority.UseTextAlignment = False
        XrLabel77.Text = "Combined systems" & vbCrLf
        XrLabel77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel42
        '
        XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(568F, 106F)
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel42.SizeF = New SizeF(22.00001F, 23F)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.StylePriority.UseTextAlignment = False
        XrLabel42.Text = "M"
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel43
        '
        XrLabel43.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel43.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_M_tick]")})
        XrLabel43.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(594F, 106F)
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel43.SizeF = New SizeF(36F, 22.99994F)
        XrLabel43.StylePriority.UseBackColor = False
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.Text = "XrLabel5"
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel44
        '
        XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel44.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(492F, 106F)
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel44.SizeF = New SizeF(22.00001F, 23F)
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.StylePriority.UseTextAlignment = False
        XrLabel44.Text = "P2"
        XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel46
        '
        XrLabel46.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel46.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_P2_tick]")})
        XrLabel46.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(518F, 106F)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel46.SizeF = New SizeF(36F, 22.99994F)
        XrLabel46.StylePriority.UseBackColor = False
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.Text = "XrLabel5"
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel47
        '
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(414F, 106F)
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel47.SizeF = New SizeF(22.00001F, 23F)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = "P1"
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel48
        '
        XrLabel48.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_P1_tick]")})
        XrLabel48.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(440F, 106F)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel48.SizeF = New SizeF(36F, 22.99994F)
        XrLabel48.StylePriority.UseBackColor = False
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.Text = "XrLabel5"
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel63
        '
        XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel63.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(338F, 106F)
        XrLabel63.Name = "XrLabel63"
        XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel63.SizeF = New SizeF(22.00001F, 23F)
        XrLabel63.StylePriority.UseBorders = False
        XrLabel63.StylePriority.UseFont = False
        XrLabel63.StylePriority.UseTextAlignment = False
        XrLabel63.Text = "L5"
        XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel75
        '
        XrLabel75.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel75.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_L5_tick]")})
        XrLabel75.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(364F, 106F)
        XrLabel75.Name = "XrLabel75"
        XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel75.SizeF = New SizeF(36F, 22.99994F)
        XrLabel75.StylePriority.UseBackColor = False
        XrLabel75.StylePriority.UseBorders = False
        XrLabel75.StylePriority.UseFont = False
        XrLabel75.StylePriority.UseTextAlignment = False
        XrLabel75.Text = "XrLabel5"
        XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel37
        '
        XrLabel37.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel37.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(260F, 106F)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel37.SizeF = New SizeF(22.00001F, 23F)
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.Text = "L4"
        XrLabel37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel38
        '
        XrLabel38.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel38.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_L4_tick]")})
        XrLabel38.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(286F, 106F)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel38.SizeF = New SizeF(36F, 22.99994F)
        XrLabel38.StylePriority.UseBackColor = False
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.Text = "XrLabel5"
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel40
        '
        XrLabel40.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel40.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(184F, 106F)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel40.SizeF = New SizeF(22.00001F, 23F)
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.Text = "L3"
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel41
        '
        XrLabel41.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel41.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_L3_tick]")})
        XrLabel41.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(210F, 106F)
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel41.SizeF = New SizeF(36F, 22.99994F)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.Text = "XrLabel5"
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel33
        '
        XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel33.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(106F, 106F)
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel33.SizeF = New SizeF(22.00001F, 23F)
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.Text = "L2" & vbTab
        XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel35
        '
        XrLabel35.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel35.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_L2_tick]")})
        XrLabel35.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(132F, 106F)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel35.SizeF = New SizeF(36F, 22.99994F)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.Text = "XrLabel5"
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel36
        '
        XrLabel36.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel36.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(29.99999F, 106F)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel36.SizeF = New SizeF(22.00001F, 23F)
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "L1"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel39
        '
        XrLabel39.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel39.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrLabel39.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemCategory_L1_tick]")})
        XrLabel39.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(56F, 106F)
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel39.SizeF = New SizeF(36F, 22.99994F)
        XrLabel39.StylePriority.UseBackColor = False
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.StylePriority.UseTextAlignment = False
        XrLabel39.Text = "XrLabel5"
        XrLabel39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel32
        '
        XrLabel32.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(5.999994F, 82F)
        XrLabel32.Name = "XrLabel32"
        XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel32.SizeF = New SizeF(116F, 17.99988F)
        XrLabel32.StylePriority.UseBorders = False
        XrLabel32.StylePriority.UseFont = False
        XrLabel32.StylePriority.UseTextAlignment = False
        XrLabel32.Text = "System category:"
        XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel23
        '
        XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(6F, 54F)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel23.SizeF = New SizeF(164F, 23.99994F)
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseFont = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.Text = "Estimated age of property"
        XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel26
        '
        XrLabel26.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel26.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Age]")})
        XrLabel26.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(178F, 54F)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel26.SizeF = New SizeF(220F, 21.99994F)
        XrLabel26.StylePriority.UseBackColor = False
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseFont = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel30
        '
        XrLabel30.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(6F, 26F)
        XrLabel30.Name = "XrLabel30"
        XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel30.SizeF = New SizeF(164F, 23.99994F)
        XrLabel30.StylePriority.UseBorders = False
        XrLabel30.StylePriority.UseFont = False
        XrLabel30.StylePriority.UseTextAlignment = False
        XrLabel30.Text = "Type of premises:"
        XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel31
        '
        XrLabel31.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel31.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TypePremises]")})
        XrLabel31.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(178F, 26F)
        XrLabel31.Name = "XrLabel31"
        XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel31.SizeF = New SizeF(220F, 21.99994F)
        XrLabel31.StylePriority.UseBackColor = False
        XrLabel31.StylePriority.UseBorders = False
        XrLabel31.StylePriority.UseFont = False
        XrLabel31.StylePriority.UseTextAlignment = False
        XrLabel31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel24
        '
        XrLabel24.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel24.ForeColor = System.Drawing.Color.White
        XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel24.Name = "XrLabel24"
        XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel24.SizeF = New SizeF(747F, 23F)
        XrLabel24.StylePriority.UseBackColor = False
        XrLabel24.StylePriority.UseBorders = False
        XrLabel24.StylePriority.UseFont = False
        XrLabel24.StylePriority.UseForeColor = False
        XrLabel24.StylePriority.UseTextAlignment = False
        XrLabel24.Text = "TYPE OF PREMISES AND SYSTEM CATEGORY"
        XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel6
        '
        XrPanel6.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel6.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        XrPanel6.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel73, XrLabel74, XrLabel65, XrLabel66, XrLabel67, XrLabel68, XrLabel69, XrLabel70, XrLabel71, XrLabel72, XrLabel76})
        XrPanel6.LocationFloat = New DevExpress.Utils.PointFloat(0F, 864F)
        XrPanel6.Name = "XrPanel6"
        XrPanel6.SizeF = New SizeF(748F, 89.99994F)
        XrPanel6.StylePriority.UseBackColor = False
        XrPanel6.StylePriority.UseBorders = False
        '
        'XrLabel73
        '
        XrLabel73.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel73.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_tel]")})
        XrLabel73.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(580F, 46F)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel73.SizeF = New SizeF(162.0001F, 17.99988F)
        XrLabel73.StylePriority.UseBackColor = False
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel74
        '
        XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel74.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(486F, 46F)
        XrLabel74.Name = "XrLabel74"
        XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel74.SizeF = New SizeF(92.00003F, 16.00012F)
        XrLabel74.StylePriority.UseBorders = False
        XrLabel74.StylePriority.UseFont = False
        XrLabel74.StylePriority.UseTextAlignment = False
        XrLabel74.Text = "Telephone No.:"
        XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel65
        '
        XrLabel65.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_address]")})
        XrLabel65.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(68.00001F, 47.99988F)
        XrLabel65.Name = "XrLabel65"
        XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0F, 2.0F, 0F, 0F, 100.0F)
        XrLabel65.SizeF = New SizeF(394F, 34.00012F)
        XrLabel65.StylePriority.UseBackColor = False
        XrLabel65.StylePriority.UseBorders = False
        XrLabel65.StylePriority.UseFont = False
        XrLabel65.StylePriority.UseTextAlignment = False
        XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel66
        '
        XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel66.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(486F, 66F)
        XrLabel66.Name = "XrLabel66"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub
End Class
