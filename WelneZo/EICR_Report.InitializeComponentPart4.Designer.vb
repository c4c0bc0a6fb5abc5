Partial Class EICR_Report

    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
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
        Me.XrLabel276.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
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
        Me.XrLabel270.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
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
        Me.XrLabel268.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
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
        Me.XrLabel261.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.XrLabel263.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel263.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 300.0002!)
        Me.XrLabel263.Name = "XrLabel263"
        Me.XrLabel263.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel264.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel265.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel254.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel253.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel251.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel252.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel250.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel249.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel248.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel248.SizeF = New System.Drawing.SizeF(281.9998!, 15.83372!)
        Me.XrLabel248.StylePriority.UseBorders = False
        Me.XrLabel248.StylePriority.UseFont = False
        Me.XrLabel248.StylePriority.UseTextAlignment = False
        Me.XrLabel248.Text = "Earthing and Protective Bonding Conductors "
        Me.XrLabel248.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel239
        '
        Me.XrLabel239.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel239.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel239.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_mA]")})
        Me.XrLabel239.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel239.LocationFloat = New DevExpress.Utils.PointFloat(671.9996!, 170.0838!)
        Me.XrLabel239.Name = "XrLabel239"
        Me.XrLabel239.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel239.SizeF = New System.Drawing.SizeF(69.96112!, 15.91656!)
        Me.XrLabel239.StylePriority.UseBackColor = False
        Me.XrLabel239.StylePriority.UseBorders = False
        Me.XrLabel239.StylePriority.UseFont = False
        Me.XrLabel239.StylePriority.UseTextAlignment = False
        Me.XrLabel239.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel239.TextFormatString = "{0}mA"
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
        Me.XrLabel242.LocationFloat = New DevExpress.Utils.PointFloat(549.9965!, 204.0836!)
        Me.XrLabel242.Multiline = True
        Me.XrLabel242.Name = "XrLabel242"
        Me.XrLabel242.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel242.SizeF = New System.Drawing.SizeF(121.7079!, 26.08267!)
        Me.XrLabel242.StylePriority.UseBorders = False
        Me.XrLabel242.StylePriority.UseFont = False
        Me.XrLabel242.StylePriority.UseTextAlignment = False
        Me.XrLabel242.Text = "Measured" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "operating time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel242.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel243
        '
        Me.XrLabel243.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel243.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel243.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay_at_IDN]")})
        Me.XrLabel243.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel243.LocationFloat = New DevExpress.Utils.PointFloat(671.9996!, 214.2496!)
        Me.XrLabel243.Name = "XrLabel243"
        Me.XrLabel243.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel243.SizeF = New System.Drawing.SizeF(69.99982!, 15.91656!)
        Me.XrLabel243.StylePriority.UseBackColor = False
        Me.XrLabel243.StylePriority.UseBorders = False
        Me.XrLabel243.StylePriority.UseFont = False
        Me.XrLabel243.StylePriority.UseTextAlignment = False
        Me.XrLabel243.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel243.TextFormatString = "{0}ms"
        '
        'XrLabel240
        '
        Me.XrLabel240.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel240.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel240.LocationFloat = New DevExpress.Utils.PointFloat(550.6984!, 188.0836!)
        Me.XrLabel240.Multiline = True
        Me.XrLabel240.Name = "XrLabel240"
        Me.XrLabel240.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel241.LocationFloat = New DevExpress.Utils.PointFloat(671.9996!, 188.0836!)
        Me.XrLabel241.Name = "XrLabel241"
        Me.XrLabel241.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel241.SizeF = New System.Drawing.SizeF(69.96118!, 15.91669!)
        Me.XrLabel241.StylePriority.UseBackColor = False
        Me.XrLabel241.StylePriority.UseBorders = False
        Me.XrLabel241.StylePriority.UseFont = False
        Me.XrLabel241.StylePriority.UseTextAlignment = False
        Me.XrLabel241.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel241.TextFormatString = "{0}ms"
        '
        'XrLabel238
        '
        Me.XrLabel238.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel238.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel238.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 160.0838!)
        Me.XrLabel238.Multiline = True
        Me.XrLabel238.Name = "XrLabel238"
        Me.XrLabel238.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel237.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel237.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 142.0002!)
        Me.XrLabel237.Name = "XrLabel237"
        Me.XrLabel237.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel235.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel235.LocationFloat = New DevExpress.Utils.PointFloat(379.9997!, 185.9167!)
        Me.XrLabel235.Multiline = True
        Me.XrLabel235.Name = "XrLabel235"
        Me.XrLabel235.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel233.LocationFloat = New DevExpress.Utils.PointFloat(379.9995!, 152.0828!)
        Me.XrLabel233.Multiline = True
        Me.XrLabel233.Name = "XrLabel233"
        Me.XrLabel233.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel231.LocationFloat = New DevExpress.Utils.PointFloat(185.4319!, 206.0!)
        Me.XrLabel231.Multiline = True
        Me.XrLabel231.Name = "XrLabel231"
        Me.XrLabel231.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel232.LocationFloat = New DevExpress.Utils.PointFloat(277.4316!, 206.0001!)
        Me.XrLabel232.Name = "XrLabel232"
        Me.XrLabel232.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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

    End Sub

End Class
