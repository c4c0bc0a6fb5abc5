Partial Public Class EIC_Report_Page1_OnePerson_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        XrLabel142.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel142.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        XrLabel142.StylePriority.UseBackColor = False
        XrLabel142.StylePriority.UseBorders = False
        XrLabel142.StylePriority.UseFont = False
        XrLabel142.StylePriority.UseTextAlignment = False
        XrLabel142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel141
        '
        XrLabel141.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel141.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(1.999451!, 52.0!)
        XrLabel141.Name = "XrLabel141"
        XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel141.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        XrLabel141.StylePriority.UseBorders = False
        XrLabel141.StylePriority.UseFont = False
        XrLabel141.StylePriority.UseTextAlignment = False
        XrLabel141.Text = "TN-S"
        XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel140
        '
        XrLabel140.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel140.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(1.999451!, 26.0!)
        XrLabel140.Name = "XrLabel140"
        XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel140.SizeF = New System.Drawing.SizeF(89.99999!, 25.99994!)
        XrLabel140.StylePriority.UseBorders = False
        XrLabel140.StylePriority.UseFont = False
        XrLabel140.StylePriority.UseTextAlignment = False
        XrLabel140.Text = "Earthing Arrangements"
        XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel221
        '
        XrLabel221.BackColor = System.Drawing.Color.Transparent
        XrLabel221.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel221.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        XrLabel221.LocationFloat = New DevExpress.Utils.PointFloat(483.9995!, 130.0833!)
        XrLabel221.Name = "XrLabel221"
        XrLabel221.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel221.SizeF = New System.Drawing.SizeF(13.9996!, 11.91667!)
        XrLabel221.StylePriority.UseBackColor = False
        XrLabel221.StylePriority.UseBorders = False
        XrLabel221.StylePriority.UseFont = False
        XrLabel221.StylePriority.UseTextAlignment = False
        XrLabel221.Text = "(2)"
        XrLabel221.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel220
        '
        XrLabel220.BackColor = System.Drawing.Color.Transparent
        XrLabel220.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel220.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        XrLabel220.LocationFloat = New DevExpress.Utils.PointFloat(483.9991!, 98.0!)
        XrLabel220.Name = "XrLabel220"
        XrLabel220.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel220.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel220.StylePriority.UseBackColor = False
        XrLabel220.StylePriority.UseBorders = False
        XrLabel220.StylePriority.UseFont = False
        XrLabel220.StylePriority.UseTextAlignment = False
        XrLabel220.Text = "(2)"
        XrLabel220.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel219
        '
        XrLabel219.BackColor = System.Drawing.Color.Transparent
        XrLabel219.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel219.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        XrLabel219.LocationFloat = New DevExpress.Utils.PointFloat(483.9995!, 69.99998!)
        XrLabel219.Name = "XrLabel219"
        XrLabel219.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel219.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel219.StylePriority.UseBackColor = False
        XrLabel219.StylePriority.UseBorders = False
        XrLabel219.StylePriority.UseFont = False
        XrLabel219.StylePriority.UseTextAlignment = False
        XrLabel219.Text = "(1)"
        XrLabel219.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel218
        '
        XrLabel218.BackColor = System.Drawing.Color.Transparent
        XrLabel218.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel218.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        XrLabel218.LocationFloat = New DevExpress.Utils.PointFloat(519.9994!, 39.83316!)
        XrLabel218.Name = "XrLabel218"
        XrLabel218.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel218.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel218.StylePriority.UseBackColor = False
        XrLabel218.StylePriority.UseBorders = False
        XrLabel218.StylePriority.UseFont = False
        XrLabel218.StylePriority.UseTextAlignment = False
        XrLabel218.Text = "(1)"
        XrLabel218.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel217
        '
        XrLabel217.BackColor = System.Drawing.Color.Transparent
        XrLabel217.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel217.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        XrLabel217.LocationFloat = New DevExpress.Utils.PointFloat(429.9998!, 40.00006!)
        XrLabel217.Name = "XrLabel217"
        XrLabel217.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel217.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel217.StylePriority.UseBackColor = False
        XrLabel217.StylePriority.UseBorders = False
        XrLabel217.StylePriority.UseFont = False
        XrLabel217.StylePriority.UseTextAlignment = False
        XrLabel217.Text = "(1)"
        XrLabel217.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel216
        '
        XrLabel216.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel216.Font = New DevExpress.Drawing.DXFont("Arial", 6.5!)
        XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        XrLabel216.Name = "XrLabel216"
        XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        XrLabel216.StylePriority.UseBorders = False
        XrLabel216.StylePriority.UseFont = False
        XrLabel216.StylePriority.UseTextAlignment = False
        XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel194
        '
        XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel194.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        XrLabel194.Multiline = True
        XrLabel194.Name = "XrLabel194"
        XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel194.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        XrLabel194.StylePriority.UseBorders = False
        XrLabel194.StylePriority.UseFont = False
        XrLabel194.StylePriority.UseTextAlignment = False
        XrLabel194.Text = "Type:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel194.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel195
        '
        XrLabel195.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel195.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_Type]")})
        XrLabel195.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel195.LocationFloat = New DevExpress.Utils.PointFloat(641.9998!, 86.00001!)
        XrLabel195.Name = "XrLabel195"
        XrLabel195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel195.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel195.StylePriority.UseBackColor = False
        XrLabel195.StylePriority.UseBorders = False
        XrLabel195.StylePriority.UseFont = False
        XrLabel195.StylePriority.UseTextAlignment = False
        XrLabel195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel195.TextFormatString = "{0}"
        '
        'XrLabel192
        '
        XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel192.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        XrLabel192.Name = "XrLabel192"
        XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel192.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        XrLabel192.StylePriority.UseBorders = False
        XrLabel192.StylePriority.UseFont = False
        XrLabel192.StylePriority.UseTextAlignment = False
        XrLabel192.Text = "BS(EN):"
        XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel193
        '
        XrLabel193.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel193.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_BSEN]")})
        XrLabel193.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(641.9997!, 45.91661!)
        XrLabel193.Name = "XrLabel193"
        XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel193.StylePriority.UseBackColor = False
        XrLabel193.StylePriority.UseBorders = False
        XrLabel193.StylePriority.UseFont = False
        XrLabel193.StylePriority.UseTextAlignment = False
        XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel193.TextFormatString = "{0}"
        '
        'XrLabel191
        '
        XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel191.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        XrLabel191.Multiline = True
        XrLabel191.Name = "XrLabel191"
        XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        XrLabel191.StylePriority.UseBorders = False
        XrLabel191.StylePriority.UseFont = False
        XrLabel191.StylePriority.UseTextAlignment = False
        XrLabel191.Text = "Supply Protective Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine4
        '
        XrLine4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine4.ForeColor = System.Drawing.Color.DarkGray
        XrLine4.LineDirection = DevExpress.XtraReports.UI.LineDirection.Vertical
        XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 22.99995!)
        XrLine4.Name = "XrLine4"
        XrLine4.SizeF = New System.Drawing.SizeF(6.551147!, 181.0!)
        XrLine4.StylePriority.UseBorders = False
        XrLine4.StylePriority.UseForeColor = False
        '
        'XrLabel189
        '
        XrLabel189.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel189.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel189.LocationFloat = New DevExpress.Utils.PointFloat(373.9995!, 162.0!)
        XrLabel189.Name = "XrLabel189"
        XrLabel189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel189.SizeF = New System.Drawing.SizeF(123.9997!, 15.91666!)
        XrLabel189.StylePriority.UseBorders = False
        XrLabel189.StylePriority.UseFont = False
        XrLabel189.StylePriority.UseTextAlignment = False
        XrLabel189.Text = "Number of supplies:"
        XrLabel189.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel190
        '
        XrLabel190.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel190.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel190.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies]")})
        XrLabel190.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel190.LocationFloat = New DevExpress.Utils.PointFloat(497.9996!, 161.9163!)
        XrLabel190.Name = "XrLabel190"
        XrLabel190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel190.SizeF = New System.Drawing.SizeF(65.99933!, 16.00018!)
        XrLabel190.StylePriority.UseBackColor = False
        XrLabel190.StylePriority.UseBorders = False
        XrLabel190.StylePriority.UseFont = False
        XrLabel190.StylePriority.UseTextAlignment = False
        XrLabel190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel190.TextFormatString = "{0}"
        '
        'XrLabel187
        '
        XrLabel187.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel187.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel187.LocationFloat = New DevExpress.Utils.PointFloat(373.9995!, 125.9999!)
        XrLabel187.Multiline = True
        XrLabel187.Name = "XrLabel187"
        XrLabel187.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel187.SizeF = New System.Drawing.SizeF(123.9997!, 27.91646!)
        XrLabel187.StylePriority.UseBorders = False
        XrLabel187.StylePriority.UseFont = False
        XrLabel187.StylePriority.UseTextAlignment = False
        XrLabel187.Text = "External earth fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "loop impedance, Ze:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel187.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel188
        '
        XrLabel188.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel188.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel188.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Ze]")})
        XrLabel188.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel188.LocationFloat = New DevExpress.Utils.PointFloat(497.9996!, 137.9164!)
        XrLabel188.Name = "XrLabel188"
        XrLabel188.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel188.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        XrLabel188.StylePriority.UseBackColor = False
        XrLabel188.StylePriority.UseBorders = False
        XrLabel188.StylePriority.UseFont = False
        XrLabel188.StylePriority.UseTextAlignment = False
        XrLabel188.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel185
        '
        XrLabel185.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel185.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel185.LocationFloat = New DevExpress.Utils.PointFloat(373.9995!, 94.08352!)
        XrLabel185.Multiline = True
        XrLabel185.Name = "XrLabel185"
        XrLabel185.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel185.SizeF = New System.Drawing.SizeF(123.9997!, 27.91646!)
        XrLabel185.StylePriority.UseBorders = False
        XrLabel185.StylePriority.UseFont = False
        XrLabel185.StylePriority.UseTextAlignment = False
        XrLabel185.Text = "Prospective fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current, lpf:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel185.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel186
        '
        XrLabel186.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel186.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel186.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Prospective_fault]")})
        XrLabel186.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel186.LocationFloat = New DevExpress.Utils.PointFloat(497.9996!, 106.0!)
        XrLabel186.Name = "XrLabel186"
        XrLabel186.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel186.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        XrLabel186.StylePriority.UseBackColor = False
        XrLabel186.StylePriority.UseBorders = False
        XrLabel186.StylePriority.UseFont = False
        XrLabel186.StylePriority.UseTextAlignment = False
        XrLabel186.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel183
        '
        XrLabel183.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel183.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel183.LocationFloat = New DevExpress.Utils.PointFloat(373.9995!, 74.08357!)
        XrLabel183.Name = "XrLabel183"
        XrLabel183.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel183.SizeF = New System.Drawing.SizeF(123.9997!, 15.91666!)
        XrLabel183.StylePriority.UseBorders = False
        XrLabel183.StylePriority.UseFont = False
        XrLabel183.StylePriority.UseTextAlignment = False
        XrLabel183.Text = "Nominal frequency,  f:"
        XrLabel183.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel184
        '
        XrLabel184.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel184.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel184.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Freq]")})
        XrLabel184.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel184.LocationFloat = New DevExpress.Utils.PointFloat(497.9996!, 74.00003!)
        XrLabel184.Name = "XrLabel184"
        XrLabel184.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel184.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        XrLabel184.StylePriority.UseBackColor = False
        XrLabel184.StylePriority.UseBorders = False
        XrLabel184.StylePriority.UseFont = False
        XrLabel184.StylePriority.UseTextAlignment = False
        XrLabel184.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel181
        '
        XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel181.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(501.999!, 45.91661!)
        XrLabel181.Name = "XrLabel181"
        XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel181.SizeF = New System.Drawing.SizeF(28.00015!, 15.91669!)
        XrLabel181.StylePriority.UseBorders = False
        XrLabel181.StylePriority.UseFont = False
        XrLabel181.StylePriority.UseTextAlignment = False
        XrLabel181.Text = "Uo:"
        XrLabel181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel182
        '
        XrLabel182.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel182.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel182.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Uo]")})
        XrLabel182.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel182.LocationFloat = New DevExpress.Utils.PointFloat(529.9991!, 45.91659!)
        XrLabel182.Name = "XrLabel182"
        XrLabel182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel182.SizeF = New System.Drawing.SizeF(43.99951!, 16.00014!)
        XrLabel182.StylePriority.UseBackColor = False
        XrLabel182.StylePriority.UseBorders = False
        XrLabel182.StylePriority.UseFont = False
        XrLabel182.StylePriority.UseTextAlignment = False
        XrLabel182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel180
        '
        XrLabel180.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel180.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel180.LocationFloat = New DevExpress.Utils.PointFloat(415.9994!, 46.00009!)
        XrLabel180.Name = "XrLabel180"
        XrLabel180.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel180.SizeF = New System.Drawing.SizeF(18.00021!, 15.91669!)
        XrLabel180.StylePriority.UseBorders = False
        XrLabel180.StylePriority.UseFont = False
        XrLabel180.StylePriority.UseTextAlignment = False
        XrLabel180.Text = "U:"
        XrLabel180.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel177
        '
        XrLabel177.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel177.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel177.LocationFloat = New DevExpress.Utils.PointFloat(354.8768!, 39.99999!)
        XrLabel177.Multiline = True
        XrLabel177.Name = "XrLabel177"
        XrLabel177.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel177.SizeF = New System.Drawing.SizeF(57.12265!, 28.00006!)
        XrLabel177.StylePriority.UseBorders = False
        XrLabel177.StylePriority.UseFont = False
        XrLabel177.StylePriority.UseTextAlignment = False
        XrLabel177.Text = "Nominal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "voltage(s):"
        XrLabel177.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel179
        '
        XrLabel179.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel179.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel179.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_U]")})
        XrLabel179.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel179.LocationFloat = New DevExpress.Utils.PointFloat(439.9995!, 45.91665!)
        XrLabel179.Name = "XrLabel179"
        XrLabel179.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel179.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel179.StylePriority.UseBackColor = False
        XrLabel179.StylePriority.UseBorders = False
        XrLabel179.StylePriority.UseFont = False
        XrLabel179.StylePriority.UseTextAlignment = False
        XrLabel179.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel176
        '
        XrLabel176.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel176.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel176.LocationFloat = New DevExpress.Utils.PointFloat(354.8768!, 25.83315!)
        XrLabel176.Multiline = True
        XrLabel176.Name = "XrLabel176"
        XrLabel176.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel176.SizeF = New System.Drawing.SizeF(234.0001!, 14.00001!)
        XrLabel176.StylePriority.UseBorders = False
        XrLabel176.StylePriority.UseFont = False
        XrLabel176.StylePriority.UseTextAlignment = False
        XrLabel176.Text = "Nature of Supply Parameters"
        XrLabel176.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel174
        '
        XrLabel174.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel174.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel174.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 178.0!)
        XrLabel174.Multiline = True
        XrLabel174.Name = "XrLabel174"
        XrLabel174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel174.SizeF = New System.Drawing.SizeF(168.0001!, 15.99992!)
        XrLabel174.StylePriority.UseBorders = False
        XrLabel174.StylePriority.UseFont = False
        XrLabel174.StylePriority.UseTextAlignment = False
        XrLabel174.Text = "Confirmation of supply polarity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel175
        '
        XrLabel175.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel175.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_SupplyPolarity]")})
        XrLabel175.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel175.LocationFloat = New DevExpress.Utils.PointFloat(283.9998!, 178.0!)
        XrLabel175.Name = "XrLabel175"
        XrLabel175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel175.SizeF = New System.Drawing.SizeF(56.00006!, 15.91676!)
        XrLabel175.StylePriority.UseBackColor = False
        XrLabel175.StylePriority.UseBorders = False
        XrLabel175.StylePriority.UseFont = False
        XrLabel175.StylePriority.UseTextAlignment = False
        XrLabel175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine3
        '
        XrLine3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine3.ForeColor = System.Drawing.Color.DarkGray
        XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(101.9998!, 170.0!)
        XrLine3.Name = "XrLine3"
        XrLine3.SizeF = New System.Drawing.SizeF(243.4488!, 3.999985!)
        XrLine3.StylePriority.UseBorders = False
        XrLine3.StylePriority.UseForeColor = False
        '
        'XrLine2
        '
        XrLine2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine2.ForeColor = System.Drawing.Color.DarkGray
        XrLine2.LineDirection = DevExpress.XtraReports.UI.LineDirection.Vertical
        XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(345.4486!, 22.99995!)
        XrLine2.Name = "XrLine2"
        XrLine2.SizeF = New System.Drawing.SizeF(6.551086!, 181.0!)
        XrLine2.StylePriority.UseBorders = False
        XrLine2.StylePriority.UseForeColor = False
        '
        'XrLabel172
        '
        XrLabel172.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel172.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel172.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 130.0833!)
        XrLabel172.Name = "XrLabel172"
        XrLabel172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel172.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        XrLabel172.StylePriority.UseBorders = False
        XrLabel172.StylePriority.UseFont = False
        XrLabel172.StylePriority.UseTextAlignment = False
        XrLabel172.Text = "other"
        XrLabel172.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel173
        '
        XrLabel173.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel173.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorDC_Other_Text_Result]")})
        XrLabel173.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        XrLabel173.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 130.0833!)
        XrLabel173.Name = "XrLabel173"
        XrLabel173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel173.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        XrLabel173.StylePriority.UseBackColor = False
        XrLabel173.StylePriority.UseBorders = False
        XrLabel173.StylePriority.UseFont = False
        XrLabel173.StylePriority.UseTextAlignment = False
        XrLabel173.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel170
        '
        XrLabel170.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel170.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel170.LocationFloat = New DevExpress.Utils.PointFloat(265.9998!, 97.99999!)
        XrLabel170.Name = "XrLabel170"
        XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel170.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        XrLabel170.StylePriority.UseBorders = False
        XrLabel170.StylePriority.UseFont = False
        XrLabel170.StylePriority.UseTextAlignment = False
        XrLabel170.Text = "3 pole"
        XrLabel170.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel171
        '
        XrLabel171.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel171.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel171.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_3_Result]")})
        XrLabel171.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        XrLabel171.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 97.99999!)
        XrLabel171.Name = "XrLabel171"
        XrLabel171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel171.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        XrLabel171.StylePriority.UseBackColor = False
        XrLabel171.StylePriority.UseBorders = False
        XrLabel171.StylePriority.UseFont = False
        XrLabel171.StylePriority.UseTextAlignment = False
        XrLabel171.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel168
        '
        XrLabel168.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel168.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel168.LocationFloat = New DevExpress.Utils.PointFloat(265.9997!, 71.99999!)
        XrLabel168.Name = "XrLabel168"
        XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel168.SizeF = New System.Drawing.SizeF(44.0!, 15.91669!)
        XrLabel168.StylePriority.UseBorders = False
        XrLabel168.StylePriority.UseFont = False
        XrLabel168.StylePriority.UseTextAlignment = False
        XrLabel168.Text = "2 pole"
        XrLabel168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel169
        '
        XrLabel169.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel169.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel169.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_2_Result]")})
        XrLabel169.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 71.99999!)
        XrLabel169.Name = "XrLabel169"
        XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel169.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        XrLabel169.StylePriority.UseBackColor = False
        XrLabel169.StylePriority.UseBorders = False
        XrLabel169.StylePriority.UseFont = False
        XrLabel169.StylePriority.UseTextAlignment = False
        XrLabel169.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel165
        '
        XrLabel165.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel165.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel165.LocationFloat = New DevExpress.Utils.PointFloat(277.9997!, 40.00001!)
        XrLabel165.Name = "XrLabel165"
        XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel165.SizeF = New System.Drawing.SizeF(32.00006!, 15.91669!)
        XrLabel165.StylePriority.UseBorders = False
        XrLabel165.StylePriority.UseFont = False
        XrLabel165.StylePriority.UseTextAlignment = False
        XrLabel165.Text = "d.c."
        XrLabel165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel167
        '
        XrLabel167.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel167.Borders = DevExpress.XtraPrinting.BorderSide.All
    End Sub
End Class
