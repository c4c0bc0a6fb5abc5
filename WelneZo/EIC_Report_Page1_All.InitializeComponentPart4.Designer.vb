Partial Class EIC_Report_Page1_All
    Inherits DevExpress.XtraReports.UI.XtraReport

<System.Diagnostics.DebuggerStepThrough()>
Private Sub InitializeComponentPart4()
        'XrLabel6
        '
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(39.03998!, 15.0!)
        Me.XrLabel6.StylePriority.UseBackColor = False
        Me.XrLabel6.StylePriority.UseBorders = False
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        Me.XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel6.TextFormatString = "{0}"
        '
        'XrLabel7
        '
        Me.XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_InstallationExtent]")})
        Me.XrLabel7.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(90.00002!, 57.0!)
        Me.XrLabel7.Multiline = True
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(464.9276!, 39.91329!)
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
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(745.3047!, 23.0!)
        Me.XrLabel8.StylePriority.UseBackColor = False
        Me.XrLabel8.StylePriority.UseBorders = False
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseForeColor = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        Me.XrLabel8.Text = "DETAILS AND EXTENT OF THE INSTALLATION"
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel9
        '
        Me.XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel9.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(9.304857!, 25.0!)
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(80.69515!, 15.91669!)
        Me.XrLabel9.StylePriority.UseBorders = False
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseTextAlignment = False
        Me.XrLabel9.Text = "Address:"
        Me.XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel10
        '
        Me.XrLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_InstallationAddressForReport]")})
        Me.XrLabel10.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(90.00002!, 24.99994!)
        Me.XrLabel10.Multiline = True
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel10.SizeF = New System.Drawing.SizeF(311.9999!, 28.0001!)
        Me.XrLabel10.StylePriority.UseBackColor = False
        Me.XrLabel10.StylePriority.UseBorders = False
        Me.XrLabel10.StylePriority.UseFont = False
        Me.XrLabel10.StylePriority.UseTextAlignment = False
        Me.XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPanel1
        '
        Me.XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel1.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel4, Me.XrLabel5, Me.XrLabel3, Me.XrLabel2, Me.XrLabel1})
        Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00001!)
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 55.00001!)
        Me.XrPanel1.StylePriority.UseBackColor = False
        Me.XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel4
        '
        Me.XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel4.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(608.7636!, 27.08317!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(61.23651!, 23.00001!)
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.Text = "Postcode:"
        Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        Me.XrLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        Me.XrLabel5.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(670.0001!, 27.0832!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(73.69122!, 22.99998!)
        Me.XrLabel5.StylePriority.UseBackColor = False
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.Text = "XrLabel5"
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel3
        '
        Me.XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel3.ForeColor = System.Drawing.Color.White
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(746.6882!, 23.0!)
        Me.XrLabel3.StylePriority.UseBackColor = False
        Me.XrLabel3.StylePriority.UseBorders = False
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseForeColor = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.Text = "DETAILS OF THE CLIENT"
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel2
        '
        Me.XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel2.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 27.0833!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(100.4168!, 23.0!)
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.Text = "Client / Address:"
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel1
        '
        Me.XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientNameAddress]")})
        Me.XrLabel1.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(110.4169!, 27.08325!)
        Me.XrLabel1.Multiline = True
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(494.5832!, 23.00001!)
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
        Me.XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.DetailReport.Level = 0
        Me.DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel12, Me.XrPanel10, Me.XrPanel9, Me.XrPanel8})
        Me.Detail1.HeightF = 1030.0!
        Me.Detail1.Name = "Detail1"
        Me.Detail1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'XrPanel12
        '
        Me.XrPanel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel12.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel12.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel283, Me.XrLabel282})
        Me.XrPanel12.LocationFloat = New DevExpress.Utils.PointFloat(0.0002861023!, 927.9999!)
        Me.XrPanel12.Name = "XrPanel12"
        Me.XrPanel12.SizeF = New System.Drawing.SizeF(748.0001!, 102.0001!)
        Me.XrPanel12.StylePriority.UseBackColor = False
        Me.XrPanel12.StylePriority.UseBorders = False
        '
        'XrLabel283
        '
        Me.XrLabel283.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel283.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel283.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Comments]")})
        Me.XrLabel283.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(3.304513!, 26.00009!)
        Me.XrLabel283.Multiline = True
        Me.XrLabel283.Name = "XrLabel283"
        Me.XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel283.SizeF = New System.Drawing.SizeF(741.6952!, 70.00002!)
        Me.XrLabel283.StylePriority.UseBackColor = False
        Me.XrLabel283.StylePriority.UseBorders = False
        Me.XrLabel283.StylePriority.UseFont = False
        Me.XrLabel283.StylePriority.UseTextAlignment = False
        Me.XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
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
        Me.XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel282.SizeF = New System.Drawing.SizeF(747.0513!, 23.00002!)
        Me.XrLabel282.StylePriority.UseBackColor = False
        Me.XrLabel282.StylePriority.UseBorders = False
        Me.XrLabel282.StylePriority.UseFont = False
        Me.XrLabel282.StylePriority.UseForeColor = False
        Me.XrLabel282.StylePriority.UseTextAlignment = False
        Me.XrLabel282.Text = "COMMENTS ON EXISTING INSTALLATION"
        Me.XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel10
        '
        Me.XrPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel10.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel281, Me.XrLabel280, Me.XrLabel278, Me.XrLabel279, Me.XrLabel276, Me.XrLabel277, Me.XrLabel274, Me.XrLabel275, Me.XrLabel272, Me.XrLabel273, Me.XrLabel270, Me.XrLabel271, Me.XrLabel268, Me.XrLabel269, Me.XrLabel267, Me.XrLabel261, Me.XrLabel262, Me.XrLabel263, Me.XrLabel264, Me.XrLabel265, Me.XrLabel254, Me.XrLabel253, Me.XrLabel251, Me.XrLabel252, Me.XrLabel250, Me.XrLabel249, Me.XrLabel248, Me.XrLabel239, Me.XrLabel236, Me.XrLabel234, Me.XrLine7, Me.XrLabel242, Me.XrLabel243, Me.XrLabel240, Me.XrLabel241, Me.XrLabel238, Me.XrLabel237, Me.XrLabel235, Me.XrLabel233, Me.XrLabel231, Me.XrLabel232, Me.XrLabel227, Me.XrLabel228, Me.XrLabel229, Me.XrLabel230, Me.XrLabel225, Me.XrLabel226, Me.XrLabel223, Me.XrLabel224, Me.XrLabel222, Me.XrLabel213, Me.XrLabel214, Me.XrLabel211, Me.XrLabel212, Me.XrLine6, Me.XrLabel209, Me.XrLabel210, Me.XrLabel208, Me.XrLabel207, Me.XrLabel205, Me.XrLabel206, Me.XrLabel203, Me.XrLabel204, Me.XrLabel202, Me.XrLine5, Me.XrLabel200, Me.XrLabel201, Me.XrLine8, Me.XrLabel256, Me.XrLabel257, Me.XrLabel258, Me.XrLabel259, Me.XrLabel266})
        Me.XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0003019968!, 605.9999!)
        Me.XrPanel10.Name = "XrPanel10"
        Me.XrPanel10.SizeF = New System.Drawing.SizeF(747.9999!, 320.0!)
        Me.XrPanel10.StylePriority.UseBackColor = False
        Me.XrPanel10.StylePriority.UseBorders = False
        '
        'XrLabel281
        '
        Me.XrLabel281.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel281.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Other]")})
        Me.XrLabel281.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9995!, 304.0002!)
        Me.XrLabel281.Name = "XrLabel281"
        Me.XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel281.SizeF = New System.Drawing.SizeF(192.0002!, 14.24963!)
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
        Me.XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel278.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel278.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Lighting]")})
        Me.XrLabel278.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel278.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 268.1664!)
        Me.XrLabel278.Name = "XrLabel278"
        Me.XrLabel278.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel278.SizeF = New System.Drawing.SizeF(28.00024!, 15.91663!)
        Me.XrLabel278.StylePriority.UseBackColor = False
        Me.XrLabel278.StylePriority.UseBorders = False
        Me.XrLabel278.StylePriority.UseFont = False
        Me.XrLabel278.StylePriority.UseTextAlignment = False
        Me.XrLabel278.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel279
        '
        Me.XrLabel279.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel279.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel279.LocationFloat = New DevExpress.Utils.PointFloat(591.9997!, 269.9166!)
        Me.XrLabel279.Multiline = True
        Me.XrLabel279.Name = "XrLabel279"
        Me.XrLabel279.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel279.SizeF = New System.Drawing.SizeF(125.9999!, 14.16644!)
        Me.XrLabel279.StylePriority.UseBorders = False
        Me.XrLabel279.StylePriority.UseFont = False
        Me.XrLabel279.StylePriority.UseTextAlignment = False
        Me.XrLabel279.Text = "To lightning protection:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel279.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel276
        '
        Me.XrLabel276.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel276.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel276.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Gas]")})
        Me.XrLabel276.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel276.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 250.4162!)
        Me.XrLabel276.Name = "XrLabel276"
        Me.XrLabel276.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel276.SizeF = New System.Drawing.SizeF(28.00024!, 15.91663!)
        Me.XrLabel276.StylePriority.UseBackColor = False
        Me.XrLabel276.StylePriority.UseBorders = False
        Me.XrLabel276.StylePriority.UseFont = False
        Me.XrLabel276.StylePriority.UseTextAlignment = False
        Me.XrLabel276.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel277
        '
        Me.XrLabel277.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel277.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel277.LocationFloat = New DevExpress.Utils.PointFloat(591.9998!, 252.1664!)
        Me.XrLabel277.Multiline = True
        Me.XrLabel277.Name = "XrLabel277"
        Me.XrLabel277.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel277.SizeF = New System.Drawing.SizeF(125.9999!, 14.16644!)
        Me.XrLabel277.StylePriority.UseBorders = False
        Me.XrLabel277.StylePriority.UseFont = False
        Me.XrLabel277.StylePriority.UseTextAlignment = False
        Me.XrLabel277.Text = "To gas installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel277.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel274
        '
        Me.XrLabel274.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel274.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel274.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 288.0831!)
        Me.XrLabel274.Multiline = True
        Me.XrLabel274.Name = "XrLabel274"
        Me.XrLabel274.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel274.SizeF = New System.Drawing.SizeF(122.0!, 13.99994!)
        Me.XrLabel274.StylePriority.UseBorders = False
        Me.XrLabel274.StylePriority.UseFont = False
        Me.XrLabel274.StylePriority.UseTextAlignment = False
        Me.XrLabel274.Text = "To structural steel:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel274.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel275
        '
        Me.XrLabel275.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel275.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel275.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Stactural]")})
        Me.XrLabel275.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel275.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 286.1663!)
        Me.XrLabel275.Name = "XrLabel275"
        Me.XrLabel275.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel275.SizeF = New System.Drawing.SizeF(28.87714!, 15.91666!)
        Me.XrLabel275.StylePriority.UseBackColor = False
        Me.XrLabel275.StylePriority.UseBorders = False
        Me.XrLabel275.StylePriority.UseFont = False
        Me.XrLabel275.StylePriority.UseTextAlignment = False
        Me.XrLabel275.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel272
        '
        Me.XrLabel272.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel272.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel272.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Oil]")})
        Me.XrLabel272.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel272.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 268.1664!)
        Me.XrLabel272.Name = "XrLabel272"
        Me.XrLabel272.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel272.SizeF = New System.Drawing.SizeF(28.87714!, 15.91669!)
        Me.XrLabel272.StylePriority.UseBackColor = False
        Me.XrLabel272.StylePriority.UseBorders = False
        Me.XrLabel272.StylePriority.UseFont = False
        Me.XrLabel272.StylePriority.UseTextAlignment = False
        Me.XrLabel272.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel273
        '
        Me.XrLabel273.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel273.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel273.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 270.0831!)
        Me.XrLabel273.Multiline = True
        Me.XrLabel273.Name = "XrLabel273"
        Me.XrLabel273.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel273.SizeF = New System.Drawing.SizeF(122.0!, 13.99994!)
        Me.XrLabel273.StylePriority.UseBorders = False
        Me.XrLabel273.StylePriority.UseFont = False
        Me.XrLabel273.StylePriority.UseTextAlignment = False
        Me.XrLabel273.Text = "To oil installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel273.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel270
        '
        Me.XrLabel270.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel270.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel270.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Water]")})
        Me.XrLabel270.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel270.LocationFloat = New DevExpress.Utils.PointFloat(551.9999!, 250.416!)
        Me.XrLabel270.Name = "XrLabel270"
        Me.XrLabel270.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel270.SizeF = New System.Drawing.SizeF(28.87714!, 15.91663!)
        Me.XrLabel270.StylePriority.UseBackColor = False
        Me.XrLabel270.StylePriority.UseBorders = False
        Me.XrLabel270.StylePriority.UseFont = False
        Me.XrLabel270.StylePriority.UseTextAlignment = False
        Me.XrLabel270.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel271
        '
        Me.XrLabel271.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel271.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel271.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 252.1664!)
        Me.XrLabel271.Multiline = True
        Me.XrLabel271.Name = "XrLabel271"
        Me.XrLabel271.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel271.SizeF = New System.Drawing.SizeF(136.0!, 14.16644!)
        Me.XrLabel271.StylePriority.UseBorders = False
        Me.XrLabel271.StylePriority.UseFont = False
        Me.XrLabel271.StylePriority.UseTextAlignment = False
        Me.XrLabel271.Text = "To water installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel271.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel268
        '
        Me.XrLabel268.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel268.Borders = CType(((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom) _
                    Or DevExpress.XtraPrinting.BorderSide.None), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel268.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorContinuity]")})
        Me.XrLabel268.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel268.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 300.0001!)
        Me.XrLabel268.Name = "XrLabel268"
        Me.XrLabel268.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel268.SizeF = New System.Drawing.SizeF(32.00012!, 15.91666!)
        Me.XrLabel268.StylePriority.UseBackColor = False
        Me.XrLabel268.StylePriority.UseBorders = False
        Me.XrLabel268.StylePriority.UseFont = False
        Me.XrLabel268.StylePriority.UseTextAlignment = False
        Me.XrLabel268.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel269
        '
        Me.XrLabel269.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel269.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel269.LocationFloat = New DevExpress.Utils.PointFloat(295.9997!, 287.8336!)
        Me.XrLabel269.Multiline = True
        Me.XrLabel269.Name = "XrLabel269"
        Me.XrLabel269.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel269.SizeF = New System.Drawing.SizeF(114.0!, 28.00003!)
        Me.XrLabel269.StylePriority.UseBorders = False
        Me.XrLabel269.StylePriority.UseFont = False
        Me.XrLabel269.StylePriority.UseTextAlignment = False
        Me.XrLabel269.Text = "Connection/continuity verified:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel269.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel267
        '
        Me.XrLabel267.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel267.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel267.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorContinuity]")})
        Me.XrLabel267.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel267.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 267.9168!)
        Me.XrLabel267.Name = "XrLabel267"
        Me.XrLabel267.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel267.SizeF = New System.Drawing.SizeF(32.00012!, 15.91666!)
        Me.XrLabel267.StylePriority.UseBackColor = False
        Me.XrLabel267.StylePriority.UseBorders = False
        Me.XrLabel267.StylePriority.UseFont = False
        Me.XrLabel267.StylePriority.UseTextAlignment = False
        Me.XrLabel267.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel261
        '
        Me.XrLabel261.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel261.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel261.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorCSA]")})
        Me.XrLabel261.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel261.LocationFloat = New DevExpress.Utils.PointFloat(219.9997!, 299.9169!)
        Me.XrLabel261.Name = "XrLabel261"
        Me.XrLabel261.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel261.SizeF = New System.Drawing.SizeF(60.0!, 15.91663!)
        Me.XrLabel261.StylePriority.UseBackColor = False
        Me.XrLabel261.StylePriority.UseBorders = False
        Me.XrLabel261.StylePriority.UseFont = False
        Me.XrLabel261.StylePriority.UseTextAlignment = False
        Me.XrLabel261.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel261.TextFormatString = "{0}mm²"
        '
        'XrLabel262
        '
        Me.XrLabel262.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel262.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel262.LocationFloat = New DevExpress.Utils.PointFloat(194.1893!, 300.0002!)
        Me.XrLabel262.Multiline = True
        Me.XrLabel262.Name = "XrLabel262"
        Me.XrLabel262.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel262.SizeF = New System.Drawing.SizeF(25.81042!, 15.91669!)
        Me.XrLabel262.StylePriority.UseBorders = False
        Me.XrLabel262.StylePriority.UseFont = False
        Me.XrLabel262.StylePriority.UseTextAlignment = False
        Me.XrLabel262.Text = "csa:"
        Me.XrLabel262.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel263
        '
        Me.XrLabel263.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel263.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel263.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorMaterial]")})
        Me.XrLabel263.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel263.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 300.0002!)
        Me.XrLabel263.Name = "XrLabel263"
        Me.XrLabel263.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
    End Sub

End Class
