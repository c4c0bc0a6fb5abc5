Partial Class FireAlarm6_Installation_Report
     Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Designer
    'It can be modified using the Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarm6_Installation_Report))
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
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
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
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
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel7, XrLabel89, XrPanel6, XrPanel5, XrPanel4, XrPanel3, XrPanel2, XrPanel1, XrLabel21, XrLabel18, XrPictureBox1, XrPictureBoxGB, XrLabel20})
        Detail.HeightF = 1102.186F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPanel7
        ' 
        XrPanel7.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel23, XrLabel24, XrLabel26})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 632F)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New SizeF(748F, 102F)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        ' 
        ' XrLabel23
        ' 
        XrLabel23.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel23.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Specs]")})
        XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(10.00004F, 50.08325F)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel23.SizeF = New SizeF(731.6479F, 45.91675F)
        XrLabel23.StylePriority.UseBackColor = False
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseFont = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel24
        ' 
        XrLabel24.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel24.ForeColor = System.Drawing.Color.White
        XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel24.Name = "XrLabel24"
        XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel24.SizeF = New SizeF(747F, 23F)
        XrLabel24.StylePriority.UseBackColor = False
        XrLabel24.StylePriority.UseBorders = False
        XrLabel24.StylePriority.UseFont = False
        XrLabel24.StylePriority.UseForeColor = False
        XrLabel24.StylePriority.UseTextAlignment = False
        XrLabel24.Text = "SPECIFICATION"
        XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel26
        ' 
        XrLabel26.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel26.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel26.LocationFloat = New DevExpress.Utils.PointFloat(10.00001F, 27.08331F)
        XrLabel26.Name = "XrLabel26"
        XrLabel26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel26.SizeF = New SizeF(379.6506F, 23F)
        XrLabel26.StylePriority.UseBorders = False
        XrLabel26.StylePriority.UseFont = False
        XrLabel26.StylePriority.UseTextAlignment = False
        XrLabel26.Text = "Specification against which system was installed:"
        XrLabel26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel89
        ' 
        XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel89.Font = New DevExpress.Drawing.DXFont("Arial", 7.5F)
        XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1086F)
        XrLabel89.Multiline = True
        XrLabel89.Name = "XrLabel89"
        XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel89.SizeF = New SizeF(439.9999F, 14.99988F)
        XrLabel89.StylePriority.UseBorders = False
        XrLabel89.StylePriority.UseFont = False
        XrLabel89.StylePriority.UseTextAlignment = False
        XrLabel89.Text = "© Garvavik Ltd - ElectricalOM"
        XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel6
        ' 
        XrPanel6.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel6.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel6.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel73, XrLabel74, XrLabel65, XrLabel66, XrLabel67, XrLabel68, XrLabel69, XrLabel70, XrLabel71, XrLabel72, XrLabel76})
        XrPanel6.LocationFloat = New DevExpress.Utils.PointFloat(0F, 996.0001F)
        XrPanel6.Name = "XrPanel6"
        XrPanel6.SizeF = New SizeF(748F, 89.99994F)
        XrPanel6.StylePriority.UseBackColor = False
        XrPanel6.StylePriority.UseBorders = False
        ' 
        ' XrLabel73
        ' 
        XrLabel73.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel73.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_tel]")})
        XrLabel73.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(580F, 46F)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel73.SizeF = New SizeF(162.0001F, 17.99988F)
        XrLabel73.StylePriority.UseBackColor = False
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel74
        ' 
        XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel74.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(486F, 46F)
        XrLabel74.Name = "XrLabel74"
        XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel74.SizeF = New SizeF(92.00003F, 16.00012F)
        XrLabel74.StylePriority.UseBorders = False
        XrLabel74.StylePriority.UseFont = False
        XrLabel74.StylePriority.UseTextAlignment = False
        XrLabel74.Text = "Telephone No.:"
        XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel65
        ' 
        XrLabel65.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_address]")})
        XrLabel65.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(68.00001F, 47.99988F)
        XrLabel65.Name = "XrLabel65"
        XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel65.SizeF = New SizeF(394F, 34.00012F)
        XrLabel65.StylePriority.UseBackColor = False
        XrLabel65.StylePriority.UseBorders = False
        XrLabel65.StylePriority.UseFont = False
        XrLabel65.StylePriority.UseTextAlignment = False
        XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel66
        ' 
        XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel66.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(486F, 66F)
        XrLabel66.Name = "XrLabel66"
        XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel66.SizeF = New SizeF(64F, 16.00012F)
        XrLabel66.StylePriority.UseBorders = False
        XrLabel66.StylePriority.UseFont = False
        XrLabel66.StylePriority.UseTextAlignment = False
        XrLabel66.Text = "Post code"
        XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel67
        ' 
        XrLabel67.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel67.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel67.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_reg]")})
        XrLabel67.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel67.LocationFloat = New DevExpress.Utils.PointFloat(579.9999F, 26F)
        XrLabel67.Name = "XrLabel67"
        XrLabel67.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel67.SizeF = New SizeF(162.0001F, 17.99988F)
        XrLabel67.StylePriority.UseBackColor = False
        XrLabel67.StylePriority.UseBorders = False
        XrLabel67.StylePriority.UseFont = False
        XrLabel67.StylePriority.UseTextAlignment = False
        XrLabel67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel68
        ' 
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(486F, 26F)
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel68.SizeF = New SizeF(91.99997F, 16.00012F)
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.Text = "Registration No.:"
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel69
        ' 
        XrLabel69.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel69.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_postcode]")})
        XrLabel69.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel69.LocationFloat = New DevExpress.Utils.PointFloat(579.9999F, 66F)
        XrLabel69.Name = "XrLabel69"
        XrLabel69.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel69.SizeF = New SizeF(161.9999F, 17.99988F)
        XrLabel69.StylePriority.UseBackColor = False
        XrLabel69.StylePriority.UseBorders = False
        XrLabel69.StylePriority.UseFont = False
        XrLabel69.StylePriority.UseTextAlignment = False
        XrLabel69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel70
        ' 
        XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel70.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(5.999998F, 47.99988F)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel70.SizeF = New SizeF(60.00003F, 16.00012F)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "Address:"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel71
        ' 
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel71.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(5.999998F, 26F)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel71.SizeF = New SizeF(41.99999F, 16.00012F)
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "Name:"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel72
        ' 
        XrLabel72.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction]")})
        XrLabel72.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(68.00001F, 26F)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel72.SizeF = New SizeF(394F, 17.99988F)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel76
        ' 
        XrLabel76.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel76.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel76.ForeColor = System.Drawing.Color.White
        XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel76.Name = "XrLabel76"
        XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel76.SizeF = New SizeF(747F, 23F)
        XrLabel76.StylePriority.UseBackColor = False
        XrLabel76.StylePriority.UseBorders = False
        XrLabel76.StylePriority.UseFont = False
        XrLabel76.StylePriority.UseForeColor = False
        XrLabel76.StylePriority.UseTextAlignment = False
        XrLabel76.Text = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrPanel5
        ' 
        XrPanel5.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox2, XrLabel64, XrLabel62, XrLabel61, XrLabel60, XrLabel59, XrLabel58, XrLabel57, XrLabel56, XrLabel55, XrLabel49, XrLabel51, XrLabel52})
        XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0F, 840F)
        XrPanel5.Name = "XrPanel5"
        XrPanel5.SizeF = New SizeF(748F, 154F)
        XrPanel5.StylePriority.UseBackColor = False
        XrPanel5.StylePriority.UseBorders = False
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.BackColor = System.Drawing.Color.White
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Accept_Sign]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(508F, 128F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New SizeF(115.9999F, 23F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBackColor = False
        ' 
        ' XrLabel64
        ' 
        XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel64.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(444F, 128.0002F)
        XrLabel64.Name = "XrLabel64"
        XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel64.SizeF = New SizeF(64F, 16.00012F)
        XrLabel64.StylePriority.UseBorders = False
        XrLabel64.StylePriority.UseFont = False
        XrLabel64.StylePriority.UseTextAlignment = False
        XrLabel64.Text = "Signature:"
        XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel62
        ' 
        XrLabel62.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_DateReport]")})
        XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(660F, 128.0002F)
        XrLabel62.Name = "XrLabel62"
        XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel62.SizeF = New SizeF(82F, 17.99988F)
        XrLabel62.StylePriority.UseBackColor = False
        XrLabel62.StylePriority.UseBorders = False
        XrLabel62.StylePriority.UseFont = False
        XrLabel62.StylePriority.UseTextAlignment = False
        XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel62.TextFormatString = "{0:dd/MM/yyyy}"
        ' 
        ' XrLabel61
        ' 
        XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel61.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(626F, 128.0002F)
        XrLabel61.Name = "XrLabel61"
        XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel61.SizeF = New SizeF(34F, 16.00012F)
        XrLabel61.StylePriority.UseBorders = False
        XrLabel61.StylePriority.UseFont = False
        XrLabel61.StylePriority.UseTextAlignment = False
        XrLabel61.Text = "Date:"
        XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel60
        ' 
        XrLabel60.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel60.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel60.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_possition]")})
        XrLabel60.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel60.LocationFloat = New DevExpress.Utils.PointFloat(310F, 128.0002F)
        XrLabel60.Name = "XrLabel60"
        XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel60.SizeF = New SizeF(130F, 17.99988F)
        XrLabel60.StylePriority.UseBackColor = False
        XrLabel60.StylePriority.UseBorders = False
        XrLabel60.StylePriority.UseFont = False
        XrLabel60.StylePriority.UseTextAlignment = False
        XrLabel60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel59
        ' 
        XrLabel59.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel59.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel59.LocationFloat = New DevExpress.Utils.PointFloat(250F, 128.0002F)
        XrLabel59.Name = "XrLabel59"
        XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel59.SizeF = New SizeF(60.00003F, 16.00012F)
        XrLabel59.StylePriority.UseBorders = False
        XrLabel59.StylePriority.UseFont = False
        XrLabel59.StylePriority.UseTextAlignment = False
        XrLabel59.Text = "Possition:"
        XrLabel59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel58
        ' 
        XrLabel58.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel58.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(10.00001F, 128.0002F)
        XrLabel58.Name = "XrLabel58"
        XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel58.SizeF = New SizeF(41.99999F, 16.00012F)
        XrLabel58.StylePriority.UseBorders = False
        XrLabel58.StylePriority.UseFont = False
        XrLabel58.StylePriority.UseTextAlignment = False
        XrLabel58.Text = "Name:"
        XrLabel58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel57
        ' 
        XrLabel57.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_name]")})
        XrLabel57.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(52F, 128.0002F)
        XrLabel57.Name = "XrLabel57"
        XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel57.SizeF = New SizeF(196F, 17.99988F)
        XrLabel57.StylePriority.UseBackColor = False
        XrLabel57.StylePriority.UseBorders = False
        XrLabel57.StylePriority.UseFont = False
        XrLabel57.StylePriority.UseTextAlignment = False
        XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel56
        ' 
        XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(10.00001F, 110F)
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel56.SizeF = New SizeF(379.6506F, 17.99988F)
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.Text = "For the INSTALLATION of the system:"
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel55
        ' 
        XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(10.00004F, 90F)
        XrLabel55.Name = "XrLabel55"
        XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel55.SizeF = New SizeF(733.9999F, 16.00012F)
        XrLabel55.StylePriority.UseBorders = False
        XrLabel55.StylePriority.UseFont = False
        XrLabel55.StylePriority.UseTextAlignment = False
        XrLabel55.Text = "The extent of liability of the signatory/signatories is limited to the work descri" &
    "bed above."
        XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel49
        ' 
        XrLabel49.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_on_behalf]")})
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(7.999992F, 72F)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel49.SizeF = New SizeF(731.648F, 17.99988F)
        XrLabel49.StylePriority.UseBackColor = False
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel51
        ' 
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel51.ForeColor = System.Drawing.Color.White
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel51.SizeF = New SizeF(747F, 23F)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseForeColor = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.Text = "CERTIFICATE OF INSTALLATION"
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel52
        ' 
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 6.75F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(10.00004F, 24F)
        XrLabel52.Multiline = True
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel52.SizeF = New SizeF(733.9999F, 47.99994F)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = resources.GetString("XrLabel52.Text")
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel4
        ' 
        XrPanel4.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel4.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel50, XrLabel53, XrLabel54})
        XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(0F, 736F)
        XrPanel4.Name = "XrPanel4"
        XrPanel4.SizeF = New SizeF(748F, 102F)
        XrPanel4.StylePriority.UseBackColor = False
        XrPanel4.StylePriority.UseBorders = False
        ' 
        ' XrLabel50
        ' 
        XrLabel50.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RelatedDocs]")})
        XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(10.00004F, 50.08325F)
        XrLabel50.Name = "XrLabel50"
        XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel50.SizeF = New SizeF(731.6479F, 45.91675F)
        XrLabel50.StylePriority.UseBackColor = False
        XrLabel50.StylePriority.UseBorders = False
        XrLabel50.StylePriority.UseFont = False
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel53
        ' 
        XrLabel53.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel53.ForeColor = System.Drawing.Color.White
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel53.SizeF = New SizeF(747F, 23F)
        XrLabel53.StylePriority.UseBackColor = False
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseForeColor = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.Text = "RELATED REFERENCE DOCUMENTS"
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel54
        ' 
        XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(10.00001F, 27.08331F)
        XrLabel54.Name = "XrLabel54"
        XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel54.SizeF = New SizeF(379.6506F, 23F)
        XrLabel54.StylePriority.UseBorders = False
        XrLabel54.StylePriority.UseFont = False
        XrLabel54.StylePriority.UseTextAlignment = False
        XrLabel54.Text = "Related reference documents and certificate numbers:"
        XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel3
        ' 
        XrPanel3.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel47, XrLabel46, XrLabel45, XrLabel35, XrLabel36, XrLabel42, XrLabel43, XrLabel44, XrLabel37, XrLabel38, XrLabel39, XrLabel40, XrLabel41, XrLabel32, XrLabel33, XrLabel30, XrLabel31, XrLabel29, XrLabel27, XrLabel25, XrLabel28, XrLabel34})
        XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 373.7292F)
        XrPanel3.Name = "XrPanel3"
        XrPanel3.SizeF = New SizeF(748F, 254.2708F)
        XrPanel3.StylePriority.UseBackColor = False
        XrPanel3.StylePriority.UseBorders = False
        ' 
        ' XrLabel47
        ' 
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.Font = New DevExpress.Drawing.DXFont("Arial", 6.75F, DevExpress.Drawing.DXFontStyle.Italic, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(6.000002F, 232.2708F)
        XrLabel47.Multiline = True
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel47.SizeF = New SizeF(730F, 18F)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = "* The results of all tests must be recorded on additional numbered page(s) and mad" &
    "e available to the organasation responsible for the commissioning of the system"
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel46
        ' 
        XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel46.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(6F, 188.2708F)
        XrLabel46.Multiline = True
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel46.SizeF = New SizeF(730F, 18F)
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.Text = "* Test results are recorded to additional numbered page(s) and provided to:"
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel45
        ' 
        XrLabel45.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TestTo]")})
        XrLabel45.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(5.999994F, 210.2708F)
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel45.SizeF = New SizeF(384F, 19.91675F)
        XrLabel45.StylePriority.UseBackColor = False
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.StylePriority.UseTextAlignment = False
        XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel35
        ' 
        XrLabel35.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel35.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(572F, 116.2708F)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel35.SizeF = New SizeF(166F, 23.00009F)
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.Text = "Other tests"
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel36
        ' 
        XrLabel36.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel36.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel36.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Other]")})
        XrLabel36.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(510F, 116.2708F)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel36.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel36.StylePriority.UseBackColor = False
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "XrLabel5"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel42
        ' 
        XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(572F, 84.27078F)
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel42.SizeF = New SizeF(166F, 23.00009F)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.StylePriority.UseTextAlignment = False
        XrLabel42.Text = "Maximum circuit resistance"
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel43
        ' 
        XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel43.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(510F, 52.27078F)
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel43.SizeF = New SizeF(227.6386F, 23.00009F)
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.Text = "Test(s) required by manufacturer, if any:"
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel44
        ' 
        XrLabel44.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel44.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MR]")})
        XrLabel44.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(510F, 84.27078F)
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel44.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel44.StylePriority.UseBackColor = False
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.StylePriority.UseTextAlignment = False
        XrLabel44.Text = "XrLabel5"
        XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel37
        ' 
        XrLabel37.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel37.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(328.0001F, 118.2708F)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel37.SizeF = New SizeF(168F, 23.00012F)
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.Text = "Earth loop impedance"
        XrLabel37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel38
        ' 
        XrLabel38.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel38.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ZS]")})
        XrLabel38.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(268.0001F, 118.2708F)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel38.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel38.StylePriority.UseBackColor = False
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.Text = "XrLabel5"
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel39
        ' 
        XrLabel39.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel39.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(328.0001F, 86.27078F)
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel39.SizeF = New SizeF(168F, 23.00009F)
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.StylePriority.UseTextAlignment = False
        XrLabel39.Text = "Earth continuity"
        XrLabel39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel40
        ' 
        XrLabel40.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel40.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(266.0001F, 54.27078F)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel40.SizeF = New SizeF(229.6386F, 23.00009F)
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.Text = "Supply circuit(s) tests:"
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel41
        ' 
        XrLabel41.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel41.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EC]")})
        XrLabel41.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(268.0001F, 86.27078F)
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel41.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.Text = "XrLabel5"
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel32
        ' 
        XrLabel32.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(70F, 150.2709F)
        XrLabel32.Multiline = True
        XrLabel32.Name = "XrLabel32"
        XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel32.SizeF = New SizeF(182F, 34F)
        XrLabel32.StylePriority.UseBorders = False
        XrLabel32.StylePriority.UseFont = False
        XrLabel32.StylePriority.UseTextAlignment = False
        XrLabel32.Text = "Between conductors and screen," & vbCrLf & "if any"
        XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel33
        ' 
        XrLabel33.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LS]")})
        XrLabel33.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(10.00001F, 150.2708F)
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel33.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel33.StylePriority.UseBackColor = False
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.Text = "XrLabel5"
        XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel30
        ' 
        XrLabel30.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(70.00002F, 118.2708F)
        XrLabel30.Name = "XrLabel30"
        XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel30.SizeF = New SizeF(182F, 23.00012F)
        XrLabel30.StylePriority.UseBorders = False
        XrLabel30.StylePriority.UseFont = False
        XrLabel30.StylePriority.UseTextAlignment = False
        XrLabel30.Text = "Between conductors and Earth"
        XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel31
        ' 
        XrLabel31.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel31.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LE]")})
        XrLabel31.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(9.999998F, 118.2708F)
        XrLabel31.Name = "XrLabel31"
        XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel31.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel31.StylePriority.UseBackColor = False
        XrLabel31.StylePriority.UseBorders = False
        XrLabel31.StylePriority.UseFont = False
        XrLabel31.StylePriority.UseTextAlignment = False
        XrLabel31.Text = "XrLabel5"
        XrLabel31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel29
        ' 
        XrLabel29.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel29.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(70F, 86.27081F)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel29.SizeF = New SizeF(182F, 23.00009F)
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseFont = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.Text = "Between conductors"
        XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel27
        ' 
        XrLabel27.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(9.999998F, 26.27081F)
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel27.SizeF = New SizeF(729.9999F, 23F)
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = "Wiring has been tested in accordance with the recommendations of Clause 38 of BS 5" &
    "839-1:2017."
        XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel25
        ' 
        XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel25.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(7.999992F, 54.27081F)
        XrLabel25.Name = "XrLabel25"
        XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel25.SizeF = New SizeF(243.6387F, 23.00009F)
        XrLabel25.StylePriority.UseBorders = False
        XrLabel25.StylePriority.UseFont = False
        XrLabel25.StylePriority.UseTextAlignment = False
        XrLabel25.Text = "Insulation resistance tests:"
        XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel28
        ' 
        XrLabel28.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel28.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LL]")})
        XrLabel28.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(9.99999F, 86.27081F)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel28.SizeF = New SizeF(60.00001F, 22.99991F)
        XrLabel28.StylePriority.UseBackColor = False
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.Text = "XrLabel5"
        XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel34
        ' 
        XrLabel34.AnchorHorizontal = DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left
        XrLabel34.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel34.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel34.ForeColor = System.Drawing.Color.White
        XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel34.Name = "XrLabel34"
        XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel34.SizeF = New SizeF(747F, 23F)
        XrLabel34.StylePriority.UseBackColor = False
        XrLabel34.StylePriority.UseBorders = False
        XrLabel34.StylePriority.UseFont = False
        XrLabel34.StylePriority.UseForeColor = False
        XrLabel34.StylePriority.UseTextAlignment = False
        XrLabel34.Text = "INSPECTION AND TESTING OF WIRING SYSTEM(S)"
        XrLabel34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrPanel2
        ' 
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel22, XrLabel19, XrLabel17, XrLabel16, XrLabel15, XrLabel14, XrLabel13, XrLabel6, XrLabel7, XrLabel8, XrLabel9, XrLabel10, XrLabel11, XrLabel12})
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 204F)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New SizeF(748F, 167.7291F)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        ' 
        ' XrLabel22
        ' 
        XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(442.4513F, 139.7292F)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel22.SizeF = New SizeF(76.63208F, 22.99998F)
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.Text = "An alteration"
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel19
        ' 
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(304.4513F, 139.7292F)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel19.SizeF = New SizeF(64.13199F, 23.00002F)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "An addition"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel17
        ' 
        XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(161.0092F, 139.7291F)
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel17.SizeF = New SizeF(36.99078F, 23.00002F)
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "New"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel16
        ' 
        XrLabel16.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAlternation]")})
        XrLabel16.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(519.0833F, 139.7292F)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel16.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel16.StylePriority.UseBackColor = False
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "XrLabel5"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel15
        ' 
        XrLabel15.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddition]")})
        XrLabel15.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(368.5832F, 139.7292F)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel15.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.Text = "XrLabel5"
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel14
        ' 
        XrLabel14.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationNew]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(198F, 139.7292F)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel14.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "XrLabel5"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel13
        ' 
        XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(8.946705F, 139.7292F)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel13.SizeF = New SizeF(111.875F, 23.00002F)
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "Installation is:"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel6
        ' 
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(7.262897F, 75.7292F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel6.SizeF = New SizeF(112.5704F, 57.99999F)
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Extent of the fire" & vbCrLf & "detection and alarm" & vbCrLf & "system covered by" & vbCrLf & "this certificate:"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Extent]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(124F, 75.7292F)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel7.SizeF = New SizeF(615.6061F, 57.99999F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel8
        ' 
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(570.8284F, 50.08326F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New SizeF(61.23651F, 23.00001F)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Postcode:"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationPostCode]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(632.0649F, 50.08329F)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel9.SizeF = New SizeF(109.5831F, 22.99995F)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "XrLabel5"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel10
        ' 
        XrLabel10.AnchorHorizontal = DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left
        XrLabel10.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.ForeColor = System.Drawing.Color.White
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel10.SizeF = New SizeF(747F, 23F)
        XrLabel10.StylePriority.UseBackColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseForeColor = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "DETAILS OF THE FIRE DETECTION AND ALARM SYSTEM"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel11
        ' 
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(9.999998F, 27.0833F)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel11.SizeF = New SizeF(111.875F, 23.00002F)
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "Installation address:"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel12
        ' 
        XrLabel12.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddress]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(126.0419F, 27.08327F)
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel12.SizeF = New SizeF(615.6061F, 23.00002F)
        XrLabel12.StylePriority.UseBackColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel1
        ' 
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel81, XrLabel82, XrLabel4, XrLabel5, XrLabel3, XrLabel2, XrLabel1})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 67.81251F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New SizeF(748.0001F, 134.1875F)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        ' 
        ' XrLabel81
        ' 
        XrLabel81.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel81.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel81.LocationFloat = New DevExpress.Utils.PointFloat(9.304789F, 56.99999F)
        XrLabel81.Name = "XrLabel81"
        XrLabel81.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel81.SizeF = New SizeF(90.69514F, 23F)
        XrLabel81.StylePriority.UseBorders = False
        XrLabel81.StylePriority.UseFont = False
        XrLabel81.StylePriority.UseTextAlignment = False
        XrLabel81.Text = "Address:"
        XrLabel81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel82
        ' 
        XrLabel82.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel82.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel82.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        XrLabel82.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel82.LocationFloat = New DevExpress.Utils.PointFloat(110.4168F, 57F)
        XrLabel82.Name = "XrLabel82"
        XrLabel82.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel82.SizeF = New SizeF(631.2311F, 49.18746F)
        XrLabel82.StylePriority.UseBackColor = False
        XrLabel82.StylePriority.UseBorders = False
        XrLabel82.StylePriority.UseFont = False
        XrLabel82.StylePriority.UseTextAlignment = False
        XrLabel82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel4
        ' 
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(570.8284F, 108.1875F)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New SizeF(61.23651F, 23.00001F)
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "Postcode:"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel5
        ' 
        XrLabel5.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(632.0649F, 108.1876F)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel5.SizeF = New SizeF(109.5831F, 22.99995F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "XrLabel5"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.ForeColor = System.Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New SizeF(747F, 23F)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "DETAILS OF THE CLIENT"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel2
        ' 
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(10F, 27.0833F)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel2.SizeF = New SizeF(100.4168F, 23F)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Client:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(110.4169F, 27.08326F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New SizeF(631.2311F, 23.00001F)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel21
        ' 
        XrLabel21.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]")})
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(507.6367F, 43.00003F)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel21.SizeF = New SizeF(236.9999F, 16.99998F)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel18
        ' 
        XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(369.6366F, 0F)
        XrLabel18.Multiline = True
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel18.SizeF = New SizeF(377.0516F, 39.99999F)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "FIRE DETECTION AND ALARM SYSTEM" & vbCrLf & "INSTALLATION CERTIFICATE"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2.8125F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(185F, 64F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrPictureBoxGB
        ' 
        XrPictureBoxGB.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        XrPictureBoxGB.LocationFloat = New DevExpress.Utils.PointFloat(199.0533F, 2.812497F)
        XrPictureBoxGB.Name = "XrPictureBoxGB"
        XrPictureBoxGB.SizeF = New SizeF(156F, 64F)
        XrPictureBoxGB.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrLabel20
        ' 
        XrLabel20.BackColor = System.Drawing.Color.Silver
        XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(369.6366F, 39.99999F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel20.SizeF = New SizeF(378.0005F, 24F)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Certificate Reference:"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' TopMargin
        ' 
        TopMargin.HeightF = 26.04167F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.HeightF = 36.6628F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' Color
        ' 
        Color.Description = "Color"
        Color.Name = "Color"
        Color.Type = GetType(Integer)
        Color.ValueInfo = "0"
        Color.Visible = False
        ' 
        ' ObjectDataSource1
        ' 
        ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.FireAlarm6_Installation)
        ObjectDataSource1.Name = "ObjectDataSource1"
        ' 
        ' FireAlarm6_Installation_Report
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {ObjectDataSource1})
        DataSource = ObjectDataSource1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Margins = New DevExpress.Drawing.DXMargins(39F, 40F, 26.04167F, 36.6628F)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Color})
        SnapGridSize = 2F
        SnapGridStepCount = 1
        SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGrid
        Version = "24.1"
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
