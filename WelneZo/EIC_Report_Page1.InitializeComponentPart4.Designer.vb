Partial Public Class EIC_Report_Page1
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        XrLabel282.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel282.ForeColor = System.Drawing.Color.White
        XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel282.Multiline = True
        XrLabel282.Name = "XrLabel282"
        XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel282.SizeF = New System.Drawing.SizeF(747.0513!, 23.00002!)
        XrLabel282.StylePriority.UseBackColor = False
        XrLabel282.StylePriority.UseBorders = False
        XrLabel282.StylePriority.UseFont = False
        XrLabel282.StylePriority.UseForeColor = False
        XrLabel282.StylePriority.UseTextAlignment = False
        XrLabel282.Text = "COMMENTS ON EXISTING INSTALLATION"
        XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel10
        '
        XrPanel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel10.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel281, XrLabel280, XrLabel278, XrLabel279, XrLabel276, XrLabel277, XrLabel274, XrLabel275, XrLabel272, XrLabel273, XrLabel270, XrLabel271, XrLabel268, XrLabel269, XrLabel267, XrLabel261, XrLabel262, XrLabel263, XrLabel264, XrLabel265, XrLabel254, XrLabel253, XrLabel251, XrLabel252, XrLabel250, XrLabel249, XrLabel248, XrLabel239, XrLabel236, XrLabel234, XrLine7, XrLabel242, XrLabel243, XrLabel240, XrLabel241, XrLabel238, XrLabel237, XrLabel235, XrLabel233, XrLabel231, XrLabel232, XrLabel227, XrLabel228, XrLabel229, XrLabel230, XrLabel225, XrLabel226, XrLabel223, XrLabel224, XrLabel222, XrLabel213, XrLabel214, XrLabel211, XrLabel212, XrLine6, XrLabel209, XrLabel210, XrLabel208, XrLabel207, XrLabel205, XrLabel206, XrLabel203, XrLabel204, XrLabel202, XrLine5, XrLabel200, XrLabel201, XrLine8, XrLabel256, XrLabel257, XrLabel258, XrLabel259, XrLabel266})
        XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0003019968!, 605.9999!)
        XrPanel10.Name = "XrPanel10"
        XrPanel10.SizeF = New System.Drawing.SizeF(747.9999!, 320.0!)
        XrPanel10.StylePriority.UseBackColor = False
        XrPanel10.StylePriority.UseBorders = False
        '
        'XrLabel281
        '
        XrLabel281.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel281.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Other]")})
        XrLabel281.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9995!, 304.0001!)
        XrLabel281.Name = "XrLabel281"
        XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel281.SizeF = New System.Drawing.SizeF(193.0001!, 14.24969!)
        XrLabel281.StylePriority.UseBackColor = False
        XrLabel281.StylePriority.UseBorders = False
        XrLabel281.StylePriority.UseFont = False
        XrLabel281.StylePriority.UseTextAlignment = False
        XrLabel281.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel280
        '
        XrLabel280.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel280.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel280.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 304.0833!)
        XrLabel280.Multiline = True
        XrLabel280.Name = "XrLabel280"
        XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel280.SizeF = New System.Drawing.SizeF(103.9999!, 14.16644!)
        XrLabel280.StylePriority.UseBorders = False
        XrLabel280.StylePriority.UseFont = False
        XrLabel280.StylePriority.UseTextAlignment = False
        XrLabel280.Text = "To other service(s):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel280.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel278
        '
        XrLabel278.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel278.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel278.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Lighting]")})
        XrLabel278.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel278.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 268.1664!)
        XrLabel278.Name = "XrLabel278"
        XrLabel278.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel278.SizeF = New System.Drawing.SizeF(28.00024!, 15.91663!)
        XrLabel278.StylePriority.UseBackColor = False
        XrLabel278.StylePriority.UseBorders = False
        XrLabel278.StylePriority.UseFont = False
        XrLabel278.StylePriority.UseTextAlignment = False
        XrLabel278.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel279
        '
        XrLabel279.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel279.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel279.LocationFloat = New DevExpress.Utils.PointFloat(591.9997!, 269.9166!)
        XrLabel279.Multiline = True
        XrLabel279.Name = "XrLabel279"
        XrLabel279.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel279.SizeF = New System.Drawing.SizeF(125.9999!, 14.16644!)
        XrLabel279.StylePriority.UseBorders = False
        XrLabel279.StylePriority.UseFont = False
        XrLabel279.StylePriority.UseTextAlignment = False
        XrLabel279.Text = "To lightning protection:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel279.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel276
        '
        XrLabel276.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel276.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel276.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Gas]")})
        XrLabel276.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel276.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 250.4162!)
        XrLabel276.Name = "XrLabel276"
        XrLabel276.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel276.SizeF = New System.Drawing.SizeF(28.00024!, 15.91663!)
        XrLabel276.StylePriority.UseBackColor = False
        XrLabel276.StylePriority.UseBorders = False
        XrLabel276.StylePriority.UseFont = False
        XrLabel276.StylePriority.UseTextAlignment = False
        XrLabel276.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel277
        '
        XrLabel277.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel277.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel277.LocationFloat = New DevExpress.Utils.PointFloat(591.9998!, 252.1664!)
        XrLabel277.Multiline = True
        XrLabel277.Name = "XrLabel277"
        XrLabel277.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel277.SizeF = New System.Drawing.SizeF(125.9999!, 14.16644!)
        XrLabel277.StylePriority.UseBorders = False
        XrLabel277.StylePriority.UseFont = False
        XrLabel277.StylePriority.UseTextAlignment = False
        XrLabel277.Text = "To gas installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel277.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel274
        '
        XrLabel274.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel274.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel274.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 288.0831!)
        XrLabel274.Multiline = True
        XrLabel274.Name = "XrLabel274"
        XrLabel274.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel274.SizeF = New System.Drawing.SizeF(122.0!, 13.99994!)
        XrLabel274.StylePriority.UseBorders = False
        XrLabel274.StylePriority.UseFont = False
        XrLabel274.StylePriority.UseTextAlignment = False
        XrLabel274.Text = "To structural steel:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel274.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel275
        '
        XrLabel275.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel275.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel275.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Stactural]")})
        XrLabel275.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel275.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 286.1663!)
        XrLabel275.Name = "XrLabel275"
        XrLabel275.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel275.SizeF = New System.Drawing.SizeF(28.87714!, 15.91666!)
        XrLabel275.StylePriority.UseBackColor = False
        XrLabel275.StylePriority.UseBorders = False
        XrLabel275.StylePriority.UseFont = False
        XrLabel275.StylePriority.UseTextAlignment = False
        XrLabel275.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel272
        '
        XrLabel272.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel272.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel272.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Oil]")})
        XrLabel272.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel272.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 268.1664!)
        XrLabel272.Name = "XrLabel272"
        XrLabel272.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel272.SizeF = New System.Drawing.SizeF(28.87714!, 15.91669!)
        XrLabel272.StylePriority.UseBackColor = False
        XrLabel272.StylePriority.UseBorders = False
        XrLabel272.StylePriority.UseFont = False
        XrLabel272.StylePriority.UseTextAlignment = False
        XrLabel272.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel273
        '
        XrLabel273.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel273.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel273.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 270.0831!)
        XrLabel273.Multiline = True
        XrLabel273.Name = "XrLabel273"
        XrLabel273.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel273.SizeF = New System.Drawing.SizeF(122.0!, 13.99994!)
        XrLabel273.StylePriority.UseBorders = False
        XrLabel273.StylePriority.UseFont = False
        XrLabel273.StylePriority.UseTextAlignment = False
        XrLabel273.Text = "To oil installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel273.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel270
        '
        XrLabel270.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel270.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel270.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Water]")})
        XrLabel270.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel270.LocationFloat = New DevExpress.Utils.PointFloat(551.9999!, 250.416!)
        XrLabel270.Name = "XrLabel270"
        XrLabel270.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel270.SizeF = New System.Drawing.SizeF(28.87714!, 15.91663!)
        XrLabel270.StylePriority.UseBackColor = False
        XrLabel270.StylePriority.UseBorders = False
        XrLabel270.StylePriority.UseFont = False
        XrLabel270.StylePriority.UseTextAlignment = False
        XrLabel270.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel271
        '
        XrLabel271.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel271.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel271.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 252.1664!)
        XrLabel271.Multiline = True
        XrLabel271.Name = "XrLabel271"
        XrLabel271.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel271.SizeF = New System.Drawing.SizeF(136.0!, 14.16644!)
        XrLabel271.StylePriority.UseBorders = False
        XrLabel271.StylePriority.UseFont = False
        XrLabel271.StylePriority.UseTextAlignment = False
        XrLabel271.Text = "To water installation pipes:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel271.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel268
        '
        XrLabel268.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel268.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel268.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorContinuity]")})
        XrLabel268.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel268.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 300.0001!)
        XrLabel268.Name = "XrLabel268"
        XrLabel268.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel268.SizeF = New System.Drawing.SizeF(32.00012!, 15.91666!)
        XrLabel268.StylePriority.UseBackColor = False
        XrLabel268.StylePriority.UseBorders = False
        XrLabel268.StylePriority.UseFont = False
        XrLabel268.StylePriority.UseTextAlignment = False
        XrLabel268.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel269
        '
        XrLabel269.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel269.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel269.LocationFloat = New DevExpress.Utils.PointFloat(295.9997!, 287.8336!)
        XrLabel269.Multiline = True
        XrLabel269.Name = "XrLabel269"
        XrLabel269.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel269.SizeF = New System.Drawing.SizeF(114.0!, 28.00003!)
        XrLabel269.StylePriority.UseBorders = False
        XrLabel269.StylePriority.UseFont = False
        XrLabel269.StylePriority.UseTextAlignment = False
        XrLabel269.Text = "Connection/continuity verified:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel269.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel267
        '
        XrLabel267.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel267.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel267.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorContinuity]")})
        XrLabel267.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel267.LocationFloat = New DevExpress.Utils.PointFloat(339.9997!, 267.9168!)
        XrLabel267.Name = "XrLabel267"
        XrLabel267.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel267.SizeF = New System.Drawing.SizeF(32.00012!, 15.91666!)
        XrLabel267.StylePriority.UseBackColor = False
        XrLabel267.StylePriority.UseBorders = False
        XrLabel267.StylePriority.UseFont = False
        XrLabel267.StylePriority.UseTextAlignment = False
        XrLabel267.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel261
        '
        XrLabel261.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel261.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel261.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorCSA]")})
        XrLabel261.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel261.LocationFloat = New DevExpress.Utils.PointFloat(219.9997!, 299.9169!)
        XrLabel261.Name = "XrLabel261"
        XrLabel261.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel261.SizeF = New System.Drawing.SizeF(60.0!, 15.91663!)
        XrLabel261.StylePriority.UseBackColor = False
        XrLabel261.StylePriority.UseBorders = False
        XrLabel261.StylePriority.UseFont = False
        XrLabel261.StylePriority.UseTextAlignment = False
        XrLabel261.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel261.TextFormatString = "{0}mm²"
        '
        'XrLabel262
        '
        XrLabel262.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel262.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel262.LocationFloat = New DevExpress.Utils.PointFloat(194.1893!, 300.0002!)
        XrLabel262.Multiline = True
        XrLabel262.Name = "XrLabel262"
        XrLabel262.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel262.SizeF = New System.Drawing.SizeF(25.81042!, 15.91669!)
        XrLabel262.StylePriority.UseBorders = False
        XrLabel262.StylePriority.UseFont = False
        XrLabel262.StylePriority.UseTextAlignment = False
        XrLabel262.Text = "csa:"
        XrLabel262.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel263
        '
        XrLabel263.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel263.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel263.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorMaterial]")})
        XrLabel263.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel263.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 300.0002!)
        XrLabel263.Name = "XrLabel263"
        XrLabel263.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel263.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        XrLabel263.StylePriority.UseBackColor = False
        XrLabel263.StylePriority.UseBorders = False
        XrLabel263.StylePriority.UseFont = False
        XrLabel263.StylePriority.UseTextAlignment = False
        XrLabel263.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel264
        '
        XrLabel264.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel264.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel264.LocationFloat = New DevExpress.Utils.PointFloat(1.999457!, 300.0001!)
        XrLabel264.Multiline = True
        XrLabel264.Name = "XrLabel264"
        XrLabel264.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel264.SizeF = New System.Drawing.SizeF(102.0002!, 15.99997!)
        XrLabel264.StylePriority.UseBorders = False
        XrLabel264.StylePriority.UseFont = False
        XrLabel264.StylePriority.UseTextAlignment = False
        XrLabel264.Text = "Conductor material:"
        XrLabel264.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel265
        '
        XrLabel265.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel265.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel265.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 285.7504!)
        XrLabel265.Name = "XrLabel265"
        XrLabel265.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel265.SizeF = New System.Drawing.SizeF(215.9998!, 14.24969!)
        XrLabel265.StylePriority.UseBorders = False
        XrLabel265.StylePriority.UseFont = False
        XrLabel265.StylePriority.UseTextAlignment = False
        XrLabel265.Text = "Main protective bonding conductors "
        XrLabel265.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel254
        '
        XrLabel254.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel254.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel254.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorCSA]")})
        XrLabel254.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel254.LocationFloat = New DevExpress.Utils.PointFloat(219.9997!, 267.8338!)
        XrLabel254.Name = "XrLabel254"
        XrLabel254.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel254.SizeF = New System.Drawing.SizeF(60.0!, 15.9166!)
        XrLabel254.StylePriority.UseBackColor = False
        XrLabel254.StylePriority.UseBorders = False
        XrLabel254.StylePriority.UseFont = False
        XrLabel254.StylePriority.UseTextAlignment = False
        XrLabel254.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel254.TextFormatString = "{0}mm²"
        '
        'XrLabel253
        '
        XrLabel253.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel253.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel253.LocationFloat = New DevExpress.Utils.PointFloat(194.1893!, 267.8337!)
        XrLabel253.Multiline = True
        XrLabel253.Name = "XrLabel253"
        XrLabel253.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel253.SizeF = New System.Drawing.SizeF(25.81042!, 15.99997!)
        XrLabel253.StylePriority.UseBorders = False
        XrLabel253.StylePriority.UseFont = False
        XrLabel253.StylePriority.UseTextAlignment = False
        XrLabel253.Text = "csa:"
        XrLabel253.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel251
        '
        XrLabel251.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel251.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel251.LocationFloat = New DevExpress.Utils.PointFloat(1.999484!, 267.9168!)
        XrLabel251.Multiline = True
        XrLabel251.Name = "XrLabel251"
        XrLabel251.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel251.SizeF = New System.Drawing.SizeF(102.0002!, 15.99997!)
        XrLabel251.StylePriority.UseBorders = False
        XrLabel251.StylePriority.UseFont = False
        XrLabel251.StylePriority.UseTextAlignment = False
        XrLabel251.Text = "Conductor material:"
        XrLabel251.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel252
        '
        XrLabel252.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel252.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel252.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorMaterial]")})
        XrLabel252.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel252.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 267.9168!)
        XrLabel252.Name = "XrLabel252"
        XrLabel252.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel252.SizeF = New System.Drawing.SizeF(87.99998!, 15.91664!)
        XrLabel252.StylePriority.UseBackColor = False
        XrLabel252.StylePriority.UseBorders = False
        XrLabel252.StylePriority.UseFont = False
        XrLabel252.StylePriority.UseTextAlignment = False
        XrLabel252.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel250
        '
        XrLabel250.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel250.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel250.LocationFloat = New DevExpress.Utils.PointFloat(1.999887!, 251.7504!)
        XrLabel250.Name = "XrLabel250"
        XrLabel250.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel250.SizeF = New System.Drawing.SizeF(109.9998!, 16.16643!)
        XrLabel250.StylePriority.UseBorders = False
        XrLabel250.StylePriority.UseFont = False
        XrLabel250.StylePriority.UseTextAlignment = False
        XrLabel250.Text = "Earthing conductor"
        XrLabel250.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel249
        '
        XrLabel249.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel249.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel249.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 234.1662!)
        XrLabel249.Name = "XrLabel249"
        XrLabel249.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel249.SizeF = New System.Drawing.SizeF(330.0002!, 15.83386!)
        XrLabel249.StylePriority.UseBorders = False
        XrLabel249.StylePriority.UseFont = False
        XrLabel249.StylePriority.UseTextAlignment = False
        XrLabel249.Text = "Bonding of extraneous-conductive parts "
        XrLabel249.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel248
        '
        XrLabel248.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel248.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel248.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 234.1663!)
        XrLabel248.Name = "XrLabel248"
        XrLabel248.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel248.SizeF = New System.Drawing.SizeF(281.9998!, 15.83372!)
        XrLabel248.StylePriority.UseBorders = False
        XrLabel248.StylePriority.UseFont = False
        XrLabel248.StylePriority.UseTextAlignment = False
        XrLabel248.Text = "Earthing and Protective Bonding Conductors "
        XrLabel248.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel239
        '
        XrLabel239.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel239.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel239.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_mA]")})
        XrLabel239.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel239.LocationFloat = New DevExpress.Utils.PointFloat(671.9997!, 170.0837!)
        XrLabel239.Name = "XrLabel239"
        XrLabel239.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel239.SizeF = New System.Drawing.SizeF(74.00031!, 15.91658!)
        XrLabel239.StylePriority.UseBackColor = False
        XrLabel239.StylePriority.UseBorders = False
        XrLabel239.StylePriority.UseFont = False
        XrLabel239.StylePriority.UseTextAlignment = False
        XrLabel239.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel239.TextFormatString = "{0}mA"
        '
        'XrLabel236
        '
        XrLabel236.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel236.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel236.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsCSA]")})
        XrLabel236.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(431.9997!, 202.0002!)
        XrLabel236.Name = "XrLabel236"
        XrLabel236.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel236.SizeF = New System.Drawing.SizeF(110.0!, 15.91664!)
        XrLabel236.StylePriority.UseBackColor = False
        XrLabel236.StylePriority.UseBorders = False
        XrLabel236.StylePriority.UseFont = False
        XrLabel236.StylePriority.UseTextAlignment = False
        XrLabel236.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel236.TextFormatString = "{0}mm²"
        '
        'XrLabel234
        '
        XrLabel234.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel234.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel234.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsMaterial]")})
        XrLabel234.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(431.9997!, 168.0!)
        XrLabel234.Name = "XrLabel234"
        XrLabel234.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel234.SizeF = New System.Drawing.SizeF(110.0!, 15.91661!)
        XrLabel234.StylePriority.UseBackColor = False
        XrLabel234.StylePriority.UseBorders = False
        XrLabel234.StylePriority.UseFont = False
        XrLabel234.StylePriority.UseTextAlignment = False
        XrLabel234.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine7
        '
        XrLine7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine7.ForeColor = System.Drawing.Color.DarkGray
        XrLine7.LocationFloat = New DevExpress.Utils.PointFloat(1.999616!, 230.1663!)
        XrLine7.Name = "XrLine7"
        XrLine7.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        XrLine7.StylePriority.UseBorders = False
        XrLine7.StylePriority.UseForeColor = False
        '
        'XrLabel242
        '
        XrLabel242.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel242.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel242.LocationFloat = New DevExpress.Utils.PointFloat(549.9966!, 204.0836!)
        XrLabel242.Multiline = True
        XrLabel242.Name = "XrLabel242"
        XrLabel242.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel242.SizeF = New System.Drawing.SizeF(98.00323!, 26.0826!)
        XrLabel242.StylePriority.UseBorders = False
        XrLabel242.StylePriority.UseFont = False
        XrLabel242.StylePriority.UseTextAlignment = False
        XrLabel242.Text = "Measured operating time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel242.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel243
        '
        XrLabel243.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel243.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel243.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay_at_IDN]")})
        XrLabel243.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel243.LocationFloat = New DevExpress.Utils.PointFloat(671.9997!, 214.2496!)
        XrLabel243.Name = "XrLabel243"
        XrLabel243.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel243.SizeF = New System.Drawing.SizeF(73.30481!, 15.91658!)
        XrLabel243.StylePriority.UseBackColor = False
        XrLabel243.StylePriority.UseBorders = False
        XrLabel243.StylePriority.UseFont = False
        XrLabel243.StylePriority.UseTextAlignment = False
        XrLabel243.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel243.TextFormatString = "{0}ms"
        '
        'XrLabel240
        '
        XrLabel240.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel240.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel240.LocationFloat = New DevExpress.Utils.PointFloat(550.6984!, 188.0836!)
        XrLabel240.Multiline = True
        XrLabel240.Name = "XrLabel240"
        XrLabel240.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel240.SizeF = New System.Drawing.SizeF(121.0092!, 15.99997!)
        XrLabel240.StylePriority.UseBorders = False
        XrLabel240.StylePriority.UseFont = False
        XrLabel240.StylePriority.UseTextAlignment = False
        XrLabel240.Text = "Rated time delay:"
        XrLabel240.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel241
        '
        XrLabel241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel241.Borders = DevExpress.XtraPrinting.BorderSide.None
    End Sub

End Class
