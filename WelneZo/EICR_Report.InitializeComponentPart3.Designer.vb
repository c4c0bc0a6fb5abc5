Partial Public Class EICR_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Report))
        '
        'XrLabel11
        '
        Me.XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel11.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(9.99999!, 31.99993!)
        Me.XrLabel11.Multiline = True
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel11.SizeF = New System.Drawing.SizeF(120.0!, 42.00005!)
        Me.XrLabel11.StylePriority.UseBorders = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        Me.XrLabel11.Text = "Purpose for which this report is required:"
        Me.XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel7
        '
        Me.XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_B_Purpose]")})
        Me.XrLabel7.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(131.6922!, 31.99996!)
        Me.XrLabel7.Multiline = True
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(611.9999!, 68.99999!)
        Me.XrLabel7.StylePriority.UseBackColor = False
        Me.XrLabel7.StylePriority.UseBorders = False
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.StylePriority.UseTextAlignment = False
        Me.XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel8
        '
        Me.XrLabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel8.ForeColor = System.Drawing.Color.White
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel8.Multiline = True
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(747.0516!, 23.00002!)
        Me.XrLabel8.StylePriority.UseBackColor = False
        Me.XrLabel8.StylePriority.UseBorders = False
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseForeColor = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        Me.XrLabel8.Text = "SECTION B. PURPOSE OF THE REPORT"
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel1
        '
        Me.XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel84, Me.XrLabel5, Me.XrLabel4, Me.XrLabel3, Me.XrLabel2, Me.XrLabel1})
        Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00001!)
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 101.0!)
        Me.XrPanel1.StylePriority.UseBackColor = False
        Me.XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel84
        '
        Me.XrLabel84.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        Me.XrLabel84.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(575.9999!, 81.00001!)
        Me.XrLabel84.Name = "XrLabel84"
        Me.XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel84.SizeF = New System.Drawing.SizeF(166.6989!, 16.99998!)
        Me.XrLabel84.StylePriority.UseBackColor = False
        Me.XrLabel84.StylePriority.UseBorders = False
        Me.XrLabel84.StylePriority.UseFont = False
        Me.XrLabel84.StylePriority.UseTextAlignment = False
        Me.XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        Me.XrLabel84.TextFormatString = "Post code:{0}"
        '
        'XrLabel5
        '
        Me.XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(8.962885!, 52.99999!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(60.0!, 23.0!)
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.Text = "Address:"
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel4
        '
        Me.XrLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        Me.XrLabel4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(74.00005!, 52.99999!)
        Me.XrLabel4.Multiline = True
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(668.6984!, 45.99999!)
        Me.XrLabel4.StylePriority.UseBackColor = False
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel3
        '
        Me.XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel3.ForeColor = System.Drawing.Color.White
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel3.Multiline = True
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(747.0516!, 23.0!)
        Me.XrLabel3.StylePriority.UseBackColor = False
        Me.XrLabel3.StylePriority.UseBorders = False
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseForeColor = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.Text = "SECTION A. DETAILS OF THE CLIENT / PERSON ORDERING THE REPORT"
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel2
        '
        Me.XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(9.999994!, 27.0833!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(60.00002!, 23.0!)
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.Text = "Client:"
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel1
        '
        Me.XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        Me.XrLabel1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(73.99999!, 27.08326!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(668.6984!, 23.00005!)
        Me.XrLabel1.StylePriority.UseBackColor = False
        Me.XrLabel1.StylePriority.UseBorders = False
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 30.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0!, 0!, 0!, 0!, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel89, Me.XrPageInfo1})
        Me.BottomMargin.HeightF = 37.34257!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0!, 0!, 0!, 0!, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel89
        '
        Me.XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel89.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 1.999999!)
        Me.XrLabel89.Name = "XrLabel89"
        Me.XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel89.SizeF = New System.Drawing.SizeF(439.9999!, 14.99988!)
        Me.XrLabel89.StylePriority.UseBorders = False
        Me.XrLabel89.StylePriority.UseFont = False
        Me.XrLabel89.StylePriority.UseTextAlignment = False
        Me.XrLabel89.Text = "This form is based on the model shown in BS 7671:2018"
        Me.XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(646.6883!, 1.999999!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(100.0!, 14.99976!)
        Me.XrPageInfo1.StylePriority.UseFont = False
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        Me.XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'Title
        '
        Me.Title.BackColor = System.Drawing.Color.Transparent
        Me.Title.BorderColor = System.Drawing.Color.Black
        Me.Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.Title.BorderWidth = 1.0!
        Me.Title.Font = New System.Drawing.Font("Times New Roman", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Title.ForeColor = System.Drawing.Color.Maroon
        Me.Title.Name = "Title"
        '
        'FieldCaption
        '
        Me.FieldCaption.BackColor = System.Drawing.Color.Transparent
        Me.FieldCaption.BorderColor = System.Drawing.Color.Black
        Me.FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.FieldCaption.BorderWidth = 1.0!
        Me.FieldCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.FieldCaption.ForeColor = System.Drawing.Color.Maroon
        Me.FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        Me.PageInfo.BackColor = System.Drawing.Color.Transparent
        Me.PageInfo.BorderColor = System.Drawing.Color.Black
        Me.PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.PageInfo.BorderWidth = 1.0!
        Me.PageInfo.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold)
        Me.PageInfo.ForeColor = System.Drawing.Color.Black
        Me.PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        Me.DataField.BackColor = System.Drawing.Color.Transparent
        Me.DataField.BorderColor = System.Drawing.Color.Black
        Me.DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.DataField.BorderWidth = 1.0!
        Me.DataField.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        Me.DataField.ForeColor = System.Drawing.Color.Black
        Me.DataField.Name = "DataField"
        Me.DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        '
        'Color
        '
        Me.Color.Description = "Color"
        Me.Color.Name = "Color"
        Me.Color.Type = GetType(Integer)
        Me.Color.ValueInfo = "0"
        Me.Color.Visible = False
        '
        'DetailReport
        '
        Me.DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail1})
        Me.DetailReport.Level = 1
        Me.DetailReport.Name = "DetailReport"
        Me.DetailReport.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel7, Me.XrPanel12, Me.XrPanel10, Me.XrPanel9, Me.XrPanel8})
        Me.Detail1.HeightF = 1020.0!
        Me.Detail1.Name = "Detail1"
        Me.Detail1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'XrPanel7
        '
        Me.XrPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel7.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel70, Me.XrLabel72, Me.XrLabel66, Me.XrLabel68, Me.XrLabel64, Me.XrLabel65, Me.XrLabel48, Me.XrLabel57, Me.XrLabel61, Me.XrLabel62, Me.XrLabel63})
        Me.XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 266.0!)
        Me.XrPanel7.Name = "XrPanel7"
        Me.XrPanel7.SizeF = New System.Drawing.SizeF(747.9999!, 211.9999!)
        Me.XrPanel7.StylePriority.UseBackColor = False
        Me.XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel70
        '
        Me.XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel70.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(433.2623!, 75.99992!)
        Me.XrLabel70.Name = "XrLabel70"
        Me.XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel70.SizeF = New System.Drawing.SizeF(112.0!, 19.00019!)
        Me.XrLabel70.StylePriority.UseBorders = False
        Me.XrLabel70.StylePriority.UseFont = False
        Me.XrLabel70.StylePriority.UseTextAlignment = False
        Me.XrLabel70.Text = "Telephone Number:"
        Me.XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel72
        '
        Me.XrLabel72.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Tel]")})
        Me.XrLabel72.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(545.2623!, 76.00002!)
        Me.XrLabel72.Name = "XrLabel72"
        Me.XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel72.SizeF = New System.Drawing.SizeF(196.6985!, 19.00006!)
        Me.XrLabel72.StylePriority.UseBackColor = False
        Me.XrLabel72.StylePriority.UseBorders = False
        Me.XrLabel72.StylePriority.UseFont = False
        Me.XrLabel72.StylePriority.UseTextAlignment = False
        Me.XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel66
        '
        Me.XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel66.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(433.9994!, 52.00002!)
        Me.XrLabel66.Name = "XrLabel66"
        Me.XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel66.SizeF = New System.Drawing.SizeF(112.0!, 19.00019!)
        Me.XrLabel66.StylePriority.UseBorders = False
        Me.XrLabel66.StylePriority.UseFont = False
        Me.XrLabel66.StylePriority.UseTextAlignment = False
        Me.XrLabel66.Text = "Registration Number:"
        Me.XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel68
        '
        Me.XrLabel68.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel68.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Reg]")})
        Me.XrLabel68.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(545.9993!, 52.00004!)
        Me.XrLabel68.Name = "XrLabel68"
        Me.XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel68.SizeF = New System.Drawing.SizeF(196.6985!, 19.00006!)
        Me.XrLabel68.StylePriority.UseBackColor = False
        Me.XrLabel68.StylePriority.UseBorders = False
        Me.XrLabel68.StylePriority.UseFont = False
        Me.XrLabel68.StylePriority.UseTextAlignment = False
        Me.XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel64
        '
        Me.XrLabel64.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel64.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_PostCode]")})
        Me.XrLabel64.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 184.0!)
        Me.XrLabel64.Name = "XrLabel64"
        Me.XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel64.SizeF = New System.Drawing.SizeF(170.0!, 19.00005!)
        Me.XrLabel64.StylePriority.UseBackColor = False
        Me.XrLabel64.StylePriority.UseBorders = False
        Me.XrLabel64.StylePriority.UseFont = False
        Me.XrLabel64.StylePriority.UseTextAlignment = False
        Me.XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel65
        '
        Me.XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel65.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(8.962545!, 184.0!)
        Me.XrLabel65.Name = "XrLabel65"
        Me.XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel65.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        Me.XrLabel65.StylePriority.UseBorders = False
        Me.XrLabel65.StylePriority.UseFont = False
        Me.XrLabel65.StylePriority.UseTextAlignment = False
        Me.XrLabel65.Text = "Post Code:"
        Me.XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel48
        '
        Me.XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel48.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(8.962233!, 49.99996!)
        Me.XrLabel48.Name = "XrLabel48"
        Me.XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel48.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        Me.XrLabel48.StylePriority.UseBorders = False
        Me.XrLabel48.StylePriority.UseFont = False
        Me.XrLabel48.StylePriority.UseTextAlignment = False
        Me.XrLabel48.Text = "Address:"
        Me.XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel57
        '
        Me.XrLabel57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_Address]")})
        Me.XrLabel57.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(81.99909!, 50.00016!)
        Me.XrLabel57.Multiline = True
        Me.XrLabel57.Name = "XrLabel57"
        Me.XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel57.SizeF = New System.Drawing.SizeF(334.0001!, 129.9998!)
        Me.XrLabel57.StylePriority.UseBackColor = False
        Me.XrLabel57.StylePriority.UseBorders = False
        Me.XrLabel57.StylePriority.UseFont = False
        Me.XrLabel57.StylePriority.UseTextAlignment = False
        Me.XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel61
        '
        Me.XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel61.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(8.962535!, 27.99997!)
        Me.XrLabel61.Name = "XrLabel61"
        Me.XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel61.SizeF = New System.Drawing.SizeF(73.03687!, 19.00018!)
        Me.XrLabel61.StylePriority.UseBorders = False
        Me.XrLabel61.StylePriority.UseFont = False
        Me.XrLabel61.StylePriority.UseTextAlignment = False
        Me.XrLabel61.Text = "Trading Title:"
        Me.XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel62
        '
        Me.XrLabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_J_TradingTitle]")})
        Me.XrLabel62.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(81.99937!, 28.00009!)
        Me.XrLabel62.Name = "XrLabel62"
        Me.XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel62.SizeF = New System.Drawing.SizeF(660.6983!, 19.00002!)
        Me.XrLabel62.StylePriority.UseBackColor = False
        Me.XrLabel62.StylePriority.UseBorders = False
        Me.XrLabel62.StylePriority.UseFont = False
        Me.XrLabel62.StylePriority.UseTextAlignment = False
        Me.XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel63
        '
        Me.XrLabel63.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel63.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel63.ForeColor = System.Drawing.Color.White
        Me.XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel63.Multiline = True
        Me.XrLabel63.Name = "XrLabel63"
        Me.XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel63.SizeF = New System.Drawing.SizeF(747.9993!, 23.0!)
        Me.XrLabel63.StylePriority.UseBackColor = False
        Me.XrLabel63.StylePriority.UseBorders = False
        Me.XrLabel63.StylePriority.UseFont = False
        Me.XrLabel63.StylePriority.UseForeColor = False
        Me.XrLabel63.StylePriority.UseTextAlignment = False
        Me.XrLabel63.Text = "SECTION J. DETAILS OF THE ELECTRICAL CONTRACTOR"
        Me.XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel12
        '
        Me.XrPanel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel12.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel12.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel47, Me.XrLabel46, Me.XrLabel44, Me.XrLabel283, Me.XrLabel282})
        Me.XrPanel12.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914!, 84.00001!)
        Me.XrPanel12.Name = "XrPanel12"
        Me.XrPanel12.SizeF = New System.Drawing.SizeF(747.9999!, 178.0!)
        Me.XrPanel12.StylePriority.UseBackColor = False
        Me.XrPanel12.StylePriority.UseBorders = False
        '
        'XrLabel47
        '
        Me.XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel47.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(8.962842!, 80.0!)
        Me.XrLabel47.Multiline = True
        Me.XrLabel47.Name = "XrLabel47"
        Me.XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel47.SizeF = New System.Drawing.SizeF(733.7352!, 80.00005!)
        Me.XrLabel47.StylePriority.UseBorders = False
        Me.XrLabel47.StylePriority.UseFont = False
        Me.XrLabel47.StylePriority.UseTextAlignment = False
        Me.XrLabel47.Text = resources.GetString("XrLabel47.Text")
        Me.XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleJustify
        '
        'XrLabel46
        '
        Me.XrLabel46.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel46.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(314.6102!, 51.99976!)
        Me.XrLabel46.Name = "XrLabel46"
        Me.XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel46.SizeF = New System.Drawing.SizeF(346.0001!, 15.91668!)
        Me.XrLabel46.StylePriority.UseBorders = False
        Me.XrLabel46.StylePriority.UseFont = False
        Me.XrLabel46.StylePriority.UseTextAlignment = False
        Me.XrLabel46.Text = "(Enter interval in terms of years, months or weeks, as appropriate)"
        Me.XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel44
        '
        Me.XrLabel44.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel44.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(8.962842!, 33.99999!)
        Me.XrLabel44.Name = "XrLabel44"
        Me.XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel44.SizeF = New System.Drawing.SizeF(726.3344!, 15.91666!)
        Me.XrLabel44.StylePriority.UseBorders = False
        Me.XrLabel44.StylePriority.UseFont = False
        Me.XrLabel44.StylePriority.UseTextAlignment = False
        Me.XrLabel44.Text = "I/We recommend that this installation is further inspected and tested after an in" &
    "terval of not more than:"
        Me.XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel283
        '
        Me.XrLabel283.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel283.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel283.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_I_NextInspection]")})
        Me.XrLabel283.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(7.573106!, 49.99968!)
        Me.XrLabel283.Name = "XrLabel283"
        Me.XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel283.SizeF = New System.Drawing.SizeF(305.0371!, 19.00003!)
        Me.XrLabel283.StylePriority.UseBackColor = False
        Me.XrLabel283.StylePriority.UseBorders = False
        Me.XrLabel283.StylePriority.UseFont = False
        Me.XrLabel283.StylePriority.UseTextAlignment = False
        Me.XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel282
        '
        Me.XrLabel282.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel282.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel282.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel282.ForeColor = System.Drawing.Color.White
        Me.XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel282.Multiline = True
        Me.XrLabel282.Name = "XrLabel282"
        Me.XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel282.SizeF = New System.Drawing.SizeF(748.0001!, 23.00001!)
        Me.XrLabel282.StylePriority.UseBackColor = False
        Me.XrLabel282.StylePriority.UseBorders = False
        Me.XrLabel282.StylePriority.UseFont = False
        Me.XrLabel282.StylePriority.UseForeColor = False
        Me.XrLabel282.StylePriority.UseTextAlignment = False
        Me.XrLabel282.Text = "SECTION I. NEXT INSPECTION"
        Me.XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel10
        '
        Me.XrPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel10.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel236, Me.XrLabel234, Me.XrLabel281, Me.XrLabel280, Me.XrLabel278, Me.XrLabel279, Me.XrLabel276, Me.XrLabel277, Me.XrLabel274, Me.XrLabel275, Me.XrLabel272, Me.XrLabel273, Me.XrLabel270, Me.XrLabel271, Me.XrLabel268, Me.XrLabel269, Me.XrLabel267, Me.XrLabel261, Me.XrLabel262, Me.XrLabel263, Me.XrLabel264, Me.XrLabel265, Me.XrLabel254, Me.XrLabel253, Me.XrLabel251, Me.XrLabel252, Me.XrLabel250, Me.XrLabel249, Me.XrLabel248, Me.XrLabel239, Me.XrLine7, Me.XrLabel242, Me.XrLabel243, Me.XrLabel240, Me.XrLabel241, Me.XrLabel238, Me.XrLabel237, Me.XrLabel235, Me.XrLabel233, Me.XrLabel231, Me.XrLabel232, Me.XrLabel227, Me.XrLabel228, Me.XrLabel229, Me.XrLabel230, Me.XrLabel225, Me.XrLabel226, Me.XrLabel223, Me.XrLabel224, Me.XrLabel222, Me.XrLabel213, Me.XrLabel214, Me.XrLabel211, Me.XrLabel212, Me.XrLine6, Me.XrLabel209, Me.XrLabel210, Me.XrLabel208, Me.XrLabel207, Me.XrLabel205, Me.XrLabel206, Me.XrLabel203, Me.XrLabel204, Me.XrLabel202, Me.XrLine5, Me.XrLabel200, Me.XrLabel201, Me.XrLine8, Me.XrLabel256, Me.XrLabel257, Me.XrLabel258, Me.XrLabel259, Me.XrLabel266})
        Me.XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 692.0001!)
        Me.XrPanel10.Name = "XrPanel10"
        Me.XrPanel10.SizeF = New System.Drawing.SizeF(747.9999!, 327.9999!)
        Me.XrPanel10.StylePriority.UseBackColor = False
        Me.XrPanel10.StylePriority.UseBorders = False
        '
        'XrLabel236
        '
        Me.XrLabel236.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel236.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel236.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsCSA]")})
        Me.XrLabel236.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(431.9997!, 202.0002!)
        Me.XrLabel236.Name = "XrLabel236"
        Me.XrLabel236.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel236.SizeF = New System.Drawing.SizeF(110.0!, 15.91664!)
        Me.XrLabel236.StylePriority.UseBackColor = False
        Me.XrLabel236.StylePriority.UseBorders = False
        Me.XrLabel236.StylePriority.UseFont = False
        Me.XrLabel236.StylePriority.UseTextAlignment = False
        Me.XrLabel236.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel236.TextFormatString = "{0}mm²"
        '
        'XrLabel234
        '
        Me.XrLabel234.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel234.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel234.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsMaterial]")})
        Me.XrLabel234.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(431.9997!, 168.0!)
        Me.XrLabel234.Name = "XrLabel234"
        Me.XrLabel234.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel234.SizeF = New System.Drawing.SizeF(110.0!, 15.91661!)
        Me.XrLabel234.StylePriority.UseBackColor = False
        Me.XrLabel234.StylePriority.UseBorders = False
        Me.XrLabel234.StylePriority.UseFont = False
        Me.XrLabel234.StylePriority.UseTextAlignment = False
        Me.XrLabel234.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel281
        '
        Me.XrLabel281.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel281.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Other]")})
        Me.XrLabel281.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9996!, 304.0835!)
        Me.XrLabel281.Name = "XrLabel281"
        Me.XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel281.SizeF = New System.Drawing.SizeF(194.0001!, 15.91663!)
        Me.XrLabel281.StylePriority.UseBackColor = False
        Me.XrLabel281.StylePriority.UseBorders = False
        Me.XrLabel281.StylePriority.UseFont = False
        Me.XrLabel281.StylePriority.UseTextAlignment = False
        Me.XrLabel281.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel280
        '
        Me.XrLabel280.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel280.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel280.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 304.0833!)
        Me.XrLabel280.Multiline = True
        Me.XrLabel280.Name = "XrLabel280"
        Me.XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2!, 2!, 0!, 0!, 100.0!)
        Me.XrLabel280.SizeF = New System.Drawing.SizeF(103.9999!, 14.16644!)
        Me.XrLabel280.StylePriority.UseBorders = False
        Me.XrLabel280.StylePriority.UseFont = False
        Me.XrLabel280.StylePriority.UseTextAlignment = False
        Me.XrLabel280.Text = "To other service(s):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel280.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel278
        '
        Me.XrLabel278.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel278.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)

    End Sub

End Class
