Partial Class EICR_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        '
        'XrLabel152
        '
        Me.XrLabel152.StylePriority.UseFont = False
        Me.XrLabel152.StylePriority.UseTextAlignment = False
        Me.XrLabel152.Text = "1-phase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(2 wire) "
        Me.XrLabel152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel153
        '
        Me.XrLabel153.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel153.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel153.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_1_2_Result]")})
        Me.XrLabel153.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel153.LocationFloat = New DevExpress.Utils.PointFloat(149.9997!, 69.99998!)
        Me.XrLabel153.Name = "XrLabel153"
        Me.XrLabel153.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel153.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel153.StylePriority.UseBackColor = False
        Me.XrLabel153.StylePriority.UseBorders = False
        Me.XrLabel153.StylePriority.UseFont = False
        Me.XrLabel153.StylePriority.UseTextAlignment = False
        Me.XrLabel153.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel151
        '
        Me.XrLabel151.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel151.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel151.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 26.0!)
        Me.XrLabel151.Multiline = True
        Me.XrLabel151.Name = "XrLabel151"
        Me.XrLabel151.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel151.SizeF = New System.Drawing.SizeF(234.0001!, 14.00001!)
        Me.XrLabel151.StylePriority.UseBorders = False
        Me.XrLabel151.StylePriority.UseFont = False
        Me.XrLabel151.StylePriority.UseTextAlignment = False
        Me.XrLabel151.Text = "Number and Type of Live Conductors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel151.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine1
        '
        Me.XrLine1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine1.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine1.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        Me.XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(93.99975!, 22.99995!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(7.999992!, 181.0!)
        Me.XrLine1.StylePriority.UseBorders = False
        Me.XrLine1.StylePriority.UseForeColor = False
        '
        'XrLabel178
        '
        Me.XrLabel178.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel178.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel178.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel178.ForeColor = System.Drawing.Color.White
        Me.XrLabel178.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel178.Multiline = True
        Me.XrLabel178.Name = "XrLabel178"
        Me.XrLabel178.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel178.SizeF = New System.Drawing.SizeF(746.6876!, 22.99995!)
        Me.XrLabel178.StylePriority.UseBackColor = False
        Me.XrLabel178.StylePriority.UseBorders = False
        Me.XrLabel178.StylePriority.UseFont = False
        Me.XrLabel178.StylePriority.UseForeColor = False
        Me.XrLabel178.StylePriority.UseTextAlignment = False
        Me.XrLabel178.Text = "SECTION K. SUPPLY CHARACTERISTICS AND EARTHING ARRANGEMENTS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel178.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel8
        '
        Me.XrPanel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel8.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel8.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel101, Me.XrLabel99, Me.XrLabel98, Me.XrLabel45, Me.XrLabel108})
        Me.XrPanel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 126.0!)
        Me.XrPanel8.Name = "XrPanel8"
        Me.XrPanel8.SizeF = New System.Drawing.SizeF(748.0!, 78.0!)
        Me.XrPanel8.StylePriority.UseBackColor = False
        Me.XrPanel8.StylePriority.UseBorders = False
        '
        'XrLabel101
        '
        Me.XrLabel101.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel101.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel101.LocationFloat = New DevExpress.Utils.PointFloat(2.00057!, 52.00004!)
        Me.XrLabel101.Multiline = True
        Me.XrLabel101.Name = "XrLabel101"
        Me.XrLabel101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel101.SizeF = New System.Drawing.SizeF(731.9994!, 20.00002!)
        Me.XrLabel101.StylePriority.UseBorders = False
        Me.XrLabel101.StylePriority.UseFont = False
        Me.XrLabel101.StylePriority.UseTextAlignment = False
        Me.XrLabel101.Text = "The attached schedule(s) are part of this document and this report is valid only " &
    "when they are attached to it."
        Me.XrLabel101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel99
        '
        Me.XrLabel99.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel99.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel99.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters.DB_Pages]")})
        Me.XrLabel99.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel99.LocationFloat = New DevExpress.Utils.PointFloat(381.3053!, 27.99998!)
        Me.XrLabel99.Name = "XrLabel99"
        Me.XrLabel99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel99.SizeF = New System.Drawing.SizeF(88.6947!, 19.00003!)
        Me.XrLabel99.StylePriority.UseBackColor = False
        Me.XrLabel99.StylePriority.UseBorders = False
        Me.XrLabel99.StylePriority.UseFont = False
        Me.XrLabel99.StylePriority.UseTextAlignment = False
        Me.XrLabel99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel98
        '
        Me.XrLabel98.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel98.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel98.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters.DBs]")})
        Me.XrLabel98.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel98.LocationFloat = New DevExpress.Utils.PointFloat(3.30517!, 27.99998!)
        Me.XrLabel98.Name = "XrLabel98"
        Me.XrLabel98.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel98.SizeF = New System.Drawing.SizeF(56.69482!, 19.00003!)
        Me.XrLabel98.StylePriority.UseBackColor = False
        Me.XrLabel98.StylePriority.UseBorders = False
        Me.XrLabel98.StylePriority.UseFont = False
        Me.XrLabel98.StylePriority.UseTextAlignment = False
        Me.XrLabel98.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel45
        '
        Me.XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel45.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(62.00001!, 27.99998!)
        Me.XrLabel45.Multiline = True
        Me.XrLabel45.Name = "XrLabel45"
        Me.XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel45.SizeF = New System.Drawing.SizeF(318.0!, 20.00002!)
        Me.XrLabel45.StylePriority.UseBorders = False
        Me.XrLabel45.StylePriority.UseFont = False
        Me.XrLabel45.StylePriority.UseTextAlignment = False
        Me.XrLabel45.Text = "schedule(s) of inspection and test results are attached. Pages:"
        Me.XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel108
        '
        Me.XrLabel108.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel108.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel108.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel108.ForeColor = System.Drawing.Color.White
        Me.XrLabel108.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel108.Multiline = True
        Me.XrLabel108.Name = "XrLabel108"
        Me.XrLabel108.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel108.SizeF = New System.Drawing.SizeF(746.6883!, 23.0!)
        Me.XrLabel108.StylePriority.UseBackColor = False
        Me.XrLabel108.StylePriority.UseBorders = False
        Me.XrLabel108.StylePriority.UseFont = False
        Me.XrLabel108.StylePriority.UseForeColor = False
        Me.XrLabel108.StylePriority.UseTextAlignment = False
        Me.XrLabel108.Text = "SECTION I. SCHEDULES AND ADDITIONAL PAGES"
        Me.XrLabel108.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'DB_Pages
        '
        Me.DB_Pages.Name = "DB_Pages"
        Me.DB_Pages.Visible = False
        '
        'DBs
        '
        Me.DBs.Name = "DBs"
        Me.DBs.Visible = False
        '
        'DetailReport1
        '
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2, Me.GroupHeader1})
        Me.DetailReport1.Level = 2
        Me.DetailReport1.Name = "DetailReport1"
        Me.DetailReport1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'Detail2
        '
        Me.Detail2.BackColor = System.Drawing.Color.Transparent
        Me.Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrSubreport1})
        Me.Detail2.HeightF = 24.0!
        Me.Detail2.Name = "Detail2"
        Me.Detail2.StylePriority.UseBackColor = False
        '
        'XrSubreport1
        '
        Me.XrSubreport1.LocationFloat = New DevExpress.Utils.PointFloat(0.0003019969!, 0.0!)
        Me.XrSubreport1.Name = "XrSubreport1"
        Me.XrSubreport1.ReportSource = New WelneZo.EICR_InspectionItemsReport
        Me.XrSubreport1.SizeF = New System.Drawing.SizeF(747.9999!, 24.0!)
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel11})
        Me.GroupHeader1.HeightF = 29.00006!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.StylePriority.UseBackColor = False
        '
        'XrPanel11
        '
        Me.XrPanel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel11.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel11.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel215})
        Me.XrPanel11.LocationFloat = New DevExpress.Utils.PointFloat(0.0003046459!, 6.000094!)
        Me.XrPanel11.Name = "XrPanel11"
        Me.XrPanel11.SizeF = New System.Drawing.SizeF(748.0!, 22.99997!)
        Me.XrPanel11.StylePriority.UseBackColor = False
        Me.XrPanel11.StylePriority.UseBorders = False
        '
        'XrLabel215
        '
        Me.XrLabel215.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel215.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel215.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel215.ForeColor = System.Drawing.Color.White
        Me.XrLabel215.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel215.Multiline = True
        Me.XrLabel215.Name = "XrLabel215"
        Me.XrLabel215.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel215.SizeF = New System.Drawing.SizeF(748.0001!, 23.0!)
        Me.XrLabel215.StylePriority.UseBackColor = False
        Me.XrLabel215.StylePriority.UseBorders = False
        Me.XrLabel215.StylePriority.UseFont = False
        Me.XrLabel215.StylePriority.UseForeColor = False
        Me.XrLabel215.StylePriority.UseTextAlignment = False
        Me.XrLabel215.Text = "INSPECTION SCHEDULE FOR DISTRIBUTION BOARDS AND CIRCUITS"
        Me.XrLabel215.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'DetailReport2
        '
        Me.DetailReport2.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail3, Me.GroupHeader2})
        Me.DetailReport2.Level = 0
        Me.DetailReport2.Name = "DetailReport2"
        Me.DetailReport2.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'Detail3
        '
        Me.Detail3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrSubreport2})
        Me.Detail3.HeightF = 24.0!
        Me.Detail3.Name = "Detail3"
        '
        'XrSubreport2
        '
        Me.XrSubreport2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrSubreport2.Name = "XrSubreport2"
        Me.XrSubreport2.SizeF = New System.Drawing.SizeF(747.9999!, 24.0!)
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel5, Me.XrLabel244})
        Me.GroupHeader2.HeightF = 337.0!
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'XrPanel5
        '
        Me.XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel5.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel87, Me.XrLabel88, Me.XrPictureBox2, Me.XrLabel92, Me.XrLabel93, Me.XrLabel94, Me.XrLabel95, Me.XrLabel96, Me.XrLabel97, Me.XrLineUnsutisf2, Me.XrLineSatif2, Me.XrLabel86, Me.XrLabel85, Me.XrLabelS2, Me.XrLabel83, Me.XrLabel42, Me.XrLabel43, Me.XrPictureBox4, Me.XrLabel50, Me.XrLabel51, Me.XrLabel52, Me.XrLabel53, Me.XrLabel54, Me.XrLabel56, Me.XrLabel71, Me.XrLabel49})
        Me.XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel5.Name = "XrPanel5"
        Me.XrPanel5.SizeF = New System.Drawing.SizeF(747.9999!, 310.0!)
        Me.XrPanel5.StylePriority.UseBackColor = False
        Me.XrPanel5.StylePriority.UseBorders = False
        '
        'XrLabel87
        '
        Me.XrLabel87.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel87.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel87.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 258.0003!)
        Me.XrLabel87.Name = "XrLabel87"
        Me.XrLabel87.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel87.SizeF = New System.Drawing.SizeF(56.00005!, 19.99945!)
        Me.XrLabel87.StylePriority.UseBorders = False
        Me.XrLabel87.StylePriority.UseFont = False
        Me.XrLabel87.StylePriority.UseTextAlignment = False
        Me.XrLabel87.Text = "Position:"
        Me.XrLabel87.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel88
        '
        Me.XrLabel88.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_ConfirmedPosition]")})
        Me.XrLabel88.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 258.0!)
        Me.XrLabel88.Name = "XrLabel88"
        Me.XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel88.SizeF = New System.Drawing.SizeF(300.0!, 19.99939!)
        Me.XrLabel88.StylePriority.UseBackColor = False
        Me.XrLabel88.StylePriority.UseBorders = False
        Me.XrLabel88.StylePriority.UseFont = False
        Me.XrLabel88.StylePriority.UseTextAlignment = False
        Me.XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel88.TextFormatString = "{0}"
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.BackColor = System.Drawing.Color.White
        Me.XrPictureBox2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P2_G_ConfirmedSignature]")})
        Me.XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 206.0!)
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.SizeF = New System.Drawing.SizeF(300.0!, 24.00002!)
        Me.XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox2.StylePriority.UseBackColor = False
        Me.XrPictureBox2.StylePriority.UseBorders = False
        '
        'XrLabel92
        '
        Me.XrLabel92.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel92.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel92.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 234.0002!)
        Me.XrLabel92.Name = "XrLabel92"
        Me.XrLabel92.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel92.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        Me.XrLabel92.StylePriority.UseBorders = False
        Me.XrLabel92.StylePriority.UseFont = False
        Me.XrLabel92.StylePriority.UseTextAlignment = False
        Me.XrLabel92.Text = "Name:"
        Me.XrLabel92.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel93
        '
        Me.XrLabel93.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel93.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel93.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_ConfirmedName]")})
        Me.XrLabel93.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 233.9999!)
        Me.XrLabel93.Name = "XrLabel93"
        Me.XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel93.SizeF = New System.Drawing.SizeF(300.0!, 19.99945!)
        Me.XrLabel93.StylePriority.UseBackColor = False
        Me.XrLabel93.StylePriority.UseBorders = False
        Me.XrLabel93.StylePriority.UseFont = False
        Me.XrLabel93.StylePriority.UseTextAlignment = False
        Me.XrLabel93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel93.TextFormatString = "{0}"
        '
        'XrLabel94
        '
        Me.XrLabel94.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel94.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel94.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 282.0001!)
        Me.XrLabel94.Name = "XrLabel94"
        Me.XrLabel94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel94.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        Me.XrLabel94.StylePriority.UseBorders = False
        Me.XrLabel94.StylePriority.UseFont = False
        Me.XrLabel94.StylePriority.UseTextAlignment = False
        Me.XrLabel94.Text = "Date:"
        Me.XrLabel94.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel95
        '
        Me.XrLabel95.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel95.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel95.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_ConfirmedDateReport]")})
        Me.XrLabel95.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel95.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 282.0001!)
        Me.XrLabel95.Name = "XrLabel95"
        Me.XrLabel95.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel95.SizeF = New System.Drawing.SizeF(300.0001!, 19.99966!)
        Me.XrLabel95.StylePriority.UseBackColor = False
        Me.XrLabel95.StylePriority.UseBorders = False
        Me.XrLabel95.StylePriority.UseFont = False
        Me.XrLabel95.StylePriority.UseTextAlignment = False
        Me.XrLabel95.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel96
        '
        Me.XrLabel96.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel96.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel96.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 206.0!)
        Me.XrLabel96.Name = "XrLabel96"
        Me.XrLabel96.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel96.SizeF = New System.Drawing.SizeF(56.00006!, 24.0!)
        Me.XrLabel96.StylePriority.UseBorders = False
        Me.XrLabel96.StylePriority.UseFont = False
        Me.XrLabel96.StylePriority.UseTextAlignment = False
        Me.XrLabel96.Text = "Signature:"
        Me.XrLabel96.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel97
        '
        Me.XrLabel97.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel97.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel97.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 186.0!)
        Me.XrLabel97.Name = "XrLabel97"
        Me.XrLabel97.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel97.SizeF = New System.Drawing.SizeF(358.0883!, 12.91625!)
        Me.XrLabel97.StylePriority.UseBorders = False
        Me.XrLabel97.StylePriority.UseFont = False
        Me.XrLabel97.StylePriority.UseTextAlignment = False
        Me.XrLabel97.Text = "Report reviewed and confirmed by:"
        Me.XrLabel97.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLineUnsutisf2
        '
        Me.XrLineUnsutisf2.BackColor = System.Drawing.Color.Transparent
        Me.XrLineUnsutisf2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLineUnsutisf2.LineWidth = 3.0!
        Me.XrLineUnsutisf2.LocationFloat = New DevExpress.Utils.PointFloat(132.0!, 114.0!)
        Me.XrLineUnsutisf2.Name = "XrLineUnsutisf2"
        Me.XrLineUnsutisf2.SizeF = New System.Drawing.SizeF(120.0!, 23.00001!)
        Me.XrLineUnsutisf2.StylePriority.UseBackColor = False
        Me.XrLineUnsutisf2.StylePriority.UseBorders = False
        Me.XrLineUnsutisf2.StylePriority.UseBorderWidth = False
        '
        'XrLineSatif2
        '
        Me.XrLineSatif2.BackColor = System.Drawing.Color.Transparent
        Me.XrLineSatif2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLineSatif2.LineWidth = 3.0!
        Me.XrLineSatif2.LocationFloat = New DevExpress.Utils.PointFloat(26.00002!, 114.0!)
        Me.XrLineSatif2.Name = "XrLineSatif2"
        Me.XrLineSatif2.SizeF = New System.Drawing.SizeF(95.99997!, 23.00001!)
        Me.XrLineSatif2.StylePriority.UseBackColor = False
        Me.XrLineSatif2.StylePriority.UseBorders = False
        Me.XrLineSatif2.StylePriority.UseBorderWidth = False
        '
        'XrLabel86
        '
        Me.XrLabel86.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel86.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ObservationNote]")})
        Me.XrLabel86.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(6.948694!, 141.9999!)
        Me.XrLabel86.Multiline = True
        Me.XrLabel86.Name = "XrLabel86"
        Me.XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel86.SizeF = New System.Drawing.SizeF(738.0513!, 30.00005!)
        Me.XrLabel86.StylePriority.UseBorders = False
        Me.XrLabel86.StylePriority.UseFont = False
        Me.XrLabel86.StylePriority.UseTextAlignment = False
        Me.XrLabel86.Text = "* An unsatisfactory assessment indicates that dangerous (Code C1) and/or potential" &
    "ly dangerous (Code C2) conditions have been identified."
        Me.XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel85
        '
        Me.XrLabel85.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel85.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(272.0!, 112.0!)
        Me.XrLabel85.Name = "XrLabel85"
        Me.XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel85.SizeF = New System.Drawing.SizeF(472.0406!, 27.99998!)
        Me.XrLabel85.StylePriority.UseBorders = False
        Me.XrLabel85.StylePriority.UseFont = False
        Me.XrLabel85.StylePriority.UseTextAlignment = False
        Me.XrLabel85.Text = "(section F) at the time the inspection was carried out, and that it should be furt" &
    "her inspected as recommended (section I)"
        Me.XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabelS2
        '
        Me.XrLabelS2.BackColor = System.Drawing.Color.Red
        Me.XrLabelS2.BorderColor = System.Drawing.Color.DimGray
        Me.XrLabelS2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabelS2.BorderWidth = 4.0!
        Me.XrLabelS2.CanGrow = False
        Me.XrLabelS2.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabelS2.ForeColor = System.Drawing.Color.White
        Me.XrLabelS2.LocationFloat = New DevExpress.Utils.PointFloat(7.999992!, 106.0!)
        Me.XrLabelS2.Name = "XrLabelS2"
        Me.XrLabelS2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelS2.SizeF = New System.Drawing.SizeF(262.0!, 35.99987!)
        Me.XrLabelS2.StylePriority.UseBackColor = False
        Me.XrLabelS2.StylePriority.UseBorderColor = False
        Me.XrLabelS2.StylePriority.UseBorders = False
        Me.XrLabelS2.StylePriority.UseBorderWidth = False
        Me.XrLabelS2.StylePriority.UseFont = False
        Me.XrLabelS2.StylePriority.UseForeColor = False
        Me.XrLabelS2.StylePriority.UseTextAlignment = False
        Me.XrLabelS2.Text = "SATISFACTORY / UNSATISFACTORY*"
        Me.XrLabelS2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabelS2.WordWrap = False
        '
        'XrLabel83
        '
        Me.XrLabel83.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel83.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(10.35258!, 91.99995!)
        Me.XrLabel83.Name = "XrLabel83"
        Me.XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel83.SizeF = New System.Drawing.SizeF(734.9525!, 12.91624!)
        Me.XrLabel83.StylePriority.UseBorders = False
        Me.XrLabel83.StylePriority.UseFont = False
        Me.XrLabel83.StylePriority.UseTextAlignment = False
        Me.XrLabel83.Text = "I/We further declare that in my/our judgement, the overall assessment of the insta" &
    "llation in terms of its suitability for continued use is:"
        Me.XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel42
        '
        Me.XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 258.0002!)
        Me.XrLabel42.Name = "XrLabel42"
        Me.XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel42.SizeF = New System.Drawing.SizeF(56.00005!, 19.99945!)
        Me.XrLabel42.StylePriority.UseBorders = False
        Me.XrLabel42.StylePriority.UseFont = False
        Me.XrLabel42.StylePriority.UseTextAlignment = False
        Me.XrLabel42.Text = "Position:"
        Me.XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel43
        '
        Me.XrLabel43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel43.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_InspectionPosition]")})
        Me.XrLabel43.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 258.0!)
        Me.XrLabel43.Name = "XrLabel43"
        Me.XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel43.SizeF = New System.Drawing.SizeF(300.0!, 19.99939!)
        Me.XrLabel43.StylePriority.UseBackColor = False
        Me.XrLabel43.StylePriority.UseBorders = False
        Me.XrLabel43.StylePriority.UseFont = False
        Me.XrLabel43.StylePriority.UseTextAlignment = False
        Me.XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel43.TextFormatString = "{0}"
        '
        'XrPictureBox4
        '
        Me.XrPictureBox4.BackColor = System.Drawing.Color.White
        Me.XrPictureBox4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P2_G_InspectionSignature]")})
        Me.XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 206.0001!)
        Me.XrPictureBox4.Name = "XrPictureBox4"
        Me.XrPictureBox4.SizeF = New System.Drawing.SizeF(300.0!, 24.00002!)
        Me.XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox4.StylePriority.UseBackColor = False
        Me.XrPictureBox4.StylePriority.UseBorders = False
        '
        'XrLabel50
        '
        Me.XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 234.0!)
        Me.XrLabel50.Name = "XrLabel50"
        Me.XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel50.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        Me.XrLabel50.StylePriority.UseBorders = False
        Me.XrLabel50.StylePriority.UseFont = False

    End Sub

End Class
