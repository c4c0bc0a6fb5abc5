Partial Class EICR_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Report))
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry
        '
        'XrPanel5
        '
        Me.XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.All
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
        Me.XrLabel87.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel87.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 258.0003!)
        Me.XrLabel87.Name = "XrLabel87"
        Me.XrLabel87.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel88.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 258.0!)
        Me.XrLabel88.Name = "XrLabel88"
        Me.XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel92.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel92.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 234.0002!)
        Me.XrLabel92.Name = "XrLabel92"
        Me.XrLabel92.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel93.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 233.9999!)
        Me.XrLabel93.Name = "XrLabel93"
        Me.XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel94.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel94.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 282.0001!)
        Me.XrLabel94.Name = "XrLabel94"
        Me.XrLabel94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel95.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel95.LocationFloat = New DevExpress.Utils.PointFloat(440.0!, 282.0001!)
        Me.XrLabel95.Name = "XrLabel95"
        Me.XrLabel95.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel96.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel96.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 206.0!)
        Me.XrLabel96.Name = "XrLabel96"
        Me.XrLabel96.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel97.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel97.LocationFloat = New DevExpress.Utils.PointFloat(382.0!, 186.0!)
        Me.XrLabel97.Name = "XrLabel97"
        Me.XrLabel97.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLineUnsutisf2.LocationFloat = New DevExpress.Utils.PointFloat(132.0!, 112.0!)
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
        Me.XrLineSatif2.LocationFloat = New DevExpress.Utils.PointFloat(26.00002!, 112.0!)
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
        Me.XrLabel86.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(6.948694!, 141.9999!)
        Me.XrLabel86.Multiline = True
        Me.XrLabel86.Name = "XrLabel86"
        Me.XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel86.SizeF = New System.Drawing.SizeF(733.6881!, 30.00005!)
        Me.XrLabel86.StylePriority.UseBorders = False
        Me.XrLabel86.StylePriority.UseFont = False
        Me.XrLabel86.StylePriority.UseTextAlignment = False
        Me.XrLabel86.Text = "* An unsatisfactory assessment indicates that dangerous (Code C1) and/or potentia" &
    "lly dangerous (Code C2) conditions have been identified."
        Me.XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel85
        '
        Me.XrLabel85.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel85.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(272.0!, 112.0!)
        Me.XrLabel85.Name = "XrLabel85"
        Me.XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel85.SizeF = New System.Drawing.SizeF(472.0406!, 27.99998!)
        Me.XrLabel85.StylePriority.UseBorders = False
        Me.XrLabel85.StylePriority.UseFont = False
        Me.XrLabel85.StylePriority.UseTextAlignment = False
        Me.XrLabel85.Text = "(section F) at the time the inspection was carried out, and that it should be fur" &
    "ther inspected as recommended (section I)"
        Me.XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabelS2
        '
        Me.XrLabelS2.BackColor = System.Drawing.Color.Red
        Me.XrLabelS2.BorderColor = System.Drawing.Color.DimGray
        Me.XrLabelS2.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabelS2.BorderWidth = 4.0!
        Me.XrLabelS2.CanGrow = False
        Me.XrLabelS2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabelS2.ForeColor = System.Drawing.Color.White
        Me.XrLabelS2.LocationFloat = New DevExpress.Utils.PointFloat(7.999992!, 106.0!)
        Me.XrLabelS2.Name = "XrLabelS2"
        Me.XrLabelS2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel83.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(10.35258!, 91.99995!)
        Me.XrLabel83.Name = "XrLabel83"
        Me.XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel83.SizeF = New System.Drawing.SizeF(734.9525!, 12.91624!)
        Me.XrLabel83.StylePriority.UseBorders = False
        Me.XrLabel83.StylePriority.UseFont = False
        Me.XrLabel83.StylePriority.UseTextAlignment = False
        Me.XrLabel83.Text = "I/We further declare that in my/our judgement, the overall assessment of the inst" &
    "allation in terms of its suitability for continued use is:"
        Me.XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel42
        '
        Me.XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel42.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 258.0002!)
        Me.XrLabel42.Name = "XrLabel42"
        Me.XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel43.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 258.0!)
        Me.XrLabel43.Name = "XrLabel43"
        Me.XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel50.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 234.0!)
        Me.XrLabel50.Name = "XrLabel50"
        Me.XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel50.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        Me.XrLabel50.StylePriority.UseBorders = False
        Me.XrLabel50.StylePriority.UseFont = False
        Me.XrLabel50.StylePriority.UseTextAlignment = False
        Me.XrLabel50.Text = "Name:"
        Me.XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel51
        '
        Me.XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_InspectionName]")})
        Me.XrLabel51.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 234.0!)
        Me.XrLabel51.Name = "XrLabel51"
        Me.XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel51.SizeF = New System.Drawing.SizeF(300.0!, 19.99945!)
        Me.XrLabel51.StylePriority.UseBackColor = False
        Me.XrLabel51.StylePriority.UseBorders = False
        Me.XrLabel51.StylePriority.UseFont = False
        Me.XrLabel51.StylePriority.UseTextAlignment = False
        Me.XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel51.TextFormatString = "{0}"
        '
        'XrLabel52
        '
        Me.XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel52.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(5.999968!, 282.0001!)
        Me.XrLabel52.Name = "XrLabel52"
        Me.XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel52.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        Me.XrLabel52.StylePriority.UseBorders = False
        Me.XrLabel52.StylePriority.UseFont = False
        Me.XrLabel52.StylePriority.UseTextAlignment = False
        Me.XrLabel52.Text = "Date:"
        Me.XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel53
        '
        Me.XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel53.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_InspectionDateReport]")})
        Me.XrLabel53.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(63.99995!, 282.0!)
        Me.XrLabel53.Name = "XrLabel53"
        Me.XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel53.SizeF = New System.Drawing.SizeF(300.0001!, 19.99966!)
        Me.XrLabel53.StylePriority.UseBackColor = False
        Me.XrLabel53.StylePriority.UseBorders = False
        Me.XrLabel53.StylePriority.UseFont = False
        Me.XrLabel53.StylePriority.UseTextAlignment = False
        Me.XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel54
        '
        Me.XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel54.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 206.0!)
        Me.XrLabel54.Name = "XrLabel54"
        Me.XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel54.SizeF = New System.Drawing.SizeF(56.00006!, 24.0!)
        Me.XrLabel54.StylePriority.UseBorders = False
        Me.XrLabel54.StylePriority.UseFont = False
        Me.XrLabel54.StylePriority.UseTextAlignment = False
        Me.XrLabel54.Text = "Signature:"
        Me.XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel56
        '
        Me.XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 186.0!)
        Me.XrLabel56.Name = "XrLabel56"
        Me.XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel56.SizeF = New System.Drawing.SizeF(358.0883!, 12.91625!)
        Me.XrLabel56.StylePriority.UseBorders = False
        Me.XrLabel56.StylePriority.UseFont = False
        Me.XrLabel56.StylePriority.UseTextAlignment = False
        Me.XrLabel56.Text = "For the INSPECTION, TESTING AND ASSESSMENT of the report:"
        Me.XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel71
        '
        Me.XrLabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel71.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel71.ForeColor = System.Drawing.Color.White
        Me.XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel71.Name = "XrLabel71"
        Me.XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel71.SizeF = New System.Drawing.SizeF(747.0516!, 22.99995!)
        Me.XrLabel71.StylePriority.UseBackColor = False
        Me.XrLabel71.StylePriority.UseBorders = False
        Me.XrLabel71.StylePriority.UseFont = False
        Me.XrLabel71.StylePriority.UseForeColor = False
        Me.XrLabel71.StylePriority.UseTextAlignment = False
        Me.XrLabel71.Text = "SECTION G. DECLARATION"
        Me.XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel49
        '
        Me.XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel49.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.3526!, 24.0!)
        Me.XrLabel49.Multiline = True
        Me.XrLabel49.Name = "XrLabel49"
        Me.XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel49.SizeF = New System.Drawing.SizeF(733.6879!, 68.00003!)
        Me.XrLabel49.StylePriority.UseBorders = False
        Me.XrLabel49.StylePriority.UseFont = False
        Me.XrLabel49.StylePriority.UseTextAlignment = False
        Me.XrLabel49.Text = resources.GetString("XrLabel49.Text")
        Me.XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        '
        'Status
        '
        Me.Status.Name = "Status"
        Me.Status.Type = GetType(Boolean)
        Me.Status.ValueInfo = "False"
        Me.Status.Visible = False
        '
        'LimDetails
        '
        Me.LimDetails.Name = "LimDetails"
        Me.LimDetails.Type = GetType(Boolean)
        Me.LimDetails.ValueInfo = "False"
        Me.LimDetails.Visible = False
        '
        'ObjectDataSource1
        '
        Me.ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.ElectricalInstallationConditionReport)
        Me.ObjectDataSource1.Name = "ObjectDataSource1"
        '
        'EICR_Report
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.DetailReport, Me.DetailReport1, Me.DetailReport2})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.Margins = New System.Drawing.Printing.Margins(38, 41, 30, 37)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color, Me.Status, Me.DBs, Me.DB_Pages, Me.LimDetails})
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 2.0!
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.Version = "21.2"
        CType((Me.ObjectDataSource1), System.ComponentModel.ISupportInitialize).EndInit()
        CType((Me), System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
