Partial Class EICR_Report_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        '
        'XrLabel219
        '
        Me.XrLabel219.StylePriority.UseFont = False
        Me.XrLabel219.StylePriority.UseTextAlignment = False
        Me.XrLabel219.Text = "(1)"
        Me.XrLabel219.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel218
        '
        Me.XrLabel218.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel218.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel218.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        Me.XrLabel218.LocationFloat = New DevExpress.Utils.PointFloat(507.3047!, 39.9164!)
        Me.XrLabel218.Name = "XrLabel218"
        Me.XrLabel218.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel218.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        Me.XrLabel218.StylePriority.UseBackColor = False
        Me.XrLabel218.StylePriority.UseBorders = False
        Me.XrLabel218.StylePriority.UseFont = False
        Me.XrLabel218.StylePriority.UseTextAlignment = False
        Me.XrLabel218.Text = "(1)"
        Me.XrLabel218.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel217
        '
        Me.XrLabel217.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel217.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel217.Font = New DevExpress.Drawing.DXFont("Arial", 5.5!)
        Me.XrLabel217.LocationFloat = New DevExpress.Utils.PointFloat(431.9998!, 40.00006!)
        Me.XrLabel217.Name = "XrLabel217"
        Me.XrLabel217.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel217.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        Me.XrLabel217.StylePriority.UseBackColor = False
        Me.XrLabel217.StylePriority.UseBorders = False
        Me.XrLabel217.StylePriority.UseFont = False
        Me.XrLabel217.StylePriority.UseTextAlignment = False
        Me.XrLabel217.Text = "(1)"
        Me.XrLabel217.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel216
        '
        Me.XrLabel216.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel216.Font = New DevExpress.Drawing.DXFont("Arial", 6.5!)
        Me.XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        Me.XrLabel216.Name = "XrLabel216"
        Me.XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        Me.XrLabel216.StylePriority.UseBorders = False
        Me.XrLabel216.StylePriority.UseFont = False
        Me.XrLabel216.StylePriority.UseTextAlignment = False
        Me.XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        Me.XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel198
        '
        Me.XrLabel198.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel198.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel198.LocationFloat = New DevExpress.Utils.PointFloat(600.2587!, 155.9163!)
        Me.XrLabel198.Multiline = True
        Me.XrLabel198.Name = "XrLabel198"
        Me.XrLabel198.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel198.SizeF = New System.Drawing.SizeF(83.44885!, 28.00002!)
        Me.XrLabel198.StylePriority.UseBorders = False
        Me.XrLabel198.StylePriority.UseFont = False
        Me.XrLabel198.StylePriority.UseTextAlignment = False
        Me.XrLabel198.Text = "Short-circuit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Capacity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel198.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel199
        '
        Me.XrLabel199.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel199.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel199.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_ShortCapacity]")})
        Me.XrLabel199.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel199.LocationFloat = New DevExpress.Utils.PointFloat(683.7075!, 167.9163!)
        Me.XrLabel199.Name = "XrLabel199"
        Me.XrLabel199.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel199.SizeF = New System.Drawing.SizeF(59.98401!, 16.00024!)
        Me.XrLabel199.StylePriority.UseBackColor = False
        Me.XrLabel199.StylePriority.UseBorders = False
        Me.XrLabel199.StylePriority.UseFont = False
        Me.XrLabel199.StylePriority.UseTextAlignment = False
        Me.XrLabel199.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel199.TextFormatString = "{0}kΑ"
        '
        'XrLabel196
        '
        Me.XrLabel196.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel196.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel196.LocationFloat = New DevExpress.Utils.PointFloat(597.2474!, 122.0!)
        Me.XrLabel196.Multiline = True
        Me.XrLabel196.Name = "XrLabel196"
        Me.XrLabel196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel196.SizeF = New System.Drawing.SizeF(83.44885!, 15.91664!)
        Me.XrLabel196.StylePriority.UseBorders = False
        Me.XrLabel196.StylePriority.UseFont = False
        Me.XrLabel196.StylePriority.UseTextAlignment = False
        Me.XrLabel196.Text = "Rated current:"
        Me.XrLabel196.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel197
        '
        Me.XrLabel197.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel197.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel197.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_RatedCurrent]")})
        Me.XrLabel197.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel197.LocationFloat = New DevExpress.Utils.PointFloat(680.696!, 122.0!)
        Me.XrLabel197.Name = "XrLabel197"
        Me.XrLabel197.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel197.SizeF = New System.Drawing.SizeF(63.34369!, 16.00024!)
        Me.XrLabel197.StylePriority.UseBackColor = False
        Me.XrLabel197.StylePriority.UseBorders = False
        Me.XrLabel197.StylePriority.UseFont = False
        Me.XrLabel197.StylePriority.UseTextAlignment = False
        Me.XrLabel197.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel197.TextFormatString = "{0}Α"
        '
        'XrLabel194
        '
        Me.XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel194.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        Me.XrLabel194.Multiline = True
        Me.XrLabel194.Name = "XrLabel194"
        Me.XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel194.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        Me.XrLabel194.StylePriority.UseBorders = False
        Me.XrLabel194.StylePriority.UseFont = False
        Me.XrLabel194.StylePriority.UseTextAlignment = False
        Me.XrLabel194.Text = "Type:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel194.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel195
        '
        Me.XrLabel195.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel195.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_Type]")})
        Me.XrLabel195.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel195.LocationFloat = New DevExpress.Utils.PointFloat(641.9998!, 86.00001!)
        Me.XrLabel195.Name = "XrLabel195"
        Me.XrLabel195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel195.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        Me.XrLabel195.StylePriority.UseBackColor = False
        Me.XrLabel195.StylePriority.UseBorders = False
        Me.XrLabel195.StylePriority.UseFont = False
        Me.XrLabel195.StylePriority.UseTextAlignment = False
        Me.XrLabel195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel195.TextFormatString = "{0}"
        '
        'XrLabel192
        '
        Me.XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel192.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        Me.XrLabel192.Name = "XrLabel192"
        Me.XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel192.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        Me.XrLabel192.StylePriority.UseBorders = False
        Me.XrLabel192.StylePriority.UseFont = False
        Me.XrLabel192.StylePriority.UseTextAlignment = False
        Me.XrLabel192.Text = "BS(EN):"
        Me.XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel193
        '
        Me.XrLabel193.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel193.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_BSEN]")})
        Me.XrLabel193.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(641.9997!, 45.91661!)
        Me.XrLabel193.Name = "XrLabel193"
        Me.XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        Me.XrLabel193.StylePriority.UseBackColor = False
        Me.XrLabel193.StylePriority.UseBorders = False
        Me.XrLabel193.StylePriority.UseFont = False
        Me.XrLabel193.StylePriority.UseTextAlignment = False
        Me.XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel193.TextFormatString = "{0}"
        '
        'XrLabel191
        '
        Me.XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel191.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        Me.XrLabel191.Multiline = True
        Me.XrLabel191.Name = "XrLabel191"
        Me.XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        Me.XrLabel191.StylePriority.UseBorders = False
        Me.XrLabel191.StylePriority.UseFont = False
        Me.XrLabel191.StylePriority.UseTextAlignment = False
        Me.XrLabel191.Text = "Supply Protective Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine4
        '
        Me.XrLine4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine4.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine4.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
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
        Me.XrLabel189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel189.SizeF = New System.Drawing.SizeF(124.0001!, 15.91672!)
        Me.XrLabel189.StylePriority.UseBorders = False
        Me.XrLabel189.StylePriority.UseFont = False
        Me.XrLabel189.StylePriority.UseTextAlignment = False
        Me.XrLabel189.Text = "Number of supplies:"
        Me.XrLabel189.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel190
        '
        Me.XrLabel190.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel190.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel190.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies]")})
        Me.XrLabel190.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel190.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 161.9161!)
        Me.XrLabel190.Name = "XrLabel190"
        Me.XrLabel190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel190.SizeF = New System.Drawing.SizeF(66.69476!, 16.00017!)
        Me.XrLabel190.StylePriority.UseBackColor = False
        Me.XrLabel190.StylePriority.UseBorders = False
        Me.XrLabel190.StylePriority.UseFont = False
        Me.XrLabel190.StylePriority.UseTextAlignment = False
        Me.XrLabel190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel190.TextFormatString = "{0}"
        '
        'XrLabel187
        '
        Me.XrLabel187.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel187.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel187.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 125.9999!)
        Me.XrLabel187.Multiline = True
        Me.XrLabel187.Name = "XrLabel187"
        Me.XrLabel187.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel187.SizeF = New System.Drawing.SizeF(124.0001!, 27.91643!)
        Me.XrLabel187.StylePriority.UseBorders = False
        Me.XrLabel187.StylePriority.UseFont = False
        Me.XrLabel187.StylePriority.UseTextAlignment = False
        Me.XrLabel187.Text = "External earth fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "loop impedance, Ze:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel187.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel188
        '
        Me.XrLabel188.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel188.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel188.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Ze]")})
        Me.XrLabel188.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel188.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 137.9161!)
        Me.XrLabel188.Name = "XrLabel188"
        Me.XrLabel188.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel188.SizeF = New System.Drawing.SizeF(66.69476!, 16.00017!)
        Me.XrLabel188.StylePriority.UseBackColor = False
        Me.XrLabel188.StylePriority.UseBorders = False
        Me.XrLabel188.StylePriority.UseFont = False
        Me.XrLabel188.StylePriority.UseTextAlignment = False
        Me.XrLabel188.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel188.TextFormatString = "{0}Ω"
        '
        'XrLabel185
        '
        Me.XrLabel185.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel185.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel185.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 94.08356!)
        Me.XrLabel185.Multiline = True
        Me.XrLabel185.Name = "XrLabel185"
        Me.XrLabel185.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel185.SizeF = New System.Drawing.SizeF(124.0001!, 27.91643!)
        Me.XrLabel185.StylePriority.UseBorders = False
        Me.XrLabel185.StylePriority.UseFont = False
        Me.XrLabel185.StylePriority.UseTextAlignment = False
        Me.XrLabel185.Text = "Prospective fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current, lpf:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel185.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel186
        '
        Me.XrLabel186.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel186.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel186.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Prospective_fault]")})
        Me.XrLabel186.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel186.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 105.9998!)
        Me.XrLabel186.Name = "XrLabel186"
        Me.XrLabel186.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel186.SizeF = New System.Drawing.SizeF(66.69476!, 16.00016!)
        Me.XrLabel186.StylePriority.UseBackColor = False
        Me.XrLabel186.StylePriority.UseBorders = False
        Me.XrLabel186.StylePriority.UseFont = False
        Me.XrLabel186.StylePriority.UseTextAlignment = False
        Me.XrLabel186.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel186.TextFormatString = "{0}kA"
        '
        'XrLabel183
        '
        Me.XrLabel183.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel183.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel183.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 74.08353!)
        Me.XrLabel183.Name = "XrLabel183"
        Me.XrLabel183.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel183.SizeF = New System.Drawing.SizeF(124.0001!, 15.91666!)
        Me.XrLabel183.StylePriority.UseBorders = False
        Me.XrLabel183.StylePriority.UseFont = False
        Me.XrLabel183.StylePriority.UseTextAlignment = False
        Me.XrLabel183.Text = "Nominal frequency,  f:"
        Me.XrLabel183.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel184
        '
        Me.XrLabel184.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel184.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel184.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Freq]")})
        Me.XrLabel184.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel184.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 74.00003!)
        Me.XrLabel184.Name = "XrLabel184"
        Me.XrLabel184.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel184.SizeF = New System.Drawing.SizeF(66.69476!, 16.00017!)
        Me.XrLabel184.StylePriority.UseBackColor = False
        Me.XrLabel184.StylePriority.UseBorders = False
        Me.XrLabel184.StylePriority.UseFont = False
        Me.XrLabel184.StylePriority.UseTextAlignment = False
        Me.XrLabel184.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel184.TextFormatString = "{0}Hz"
        '
        'XrLabel181
        '
        Me.XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel181.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(491.9997!, 45.99995!)
        Me.XrLabel181.Name = "XrLabel181"
        Me.XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel181.SizeF = New System.Drawing.SizeF(29.30499!, 15.91672!)
        Me.XrLabel181.StylePriority.UseBorders = False
        Me.XrLabel181.StylePriority.UseFont = False
        Me.XrLabel181.StylePriority.UseTextAlignment = False
        Me.XrLabel181.Text = "Uo:"
        Me.XrLabel181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel182
        '
        Me.XrLabel182.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel182.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel182.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Uo]")})
        Me.XrLabel182.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel182.LocationFloat = New DevExpress.Utils.PointFloat(521.3047!, 45.91623!)
        Me.XrLabel182.Name = "XrLabel182"
        Me.XrLabel182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel182.SizeF = New System.Drawing.SizeF(66.6947!, 16.00011!)
        Me.XrLabel182.StylePriority.UseBackColor = False
        Me.XrLabel182.StylePriority.UseBorders = False
        Me.XrLabel182.StylePriority.UseFont = False
        Me.XrLabel182.StylePriority.UseTextAlignment = False
        Me.XrLabel182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel182.TextFormatString = "{0}V"
        '
        'XrLabel180
        '
        Me.XrLabel180.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel180.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel180.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 46.00007!)
        Me.XrLabel180.Name = "XrLabel180"
        Me.XrLabel180.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel180.SizeF = New System.Drawing.SizeF(24.00015!, 15.91669!)
        Me.XrLabel180.StylePriority.UseBorders = False
        Me.XrLabel180.StylePriority.UseFont = False
        Me.XrLabel180.StylePriority.UseTextAlignment = False
        Me.XrLabel180.Text = "U:"
        Me.XrLabel180.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel177
        '
        Me.XrLabel177.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel177.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel177.LocationFloat = New DevExpress.Utils.PointFloat(354.8768!, 40.0!)
        Me.XrLabel177.Multiline = True
        Me.XrLabel177.Name = "XrLabel177"
        Me.XrLabel177.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel177.SizeF = New System.Drawing.SizeF(59.12299!, 28.00006!)
        Me.XrLabel177.StylePriority.UseBorders = False
        Me.XrLabel177.StylePriority.UseFont = False
        Me.XrLabel177.StylePriority.UseTextAlignment = False
        Me.XrLabel177.Text = "Nominal" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "voltage(s):"
        Me.XrLabel177.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel179
        '
        Me.XrLabel179.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel179.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel179.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_U]")})
        Me.XrLabel179.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel179.LocationFloat = New DevExpress.Utils.PointFloat(445.9997!, 45.91665!)
        Me.XrLabel179.Name = "XrLabel179"
        Me.XrLabel179.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel179.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        Me.XrLabel179.StylePriority.UseBackColor = False
        Me.XrLabel179.StylePriority.UseBorders = False
        Me.XrLabel179.StylePriority.UseFont = False
        Me.XrLabel179.StylePriority.UseTextAlignment = False
        Me.XrLabel179.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel179.TextFormatString = "{0}V"
        '
        'XrLabel176
        '
        Me.XrLabel176.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel176.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel176.LocationFloat = New DevExpress.Utils.PointFloat(354.8768!, 26.00007!)
        Me.XrLabel176.Multiline = True
        Me.XrLabel176.Name = "XrLabel176"
        Me.XrLabel176.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel176.SizeF = New System.Drawing.SizeF(234.0001!, 14.00001!)
        Me.XrLabel176.StylePriority.UseBorders = False
        Me.XrLabel176.StylePriority.UseFont = False
        Me.XrLabel176.StylePriority.UseTextAlignment = False
        Me.XrLabel176.Text = "Nature of Supply Parameters"
        Me.XrLabel176.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel174
        '
        Me.XrLabel174.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel174.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel174.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 178.0001!)
        Me.XrLabel174.Multiline = True
        Me.XrLabel174.Name = "XrLabel174"
        Me.XrLabel174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel174.SizeF = New System.Drawing.SizeF(171.9996!, 15.99998!)
        Me.XrLabel174.StylePriority.UseBorders = False
        Me.XrLabel174.StylePriority.UseFont = False
        Me.XrLabel174.StylePriority.UseTextAlignment = False
        Me.XrLabel174.Text = "Confirmation of supply polarity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel175
        '
        Me.XrLabel175.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel175.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_SupplyPolarity]")})
        Me.XrLabel175.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel175.LocationFloat = New DevExpress.Utils.PointFloat(277.9998!, 178.0001!)
        Me.XrLabel175.Name = "XrLabel175"
        Me.XrLabel175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel175.SizeF = New System.Drawing.SizeF(62.00015!, 15.91676!)
        Me.XrLabel175.StylePriority.UseBackColor = False
        Me.XrLabel175.StylePriority.UseBorders = False
        Me.XrLabel175.StylePriority.UseFont = False
        Me.XrLabel175.StylePriority.UseTextAlignment = False
        Me.XrLabel175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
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
        Me.XrLine2.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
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
        Me.XrLabel172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel173.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductorDC_Other_Text_Result]")})
        Me.XrLabel173.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel173.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 130.0833!)
        Me.XrLabel173.Name = "XrLabel173"
        Me.XrLabel173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel171.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel171.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_3_Result]")})
        Me.XrLabel171.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel171.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 97.99999!)
        Me.XrLabel171.Name = "XrLabel171"
        Me.XrLabel171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel169.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel169.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_NumberOfLiveConductoDC_2_Result]")})
        Me.XrLabel169.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(309.9998!, 71.99999!)
        Me.XrLabel169.Name = "XrLabel169"
        Me.XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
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
        Me.XrLabel167.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom) _
            Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel167.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_TypeOfLiveConductor_DC_Result]")})
        Me.XrLabel167.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.0!)
        Me.XrLabel167.LocationFloat = New DevExpress.Utils.PointFloat(309.9997!, 40.00001!)
        Me.XrLabel167.Name = "XrLabel167"
        Me.XrLabel167.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        Me.XrLabel167.SizeF = New System.Drawing.SizeF(30.00002!, 15.91669!)
        Me.XrLabel167.StylePriority.UseBackColor = False
        Me.XrLabel167.StylePriority.UseBorders = False
        Me.XrLabel167.StylePriority.UseFont = False
        Me.XrLabel167.StylePriority.UseTextAlignment = False
        Me.XrLabel167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
    End Sub


End Class
