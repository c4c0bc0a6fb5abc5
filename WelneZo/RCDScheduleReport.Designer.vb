Partial Class RCDScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim shapeRectangle1 As DevExpress.XtraPrinting.Shape.ShapeRectangle = New DevExpress.XtraPrinting.Shape.ShapeRectangle()
        Dim shapeRectangle2 As DevExpress.XtraPrinting.Shape.ShapeRectangle = New DevExpress.XtraPrinting.Shape.ShapeRectangle()
        Dim shapeRectangle3 As DevExpress.XtraPrinting.Shape.ShapeRectangle = New DevExpress.XtraPrinting.Shape.ShapeRectangle()
        Dim shapeRectangle4 As DevExpress.XtraPrinting.Shape.ShapeRectangle = New DevExpress.XtraPrinting.Shape.ShapeRectangle()
        Dim shapeRectangle5 As DevExpress.XtraPrinting.Shape.ShapeRectangle = New DevExpress.XtraPrinting.Shape.ShapeRectangle()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel111 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel109 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel110 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel107 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel108 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrShape3 = New DevExpress.XtraReports.UI.XRShape()
        XrShape2 = New DevExpress.XtraReports.UI.XRShape()
        XrShape4 = New DevExpress.XtraReports.UI.XRShape()
        XrShape1 = New DevExpress.XtraReports.UI.XRShape()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        DbCircuitResultsDataSet1 = New DBCircuitResultsDataSet()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel117 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrShape6 = New DevExpress.XtraReports.UI.XRShape()
        PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell41 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell42 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell43 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell44 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel118 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell32 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        XrLabel120 = New DevExpress.XtraReports.UI.XRLabel()
        CType(DbCircuitResultsDataSet1, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox1, XrPictureBox2, XrLabel19, XrLabel20, XrLabel111, XrLabel109, XrLabel110, XrLabel107, XrLabel108, XrLabel105, XrLabel106, XrLabel104, XrLabel103, XrLabel101, XrLabel102, XrLabel99, XrLabel100, XrLine2, XrLabel94, XrLabel92, XrLabel93, XrLabel41, XrLabel90, XrLabel91, XrLabel89, XrLabel88, XrLabel87, XrLabel86, XrLabel71, XrLabel47, XrLabel40, XrLabel38, XrLabel39, XrLabel37, XrLabel48, XrShape3, XrShape2, XrShape4, XrShape1})
        Detail.HeightF = 323.1667F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopLogo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(7F, 5F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New Drawing.SizeF(200F, 80.99999F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopLogoScheme]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(209F, 5F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New Drawing.SizeF(200F, 81F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrLabel19
        ' 
        XrLabel19.BackColor = Drawing.Color.White
        XrLabel19.BorderColor = Drawing.Color.Gray
        XrLabel19.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel19.CanGrow = False
        XrLabel19.Font = New Drawing.Font("Arial", 14.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(411F, 5F)
        XrLabel19.Multiline = True
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel19.SizeF = New Drawing.SizeF(347.9999F, 81F)
        XrLabel19.StylePriority.UseBackColor = False
        XrLabel19.StylePriority.UseBorderColor = False
        XrLabel19.StylePriority.UseBorderDashStyle = False
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "SCHEDULE OF RCD CIRCUITS" & vbCrLf & "FOR THE INSTALLATION"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel20
        ' 
        XrLabel20.BackColor = Drawing.Color.White
        XrLabel20.BorderColor = Drawing.Color.Gray
        XrLabel20.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel20.CanGrow = False
        XrLabel20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[prefix]")})
        XrLabel20.Font = New Drawing.Font("Arial", 12F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(0))
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(7F, 88F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel20.SizeF = New Drawing.SizeF(751.9999F, 29.00002F)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorderColor = False
        XrLabel20.StylePriority.UseBorderDashStyle = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "SCHEDULE OF CIRCUIT DETAILS" & vbCrLf & "FOR THE INSTALLATION"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel111
        ' 
        XrLabel111.BackColor = Drawing.Color.Transparent
        XrLabel111.BorderColor = Drawing.Color.Gray
        XrLabel111.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel111.BorderWidth = 0.5F
        XrLabel111.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel111.LocationFloat = New DevExpress.Utils.PointFloat(728.6182F, 242.148F)
        XrLabel111.Multiline = True
        XrLabel111.Name = "XrLabel111"
        XrLabel111.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel111.SizeF = New Drawing.SizeF(23.74835F, 20.82986F)
        XrLabel111.StylePriority.UseBackColor = False
        XrLabel111.StylePriority.UseBorderColor = False
        XrLabel111.StylePriority.UseBorders = False
        XrLabel111.StylePriority.UseBorderWidth = False
        XrLabel111.StylePriority.UseFont = False
        XrLabel111.StylePriority.UseTextAlignment = False
        XrLabel111.Text = "mA"
        XrLabel111.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel109
        ' 
        XrLabel109.BackColor = Drawing.Color.Transparent
        XrLabel109.BorderColor = Drawing.Color.Gray
        XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel109.BorderWidth = 0.5F
        XrLabel109.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(590.426F, 242.1479F)
        XrLabel109.Multiline = True
        XrLabel109.Name = "XrLabel109"
        XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel109.SizeF = New Drawing.SizeF(67.81885F, 20.82986F)
        XrLabel109.StylePriority.UseBackColor = False
        XrLabel109.StylePriority.UseBorderColor = False
        XrLabel109.StylePriority.UseBorders = False
        XrLabel109.StylePriority.UseBorderWidth = False
        XrLabel109.StylePriority.UseFont = False
        XrLabel109.StylePriority.UseTextAlignment = False
        XrLabel109.Text = "RCD Rating"
        XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel110
        ' 
        XrLabel110.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel110.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel110.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel110.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_mA]")})
        XrLabel110.Font = New Drawing.Font("Arial", 8F)
        XrLabel110.LocationFloat = New DevExpress.Utils.PointFloat(659.4137F, 242.217F)
        XrLabel110.Name = "XrLabel110"
        XrLabel110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel110.SizeF = New Drawing.SizeF(67.59058F, 20.47476F)
        XrLabel110.StylePriority.UseBackColor = False
        XrLabel110.StylePriority.UseBorderDashStyle = False
        XrLabel110.StylePriority.UseBorders = False
        XrLabel110.StylePriority.UseFont = False
        XrLabel110.StylePriority.UseTextAlignment = False
        XrLabel110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel107
        ' 
        XrLabel107.BackColor = Drawing.Color.Transparent
        XrLabel107.BorderColor = Drawing.Color.Gray
        XrLabel107.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel107.BorderWidth = 0.5F
        XrLabel107.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(590.7732F, 214.3702F)
        XrLabel107.Multiline = True
        XrLabel107.Name = "XrLabel107"
        XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel107.SizeF = New Drawing.SizeF(67.81879F, 26.73265F)
        XrLabel107.StylePriority.UseBackColor = False
        XrLabel107.StylePriority.UseBorderColor = False
        XrLabel107.StylePriority.UseBorders = False
        XrLabel107.StylePriority.UseBorderWidth = False
        XrLabel107.StylePriority.UseFont = False
        XrLabel107.StylePriority.UseTextAlignment = False
        XrLabel107.Text = "RCD No of Poles"
        XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel108
        ' 
        XrLabel108.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel108.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel108.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel108.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_Poles]")})
        XrLabel108.Font = New Drawing.Font("Arial", 8F)
        XrLabel108.LocationFloat = New DevExpress.Utils.PointFloat(659.761F, 220.4393F)
        XrLabel108.Name = "XrLabel108"
        XrLabel108.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel108.SizeF = New Drawing.SizeF(91.62897F, 20.47476F)
        XrLabel108.StylePriority.UseBackColor = False
        XrLabel108.StylePriority.UseBorderDashStyle = False
        XrLabel108.StylePriority.UseBorders = False
        XrLabel108.StylePriority.UseFont = False
        XrLabel108.StylePriority.UseTextAlignment = False
        XrLabel108.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel105
        ' 
        XrLabel105.BackColor = Drawing.Color.Transparent
        XrLabel105.BorderColor = Drawing.Color.Gray
        XrLabel105.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel105.BorderWidth = 0.5F
        XrLabel105.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(591.0536F, 192.0678F)
        XrLabel105.Multiline = True
        XrLabel105.Name = "XrLabel105"
        XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel105.SizeF = New Drawing.SizeF(67.81885F, 20.82987F)
        XrLabel105.StylePriority.UseBackColor = False
        XrLabel105.StylePriority.UseBorderColor = False
        XrLabel105.StylePriority.UseBorders = False
        XrLabel105.StylePriority.UseBorderWidth = False
        XrLabel105.StylePriority.UseFont = False
        XrLabel105.StylePriority.UseTextAlignment = False
        XrLabel105.Text = "BS(EN)"
        XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel106
        ' 
        XrLabel106.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel106.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel106.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel106.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_BSEN]")})
        XrLabel106.Font = New Drawing.Font("Arial", 8F)
        XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(660.0413F, 192.1369F)
        XrLabel106.Name = "XrLabel106"
        XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel106.SizeF = New Drawing.SizeF(91.62897F, 20.47475F)
        XrLabel106.StylePriority.UseBackColor = False
        XrLabel106.StylePriority.UseBorderDashStyle = False
        XrLabel106.StylePriority.UseBorders = False
        XrLabel106.StylePriority.UseFont = False
        XrLabel106.StylePriority.UseTextAlignment = False
        XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel104
        ' 
        XrLabel104.BackColor = Drawing.Color.Transparent
        XrLabel104.BorderColor = Drawing.Color.Gray
        XrLabel104.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel104.BorderWidth = 0.5F
        XrLabel104.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(591.3069F, 174.412F)
        XrLabel104.Name = "XrLabel104"
        XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel104.SizeF = New Drawing.SizeF(146.5247F, 15.63821F)
        XrLabel104.StylePriority.UseBackColor = False
        XrLabel104.StylePriority.UseBorderColor = False
        XrLabel104.StylePriority.UseBorders = False
        XrLabel104.StylePriority.UseBorderWidth = False
        XrLabel104.StylePriority.UseFont = False
        XrLabel104.StylePriority.UseTextAlignment = False
        XrLabel104.Text = "Associated RCD (if any)"
        XrLabel104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        ' 
        ' XrLabel103
        ' 
        XrLabel103.BackColor = Drawing.Color.Transparent
        XrLabel103.BorderColor = Drawing.Color.Gray
        XrLabel103.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel103.BorderWidth = 0.5F
        XrLabel103.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel103.LocationFloat = New DevExpress.Utils.PointFloat(561.6433F, 205.5642F)
        XrLabel103.Multiline = True
        XrLabel103.Name = "XrLabel103"
        XrLabel103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel103.SizeF = New Drawing.SizeF(16.46661F, 20.39583F)
        XrLabel103.StylePriority.UseBackColor = False
        XrLabel103.StylePriority.UseBorderColor = False
        XrLabel103.StylePriority.UseBorders = False
        XrLabel103.StylePriority.UseBorderWidth = False
        XrLabel103.StylePriority.UseFont = False
        XrLabel103.StylePriority.UseTextAlignment = False
        XrLabel103.Text = "V"
        XrLabel103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel101
        ' 
        XrLabel101.BackColor = Drawing.Color.Transparent
        XrLabel101.BorderColor = Drawing.Color.Gray
        XrLabel101.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel101.BorderWidth = 0.5F
        XrLabel101.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel101.LocationFloat = New DevExpress.Utils.PointFloat(415.5156F, 204.8118F)
        XrLabel101.Multiline = True
        XrLabel101.Name = "XrLabel101"
        XrLabel101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel101.SizeF = New Drawing.SizeF(97.6608F, 20.82986F)
        XrLabel101.StylePriority.UseBackColor = False
        XrLabel101.StylePriority.UseBorderColor = False
        XrLabel101.StylePriority.UseBorders = False
        XrLabel101.StylePriority.UseBorderWidth = False
        XrLabel101.StylePriority.UseFont = False
        XrLabel101.StylePriority.UseTextAlignment = False
        XrLabel101.Text = "Nominal Voltage"
        XrLabel101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel102
        ' 
        XrLabel102.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel102.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel102.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel102.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Voltage]")})
        XrLabel102.Font = New Drawing.Font("Arial", 8F)
        XrLabel102.LocationFloat = New DevExpress.Utils.PointFloat(514.661F, 205.6249F)
        XrLabel102.Name = "XrLabel102"
        XrLabel102.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel102.SizeF = New Drawing.SizeF(45.14197F, 20.47475F)
        XrLabel102.StylePriority.UseBackColor = False
        XrLabel102.StylePriority.UseBorderDashStyle = False
        XrLabel102.StylePriority.UseBorders = False
        XrLabel102.StylePriority.UseFont = False
        XrLabel102.StylePriority.UseTextAlignment = False
        XrLabel102.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel99
        ' 
        XrLabel99.BackColor = Drawing.Color.Transparent
        XrLabel99.BorderColor = Drawing.Color.Gray
        XrLabel99.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel99.BorderWidth = 0.5F
        XrLabel99.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel99.LocationFloat = New DevExpress.Utils.PointFloat(258.0472F, 204.761F)
        XrLabel99.Multiline = True
        XrLabel99.Name = "XrLabel99"
        XrLabel99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel99.SizeF = New Drawing.SizeF(74.59535F, 20.82986F)
        XrLabel99.StylePriority.UseBackColor = False
        XrLabel99.StylePriority.UseBorderColor = False
        XrLabel99.StylePriority.UseBorders = False
        XrLabel99.StylePriority.UseBorderWidth = False
        XrLabel99.StylePriority.UseFont = False
        XrLabel99.StylePriority.UseTextAlignment = False
        XrLabel99.Text = "No of phases"
        XrLabel99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel100
        ' 
        XrLabel100.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel100.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel100.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel100.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[phase]")})
        XrLabel100.Font = New Drawing.Font("Arial", 8F)
        XrLabel100.LocationFloat = New DevExpress.Utils.PointFloat(345.0182F, 205.5742F)
        XrLabel100.Name = "XrLabel100"
        XrLabel100.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel100.SizeF = New Drawing.SizeF(36.21338F, 20.47475F)
        XrLabel100.StylePriority.UseBackColor = False
        XrLabel100.StylePriority.UseBorderDashStyle = False
        XrLabel100.StylePriority.UseBorders = False
        XrLabel100.StylePriority.UseFont = False
        XrLabel100.StylePriority.UseTextAlignment = False
        XrLabel100.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLine2
        ' 
        XrLine2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine2.ForeColor = Drawing.Color.DarkGray
        XrLine2.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(583.2407F, 173.3427F)
        XrLine2.Name = "XrLine2"
        XrLine2.SizeF = New Drawing.SizeF(6.551025F, 91.66669F)
        XrLine2.StylePriority.UseBorders = False
        XrLine2.StylePriority.UseForeColor = False
        ' 
        ' XrLabel94
        ' 
        XrLabel94.BackColor = Drawing.Color.Transparent
        XrLabel94.BorderColor = Drawing.Color.Gray
        XrLabel94.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel94.BorderWidth = 0.5F
        XrLabel94.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel94.LocationFloat = New DevExpress.Utils.PointFloat(561.6433F, 245.7507F)
        XrLabel94.Multiline = True
        XrLabel94.Name = "XrLabel94"
        XrLabel94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel94.SizeF = New Drawing.SizeF(16.46661F, 20.39583F)
        XrLabel94.StylePriority.UseBackColor = False
        XrLabel94.StylePriority.UseBorderColor = False
        XrLabel94.StylePriority.UseBorders = False
        XrLabel94.StylePriority.UseBorderWidth = False
        XrLabel94.StylePriority.UseFont = False
        XrLabel94.StylePriority.UseTextAlignment = False
        XrLabel94.Text = "A"
        XrLabel94.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel92
        ' 
        XrLabel92.BackColor = Drawing.Color.Transparent
        XrLabel92.BorderColor = Drawing.Color.Gray
        XrLabel92.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel92.BorderWidth = 0.5F
        XrLabel92.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel92.LocationFloat = New DevExpress.Utils.PointFloat(456.0786F, 245.6718F)
        XrLabel92.Multiline = True
        XrLabel92.Name = "XrLabel92"
        XrLabel92.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel92.SizeF = New Drawing.SizeF(45.11243F, 20.76077F)
        XrLabel92.StylePriority.UseBackColor = False
        XrLabel92.StylePriority.UseBorderColor = False
        XrLabel92.StylePriority.UseBorders = False
        XrLabel92.StylePriority.UseBorderWidth = False
        XrLabel92.StylePriority.UseFont = False
        XrLabel92.StylePriority.UseTextAlignment = False
        XrLabel92.Text = "Rating:"
        XrLabel92.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel93
        ' 
        XrLabel93.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel93.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel93.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel93.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OCPD_Rating]")})
        XrLabel93.Font = New Drawing.Font("Arial", 8F)
        XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(501.191F, 245.6718F)
        XrLabel93.Name = "XrLabel93"
        XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel93.SizeF = New Drawing.SizeF(57.65814F, 20.47476F)
        XrLabel93.StylePriority.UseBackColor = False
        XrLabel93.StylePriority.UseBorderDashStyle = False
        XrLabel93.StylePriority.UseBorders = False
        XrLabel93.StylePriority.UseFont = False
        XrLabel93.StylePriority.UseTextAlignment = False
        XrLabel93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel41
        ' 
        XrLabel41.BackColor = Drawing.Color.Transparent
        XrLabel41.BorderColor = Drawing.Color.Gray
        XrLabel41.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel41.BorderWidth = 0.5F
        XrLabel41.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(258.4895F, 245.6027F)
        XrLabel41.Multiline = True
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel41.SizeF = New Drawing.SizeF(73.10725F, 20.82986F)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorderColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseBorderWidth = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.Text = "Type BS(EN)"
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel90
        ' 
        XrLabel90.BackColor = Drawing.Color.Transparent
        XrLabel90.BorderColor = Drawing.Color.Gray
        XrLabel90.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel90.BorderWidth = 0.5F
        XrLabel90.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel90.LocationFloat = New DevExpress.Utils.PointFloat(258.3574F, 229.9086F)
        XrLabel90.Name = "XrLabel90"
        XrLabel90.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel90.SizeF = New Drawing.SizeF(311.4223F, 13.70786F)
        XrLabel90.StylePriority.UseBackColor = False
        XrLabel90.StylePriority.UseBorderColor = False
        XrLabel90.StylePriority.UseBorders = False
        XrLabel90.StylePriority.UseBorderWidth = False
        XrLabel90.StylePriority.UseFont = False
        XrLabel90.StylePriority.UseTextAlignment = False
        XrLabel90.Text = "Overcurrent protective device for the distribution circuit:"
        XrLabel90.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel91
        ' 
        XrLabel91.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel91.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel91.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel91.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OCPD_BSEN]")})
        XrLabel91.Font = New Drawing.Font("Arial", 8F)
        XrLabel91.LocationFloat = New DevExpress.Utils.PointFloat(343.9724F, 245.6718F)
        XrLabel91.Name = "XrLabel91"
        XrLabel91.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel91.SizeF = New Drawing.SizeF(112.1062F, 20.47475F)
        XrLabel91.StylePriority.UseBackColor = False
        XrLabel91.StylePriority.UseBorderDashStyle = False
        XrLabel91.StylePriority.UseBorders = False
        XrLabel91.StylePriority.UseFont = False
        XrLabel91.StylePriority.UseTextAlignment = False
        XrLabel91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel89
        ' 
        XrLabel89.BackColor = Drawing.Color.Transparent
        XrLabel89.BorderColor = Drawing.Color.Gray
        XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel89.BorderWidth = 0.5F
        XrLabel89.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(259F, 146.4485F)
        XrLabel89.Name = "XrLabel89"
        XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel89.SizeF = New Drawing.SizeF(492.4796F, 25.67093F)
        XrLabel89.StylePriority.UseBackColor = False
        XrLabel89.StylePriority.UseBorderColor = False
        XrLabel89.StylePriority.UseBorders = False
        XrLabel89.StylePriority.UseBorderWidth = False
        XrLabel89.StylePriority.UseFont = False
        XrLabel89.StylePriority.UseTextAlignment = False
        XrLabel89.Text = "TO BE COMPLETED ONLY IF THE DISTRIBUTION BOARD (DB) IS NOT CONNECTED DIRECTLY TO T" &
    "HE ORIGIN OF THE INSTALLATION"
        XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel88
        ' 
        XrLabel88.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel88.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplyFrom]")})
        XrLabel88.Font = New Drawing.Font("Arial", 8F)
        XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(335F, 173.3427F)
        XrLabel88.Name = "XrLabel88"
        XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel88.SizeF = New Drawing.SizeF(245F, 29.65733F)
        XrLabel88.StylePriority.UseBackColor = False
        XrLabel88.StylePriority.UseBorderDashStyle = False
        XrLabel88.StylePriority.UseBorders = False
        XrLabel88.StylePriority.UseFont = False
        XrLabel88.StylePriority.UseTextAlignment = False
        XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel87
        ' 
        XrLabel87.BackColor = Drawing.Color.Transparent
        XrLabel87.BorderColor = Drawing.Color.Gray
        XrLabel87.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel87.BorderWidth = 0.5F
        XrLabel87.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel87.LocationFloat = New DevExpress.Utils.PointFloat(258.109F, 173.9655F)
        XrLabel87.Name = "XrLabel87"
        XrLabel87.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel87.SizeF = New Drawing.SizeF(74.40933F, 28.85937F)
        XrLabel87.StylePriority.UseBackColor = False
        XrLabel87.StylePriority.UseBorderColor = False
        XrLabel87.StylePriority.UseBorders = False
        XrLabel87.StylePriority.UseBorderWidth = False
        XrLabel87.StylePriority.UseFont = False
        XrLabel87.StylePriority.UseTextAlignment = False
        XrLabel87.Text = "Supply to DB is from:"
        XrLabel87.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel86
        ' 
        XrLabel86.BackColor = Drawing.Color.Transparent
        XrLabel86.BorderColor = Drawing.Color.Gray
        XrLabel86.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel86.BorderWidth = 0.5F
        XrLabel86.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(3.468309F, 146.4954F)
        XrLabel86.Name = "XrLabel86"
        XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel86.SizeF = New Drawing.SizeF(243.5317F, 25.67093F)
        XrLabel86.StylePriority.UseBackColor = False
        XrLabel86.StylePriority.UseBorderColor = False
        XrLabel86.StylePriority.UseBorders = False
        XrLabel86.StylePriority.UseBorderWidth = False
        XrLabel86.StylePriority.UseFont = False
        XrLabel86.StylePriority.UseTextAlignment = False
        XrLabel86.Text = "TO BE COMPLETED IN EVERY CASE"
        XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel71
        ' 
        XrLabel71.BackColor = Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel71.BorderColor = Drawing.Color.Black
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel71.BorderWidth = 1F
        XrLabel71.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel71.ForeColor = Drawing.Color.White
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(0F, 122F)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel71.SizeF = New Drawing.SizeF(767.0001F, 22.99999F)
        XrLabel71.StylePriority.UseBackColor = False
        XrLabel71.StylePriority.UseBorderColor = False
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseBorderWidth = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseForeColor = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "RCD CIRCUITS"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel47
        ' 
        XrLabel47.BackColor = Drawing.Color.Transparent
        XrLabel47.BorderColor = Drawing.Color.Gray
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.BorderWidth = 0.5F
        XrLabel47.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(4.000022F, 278F)
        XrLabel47.Multiline = True
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel47.SizeF = New Drawing.SizeF(754.9999F, 13.2207F)
        XrLabel47.StylePriority.UseBackColor = False
        XrLabel47.StylePriority.UseBorderColor = False
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseBorderWidth = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = "Details of circuits and/or installed equipment vulnerable to damage when testing"
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel40
        ' 
        XrLabel40.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel40.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel40.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Location]")})
        XrLabel40.Font = New Drawing.Font("Arial", 8F)
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(74.99152F, 175.3965F)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel40.SizeF = New Drawing.SizeF(171.5061F, 41.96904F)
        XrLabel40.StylePriority.UseBackColor = False
        XrLabel40.StylePriority.UseBorderDashStyle = False
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel38
        ' 
        XrLabel38.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel38.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel38.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Description]")})
        XrLabel38.Font = New Drawing.Font("Arial", 8F)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(75.45009F, 222.1927F)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel38.SizeF = New Drawing.SizeF(169.7758F, 41.97199F)
        XrLabel38.StylePriority.UseBackColor = False
        XrLabel38.StylePriority.UseBorderDashStyle = False
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.Text = "Continuity "
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel39
        ' 
        XrLabel39.BackColor = Drawing.Color.Transparent
        XrLabel39.BorderColor = Drawing.Color.Gray
        XrLabel39.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel39.BorderWidth = 0.5F
        XrLabel39.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(3.53902F, 175.6154F)
        XrLabel39.Multiline = True
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel39.SizeF = New Drawing.SizeF(71.01342F, 41.24725F)
        XrLabel39.StylePriority.UseBackColor = False
        XrLabel39.StylePriority.UseBorderColor = False
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseBorderWidth = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.StylePriority.UseTextAlignment = False
        XrLabel39.Text = "DB" & vbCrLf & "Location"
        XrLabel39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel37
        ' 
        XrLabel37.BackColor = Drawing.Color.Transparent
        XrLabel37.BorderColor = Drawing.Color.Gray
        XrLabel37.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel37.BorderWidth = 0.5F
        XrLabel37.Font = New Drawing.Font("Arial", 8F, Drawing.FontStyle.Bold)
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(4.423745F, 222.1131F)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel37.SizeF = New Drawing.SizeF(69.29431F, 42.05161F)
        XrLabel37.StylePriority.UseBackColor = False
        XrLabel37.StylePriority.UseBorderColor = False
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseBorderWidth = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.Text = "DB Designation "
        XrLabel37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel48
        ' 
        XrLabel48.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DetailsOfCircuitWhenTesting]")})
        XrLabel48.Font = New Drawing.Font("Arial", 8F)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(3.000019F, 294F)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel48.SizeF = New Drawing.SizeF(757.9999F, 24.00002F)
        XrLabel48.StylePriority.UseBackColor = False
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseBorderWidth = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.Text = "XrLabel48"
        ' 
        ' XrShape3
        ' 
        XrShape3.BackColor = Drawing.Color.FromArgb(CByte(239), CByte(239), CByte(239))
        XrShape3.LocationFloat = New DevExpress.Utils.PointFloat(252F, 145F)
        XrShape3.Name = "XrShape3"
        XrShape3.Shape = shapeRectangle1
        XrShape3.SizeF = New Drawing.SizeF(515.0002F, 130F)
        XrShape3.StylePriority.UseBackColor = False
        ' 
        ' XrShape2
        ' 
        XrShape2.BackColor = Drawing.Color.FromArgb(CByte(239), CByte(239), CByte(239))
        XrShape2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 145F)
        XrShape2.Name = "XrShape2"
        XrShape2.Shape = shapeRectangle2
        XrShape2.SizeF = New Drawing.SizeF(253.9999F, 130F)
        XrShape2.StylePriority.UseBackColor = False
        ' 
        ' XrShape4
        ' 
        XrShape4.BackColor = Drawing.Color.FromArgb(CByte(239), CByte(239), CByte(239))
        XrShape4.LocationFloat = New DevExpress.Utils.PointFloat(0.01755471F, 270F)
        XrShape4.Name = "XrShape4"
        XrShape4.Shape = shapeRectangle3
        XrShape4.SizeF = New Drawing.SizeF(766.9825F, 53.16669F)
        XrShape4.StylePriority.UseBackColor = False
        ' 
        ' XrShape1
        ' 
        XrShape1.BackColor = Drawing.Color.FromArgb(CByte(239), CByte(239), CByte(239))
        XrShape1.LocationFloat = New DevExpress.Utils.PointFloat(0.3389358F, 0.9999989F)
        XrShape1.Name = "XrShape1"
        XrShape1.Shape = shapeRectangle4
        XrShape1.SizeF = New Drawing.SizeF(766.6611F, 123F)
        XrShape1.StylePriority.UseBackColor = False
        ' 
        ' TopMargin
        ' 
        TopMargin.HeightF = 30F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.HeightF = 33F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' DbCircuitResultsDataSet1
        ' 
        DbCircuitResultsDataSet1.DataSetName = "DBCircuitResultsDataSet"
        DbCircuitResultsDataSet1.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' DetailReport
        ' 
        DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail1, GroupHeader1, GroupHeader2})
        DetailReport.DataMember = "DB.DB_Result"
        DetailReport.DataSource = DbCircuitResultsDataSet1
        DetailReport.Level = 0
        DetailReport.Name = "DetailReport"
        ' 
        ' Detail1
        ' 
        Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable2})
        Detail1.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        Detail1.HeightF = 25F
        Detail1.Name = "Detail1"
        Detail1.StylePriority.UseFont = False
        ' 
        ' XrTable2
        ' 
        XrTable2.BorderColor = Drawing.Color.Gray
        XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable2.Name = "XrTable2"
        XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow2})
        XrTable2.SizeF = New Drawing.SizeF(766F, 25F)
        XrTable2.StylePriority.UseBorderColor = False
        XrTable2.StylePriority.UseBorders = False
        XrTable2.StylePriority.UseTextAlignment = False
        XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow2
        ' 
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell6, XrTableCell7, XrTableCell8, XrTableCell11, XrTableCell12, XrTableCell13, XrTableCell14, XrTableCell15, XrTableCell16, XrTableCell18, XrTableCell19, XrTableCell9, XrTableCell10})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.StylePriority.UseTextAlignment = False
        XrTableRow2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableRow2.Weight = 11.5R
        ' 
        ' XrTableCell6
        ' 
        XrTableCell6.CanGrow = False
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[No]")})
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.StylePriority.UseTextAlignment = False
        XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell6.Weight = 0.12742156894729384R
        XrTableCell6.WordWrap = False
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Description]")})
        XrTableCell7.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell7.Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseFont = False
        XrTableCell7.StylePriority.UseTextAlignment = False
        XrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell7.Weight = 0.6326797104267273R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.CanGrow = False
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TypeWiring]")})
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.Weight = 0.06534245965379015R
        XrTableCell8.WordWrap = False
        ' 
        ' XrTableCell11
        ' 
        XrTableCell11.CanGrow = False
        XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Live]")})
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.Weight = 0.08776269554133717R
        XrTableCell11.WordWrap = False
        ' 
        ' XrTableCell12
        ' 
        XrTableCell12.CanGrow = False
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[cpc]")})
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.Weight = 0.08776262240361697R
        XrTableCell12.WordWrap = False
        ' 
        ' XrTableCell13
        ' 
        XrTableCell13.CanGrow = False
        XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[maxTime]")})
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.Weight = 0.08953708583259352R
        XrTableCell13.WordWrap = False
        ' 
        ' XrTableCell14
        ' 
        XrTableCell14.CanGrow = False
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[opd_]")})
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.Weight = 0.1595090492034025R
        XrTableCell14.WordWrap = False
        ' 
        ' XrTableCell15
        ' 
        XrTableCell15.CanGrow = False
        XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[opd_type]")})
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.Weight = 0.08540086851921147R
        XrTableCell15.WordWrap = False
        ' 
        ' XrTableCell16
        ' 
        XrTableCell16.CanGrow = False
        XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[opd_rating]")})
        XrTableCell16.Name = "XrTableCell16"
        XrTableCell16.Weight = 0.08301861735327382R
        XrTableCell16.WordWrap = False
        ' 
        ' XrTableCell18
        ' 
        XrTableCell18.CanGrow = False
        XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_ma]")})
        XrTableCell18.Name = "XrTableCell18"
        XrTableCell18.Weight = 0.09250661974731243R
        XrTableCell18.WordWrap = False
        ' 
        ' XrTableCell19
        ' 
        XrTableCell19.CanGrow = False
        XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_time_In]")})
        XrTableCell19.Name = "XrTableCell19"
        XrTableCell19.Weight = 0.11148252497869666R
        XrTableCell19.WordWrap = False
        ' 
        ' XrTableCell9
        ' 
        XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_time_5In]")})
        XrTableCell9.Multiline = True
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.Text = "XrTableCell9"
        XrTableCell9.Weight = 0.10436644345788905R
        ' 
        ' XrTableCell10
        ' 
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_test_operation]")})
        XrTableCell10.Font = New Drawing.Font("DejaVu Sans", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell10.Multiline = True
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.StylePriority.UseFont = False
        XrTableCell10.Text = "XrTableCell10"
        XrTableCell10.Weight = 0.09013470942806288R
        ' 
        ' GroupHeader1
        ' 
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel33, XrLabel36, XrLabel117, XrLabel35, XrLabel17, XrLabel14, XrLabel11, XrLabel12, XrLabel13, XrLabel10, XrLabel9, XrLabel8, XrLabel7, XrLabel4, XrLabel3, XrLabel2, XrLabel1})
        GroupHeader1.HeightF = 169.038F
        GroupHeader1.Name = "GroupHeader1"
        GroupHeader1.RepeatEveryPage = True
        ' 
        ' XrLabel33
        ' 
        XrLabel33.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel33.BorderColor = Drawing.Color.Gray
        XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel33.BorderWidth = 0.5F
        XrLabel33.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Bold)
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(637.3691F, 0F)
        XrLabel33.Multiline = True
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel33.SizeF = New Drawing.SizeF(127.6309F, 37.09356F)
        XrLabel33.StylePriority.UseBackColor = False
        XrLabel33.StylePriority.UseBorderColor = False
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseBorderWidth = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.Text = "RCD Test Results"
        XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel36
        ' 
        XrLabel36.Angle = 90F
        XrLabel36.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel36.BorderColor = Drawing.Color.Gray
        XrLabel36.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel36.BorderWidth = 0.5F
        XrLabel36.Font = New Drawing.Font("DejaVu Sans", 7.5F)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(727.9999F, 37.10746F)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel36.SizeF = New Drawing.SizeF(37.00006F, 131.9202F)
        XrLabel36.StylePriority.UseBackColor = False
        XrLabel36.StylePriority.UseBorderColor = False
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseBorderWidth = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "Test button (✔)"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel117
        ' 
        XrLabel117.Angle = 90F
        XrLabel117.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel117.BorderColor = Drawing.Color.Gray
        XrLabel117.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel117.BorderWidth = 0.5F
        XrLabel117.Font = New Drawing.Font("Arial", 7F)
        XrLabel117.LocationFloat = New DevExpress.Utils.PointFloat(684F, 37.10746F)
        XrLabel117.Multiline = True
        XrLabel117.Name = "XrLabel117"
        XrLabel117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel117.SizeF = New Drawing.SizeF(44F, 131.9305F)
        XrLabel117.StylePriority.UseBackColor = False
        XrLabel117.StylePriority.UseBorderColor = False
        XrLabel117.StylePriority.UseBorders = False
        XrLabel117.StylePriority.UseBorderWidth = False
        XrLabel117.StylePriority.UseFont = False
        XrLabel117.StylePriority.UseTextAlignment = False
        XrLabel117.Text = "Disconnect. time" & vbCrLf & "@ 5xΔn (ms)"
        XrLabel117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel35
        ' 
        XrLabel35.Angle = 90F
        XrLabel35.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel35.BorderColor = Drawing.Color.Gray
        XrLabel35.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel35.BorderWidth = 0.5F
        XrLabel35.Font = New Drawing.Font("Arial", 7F)
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(636.9999F, 37.10746F)
        XrLabel35.Multiline = True
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel35.SizeF = New Drawing.SizeF(47.00012F, 131.9305F)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorderColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseBorderWidth = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.Text = "Disconnect. time" & vbCrLf & "@ 1xΔn (ms)"
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel17
        ' 
        XrLabel17.Angle = 90F
        XrLabel17.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel17.BorderColor = Drawing.Color.Gray
        XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel17.BorderWidth = 0.5F
        XrLabel17.Font = New Drawing.Font("Arial", 9F)
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(597F, 37.10746F)
        XrLabel17.Multiline = True
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel17.SizeF = New Drawing.SizeF(40.00006F, 131.9305F)
        XrLabel17.StylePriority.UseBackColor = False
        XrLabel17.StylePriority.UseBorderColor = False
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseBorderWidth = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "Operating current" & vbCrLf & "ΙΔn (mA)"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel14
        ' 
        XrLabel14.Angle = 90F
        XrLabel14.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel14.BorderColor = Drawing.Color.Gray
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel14.BorderWidth = 0.5F
        XrLabel14.Font = New Drawing.Font("Arial", 9F)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(561.996F, 37.09348F)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel14.SizeF = New Drawing.SizeF(34.99994F, 131.9444F)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseBorderColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseBorderWidth = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "Rating (A)"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel11
        ' 
        XrLabel11.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel11.BorderColor = Drawing.Color.Gray
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel11.BorderWidth = 0.5F
        XrLabel11.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Bold)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(459.7481F, 0F)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel11.SizeF = New Drawing.SizeF(177.2517F, 37.09356F)
        XrLabel11.StylePriority.UseBackColor = False
        XrLabel11.StylePriority.UseBorderColor = False
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseBorderWidth = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "RCD Details"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel12
        ' 
        XrLabel12.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel12.BorderColor = Drawing.Color.Gray
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel12.BorderWidth = 0.5F
        XrLabel12.Font = New Drawing.Font("Arial", 9F)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(459.7481F, 37.09348F)
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel12.SizeF = New Drawing.SizeF(67.24768F, 131.9444F)
        XrLabel12.StylePriority.UseBackColor = False
        XrLabel12.StylePriority.UseBorderColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseBorderWidth = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.Text = "BS(EN)"
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel13
        ' 
        XrLabel13.Angle = 90F
        XrLabel13.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel13.BorderColor = Drawing.Color.Gray
        XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel13.BorderWidth = 0.5F
        XrLabel13.Font = New Drawing.Font("Arial", 9F)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(526.996F, 37.09348F)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel13.SizeF = New Drawing.SizeF(35.00006F, 131.9444F)
        XrLabel13.StylePriority.UseBackColor = False
        XrLabel13.StylePriority.UseBorderColor = False
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseBorderWidth = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "RCD Type"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel10
        ' 
        XrLabel10.Angle = 90F
        XrLabel10.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel10.BorderColor = Drawing.Color.Gray
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel10.BorderWidth = 0.5F
        XrLabel10.Font = New Drawing.Font("Arial", 9F)
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(422F, 0F)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel10.SizeF = New Drawing.SizeF(37.7482F, 169.0379F)
        XrLabel10.StylePriority.UseBackColor = False
        XrLabel10.StylePriority.UseBorderColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseBorderWidth = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "Max disconnection time" & vbCrLf & "permitted by BS7671 (s)"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel9
        ' 
        XrLabel9.Angle = 90F
        XrLabel9.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel9.BorderColor = Drawing.Color.Gray
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel9.BorderWidth = 0.5F
        XrLabel9.Font = New Drawing.Font("Arial", 9F)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(385F, 37.09355F)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel9.SizeF = New Drawing.SizeF(37F, 131.9444F)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorderColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseBorderWidth = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "cpc (mm²)"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel8
        ' 
        XrLabel8.Angle = 90F
        XrLabel8.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel8.BorderColor = Drawing.Color.Gray
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel8.BorderWidth = 0.5F
        XrLabel8.Font = New Drawing.Font("Arial", 9F)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(348F, 37.10739F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New Drawing.SizeF(37F, 131.9203F)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorderColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseBorderWidth = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Live (mm²)"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel7.BorderColor = Drawing.Color.Gray
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel7.BorderWidth = 0.5F
        XrLabel7.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(348F, 0F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel7.SizeF = New Drawing.SizeF(74F, 37.08334F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorderColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseBorderWidth = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.Text = "Conductor details"
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel4
        ' 
        XrLabel4.Angle = 90F
        XrLabel4.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel4.BorderColor = Drawing.Color.Gray
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel4.BorderWidth = 0.5F
        XrLabel4.Font = New Drawing.Font("Arial", 9F)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(320.4522F, 37.08331F)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New Drawing.SizeF(27.54776F, 131.9444F)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorderColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseBorderWidth = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "Type of wiring"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel3.BorderColor = Drawing.Color.Gray
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel3.BorderWidth = 0.5F
        XrLabel3.Font = New Drawing.Font("Arial", 9F)
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(53.01793F, 37.08333F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New Drawing.SizeF(267.4F, 131.94F)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorderColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseBorderWidth = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "Designation"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel2
        ' 
        XrLabel2.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel2.BorderColor = Drawing.Color.Gray
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel2.BorderWidth = 0.5F
        XrLabel2.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel2.SizeF = New Drawing.SizeF(348F, 37.08334F)
        XrLabel2.StylePriority.UseBackColor = False
        XrLabel2.StylePriority.UseBorderColor = False
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseBorderWidth = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Circuit Details"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel1
        ' 
        XrLabel1.Angle = 90F
        XrLabel1.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrLabel1.BorderColor = Drawing.Color.Gray
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel1.BorderWidth = 0.5F
        XrLabel1.Font = New Drawing.Font("Arial", 9F)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 37.08331F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New Drawing.SizeF(53.01794F, 131.9444F)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorderColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseBorderWidth = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.Text = "Circuit Number"
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' GroupHeader2
        ' 
        GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel1})
        GroupHeader2.HeightF = 52F
        GroupHeader2.Level = 1
        GroupHeader2.Name = "GroupHeader2"
        GroupHeader2.RepeatEveryPage = True
        ' 
        ' XrPanel1
        ' 
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel75, XrLabel76, XrLabel73, XrLabel74, XrLabel72, XrShape6})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New Drawing.SizeF(766F, 52F)
        ' 
        ' XrLabel75
        ' 
        XrLabel75.BackColor = Drawing.Color.Transparent
        XrLabel75.BorderColor = Drawing.Color.Gray
        XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel75.BorderWidth = 0.5F
        XrLabel75.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Bold)
        XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(400F, 26F)
        XrLabel75.Name = "XrLabel75"
        XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel75.SizeF = New Drawing.SizeF(64.30267F, 22.99999F)
        XrLabel75.StylePriority.UseBackColor = False
        XrLabel75.StylePriority.UseBorderColor = False
        XrLabel75.StylePriority.UseBorders = False
        XrLabel75.StylePriority.UseBorderWidth = False
        XrLabel75.StylePriority.UseFont = False
        XrLabel75.StylePriority.UseTextAlignment = False
        XrLabel75.Text = "Location:"
        XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel76
        ' 
        XrLabel76.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel76.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel76.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Location]")})
        XrLabel76.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(465F, 26F)
        XrLabel76.Name = "XrLabel76"
        XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel76.SizeF = New Drawing.SizeF(296F, 23F)
        XrLabel76.StylePriority.UseBackColor = False
        XrLabel76.StylePriority.UseBorderDashStyle = False
        XrLabel76.StylePriority.UseBorders = False
        XrLabel76.StylePriority.UseFont = False
        XrLabel76.StylePriority.UseTextAlignment = False
        XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel73
        ' 
        XrLabel73.BackColor = Drawing.Color.Transparent
        XrLabel73.BorderColor = Drawing.Color.Gray
        XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel73.BorderWidth = 0.5F
        XrLabel73.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Bold)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(4.338908F, 25.95585F)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel73.SizeF = New Drawing.SizeF(105.6611F, 22.99999F)
        XrLabel73.StylePriority.UseBackColor = False
        XrLabel73.StylePriority.UseBorderColor = False
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseBorderWidth = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.Text = "DB Designation:"
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel74
        ' 
        XrLabel74.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel74.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel74.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Description]")})
        XrLabel74.Font = New Drawing.Font("Arial", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(110F, 26F)
        XrLabel74.Name = "XrLabel74"
        XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel74.SizeF = New Drawing.SizeF(284F, 23F)
        XrLabel74.StylePriority.UseBackColor = False
        XrLabel74.StylePriority.UseBorderDashStyle = False
        XrLabel74.StylePriority.UseBorders = False
        XrLabel74.StylePriority.UseFont = False
        XrLabel74.StylePriority.UseTextAlignment = False
        XrLabel74.Text = "XrLabel38"
        XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel72
        ' 
        XrLabel72.BackColor = Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel72.BorderColor = Drawing.Color.Black
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel72.BorderWidth = 1F
        XrLabel72.Font = New Drawing.Font("Arial", 10F, Drawing.FontStyle.Bold)
        XrLabel72.ForeColor = Drawing.Color.White
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(0.00004890637F, 0F)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel72.SizeF = New Drawing.SizeF(764.9999F, 23F)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorderColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseBorderWidth = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseForeColor = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.Text = "SCHEDULE OF RCD CIRCUITS - CONTINUE"
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrShape6
        ' 
        XrShape6.BackColor = Drawing.Color.FromArgb(CByte(229), CByte(229), CByte(229))
        XrShape6.LocationFloat = New DevExpress.Utils.PointFloat(0.3389211F, 22.99998F)
        XrShape6.Name = "XrShape6"
        XrShape6.Shape = shapeRectangle5
        XrShape6.SizeF = New Drawing.SizeF(764.6611F, 29.99999F)
        XrShape6.StylePriority.UseBackColor = False
        ' 
        ' PageFooter
        ' 
        PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel120, XrTable3, XrLabel84, XrPageInfo1, XrLabel51, XrLabel85, XrTable1})
        PageFooter.HeightF = 125.3657F
        PageFooter.Name = "PageFooter"
        ' 
        ' XrTable3
        ' 
        XrTable3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable3.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(78.86685F, 43.87798F)
        XrTable3.Name = "XrTable3"
        XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow3})
        XrTable3.SizeF = New Drawing.SizeF(635.4171F, 48.95835F)
        XrTable3.StylePriority.UseBorders = False
        XrTable3.StylePriority.UseFont = False
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell36, XrTableCell37, XrTableCell38, XrTableCell39, XrTableCell40, XrTableCell41, XrTableCell42, XrTableCell43, XrTableCell44})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.StylePriority.UseTextAlignment = False
        XrTableRow3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableRow3.Weight = 1R
        ' 
        ' XrTableCell36
        ' 
        XrTableCell36.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell36.Multiline = True
        XrTableCell36.Name = "XrTableCell36"
        XrTableCell36.StylePriority.UseFont = False
        XrTableCell36.Text = "Thermoplastic insulated/" & vbCrLf & "sheathed cables"
        XrTableCell36.Weight = 0.33049159341365764R
        ' 
        ' XrTableCell37
        ' 
        XrTableCell37.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell37.Multiline = True
        XrTableCell37.Name = "XrTableCell37"
        XrTableCell37.StylePriority.UseFont = False
        XrTableCell37.Text = "Thermoplastic cables" & vbCrLf & "in metalic conduit"
        XrTableCell37.Weight = 0.33049159341365775R
        ' 
        ' XrTableCell38
        ' 
        XrTableCell38.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell38.Multiline = True
        XrTableCell38.Name = "XrTableCell38"
        XrTableCell38.StylePriority.UseFont = False
        XrTableCell38.Text = "Thermoplastic cables" & vbCrLf & "in non-metalic conduit"
        XrTableCell38.Weight = 0.33049159341365764R
        ' 
        ' XrTableCell39
        ' 
        XrTableCell39.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell39.Multiline = True
        XrTableCell39.Name = "XrTableCell39"
        XrTableCell39.StylePriority.UseFont = False
        XrTableCell39.Text = "Thermoplastic cables" & vbCrLf & "in metalic trunking"
        XrTableCell39.Weight = 0.33049159341365764R
        ' 
        ' XrTableCell40
        ' 
        XrTableCell40.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell40.Multiline = True
        XrTableCell40.Name = "XrTableCell40"
        XrTableCell40.StylePriority.UseFont = False
        XrTableCell40.Text = "Thermoplastic cables" & vbCrLf & "in non-metalic trunking"
        XrTableCell40.Weight = 0.33049159341365775R
        ' 
        ' XrTableCell41
        ' 
        XrTableCell41.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell41.Multiline = True
        XrTableCell41.Name = "XrTableCell41"
        XrTableCell41.StylePriority.UseFont = False
        XrTableCell41.Text = "Thermoplastic" & vbCrLf & "/SWA cables" & vbCrLf & vbCrLf & vbCrLf
        XrTableCell41.Weight = 0.3304915934136576R
        ' 
        ' XrTableCell42
        ' 
        XrTableCell42.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell42.Multiline = True
        XrTableCell42.Name = "XrTableCell42"
        XrTableCell42.StylePriority.UseFont = False
        XrTableCell42.Text = "Thermosetting" & vbCrLf & "/SWA cables" & vbCrLf & vbCrLf & vbCrLf
        XrTableCell42.Weight = 0.3304915934136576R
        ' 
        ' XrTableCell43
        ' 
        XrTableCell43.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell43.Multiline = True
        XrTableCell43.Name = "XrTableCell43"
        XrTableCell43.StylePriority.UseFont = False
        XrTableCell43.Text = "Mineral-" & vbCrLf & "insulated" & vbCrLf & "cables" & vbCrLf & vbCrLf
        XrTableCell43.Weight = 0.3304915934136575R
        ' 
        ' XrTableCell44
        ' 
        XrTableCell44.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel118})
        XrTableCell44.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTableCell44.Name = "XrTableCell44"
        XrTableCell44.StylePriority.UseFont = False
        XrTableCell44.Weight = 0.35606725269073897R
        ' 
        ' XrLabel118
        ' 
        XrLabel118.BackColor = Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel118.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Dot
        XrLabel118.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel118.CanGrow = False
        XrLabel118.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[OtherWire]")})
        XrLabel118.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel118.LocationFloat = New DevExpress.Utils.PointFloat(1.133057F, 1.83461F)
        XrLabel118.Multiline = True
        XrLabel118.Name = "XrLabel118"
        XrLabel118.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel118.SizeF = New Drawing.SizeF(73.00006F, 45.99997F)
        XrLabel118.StylePriority.UseBackColor = False
        XrLabel118.StylePriority.UseBorderDashStyle = False
        XrLabel118.StylePriority.UseBorders = False
        XrLabel118.StylePriority.UseBorderWidth = False
        XrLabel118.StylePriority.UseFont = False
        XrLabel118.StylePriority.UseTextAlignment = False
        XrLabel118.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        ' 
        ' XrLabel84
        ' 
        XrLabel84.BackColor = Drawing.Color.Transparent
        XrLabel84.BorderColor = Drawing.Color.Gray
        XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel84.BorderWidth = 0.5F
        XrLabel84.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(79.54881F, 1F)
        XrLabel84.Name = "XrLabel84"
        XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel84.SizeF = New Drawing.SizeF(273.1094F, 15.4427F)
        XrLabel84.StylePriority.UseBackColor = False
        XrLabel84.StylePriority.UseBorderColor = False
        XrLabel84.StylePriority.UseBorders = False
        XrLabel84.StylePriority.UseBorderWidth = False
        XrLabel84.StylePriority.UseFont = False
        XrLabel84.StylePriority.UseTextAlignment = False
        XrLabel84.Text = "♦ See Table 4A2 of Appendix 4 of BS7671"
        XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrPageInfo1
        ' 
        XrPageInfo1.Font = New Drawing.Font("Arial", 8F)
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(665F, 109F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrPageInfo1.SizeF = New Drawing.SizeF(100F, 14.99976F)
        XrPageInfo1.StylePriority.UseFont = False
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' 
        ' XrLabel51
        ' 
        XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[version]")})
        XrLabel51.Font = New Drawing.Font("Arial", 7.5F)
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(0.3389399F, 105.5871F)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel51.SizeF = New Drawing.SizeF(660.661F, 18.00001F)
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.Text = "XrLabel51"
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' XrLabel85
        ' 
        XrLabel85.BackColor = Drawing.Color.Black
        XrLabel85.Font = New Drawing.Font("Arial", 6.75F, Drawing.FontStyle.Bold, Drawing.GraphicsUnit.Point, CByte(161))
        XrLabel85.ForeColor = Drawing.Color.White
        XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(78.99988F, 16.46261F)
        XrLabel85.Name = "XrLabel85"
        XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel85.SizeF = New Drawing.SizeF(635.4173F, 12.58333F)
        XrLabel85.StylePriority.UseBackColor = False
        XrLabel85.StylePriority.UseFont = False
        XrLabel85.StylePriority.UseForeColor = False
        XrLabel85.StylePriority.UseTextAlignment = False
        XrLabel85.Text = "CODES FOR TYPE OF WIRING"
        XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTable1
        ' 
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable1.Font = New Drawing.Font("Arial", 8.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(161))
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(79F, 29.35151F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New Drawing.SizeF(635.417F, 14.58332F)
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseFont = False
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell34, XrTableCell1, XrTableCell2, XrTableCell33, XrTableCell4, XrTableCell5, XrTableCell32, XrTableCell35, XrTableCell3})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.StylePriority.UseTextAlignment = False
        XrTableRow1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableRow1.Weight = 1R
        ' 
        ' XrTableCell34
        ' 
        XrTableCell34.Name = "XrTableCell34"
        XrTableCell34.Text = "A"
        XrTableCell34.Weight = 0.3304916339694498R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.Text = "B"
        XrTableCell1.Weight = 0.33049163396944986R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.Text = "C"
        XrTableCell2.Weight = 0.3304916339694498R
        ' 
        ' XrTableCell33
        ' 
        XrTableCell33.Name = "XrTableCell33"
        XrTableCell33.Text = "D"
        XrTableCell33.Weight = 0.3304916339694498R
        ' 
        ' XrTableCell4
        ' 
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.Text = "E"
        XrTableCell4.Weight = 0.3304916339694499R
        ' 
        ' XrTableCell5
        ' 
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.Text = "F"
        XrTableCell5.Weight = 0.33049163396944975R
        ' 
        ' XrTableCell32
        ' 
        XrTableCell32.Name = "XrTableCell32"
        XrTableCell32.Text = "G"
        XrTableCell32.Weight = 0.3304916339694498R
        ' 
        ' XrTableCell35
        ' 
        XrTableCell35.Name = "XrTableCell35"
        XrTableCell35.Text = "H"
        XrTableCell35.Weight = 0.3304916339694497R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.Text = "O - Other"
        XrTableCell3.Weight = 0.35606692824440156R
        ' 
        ' Color
        ' 
        Color.Name = "Color"
        Color.Visible = False
        ' 
        ' XrLabel120
        ' 
        XrLabel120.BackColor = Drawing.Color.Transparent
        XrLabel120.BorderColor = Drawing.Color.Gray
        XrLabel120.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel120.BorderWidth = 0.5F
        XrLabel120.Font = New Drawing.Font("Arial", 7F)
        XrLabel120.LocationFloat = New DevExpress.Utils.PointFloat(79F, 93F)
        XrLabel120.Name = "XrLabel120"
        XrLabel120.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel120.SizeF = New Drawing.SizeF(489.8668F, 11.00085F)
        XrLabel120.StylePriority.UseBackColor = False
        XrLabel120.StylePriority.UseBorderColor = False
        XrLabel120.StylePriority.UseBorders = False
        XrLabel120.StylePriority.UseBorderWidth = False
        XrLabel120.StylePriority.UseFont = False
        XrLabel120.StylePriority.UseTextAlignment = False
        XrLabel120.Text = "* On codes A to E where cables are Thermosetting (XLPE) an 'X' is added to the cod" &
    "e"
        XrLabel120.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        ' 
        ' RCDScheduleReport
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, DetailReport, PageFooter})
        DataMember = "DB"
        DataSource = DbCircuitResultsDataSet1
        Font = New Drawing.Font("Arial", 9.75F)
        Margins = New Drawing.Printing.Margins(30, 30, 30, 33)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Color})
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        SnapGridSize = 1F
        SnapGridStepCount = 1
        SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        Version = "21.2"
        CType(DbCircuitResultsDataSet1, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable3, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
