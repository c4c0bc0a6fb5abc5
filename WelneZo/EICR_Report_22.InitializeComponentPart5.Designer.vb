Partial Public Class EICR_Report_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'XrLabel240
        '
        Me.XrLabel240.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel241
        '
        Me.XrLabel241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel241.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel241.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay]")})
        Me.XrLabel241.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel241.LocationFloat = New DevExpress.Utils.PointFloat(671.9995!, 188.0835!)
        Me.XrLabel241.Name = "XrLabel241"
        Me.XrLabel241.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel241.SizeF = New System.Drawing.SizeF(51.99988!, 15.91669!)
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
        Me.XrLabel238.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 160.0838!)
        Me.XrLabel238.Multiline = True
        Me.XrLabel238.Name = "XrLabel238"
        Me.XrLabel238.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel238.SizeF = New System.Drawing.SizeF(121.7079!, 26.08267!)
        Me.XrLabel238.StylePriority.UseBorders = False
        Me.XrLabel238.StylePriority.UseFont = False
        Me.XrLabel238.StylePriority.UseTextAlignment = False
        Me.XrLabel238.Text = "Rated residual operating current (l∆n):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel238.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel237
        '
        Me.XrLabel237.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel237.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel237.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 114.0001!)
        Me.XrLabel237.Name = "XrLabel237"
        Me.XrLabel237.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel237.SizeF = New System.Drawing.SizeF(181.9999!, 17.99991!)
        Me.XrLabel237.StylePriority.UseBorders = False
        Me.XrLabel237.StylePriority.UseFont = False
        Me.XrLabel237.StylePriority.UseTextAlignment = False
        Me.XrLabel237.Text = "If RCD main switch: "
        Me.XrLabel237.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel235
        '
        Me.XrLabel235.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel235.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel235.LocationFloat = New DevExpress.Utils.PointFloat(379.9997!, 185.9167!)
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
        Me.XrLabel233.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel233.LocationFloat = New DevExpress.Utils.PointFloat(379.9995!, 152.0828!)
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
        Me.XrLabel231.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel231.LocationFloat = New DevExpress.Utils.PointFloat(185.4319!, 206.0!)
        Me.XrLabel231.Multiline = True
        Me.XrLabel231.Name = "XrLabel231"
        Me.XrLabel231.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel231.SizeF = New System.Drawing.SizeF(91.99981!, 15.99998!)
        Me.XrLabel231.StylePriority.UseBorders = False
        Me.XrLabel231.StylePriority.UseFont = False
        Me.XrLabel231.StylePriority.UseTextAlignment = False
        Me.XrLabel231.Text = "Voltage rating:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) &
    Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel231.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel232
        '
        Me.XrLabel232.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel232.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel232.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceVoltageRating]")})
        Me.XrLabel232.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel232.LocationFloat = New DevExpress.Utils.PointFloat(277.4316!, 206.0001!)
        Me.XrLabel232.Name = "XrLabel232"
        Me.XrLabel232.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel232.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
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
        Me.XrLabel227.LocationFloat = New DevExpress.Utils.PointFloat(277.4303!, 161.9169!)
        Me.XrLabel227.Name = "XrLabel227"
        Me.XrLabel227.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel227.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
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
        Me.XrLabel228.LocationFloat = New DevExpress.Utils.PointFloat(185.4302!, 161.9169!)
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
        Me.XrLabel229.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel229.LocationFloat = New DevExpress.Utils.PointFloat(185.4304!, 177.9172!)
        Me.XrLabel229.Multiline = True
        Me.XrLabel229.Name = "XrLabel229"
        Me.XrLabel229.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel229.SizeF = New System.Drawing.SizeF(91.99983!, 26.08273!)
        Me.XrLabel229.StylePriority.UseBorders = False
        Me.XrLabel229.StylePriority.UseFont = False
        Me.XrLabel229.StylePriority.UseTextAlignment = False
        Me.XrLabel229.Text = "Fuse/device rating or setting:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) &
    Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel229.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel230
        '
        Me.XrLabel230.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel230.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel230.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MainFuseDeviceRating]")})
        Me.XrLabel230.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel230.LocationFloat = New DevExpress.Utils.PointFloat(277.4303!, 188.0834!)
        Me.XrLabel230.Name = "XrLabel230"
        Me.XrLabel230.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel230.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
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
        Me.XrLabel225.LocationFloat = New DevExpress.Utils.PointFloat(1.999894!, 187.9998!)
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
        Me.XrLabel226.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel226.LocationFloat = New DevExpress.Utils.PointFloat(93.99959!, 188.0!)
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
        Me.XrLabel223.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 162.0001!)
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
        Me.XrLabel224.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel224.LocationFloat = New DevExpress.Utils.PointFloat(93.99971!, 162.0001!)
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
        Me.XrLabel222.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel222.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 114.0!)
        Me.XrLabel222.Name = "XrLabel222"
        Me.XrLabel222.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel222.SizeF = New System.Drawing.SizeF(281.9998!, 18.00003!)
        Me.XrLabel222.StylePriority.UseBorders = False
        Me.XrLabel222.StylePriority.UseFont = False
        Me.XrLabel222.StylePriority.UseTextAlignment = False
        Me.XrLabel222.Text = "Main Switch / Switch-Fuse / Circuit-Breaker / RCD "
        Me.XrLabel222.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel209
        '
        Me.XrLabel209.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel209.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel209.LocationFloat = New DevExpress.Utils.PointFloat(387.9994!, 51.99988!)
        Me.XrLabel209.Multiline = True
        Me.XrLabel209.Name = "XrLabel209"
        Me.XrLabel209.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel209.SizeF = New System.Drawing.SizeF(67.99963!, 17.91681!)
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
        Me.XrLabel210.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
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
        Me.XrLabel208.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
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
        Me.XrLabel207.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel207.LocationFloat = New DevExpress.Utils.PointFloat(387.9994!, 81.99988!)
        Me.XrLabel207.Multiline = True
        Me.XrLabel207.Name = "XrLabel207"
        Me.XrLabel207.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel207.SizeF = New System.Drawing.SizeF(75.99957!, 26.00024!)
        Me.XrLabel207.StylePriority.UseBorders = False
        Me.XrLabel207.StylePriority.UseFont = False
        Me.XrLabel207.StylePriority.UseTextAlignment = False
        Me.XrLabel207.Text = "Method of measurement:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel207.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel205
        '
        Me.XrLabel205.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel205.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel205.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 80.0!)
        Me.XrLabel205.Multiline = True
        Me.XrLabel205.Name = "XrLabel205"
        Me.XrLabel205.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel205.SizeF = New System.Drawing.SizeF(89.99962!, 28.00006!)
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
        Me.XrLabel206.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel206.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 92.08331!)
        Me.XrLabel206.Name = "XrLabel206"
        Me.XrLabel206.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel206.SizeF = New System.Drawing.SizeF(131.9998!, 15.91663!)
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
        Me.XrLabel203.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel203.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 51.99994!)
        Me.XrLabel203.Multiline = True
        Me.XrLabel203.Name = "XrLabel203"
        Me.XrLabel203.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel203.SizeF = New System.Drawing.SizeF(89.99965!, 27.99988!)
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
        Me.XrLabel204.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel204.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 64.08325!)
        Me.XrLabel204.Name = "XrLabel204"
        Me.XrLabel204.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel204.SizeF = New System.Drawing.SizeF(131.9998!, 15.91675!)
        Me.XrLabel204.StylePriority.UseBackColor = False
        Me.XrLabel204.StylePriority.UseBorders = False
        Me.XrLabel204.StylePriority.UseFont = False
        Me.XrLabel204.StylePriority.UseTextAlignment = False
        Me.XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel202
        '
        Me.XrLabel202.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel202.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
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
        Me.XrLabel200.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel200.LocationFloat = New DevExpress.Utils.PointFloat(93.99959!, 92.08345!)
        Me.XrLabel200.Name = "XrLabel200"
        Me.XrLabel200.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel200.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel200.StylePriority.UseBackColor = False
        Me.XrLabel200.StylePriority.UseBorders = False
        Me.XrLabel200.StylePriority.UseFont = False
        Me.XrLabel200.StylePriority.UseTextAlignment = False
        Me.XrLabel200.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel201
        '
        Me.XrLabel201.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel201.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel201.LocationFloat = New DevExpress.Utils.PointFloat(1.999632!, 80.00012!)
        Me.XrLabel201.Multiline = True
        Me.XrLabel201.Name = "XrLabel201"
        Me.XrLabel201.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel201.SizeF = New System.Drawing.SizeF(89.99998!, 28.00006!)
        Me.XrLabel201.StylePriority.UseBorders = False
        Me.XrLabel201.StylePriority.UseFont = False
        Me.XrLabel201.StylePriority.UseTextAlignment = False
        Me.XrLabel201.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "earth electrode:"
        Me.XrLabel201.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine8
        '
        Me.XrLine8.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine8.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine8.LineDirection = DevExpress.XtraReports.UI.LineDirection.Vertical
        Me.XrLine8.LocationFloat = New DevExpress.Utils.PointFloat(137.9997!, 22.99977!)
        Me.XrLine8.Name = "XrLine8"
        Me.XrLine8.SizeF = New System.Drawing.SizeF(7.999985!, 87.00029!)
        Me.XrLine8.StylePriority.UseBorders = False
        Me.XrLine8.StylePriority.UseForeColor = False
        '
        'XrLabel256
        '
        Me.XrLabel256.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel256.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel256.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MeansOfEarthing_Distributor_Result]")})
        Me.XrLabel256.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel256.LocationFloat = New DevExpress.Utils.PointFloat(93.99971!, 64.08332!)
        Me.XrLabel256.Name = "XrLabel256"
        Me.XrLabel256.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel256.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel256.StylePriority.UseBackColor = False
        Me.XrLabel256.StylePriority.UseBorders = False
        Me.XrLabel256.StylePriority.UseFont = False
        Me.XrLabel256.StylePriority.UseTextAlignment = False
        Me.XrLabel256.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel257
        '
        Me.XrLabel257.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel257.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel257.LocationFloat = New DevExpress.Utils.PointFloat(1.999759!, 52.0!)
        Me.XrLabel257.Multiline = True
        Me.XrLabel257.Name = "XrLabel257"
        Me.XrLabel257.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel257.SizeF = New System.Drawing.SizeF(89.99998!, 28.00006!)
        Me.XrLabel257.StylePriority.UseBorders = False
        Me.XrLabel257.StylePriority.UseFont = False
        Me.XrLabel257.StylePriority.UseTextAlignment = False
        Me.XrLabel257.Text = "Distributor's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "facility: "
        Me.XrLabel257.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel258
        '
        Me.XrLabel258.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel258.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel258.LocationFloat = New DevExpress.Utils.PointFloat(1.999749!, 26.00005!)
        Me.XrLabel258.Name = "XrLabel258"
        Me.XrLabel258.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel258.SizeF = New System.Drawing.SizeF(101.9999!, 17.99998!)
        Me.XrLabel258.StylePriority.UseBorders = False
        Me.XrLabel258.StylePriority.UseFont = False
        Me.XrLabel258.StylePriority.UseTextAlignment = False
        Me.XrLabel258.Text = "Means of Earthing "
        Me.XrLabel258.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel259
        '
        Me.XrLabel259.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel259.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel259.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel259.ForeColor = System.Drawing.Color.White
        Me.XrLabel259.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel259.Multiline = True
        Me.XrLabel259.Name = "XrLabel259"
        Me.XrLabel259.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel259.SizeF = New System.Drawing.SizeF(747.9998!, 22.99989!)
        Me.XrLabel259.StylePriority.UseBackColor = False
        Me.XrLabel259.StylePriority.UseBorders = False
        Me.XrLabel259.StylePriority.UseFont = False
        Me.XrLabel259.StylePriority.UseForeColor = False
        Me.XrLabel259.StylePriority.UseTextAlignment = False
        Me.XrLabel259.Text = "SECTION L. PARTICULARS OF INSTALLATION REFERRED TO IN THE REPORT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel259.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel266
        '
        Me.XrLabel266.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel266.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel266.LocationFloat = New DevExpress.Utils.PointFloat(295.9997!, 255.7504!)
        Me.XrLabel266.Multiline = True
        Me.XrLabel266.Name = "XrLabel266"
        Me.XrLabel266.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel266.SizeF = New System.Drawing.SizeF(114.0!, 28.00003!)
        Me.XrLabel266.StylePriority.UseBorders = False
        Me.XrLabel266.StylePriority.UseFont = False
        Me.XrLabel266.StylePriority.UseTextAlignment = False
        Me.XrLabel266.Text = "Connection/continuity verified:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel266.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel9
        '
        Me.XrPanel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrPanel9.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel221, Me.XrLabel220, Me.XrLabel219, Me.XrLabel218, Me.XrLabel217, Me.XrLabel216, Me.XrLabel198, Me.XrLabel199, Me.XrLabel196, Me.XrLabel197, Me.XrLabel194, Me.XrLabel195, Me.XrLabel192, Me.XrLabel193, Me.XrLabel191, Me.XrLine4, Me.XrLabel189, Me.XrLabel190, Me.XrLabel187, Me.XrLabel188, Me.XrLabel185, Me.XrLabel186, Me.XrLabel183, Me.XrLabel184, Me.XrLabel181, Me.XrLabel182, Me.XrLabel180, Me.XrLabel177, Me.XrLabel179, Me.XrLabel176, Me.XrLabel174, Me.XrLabel175, Me.XrLine3, Me.XrLine2, Me.XrLabel172, Me.XrLabel173, Me.XrLabel170, Me.XrLabel171, Me.XrLabel168, Me.XrLabel169, Me.XrLabel165, Me.XrLabel167, Me.XrLabel166, Me.XrLabel164, Me.XrLabel162, Me.XrLabel163, Me.XrLabel158, Me.XrLabel159, Me.XrLabel160, Me.XrLabel161, Me.XrLabel156, Me.XrLabel157, Me.XrLabel154, Me.XrLabel155, Me.XrLabel152, Me.XrLabel153, Me.XrLabel151, Me.XrLine1, Me.XrLabel149, Me.XrLabel150, Me.XrLabel147, Me.XrLabel148, Me.XrLabel145, Me.XrLabel146, Me.XrLabel143, Me.XrLabel144, Me.XrLabel142, Me.XrLabel141, Me.XrLabel140, Me.XrLabel178})
        Me.XrPanel9.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828!, 482.0!)
        Me.XrPanel9.Name = "XrPanel9"
        Me.XrPanel9.SizeF = New System.Drawing.SizeF(747.9998!, 203.9999!)
        Me.XrPanel9.StylePriority.UseBackColor = False
        Me.XrPanel9.StylePriority.UseBorders = False
        '
        'XrLabel221
        '
        Me.XrLabel221.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel221.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel221.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        Me.XrLabel221.LocationFloat = New DevExpress.Utils.PointFloat(507.3047!, 132.0!)
        Me.XrLabel221.Name = "XrLabel221"
        Me.XrLabel221.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel221.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        Me.XrLabel221.StylePriority.UseBackColor = False
        Me.XrLabel221.StylePriority.UseBorders = False
        Me.XrLabel221.StylePriority.UseFont = False
        Me.XrLabel221.StylePriority.UseTextAlignment = False
        Me.XrLabel221.Text = "(2)"
        Me.XrLabel221.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel220
        '
        Me.XrLabel220.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel220.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel220.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        Me.XrLabel220.LocationFloat = New DevExpress.Utils.PointFloat(507.3047!, 100.0!)
        Me.XrLabel220.Name = "XrLabel220"
        Me.XrLabel220.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel220.SizeF = New System.Drawing.SizeF(14.00006!, 9.916672!)
        Me.XrLabel220.StylePriority.UseBackColor = False
        Me.XrLabel220.StylePriority.UseBorders = False
        Me.XrLabel220.StylePriority.UseFont = False
        Me.XrLabel220.StylePriority.UseTextAlignment = False
        Me.XrLabel220.Text = "(2)"
        Me.XrLabel220.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel219
        '
        Me.XrLabel219.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel219.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel219.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        Me.XrLabel219.LocationFloat = New DevExpress.Utils.PointFloat(507.3047!, 70.0!)
        Me.XrLabel219.Name = "XrLabel219"
        Me.XrLabel219.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel219.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        Me.XrLabel219.StylePriority.UseBackColor = False
        Me.XrLabel219.StylePriority.UseBorders = False
    End Sub
End Class
