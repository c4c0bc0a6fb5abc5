Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.UI

Partial Public Class MW_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        XrLabel36.TextAlignment = TextAlignment.MiddleRight
        XrLabel37.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel37.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel37.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthingArrangementResult_IT")})
        XrLabel37.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(697.9998!, 23.99995!)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel37.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel37.StylePriority.UseBackColor = False
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel34
        '
        XrLabel34.Borders = BorderSide.None
        XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(559.9996!, 23.99999!)
        XrLabel34.Name = "XrLabel34"
        XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel34.SizeF = New System.Drawing.SizeF(46.00003!, 23.00005!)
        XrLabel34.StylePriority.UseBorders = False
        XrLabel34.StylePriority.UseFont = False
        XrLabel34.StylePriority.UseTextAlignment = False
        XrLabel34.Text = "TT"
        XrLabel34.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel35
        '
        XrLabel35.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel35.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel35.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthingArrangementResult_TT")})
        XrLabel35.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(605.9997!, 23.99995!)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel35.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel32
        '
        XrLabel32.Borders = BorderSide.None
        XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(457.9996!, 23.99995!)
        XrLabel32.Name = "XrLabel32"
        XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel32.SizeF = New System.Drawing.SizeF(46.00003!, 23.00005!)
        XrLabel32.StylePriority.UseBorders = False
        XrLabel32.StylePriority.UseFont = False
        XrLabel32.StylePriority.UseTextAlignment = False
        XrLabel32.Text = "TN-C"
        XrLabel32.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel33
        '
        XrLabel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel33.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel33.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthingArrangementResult_TNC")})
        XrLabel33.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(503.9997!, 23.9999!)
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel33.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel33.StylePriority.UseBackColor = False
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel30
        '
        XrLabel30.Borders = BorderSide.None
        XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(269.9997!, 23.99991!)
        XrLabel30.Name = "XrLabel30"
        XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel30.SizeF = New System.Drawing.SizeF(46.00003!, 23.00005!)
        XrLabel30.StylePriority.UseBorders = False
        XrLabel30.StylePriority.UseFont = False
        XrLabel30.StylePriority.UseTextAlignment = False
        XrLabel30.Text = "TN-S"
        XrLabel30.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel31
        '
        XrLabel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel31.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel31.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthingArrangementResult_TNS")})
        XrLabel31.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(315.9997!, 23.99991!)
        XrLabel31.Name = "XrLabel31"
        XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel31.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel31.StylePriority.UseBackColor = False
        XrLabel31.StylePriority.UseBorders = False
        XrLabel31.StylePriority.UseFont = False
        XrLabel31.StylePriority.UseTextAlignment = False
        XrLabel31.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel29
        '
        XrLabel29.Borders = BorderSide.None
        XrLabel29.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(363.9998!, 23.99985!)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel29.SizeF = New System.Drawing.SizeF(46.00003!, 23.00005!)
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseFont = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.Text = "TN-C-S"
        XrLabel29.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel28
        '
        XrLabel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel28.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel28.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthingArrangementResult_TNCS")})
        XrLabel28.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(409.9998!, 23.99985!)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel28.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel28.StylePriority.UseBackColor = False
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel27
        '
        XrLabel27.Borders = BorderSide.None
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(5.999797!, 23.99982!)
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel27.SizeF = New System.Drawing.SizeF(241.9999!, 23.00003!)
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = "System type and earthing arrangement:"
        XrLabel27.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrLabel39
        '
        XrLabel39.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel39.Borders = BorderSide.None
        XrLabel39.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel39.ForeColor = System.Drawing.Color.White
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel39.SizeF = New System.Drawing.SizeF(247.9997!, 23.00001!)
        XrLabel39.StylePriority.UseBackColor = False
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.StylePriority.UseForeColor = False
        XrLabel39.StylePriority.UseTextAlignment = False
        XrLabel39.Text = "PART2. INSTALLATION DETAILS"
        XrLabel39.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrPictureBox1
        '
        XrPictureBox1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "Logo")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(274.0!, 63.99999!)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrLabel18
        '
        XrLabel18.Borders = BorderSide.None
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 0.0!)
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel18.SizeF = New System.Drawing.SizeF(472.0515!, 23.0!)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "MINOR ELECTRICAL INSTALLATION WORKS"
        XrLabel18.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel19
        '
        XrLabel19.Borders = BorderSide.None
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 7.5!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 23.00001!)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(471.6882!, 17.0!)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "To be used only for minor electrical work which does not include the provision of " &
    "a new circuit"
        XrLabel19.TextAlignment = TextAlignment.MiddleRight
        '
        'XrLabel21
        '
        XrLabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel21.Borders = BorderSide.None
        XrLabel21.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "CertificateNumber")})
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(416.0!, 43.00002!)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel21.SizeF = New System.Drawing.SizeF(328.9999!, 16.99998!)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel20
        '
        XrLabel20.BackColor = System.Drawing.Color.Silver
        XrLabel20.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 39.99999!)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel20.SizeF = New System.Drawing.SizeF(473.0002!, 24.0!)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Certificate Reference:"
        XrLabel20.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrPanel1
        '
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel1.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel22, XrLabel23, XrLabel17, XrLabel16, XrLabel14, XrLabel15, XrLabel12, XrLabel13, XrLabel10, XrLabel11, XrLabel7, XrLabel8, XrLabel9, XrLabel4, XrLabel5, XrLabel3, XrLabel2, XrLabel1, XrLabel6})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00002!)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 281.0!)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel22
        '
        XrLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel22.Borders = BorderSide.Left Or BorderSide.Top Or BorderSide.Right Or BorderSide.Bottom
        XrLabel22.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "RiskAssesmentReport")})
        XrLabel22.Font = New System.Drawing.Font("DejaVu Sans", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(698.9473!, 255.9999!)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel22.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel22.StylePriority.UseBackColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.TextAlignment = TextAlignment.MiddleCenter
        '
        'XrLabel23
        '
        XrLabel23.Borders = BorderSide.None
        XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(554.0!, 255.9999!)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel23.SizeF = New System.Drawing.SizeF(144.0001!, 23.0!)
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseFont = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.Text = "Risk assessment attached:"
        XrLabel23.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrLabel17
        '
        XrLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel17.Borders = BorderSide.None
        XrLabel17.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Date_Completed")})
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(168.0371!, 255.0!)
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel17.SizeF = New System.Drawing.SizeF(144.848!, 23.00006!)
        XrLabel17.StylePriority.UseBackColor = False
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.TextAlignment = TextAlignment.MiddleLeft
        XrLabel17.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel16
        '
        XrLabel16.Borders = BorderSide.None
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(6.000034!, 255.0!)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel16.SizeF = New System.Drawing.SizeF(160.0!, 23.00002!)
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "Description of the minor works:"
        XrLabel16.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrLabel14
        '
        XrLabel14.Borders = BorderSide.None
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(5.999994!, 213.0!)
        XrLabel14.Multiline = True
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel14.SizeF = New System.Drawing.SizeF(160.0!, 40.0!)
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "Details of permitted exceptions" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Regulation 411.3.3):"
        XrLabel14.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel15
        '
        XrLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel15.Borders = BorderSide.None
        XrLabel15.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DetailsOfExceptions")})
        XrLabel15.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(166.0!, 213.0!)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel15.SizeF = New System.Drawing.SizeF(576.0029!, 39.99998!)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel12
        '
        XrLabel12.Borders = BorderSide.None
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(6.000026!, 171.0!)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel12.SizeF = New System.Drawing.SizeF(160.0!, 40.0!)
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.Text = "Details of departures, if any," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "from BS 7671:2008 as amended:"
        XrLabel12.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel13
        '
        XrLabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel13.Borders = BorderSide.None
        XrLabel13.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DetailsOfDepartures")})
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(166.0!, 171.0!)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel13.SizeF = New System.Drawing.SizeF(576.0031!, 40.0!)
        XrLabel13.StylePriority.UseBackColor = False
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel10
        '
        XrLabel10.Borders = BorderSide.None
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 96.99993!)
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel10.SizeF = New System.Drawing.SizeF(160.0!, 23.00002!)
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "Description of the minor works:"
        XrLabel10.TextAlignment = TextAlignment.MiddleLeft
        '
        'XrLabel11
        '
        XrLabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel11.Borders = BorderSide.None
        XrLabel11.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "DescriptionOfTheMinorWork")})
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(166.0!, 96.99993!)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel11.SizeF = New System.Drawing.SizeF(576.0031!, 72.00005!)
        XrLabel11.StylePriority.UseBackColor = False
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel7
        '
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel7.Borders = BorderSide.None
        XrLabel7.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "InstallationPostCode")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(679.2365!, 69.99989!)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel7.SizeF = New System.Drawing.SizeF(62.76343!, 22.99998!)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = TextAlignment.BottomRight
        '
        'XrLabel8
        '
        XrLabel8.Borders = BorderSide.None
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(378.0!, 28.08317!)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(58.00006!, 64.9168!)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address:"
        XrLabel8.TextAlignment = TextAlignment.TopLeft
        '
        'XrLabel9
        '
        XrLabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel9.Borders = BorderSide.None
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(617.9999!, 69.99989!)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel9.SizeF = New System.Drawing.SizeF(61.23651!, 23.00002!)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "Postcode:"
        XrLabel9.TextAlignment = TextAlignment.BottomRight
        '
        'XrLabel4
        '
        XrLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel4.Borders = BorderSide.None
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(240.0!, 68.99999!)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel4.SizeF = New System.Drawing.SizeF(61.23651!, 23.00001!)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "Postcode:"
        XrLabel4.TextAlignment = TextAlignment.BottomRight
        '
        'XrLabel5
        '
        XrLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel5.Borders = BorderSide.None
        XrLabel5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "ClientPostCode")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(301.2366!, 68.99999!)
    End Sub

End Class
