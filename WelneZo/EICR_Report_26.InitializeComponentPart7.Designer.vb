Partial Class EICR_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Me.XrLabel183.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel183.SizeF = New System.Drawing.SizeF(123.9997!, 15.91666!)
        Me.XrLabel183.StylePriority.UseBorders = False
        Me.XrLabel183.StylePriority.UseFont = False
        Me.XrLabel183.StylePriority.UseTextAlignment = False
        Me.XrLabel183.Text = "Nominal frequency,  f:"
        Me.XrLabel183.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel184
        '
        Me.XrLabel184.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel184.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel184.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Freq]")})
        Me.XrLabel184.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel184.LocationFloat = New DevExpress.Utils.PointFloat(497.9994!, 74.0!)
        Me.XrLabel184.Name = "XrLabel184"
        Me.XrLabel184.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel184.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        Me.XrLabel184.StylePriority.UseBackColor = False
        Me.XrLabel184.StylePriority.UseBorders = False
        Me.XrLabel184.StylePriority.UseFont = False
        Me.XrLabel184.StylePriority.UseTextAlignment = False
        Me.XrLabel184.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel181
        '
        Me.XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel181.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(501.9994!, 46.0!)
        Me.XrLabel181.Name = "XrLabel181"
        Me.XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel181.SizeF = New System.Drawing.SizeF(28.00015!, 15.91669!)
        Me.XrLabel181.StylePriority.UseBorders = False
        Me.XrLabel181.StylePriority.UseFont = False
        Me.XrLabel181.StylePriority.UseTextAlignment = False
        Me.XrLabel181.Text = "Uo:"
        Me.XrLabel181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel182
        '
        Me.XrLabel182.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel182.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel182.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Uo]")})
        Me.XrLabel182.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel182.LocationFloat = New DevExpress.Utils.PointFloat(529.9994!, 46.0!)
        Me.XrLabel182.Name = "XrLabel182"
        Me.XrLabel182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel182.SizeF = New System.Drawing.SizeF(43.99951!, 16.00014!)
        Me.XrLabel182.StylePriority.UseBackColor = False
        Me.XrLabel182.StylePriority.UseBorders = False
        Me.XrLabel182.StylePriority.UseFont = False
        Me.XrLabel182.StylePriority.UseTextAlignment = False
        Me.XrLabel182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel110
        '
        Me.XrLabel110.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel110.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel110.LocationFloat = New DevExpress.Utils.PointFloat(415.9994!, 46.0!)
        Me.XrLabel110.Name = "XrLabel110"
        Me.XrLabel110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel110.SizeF = New System.Drawing.SizeF(18.00021!, 15.91669!)
        Me.XrLabel110.StylePriority.UseBorders = False
        Me.XrLabel110.StylePriority.UseFont = False
        Me.XrLabel110.StylePriority.UseTextAlignment = False
        Me.XrLabel110.Text = "U:"
        Me.XrLabel110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel245
        '
        Me.XrLabel245.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel245.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel245.LocationFloat = New DevExpress.Utils.PointFloat(353.9994!, 40.0!)
        Me.XrLabel245.Multiline = True
        Me.XrLabel245.Name = "XrLabel245"
        Me.XrLabel245.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel245.SizeF = New System.Drawing.SizeF(57.12265!, 28.00006!)
        Me.XrLabel245.StylePriority.UseBorders = False
        Me.XrLabel245.StylePriority.UseFont = False
        Me.XrLabel245.StylePriority.UseTextAlignment = False
        Me.XrLabel245.Text = "Nominal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "voltage(s):"
        Me.XrLabel245.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel246
        '
        Me.XrLabel246.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel246.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel246.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_U]")})
        Me.XrLabel246.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel246.LocationFloat = New DevExpress.Utils.PointFloat(439.9994!, 46.0!)
        Me.XrLabel246.Name = "XrLabel246"
        Me.XrLabel246.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel246.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        Me.XrLabel246.StylePriority.UseBackColor = False
        Me.XrLabel246.StylePriority.UseBorders = False
        Me.XrLabel246.StylePriority.UseFont = False
        Me.XrLabel246.StylePriority.UseTextAlignment = False
        Me.XrLabel246.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel247
        '
        Me.XrLabel247.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel247.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel247.LocationFloat = New DevExpress.Utils.PointFloat(353.9994!, 26.0!)
        Me.XrLabel247.Multiline = True
        Me.XrLabel247.Name = "XrLabel247"
        Me.XrLabel247.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel247.SizeF = New System.Drawing.SizeF(234.0001!, 14.00001!)
        Me.XrLabel247.StylePriority.UseBorders = False
        Me.XrLabel247.StylePriority.UseFont = False
        Me.XrLabel247.StylePriority.UseTextAlignment = False
        Me.XrLabel247.Text = "Nature of Supply Parameters"
        Me.XrLabel247.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLabel216
        '
        Me.XrLabel216.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel216.Font = New DevExpress.Drawing.DXFont("Arial", 6.5!)
        Me.XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        Me.XrLabel216.Name = "XrLabel216"
        Me.XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        Me.XrLabel216.StylePriority.UseBorders = False
        Me.XrLabel216.StylePriority.UseFont = False
        Me.XrLabel216.StylePriority.UseTextAlignment = False
        Me.XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        Me.XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel192
        '
        Me.XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel192.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        Me.XrLabel192.Name = "XrLabel192"
        Me.XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel192.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        Me.XrLabel192.StylePriority.UseBorders = False
        Me.XrLabel192.StylePriority.UseFont = False
        Me.XrLabel192.StylePriority.UseTextAlignment = False
        Me.XrLabel192.Text = "BS(EN):"
        Me.XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel193
        '
        Me.XrLabel193.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel193.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_BSEN]")})
        Me.XrLabel193.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(643.4484!, 45.91661!)
        Me.XrLabel193.Name = "XrLabel193"
        Me.XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        Me.XrLabel193.StylePriority.UseBackColor = False
        Me.XrLabel193.StylePriority.UseBorders = False
        Me.XrLabel193.StylePriority.UseFont = False
        Me.XrLabel193.StylePriority.UseTextAlignment = False
        Me.XrLabel193.Text = "{0}"
        Me.XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel193.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel191
        '
        Me.XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel191.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        Me.XrLabel191.Multiline = True
        Me.XrLabel191.Name = "XrLabel191"
        Me.XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        Me.XrLabel191.StylePriority.UseBorders = False
        Me.XrLabel191.StylePriority.UseFont = False
        Me.XrLabel191.StylePriority.UseTextAlignment = False
        Me.XrLabel191.Text = "Supply Protective Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLine4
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
        'XrLabel189
        '
        Me.XrLabel189.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel189.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel189.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 162.0!)
        Me.XrLabel189.Name = "XrLabel189"
        Me.XrLabel189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel189.SizeF = New System.Drawing.SizeF(124.0001!, 15.91672!)
        Me.XrLabel189.StylePriority.UseBorders = False
        Me.XrLabel189.StylePriority.UseFont = False
        Me.XrLabel189.StylePriority.UseTextAlignment = False
        Me.XrLabel189.Text = "Number of supplies:"
        Me.XrLabel189.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel190
        '
        Me.XrLabel190.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel190.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel190.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies]")})
        Me.XrLabel190.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel190.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 161.9161!)
        Me.XrLabel190.Name = "XrLabel190"
        Me.XrLabel190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel190.SizeF = New System.Drawing.SizeF(66.69476!, 16.00017!)
        Me.XrLabel190.StylePriority.UseBackColor = False
        Me.XrLabel190.StylePriority.UseBorders = False
        Me.XrLabel190.StylePriority.UseFont = False
        Me.XrLabel190.StylePriority.UseTextAlignment = False
        Me.XrLabel190.Text = "{0}"
        Me.XrLabel190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel190.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel174
        '
        Me.XrLabel174.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel174.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel174.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 178.0001!)
        Me.XrLabel174.Multiline = True
        Me.XrLabel174.Name = "XrLabel174"
        Me.XrLabel174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel174.SizeF = New System.Drawing.SizeF(171.9996!, 15.99998!)
        Me.XrLabel174.StylePriority.UseBorders = False
        Me.XrLabel174.StylePriority.UseFont = False
        Me.XrLabel174.StylePriority.UseTextAlignment = False
        Me.XrLabel174.Text = "Confirmation of supply polarity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel175
        '
        Me.XrLabel175.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel175.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_SupplyPolarity]")})
        Me.XrLabel175.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel175.LocationFloat = New DevExpress.Utils.PointFloat(277.9998!, 178.0001!)
        Me.XrLabel175.Name = "XrLabel175"
        Me.XrLabel175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel175.SizeF = New System.Drawing.SizeF(62.00015!, 15.91676!)
        Me.XrLabel175.StylePriority.UseBackColor = False
        Me.XrLabel175.StylePriority.UseBorders = False
        Me.XrLabel175.StylePriority.UseFont = False
        Me.XrLabel175.StylePriority.UseTextAlignment = False
        Me.XrLabel175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine3
        '
        Me.XrLine3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine3.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(101.9998!, 170.0!)
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.SizeF = New System.Drawing.SizeF(243.4488!, 3.999985!)
        Me.XrLine3.StylePriority.UseBorders = False
        Me.XrLine3.StylePriority.UseForeColor = False
        '
        'XrLine2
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
        'XrLabel172
        '
        Me.XrLabel172.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel172.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel172.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 130.0833!)
        Me.XrLabel172.Name = "XrLabel172"
        Me.XrLabel172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel172.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel172.StylePriority.UseBorders = False
        Me.XrLabel172.StylePriority.UseFont = False
        Me.XrLabel172.StylePriority.UseTextAlignment = False
        Me.XrLabel172.Text = "other"
        Me.XrLabel172.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel173
        '
        Me.XrLabel173.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel173.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorDC_Other_Text_Result]")})
        Me.XrLabel173.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel173.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 130.0833!)
        Me.XrLabel173.Name = "XrLabel173"
        Me.XrLabel173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel173.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel173.StylePriority.UseBackColor = False
        Me.XrLabel173.StylePriority.UseBorders = False
        Me.XrLabel173.StylePriority.UseFont = False
        Me.XrLabel173.StylePriority.UseTextAlignment = False
        Me.XrLabel173.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel170
        '
        Me.XrLabel170.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel170.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel170.LocationFloat = New DevExpress.Utils.PointFloat(265.9998!, 97.99999!)
        Me.XrLabel170.Name = "XrLabel170"
        Me.XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel170.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel170.StylePriority.UseBorders = False
        Me.XrLabel170.StylePriority.UseFont = False
        Me.XrLabel170.StylePriority.UseTextAlignment = False
        Me.XrLabel170.Text = "3 pole"
        Me.XrLabel170.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel171
        '
        Me.XrLabel171.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel171.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel171.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_3_Result]")})
        Me.XrLabel171.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel171.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 97.99999!)
        Me.XrLabel171.Name = "XrLabel171"
        Me.XrLabel171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel171.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel171.StylePriority.UseBackColor = False
        Me.XrLabel171.StylePriority.UseBorders = False
        Me.XrLabel171.StylePriority.UseFont = False
        Me.XrLabel171.StylePriority.UseTextAlignment = False
        Me.XrLabel171.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel168
        '
        Me.XrLabel168.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel168.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel168.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 71.99999!)
        Me.XrLabel168.Name = "XrLabel168"
        Me.XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel168.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel168.StylePriority.UseBorders = False
        Me.XrLabel168.StylePriority.UseFont = False
        Me.XrLabel168.StylePriority.UseTextAlignment = False
        Me.XrLabel168.Text = "2 pole"
        Me.XrLabel168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel169
        '
        Me.XrLabel169.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel169.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel169.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_2_Result]")})
        Me.XrLabel169.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 71.99999!)
        Me.XrLabel169.Name = "XrLabel169"
        Me.XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel169.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel169.StylePriority.UseBackColor = False
        Me.XrLabel169.StylePriority.UseBorders = False
        Me.XrLabel169.StylePriority.UseFont = False
        Me.XrLabel169.StylePriority.UseTextAlignment = False
        Me.XrLabel169.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel165
        '
        Me.XrLabel165.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel165.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel165.LocationFloat = New DevExpress.Utils.PointFloat(277.9997!, 40.00001!)
        Me.XrLabel165.Name = "XrLabel165"
        Me.XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel165.SizeF = New System.Drawing.SizeF(32.00006!, 15.91669!)
        Me.XrLabel165.StylePriority.UseBorders = False
        Me.XrLabel165.StylePriority.UseFont = False
        Me.XrLabel165.StylePriority.UseTextAlignment = False
        Me.XrLabel165.Text = "d.c."
        Me.XrLabel165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel167
        '
        Me.XrLabel167.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel167.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel167.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_TypeOfLiveConductor_DC_Result]")})
        Me.XrLabel167.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel167.LocationFloat = New DevExpress.Utils.PointFloat(309.9997!, 40.00001!)
        Me.XrLabel167.Name = "XrLabel167"
        Me.XrLabel167.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel167.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel167.StylePriority.UseBackColor = False
        Me.XrLabel167.StylePriority.UseBorders = False
        Me.XrLabel167.StylePriority.UseFont = False
        Me.XrLabel167.StylePriority.UseTextAlignment = False
        Me.XrLabel167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel166
        '
        Me.XrLabel166.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel166.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel166.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 40.00001!)
        Me.XrLabel166.Name = "XrLabel166"
        Me.XrLabel166.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel166.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        Me.XrLabel166.StylePriority.UseBorders = False
        Me.XrLabel166.StylePriority.UseFont = False
        Me.XrLabel166.StylePriority.UseTextAlignment = False
        Me.XrLabel166.Text = "a.c."
        Me.XrLabel166.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel164
        '
        Me.XrLabel164.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel164.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel164.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_TypeOfLiveConductor_AC_Result]")})
        Me.XrLabel164.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel164.LocationFloat = New DevExpress.Utils.PointFloat(149.9997!, 40.00001!)
        Me.XrLabel164.Name = "XrLabel164"
        Me.XrLabel164.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel164.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel164.StylePriority.UseBackColor = False
        Me.XrLabel164.StylePriority.UseBorders = False
        Me.XrLabel164.StylePriority.UseFont = False
        Me.XrLabel164.StylePriority.UseTextAlignment = False
        Me.XrLabel164.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel162
        '
        Me.XrLabel162.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel162.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel162.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 149.9167!)
        Me.XrLabel162.Multiline = True
        Me.XrLabel162.Name = "XrLabel162"
        Me.XrLabel162.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel162.SizeF = New System.Drawing.SizeF(45.99999!, 15.99994!)
        Me.XrLabel162.StylePriority.UseBorders = False
        Me.XrLabel162.StylePriority.UseFont = False
        Me.XrLabel162.StylePriority.UseTextAlignment = False
        Me.XrLabel162.Text = "Other"
        Me.XrLabel162.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel163
        '
        Me.XrLabel163.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel163.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel163.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_Other_Text_Result]")})
        Me.XrLabel163.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel163.LocationFloat = New DevExpress.Utils.PointFloat(149.9997!, 149.9999!)
        Me.XrLabel163.Name = "XrLabel163"
        Me.XrLabel163.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel163.SizeF = New System.Drawing.SizeF(110.0001!, 15.91669!)
        Me.XrLabel163.StylePriority.UseBackColor = False
        Me.XrLabel163.StylePriority.UseBorders = False
        Me.XrLabel163.StylePriority.UseFont = False
        Me.XrLabel163.StylePriority.UseTextAlignment = False
        Me.XrLabel163.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel158
        '
        Me.XrLabel158.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel158.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel158.LocationFloat = New DevExpress.Utils.PointFloat(183.9997!, 57.99999!)
        Me.XrLabel158.Multiline = True
        Me.XrLabel158.Name = "XrLabel158"
        Me.XrLabel158.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel158.SizeF = New System.Drawing.SizeF(45.99998!, 28.0!)
        Me.XrLabel158.StylePriority.UseBorders = False
        Me.XrLabel158.StylePriority.UseFont = False
        Me.XrLabel158.StylePriority.UseTextAlignment = False
        Me.XrLabel158.Text = "1-phase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(3 wire): "
        Me.XrLabel158.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel159
        '
        Me.XrLabel159.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel159.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel159.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_1_3_Result]")})
        Me.XrLabel159.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel159.LocationFloat = New DevExpress.Utils.PointFloat(229.9997!, 69.99998!)
        Me.XrLabel159.Name = "XrLabel159"
        Me.XrLabel159.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel159.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel159.StylePriority.UseBackColor = False
        Me.XrLabel159.StylePriority.UseBorders = False
        Me.XrLabel159.StylePriority.UseFont = False
        Me.XrLabel159.StylePriority.UseTextAlignment = False
        Me.XrLabel159.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel160
        '
        Me.XrLabel160.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel160.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel160.LocationFloat = New DevExpress.Utils.PointFloat(183.9997!, 118.0!)
        Me.XrLabel160.Multiline = True
        Me.XrLabel160.Name = "XrLabel160"
        Me.XrLabel160.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel160.SizeF = New System.Drawing.SizeF(45.99998!, 28.0!)
        Me.XrLabel160.StylePriority.UseBorders = False
        Me.XrLabel160.StylePriority.UseFont = False
        Me.XrLabel160.StylePriority.UseTextAlignment = False
        Me.XrLabel160.Text = "3-phase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(4 wire): "
        Me.XrLabel160.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel161
        '
        Me.XrLabel161.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel161.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel161.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_3_4_Result]")})
        Me.XrLabel161.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel161.LocationFloat = New DevExpress.Utils.PointFloat(229.9997!, 129.9999!)
        Me.XrLabel161.Name = "XrLabel161"
        Me.XrLabel161.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel161.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel161.StylePriority.UseBackColor = False
        Me.XrLabel161.StylePriority.UseBorders = False
        Me.XrLabel161.StylePriority.UseFont = False
        Me.XrLabel161.StylePriority.UseTextAlignment = False
        Me.XrLabel161.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel156
        '
        Me.XrLabel156.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel156.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel156.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 118.0!)
        Me.XrLabel156.Multiline = True
        Me.XrLabel156.Name = "XrLabel156"
        Me.XrLabel156.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel156.SizeF = New System.Drawing.SizeF(45.99998!, 28.0!)
        Me.XrLabel156.StylePriority.UseBorders = False
        Me.XrLabel156.StylePriority.UseFont = False
        Me.XrLabel156.StylePriority.UseTextAlignment = False
        Me.XrLabel156.Text = "3-phase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(3 wire) "
        Me.XrLabel156.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel157
        '
        Me.XrLabel157.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel157.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel157.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_3_3_Result]")})
        Me.XrLabel157.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel157.LocationFloat = New DevExpress.Utils.PointFloat(149.9998!, 129.9999!)
        Me.XrLabel157.Name = "XrLabel157"
        Me.XrLabel157.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel157.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel157.StylePriority.UseBackColor = False
        Me.XrLabel157.StylePriority.UseBorders = False
        Me.XrLabel157.StylePriority.UseFont = False
        Me.XrLabel157.StylePriority.UseTextAlignment = False
        Me.XrLabel157.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel154
        '
        Me.XrLabel154.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel154.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel154.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 87.99997!)
        Me.XrLabel154.Multiline = True
        Me.XrLabel154.Name = "XrLabel154"
        Me.XrLabel154.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel154.SizeF = New System.Drawing.SizeF(45.99998!, 28.0!)
        Me.XrLabel154.StylePriority.UseBorders = False
        Me.XrLabel154.StylePriority.UseFont = False
        Me.XrLabel154.StylePriority.UseTextAlignment = False
        Me.XrLabel154.Text = "2-phase" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(3 wire) "
        Me.XrLabel154.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel155
        '
        Me.XrLabel155.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel155.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or (DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom)), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel155.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorAC_2_3_Result]")})
        Me.XrLabel155.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel155.LocationFloat = New DevExpress.Utils.PointFloat(149.9998!, 99.99997!)
        Me.XrLabel155.Name = "XrLabel155"
        Me.XrLabel155.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel155.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel155.StylePriority.UseBackColor = False
        Me.XrLabel155.StylePriority.UseBorders = False
        Me.XrLabel155.StylePriority.UseFont = False
        Me.XrLabel155.StylePriority.UseTextAlignment = False
        Me.XrLabel155.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel152
        '
        Me.XrLabel152.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel152.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel152.LocationFloat = New DevExpress.Utils.PointFloat(103.9997!, 57.99999!)
        Me.XrLabel152.Multiline = True
        Me.XrLabel152.Name = "XrLabel152"
        Me.XrLabel152.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel152.SizeF = New System.Drawing.SizeF(45.99998!, 28.0!)
        Me.XrLabel152.StylePriority.UseBorders = False

    End Sub

End Class
