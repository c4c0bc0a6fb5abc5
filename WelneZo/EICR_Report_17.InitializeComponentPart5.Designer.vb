Partial Class EICR_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Visual Studio Designer
    'It can be modified using the Visual Studio Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'XrLabel224
        '
        Me.XrLabel224.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel222
        '
        Me.XrLabel222.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel222.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel222.LocationFloat = New DevExpress.Utils.PointFloat(2.0!, 142.0!)
        Me.XrLabel222.Name = "XrLabel222"
        Me.XrLabel222.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel222.SizeF = New System.Drawing.SizeF(282.0!, 18.00003!)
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
        Me.XrLabel213.LocationFloat = New DevExpress.Utils.PointFloat(256.0!, 118.0002!)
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
        Me.XrLabel214.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_ProtectiveMeasuresAgainstElectricShock", "{0}")})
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
        Me.XrLabel212.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_MaxDemandLoad_Result", "{0}")})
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
        Me.XrLabel210.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthElectrodeLocation")})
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
        '
        'XrLabel208
        '
        Me.XrLabel208.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel208.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel208.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthElectrodeMeathodOfMeasurement")})
        Me.XrLabel208.Font = New System.Drawing.Font("Arial", 8.0!)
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
        Me.XrLabel207.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel207.LocationFloat = New DevExpress.Utils.PointFloat(389.9998!, 81.99996!)
        Me.XrLabel207.Multiline = True
        Me.XrLabel207.Name = "XrLabel207"
        Me.XrLabel207.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel207.SizeF = New System.Drawing.SizeF(77.99991!, 26.00021!)
        Me.XrLabel207.StylePriority.UseBorders = False
        Me.XrLabel207.StylePriority.UseFont = False
        Me.XrLabel207.StylePriority.UseTextAlignment = False
        Me.XrLabel207.Text = "Method of measurement:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel207.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel205
        '
        Me.XrLabel205.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel205.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel205.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 79.99992!)
        Me.XrLabel205.Multiline = True
        Me.XrLabel205.Name = "XrLabel205"
        Me.XrLabel205.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel205.SizeF = New System.Drawing.SizeF(91.99995!, 28.00007!)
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
        Me.XrLabel206.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthElectrodeResistance", "{0}Ω")})
        Me.XrLabel206.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel206.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 92.08329!)
        Me.XrLabel206.Name = "XrLabel206"
        Me.XrLabel206.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel206.SizeF = New System.Drawing.SizeF(134.0001!, 15.91662!)
        Me.XrLabel206.StylePriority.UseBackColor = False
        Me.XrLabel206.StylePriority.UseBorders = False
        Me.XrLabel206.StylePriority.UseFont = False
        Me.XrLabel206.StylePriority.UseTextAlignment = False
        Me.XrLabel206.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel203
        '
        Me.XrLabel203.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel203.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel203.LocationFloat = New DevExpress.Utils.PointFloat(155.9997!, 51.99999!)
        Me.XrLabel203.Multiline = True
        Me.XrLabel203.Name = "XrLabel203"
        Me.XrLabel203.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel203.SizeF = New System.Drawing.SizeF(91.99998!, 27.99993!)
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
        Me.XrLabel204.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_EarthElectrodeType")})
        Me.XrLabel204.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel204.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 64.08335!)
        Me.XrLabel204.Name = "XrLabel204"
        Me.XrLabel204.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel204.SizeF = New System.Drawing.SizeF(134.0001!, 15.91666!)
        Me.XrLabel204.StylePriority.UseBackColor = False
        Me.XrLabel204.StylePriority.UseBorders = False
        Me.XrLabel204.StylePriority.UseFont = False
        Me.XrLabel204.StylePriority.UseTextAlignment = False
        Me.XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel202
        '
        Me.XrLabel202.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel202.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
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
        Me.XrLabel200.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        Me.XrLabel200.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_MeansOfEarthing_EarthingElectrode_Result")})
        Me.XrLabel200.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.XrLabel201.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel201.LocationFloat = New DevExpress.Utils.PointFloat(1.99963!, 80.0001!)
        Me.XrLabel201.Multiline = True
        Me.XrLabel201.Name = "XrLabel201"
        Me.XrLabel201.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel201.SizeF = New System.Drawing.SizeF(91.99995!, 28.00007!)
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
        Me.XrLine8.LineDirection = DevExpress.XtraReports.UI.LineDirection.Slant
        Me.XrLine8.LocationFloat = New DevExpress.Utils.PointFloat(137.9997!, 22.99977!)
        Me.XrLine8.Name = "XrLine8"
        Me.XrLine8.SizeF = New System.Drawing.SizeF(7.999985!, 87.00029!)
        Me.XrLine8.StylePriority.UseBorders = False
        Me.XrLine8.StylePriority.UseForeColor = False
        '
        'XrLabel256
        '
        Me.XrLabel256.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel256.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
        Me.XrLabel256.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Particulars_MeansOfEarthing_Distributor_Result")})
        Me.XrLabel256.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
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
        Me.XrLabel257.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel257.LocationFloat = New DevExpress.Utils.PointFloat(1.999754!, 51.99997!)
        Me.XrLabel257.Multiline = True
        Me.XrLabel257.Name = "XrLabel257"
        Me.XrLabel257.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel257.SizeF = New System.Drawing.SizeF(91.99995!, 28.00006!)
        Me.XrLabel257.StylePriority.UseBorders = False
        Me.XrLabel257.StylePriority.UseFont = False
        Me.XrLabel257.StylePriority.UseTextAlignment = False
        Me.XrLabel257.Text = "Distributor's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "facility: "
        Me.XrLabel257.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel258
        '
        Me.XrLabel258.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel258.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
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
        Me.XrLabel259.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel259.ForeColor = System.Drawing.Color.White
        Me.XrLabel259.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel259.Multiline = True
        Me.XrLabel259.Name = "XrLabel259"
        Me.XrLabel259.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel259.SizeF = New System.Drawing.SizeF(635.9995!, 22.99989!)
        Me.XrLabel259.StylePriority.UseBackColor = False
        Me.XrLabel259.StylePriority.UseBorders = False
        Me.XrLabel259.StylePriority.UseFont = False
        Me.XrLabel259.StylePriority.UseForeColor = False
        Me.XrLabel259.StylePriority.UseTextAlignment = False
        Me.XrLabel259.Text = "SECTION L. PARTICULARS OF INSTALLATION REFERRED TO IN THE CERTIFICATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel259.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel266
        '
        Me.XrLabel266.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel266.Font = New System.Drawing.Font("Arial", 8.0!)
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
        Me.XrPanel9.Borders = DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom Or DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right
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
        Me.XrLabel221.Font = New System.Drawing.Font("Arial", 5.5!)
        Me.XrLabel221.LocationFloat = New DevExpress.Utils.PointFloat(495.9997!, 134.0!)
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
        Me.XrLabel220.Font = New System.Drawing.Font("Arial", 5.5!)
        Me.XrLabel220.LocationFloat = New DevExpress.Utils.PointFloat(481.9995!, 100.0!)
        Me.XrLabel220.Name = "XrLabel220"
        Me.XrLabel220.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel220.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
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
        Me.XrLabel219.Font = New System.Drawing.Font("Arial", 5.5!)
        Me.XrLabel219.LocationFloat = New DevExpress.Utils.PointFloat(505.9998!, 69.99998!)
        Me.XrLabel219.Name = "XrLabel219"
        Me.XrLabel219.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel219.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        Me.XrLabel219.StylePriority.UseBackColor = False
        Me.XrLabel219.StylePriority.UseBorders = False
        Me.XrLabel219.StylePriority.UseFont = False
        Me.XrLabel219.StylePriority.UseTextAlignment = False
        Me.XrLabel219.Text = "(1)"
        Me.XrLabel219.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel218
        '
        Me.XrLabel218.BackColor = System.Drawing.Color.Transparent
        Me.XrLabel218.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel218.Font = New System.Drawing.Font("Arial", 5.5!)
        Me.XrLabel218.LocationFloat = New DevExpress.Utils.PointFloat(519.9999!, 39.99998!)
        Me.XrLabel218.Name = "XrLabel218"
        Me.XrLabel218.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel217.Font = New System.Drawing.Font("Arial", 5.5!)
        Me.XrLabel217.LocationFloat = New DevExpress.Utils.PointFloat(431.9998!, 40.00006!)
        Me.XrLabel217.Name = "XrLabel217"
        Me.XrLabel217.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel216.Font = New System.Drawing.Font("Arial", 6.5!)
        Me.XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        Me.XrLabel216.Name = "XrLabel216"
        Me.XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        Me.XrLabel216.StylePriority.UseBorders = False
        Me.XrLabel216.StylePriority.UseFont = False
        Me.XrLabel216.StylePriority.UseTextAlignment = False
        Me.XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        Me.XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel198
        '
        Me.XrLabel198.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel198.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel198.LocationFloat = New DevExpress.Utils.PointFloat(600.2587!, 155.9163!)
        Me.XrLabel198.Multiline = True
        Me.XrLabel198.Name = "XrLabel198"
        Me.XrLabel198.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel199.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_ShortCapacity", "{0}kΑ")})
        Me.XrLabel199.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel199.LocationFloat = New DevExpress.Utils.PointFloat(683.7075!, 167.9163!)
        Me.XrLabel199.Name = "XrLabel199"
        Me.XrLabel199.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel199.SizeF = New System.Drawing.SizeF(59.98401!, 16.00024!)
        Me.XrLabel199.StylePriority.UseBackColor = False
        Me.XrLabel199.StylePriority.UseBorders = False
        Me.XrLabel199.StylePriority.UseFont = False
        Me.XrLabel199.StylePriority.UseTextAlignment = False
        Me.XrLabel199.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel196
        '
        Me.XrLabel196.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel196.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel196.LocationFloat = New DevExpress.Utils.PointFloat(597.2474!, 122.0!)
        Me.XrLabel196.Multiline = True
        Me.XrLabel196.Name = "XrLabel196"
        Me.XrLabel196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel197.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_RatedCurrent", "{0}Α")})
        Me.XrLabel197.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel197.LocationFloat = New DevExpress.Utils.PointFloat(680.696!, 122.0!)
        Me.XrLabel197.Name = "XrLabel197"
        Me.XrLabel197.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel197.SizeF = New System.Drawing.SizeF(63.34369!, 16.00024!)
        Me.XrLabel197.StylePriority.UseBackColor = False
        Me.XrLabel197.StylePriority.UseBorders = False
        Me.XrLabel197.StylePriority.UseFont = False
        Me.XrLabel197.StylePriority.UseTextAlignment = False
        Me.XrLabel197.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel194
        '
        Me.XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel194.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        Me.XrLabel194.Multiline = True
        Me.XrLabel194.Name = "XrLabel194"
        Me.XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel195.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_Type", "{0}")})
        Me.XrLabel195.Font = New System.Drawing.Font("Arial", 8.0!)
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
        'XrLabel192
        '
        Me.XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel192.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        Me.XrLabel192.Name = "XrLabel192"
        Me.XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel193.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_Supply_Protective_Device_BSEN", "{0}")})
        Me.XrLabel193.Font = New System.Drawing.Font("Arial", 8.0!)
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
        'XrLabel191
        '
        Me.XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel191.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        Me.XrLabel191.Multiline = True
        Me.XrLabel191.Name = "XrLabel191"
        Me.XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        Me.XrLabel191.StylePriority.UseBorders = False
        Me.XrLabel191.StylePriority.UseFont = False
        Me.XrLabel191.StylePriority.UseTextAlignment = False
        Me.XrLabel191.Text = "Supply Protective Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter

    End Sub

End Class
