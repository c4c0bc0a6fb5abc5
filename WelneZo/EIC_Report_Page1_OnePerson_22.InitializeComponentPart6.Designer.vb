Partial Class EIC_Report_Page1_OnePerson_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Me.XrLabel268.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel268.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 300.0001!)
        Me.XrLabel268.Name = "XrLabel268"
        Me.XrLabel268.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel269.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel267.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel267.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorContinuity]")})
        Me.XrLabel267.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel267.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 267.9168!)
        Me.XrLabel267.Name = "XrLabel267"
        Me.XrLabel267.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel261.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel261.LocationFloat = New DevExpress.Utils.PointFloat(219.9997!, 299.9169!)
        Me.XrLabel261.Name = "XrLabel261"
        Me.XrLabel261.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel262.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel263.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel263.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 300.0002!)
        Me.XrLabel263.Name = "XrLabel263"
        Me.XrLabel263.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel263.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        Me.XrLabel263.StylePriority.UseBackColor = False
        Me.XrLabel263.StylePriority.UseBorders = False
        Me.XrLabel263.StylePriority.UseFont = False
        Me.XrLabel263.StylePriority.UseTextAlignment = False
        Me.XrLabel263.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel264
        '
        Me.XrLabel264.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel264.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel264.LocationFloat = New DevExpress.Utils.PointFloat(1.999457!, 300.0001!)
        Me.XrLabel264.Multiline = True
        Me.XrLabel264.Name = "XrLabel264"
        Me.XrLabel264.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel264.SizeF = New System.Drawing.SizeF(102.0002!, 15.99997!)
        Me.XrLabel264.StylePriority.UseBorders = False
        Me.XrLabel264.StylePriority.UseFont = False
        Me.XrLabel264.StylePriority.UseTextAlignment = False
        Me.XrLabel264.Text = "Conductor material:"
        Me.XrLabel264.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel265
        '
        Me.XrLabel265.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel265.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel265.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 285.7504!)
        Me.XrLabel265.Name = "XrLabel265"
        Me.XrLabel265.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel265.SizeF = New System.Drawing.SizeF(215.9998!, 14.24969!)
        Me.XrLabel265.StylePriority.UseBorders = False
        Me.XrLabel265.StylePriority.UseFont = False
        Me.XrLabel265.StylePriority.UseTextAlignment = False
        Me.XrLabel265.Text = "Main protective bonding conductors "
        Me.XrLabel265.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel254
        '
        Me.XrLabel254.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel254.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel254.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorCSA]")})
        Me.XrLabel254.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel254.LocationFloat = New DevExpress.Utils.PointFloat(219.9997!, 267.8338!)
        Me.XrLabel254.Name = "XrLabel254"
        Me.XrLabel254.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel254.SizeF = New System.Drawing.SizeF(60.0!, 15.9166!)
        Me.XrLabel254.StylePriority.UseBackColor = False
        Me.XrLabel254.StylePriority.UseBorders = False
        Me.XrLabel254.StylePriority.UseFont = False
        Me.XrLabel254.StylePriority.UseTextAlignment = False
        Me.XrLabel254.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel254.TextFormatString = "{0}mm²"
        '
        'XrLabel253
        '
        Me.XrLabel253.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel253.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel253.LocationFloat = New DevExpress.Utils.PointFloat(194.1893!, 267.8337!)
        Me.XrLabel253.Multiline = True
        Me.XrLabel253.Name = "XrLabel253"
        Me.XrLabel253.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel253.SizeF = New System.Drawing.SizeF(25.81042!, 15.99997!)
        Me.XrLabel253.StylePriority.UseBorders = False
        Me.XrLabel253.StylePriority.UseFont = False
        Me.XrLabel253.StylePriority.UseTextAlignment = False
        Me.XrLabel253.Text = "csa:"
        Me.XrLabel253.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel251
        '
        Me.XrLabel251.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel251.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel251.LocationFloat = New DevExpress.Utils.PointFloat(1.999484!, 267.9168!)
        Me.XrLabel251.Multiline = True
        Me.XrLabel251.Name = "XrLabel251"
        Me.XrLabel251.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel251.SizeF = New System.Drawing.SizeF(102.0002!, 15.99997!)
        Me.XrLabel251.StylePriority.UseBorders = False
        Me.XrLabel251.StylePriority.UseFont = False
        Me.XrLabel251.StylePriority.UseTextAlignment = False
        Me.XrLabel251.Text = "Conductor material:"
        Me.XrLabel251.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel252
        '
        Me.XrLabel252.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel252.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel252.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorMaterial]")})
        Me.XrLabel252.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.XrLabel250.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel250.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 251.7504!)
        Me.XrLabel250.Name = "XrLabel250"
        Me.XrLabel250.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel250.SizeF = New System.Drawing.SizeF(109.9998!, 16.16643!)
        Me.XrLabel250.StylePriority.UseBorders = False
        Me.XrLabel250.StylePriority.UseFont = False
        Me.XrLabel250.StylePriority.UseTextAlignment = False
        Me.XrLabel250.Text = "Earthing conductor"
        Me.XrLabel250.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel249
        '
        Me.XrLabel249.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel249.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel249.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 234.1662!)
        Me.XrLabel249.Name = "XrLabel249"
        Me.XrLabel249.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel249.SizeF = New System.Drawing.SizeF(330.0002!, 15.83386!)
        Me.XrLabel249.StylePriority.UseBorders = False
        Me.XrLabel249.StylePriority.UseFont = False
        Me.XrLabel249.StylePriority.UseTextAlignment = False
        Me.XrLabel249.Text = "Bonding of extraneous-conductive parts "
        Me.XrLabel249.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel248
        '
        Me.XrLabel248.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel248.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel248.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 234.1663!)
        Me.XrLabel248.Name = "XrLabel248"
        Me.XrLabel248.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel248.SizeF = New System.Drawing.SizeF(281.9998!, 15.83372!)
        Me.XrLabel248.StylePriority.UseBorders = False
        Me.XrLabel248.StylePriority.UseFont = False
        Me.XrLabel248.StylePriority.UseTextAlignment = False
        Me.XrLabel248.Text = "Earthing and Protective Bonding Conductors "
        Me.XrLabel248.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel236
        '
        Me.XrLabel236.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel236.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel236.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsCSA]")})
        Me.XrLabel236.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(435.9998!, 202.0004!)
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
        Me.XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(435.9998!, 168.0002!)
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
        'XrLabel235
        '
        Me.XrLabel235.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel235.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel235.LocationFloat = New DevExpress.Utils.PointFloat(383.9999!, 185.9168!)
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
        Me.XrLabel233.LocationFloat = New DevExpress.Utils.PointFloat(383.9996!, 152.0829!)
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
        Me.XrLabel231.LocationFloat = New DevExpress.Utils.PointFloat(232.0015!, 210.0001!)
        Me.XrLabel231.Multiline = True
        Me.XrLabel231.Name = "XrLabel231"
        Me.XrLabel231.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel231.SizeF = New System.Drawing.SizeF(85.99828!, 15.99997!)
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
        Me.XrLabel232.LocationFloat = New DevExpress.Utils.PointFloat(317.9998!, 210.0002!)
        Me.XrLabel232.Name = "XrLabel232"
        Me.XrLabel232.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel232.SizeF = New System.Drawing.SizeF(60.56796!, 15.91663!)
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
        Me.XrLabel227.LocationFloat = New DevExpress.Utils.PointFloat(317.9985!, 165.917!)
        Me.XrLabel227.Name = "XrLabel227"
        Me.XrLabel227.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel227.SizeF = New System.Drawing.SizeF(60.56799!, 15.91663!)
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
        Me.XrLabel228.LocationFloat = New DevExpress.Utils.PointFloat(231.9997!, 165.917!)
        Me.XrLabel228.Multiline = True
        Me.XrLabel228.Name = "XrLabel228"
        Me.XrLabel228.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel228.SizeF = New System.Drawing.SizeF(85.99854!, 15.99991!)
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
        Me.XrLabel229.LocationFloat = New DevExpress.Utils.PointFloat(232.0!, 181.9173!)
        Me.XrLabel229.Multiline = True
        Me.XrLabel229.Name = "XrLabel229"
        Me.XrLabel229.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel229.SizeF = New System.Drawing.SizeF(85.99828!, 26.08273!)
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
        Me.XrLabel230.LocationFloat = New DevExpress.Utils.PointFloat(317.9985!, 192.0836!)
        Me.XrLabel230.Name = "XrLabel230"
        Me.XrLabel230.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel230.SizeF = New System.Drawing.SizeF(60.56799!, 15.91663!)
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
        Me.XrLabel225.LocationFloat = New DevExpress.Utils.PointFloat(3.304775!, 207.9999!)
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
        Me.XrLabel226.LocationFloat = New DevExpress.Utils.PointFloat(95.3046!, 208.0001!)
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
        Me.XrLabel223.LocationFloat = New DevExpress.Utils.PointFloat(3.999559!, 190.0002!)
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
        Me.XrLabel224.LocationFloat = New DevExpress.Utils.PointFloat(95.99963!, 190.0002!)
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
        Me.XrLabel222.LocationFloat = New DevExpress.Utils.PointFloat(1.999894!, 142.0001!)
        Me.XrLabel222.Name = "XrLabel222"
        Me.XrLabel222.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel222.SizeF = New System.Drawing.SizeF(281.9998!, 12.00012!)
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
    End Sub

End Class
