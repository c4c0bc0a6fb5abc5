Partial Class EIC_Report_Page1_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'XrLabel253
        '
        Me.XrLabel253.Text = "csa (mm²):"
        Me.XrLabel253.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel251
        '
        Me.XrLabel251.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel251.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel251.LocationFloat = New DevExpress.Utils.PointFloat(1.999484!, 267.9168!)
        Me.XrLabel251.Multiline = True
        Me.XrLabel251.Name = "XrLabel251"
        Me.XrLabel251.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel251.SizeF = New System.Drawing.SizeF(102.0002!, 15.99997!)
        Me.XrLabel251.StylePriority.UseBorders = False
        Me.XrLabel251.StylePriority.UseFont = False
        Me.XrLabel251.StylePriority.UseTextAlignment = False
        Me.XrLabel251.Text = "Conductor material:"
        Me.XrLabel251.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel252
        '
        Me.XrLabel252.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel252.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel252.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorMaterial]")})
        Me.XrLabel252.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel252.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 267.9168!)
        Me.XrLabel252.Name = "XrLabel252"
        Me.XrLabel252.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel252.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        Me.XrLabel252.StylePriority.UseBackColor = False
        Me.XrLabel252.StylePriority.UseBorders = False
        Me.XrLabel252.StylePriority.UseFont = False
        Me.XrLabel252.StylePriority.UseTextAlignment = False
        Me.XrLabel252.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel250
        '
        Me.XrLabel250.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel250.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel250.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 251.7504!)
        Me.XrLabel250.Name = "XrLabel250"
        Me.XrLabel250.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel250.SizeF = New System.Drawing.SizeF(109.9998!, 16.16643!)
        Me.XrLabel250.StylePriority.UseBorders = False
        Me.XrLabel250.StylePriority.UseFont = False
        Me.XrLabel250.StylePriority.UseTextAlignment = False
        Me.XrLabel250.Text = "Earthing conductor"
        Me.XrLabel250.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel249
        '
        Me.XrLabel249.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel249.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel249.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 234.1662!)
        Me.XrLabel249.Name = "XrLabel249"
        Me.XrLabel249.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel249.SizeF = New System.Drawing.SizeF(330.0002!, 15.83386!)
        Me.XrLabel249.StylePriority.UseBorders = False
        Me.XrLabel249.StylePriority.UseFont = False
        Me.XrLabel249.StylePriority.UseTextAlignment = False
        Me.XrLabel249.Text = "Bonding of extraneous-conductive parts "
        Me.XrLabel249.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel248
        '
        Me.XrLabel248.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel248.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel248.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 234.1663!)
        Me.XrLabel248.Name = "XrLabel248"
        Me.XrLabel248.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel248.SizeF = New System.Drawing.SizeF(281.9998!, 15.83372!)
        Me.XrLabel248.StylePriority.UseBorders = False
        Me.XrLabel248.StylePriority.UseFont = False
        Me.XrLabel248.StylePriority.UseTextAlignment = False
        Me.XrLabel248.Text = "Earthing and Protective Bonding Conductors "
        Me.XrLabel248.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel239
        '
        Me.XrLabel239.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel239.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel239.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_mA]")})
        Me.XrLabel239.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel239.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 162.0819!)
        Me.XrLabel239.Name = "XrLabel239"
        Me.XrLabel239.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel239.SizeF = New System.Drawing.SizeF(43.99927!, 15.91656!)
        Me.XrLabel239.StylePriority.UseBackColor = False
        Me.XrLabel239.StylePriority.UseBorders = False
        Me.XrLabel239.StylePriority.UseFont = False
        Me.XrLabel239.StylePriority.UseTextAlignment = False
        Me.XrLabel239.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel236
        '
        Me.XrLabel236.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel236.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel236.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsCSA]")})
        Me.XrLabel236.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(437.9997!, 193.8339!)
        Me.XrLabel236.Name = "XrLabel236"
        Me.XrLabel236.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel236.SizeF = New System.Drawing.SizeF(110.0!, 15.91664!)
        Me.XrLabel236.StylePriority.UseBackColor = False
        Me.XrLabel236.StylePriority.UseBorders = False
        Me.XrLabel236.StylePriority.UseFont = False
        Me.XrLabel236.StylePriority.UseTextAlignment = False
        Me.XrLabel236.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel234
        '
        Me.XrLabel234.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel234.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel234.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsMaterial]")})
        Me.XrLabel234.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(437.9997!, 159.8336!)
        Me.XrLabel234.Name = "XrLabel234"
        Me.XrLabel234.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel234.SizeF = New System.Drawing.SizeF(110.0!, 15.91661!)
        Me.XrLabel234.StylePriority.UseBackColor = False
        Me.XrLabel234.StylePriority.UseBorders = False
        Me.XrLabel234.StylePriority.UseFont = False
        Me.XrLabel234.StylePriority.UseTextAlignment = False
        Me.XrLabel234.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine7
        '
        Me.XrLine7.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine7.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine7.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 230.1664!)
        Me.XrLine7.Name = "XrLine7"
        Me.XrLine7.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine7.StylePriority.UseBorders = False
        Me.XrLine7.StylePriority.UseForeColor = False
        '
        'XrLabel242
        '
        Me.XrLabel242.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel242.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel242.LocationFloat = New DevExpress.Utils.PointFloat(549.9966!, 198.2498!)
        Me.XrLabel242.Multiline = True
        Me.XrLabel242.Name = "XrLabel242"
        Me.XrLabel242.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel242.SizeF = New System.Drawing.SizeF(130.6996!, 15.91644!)
        Me.XrLabel242.StylePriority.UseBorders = False
        Me.XrLabel242.StylePriority.UseFont = False
        Me.XrLabel242.StylePriority.UseTextAlignment = False
        Me.XrLabel242.Text = "Measured operating time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel242.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel243
        '
        Me.XrLabel243.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel243.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel243.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay_at_IDN]")})
        Me.XrLabel243.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel243.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 198.2498!)
        Me.XrLabel243.Name = "XrLabel243"
        Me.XrLabel243.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel243.SizeF = New System.Drawing.SizeF(43.30359!, 15.91656!)
        Me.XrLabel243.StylePriority.UseBackColor = False
        Me.XrLabel243.StylePriority.UseBorders = False
        Me.XrLabel243.StylePriority.UseFont = False
        Me.XrLabel243.StylePriority.UseTextAlignment = False
        Me.XrLabel243.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel240
        '
        Me.XrLabel240.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel240.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel240.LocationFloat = New DevExpress.Utils.PointFloat(549.9966!, 182.0817!)
        Me.XrLabel240.Multiline = True
        Me.XrLabel240.Name = "XrLabel240"
        Me.XrLabel240.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel240.SizeF = New System.Drawing.SizeF(121.0092!, 15.99997!)
        Me.XrLabel240.StylePriority.UseBorders = False
        Me.XrLabel240.StylePriority.UseFont = False
        Me.XrLabel240.StylePriority.UseTextAlignment = False
        Me.XrLabel240.Text = "Rated time delay:"
        Me.XrLabel240.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel241
        '
        Me.XrLabel241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel241.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel241.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay]")})
        Me.XrLabel241.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel241.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 180.0818!)
        Me.XrLabel241.Name = "XrLabel241"
        Me.XrLabel241.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel241.SizeF = New System.Drawing.SizeF(43.9989!, 15.91669!)
        Me.XrLabel241.StylePriority.UseBackColor = False
        Me.XrLabel241.StylePriority.UseBorders = False
        Me.XrLabel241.StylePriority.UseFont = False
        Me.XrLabel241.StylePriority.UseTextAlignment = False
        Me.XrLabel241.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel238
        '
        Me.XrLabel238.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel238.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel238.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 155.9991!)
        Me.XrLabel238.Multiline = True
        Me.XrLabel238.Name = "XrLabel238"
        Me.XrLabel238.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel238.SizeF = New System.Drawing.SizeF(121.7079!, 26.08264!)
        Me.XrLabel238.StylePriority.UseBorders = False
        Me.XrLabel238.StylePriority.UseFont = False
        Me.XrLabel238.StylePriority.UseTextAlignment = False
        Me.XrLabel238.Text = "Rated residual operating current (l∆n):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel238.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel237
        '
        Me.XrLabel237.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel237.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel237.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 130.0001!)
        Me.XrLabel237.Name = "XrLabel237"
        Me.XrLabel237.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel237.SizeF = New System.Drawing.SizeF(181.9999!, 12.0!)
        Me.XrLabel237.StylePriority.UseBorders = False
        Me.XrLabel237.StylePriority.UseFont = False
        Me.XrLabel237.StylePriority.UseTextAlignment = False
        Me.XrLabel237.Text = "If RCD main switch: "
        Me.XrLabel237.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel235
        '
        Me.XrLabel235.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel235.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel235.LocationFloat = New DevExpress.Utils.PointFloat(382.0001!, 177.7505!)
        Me.XrLabel235.Multiline = True
        Me.XrLabel235.Name = "XrLabel235"
        Me.XrLabel235.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel235.SizeF = New System.Drawing.SizeF(97.99994!, 34.08383!)
        Me.XrLabel235.StylePriority.UseBorders = False
        Me.XrLabel235.StylePriority.UseFont = False
        Me.XrLabel235.StylePriority.UseTextAlignment = False
        Me.XrLabel235.Text = "Supply conductors csa (mm²):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel235.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel233
        '
        Me.XrLabel233.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel233.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel233.LocationFloat = New DevExpress.Utils.PointFloat(381.9998!, 143.7503!)
        Me.XrLabel233.Multiline = True
        Me.XrLabel233.Name = "XrLabel233"
        Me.XrLabel233.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel233.SizeF = New System.Drawing.SizeF(98.00009!, 31.99992!)
        Me.XrLabel233.StylePriority.UseBorders = False
        Me.XrLabel233.StylePriority.UseFont = False
        Me.XrLabel233.StylePriority.UseTextAlignment = False
        Me.XrLabel233.Text = "Supply conductors material:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel233.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel231
        '
        Me.XrLabel231.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel231.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel231.LocationFloat = New DevExpress.Utils.PointFloat(226.0025!, 197.8333!)
        Me.XrLabel231.Multiline = True
        Me.XrLabel231.Name = "XrLabel231"
        Me.XrLabel231.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel231.SizeF = New System.Drawing.SizeF(91.99981!, 15.99998!)
        Me.XrLabel231.StylePriority.UseBorders = False
        Me.XrLabel231.StylePriority.UseFont = False
        Me.XrLabel231.StylePriority.UseTextAlignment = False
        Me.XrLabel231.Text = "Voltage rating:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel231.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel232
        '
        Me.XrLabel232.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel232.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel232.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceVoltageRating]")})
        Me.XrLabel232.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel232.LocationFloat = New DevExpress.Utils.PointFloat(320.0009!, 197.8333!)
        Me.XrLabel232.Name = "XrLabel232"
        Me.XrLabel232.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel232.SizeF = New System.Drawing.SizeF(57.43204!, 15.91663!)
        Me.XrLabel232.StylePriority.UseBackColor = False
        Me.XrLabel232.StylePriority.UseBorders = False
        Me.XrLabel232.StylePriority.UseFont = False
        Me.XrLabel232.StylePriority.UseTextAlignment = False
        Me.XrLabel232.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel227
        '
        Me.XrLabel227.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel227.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel227.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainCurrentRating]")})
        Me.XrLabel227.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel227.LocationFloat = New DevExpress.Utils.PointFloat(319.9996!, 147.8348!)
        Me.XrLabel227.Name = "XrLabel227"
        Me.XrLabel227.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel227.SizeF = New System.Drawing.SizeF(57.43204!, 15.91663!)
        Me.XrLabel227.StylePriority.UseBackColor = False
        Me.XrLabel227.StylePriority.UseBorders = False
        Me.XrLabel227.StylePriority.UseFont = False
        Me.XrLabel227.StylePriority.UseTextAlignment = False
        Me.XrLabel227.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel228
        '
        Me.XrLabel228.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel228.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel228.LocationFloat = New DevExpress.Utils.PointFloat(226.0007!, 147.8349!)
        Me.XrLabel228.Multiline = True
        Me.XrLabel228.Name = "XrLabel228"
        Me.XrLabel228.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel228.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)
        Me.XrLabel228.StylePriority.UseBorders = False
        Me.XrLabel228.StylePriority.UseFont = False
        Me.XrLabel228.StylePriority.UseTextAlignment = False
        Me.XrLabel228.Text = "Current rating:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel228.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel229
        '
        Me.XrLabel229.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel229.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel229.LocationFloat = New DevExpress.Utils.PointFloat(226.0009!, 167.8339!)
        Me.XrLabel229.Multiline = True
        Me.XrLabel229.Name = "XrLabel229"
        Me.XrLabel229.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel229.SizeF = New System.Drawing.SizeF(91.99983!, 26.08273!)
        Me.XrLabel229.StylePriority.UseBorders = False
        Me.XrLabel229.StylePriority.UseFont = False
        Me.XrLabel229.StylePriority.UseTextAlignment = False
        Me.XrLabel229.Text = "Fuse/device rating or setting:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel229.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel230
        '
        Me.XrLabel230.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel230.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel230.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceRating]")})
        Me.XrLabel230.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel230.LocationFloat = New DevExpress.Utils.PointFloat(319.9996!, 175.8339!)
        Me.XrLabel230.Name = "XrLabel230"
        Me.XrLabel230.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel230.SizeF = New System.Drawing.SizeF(57.43204!, 15.91663!)
        Me.XrLabel230.StylePriority.UseBackColor = False
        Me.XrLabel230.StylePriority.UseBorders = False
        Me.XrLabel230.StylePriority.UseFont = False
        Me.XrLabel230.StylePriority.UseTextAlignment = False
        Me.XrLabel230.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel225
        '
        Me.XrLabel225.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel225.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel225.LocationFloat = New DevExpress.Utils.PointFloat(1.999871!, 197.9165!)
        Me.XrLabel225.Multiline = True
        Me.XrLabel225.Name = "XrLabel225"
        Me.XrLabel225.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel225.SizeF = New System.Drawing.SizeF(91.99981!, 15.99998!)
        Me.XrLabel225.StylePriority.UseBorders = False
        Me.XrLabel225.StylePriority.UseFont = False
        Me.XrLabel225.StylePriority.UseTextAlignment = False
        Me.XrLabel225.Text = "Number of poles:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel225.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel226
        '
        Me.XrLabel226.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel226.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel226.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainPoles]")})
        Me.XrLabel226.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel226.LocationFloat = New DevExpress.Utils.PointFloat(93.99969!, 197.9166!)
        Me.XrLabel226.Name = "XrLabel226"
        Me.XrLabel226.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel226.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        Me.XrLabel226.StylePriority.UseBackColor = False
        Me.XrLabel226.StylePriority.UseBorders = False
        Me.XrLabel226.StylePriority.UseFont = False
        Me.XrLabel226.StylePriority.UseTextAlignment = False
        Me.XrLabel226.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel223
        '
        Me.XrLabel223.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel223.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel223.LocationFloat = New DevExpress.Utils.PointFloat(1.999617!, 178.0!)
        Me.XrLabel223.Multiline = True
        Me.XrLabel223.Name = "XrLabel223"
        Me.XrLabel223.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel223.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)
        Me.XrLabel223.StylePriority.UseBorders = False
        Me.XrLabel223.StylePriority.UseFont = False
        Me.XrLabel223.StylePriority.UseTextAlignment = False
        Me.XrLabel223.Text = "Type BS(EN): "
        Me.XrLabel223.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel224
        '
        Me.XrLabel224.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel224.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel224.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainBSEN]")})
        Me.XrLabel224.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel224.LocationFloat = New DevExpress.Utils.PointFloat(93.99965!, 178.0!)
        Me.XrLabel224.Name = "XrLabel224"
        Me.XrLabel224.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel224.SizeF = New System.Drawing.SizeF(128.0!, 15.91663!)
        Me.XrLabel224.StylePriority.UseBackColor = False
        Me.XrLabel224.StylePriority.UseBorders = False
        Me.XrLabel224.StylePriority.UseFont = False
        Me.XrLabel224.StylePriority.UseTextAlignment = False
        Me.XrLabel224.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel222
        '
        Me.XrLabel222.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel222.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel222.LocationFloat = New DevExpress.Utils.PointFloat(1.999871!, 131.834!)
        Me.XrLabel222.Name = "XrLabel222"
        Me.XrLabel222.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel222.SizeF = New System.Drawing.SizeF(281.9998!, 14.0!)
        Me.XrLabel222.StylePriority.UseBorders = False
        Me.XrLabel222.StylePriority.UseFont = False
        Me.XrLabel222.StylePriority.UseTextAlignment = False
        Me.XrLabel222.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        Me.XrLabel222.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel213
        '
        Me.XrLabel213.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel213.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel213.LocationFloat = New DevExpress.Utils.PointFloat(255.9997!, 108.0004!)
        Me.XrLabel213.Multiline = True
        Me.XrLabel213.Name = "XrLabel213"
        Me.XrLabel213.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel213.SizeF = New System.Drawing.SizeF(231.3048!, 15.91667!)
        Me.XrLabel213.StylePriority.UseBorders = False
        Me.XrLabel213.StylePriority.UseFont = False
        Me.XrLabel213.StylePriority.UseTextAlignment = False
        Me.XrLabel213.Text = " Protective measure(s) against electric shock:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel213.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel214
        '
        Me.XrLabel214.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel214.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel214.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_ProtectiveMeasuresAgainstElectricShock]")})
        Me.XrLabel214.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel214.LocationFloat = New DevExpress.Utils.PointFloat(489.3046!, 108.0003!)
        Me.XrLabel214.Name = "XrLabel214"
        Me.XrLabel214.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel214.SizeF = New System.Drawing.SizeF(252.6983!, 16.00021!)
        Me.XrLabel214.StylePriority.UseBackColor = False
        Me.XrLabel214.StylePriority.UseBorders = False
        Me.XrLabel214.StylePriority.UseFont = False
        Me.XrLabel214.StylePriority.UseTextAlignment = False
        Me.XrLabel214.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel214.TextFormatString = "{0}"
        '
        'XrLabel211
        '
        Me.XrLabel211.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel211.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel211.LocationFloat = New DevExpress.Utils.PointFloat(3.304532!, 108.0003!)
        Me.XrLabel211.Name = "XrLabel211"
        Me.XrLabel211.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel211.SizeF = New System.Drawing.SizeF(138.0002!, 15.91666!)
        Me.XrLabel211.StylePriority.UseBorders = False
        Me.XrLabel211.StylePriority.UseFont = False
        Me.XrLabel211.StylePriority.UseTextAlignment = False
        Me.XrLabel211.Text = "Maximum Demand (Load):"
        Me.XrLabel211.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel212
        '
        Me.XrLabel212.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel212.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel212.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MaxDemandLoad_Result]")})
        Me.XrLabel212.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel212.LocationFloat = New DevExpress.Utils.PointFloat(141.3047!, 107.9167!)
        Me.XrLabel212.Name = "XrLabel212"
        Me.XrLabel212.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel212.SizeF = New System.Drawing.SizeF(87.99983!, 16.00017!)
        Me.XrLabel212.StylePriority.UseBackColor = False
        Me.XrLabel212.StylePriority.UseBorders = False
        Me.XrLabel212.StylePriority.UseFont = False
        Me.XrLabel212.StylePriority.UseTextAlignment = False
        Me.XrLabel212.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel212.TextFormatString = "{0}"
        '
        'XrLine6
        '
        Me.XrLine6.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine6.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine6.LocationFloat = New DevExpress.Utils.PointFloat(1.999703!, 126.0001!)
        Me.XrLine6.Name = "XrLine6"
        Me.XrLine6.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine6.StylePriority.UseBorders = False
        Me.XrLine6.StylePriority.UseForeColor = False
        '
        'XrLabel209
        '
        Me.XrLabel209.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel209.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel209.LocationFloat = New DevExpress.Utils.PointFloat(391.9997!, 42.00005!)
        Me.XrLabel209.Multiline = True
        Me.XrLabel209.Name = "XrLabel209"
        Me.XrLabel209.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel209.SizeF = New System.Drawing.SizeF(76.00003!, 17.91679!)
        Me.XrLabel209.StylePriority.UseBorders = False
        Me.XrLabel209.StylePriority.UseFont = False
        Me.XrLabel209.StylePriority.UseTextAlignment = False
        Me.XrLabel209.Text = "Location:"
        Me.XrLabel209.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel210
        '
        Me.XrLabel210.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel210.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel210.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeLocation]")})
        Me.XrLabel210.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel210.LocationFloat = New DevExpress.Utils.PointFloat(467.9998!, 42.00005!)
        Me.XrLabel210.Name = "XrLabel210"
        Me.XrLabel210.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel210.SizeF = New System.Drawing.SizeF(274.6982!, 30.0002!)
        Me.XrLabel210.StylePriority.UseBackColor = False
        Me.XrLabel210.StylePriority.UseBorders = False
        Me.XrLabel210.StylePriority.UseFont = False
        Me.XrLabel210.StylePriority.UseTextAlignment = False
        Me.XrLabel210.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel208
        '
        Me.XrLabel208.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel208.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel208.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeMeathodOfMeasurement]")})
        Me.XrLabel208.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel208.LocationFloat = New DevExpress.Utils.PointFloat(467.9997!, 82.0837!)
        Me.XrLabel208.Name = "XrLabel208"
        Me.XrLabel208.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel208.SizeF = New System.Drawing.SizeF(274.6983!, 15.91671!)
        Me.XrLabel208.StylePriority.UseBackColor = False
        Me.XrLabel208.StylePriority.UseBorders = False
        Me.XrLabel208.StylePriority.UseFont = False
        Me.XrLabel208.StylePriority.UseTextAlignment = False
        Me.XrLabel208.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel207
        '
        Me.XrLabel207.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel207.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel207.LocationFloat = New DevExpress.Utils.PointFloat(389.9998!, 72.00015!)
        Me.XrLabel207.Multiline = True
        Me.XrLabel207.Name = "XrLabel207"
        Me.XrLabel207.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel207.SizeF = New System.Drawing.SizeF(77.99991!, 26.00021!)
        Me.XrLabel207.StylePriority.UseBorders = False
        Me.XrLabel207.StylePriority.UseFont = False
        Me.XrLabel207.StylePriority.UseTextAlignment = False
        Me.XrLabel207.Text = "Method of measurement:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel207.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel205
        '
        Me.XrLabel205.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel205.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)

    End Sub

End Class
