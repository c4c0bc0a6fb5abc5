Partial Class MW_Report_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress XtraReports Designer
    'It can be modified using the DevExpress XtraReports Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel149 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel150 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel151 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel145 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel146 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel147 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel148 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel135 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel126 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel137 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel179 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel180 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel182 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel139 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel181 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel138 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel152 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel153 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel155 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel156 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel162 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel163 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel164 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel165 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel166 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel167 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel168 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel169 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel170 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel171 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel172 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel173 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel174 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel175 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel176 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel177 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel178 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel191 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel192 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox3 = New DevExpress.XtraReports.UI.XRPictureBox()
        panel_review = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox4 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel134 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel132 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel133 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel130 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel131 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel128 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel129 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel127 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel125 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel123 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel124 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel109 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel121 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel117 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel118 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel115 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel116 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel113 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel114 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel111 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel112 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel110 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel160 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabelMaxZs = New DevExpress.XtraReports.UI.XRLabel()
        XrLabelMazZsValue = New DevExpress.XtraReports.UI.XRLabel()
        XrLabelMaxZsOhms = New DevExpress.XtraReports.UI.XRLabel()
        XrLine3 = New DevExpress.XtraReports.UI.XRLine()
        XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel154 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel157 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel158 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel144 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel143 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel140 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel142 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel136 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel107 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel108 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel97 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel96 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel95 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel119 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel98 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel120 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel122 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel141 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Title = New DevExpress.XtraReports.UI.XRControlStyle()
        FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        UseReview = New DevExpress.XtraReports.Parameters.Parameter()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        CType(ObjectDataSource1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel5, XrPictureBox2, XrPanel4, XrPanel3, XrPanel2, XrPictureBox1, XrLabel18, XrLabel19, XrLabel21, XrLabel20, XrPanel1})
        Detail.HeightF = 1097.541F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0F, 0F, 0F, 0F, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPanel5
        ' 
        XrPanel5.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLine1, XrLabel149, XrLabel150, XrLabel151, XrLabel145, XrLabel146, XrLabel147, XrLabel148, XrLabel135, XrLabel126, XrLabel73, XrLabel74, XrLabel71, XrLabel72, XrLabel70, XrLabel137, XrLabel179, XrLabel180, XrLabel182, XrLabel139, XrLabel181, XrLabel138, XrLabel152, XrLabel153, XrLabel155, XrLabel156, XrLabel162, XrLabel163, XrLabel164, XrLabel165, XrLabel166, XrLabel167, XrLabel168, XrLabel169, XrLabel170, XrLabel171, XrLabel172, XrLabel173, XrLabel174, XrLabel175, XrLabel176, XrLabel177, XrLabel178, XrLabel191, XrLabel192})
        XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0F, 430F)
        XrPanel5.Name = "XrPanel5"
        XrPanel5.SizeF = New SizeF(748F, 149.9999F)
        XrPanel5.StylePriority.UseBackColor = False
        XrPanel5.StylePriority.UseBorders = False
        ' 
        ' XrLine1
        ' 
        XrLine1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine1.ForeColor = System.Drawing.Color.Gray
        XrLine1.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(605.9997F, 78.00018F)
        XrLine1.Name = "XrLine1"
        XrLine1.SizeF = New SizeF(3.999939F, 69.0007F)
        XrLine1.StylePriority.UseBorders = False
        XrLine1.StylePriority.UseForeColor = False
        ' 
        ' XrLabel149
        ' 
        XrLabel149.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel149.Font = New Font("Arial", 8F)
        XrLabel149.LocationFloat = New DevExpress.Utils.PointFloat(283.9999F, 104F)
        XrLabel149.Name = "XrLabel149"
        XrLabel149.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel149.SizeF = New SizeF(40.00644F, 21.00006F)
        XrLabel149.StylePriority.UseBorders = False
        XrLabel149.StylePriority.UseFont = False
        XrLabel149.StylePriority.UseTextAlignment = False
        XrLabel149.Text = "Rating:"
        XrLabel149.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel150
        ' 
        XrLabel150.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel150.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel150.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCDRating]")})
        XrLabel150.Font = New Font("Arial", 8F)
        XrLabel150.LocationFloat = New DevExpress.Utils.PointFloat(324.0067F, 104F)
        XrLabel150.Name = "XrLabel150"
        XrLabel150.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel150.SizeF = New SizeF(35.99997F, 21.00006F)
        XrLabel150.StylePriority.UseBackColor = False
        XrLabel150.StylePriority.UseBorders = False
        XrLabel150.StylePriority.UseFont = False
        XrLabel150.StylePriority.UseTextAlignment = False
        XrLabel150.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel151
        ' 
        XrLabel151.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel151.Font = New Font("Arial", 8F)
        XrLabel151.LocationFloat = New DevExpress.Utils.PointFloat(362.0066F, 104F)
        XrLabel151.Name = "XrLabel151"
        XrLabel151.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel151.SizeF = New SizeF(19.99991F, 21.00006F)
        XrLabel151.StylePriority.UseBorders = False
        XrLabel151.StylePriority.UseFont = False
        XrLabel151.StylePriority.UseTextAlignment = False
        XrLabel151.Text = "A"
        XrLabel151.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel145
        ' 
        XrLabel145.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel145.Font = New Font("Arial", 8F)
        XrLabel145.LocationFloat = New DevExpress.Utils.PointFloat(298F, 128F)
        XrLabel145.Name = "XrLabel145"
        XrLabel145.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel145.SizeF = New SizeF(52.00314F, 19.00043F)
        XrLabel145.StylePriority.UseBorders = False
        XrLabel145.StylePriority.UseFont = False
        XrLabel145.StylePriority.UseTextAlignment = False
        XrLabel145.Text = "BS (EN):"
        XrLabel145.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel146
        ' 
        XrLabel146.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel146.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel146.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPDBESEN]")})
        XrLabel146.Font = New Font("Arial", 8F)
        XrLabel146.LocationFloat = New DevExpress.Utils.PointFloat(350.0034F, 128F)
        XrLabel146.Name = "XrLabel146"
        XrLabel146.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel146.SizeF = New SizeF(60.00317F, 19.00031F)
        XrLabel146.StylePriority.UseBackColor = False
        XrLabel146.StylePriority.UseBorders = False
        XrLabel146.StylePriority.UseFont = False
        XrLabel146.StylePriority.UseTextAlignment = False
        XrLabel146.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel147
        ' 
        XrLabel147.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel147.Font = New Font("Arial", 8F)
        XrLabel147.LocationFloat = New DevExpress.Utils.PointFloat(412.0098F, 128.0002F)
        XrLabel147.Name = "XrLabel147"
        XrLabel147.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel147.SizeF = New SizeF(36.00027F, 19.00043F)
        XrLabel147.StylePriority.UseBorders = False
        XrLabel147.StylePriority.UseFont = False
        XrLabel147.StylePriority.UseTextAlignment = False
        XrLabel147.Text = "Type:"
        XrLabel147.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel148
        ' 
        XrLabel148.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel148.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel148.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPDType]")})
        XrLabel148.Font = New Font("Arial", 8F)
        XrLabel148.LocationFloat = New DevExpress.Utils.PointFloat(449.9999F, 128F)
        XrLabel148.Name = "XrLabel148"
        XrLabel148.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel148.SizeF = New SizeF(81.25189F, 19.00037F)
        XrLabel148.StylePriority.UseBackColor = False
        XrLabel148.StylePriority.UseBorders = False
        XrLabel148.StylePriority.UseFont = False
        XrLabel148.StylePriority.UseTextAlignment = False
        XrLabel148.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel135
        ' 
        XrLabel135.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel135.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel135.LocationFloat = New DevExpress.Utils.PointFloat(265.9998F, 128.0004F)
        XrLabel135.Name = "XrLabel135"
        XrLabel135.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel135.SizeF = New SizeF(32.00021F, 19.00043F)
        XrLabel135.StylePriority.UseBorders = False
        XrLabel135.StylePriority.UseFont = False
        XrLabel135.StylePriority.UseTextAlignment = False
        XrLabel135.Text = "SPD:"
        XrLabel135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel126
        ' 
        XrLabel126.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel126.Font = New Font("Arial", 8F)
        XrLabel126.LocationFloat = New DevExpress.Utils.PointFloat(240.0003F, 127.0007F)
        XrLabel126.Name = "XrLabel126"
        XrLabel126.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel126.SizeF = New SizeF(19.99994F, 19.00043F)
        XrLabel126.StylePriority.UseBorders = False
        XrLabel126.StylePriority.UseFont = False
        XrLabel126.StylePriority.UseTextAlignment = False
        XrLabel126.Text = "A"
        XrLabel126.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel73
        ' 
        XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel73.Font = New Font("Arial", 8F)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(160.0002F, 128.0002F)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel73.SizeF = New SizeF(42.00012F, 19.00067F)
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.Text = "Rating:"
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel74
        ' 
        XrLabel74.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel74.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[AFDDRating]")})
        XrLabel74.Font = New Font("Arial", 8F)
        XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(202.0032F, 128.0002F)
        XrLabel74.Name = "XrLabel74"
        XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel74.SizeF = New SizeF(37.99683F, 19.00061F)
        XrLabel74.StylePriority.UseBackColor = False
        XrLabel74.StylePriority.UseBorders = False
        XrLabel74.StylePriority.UseFont = False
        XrLabel74.StylePriority.UseTextAlignment = False
        XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel71
        ' 
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel71.Font = New Font("Arial", 8F)
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(46.00002F, 128F)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel71.SizeF = New SizeF(52.00312F, 19.00067F)
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "BS (EN):"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel72
        ' 
        XrLabel72.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[AFDDBEEN]")})
        XrLabel72.Font = New Font("Arial", 8F)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(98.00317F, 128.0001F)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel72.SizeF = New SizeF(60.00313F, 19.00055F)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel70
        ' 
        XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel70.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(5.996854F, 128.0002F)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel70.SizeF = New SizeF(40.00316F, 19.99976F)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "AFDD:"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel137
        ' 
        XrLabel137.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel137.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel137.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CircuitDescription]")})
        XrLabel137.Font = New Font("Arial", 8F)
        XrLabel137.LocationFloat = New DevExpress.Utils.PointFloat(420F, 52F)
        XrLabel137.Name = "XrLabel137"
        XrLabel137.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel137.SizeF = New SizeF(325.0526F, 23.00009F)
        XrLabel137.StylePriority.UseBackColor = False
        XrLabel137.StylePriority.UseBorders = False
        XrLabel137.StylePriority.UseFont = False
        XrLabel137.StylePriority.UseTextAlignment = False
        XrLabel137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel179
        ' 
        XrLabel179.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel179.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel179.LocationFloat = New DevExpress.Utils.PointFloat(276F, 52F)
        XrLabel179.Name = "XrLabel179"
        XrLabel179.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel179.SizeF = New SizeF(143.9215F, 23.00008F)
        XrLabel179.StylePriority.UseBorders = False
        XrLabel179.StylePriority.UseFont = False
        XrLabel179.StylePriority.UseTextAlignment = False
        XrLabel179.Text = "Circuit Description:"
        XrLabel179.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel180
        ' 
        XrLabel180.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel180.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel180.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CircuitRefNo]")})
        XrLabel180.Font = New Font("Arial", 8F)
        XrLabel180.LocationFloat = New DevExpress.Utils.PointFloat(106F, 52F)
        XrLabel180.Name = "XrLabel180"
        XrLabel180.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel180.SizeF = New SizeF(166.0001F, 23.00009F)
        XrLabel180.StylePriority.UseBackColor = False
        XrLabel180.StylePriority.UseBorders = False
        XrLabel180.StylePriority.UseFont = False
        XrLabel180.StylePriority.UseTextAlignment = False
        XrLabel180.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel182
        ' 
        XrLabel182.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel182.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel182.LocationFloat = New DevExpress.Utils.PointFloat(5.99977F, 51.99986F)
        XrLabel182.Name = "XrLabel182"
        XrLabel182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel182.SizeF = New SizeF(96.76345F, 23.00008F)
        XrLabel182.StylePriority.UseBorders = False
        XrLabel182.StylePriority.UseFont = False
        XrLabel182.StylePriority.UseTextAlignment = False
        XrLabel182.Text = "Circuit No.:"
        XrLabel182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel139
        ' 
        XrLabel139.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel139.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel139.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DBLocation]")})
        XrLabel139.Font = New Font("Arial", 8F)
        XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(420F, 27.99994F)
        XrLabel139.Name = "XrLabel139"
        XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel139.SizeF = New SizeF(325.0526F, 23.00012F)
        XrLabel139.StylePriority.UseBackColor = False
        XrLabel139.StylePriority.UseBorders = False
        XrLabel139.StylePriority.UseFont = False
        XrLabel139.StylePriority.UseTextAlignment = False
        XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel181
        ' 
        XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel181.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(276F, 27.99995F)
        XrLabel181.Name = "XrLabel181"
        XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel181.SizeF = New SizeF(143.9215F, 23.00008F)
        XrLabel181.StylePriority.UseBorders = False
        XrLabel181.StylePriority.UseFont = False
        XrLabel181.StylePriority.UseTextAlignment = False
        XrLabel181.Text = "DB/CU Location and type:"
        XrLabel181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel138
        ' 
        XrLabel138.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel138.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel138.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DBRefNo]")})
        XrLabel138.Font = New Font("Arial", 8F)
        XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(106F, 27.99994F)
        XrLabel138.Name = "XrLabel138"
        XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel138.SizeF = New SizeF(166.0001F, 23.00012F)
        XrLabel138.StylePriority.UseBackColor = False
        XrLabel138.StylePriority.UseBorders = False
        XrLabel138.StylePriority.UseFont = False
        XrLabel138.StylePriority.UseTextAlignment = False
        XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel152
        ' 
        XrLabel152.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel152.Font = New Font("Arial", 8F)
        XrLabel152.LocationFloat = New DevExpress.Utils.PointFloat(613.9999F, 125.9999F)
        XrLabel152.Multiline = True
        XrLabel152.Name = "XrLabel152"
        XrLabel152.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel152.SizeF = New SizeF(64F, 21.00061F)
        XrLabel152.StylePriority.UseBorders = False
        XrLabel152.StylePriority.UseFont = False
        XrLabel152.StylePriority.UseTextAlignment = False
        XrLabel152.Text = "cpc (mm²):"
        XrLabel152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel153
        ' 
        XrLabel153.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel153.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel153.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[cpc]")})
        XrLabel153.Font = New Font("Arial", 8F)
        XrLabel153.LocationFloat = New DevExpress.Utils.PointFloat(679.2366F, 127.0007F)
        XrLabel153.Name = "XrLabel153"
        XrLabel153.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel153.SizeF = New SizeF(65.76312F, 19.99988F)
        XrLabel153.StylePriority.UseBackColor = False
        XrLabel153.StylePriority.UseBorders = False
        XrLabel153.StylePriority.UseFont = False
        XrLabel153.StylePriority.UseTextAlignment = False
        XrLabel153.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel155
        ' 
        XrLabel155.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel155.Font = New Font("Arial", 8F)
        XrLabel155.LocationFloat = New DevExpress.Utils.PointFloat(613.9999F, 102F)
        XrLabel155.Multiline = True
        XrLabel155.Name = "XrLabel155"
        XrLabel155.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel155.SizeF = New SizeF(64F, 21.99994F)
        XrLabel155.StylePriority.UseBorders = False
        XrLabel155.StylePriority.UseFont = False
        XrLabel155.StylePriority.UseTextAlignment = False
        XrLabel155.Text = "Live (mm²):"
        XrLabel155.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel156
        ' 
        XrLabel156.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel156.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel156.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Live]")})
        XrLabel156.Font = New Font("Arial", 8F)
        XrLabel156.LocationFloat = New DevExpress.Utils.PointFloat(679.2366F, 102F)
        XrLabel156.Name = "XrLabel156"
        XrLabel156.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel156.SizeF = New SizeF(65.76312F, 21.99994F)
        XrLabel156.StylePriority.UseBackColor = False
        XrLabel156.StylePriority.UseBorders = False
        XrLabel156.StylePriority.UseFont = False
        XrLabel156.StylePriority.UseTextAlignment = False
        XrLabel156.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel162
        ' 
        XrLabel162.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel162.Font = New Font("Arial", 8F, FontStyle.Bold)
        XrLabel162.LocationFloat = New DevExpress.Utils.PointFloat(613.9999F, 78.00018F)
        XrLabel162.Multiline = True
        XrLabel162.Name = "XrLabel162"
        XrLabel162.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel162.SizeF = New SizeF(131.9999F, 22.99994F)
        XrLabel162.StylePriority.UseBorders = False
        XrLabel162.StylePriority.UseFont = False
        XrLabel162.StylePriority.UseTextAlignment = False
        XrLabel162.Text = "Conductors sizes:"
        XrLabel162.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel163
        ' 
        XrLabel163.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel163.Font = New Font("Arial", 8F)
        XrLabel163.LocationFloat = New DevExpress.Utils.PointFloat(578F, 104F)
        XrLabel163.Name = "XrLabel163"
        XrLabel163.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100F)
        XrLabel163.SizeF = New SizeF(23.99969F, 21.00006F)
        XrLabel163.StylePriority.UseBorders = False
        XrLabel163.StylePriority.UseFont = False

        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
