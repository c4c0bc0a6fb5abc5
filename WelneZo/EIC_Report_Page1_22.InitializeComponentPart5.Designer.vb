Partial Class EIC_Report_Page1_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'XrLabel239
        '
        Me.XrLabel239.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel239.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 178.0002!)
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
        Me.XrLabel236.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(437.9997!, 202.0001!)
        Me.XrLabel236.Name = "XrLabel236"
        Me.XrLabel236.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(437.9997!, 167.9998!)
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
        Me.XrLine7.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 230.1663!)
        Me.XrLine7.Name = "XrLine7"
        Me.XrLine7.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine7.StylePriority.UseBorders = False
        Me.XrLine7.StylePriority.UseForeColor = False
        '
        'XrLabel242
        '
        Me.XrLabel242.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel242.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel242.LocationFloat = New DevExpress.Utils.PointFloat(549.9966!, 214.2498!)
        Me.XrLabel242.Multiline = True
        Me.XrLabel242.Name = "XrLabel242"
        Me.XrLabel242.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel242.SizeF = New System.Drawing.SizeF(130.6996!, 15.91644!)
        Me.XrLabel242.StylePriority.UseBorders = False
        Me.XrLabel242.StylePriority.UseFont = False
        Me.XrLabel242.StylePriority.UseTextAlignment = False
        Me.XrLabel242.Text = "Measured operating time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel242.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel243
        '
        Me.XrLabel243.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel243.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel243.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay_at_IDN]")})
        Me.XrLabel243.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel243.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 214.2498!)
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
        Me.XrLabel240.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel240.LocationFloat = New DevExpress.Utils.PointFloat(549.9966!, 198.0001!)
        Me.XrLabel240.Multiline = True
        Me.XrLabel240.Name = "XrLabel240"
        Me.XrLabel240.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel240.SizeF = New System.Drawing.SizeF(121.0092!, 15.99997!)
        Me.XrLabel240.StylePriority.UseBorders = False
        Me.XrLabel240.StylePriority.UseFont = False
        Me.XrLabel240.StylePriority.UseTextAlignment = False
        Me.XrLabel240.Text = "Rated time delay:"
        Me.XrLabel240.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel241
        '
        Me.XrLabel241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel241.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel241.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay]")})
        Me.XrLabel241.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel241.LocationFloat = New DevExpress.Utils.PointFloat(680.6959!, 196.0002!)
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
        Me.XrLabel238.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel238.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 171.9174!)
        Me.XrLabel238.Multiline = True
        Me.XrLabel238.Name = "XrLabel238"
        Me.XrLabel238.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel238.SizeF = New System.Drawing.SizeF(121.7079!, 26.08264!)
        Me.XrLabel238.StylePriority.UseBorders = False
        Me.XrLabel238.StylePriority.UseFont = False
        Me.XrLabel238.StylePriority.UseTextAlignment = False
        Me.XrLabel238.Text = "Rated residual operating current (l∆n):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel238.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel237
        '
        Me.XrLabel237.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel237.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel237.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 142.0001!)
        Me.XrLabel237.Name = "XrLabel237"
        Me.XrLabel237.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel237.SizeF = New System.Drawing.SizeF(181.9999!, 12.0!)
        Me.XrLabel237.StylePriority.UseBorders = False
        Me.XrLabel237.StylePriority.UseFont = False
        Me.XrLabel237.StylePriority.UseTextAlignment = False
        Me.XrLabel237.Text = "If RCD main switch: "
        Me.XrLabel237.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel235
        '
        Me.XrLabel235.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel235.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel235.LocationFloat = New DevExpress.Utils.PointFloat(385.9998!, 185.9167!)
        Me.XrLabel235.Multiline = True
        Me.XrLabel235.Name = "XrLabel235"
        Me.XrLabel235.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel235.SizeF = New System.Drawing.SizeF(97.99994!, 34.08383!)
        Me.XrLabel235.StylePriority.UseBorders = False
        Me.XrLabel235.StylePriority.UseFont = False
        Me.XrLabel235.StylePriority.UseTextAlignment = False
        Me.XrLabel235.Text = "Supply conductors csa:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel235.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel233
        '
        Me.XrLabel233.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel233.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel233.LocationFloat = New DevExpress.Utils.PointFloat(385.9995!, 152.0826!)
        Me.XrLabel233.Multiline = True
        Me.XrLabel233.Name = "XrLabel233"
        Me.XrLabel233.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel233.SizeF = New System.Drawing.SizeF(98.00009!, 31.99992!)
        Me.XrLabel233.StylePriority.UseBorders = False
        Me.XrLabel233.StylePriority.UseFont = False
        Me.XrLabel233.StylePriority.UseTextAlignment = False
        Me.XrLabel233.Text = "Supply conductors material:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel233.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel231
        '
        Me.XrLabel231.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel231.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel231.LocationFloat = New DevExpress.Utils.PointFloat(226.0025!, 206.0834!)
        Me.XrLabel231.Multiline = True
        Me.XrLabel231.Name = "XrLabel231"
        Me.XrLabel231.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel231.SizeF = New System.Drawing.SizeF(91.99981!, 15.99998!)
        Me.XrLabel231.StylePriority.UseBorders = False
        Me.XrLabel231.StylePriority.UseFont = False
        Me.XrLabel231.StylePriority.UseTextAlignment = False
        Me.XrLabel231.Text = "Voltage rating:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel231.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel232
        '
        Me.XrLabel232.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel232.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel232.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceVoltageRating]")})
        Me.XrLabel232.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel232.LocationFloat = New DevExpress.Utils.PointFloat(320.0009!, 206.0834!)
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
        Me.XrLabel227.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel227.LocationFloat = New DevExpress.Utils.PointFloat(319.9996!, 162.0001!)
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
        Me.XrLabel228.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel228.LocationFloat = New DevExpress.Utils.PointFloat(226.0007!, 162.0002!)
        Me.XrLabel228.Multiline = True
        Me.XrLabel228.Name = "XrLabel228"
        Me.XrLabel228.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel228.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)
        Me.XrLabel228.StylePriority.UseBorders = False
        Me.XrLabel228.StylePriority.UseFont = False
        Me.XrLabel228.StylePriority.UseTextAlignment = False
        Me.XrLabel228.Text = "Current rating:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel228.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel229
        '
        Me.XrLabel229.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel229.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel229.LocationFloat = New DevExpress.Utils.PointFloat(226.0009!, 178.0006!)
        Me.XrLabel229.Multiline = True
        Me.XrLabel229.Name = "XrLabel229"
        Me.XrLabel229.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel229.SizeF = New System.Drawing.SizeF(91.99983!, 26.08273!)
        Me.XrLabel229.StylePriority.UseBorders = False
        Me.XrLabel229.StylePriority.UseFont = False
        Me.XrLabel229.StylePriority.UseTextAlignment = False
        Me.XrLabel229.Text = "Fuse/device rating or setting:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel229.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel230
        '
        Me.XrLabel230.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel230.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel230.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceRating]")})
        Me.XrLabel230.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel230.LocationFloat = New DevExpress.Utils.PointFloat(319.9996!, 188.1666!)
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
        Me.XrLabel225.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel225.LocationFloat = New DevExpress.Utils.PointFloat(1.999871!, 205.9998!)
        Me.XrLabel225.Multiline = True
        Me.XrLabel225.Name = "XrLabel225"
        Me.XrLabel225.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel225.SizeF = New System.Drawing.SizeF(91.99981!, 15.99998!)
        Me.XrLabel225.StylePriority.UseBorders = False
        Me.XrLabel225.StylePriority.UseFont = False
        Me.XrLabel225.StylePriority.UseTextAlignment = False
        Me.XrLabel225.Text = "Number of poles:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel225.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel226
        '
        Me.XrLabel226.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel226.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel226.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainPoles]")})
        Me.XrLabel226.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel226.LocationFloat = New DevExpress.Utils.PointFloat(93.99969!, 205.9999!)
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
        Me.XrLabel223.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel223.LocationFloat = New DevExpress.Utils.PointFloat(1.999617!, 188.0834!)
        Me.XrLabel223.Multiline = True
        Me.XrLabel223.Name = "XrLabel223"
        Me.XrLabel223.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel223.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)
        Me.XrLabel223.StylePriority.UseBorders = False
        Me.XrLabel223.StylePriority.UseFont = False
        Me.XrLabel223.StylePriority.UseTextAlignment = False
        Me.XrLabel223.Text = "Type BS(EN): "
        Me.XrLabel223.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel224
        '
        Me.XrLabel224.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel224.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel224.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainBSEN]")})
        Me.XrLabel224.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel224.LocationFloat = New DevExpress.Utils.PointFloat(93.99969!, 188.0834!)
        Me.XrLabel224.Name = "XrLabel224"
        Me.XrLabel224.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel224.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        Me.XrLabel224.StylePriority.UseBackColor = False
        Me.XrLabel224.StylePriority.UseBorders = False
        Me.XrLabel224.StylePriority.UseFont = False
        Me.XrLabel224.StylePriority.UseTextAlignment = False
        Me.XrLabel224.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel222
        '
        Me.XrLabel222.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel222.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel222.LocationFloat = New DevExpress.Utils.PointFloat(1.999871!, 142.0001!)
        Me.XrLabel222.Name = "XrLabel222"
        Me.XrLabel222.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel222.SizeF = New System.Drawing.SizeF(281.9998!, 14.0!)
        Me.XrLabel222.StylePriority.UseBorders = False
        Me.XrLabel222.StylePriority.UseFont = False
        Me.XrLabel222.StylePriority.UseTextAlignment = False
        Me.XrLabel222.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        Me.XrLabel222.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel213
        '
        Me.XrLabel213.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel213.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel213.LocationFloat = New DevExpress.Utils.PointFloat(255.9997!, 118.0002!)
        Me.XrLabel213.Multiline = True
        Me.XrLabel213.Name = "XrLabel213"
        Me.XrLabel213.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel213.SizeF = New System.Drawing.SizeF(231.3048!, 15.91667!)
        Me.XrLabel213.StylePriority.UseBorders = False
        Me.XrLabel213.StylePriority.UseFont = False
        Me.XrLabel213.StylePriority.UseTextAlignment = False
        Me.XrLabel213.Text = " Protective measure(s) against electric shock:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel213.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel214
        '
        Me.XrLabel214.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel214.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel214.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_ProtectiveMeasuresAgainstElectricShock]")})
        Me.XrLabel214.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel214.LocationFloat = New DevExpress.Utils.PointFloat(489.3046!, 118.0001!)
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
        Me.XrLabel211.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel211.LocationFloat = New DevExpress.Utils.PointFloat(3.304532!, 118.0001!)
        Me.XrLabel211.Name = "XrLabel211"
        Me.XrLabel211.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel211.SizeF = New System.Drawing.SizeF(138.0002!, 15.91666!)
        Me.XrLabel211.StylePriority.UseBorders = False
        Me.XrLabel211.StylePriority.UseFont = False
        Me.XrLabel211.StylePriority.UseTextAlignment = False
        Me.XrLabel211.Text = "Maximum Demand (Load):"
        Me.XrLabel211.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel212
        '
        Me.XrLabel212.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel212.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel212.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MaxDemandLoad_Result]")})
        Me.XrLabel212.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel212.LocationFloat = New DevExpress.Utils.PointFloat(141.3047!, 117.9165!)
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
        Me.XrLine6.LocationFloat = New DevExpress.Utils.PointFloat(1.999703!, 138.0!)
        Me.XrLine6.Name = "XrLine6"
        Me.XrLine6.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine6.StylePriority.UseBorders = False
        Me.XrLine6.StylePriority.UseForeColor = False
        '
        'XrLabel209
        '
        Me.XrLabel209.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel209.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel209.LocationFloat = New DevExpress.Utils.PointFloat(391.9997!, 51.99985!)
        Me.XrLabel209.Multiline = True
        Me.XrLabel209.Name = "XrLabel209"
        Me.XrLabel209.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel209.SizeF = New System.Drawing.SizeF(76.00003!, 17.91679!)
        Me.XrLabel209.StylePriority.UseBorders = False
        Me.XrLabel209.StylePriority.UseFont = False
        Me.XrLabel209.StylePriority.UseTextAlignment = False
        Me.XrLabel209.Text = "Location:"
        Me.XrLabel209.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel210
        '
        Me.XrLabel210.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel210.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel210.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeLocation]")})
        Me.XrLabel210.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel210.LocationFloat = New DevExpress.Utils.PointFloat(467.9998!, 51.99985!)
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
        Me.XrLabel208.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel208.LocationFloat = New DevExpress.Utils.PointFloat(467.9997!, 92.08351!)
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
        Me.XrLabel207.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel207.LocationFloat = New DevExpress.Utils.PointFloat(389.9998!, 81.99996!)
        Me.XrLabel207.Multiline = True
        Me.XrLabel207.Name = "XrLabel207"
        Me.XrLabel207.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel207.SizeF = New System.Drawing.SizeF(77.99991!, 26.00021!)
        Me.XrLabel207.StylePriority.UseBorders = False
        Me.XrLabel207.StylePriority.UseFont = False
        Me.XrLabel207.StylePriority.UseTextAlignment = False
        Me.XrLabel207.Text = "Method of measurement:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel207.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel205
        '
        Me.XrLabel205.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel205.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel205.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 79.99992!)
        Me.XrLabel205.Multiline = True
        Me.XrLabel205.Name = "XrLabel205"
        Me.XrLabel205.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel205.SizeF = New System.Drawing.SizeF(91.99995!, 28.00007!)
        Me.XrLabel205.StylePriority.UseBorders = False
        Me.XrLabel205.StylePriority.UseFont = False
        Me.XrLabel205.StylePriority.UseTextAlignment = False
        Me.XrLabel205.Text = "Resistance" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "to Earth:"
        Me.XrLabel205.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel206
        '
        Me.XrLabel206.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel206.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel206.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeResistance]")})
        Me.XrLabel206.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel206.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 92.08329!)
        Me.XrLabel206.Name = "XrLabel206"
        Me.XrLabel206.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel206.SizeF = New System.Drawing.SizeF(134.0001!, 15.91662!)
        Me.XrLabel206.StylePriority.UseBackColor = False
        Me.XrLabel206.StylePriority.UseBorders = False
        Me.XrLabel206.StylePriority.UseFont = False
        Me.XrLabel206.StylePriority.UseTextAlignment = False
        Me.XrLabel206.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel206.TextFormatString = "{0}Ω"
        '
        'XrLabel203
        '
        Me.XrLabel203.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel203.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel203.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 51.99999!)
        Me.XrLabel203.Multiline = True
        Me.XrLabel203.Name = "XrLabel203"
        Me.XrLabel203.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel203.SizeF = New System.Drawing.SizeF(91.99998!, 27.99993!)
        Me.XrLabel203.StylePriority.UseBorders = False
        Me.XrLabel203.StylePriority.UseFont = False
        Me.XrLabel203.StylePriority.UseTextAlignment = False
        Me.XrLabel203.Text = "Type (e.g rod(s)," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tape etc):"
        Me.XrLabel203.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel204
        '
        Me.XrLabel204.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel204.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel204.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeType]")})
        Me.XrLabel204.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel204.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 64.08335!)
        Me.XrLabel204.Name = "XrLabel204"
        Me.XrLabel204.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel204.SizeF = New System.Drawing.SizeF(134.0001!, 15.91666!)
        Me.XrLabel204.StylePriority.UseBackColor = False
        Me.XrLabel204.StylePriority.UseBorders = False
        Me.XrLabel204.StylePriority.UseFont = False
        Me.XrLabel204.StylePriority.UseTextAlignment = False
        Me.XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel202
        '
        Me.XrLabel202.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel202.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel202.LocationFloat = New DevExpress.Utils.PointFloat(151.9997!, 26.00004!)
        Me.XrLabel202.Multiline = True
        Me.XrLabel202.Name = "XrLabel202"
        Me.XrLabel202.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel202.SizeF = New System.Drawing.SizeF(589.9999!, 18.00001!)
        Me.XrLabel202.StylePriority.UseBorders = False
        Me.XrLabel202.StylePriority.UseFont = False
        Me.XrLabel202.StylePriority.UseTextAlignment = False
        Me.XrLabel202.Text = "Details of Installation Earth Electrode (where applicable)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel202.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine5
        '
        Me.XrLine5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine5.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(1.999626!, 110.0!)
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine5.StylePriority.UseBorders = False
        Me.XrLine5.StylePriority.UseForeColor = False
        '
        'XrLabel200
        '
        Me.XrLabel200.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel200.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel200.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MeansOfEarthing_EarthingElectrode_Result]")})

    End Sub

End Class
