Partial Public Class EICR_Report_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Report_22))
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(9.99999!, 31.99993!)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel11.SizeF = New System.Drawing.SizeF(120.0!, 42.00005!)
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "Purpose for which this report is required:"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_B_Purpose]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(131.6922!, 31.99996!)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel7.SizeF = New System.Drawing.SizeF(611.9999!, 68.99999!)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel8
        '
        XrLabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.ForeColor = System.Drawing.Color.White
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(747.0516!, 23.00002!)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseForeColor = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "SECTION B. PURPOSE OF THE REPORT"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel84, XrLabel5, XrLabel4, XrLabel3, XrLabel2, XrLabel1})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00001!)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 101.0!)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        XrLabel84.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        XrLabel84.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(575.9999!, 81.00001!)
        XrLabel84.Name = "XrLabel84"
        XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel84.SizeF = New System.Drawing.SizeF(166.6989!, 16.99998!)
        XrLabel84.StylePriority.UseBackColor = False
        XrLabel84.StylePriority.UseBorders = False
        XrLabel84.StylePriority.UseFont = False
        XrLabel84.StylePriority.UseTextAlignment = False
        XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel84.TextFormatString = "Post code:{0}"
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(8.962885!, 52.99999!)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel5.SizeF = New System.Drawing.SizeF(60.0!, 23.0!)
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "Address:"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(74.00005!, 52.99999!)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel4.SizeF = New System.Drawing.SizeF(668.6984!, 45.99999!)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.ForeColor = System.Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel3.SizeF = New System.Drawing.SizeF(747.0516!, 23.0!)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "SECTION A. DETAILS OF THE CLIENT / PERSON ORDERING THE REPORT"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(9.999994!, 27.0833!)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel2.SizeF = New System.Drawing.SizeF(60.00002!, 23.0!)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Client:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(73.99999!, 27.08326!)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel1.SizeF = New System.Drawing.SizeF(668.6984!, 23.00005!)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'TopMargin
        '
        TopMargin.HeightF = 30.0!
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel89, XrPageInfo1})
        BottomMargin.HeightF = 37.34257!
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel89.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 1.999999!)
        XrLabel89.Name = "XrLabel89"
        XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel89.SizeF = New System.Drawing.SizeF(439.9999!, 14.99988!)
        XrLabel89.StylePriority.UseBorders = False
        XrLabel89.StylePriority.UseFont = False
        XrLabel89.StylePriority.UseTextAlignment = False
        XrLabel89.Text = "This form is based on the model shown in BS 7671:2018 + A3:2024"
        XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrPageInfo1.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(646.6883!, 1.999999!)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrPageInfo1.SizeF = New System.Drawing.SizeF(100.0!, 14.99976!)
        XrPageInfo1.StylePriority.UseFont = False
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'Title
        '
        Title.BackColor = System.Drawing.Color.Transparent
        Title.BorderColor = System.Drawing.Color.Black
        Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Title.BorderWidth = 1.0!
        Title.Font = New DevExpress.Drawing.DXFont("Times New Roman", 20.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Title.ForeColor = System.Drawing.Color.Maroon
        Title.Name = "Title"
        '
        'FieldCaption
        '
        FieldCaption.BackColor = System.Drawing.Color.Transparent
        FieldCaption.BorderColor = System.Drawing.Color.Black
        FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.None
        FieldCaption.BorderWidth = 1.0!
        FieldCaption.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        FieldCaption.ForeColor = System.Drawing.Color.Maroon
        FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        PageInfo.BackColor = System.Drawing.Color.Transparent
        PageInfo.BorderColor = System.Drawing.Color.Black
        PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        PageInfo.BorderWidth = 1.0!
        PageInfo.Font = New DevExpress.Drawing.DXFont("Times New Roman", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        PageInfo.ForeColor = System.Drawing.Color.Black
        PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        DataField.BackColor = System.Drawing.Color.Transparent
        DataField.BorderColor = System.Drawing.Color.Black
        DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        DataField.BorderWidth = 1.0!
        DataField.Font = New DevExpress.Drawing.DXFont("Times New Roman", 10.0!)
        DataField.ForeColor = System.Drawing.Color.Black
        DataField.Name = "DataField"
        DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'Color
        '
        Color.Description = "Color"
        Color.Name = "Color"
        Color.Type = GetType(Integer)
        Color.ValueInfo = "0"
        Color.Visible = False
        '
        'DetailReport
        '
        DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail1})
        DetailReport.Level = 1
        DetailReport.Name = "DetailReport"
        DetailReport.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'Detail1
        '
        Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel7, XrPanel12, XrPanel10, XrPanel9, XrPanel8})
        Detail1.HeightF = 1020.0!
        Detail1.Name = "Detail1"
        Detail1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        XrPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel7.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel70, XrLabel72, XrLabel66, XrLabel68, XrLabel64, XrLabel65, XrLabel48, XrLabel57, XrLabel61, XrLabel62, XrLabel63})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 266.0!)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New System.Drawing.SizeF(747.9999!, 211.9999!)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel70.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(433.2623!, 75.99992!)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel70.SizeF = New System.Drawing.SizeF(112.0!, 19.00019!)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "Telephone Number:"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel72.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Tel]")})
        XrLabel72.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(545.2623!, 76.00002!)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel72.SizeF = New System.Drawing.SizeF(196.6985!, 19.00006!)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel66.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(433.9994!, 52.00002!)
        XrLabel66.Name = "XrLabel66"
        XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel66.SizeF = New System.Drawing.SizeF(112.0!, 19.00019!)
        XrLabel66.StylePriority.UseBorders = False
        XrLabel66.StylePriority.UseFont = False
        XrLabel66.StylePriority.UseTextAlignment = False
        XrLabel66.Text = "Registration Number:"
        XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel68.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Reg]")})
        XrLabel68.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(545.9993!, 52.00004!)
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel68.SizeF = New System.Drawing.SizeF(196.6985!, 19.00006!)
        XrLabel68.StylePriority.UseBackColor = False
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel64.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel64.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_PostCode]")})
        XrLabel64.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 184.0!)
        XrLabel64.Name = "XrLabel64"
        XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel64.SizeF = New System.Drawing.SizeF(170.0!, 19.00005!)
        XrLabel64.StylePriority.UseBackColor = False
        XrLabel64.StylePriority.UseBorders = False
        XrLabel64.StylePriority.UseFont = False
        XrLabel64.StylePriority.UseTextAlignment = False
        XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel65.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(8.962545!, 184.0!)
        XrLabel65.Name = "XrLabel65"
        XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel65.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel65.StylePriority.UseBorders = False
        XrLabel65.StylePriority.UseFont = False
        XrLabel65.StylePriority.UseTextAlignment = False
        XrLabel65.Text = "Post Code:"
        XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel48.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(8.962233!, 49.99996!)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel48.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.Text = "Address:"
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Address]")})
        XrLabel57.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(81.99909!, 50.00016!)
        XrLabel57.Multiline = True
        XrLabel57.Name = "XrLabel57"
        XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel57.SizeF = New System.Drawing.SizeF(334.0001!, 129.9998!)
        XrLabel57.StylePriority.UseBackColor = False
        XrLabel57.StylePriority.UseBorders = False
        XrLabel57.StylePriority.UseFont = False
        XrLabel57.StylePriority.UseTextAlignment = False
        XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel61.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(8.962535!, 27.99997!)
        XrLabel61.Name = "XrLabel61"
        XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel61.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel61.StylePriority.UseBorders = False
        XrLabel61.StylePriority.UseFont = False
        XrLabel61.StylePriority.UseTextAlignment = False
        XrLabel61.Text = "Trading Title:"
        XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_TradingTitle]")})
        XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 28.00009!)
        XrLabel62.Name = "XrLabel62"
        XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel62.SizeF = New System.Drawing.SizeF(660.6983!, 19.00002!)
        XrLabel62.StylePriority.UseBackColor = False
        XrLabel62.StylePriority.UseBorders = False
        XrLabel62.StylePriority.UseFont = False
        XrLabel62.StylePriority.UseTextAlignment = False
        XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel63.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel63.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel63.ForeColor = System.Drawing.Color.White
        XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel63.Multiline = True
        XrLabel63.Name = "XrLabel63"
        XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel63.SizeF = New System.Drawing.SizeF(747.9993!, 23.0!)
        XrLabel63.StylePriority.UseBackColor = False
        XrLabel63.StylePriority.UseBorders = False
        XrLabel63.StylePriority.UseFont = False
        XrLabel63.StylePriority.UseForeColor = False
        XrLabel63.StylePriority.UseTextAlignment = False
        XrLabel63.Text = "SECTION J. DETAILS OF THE ELECTRICAL CONTRACTOR"
        XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrPanel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel12.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel12.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel47, XrLabel46, XrLabel44, XrLabel283, XrLabel282})
        XrPanel12.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914!, 84.00001!)
        XrPanel12.Name = "XrPanel12"
        XrPanel12.SizeF = New System.Drawing.SizeF(747.9999!, 178.0!)
        XrPanel12.StylePriority.UseBackColor = False
        XrPanel12.StylePriority.UseBorders = False
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(8.962846!, 108.0!)
        XrLabel47.Multiline = True
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel47.SizeF = New System.Drawing.SizeF(733.7352!, 66.00006!)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = resources.GetString("XrLabel47.Text")
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel46.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(533.9997!, 62.00002!)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel46.SizeF = New System.Drawing.SizeF(199.9999!, 43.99997!)
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.Text = "(Enter interval in terms of years, months or weeks, as appropriate, followed by t" &
    "he reasons for the interval)"
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel44.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(8.962854!, 25.99997!)
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel44.SizeF = New System.Drawing.SizeF(733.037!, 33.99998!)
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.StylePriority.UseTextAlignment = False
        XrLabel44.Text = "I/We recommend that this installation is further inspected and tested for the fol" &
    "lowing reasons after an interval of not more than:"
        XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel283.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel283.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel283.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_I_NextInspection]")})
        XrLabel283.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(7.573112!, 62.00002!)
        XrLabel283.Name = "XrLabel283"
        XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel283.SizeF = New System.Drawing.SizeF(524.4266!, 45.99997!)
        XrLabel283.StylePriority.UseBackColor = False
        XrLabel283.StylePriority.UseBorders = False
        XrLabel283.StylePriority.UseFont = False
        XrLabel283.StylePriority.UseTextAlignment = False
        XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel282.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel282.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel282.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel282.ForeColor = System.Drawing.Color.White
        XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel282.Multiline = True
        XrLabel282.Name = "XrLabel282"
        XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel282.SizeF = New System.Drawing.SizeF(748.0001!, 23.00001!)
        XrLabel282.StylePriority.UseBackColor = False
        XrLabel282.StylePriority.UseBorders = False
        XrLabel282.StylePriority.UseFont = False
        XrLabel282.StylePriority.UseForeColor = False
        XrLabel282.StylePriority.UseTextAlignment = False
        XrLabel282.Text = "SECTION I. NEXT INSPECTION"
        XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel10.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel109, XrLabel107, XrLabel106, XrLabel104, XrLabel105, XrLabel102, XrLabel103, XrLabel236, XrLabel234, XrLabel281, XrLabel280, XrLabel278, XrLabel279, XrLabel276, XrLabel277, XrLabel274, XrLabel275, XrLabel272, XrLabel273, XrLabel270, XrLabel271, XrLabel268, XrLabel269, XrLabel267, XrLabel261, XrLabel262, XrLabel263, XrLabel264, XrLabel265, XrLabel254, XrLabel253, XrLabel251, XrLabel252, XrLabel250, XrLabel249, XrLabel248, XrLabel239, XrLine7, XrLabel242, XrLabel243, XrLabel240, XrLabel241, XrLabel238, XrLabel237, XrLabel235, XrLabel233, XrLabel231, XrLabel232, XrLabel227, XrLabel228, XrLabel229, XrLabel230, XrLabel225, XrLabel226, XrLabel223, XrLabel224, XrLabel222, XrLabel209, XrLabel210, XrLabel208, XrLabel207, XrLabel205, XrLabel206, XrLabel203, XrLabel204, XrLabel202, XrLine5, XrLabel200, XrLabel201, XrLine8, XrLabel256, XrLabel257, XrLabel258, XrLabel259, XrLabel266})
        XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 692.0001!)
        XrPanel10.Name = "XrPanel10"
        XrPanel10.SizeF = New System.Drawing.SizeF(747.9999!, 327.9999!)
        XrPanel10.StylePriority.UseBackColor = False
        XrPanel10.StylePriority.UseBorders = False
        XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel109.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(724.0386!, 214.2499!)
        XrLabel109.Multiline = True
        XrLabel109.Name = "XrLabel109"
        XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel109.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        XrLabel109.StylePriority.UseBorders = False
        XrLabel109.StylePriority.UseFont = False
        XrLabel109.StylePriority.UseTextAlignment = False
        XrLabel109.Text = "ms"
        XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel107.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel107.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(724.7266!, 188.0837!)
        XrLabel107.Multiline = True
        XrLabel107.Name = "XrLabel107"
        XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel107.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        XrLabel107.StylePriority.UseBorders = False
        XrLabel107.StylePriority.UseFont = False
        XrLabel107.StylePriority.UseTextAlignment = False
        XrLabel107.Text = "ms"
        XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel106.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel106.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(724.7266!, 170.25!)
        XrLabel106.Multiline = True
        XrLabel106.Name = "XrLabel106"
        XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel106.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        XrLabel106.StylePriority.UseBorders = False
        XrLabel106.StylePriority.UseFont = False
        XrLabel106.StylePriority.UseTextAlignment = False
        XrLabel106.Text = "mA"
        XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel104.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel104.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(549.9994!, 139.9999!)
        XrLabel104.Multiline = True
        XrLabel104.Name = "XrLabel104"
        XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel104.SizeF = New System.Drawing.SizeF(121.9999!, 15.91644!)
        XrLabel104.StylePriority.UseBorders = False
        XrLabel104.StylePriority.UseFont = False
        XrLabel104.StylePriority.UseTextAlignment = False
        XrLabel104.Text = "RCD Type:"
        XrLabel104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel105.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel105.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel105.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Type]")})
        XrLabel105.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(671.9996!, 139.9999!)
        XrLabel105.Name = "XrLabel105"
        XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel105.SizeF = New System.Drawing.SizeF(51.99976!, 15.91656!)
        XrLabel105.StylePriority.UseBackColor = False
        XrLabel105.StylePriority.UseBorders = False
        XrLabel105.StylePriority.UseFont = False
        XrLabel105.StylePriority.UseTextAlignment = False
        XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel102.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel102.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel102.LocationFloat = New DevExpress.Utils.PointFloat(1.999378!, 135.9999!)
        XrLabel102.Multiline = True
        XrLabel102.Name = "XrLabel102"
        XrLabel102.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel102.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)

    End Sub

End Class
