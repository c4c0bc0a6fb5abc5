Partial Class EIC_Report_Page1_All
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        '
        'XrLabel149
        '
        Me.XrLabel149.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel149.StylePriority.UseBackColor = False
        Me.XrLabel149.StylePriority.UseBorders = False
        Me.XrLabel149.StylePriority.UseFont = False
        Me.XrLabel149.StylePriority.UseTextAlignment = False
        Me.XrLabel149.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel150
        '
        Me.XrLabel150.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel150.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel150.LocationFloat = New DevExpress.Utils.PointFloat(1.999939!, 164.0!)
        Me.XrLabel150.Name = "XrLabel150"
        Me.XrLabel150.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel150.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel150.StylePriority.UseBorders = False
        Me.XrLabel150.StylePriority.UseFont = False
        Me.XrLabel150.StylePriority.UseTextAlignment = False
        Me.XrLabel150.Text = "IT"
        Me.XrLabel150.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel147
        '
        Me.XrLabel147.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel147.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel147.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TT]")})
        Me.XrLabel147.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
        Me.XrLabel147.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 136.0!)
        Me.XrLabel147.Name = "XrLabel147"
        Me.XrLabel147.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel147.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel147.StylePriority.UseBackColor = False
        Me.XrLabel147.StylePriority.UseBorders = False
        Me.XrLabel147.StylePriority.UseFont = False
        Me.XrLabel147.StylePriority.UseTextAlignment = False
        Me.XrLabel147.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel148
        '
        Me.XrLabel148.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel148.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel148.LocationFloat = New DevExpress.Utils.PointFloat(1.999691!, 136.0!)
        Me.XrLabel148.Name = "XrLabel148"
        Me.XrLabel148.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel148.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel148.StylePriority.UseBorders = False
        Me.XrLabel148.StylePriority.UseFont = False
        Me.XrLabel148.StylePriority.UseTextAlignment = False
        Me.XrLabel148.Text = "TT"
        Me.XrLabel148.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel145
        '
        Me.XrLabel145.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel145.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel145.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNC]")})
        Me.XrLabel145.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
        Me.XrLabel145.LocationFloat = New DevExpress.Utils.PointFloat(51.99974!, 108.0!)
        Me.XrLabel145.Name = "XrLabel145"
        Me.XrLabel145.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel145.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel145.StylePriority.UseBackColor = False
        Me.XrLabel145.StylePriority.UseBorders = False
        Me.XrLabel145.StylePriority.UseFont = False
        Me.XrLabel145.StylePriority.UseTextAlignment = False
        Me.XrLabel145.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel146
        '
        Me.XrLabel146.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel146.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel146.LocationFloat = New DevExpress.Utils.PointFloat(1.999674!, 108.0!)
        Me.XrLabel146.Name = "XrLabel146"
        Me.XrLabel146.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel146.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel146.StylePriority.UseBorders = False
        Me.XrLabel146.StylePriority.UseFont = False
        Me.XrLabel146.StylePriority.UseTextAlignment = False
        Me.XrLabel146.Text = "TN-C"
        Me.XrLabel146.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel143
        '
        Me.XrLabel143.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel143.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel143.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNCS]")})
        Me.XrLabel143.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
        Me.XrLabel143.LocationFloat = New DevExpress.Utils.PointFloat(51.99974!, 80.00002!)
        Me.XrLabel143.Name = "XrLabel143"
        Me.XrLabel143.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel143.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel143.StylePriority.UseBackColor = False
        Me.XrLabel143.StylePriority.UseBorders = False
        Me.XrLabel143.StylePriority.UseFont = False
        Me.XrLabel143.StylePriority.UseTextAlignment = False
        Me.XrLabel143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel144
        '
        Me.XrLabel144.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel144.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel144.LocationFloat = New DevExpress.Utils.PointFloat(1.999705!, 80.00002!)
        Me.XrLabel144.Name = "XrLabel144"
        Me.XrLabel144.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel144.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel144.StylePriority.UseBorders = False
        Me.XrLabel144.StylePriority.UseFont = False
        Me.XrLabel144.StylePriority.UseTextAlignment = False
        Me.XrLabel144.Text = "TN-C-S"
        Me.XrLabel144.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel142
        '
        Me.XrLabel142.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel142.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel142.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNS]")})
        Me.XrLabel142.Font = New System.Drawing.Font("DejaVu Sans", 9.0!)
        Me.XrLabel142.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 52.0!)
        Me.XrLabel142.Name = "XrLabel142"
        Me.XrLabel142.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel142.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel142.StylePriority.UseBackColor = False
        Me.XrLabel142.StylePriority.UseBorders = False
        Me.XrLabel142.StylePriority.UseFont = False
        Me.XrLabel142.StylePriority.UseTextAlignment = False
        Me.XrLabel142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel141
        '
        Me.XrLabel141.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel141.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(1.999754!, 52.0!)
        Me.XrLabel141.Name = "XrLabel141"
        Me.XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel141.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel141.StylePriority.UseBorders = False
        Me.XrLabel141.StylePriority.UseFont = False
        Me.XrLabel141.StylePriority.UseTextAlignment = False
        Me.XrLabel141.Text = "TN-S"
        Me.XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel140
        '
        Me.XrLabel140.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel140.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(1.99975!, 26.00007!)
        Me.XrLabel140.Name = "XrLabel140"
        Me.XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel140.SizeF = New System.Drawing.SizeF(89.99999!, 25.99994!)
        Me.XrLabel140.StylePriority.UseBorders = False
        Me.XrLabel140.StylePriority.UseFont = False
        Me.XrLabel140.StylePriority.UseTextAlignment = False
        Me.XrLabel140.Text = "Earthing Arrangements"
        Me.XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel178
        '
        Me.XrLabel178.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel178.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel178.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel178.ForeColor = System.Drawing.Color.White
        Me.XrLabel178.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel178.Multiline = True
        Me.XrLabel178.Name = "XrLabel178"
        Me.XrLabel178.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel178.SizeF = New System.Drawing.SizeF(748.0001!, 22.99999!)
        Me.XrLabel178.StylePriority.UseBackColor = False
        Me.XrLabel178.StylePriority.UseBorders = False
        Me.XrLabel178.StylePriority.UseFont = False
        Me.XrLabel178.StylePriority.UseForeColor = False
        Me.XrLabel178.StylePriority.UseTextAlignment = False
        Me.XrLabel178.Text = "SUPPLY CHARACTERISTICS AND EARTHING ARRANGEMENTS" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel178.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel8
        '
        Me.XrPanel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel8.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel8.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel130, Me.XrLabel131, Me.XrLabel132, Me.XrLabel133, Me.XrLabel134, Me.XrLabel135, Me.XrLabel136, Me.XrLabel137, Me.XrLabel138, Me.XrLabel139, Me.XrLabel129, Me.XrLabel128, Me.XrLabel127, Me.XrLabel118, Me.XrLabel119, Me.XrLabel120, Me.XrLabel121, Me.XrLabel122, Me.XrLabel123, Me.XrLabel124, Me.XrLabel125, Me.XrLabel126, Me.XrLabel106, Me.XrLabel107, Me.XrLabel111, Me.XrLabel112, Me.XrLabel113, Me.XrLabel114, Me.XrLabel115, Me.XrLabel116, Me.XrLabel117, Me.XrLabel88, Me.XrLabel99, Me.XrLabel68, Me.XrLabel79, Me.XrLabel58, Me.XrLabel45, Me.XrLabel29, Me.XrLabel108, Me.XrLabel109, Me.XrLabel110})
        Me.XrPanel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel8.Name = "XrPanel8"
        Me.XrPanel8.SizeF = New System.Drawing.SizeF(748.0!, 397.9999!)
        Me.XrPanel8.StylePriority.UseBackColor = False
        Me.XrPanel8.StylePriority.UseBorders = False
        '
        'XrLabel130
        '
        Me.XrLabel130.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel130.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel130.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_postcode]")})
        Me.XrLabel130.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel130.LocationFloat = New DevExpress.Utils.PointFloat(327.3016!, 373.0!)
        Me.XrLabel130.Name = "XrLabel130"
        Me.XrLabel130.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel130.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel130.StylePriority.UseBackColor = False
        Me.XrLabel130.StylePriority.UseBorders = False
        Me.XrLabel130.StylePriority.UseFont = False
        Me.XrLabel130.StylePriority.UseTextAlignment = False
        Me.XrLabel130.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        Me.XrLabel130.TextFormatString = "Postcode: {0}"
        '
        'XrLabel131
        '
        Me.XrLabel131.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel131.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel131.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_tel]")})
        Me.XrLabel131.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel131.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 373.0!)
        Me.XrLabel131.Name = "XrLabel131"
        Me.XrLabel131.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel131.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel131.StylePriority.UseBackColor = False
        Me.XrLabel131.StylePriority.UseBorders = False
        Me.XrLabel131.StylePriority.UseFont = False
        Me.XrLabel131.StylePriority.UseTextAlignment = False
        Me.XrLabel131.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel132
        '
        Me.XrLabel132.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel132.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel132.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 373.0!)
        Me.XrLabel132.Multiline = True
        Me.XrLabel132.Name = "XrLabel132"
        Me.XrLabel132.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel132.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        Me.XrLabel132.StylePriority.UseBorders = False
        Me.XrLabel132.StylePriority.UseFont = False
        Me.XrLabel132.StylePriority.UseTextAlignment = False
        Me.XrLabel132.Text = "Telephone Number:"
        Me.XrLabel132.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel133
        '
        Me.XrLabel133.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel133.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel133.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 340.9999!)
        Me.XrLabel133.Multiline = True
        Me.XrLabel133.Name = "XrLabel133"
        Me.XrLabel133.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel133.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        Me.XrLabel133.StylePriority.UseBorders = False
        Me.XrLabel133.StylePriority.UseFont = False
        Me.XrLabel133.StylePriority.UseTextAlignment = False
        Me.XrLabel133.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel133.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel134
        '
        Me.XrLabel134.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel134.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel134.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_reg]")})
        Me.XrLabel134.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel134.LocationFloat = New DevExpress.Utils.PointFloat(589.9999!, 340.9999!)
        Me.XrLabel134.Name = "XrLabel134"
        Me.XrLabel134.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel134.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        Me.XrLabel134.StylePriority.UseBackColor = False
        Me.XrLabel134.StylePriority.UseBorders = False
        Me.XrLabel134.StylePriority.UseFont = False
        Me.XrLabel134.StylePriority.UseTextAlignment = False
        Me.XrLabel134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel135
        '
        Me.XrLabel135.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel135.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel135.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection]")})
        Me.XrLabel135.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel135.LocationFloat = New DevExpress.Utils.PointFloat(187.9999!, 318.0!)
        Me.XrLabel135.Name = "XrLabel135"
        Me.XrLabel135.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel135.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        Me.XrLabel135.StylePriority.UseBackColor = False
        Me.XrLabel135.StylePriority.UseBorders = False
        Me.XrLabel135.StylePriority.UseFont = False
        Me.XrLabel135.StylePriority.UseTextAlignment = False
        Me.XrLabel135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel136
        '
        Me.XrLabel136.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel136.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel136.LocationFloat = New DevExpress.Utils.PointFloat(106.0!, 318.0!)
        Me.XrLabel136.Name = "XrLabel136"
        Me.XrLabel136.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel136.SizeF = New System.Drawing.SizeF(80.69514!, 19.00001!)
        Me.XrLabel136.StylePriority.UseBorders = False
        Me.XrLabel136.StylePriority.UseFont = False
        Me.XrLabel136.StylePriority.UseTextAlignment = False
        Me.XrLabel136.Text = " Trading Title:"
        Me.XrLabel136.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel137
        '
        Me.XrLabel137.BackColor = System.Drawing.Color.Gray
        Me.XrLabel137.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel137.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel137.ForeColor = System.Drawing.Color.White
        Me.XrLabel137.LocationFloat = New DevExpress.Utils.PointFloat(0.0001011473!, 306.9999!)
        Me.XrLabel137.Multiline = True
        Me.XrLabel137.Name = "XrLabel137"
        Me.XrLabel137.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel137.SizeF = New System.Drawing.SizeF(105.9999!, 30.0!)
        Me.XrLabel137.StylePriority.UseBackColor = False
        Me.XrLabel137.StylePriority.UseBorders = False
        Me.XrLabel137.StylePriority.UseFont = False
        Me.XrLabel137.StylePriority.UseForeColor = False
        Me.XrLabel137.StylePriority.UseTextAlignment = False
        Me.XrLabel137.Text = "Inspection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Testing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel138
        '
        Me.XrLabel138.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel138.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(3.304814!, 340.9999!)
        Me.XrLabel138.Name = "XrLabel138"
        Me.XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel138.SizeF = New System.Drawing.SizeF(50.69516!, 15.91668!)
        Me.XrLabel138.StylePriority.UseBorders = False
        Me.XrLabel138.StylePriority.UseFont = False
        Me.XrLabel138.StylePriority.UseTextAlignment = False
        Me.XrLabel138.Text = "Address:"
        Me.XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel139
        '
        Me.XrLabel139.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel139.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel139.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_address]")})
        Me.XrLabel139.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(55.99997!, 340.9999!)
        Me.XrLabel139.Multiline = True
        Me.XrLabel139.Name = "XrLabel139"
        Me.XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel139.SizeF = New System.Drawing.SizeF(424.0!, 51.00006!)
        Me.XrLabel139.StylePriority.UseBackColor = False
        Me.XrLabel139.StylePriority.UseBorders = False
        Me.XrLabel139.StylePriority.UseFont = False
        Me.XrLabel139.StylePriority.UseTextAlignment = False
        Me.XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel129
        '
        Me.XrLabel129.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel129.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel129.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_postcode]")})
        Me.XrLabel129.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel129.LocationFloat = New DevExpress.Utils.PointFloat(327.3016!, 282.0!)
        Me.XrLabel129.Name = "XrLabel129"
        Me.XrLabel129.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel129.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel129.StylePriority.UseBackColor = False
        Me.XrLabel129.StylePriority.UseBorders = False
        Me.XrLabel129.StylePriority.UseFont = False
        Me.XrLabel129.StylePriority.UseTextAlignment = False
        Me.XrLabel129.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        Me.XrLabel129.TextFormatString = "Postcode: {0}"
        '
        'XrLabel128
        '
        Me.XrLabel128.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel128.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel128.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_postcode]")})
        Me.XrLabel128.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel128.LocationFloat = New DevExpress.Utils.PointFloat(327.3018!, 185.0!)
        Me.XrLabel128.Name = "XrLabel128"
        Me.XrLabel128.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel128.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel128.StylePriority.UseBackColor = False
        Me.XrLabel128.StylePriority.UseBorders = False
        Me.XrLabel128.StylePriority.UseFont = False
        Me.XrLabel128.StylePriority.UseTextAlignment = False
        Me.XrLabel128.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        Me.XrLabel128.TextFormatString = "Postcode: {0}"
        '
        'XrLabel127
        '
        Me.XrLabel127.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel127.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel127.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_postcode]")})
        Me.XrLabel127.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel127.LocationFloat = New DevExpress.Utils.PointFloat(327.3016!, 88.99995!)
        Me.XrLabel127.Name = "XrLabel127"
        Me.XrLabel127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel127.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel127.StylePriority.UseBackColor = False
        Me.XrLabel127.StylePriority.UseBorders = False
        Me.XrLabel127.StylePriority.UseFont = False
        Me.XrLabel127.StylePriority.UseTextAlignment = False
        Me.XrLabel127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        Me.XrLabel127.TextFormatString = "Postcode: {0}"
        '
        'XrLabel118
        '
        Me.XrLabel118.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel118.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel118.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_tel]")})
        Me.XrLabel118.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel118.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 282.0!)
        Me.XrLabel118.Name = "XrLabel118"
        Me.XrLabel118.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel118.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel118.StylePriority.UseBackColor = False
        Me.XrLabel118.StylePriority.UseBorders = False
        Me.XrLabel118.StylePriority.UseFont = False
        Me.XrLabel118.StylePriority.UseTextAlignment = False
        Me.XrLabel118.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel119
        '
        Me.XrLabel119.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel119.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel119.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 282.0!)
        Me.XrLabel119.Multiline = True
        Me.XrLabel119.Name = "XrLabel119"
        Me.XrLabel119.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel119.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        Me.XrLabel119.StylePriority.UseBorders = False
        Me.XrLabel119.StylePriority.UseFont = False
        Me.XrLabel119.StylePriority.UseTextAlignment = False
        Me.XrLabel119.Text = "Telephone Number:"
        Me.XrLabel119.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel120
        '
        Me.XrLabel120.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel120.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel120.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 250.0!)
        Me.XrLabel120.Multiline = True
        Me.XrLabel120.Name = "XrLabel120"
        Me.XrLabel120.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel120.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        Me.XrLabel120.StylePriority.UseBorders = False
        Me.XrLabel120.StylePriority.UseFont = False
        Me.XrLabel120.StylePriority.UseTextAlignment = False
        Me.XrLabel120.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel120.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel121
        '
        Me.XrLabel121.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel121.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel121.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_reg]")})
        Me.XrLabel121.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel121.LocationFloat = New DevExpress.Utils.PointFloat(589.9999!, 250.0!)
        Me.XrLabel121.Name = "XrLabel121"
        Me.XrLabel121.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel121.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        Me.XrLabel121.StylePriority.UseBackColor = False
        Me.XrLabel121.StylePriority.UseBorders = False
        Me.XrLabel121.StylePriority.UseFont = False
        Me.XrLabel121.StylePriority.UseTextAlignment = False
        Me.XrLabel121.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel122
        '
        Me.XrLabel122.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel122.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel122.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction]")})
        Me.XrLabel122.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel122.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 227.0!)
        Me.XrLabel122.Name = "XrLabel122"
        Me.XrLabel122.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel122.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        Me.XrLabel122.StylePriority.UseBackColor = False
        Me.XrLabel122.StylePriority.UseBorders = False
        Me.XrLabel122.StylePriority.UseFont = False
        Me.XrLabel122.StylePriority.UseTextAlignment = False
        Me.XrLabel122.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel123
        '
        Me.XrLabel123.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel123.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel123.LocationFloat = New DevExpress.Utils.PointFloat(106.0!, 227.0!)
        Me.XrLabel123.Name = "XrLabel123"
        Me.XrLabel123.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel123.SizeF = New System.Drawing.SizeF(80.69514!, 19.00001!)
        Me.XrLabel123.StylePriority.UseBorders = False
        Me.XrLabel123.StylePriority.UseFont = False
        Me.XrLabel123.StylePriority.UseTextAlignment = False
        Me.XrLabel123.Text = " Trading Title:"
        Me.XrLabel123.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel124
        '
        Me.XrLabel124.BackColor = System.Drawing.Color.Gray
        Me.XrLabel124.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel124.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel124.ForeColor = System.Drawing.Color.White
        Me.XrLabel124.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 216.0!)
        Me.XrLabel124.Name = "XrLabel124"
        Me.XrLabel124.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel124.SizeF = New System.Drawing.SizeF(105.9999!, 29.99998!)
        Me.XrLabel124.StylePriority.UseBackColor = False
        Me.XrLabel124.StylePriority.UseBorders = False
        Me.XrLabel124.StylePriority.UseFont = False
        Me.XrLabel124.StylePriority.UseForeColor = False
        Me.XrLabel124.StylePriority.UseTextAlignment = False
        Me.XrLabel124.Text = "Construction "
        Me.XrLabel124.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel125
        '
        Me.XrLabel125.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel125.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel125.LocationFloat = New DevExpress.Utils.PointFloat(3.304814!, 250.0!)
        Me.XrLabel125.Name = "XrLabel125"
        Me.XrLabel125.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel125.SizeF = New System.Drawing.SizeF(50.69516!, 15.91668!)
        Me.XrLabel125.StylePriority.UseBorders = False
        Me.XrLabel125.StylePriority.UseFont = False
        Me.XrLabel125.StylePriority.UseTextAlignment = False
        Me.XrLabel125.Text = "Address:"
        Me.XrLabel125.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel126
        '
        Me.XrLabel126.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel126.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel126.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_address]")})
        Me.XrLabel126.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel126.LocationFloat = New DevExpress.Utils.PointFloat(55.99997!, 250.0!)
        Me.XrLabel126.Multiline = True
        Me.XrLabel126.Name = "XrLabel126"
        Me.XrLabel126.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel126.SizeF = New System.Drawing.SizeF(424.0!, 51.00006!)
        Me.XrLabel126.StylePriority.UseBackColor = False
        Me.XrLabel126.StylePriority.UseBorders = False
        Me.XrLabel126.StylePriority.UseFont = False
        Me.XrLabel126.StylePriority.UseTextAlignment = False
        Me.XrLabel126.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel106
        '
        Me.XrLabel106.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel106.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel106.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_tel]")})
        Me.XrLabel106.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 185.0001!)
        Me.XrLabel106.Name = "XrLabel106"
        Me.XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel106.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        Me.XrLabel106.StylePriority.UseBackColor = False
        Me.XrLabel106.StylePriority.UseBorders = False
        Me.XrLabel106.StylePriority.UseFont = False
        Me.XrLabel106.StylePriority.UseTextAlignment = False
        Me.XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel107
        '
        Me.XrLabel107.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel107.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(481.9998!, 185.0001!)
        Me.XrLabel107.Multiline = True
        Me.XrLabel107.Name = "XrLabel107"
        Me.XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel107.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        Me.XrLabel107.StylePriority.UseBorders = False
        Me.XrLabel107.StylePriority.UseFont = False
        Me.XrLabel107.StylePriority.UseTextAlignment = False
        Me.XrLabel107.Text = "Telephone Number:"
        Me.XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel111
        '
        Me.XrLabel111.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
    End Sub

End Class
