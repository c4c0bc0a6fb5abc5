Partial Public Class EIC_Report_Page1_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        ' 
        ' XrLabel102
        ' 
        Me.XrLabel102.SizeF = New System.Drawing.SizeF(17.99982!, 15.91656!)
        Me.XrLabel102.StylePriority.UseBorders = False
        Me.XrLabel102.StylePriority.UseFont = False
        Me.XrLabel102.StylePriority.UseTextAlignment = False
        XrLabel102.Text = "kA"
        Me.XrLabel102.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel101
        ' 
        Me.XrLabel101.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel101.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel101.LocationFloat = New DevExpress.Utils.PointFloat(721.3036!, 122.0837!)
        Me.XrLabel101.Multiline = True
        Me.XrLabel101.Name = "XrLabel101"
        Me.XrLabel101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel101.SizeF = New System.Drawing.SizeF(14.99994!, 15.91656!)
        Me.XrLabel101.StylePriority.UseBorders = False
        Me.XrLabel101.StylePriority.UseFont = False
        Me.XrLabel101.StylePriority.UseTextAlignment = False
        XrLabel101.Text = "A"
        Me.XrLabel101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel140
        ' 
        Me.XrLabel140.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel140.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 26.0!)
        Me.XrLabel140.Name = "XrLabel140"
        Me.XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel140.SizeF = New System.Drawing.SizeF(89.99999!, 25.99994!)
        Me.XrLabel140.StylePriority.UseBorders = False
        Me.XrLabel140.StylePriority.UseFont = False
        Me.XrLabel140.StylePriority.UseTextAlignment = False
        XrLabel140.Text = "Earthing Arrangements"
        Me.XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel94
        ' 
        Me.XrLabel94.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel94.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel94.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings].[P2_EarthingArrangementResult_TNCS_PMB]")})
        Me.XrLabel94.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel94.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 106.0!)
        Me.XrLabel94.Name = "XrLabel94"
        Me.XrLabel94.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel94.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel94.StylePriority.UseBackColor = False
        Me.XrLabel94.StylePriority.UseBorders = False
        Me.XrLabel94.StylePriority.UseFont = False
        Me.XrLabel94.StylePriority.UseTextAlignment = False
        Me.XrLabel94.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel149
        ' 
        Me.XrLabel149.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel149.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel149.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_EarthingArrangementResult_IT]")})
        Me.XrLabel149.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel149.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 178.0!)
        Me.XrLabel149.Name = "XrLabel149"
        Me.XrLabel149.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel149.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel149.StylePriority.UseBackColor = False
        Me.XrLabel149.StylePriority.UseBorders = False
        Me.XrLabel149.StylePriority.UseFont = False
        Me.XrLabel149.StylePriority.UseTextAlignment = False
        Me.XrLabel149.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel150
        ' 
        Me.XrLabel150.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel150.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel150.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 178.0!)
        Me.XrLabel150.Name = "XrLabel150"
        Me.XrLabel150.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel150.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel150.StylePriority.UseBorders = False
        Me.XrLabel150.StylePriority.UseFont = False
        Me.XrLabel150.StylePriority.UseTextAlignment = False
        XrLabel150.Text = "IT"
        Me.XrLabel150.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel147
        ' 
        Me.XrLabel147.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel147.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel147.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_EarthingArrangementResult_TT]")})
        Me.XrLabel147.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel147.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 156.0!)
        Me.XrLabel147.Name = "XrLabel147"
        Me.XrLabel147.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel147.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel147.StylePriority.UseBackColor = False
        Me.XrLabel147.StylePriority.UseBorders = False
        Me.XrLabel147.StylePriority.UseFont = False
        Me.XrLabel147.StylePriority.UseTextAlignment = False
        Me.XrLabel147.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel148
        ' 
        Me.XrLabel148.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel148.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel148.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 156.0!)
        Me.XrLabel148.Name = "XrLabel148"
        Me.XrLabel148.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel148.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel148.StylePriority.UseBorders = False
        Me.XrLabel148.StylePriority.UseFont = False
        Me.XrLabel148.StylePriority.UseTextAlignment = False
        XrLabel148.Text = "TT"
        Me.XrLabel148.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel145
        ' 
        Me.XrLabel145.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel145.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel145.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_EarthingArrangementResult_TNC]")})
        Me.XrLabel145.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel145.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 134.0!)
        Me.XrLabel145.Name = "XrLabel145"
        Me.XrLabel145.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel145.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel145.StylePriority.UseBackColor = False
        Me.XrLabel145.StylePriority.UseBorders = False
        Me.XrLabel145.StylePriority.UseFont = False
        Me.XrLabel145.StylePriority.UseTextAlignment = False
        Me.XrLabel145.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel146
        ' 
        Me.XrLabel146.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel146.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel146.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 134.0!)
        Me.XrLabel146.Name = "XrLabel146"
        Me.XrLabel146.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel146.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel146.StylePriority.UseBorders = False
        Me.XrLabel146.StylePriority.UseFont = False
        Me.XrLabel146.StylePriority.UseTextAlignment = False
        XrLabel146.Text = "TN-C"
        Me.XrLabel146.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel143
        ' 
        Me.XrLabel143.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel143.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel143.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_EarthingArrangementResult_TNCS]")})
        Me.XrLabel143.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel143.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 78.0!)
        Me.XrLabel143.Name = "XrLabel143"
        Me.XrLabel143.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel143.SizeF = New System.Drawing.SizeF(39.99998!, 15.91669!)
        Me.XrLabel143.StylePriority.UseBackColor = False
        Me.XrLabel143.StylePriority.UseBorders = False
        Me.XrLabel143.StylePriority.UseFont = False
        Me.XrLabel143.StylePriority.UseTextAlignment = False
        Me.XrLabel143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel144
        ' 
        Me.XrLabel144.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel144.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel144.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 74.0!)
        Me.XrLabel144.Name = "XrLabel144"
        Me.XrLabel144.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel144.SizeF = New System.Drawing.SizeF(44.0!, 26.0!)
        Me.XrLabel144.StylePriority.UseBorders = False
        Me.XrLabel144.StylePriority.UseFont = False
        Me.XrLabel144.StylePriority.UseTextAlignment = False
        XrLabel144.Text = "TN-C-S PME"
        Me.XrLabel144.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel142
        ' 
        Me.XrLabel142.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel142.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel142.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_EarthingArrangementResult_TNS]")})
        Me.XrLabel142.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel142.LocationFloat = New DevExpress.Utils.PointFloat(51.99975!, 52.0!)
        Me.XrLabel142.Name = "XrLabel142"
        Me.XrLabel142.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel142.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel142.StylePriority.UseBackColor = False
        Me.XrLabel142.StylePriority.UseBorders = False
        Me.XrLabel142.StylePriority.UseFont = False
        Me.XrLabel142.StylePriority.UseTextAlignment = False
        Me.XrLabel142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel141
        ' 
        Me.XrLabel141.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel141.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 52.0!)
        Me.XrLabel141.Name = "XrLabel141"
        Me.XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel141.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel141.StylePriority.UseBorders = False
        Me.XrLabel141.StylePriority.UseFont = False
        Me.XrLabel141.StylePriority.UseTextAlignment = False
        XrLabel141.Text = "TN-S"
        Me.XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel95
        ' 
        Me.XrLabel95.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel95.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel95.LocationFloat = New DevExpress.Utils.PointFloat(1.999751!, 104.0!)
        Me.XrLabel95.Multiline = True
        Me.XrLabel95.Name = "XrLabel95"
        Me.XrLabel95.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel95.SizeF = New System.Drawing.SizeF(44.0!, 26.00003!)
        Me.XrLabel95.StylePriority.UseBorders = False
        Me.XrLabel95.StylePriority.UseFont = False
        Me.XrLabel95.StylePriority.UseTextAlignment = False
        XrLabel95.Text = "TN-C-S" & vbCrLf & "PNB"
        Me.XrLabel95.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel216
        ' 
        Me.XrLabel216.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel216.Font = New DevExpress.Drawing.DXFont("Arial", 6.5!)
        Me.XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        Me.XrLabel216.Name = "XrLabel216"
        Me.XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        Me.XrLabel216.StylePriority.UseBorders = False
        Me.XrLabel216.StylePriority.UseFont = False
        Me.XrLabel216.StylePriority.UseTextAlignment = False
        XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        Me.XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel198
        ' 
        Me.XrLabel198.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel198.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel198.LocationFloat = New DevExpress.Utils.PointFloat(600.2587!, 155.9163!)
        Me.XrLabel198.Multiline = True
        Me.XrLabel198.Name = "XrLabel198"
        Me.XrLabel198.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel198.SizeF = New System.Drawing.SizeF(73.74103!, 28.0!)
        Me.XrLabel198.StylePriority.UseBorders = False
        Me.XrLabel198.StylePriority.UseFont = False
        Me.XrLabel198.StylePriority.UseTextAlignment = False
        XrLabel198.Text = "Breaking Capacity:" & vbCrLf
        Me.XrLabel198.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel199
        ' 
        Me.XrLabel199.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel199.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel199.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_ShortCapacity]")})
        Me.XrLabel199.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel199.LocationFloat = New DevExpress.Utils.PointFloat(675.0112!, 167.9163!)
        Me.XrLabel199.Name = "XrLabel199"
        Me.XrLabel199.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel199.SizeF = New System.Drawing.SizeF(46.2923!, 16.00024!)
        Me.XrLabel199.StylePriority.UseBackColor = False
        Me.XrLabel199.StylePriority.UseBorders = False
        Me.XrLabel199.StylePriority.UseFont = False
        Me.XrLabel199.StylePriority.UseTextAlignment = False
        Me.XrLabel199.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel196
        ' 
        Me.XrLabel196.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel196.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel196.LocationFloat = New DevExpress.Utils.PointFloat(597.2474!, 121.9999!)
        Me.XrLabel196.Multiline = True
        Me.XrLabel196.Name = "XrLabel196"
        Me.XrLabel196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel196.SizeF = New System.Drawing.SizeF(73.74103!, 15.91663!)
        Me.XrLabel196.StylePriority.UseBorders = False
        Me.XrLabel196.StylePriority.UseFont = False
        Me.XrLabel196.StylePriority.UseTextAlignment = False
        XrLabel196.Text = "Rated current:"
        Me.XrLabel196.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel197
        ' 
        Me.XrLabel197.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel197.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel197.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_RatedCurrent]")})
        Me.XrLabel197.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel197.LocationFloat = New DevExpress.Utils.PointFloat(671.9998!, 122.0!)
        Me.XrLabel197.Name = "XrLabel197"
        Me.XrLabel197.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel197.SizeF = New System.Drawing.SizeF(49.30383!, 16.00024!)
        Me.XrLabel197.StylePriority.UseBackColor = False
        Me.XrLabel197.StylePriority.UseBorders = False
        Me.XrLabel197.StylePriority.UseFont = False
        Me.XrLabel197.StylePriority.UseTextAlignment = False
        Me.XrLabel197.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel194
        ' 
        Me.XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel194.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        Me.XrLabel194.Multiline = True
        Me.XrLabel194.Name = "XrLabel194"
        Me.XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel194.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        Me.XrLabel194.StylePriority.UseBorders = False
        Me.XrLabel194.StylePriority.UseFont = False
        Me.XrLabel194.StylePriority.UseTextAlignment = False
        XrLabel194.Text = "Type:" & vbCrLf
        Me.XrLabel194.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel195
        ' 
        Me.XrLabel195.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel195.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_Type]")})
        Me.XrLabel195.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel195.LocationFloat = New DevExpress.Utils.PointFloat(641.9998!, 86.00001!)
        Me.XrLabel195.Name = "XrLabel195"
        Me.XrLabel195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel195.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        Me.XrLabel195.StylePriority.UseBackColor = False
        Me.XrLabel195.StylePriority.UseBorders = False
        Me.XrLabel195.StylePriority.UseFont = False
        Me.XrLabel195.StylePriority.UseTextAlignment = False
        Me.XrLabel195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel192
        ' 
        Me.XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel192.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        Me.XrLabel192.Name = "XrLabel192"
        Me.XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel192.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        Me.XrLabel192.StylePriority.UseBorders = False
        Me.XrLabel192.StylePriority.UseFont = False
        Me.XrLabel192.StylePriority.UseTextAlignment = False
        XrLabel192.Text = "BS(EN):"
        Me.XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel193
        ' 
        Me.XrLabel193.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel193.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_BSEN]")})
        Me.XrLabel193.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(641.9997!, 45.91661!)
        Me.XrLabel193.Name = "XrLabel193"
        Me.XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        Me.XrLabel193.StylePriority.UseBackColor = False
        Me.XrLabel193.StylePriority.UseBorders = False
        Me.XrLabel193.StylePriority.UseFont = False
        Me.XrLabel193.StylePriority.UseTextAlignment = False
        Me.XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel191
        ' 
        Me.XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel191.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        Me.XrLabel191.Multiline = True
        Me.XrLabel191.Name = "XrLabel191"
        Me.XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        Me.XrLabel191.StylePriority.UseBorders = False
        Me.XrLabel191.StylePriority.UseFont = False
        Me.XrLabel191.StylePriority.UseTextAlignment = False
        XrLabel191.Text = "Supply Protective Device" & vbCrLf
        Me.XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLine4
        ' 
        Me.XrLine4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine4.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine4.LineDirection = DevExpress.XtraReports.UI.LineDirection.Slant
        Me.XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 22.99995!)
        Me.XrLine4.Name = "XrLine4"
        Me.XrLine4.SizeF = New System.Drawing.SizeF(6.551147!, 181.0!)
        Me.XrLine4.StylePriority.UseBorders = False
        Me.XrLine4.StylePriority.UseForeColor = False
        ' 
        ' XrLabel174
        ' 
        Me.XrLabel174.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel174.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel174.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 178.0!)
        Me.XrLabel174.Multiline = True
        Me.XrLabel174.Name = "XrLabel174"
        Me.XrLabel174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel174.SizeF = New System.Drawing.SizeF(168.0001!, 15.99992!)
        Me.XrLabel174.StylePriority.UseBorders = False
        Me.XrLabel174.StylePriority.UseFont = False
        Me.XrLabel174.StylePriority.UseTextAlignment = False
        XrLabel174.Text = "Confirmation of supply polarity:" & vbCrLf
        Me.XrLabel174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel175
        ' 
        Me.XrLabel175.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel175.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_SupplyPolarity]")})
        Me.XrLabel175.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        Me.XrLabel175.LocationFloat = New DevExpress.Utils.PointFloat(283.9998!, 178.0!)
        Me.XrLabel175.Name = "XrLabel175"
        Me.XrLabel175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel175.SizeF = New System.Drawing.SizeF(56.00006!, 15.91676!)
        Me.XrLabel175.StylePriority.UseBackColor = False
        Me.XrLabel175.StylePriority.UseBorders = False
        Me.XrLabel175.StylePriority.UseFont = False
        Me.XrLabel175.StylePriority.UseTextAlignment = False
        Me.XrLabel175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLine3
        ' 
        Me.XrLine3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine3.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(101.9998!, 170.0!)
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.SizeF = New System.Drawing.SizeF(243.4488!, 3.999985!)
        Me.XrLine3.StylePriority.UseBorders = False
        Me.XrLine3.StylePriority.UseForeColor = False
        ' 
        ' XrLine2
        ' 
        Me.XrLine2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine2.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine2.LineDirection = DevExpress.XtraReports.UI.LineDirection.Slant
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(345.4486!, 22.99995!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(6.551086!, 181.0!)
        Me.XrLine2.StylePriority.UseBorders = False
        Me.XrLine2.StylePriority.UseForeColor = False
        ' 
        ' XrLabel172
        ' 
        Me.XrLabel172.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel172.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel172.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 130.0833!)
        Me.XrLabel172.Name = "XrLabel172"
        Me.XrLabel172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel172.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel172.StylePriority.UseBorders = False
        Me.XrLabel172.StylePriority.UseFont = False
        Me.XrLabel172.StylePriority.UseTextAlignment = False
        XrLabel172.Text = "other"
        Me.XrLabel172.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel173
        ' 
        Me.XrLabel173.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel173.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorDC_Other_Text_Result]")})
        Me.XrLabel173.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel173.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 130.0833!)
        Me.XrLabel173.Name = "XrLabel173"
        Me.XrLabel173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel173.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel173.StylePriority.UseBackColor = False
        Me.XrLabel173.StylePriority.UseBorders = False
        Me.XrLabel173.StylePriority.UseFont = False
        Me.XrLabel173.StylePriority.UseTextAlignment = False
        Me.XrLabel173.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel170
        ' 
        Me.XrLabel170.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel170.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel170.LocationFloat = New DevExpress.Utils.PointFloat(265.9998!, 97.99999!)
        Me.XrLabel170.Name = "XrLabel170"
        Me.XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel170.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel170.StylePriority.UseBorders = False
        Me.XrLabel170.StylePriority.UseFont = False
        Me.XrLabel170.StylePriority.UseTextAlignment = False
        XrLabel170.Text = "3 pole"
        Me.XrLabel170.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel171
        ' 
        Me.XrLabel171.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel171.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel171.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_3_Result]")})
        Me.XrLabel171.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel171.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 97.99999!)
        Me.XrLabel171.Name = "XrLabel171"
        Me.XrLabel171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel171.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel171.StylePriority.UseBackColor = False
        Me.XrLabel171.StylePriority.UseBorders = False
        Me.XrLabel171.StylePriority.UseFont = False
        Me.XrLabel171.StylePriority.UseTextAlignment = False
        Me.XrLabel171.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel168
        ' 
        Me.XrLabel168.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel168.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel168.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 71.99999!)
        Me.XrLabel168.Name = "XrLabel168"
        Me.XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel168.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel168.StylePriority.UseBorders = False
        Me.XrLabel168.StylePriority.UseFont = False
        Me.XrLabel168.StylePriority.UseTextAlignment = False
        XrLabel168.Text = "2 pole"
        Me.XrLabel168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel169
        ' 
        Me.XrLabel169.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel169.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel169.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_2_Result]")})
        Me.XrLabel169.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 71.99999!)
        Me.XrLabel169.Name = "XrLabel169"
        Me.XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel169.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel169.StylePriority.UseBackColor = False
        Me.XrLabel169.StylePriority.UseBorders = False
        Me.XrLabel169.StylePriority.UseFont = False
        Me.XrLabel169.StylePriority.UseTextAlignment = False
        Me.XrLabel169.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel165
        ' 
        Me.XrLabel165.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel165.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel165.LocationFloat = New DevExpress.Utils.PointFloat(277.9997!, 40.00001!)
        Me.XrLabel165.Name = "XrLabel165"
        Me.XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel165.SizeF = New System.Drawing.SizeF(32.00006!, 15.91669!)
        Me.XrLabel165.StylePriority.UseBorders = False
        Me.XrLabel165.StylePriority.UseFont = False
        Me.XrLabel165.StylePriority.UseTextAlignment = False
        XrLabel165.Text = "d.c."
        Me.XrLabel165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel167
        ' 
        Me.XrLabel167.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel167.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel167.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_TypeOfLiveConductor_DC_Result]")})
        Me.XrLabel167.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel167.LocationFloat = New DevExpress.Utils.PointFloat(309.9997!, 40.00001!)
        Me.XrLabel167.Name = "XrLabel167"
        Me.XrLabel167.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel167.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel167.StylePriority.UseBackColor = False
        Me.XrLabel167.StylePriority.UseBorders = False
        Me.XrLabel167.StylePriority.UseFont = False
        Me.XrLabel167.StylePriority.UseTextAlignment = False
        Me.XrLabel167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel166
        ' 
        Me.XrLabel166.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel166.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel166.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 40.00001!)
        Me.XrLabel166.Name = "XrLabel166"
        Me.XrLabel166.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel166.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel166.StylePriority.UseBorders = False
        Me.XrLabel166.StylePriority.UseFont = False
        Me.XrLabel166.StylePriority.UseTextAlignment = False
        XrLabel166.Text = "a.c."
        Me.XrLabel166.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel164
        ' 
        Me.XrLabel164.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel164.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel164.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_TypeOfLiveConductor_AC_Result]")})
        Me.XrLabel164.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel164.LocationFloat = New DevExpress.Utils.PointFloat(149.9997!, 40.00001!)
        Me.XrLabel164.Name = "XrLabel164"
        Me.XrLabel164.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel164.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel164.StylePriority.UseBackColor = False
        Me.XrLabel164.StylePriority.UseBorders = False
        Me.XrLabel164.StylePriority.UseFont = False
        Me.XrLabel164.StylePriority.UseTextAlignment = False
        Me.XrLabel164.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
    End Sub

End Class
