Partial Class EICR_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Microsoft Windows Form Designer
    'It can be modified using the Microsoft Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(EICR_Report_17))
        XrLabel5.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(8.962885!, 52.99999!)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel5.SizeF = New Drawing.SizeF(60.0!, 23.0!)
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "Address:"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel4.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_ClientAddress")})
        XrLabel4.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(74.00005!, 52.99999!)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel4.SizeF = New Drawing.SizeF(668.6984!, 45.99999!)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel3.BackColor = Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        XrLabel3.ForeColor = Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel3.SizeF = New Drawing.SizeF(546.0001!, 23.0!)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "SECTION A. DETAILS OF THE CLIENT / PERSON ORDERING THE REPORT"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(9.999994!, 27.0833!)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel2.SizeF = New Drawing.SizeF(60.00002!, 23.0!)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Client:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel1.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Client")})
        XrLabel1.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(73.99999!, 27.08326!)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel1.SizeF = New Drawing.SizeF(668.6984!, 23.00005!)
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
        '
        'XrLabel89
        '
        XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel89.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 1.999999!)
        XrLabel89.Name = "XrLabel89"
        XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel89.SizeF = New Drawing.SizeF(439.9999!, 14.99988!)
        XrLabel89.StylePriority.UseBorders = False
        XrLabel89.StylePriority.UseFont = False
        XrLabel89.StylePriority.UseTextAlignment = False
        XrLabel89.Text = "This form is based on the model shown in Appendix 6 of BS 7671:2008 amended 2015."
        XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPageInfo1
        '
        XrPageInfo1.Font = New Drawing.Font("Arial", 8.0!)
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(646.6883!, 1.999999!)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrPageInfo1.SizeF = New Drawing.SizeF(100.0!, 14.99976!)
        XrPageInfo1.StylePriority.UseFont = False
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'Title
        '
        Title.BackColor = Drawing.Color.Transparent
        Title.BorderColor = Drawing.Color.Black
        Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Title.BorderWidth = 1.0!
        Title.Font = New Drawing.Font("Times New Roman", 20.0!, Drawing.FontStyle.Bold)
        Title.ForeColor = Drawing.Color.Maroon
        Title.Name = "Title"
        '
        'FieldCaption
        '
        FieldCaption.BackColor = Drawing.Color.Transparent
        FieldCaption.BorderColor = Drawing.Color.Black
        FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.None
        FieldCaption.BorderWidth = 1.0!
        FieldCaption.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        FieldCaption.ForeColor = Drawing.Color.Maroon
        FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        PageInfo.BackColor = Drawing.Color.Transparent
        PageInfo.BorderColor = Drawing.Color.Black
        PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        PageInfo.BorderWidth = 1.0!
        PageInfo.Font = New Drawing.Font("Times New Roman", 10.0!, Drawing.FontStyle.Bold)
        PageInfo.ForeColor = Drawing.Color.Black
        PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        DataField.BackColor = Drawing.Color.Transparent
        DataField.BorderColor = Drawing.Color.Black
        DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        DataField.BorderWidth = 1.0!
        DataField.Font = New Drawing.Font("Times New Roman", 10.0!)
        DataField.ForeColor = Drawing.Color.Black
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
        '
        'XrPanel7
        '
        XrPanel7.BackColor = Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel70, XrLabel72, XrLabel66, XrLabel68, XrLabel64, XrLabel65, XrLabel48, XrLabel57, XrLabel61, XrLabel62, XrLabel63})
        XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 266.0!)
        XrPanel7.Name = "XrPanel7"
        XrPanel7.SizeF = New Drawing.SizeF(747.9999!, 211.9999!)
        XrPanel7.StylePriority.UseBackColor = False
        XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel70
        '
        XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel70.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(433.2623!, 75.99992!)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel70.SizeF = New Drawing.SizeF(112.0!, 19.00019!)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "Telephone Number:"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel72
        '
        XrLabel72.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel72.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_J_Tel")})
        XrLabel72.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(545.2623!, 76.00002!)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel72.SizeF = New Drawing.SizeF(196.6985!, 19.00006!)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel66
        '
        XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel66.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(433.9994!, 52.00002!)
        XrLabel66.Name = "XrLabel66"
        XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel66.SizeF = New Drawing.SizeF(112.0!, 19.00019!)
        XrLabel66.StylePriority.UseBorders = False
        XrLabel66.StylePriority.UseFont = False
        XrLabel66.StylePriority.UseTextAlignment = False
        XrLabel66.Text = "Registration Number:"
        XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel68
        '
        XrLabel68.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_J_Reg")})
        XrLabel68.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(545.9993!, 52.00004!)
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel68.SizeF = New Drawing.SizeF(196.6985!, 19.00006!)
        XrLabel68.StylePriority.UseBackColor = False
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel64
        '
        XrLabel64.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel64.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_J_PostCode")})
        XrLabel64.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 184.0!)
        XrLabel64.Name = "XrLabel64"
        XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel64.SizeF = New Drawing.SizeF(170.0!, 19.00005!)
        XrLabel64.StylePriority.UseBackColor = False
        XrLabel64.StylePriority.UseBorders = False
        XrLabel64.StylePriority.UseFont = False
        XrLabel64.StylePriority.UseTextAlignment = False
        XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel65
        '
        XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel65.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(8.962545!, 184.0!)
        XrLabel65.Name = "XrLabel65"
        XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel65.SizeF = New Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel65.StylePriority.UseBorders = False
        XrLabel65.StylePriority.UseFont = False
        XrLabel65.StylePriority.UseTextAlignment = False
        XrLabel65.Text = "Post Code:"
        XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel48
        '
        XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel48.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(8.962233!, 49.99996!)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel48.SizeF = New Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.Text = "Address:"
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel57
        '
        XrLabel57.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel57.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_J_Address")})
        XrLabel57.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(81.99909!, 50.00016!)
        XrLabel57.Multiline = True
        XrLabel57.Name = "XrLabel57"
        XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel57.SizeF = New Drawing.SizeF(334.0001!, 129.9998!)
        XrLabel57.StylePriority.UseBackColor = False
        XrLabel57.StylePriority.UseBorders = False
        XrLabel57.StylePriority.UseFont = False
        XrLabel57.StylePriority.UseTextAlignment = False
        XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel61
        '
        XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel61.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(8.962535!, 27.99997!)
        XrLabel61.Name = "XrLabel61"
        XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel61.SizeF = New Drawing.SizeF(73.03687!, 19.00018!)
        XrLabel61.StylePriority.UseBorders = False
        XrLabel61.StylePriority.UseFont = False
        XrLabel61.StylePriority.UseTextAlignment = False
        XrLabel61.Text = "Trading Title:"
        XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel62
        '
        XrLabel62.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel62.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_J_TradingTitle")})
        XrLabel62.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 28.00009!)
        XrLabel62.Name = "XrLabel62"
        XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel62.SizeF = New Drawing.SizeF(660.6983!, 19.00002!)
        XrLabel62.StylePriority.UseBackColor = False
        XrLabel62.StylePriority.UseBorders = False
        XrLabel62.StylePriority.UseFont = False
        XrLabel62.StylePriority.UseTextAlignment = False
        XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel63
        '
        XrLabel63.BackColor = Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel63.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        XrLabel63.ForeColor = Drawing.Color.White
        XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel63.Multiline = True
        XrLabel63.Name = "XrLabel63"
        XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel63.SizeF = New Drawing.SizeF(451.9994!, 23.0!)
        XrLabel63.StylePriority.UseBackColor = False
        XrLabel63.StylePriority.UseBorders = False
        XrLabel63.StylePriority.UseFont = False
        XrLabel63.StylePriority.UseForeColor = False
        XrLabel63.StylePriority.UseTextAlignment = False
        XrLabel63.Text = "SECTION J. DETAILS OF THE ELECTRICAL CONTRACTOR"
        XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel12
        '
        XrPanel12.BackColor = Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel12.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel12.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel47, XrLabel46, XrLabel44, XrLabel283, XrLabel282})
        XrPanel12.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914!, 84.00001!)
        XrPanel12.Name = "XrPanel12"
        XrPanel12.SizeF = New Drawing.SizeF(747.9999!, 178.0!)
        XrPanel12.StylePriority.UseBackColor = False
        XrPanel12.StylePriority.UseBorders = False
        '
        'XrLabel47
        '
        XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel47.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(8.962842!, 80.0!)
        XrLabel47.Multiline = True
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel47.SizeF = New Drawing.SizeF(733.7352!, 80.00005!)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = resources.GetString("XrLabel47.Text")
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleJustify
        '
        'XrLabel46
        '
        XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel46.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(314.6102!, 51.99976!)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel46.SizeF = New Drawing.SizeF(346.0001!, 15.91668!)
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.Text = "(Enter interval in terms of years, months or weeks, as appropriate)"
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel44
        '
        XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel44.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(8.962842!, 33.99999!)
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel44.SizeF = New Drawing.SizeF(726.3344!, 15.91666!)
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.StylePriority.UseTextAlignment = False
        XrLabel44.Text = "I/We recommend that this installation is further inspected and tested after an int" &
    "erval of not more than:"
        XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel283
        '
        XrLabel283.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel283.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel283.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P3_I_NextInspection")})
        XrLabel283.Font = New Drawing.Font("Arial", 9.0!)
        XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(7.573106!, 49.99968!)
        XrLabel283.Name = "XrLabel283"
        XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel283.SizeF = New Drawing.SizeF(305.0371!, 19.00003!)
        XrLabel283.StylePriority.UseBackColor = False
        XrLabel283.StylePriority.UseBorders = False
        XrLabel283.StylePriority.UseFont = False
        XrLabel283.StylePriority.UseTextAlignment = False
        XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel282
        '
        XrLabel282.BackColor = Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel282.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel282.Font = New Drawing.Font("Arial", 10.0!, Drawing.FontStyle.Bold)
        XrLabel282.ForeColor = Drawing.Color.White
        XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel282.Multiline = True
        XrLabel282.Name = "XrLabel282"
        XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel282.SizeF = New Drawing.SizeF(313.9997!, 23.00001!)
        XrLabel282.StylePriority.UseBackColor = False
        XrLabel282.StylePriority.UseBorders = False
        XrLabel282.StylePriority.UseFont = False
        XrLabel282.StylePriority.UseForeColor = False
        XrLabel282.StylePriority.UseTextAlignment = False
        XrLabel282.Text = "SECTION I. NEXT INSPECTION"
        XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel10
        '
        XrPanel10.BackColor = Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel10.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel281, XrLabel280, XrLabel278, XrLabel279, XrLabel276, XrLabel277, XrLabel274, XrLabel275, XrLabel272, XrLabel273, XrLabel270, XrLabel271, XrLabel268, XrLabel269, XrLabel267, XrLabel261, XrLabel262, XrLabel263, XrLabel264, XrLabel265, XrLabel254, XrLabel253, XrLabel251, XrLabel252, XrLabel250, XrLabel249, XrLabel248, XrLabel239, XrLabel236, XrLabel234, XrLine7, XrLabel242, XrLabel243, XrLabel240, XrLabel241, XrLabel238, XrLabel237, XrLabel235, XrLabel233, XrLabel231, XrLabel232, XrLabel227, XrLabel228, XrLabel229, XrLabel230, XrLabel225, XrLabel226, XrLabel223, XrLabel224, XrLabel222, XrLabel213, XrLabel214, XrLabel211, XrLabel212, XrLine6, XrLabel209, XrLabel210, XrLabel208, XrLabel207, XrLabel205, XrLabel206, XrLabel203, XrLabel204, XrLabel202, XrLine5, XrLabel200, XrLabel201, XrLine8, XrLabel256, XrLabel257, XrLabel258, XrLabel259, XrLabel266})
        XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 692.0001!)
        XrPanel10.Name = "XrPanel10"
        XrPanel10.SizeF = New Drawing.SizeF(747.9999!, 327.9999!)
        XrPanel10.StylePriority.UseBackColor = False
        XrPanel10.StylePriority.UseBorders = False
        '
        'XrLabel281
        '
        XrLabel281.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel281.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Other")})
        XrLabel281.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9996!, 304.0835!)
        XrLabel281.Name = "XrLabel281"
        XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel281.SizeF = New Drawing.SizeF(194.0001!, 15.91663!)
        XrLabel281.StylePriority.UseBackColor = False
        XrLabel281.StylePriority.UseBorders = False
        XrLabel281.StylePriority.UseFont = False
        XrLabel281.StylePriority.UseTextAlignment = False
        XrLabel281.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel280
        '
        XrLabel280.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel280.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel280.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 304.0833!)
        XrLabel280.Multiline = True
        XrLabel280.Name = "XrLabel280"
        XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel280.SizeF = New Drawing.SizeF(103.9999!, 14.16644!)
        XrLabel280.StylePriority.UseBorders = False
        XrLabel280.StylePriority.UseFont = False
        XrLabel280.StylePriority.UseTextAlignment = False
        XrLabel280.Text = "To other service(s):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel280.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel278
        '
        XrLabel278.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel278.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel278.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Lighting")})
        XrLabel278.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel278.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 268.1664!)
        XrLabel278.Name = "XrLabel278"
        XrLabel278.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel278.SizeF = New Drawing.SizeF(28.00024!, 15.91663!)
        XrLabel278.StylePriority.UseBackColor = False
        XrLabel278.StylePriority.UseBorders = False
        XrLabel278.StylePriority.UseFont = False
        XrLabel278.StylePriority.UseTextAlignment = False
        XrLabel278.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel279
        '
        XrLabel279.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel279.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel279.LocationFloat = New DevExpress.Utils.PointFloat(591.9997!, 269.9166!)
        XrLabel279.Multiline = True
        XrLabel279.Name = "XrLabel279"
        XrLabel279.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel279.SizeF = New Drawing.SizeF(125.9999!, 14.16644!)
        XrLabel279.StylePriority.UseBorders = False
        XrLabel279.StylePriority.UseFont = False
        XrLabel279.StylePriority.UseTextAlignment = False
        XrLabel279.Text = "To lightning protection:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel279.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel276
        '
        XrLabel276.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel276.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel276.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Gas")})
        XrLabel276.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel276.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 250.4162!)
        XrLabel276.Name = "XrLabel276"
        XrLabel276.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel276.SizeF = New Drawing.SizeF(28.00024!, 15.91663!)
        XrLabel276.StylePriority.UseBackColor = False
        XrLabel276.StylePriority.UseBorders = False
        XrLabel276.StylePriority.UseFont = False
        XrLabel276.StylePriority.UseTextAlignment = False
        XrLabel276.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel277
        '
        XrLabel277.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel277.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel277.LocationFloat = New DevExpress.Utils.PointFloat(591.9998!, 252.1664!)
        XrLabel277.Multiline = True
        XrLabel277.Name = "XrLabel277"
        XrLabel277.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel277.SizeF = New Drawing.SizeF(125.9999!, 14.16644!)
        XrLabel277.StylePriority.UseBorders = False
        XrLabel277.StylePriority.UseFont = False
        XrLabel277.StylePriority.UseTextAlignment = False
        XrLabel277.Text = "To gas installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel277.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel274
        '
        XrLabel274.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel274.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel274.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 288.0831!)
        XrLabel274.Multiline = True
        XrLabel274.Name = "XrLabel274"
        XrLabel274.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel274.SizeF = New Drawing.SizeF(122.0!, 13.99994!)
        XrLabel274.StylePriority.UseBorders = False
        XrLabel274.StylePriority.UseFont = False
        XrLabel274.StylePriority.UseTextAlignment = False
        XrLabel274.Text = "To structural steel:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel274.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel275
        '
        XrLabel275.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel275.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel275.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Stactural")})
        XrLabel275.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel275.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 286.1663!)
        XrLabel275.Name = "XrLabel275"
        XrLabel275.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel275.SizeF = New Drawing.SizeF(28.87714!, 15.91666!)
        XrLabel275.StylePriority.UseBackColor = False
        XrLabel275.StylePriority.UseBorders = False
        XrLabel275.StylePriority.UseFont = False
        XrLabel275.StylePriority.UseTextAlignment = False
        XrLabel275.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel272
        '
        XrLabel272.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel272.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel272.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Oil")})
        XrLabel272.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel272.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 268.1664!)
        XrLabel272.Name = "XrLabel272"
        XrLabel272.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel272.SizeF = New Drawing.SizeF(28.87714!, 15.91669!)
        XrLabel272.StylePriority.UseBackColor = False
        XrLabel272.StylePriority.UseBorders = False
        XrLabel272.StylePriority.UseFont = False
        XrLabel272.StylePriority.UseTextAlignment = False
        XrLabel272.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel273
        '
        XrLabel273.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel273.Font = New Drawing.Font("Arial", 8.0!)
        XrLabel273.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 270.0831!)
        XrLabel273.Multiline = True
        XrLabel273.Name = "XrLabel273"
        XrLabel273.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel273.SizeF = New Drawing.SizeF(122.0!, 13.99994!)
        XrLabel273.StylePriority.UseBorders = False
        XrLabel273.StylePriority.UseFont = False
        XrLabel273.StylePriority.UseTextAlignment = False
        XrLabel273.Text = "To oil installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel273.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel270
        '
        XrLabel270.BackColor = Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel270.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel270.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Bonding_Water")})
        XrLabel270.Font = New Drawing.Font("DejaVu Sans", 8.25!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel270.LocationFloat = New DevExpress.Utils.PointFloat(551.9999!, 250.416!)
        XrLabel270.Name = "XrLabel270"
    End Sub

End Class
