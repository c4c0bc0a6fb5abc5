Partial Class EIC_Report_Page1_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel202.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel202.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel202.LocationFloat = New DevExpress.Utils.PointFloat(151.9997!, 26.00004!)
        XrLabel202.Multiline = True
        XrLabel202.Name = "XrLabel202"
        XrLabel202.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel202.SizeF = New System.Drawing.SizeF(589.9999!, 18.00001!)
        XrLabel202.StylePriority.UseBorders = False
        XrLabel202.StylePriority.UseFont = False
        XrLabel202.StylePriority.UseTextAlignment = False
        XrLabel202.Text = "Details of Installation Earth Electrode (where applicable)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel202.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine5
        '
        XrLine5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine5.ForeColor = System.Drawing.Color.DarkGray
        XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(1.999626!, 110.0!)
        XrLine5.Name = "XrLine5"
        XrLine5.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        XrLine5.StylePriority.UseBorders = False
        XrLine5.StylePriority.UseForeColor = False
        '
        'XrLabel200
        '
        XrLabel200.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel200.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel200.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_MeansOfEarthing_EarthingElectrode_Result")})
        XrLabel200.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel200.LocationFloat = New DevExpress.Utils.PointFloat(93.99959!, 92.08345!)
        XrLabel200.Name = "XrLabel200"
        XrLabel200.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel200.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        XrLabel200.StylePriority.UseBackColor = False
        XrLabel200.StylePriority.UseBorders = False
        XrLabel200.StylePriority.UseFont = False
        XrLabel200.StylePriority.UseTextAlignment = False
        XrLabel200.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel201
        '
        XrLabel201.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel201.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel201.LocationFloat = New DevExpress.Utils.PointFloat(1.99963!, 80.0001!)
        XrLabel201.Multiline = True
        XrLabel201.Name = "XrLabel201"
        XrLabel201.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel201.SizeF = New System.Drawing.SizeF(91.99995!, 28.00007!)
        XrLabel201.StylePriority.UseBorders = False
        XrLabel201.StylePriority.UseFont = False
        XrLabel201.StylePriority.UseTextAlignment = False
        XrLabel201.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "earth electrode:"
        XrLabel201.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine8
        '
        XrLine8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine8.ForeColor = System.Drawing.Color.DarkGray
        XrLine8.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        XrLine8.LocationFloat = New DevExpress.Utils.PointFloat(137.9997!, 22.99977!)
        XrLine8.Name = "XrLine8"
        XrLine8.SizeF = New System.Drawing.SizeF(7.999985!, 87.00029!)
        XrLine8.StylePriority.UseBorders = False
        XrLine8.StylePriority.UseForeColor = False
        '
        'XrLabel256
        '
        XrLabel256.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel256.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel256.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_MeansOfEarthing_Distributor_Result")})
        XrLabel256.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel256.LocationFloat = New DevExpress.Utils.PointFloat(93.99971!, 64.08332!)
        XrLabel256.Name = "XrLabel256"
        XrLabel256.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel256.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        XrLabel256.StylePriority.UseBackColor = False
        XrLabel256.StylePriority.UseBorders = False
        XrLabel256.StylePriority.UseFont = False
        XrLabel256.StylePriority.UseTextAlignment = False
        XrLabel256.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel257
        '
        XrLabel257.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel257.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel257.LocationFloat = New DevExpress.Utils.PointFloat(1.999754!, 51.99997!)
        XrLabel257.Multiline = True
        XrLabel257.Name = "XrLabel257"
        XrLabel257.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel257.SizeF = New System.Drawing.SizeF(91.99995!, 28.00006!)
        XrLabel257.StylePriority.UseBorders = False
        XrLabel257.StylePriority.UseFont = False
        XrLabel257.StylePriority.UseTextAlignment = False
        XrLabel257.Text = "Distributor's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "facility: "
        XrLabel257.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel258
        '
        XrLabel258.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel258.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel258.LocationFloat = New DevExpress.Utils.PointFloat(1.999749!, 26.00005!)
        XrLabel258.Name = "XrLabel258"
        XrLabel258.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel258.SizeF = New System.Drawing.SizeF(101.9999!, 17.99998!)
        XrLabel258.StylePriority.UseBorders = False
        XrLabel258.StylePriority.UseFont = False
        XrLabel258.StylePriority.UseTextAlignment = False
        XrLabel258.Text = "Means of Earthing "
        XrLabel258.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel259
        '
        XrLabel259.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel259.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel259.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel259.ForeColor = System.Drawing.Color.White
        XrLabel259.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel259.Multiline = True
        XrLabel259.Name = "XrLabel259"
        XrLabel259.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel259.SizeF = New System.Drawing.SizeF(504.0!, 22.99989!)
        XrLabel259.StylePriority.UseBackColor = False
        XrLabel259.StylePriority.UseBorders = False
        XrLabel259.StylePriority.UseFont = False
        XrLabel259.StylePriority.UseForeColor = False
        XrLabel259.StylePriority.UseTextAlignment = False
        XrLabel259.Text = "PARTICULARS OF INSTALLATION REFERRED TO IN THE CERTIFICATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel259.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel266
        '
        XrLabel266.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel266.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel266.LocationFloat = New DevExpress.Utils.PointFloat(295.9997!, 255.7504!)
        XrLabel266.Multiline = True
        XrLabel266.Name = "XrLabel266"
        XrLabel266.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel266.SizeF = New System.Drawing.SizeF(114.0!, 28.00003!)
        XrLabel266.StylePriority.UseBorders = False
        XrLabel266.StylePriority.UseFont = False
        XrLabel266.StylePriority.UseTextAlignment = False
        XrLabel266.Text = "Connection/continuity verified:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel266.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel9
        '
        XrPanel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel9.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel221, XrLabel220, XrLabel219, XrLabel218, XrLabel217, XrLabel216, XrLabel198, XrLabel199, XrLabel196, XrLabel197, XrLabel194, XrLabel195, XrLabel192, XrLabel193, XrLabel191, XrLine4, XrLabel189, XrLabel190, XrLabel187, XrLabel188, XrLabel185, XrLabel186, XrLabel183, XrLabel184, XrLabel181, XrLabel182, XrLabel180, XrLabel177, XrLabel179, XrLabel176, XrLabel174, XrLabel175, XrLine3, XrLine2, XrLabel172, XrLabel173, XrLabel170, XrLabel171, XrLabel168, XrLabel169, XrLabel165, XrLabel167, XrLabel166, XrLabel164, XrLabel162, XrLabel163, XrLabel158, XrLabel159, XrLabel160, XrLabel161, XrLabel156, XrLabel157, XrLabel154, XrLabel155, XrLabel152, XrLabel153, XrLabel151, XrLine1, XrLabel149, XrLabel150, XrLabel147, XrLabel148, XrLabel145, XrLabel146, XrLabel143, XrLabel144, XrLabel142, XrLabel141, XrLabel140, XrLabel178})
        XrPanel9.LocationFloat = New DevExpress.Utils.PointFloat(0.0002490149!, 400.0!)
        XrPanel9.Name = "XrPanel9"
        XrPanel9.SizeF = New System.Drawing.SizeF(747.9998!, 203.9999!)
        XrPanel9.StylePriority.UseBackColor = False
        XrPanel9.StylePriority.UseBorders = False
        '
        'XrLabel221
        '
        XrLabel221.BackColor = System.Drawing.Color.Transparent
        XrLabel221.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel221.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel221.LocationFloat = New DevExpress.Utils.PointFloat(495.9997!, 134.0!)
        XrLabel221.Name = "XrLabel221"
        XrLabel221.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel221.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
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
        XrLabel220.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel220.LocationFloat = New DevExpress.Utils.PointFloat(481.9995!, 100.0!)
        XrLabel220.Name = "XrLabel220"
        XrLabel220.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel219.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel219.LocationFloat = New DevExpress.Utils.PointFloat(505.9998!, 69.99998!)
        XrLabel219.Name = "XrLabel219"
        XrLabel219.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel218.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel218.LocationFloat = New DevExpress.Utils.PointFloat(519.9999!, 39.99998!)
        XrLabel218.Name = "XrLabel218"
        XrLabel218.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel217.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel217.LocationFloat = New DevExpress.Utils.PointFloat(431.9998!, 40.00006!)
        XrLabel217.Name = "XrLabel217"
        XrLabel217.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel216.Font = New System.Drawing.Font("Arial", 6.5!)
        XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        XrLabel216.Name = "XrLabel216"
        XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        XrLabel216.StylePriority.UseBorders = False
        XrLabel216.StylePriority.UseFont = False
        XrLabel216.StylePriority.UseTextAlignment = False
        XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel198
        '
        XrLabel198.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel198.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel198.LocationFloat = New DevExpress.Utils.PointFloat(600.2587!, 155.9163!)
        XrLabel198.Multiline = True
        XrLabel198.Name = "XrLabel198"
        XrLabel198.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel198.SizeF = New System.Drawing.SizeF(83.44885!, 28.00002!)
        XrLabel198.StylePriority.UseBorders = False
        XrLabel198.StylePriority.UseFont = False
        XrLabel198.StylePriority.UseTextAlignment = False
        XrLabel198.Text = "Short-circuit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Capacity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel198.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel199
        '
        XrLabel199.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel199.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel199.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_ShortCapacity", "{0}kΑ")})
        XrLabel199.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel199.LocationFloat = New DevExpress.Utils.PointFloat(683.7075!, 167.9163!)
        XrLabel199.Name = "XrLabel199"
        XrLabel199.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel199.SizeF = New System.Drawing.SizeF(59.98401!, 16.00024!)
        XrLabel199.StylePriority.UseBackColor = False
        XrLabel199.StylePriority.UseBorders = False
        XrLabel199.StylePriority.UseFont = False
        XrLabel199.StylePriority.UseTextAlignment = False
        XrLabel199.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel196
        '
        XrLabel196.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel196.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel196.LocationFloat = New DevExpress.Utils.PointFloat(597.2474!, 122.0!)
        XrLabel196.Multiline = True
        XrLabel196.Name = "XrLabel196"
        XrLabel196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel196.SizeF = New System.Drawing.SizeF(83.44885!, 15.91664!)
        XrLabel196.StylePriority.UseBorders = False
        XrLabel196.StylePriority.UseFont = False
        XrLabel196.StylePriority.UseTextAlignment = False
        XrLabel196.Text = "Rated current:"
        XrLabel196.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel197
        '
        XrLabel197.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel197.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel197.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_RatedCurrent", "{0}Α")})
        XrLabel197.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel197.LocationFloat = New DevExpress.Utils.PointFloat(680.696!, 122.0!)
        XrLabel197.Name = "XrLabel197"
        XrLabel197.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel197.SizeF = New System.Drawing.SizeF(63.34369!, 16.00024!)
        XrLabel197.StylePriority.UseBackColor = False
        XrLabel197.StylePriority.UseBorders = False
        XrLabel197.StylePriority.UseFont = False
        XrLabel197.StylePriority.UseTextAlignment = False
        XrLabel197.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel194
        '
        XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel194.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        XrLabel194.Multiline = True
        XrLabel194.Name = "XrLabel194"
        XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel195.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_Type", "{0}")})
        XrLabel195.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel195.LocationFloat = New DevExpress.Utils.PointFloat(641.9998!, 86.00001!)
        XrLabel195.Name = "XrLabel195"
        XrLabel195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel195.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel195.StylePriority.UseBackColor = False
        XrLabel195.StylePriority.UseBorders = False
        XrLabel195.StylePriority.UseFont = False
        XrLabel195.StylePriority.UseTextAlignment = False
        XrLabel195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel192
        '
        XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel192.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        XrLabel192.Name = "XrLabel192"
        XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLabel193.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_BSEN", "{0}")})
        XrLabel193.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(641.9997!, 45.91661!)
        XrLabel193.Name = "XrLabel193"
        XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel193.StylePriority.UseBackColor = False
        XrLabel193.StylePriority.UseBorders = False
        XrLabel193.StylePriority.UseFont = False
        XrLabel193.StylePriority.UseTextAlignment = False
        XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel191
        '
        XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel191.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        XrLabel191.Multiline = True
        XrLabel191.Name = "XrLabel191"
        XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        XrLine4.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 22.99995!)
        XrLine4.Name = "XrLine4"
        XrLine4.SizeF = New System.Drawing.SizeF(6.551147!, 181.0!)
        XrLine4.StylePriority.UseBorders = False
        XrLine4.StylePriority.UseForeColor = False
        '
        'XrLabel189
        '
        XrLabel189.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel189.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel189.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 162.0!)
        XrLabel189.Name = "XrLabel189"
        XrLabel189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel189.SizeF = New System.Drawing.SizeF(138.0002!, 15.91666!)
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
        XrLabel190.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_NoOfSupplies", "{0}")})
        XrLabel190.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel190.LocationFloat = New DevExpress.Utils.PointFloat(533.9999!, 161.9164!)
        XrLabel190.Name = "XrLabel190"
        XrLabel190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel190.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel190.StylePriority.UseBackColor = False
        XrLabel190.StylePriority.UseBorders = False
        XrLabel190.StylePriority.UseFont = False
        XrLabel190.StylePriority.UseTextAlignment = False
        XrLabel190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel187
        '
        XrLabel187.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel187.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel187.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 126.0!)
        XrLabel187.Multiline = True
        XrLabel187.Name = "XrLabel187"
        XrLabel187.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel187.SizeF = New System.Drawing.SizeF(138.0002!, 27.91646!)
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
        XrLabel188.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_Ze", "{0}Ω")})
        XrLabel188.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel188.LocationFloat = New DevExpress.Utils.PointFloat(533.9999!, 137.9164!)
        XrLabel188.Name = "XrLabel188"
        XrLabel188.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel188.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel188.StylePriority.UseBackColor = False
        XrLabel188.StylePriority.UseBorders = False
        XrLabel188.StylePriority.UseFont = False
        XrLabel188.StylePriority.UseTextAlignment = False
        XrLabel188.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel185
        '
        XrLabel185.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel185.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel185.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 94.08355!)
        XrLabel185.Multiline = True
        XrLabel185.Name = "XrLabel185"
        XrLabel185.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel185.SizeF = New System.Drawing.SizeF(138.0002!, 27.91646!)
        XrLabel185.StylePriority.UseBorders = False
        XrLabel185.StylePriority.UseFont = False
        XrLabel185.StylePriority.UseTextAlignment = False
        XrLabel185.Text = "Prospective fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current,           lpf:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel185.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel186
        '
        XrLabel186.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel186.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel186.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_Prospective_fault", "{0}kA")})
        XrLabel186.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel186.LocationFloat = New DevExpress.Utils.PointFloat(533.9999!, 106.0!)
        XrLabel186.Name = "XrLabel186"
        XrLabel186.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel186.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel186.StylePriority.UseBackColor = False
        XrLabel186.StylePriority.UseBorders = False
        XrLabel186.StylePriority.UseFont = False
        XrLabel186.StylePriority.UseTextAlignment = False
        XrLabel186.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel183
        '
        XrLabel183.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel183.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel183.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 74.08354!)
        XrLabel183.Name = "XrLabel183"
        XrLabel183.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel183.SizeF = New System.Drawing.SizeF(138.0002!, 15.91666!)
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
        XrLabel184.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_Freq", "{0}Hz")})
        XrLabel184.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel184.LocationFloat = New DevExpress.Utils.PointFloat(533.9999!, 74.0!)
        XrLabel184.Name = "XrLabel184"
        XrLabel184.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel184.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel184.StylePriority.UseBackColor = False
        XrLabel184.StylePriority.UseBorders = False
        XrLabel184.StylePriority.UseFont = False
        XrLabel184.StylePriority.UseTextAlignment = False
        XrLabel184.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel181
        '
        XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel181.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(501.9998!, 46.08347!)
        XrLabel181.Name = "XrLabel181"
        XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel181.SizeF = New System.Drawing.SizeF(32.00006!, 15.91669!)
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
        XrLabel182.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_Uo", "{0}V")})
        XrLabel182.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel182.LocationFloat = New DevExpress.Utils.PointFloat(533.9999!, 45.91658!)
        XrLabel182.Name = "XrLabel182"
        XrLabel182.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel182.SizeF = New System.Drawing.SizeF(45.99994!, 16.00014!)
        XrLabel182.StylePriority.UseBackColor = False
        XrLabel182.StylePriority.UseBorders = False
        XrLabel182.StylePriority.UseFont = False
        XrLabel182.StylePriority.UseTextAlignment = False
        XrLabel182.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel180
        '
        XrLabel180.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel180.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel180.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 46.00007!)
        XrLabel180.Name = "XrLabel180"
        XrLabel180.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel180.SizeF = New System.Drawing.SizeF(24.00015!, 15.91669!)
        XrLabel180.StylePriority.UseBorders = False
        XrLabel180.StylePriority.UseFont = False
        XrLabel180.StylePriority.UseTextAlignment = False
        XrLabel180.Text = "U:"
        XrLabel180.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel177
        '
        XrLabel177.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel177.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel177.LocationFloat = New DevExpress.Utils.PointFloat(354.8768!, 40.0!)
        XrLabel177.Multiline = True
        XrLabel177.Name = "XrLabel177"
        XrLabel177.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel177.SizeF = New System.Drawing.SizeF(59.12299!, 28.00006!)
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
        XrLabel179.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Nature_of_Supply_Parameters_U", "{0}V")})
        XrLabel179.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel179.LocationFloat = New DevExpress.Utils.PointFloat(445.9997!, 45.91665!)
        XrLabel179.Name = "XrLabel179"
        XrLabel179.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel179.SizeF = New System.Drawing.SizeF(45.99997!, 16.00017!)
        XrLabel179.StylePriority.UseBackColor = False
        XrLabel179.StylePriority.UseBorders = False
        XrLabel179.StylePriority.UseFont = False
        XrLabel179.StylePriority.UseTextAlignment = False
    End Sub
End Class
