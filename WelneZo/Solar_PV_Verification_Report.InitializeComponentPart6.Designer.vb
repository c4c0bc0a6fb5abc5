Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'XrTable4
        '
        Me.XrTable4.StylePriority.UseTextAlignment = False
        Me.XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow4
        '
        Me.XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell59, Me.XrTableCell60, Me.XrTableCell61, Me.XrTableCell62, Me.XrTableCell63, Me.XrTableCell64})
        Me.XrTableRow4.Dpi = 254.0!
        Me.XrTableRow4.Name = "XrTableRow4"
        Me.XrTableRow4.Weight = 1.0R
        '
        'XrTableCell59
        '
        Me.XrTableCell59.Dpi = 254.0!
        Me.XrTableCell59.Multiline = True
        Me.XrTableCell59.Name = "XrTableCell59"
        Me.XrTableCell59.Text = "Capacities"
        Me.XrTableCell59.Weight = 1.0055215501920929R
        '
        'XrTableCell60
        '
        Me.XrTableCell60.Dpi = 254.0!
        Me.XrTableCell60.Multiline = True
        Me.XrTableCell60.Name = "XrTableCell60"
        Me.XrTableCell60.Text = "Phase 1    in kw"
        Me.XrTableCell60.Weight = 0.60030258348406582R
        '
        'XrTableCell61
        '
        Me.XrTableCell61.Dpi = 254.0!
        Me.XrTableCell61.Multiline = True
        Me.XrTableCell61.Name = "XrTableCell61"
        Me.XrTableCell61.Text = "Phase 2    in kw"
        Me.XrTableCell61.Weight = 0.59202525218948898R
        '
        'XrTableCell62
        '
        Me.XrTableCell62.Dpi = 254.0!
        Me.XrTableCell62.Multiline = True
        Me.XrTableCell62.Name = "XrTableCell62"
        Me.XrTableCell62.Text = "Phase 3    in kw"
        Me.XrTableCell62.Weight = 0.59187209458391568R
        '
        'XrTableCell63
        '
        Me.XrTableCell63.Dpi = 254.0!
        Me.XrTableCell63.Multiline = True
        Me.XrTableCell63.Name = "XrTableCell63"
        Me.XrTableCell63.Text = "Type test reference only for new installations"
        Me.XrTableCell63.Weight = 2.0382175891663259R
        '
        'XrTableCell64
        '
        Me.XrTableCell64.Dpi = 254.0!
        Me.XrTableCell64.Multiline = True
        Me.XrTableCell64.Name = "XrTableCell64"
        Me.XrTableCell64.Text = "Primary energy source"
        Me.XrTableCell64.Weight = 1.2021357399655896R
        '
        'XrLabel204
        '
        Me.XrLabel204.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel204.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel204.Dpi = 254.0!
        Me.XrLabel204.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel204.ForeColor = System.Drawing.Color.White
        Me.XrLabel204.LocationFloat = New DevExpress.Utils.PointFloat(4.365575E-11!, 0!)
        Me.XrLabel204.Name = "XrLabel204"
        Me.XrLabel204.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel204.SizeF = New System.Drawing.SizeF(1904.0!, 58.41992!)
        Me.XrLabel204.StylePriority.UseBackColor = False
        Me.XrLabel204.StylePriority.UseBorders = False
        Me.XrLabel204.StylePriority.UseFont = False
        Me.XrLabel204.StylePriority.UseForeColor = False
        Me.XrLabel204.StylePriority.UseTextAlignment = False
        Me.XrLabel204.Text = "SMALL SCALE EMBEDDED GENERATOR (SSEG) INFORMATION"
        Me.XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel7
        '
        Me.XrPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel163, Me.XrLabel164, Me.XrLabel146, Me.XrLabel147, Me.XrLabel148, Me.XrLabel149, Me.XrLabel150, Me.XrLabel151, Me.XrLabel152, Me.XrLabel153, Me.XrLabel154, Me.XrLabel155, Me.XrLabel156, Me.XrLabel157, Me.XrLabel158, Me.XrLabel159, Me.XrLabel160, Me.XrLabel161, Me.XrLabel162})
        Me.XrPanel7.Dpi = 254.0!
        Me.XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(4.475825!, 623.2006!)
        Me.XrPanel7.Name = "XrPanel7"
        Me.XrPanel7.SizeF = New System.Drawing.SizeF(1904.0!, 564.5441!)
        Me.XrPanel7.StylePriority.UseBackColor = False
        Me.XrPanel7.StylePriority.UseBorders = False
        '
        'XrLabel163
        '
        Me.XrLabel163.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel163.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel163.CanGrow = False
        Me.XrLabel163.Dpi = 254.0!
        Me.XrLabel163.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel163.LocationFloat = New DevExpress.Utils.PointFloat(25.74762!, 428.1632!)
        Me.XrLabel163.Multiline = True
        Me.XrLabel163.Name = "XrLabel163"
        Me.XrLabel163.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel163.SizeF = New System.Drawing.SizeF(249.0126!, 60.89795!)
        Me.XrLabel163.StylePriority.UseBackColor = False
        Me.XrLabel163.StylePriority.UseBorders = False
        Me.XrLabel163.StylePriority.UseFont = False
        Me.XrLabel163.StylePriority.UseTextAlignment = False
        Me.XrLabel163.Text = "Customer Supply Number (MPAN)"
        Me.XrLabel163.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel164
        '
        Me.XrLabel164.BackColor = System.Drawing.Color.White
        Me.XrLabel164.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel164.CanGrow = False
        Me.XrLabel164.Dpi = 254.0!
        Me.XrLabel164.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Customer_Supply_Number_Installation]")})
        Me.XrLabel164.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel164.LocationFloat = New DevExpress.Utils.PointFloat(17.52316!, 489.0613!)
        Me.XrLabel164.Multiline = True
        Me.XrLabel164.Name = "XrLabel164"
        Me.XrLabel164.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel164.SizeF = New System.Drawing.SizeF(516.6489!, 50.48279!)
        Me.XrLabel164.StylePriority.UseBackColor = False
        Me.XrLabel164.StylePriority.UseBorders = False
        Me.XrLabel164.StylePriority.UseFont = False
        Me.XrLabel164.StylePriority.UseTextAlignment = False
        Me.XrLabel164.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel146
        '
        Me.XrLabel146.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel146.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel146.CanGrow = False
        Me.XrLabel146.Dpi = 254.0!
        Me.XrLabel146.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel146.LocationFloat = New DevExpress.Utils.PointFloat(996.8749!, 192.1641!)
        Me.XrLabel146.Multiline = True
        Me.XrLabel146.Name = "XrLabel146"
        Me.XrLabel146.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel146.SizeF = New System.Drawing.SizeF(233.699!, 50.31474!)
        Me.XrLabel146.StylePriority.UseBackColor = False
        Me.XrLabel146.StylePriority.UseBorders = False
        Me.XrLabel146.StylePriority.UseFont = False
        Me.XrLabel146.StylePriority.UseTextAlignment = False
        Me.XrLabel146.Text = "Country"
        Me.XrLabel146.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel147
        '
        Me.XrLabel147.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel147.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel147.CanGrow = False
        Me.XrLabel147.Dpi = 254.0!
        Me.XrLabel147.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel147.LocationFloat = New DevExpress.Utils.PointFloat(1009.94!, 311.4827!)
        Me.XrLabel147.Multiline = True
        Me.XrLabel147.Name = "XrLabel147"
        Me.XrLabel147.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel147.SizeF = New System.Drawing.SizeF(212.1941!, 60.89801!)
        Me.XrLabel147.StylePriority.UseBackColor = False
        Me.XrLabel147.StylePriority.UseBorders = False
        Me.XrLabel147.StylePriority.UseFont = False
        Me.XrLabel147.StylePriority.UseTextAlignment = False
        Me.XrLabel147.Text = "Mobile"
        Me.XrLabel147.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel148
        '
        Me.XrLabel148.BackColor = System.Drawing.Color.White
        Me.XrLabel148.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel148.CanGrow = False
        Me.XrLabel148.Dpi = 254.0!
        Me.XrLabel148.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Email_Installation]")})
        Me.XrLabel148.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel148.LocationFloat = New DevExpress.Utils.PointFloat(1495.3!, 372.3804!)
        Me.XrLabel148.Multiline = True
        Me.XrLabel148.Name = "XrLabel148"
        Me.XrLabel148.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel148.SizeF = New System.Drawing.SizeF(393.4353!, 50.48291!)
        Me.XrLabel148.StylePriority.UseBackColor = False
        Me.XrLabel148.StylePriority.UseBorders = False
        Me.XrLabel148.StylePriority.UseFont = False
        Me.XrLabel148.StylePriority.UseTextAlignment = False
        Me.XrLabel148.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel149
        '
        Me.XrLabel149.BackColor = System.Drawing.Color.White
        Me.XrLabel149.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel149.CanGrow = False
        Me.XrLabel149.Dpi = 254.0!
        Me.XrLabel149.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mobile_Installation]")})
        Me.XrLabel149.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel149.LocationFloat = New DevExpress.Utils.PointFloat(1010.688!, 372.3803!)
        Me.XrLabel149.Multiline = True
        Me.XrLabel149.Name = "XrLabel149"
        Me.XrLabel149.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel149.SizeF = New System.Drawing.SizeF(470.5108!, 50.48291!)
        Me.XrLabel149.StylePriority.UseBackColor = False
        Me.XrLabel149.StylePriority.UseBorders = False
        Me.XrLabel149.StylePriority.UseFont = False
        Me.XrLabel149.StylePriority.UseTextAlignment = False
        Me.XrLabel149.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel150
        '
        Me.XrLabel150.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel150.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel150.CanGrow = False
        Me.XrLabel150.Dpi = 254.0!
        Me.XrLabel150.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel150.LocationFloat = New DevExpress.Utils.PointFloat(1495.3!, 311.4822!)
        Me.XrLabel150.Multiline = True
        Me.XrLabel150.Name = "XrLabel150"
        Me.XrLabel150.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel150.SizeF = New System.Drawing.SizeF(198.0919!, 60.89825!)
        Me.XrLabel150.StylePriority.UseBackColor = False
        Me.XrLabel150.StylePriority.UseBorders = False
        Me.XrLabel150.StylePriority.UseFont = False
        Me.XrLabel150.StylePriority.UseTextAlignment = False
        Me.XrLabel150.Text = "Email"
        Me.XrLabel150.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel151
        '
        Me.XrLabel151.BackColor = System.Drawing.Color.White
        Me.XrLabel151.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel151.CanGrow = False
        Me.XrLabel151.Dpi = 254.0!
        Me.XrLabel151.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Address_Installation]")})
        Me.XrLabel151.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel151.LocationFloat = New DevExpress.Utils.PointFloat(988.4354!, 115.4788!)
        Me.XrLabel151.Multiline = True
        Me.XrLabel151.Name = "XrLabel151"
        Me.XrLabel151.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel151.SizeF = New System.Drawing.SizeF(900.3004!, 54.58679!)
        Me.XrLabel151.StylePriority.UseBackColor = False
        Me.XrLabel151.StylePriority.UseBorders = False
        Me.XrLabel151.StylePriority.UseFont = False
        Me.XrLabel151.StylePriority.UseTextAlignment = False
        Me.XrLabel151.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel152
        '
        Me.XrLabel152.BackColor = System.Drawing.Color.White
        Me.XrLabel152.CanGrow = False
        Me.XrLabel152.Dpi = 254.0!
        Me.XrLabel152.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Country_Installation]")})
        Me.XrLabel152.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel152.LocationFloat = New DevExpress.Utils.PointFloat(988.4354!, 242.4788!)
        Me.XrLabel152.Multiline = True
        Me.XrLabel152.Name = "XrLabel152"
        Me.XrLabel152.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel152.SizeF = New System.Drawing.SizeF(896.0409!, 50.48285!)
        Me.XrLabel152.StylePriority.UseBackColor = False
        Me.XrLabel152.StylePriority.UseFont = False
        Me.XrLabel152.StylePriority.UseTextAlignment = False
        Me.XrLabel152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLabel153
        '
        Me.XrLabel153.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel153.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel153.CanGrow = False
        Me.XrLabel153.Dpi = 254.0!
        Me.XrLabel153.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel153.LocationFloat = New DevExpress.Utils.PointFloat(988.4354!, 65.16398!)
        Me.XrLabel153.Multiline = True
        Me.XrLabel153.Name = "XrLabel153"
        Me.XrLabel153.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel153.SizeF = New System.Drawing.SizeF(233.699!, 50.31474!)
        Me.XrLabel153.StylePriority.UseBackColor = False
        Me.XrLabel153.StylePriority.UseBorders = False
        Me.XrLabel153.StylePriority.UseFont = False
        Me.XrLabel153.StylePriority.UseTextAlignment = False
        Me.XrLabel153.Text = "Address"
        Me.XrLabel153.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel154
        '
        Me.XrLabel154.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel154.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel154.CanGrow = False
        Me.XrLabel154.Dpi = 254.0!
        Me.XrLabel154.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel154.LocationFloat = New DevExpress.Utils.PointFloat(25.0!, 311.4824!)
        Me.XrLabel154.Multiline = True
        Me.XrLabel154.Name = "XrLabel154"
        Me.XrLabel154.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel154.SizeF = New System.Drawing.SizeF(223.8662!, 60.89807!)
        Me.XrLabel154.StylePriority.UseBackColor = False
        Me.XrLabel154.StylePriority.UseBorders = False
        Me.XrLabel154.StylePriority.UseFont = False
        Me.XrLabel154.StylePriority.UseTextAlignment = False
        Me.XrLabel154.Text = "Postcode"
        Me.XrLabel154.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel155
        '
        Me.XrLabel155.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel155.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel155.CanGrow = False
        Me.XrLabel155.Dpi = 254.0!
        Me.XrLabel155.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel155.LocationFloat = New DevExpress.Utils.PointFloat(25.0!, 194.8099!)
        Me.XrLabel155.Multiline = True
        Me.XrLabel155.Name = "XrLabel155"
        Me.XrLabel155.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel155.SizeF = New System.Drawing.SizeF(223.8661!, 47.66895!)
        Me.XrLabel155.StylePriority.UseBackColor = False
        Me.XrLabel155.StylePriority.UseBorders = False
        Me.XrLabel155.StylePriority.UseFont = False
        Me.XrLabel155.StylePriority.UseTextAlignment = False
        Me.XrLabel155.Text = "Town"
        Me.XrLabel155.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel156
        '
        Me.XrLabel156.BackColor = System.Drawing.Color.White
        Me.XrLabel156.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel156.CanGrow = False
        Me.XrLabel156.Dpi = 254.0!
        Me.XrLabel156.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Occupier_name_Installation]")})
        Me.XrLabel156.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel156.LocationFloat = New DevExpress.Utils.PointFloat(14.02087!, 115.4788!)
        Me.XrLabel156.Multiline = True
        Me.XrLabel156.Name = "XrLabel156"
        Me.XrLabel156.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel156.SizeF = New System.Drawing.SizeF(963.9675!, 54.58679!)
        Me.XrLabel156.StylePriority.UseBackColor = False
        Me.XrLabel156.StylePriority.UseBorders = False
        Me.XrLabel156.StylePriority.UseFont = False
        Me.XrLabel156.StylePriority.UseTextAlignment = False
        Me.XrLabel156.Text = "No"
        Me.XrLabel156.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel157
        '
        Me.XrLabel157.BackColor = System.Drawing.Color.White
        Me.XrLabel157.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel157.CanGrow = False
        Me.XrLabel157.Dpi = 254.0!
        Me.XrLabel157.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Telephone_Installation]")})
        Me.XrLabel157.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel157.LocationFloat = New DevExpress.Utils.PointFloat(558.3537!, 372.3807!)
        Me.XrLabel157.Multiline = True
        Me.XrLabel157.Name = "XrLabel157"
        Me.XrLabel157.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel157.SizeF = New System.Drawing.SizeF(416.23!, 50.48297!)
        Me.XrLabel157.StylePriority.UseBackColor = False
        Me.XrLabel157.StylePriority.UseBorders = False
        Me.XrLabel157.StylePriority.UseFont = False
        Me.XrLabel157.StylePriority.UseTextAlignment = False
        Me.XrLabel157.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel158
        '
        Me.XrLabel158.BackColor = System.Drawing.Color.White
        Me.XrLabel158.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel158.CanGrow = False
        Me.XrLabel158.Dpi = 254.0!
        Me.XrLabel158.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Postcode_Installation]")})
        Me.XrLabel158.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel158.LocationFloat = New DevExpress.Utils.PointFloat(14.02087!, 372.3804!)
        Me.XrLabel158.Multiline = True
        Me.XrLabel158.Name = "XrLabel158"
        Me.XrLabel158.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel158.SizeF = New System.Drawing.SizeF(519.4036!, 50.48303!)
        Me.XrLabel158.StylePriority.UseBackColor = False
        Me.XrLabel158.StylePriority.UseBorders = False
        Me.XrLabel158.StylePriority.UseFont = False
        Me.XrLabel158.StylePriority.UseTextAlignment = False
        Me.XrLabel158.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel159
        '
        Me.XrLabel159.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel159.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel159.CanGrow = False
        Me.XrLabel159.Dpi = 254.0!
        Me.XrLabel159.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel159.LocationFloat = New DevExpress.Utils.PointFloat(558.3536!, 311.4823!)
        Me.XrLabel159.Multiline = True
        Me.XrLabel159.Name = "XrLabel159"
        Me.XrLabel159.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel159.SizeF = New System.Drawing.SizeF(198.0919!, 60.89825!)
        Me.XrLabel159.StylePriority.UseBackColor = False
        Me.XrLabel159.StylePriority.UseBorders = False
        Me.XrLabel159.StylePriority.UseFont = False
        Me.XrLabel159.StylePriority.UseTextAlignment = False
        Me.XrLabel159.Text = "Telephone"
        Me.XrLabel159.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel160
        '
        Me.XrLabel160.BackColor = System.Drawing.Color.White
        Me.XrLabel160.CanGrow = False
        Me.XrLabel160.Dpi = 254.0!
        Me.XrLabel160.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Town_Installation]")})
        Me.XrLabel160.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel160.LocationFloat = New DevExpress.Utils.PointFloat(17.52316!, 242.4788!)
        Me.XrLabel160.Multiline = True
        Me.XrLabel160.Name = "XrLabel160"
        Me.XrLabel160.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel160.SizeF = New System.Drawing.SizeF(960.465!, 50.48285!)
        Me.XrLabel160.StylePriority.UseBackColor = False
        Me.XrLabel160.StylePriority.UseFont = False
        Me.XrLabel160.StylePriority.UseTextAlignment = False
        Me.XrLabel160.Text = "Module"
        Me.XrLabel160.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLabel161
        '
        Me.XrLabel161.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel161.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel161.CanGrow = False
        Me.XrLabel161.Dpi = 254.0!
        Me.XrLabel161.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel161.LocationFloat = New DevExpress.Utils.PointFloat(27.72432!, 65.16397!)
        Me.XrLabel161.Multiline = True
        Me.XrLabel161.Name = "XrLabel161"
        Me.XrLabel161.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel161.SizeF = New System.Drawing.SizeF(254.3889!, 50.31476!)
        Me.XrLabel161.StylePriority.UseBackColor = False
        Me.XrLabel161.StylePriority.UseBorders = False
        Me.XrLabel161.StylePriority.UseFont = False
        Me.XrLabel161.StylePriority.UseTextAlignment = False
        Me.XrLabel161.Text = "Occupier name"
        Me.XrLabel161.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel162
        '
        Me.XrLabel162.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel162.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel162.Dpi = 254.0!
        Me.XrLabel162.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel162.ForeColor = System.Drawing.Color.White
        Me.XrLabel162.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0001220703!)
        Me.XrLabel162.Name = "XrLabel162"
        Me.XrLabel162.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel162.SizeF = New System.Drawing.SizeF(1904.0!, 58.41962!)
        Me.XrLabel162.StylePriority.UseBackColor = False
        Me.XrLabel162.StylePriority.UseBorders = False
        Me.XrLabel162.StylePriority.UseFont = False
        Me.XrLabel162.StylePriority.UseForeColor = False
        Me.XrLabel162.StylePriority.UseTextAlignment = False
        Me.XrLabel162.Text = "INSTALLATION DETAILS"
        Me.XrLabel162.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel6
        '
        Me.XrPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel6.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPanel6.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel141, Me.XrLabel136, Me.XrLabel137, Me.XrLabel139, Me.XrLabel140, Me.XrLabel134, Me.XrLabel135, Me.XrLabel142, Me.XrLabel143, Me.XrLabel144, Me.XrLabel145, Me.XrLabel165, Me.XrLabel166, Me.XrLabel167, Me.XrLabel168, Me.XrLabel169, Me.XrLabel170})
        Me.XrPanel6.Dpi = 254.0!
        Me.XrPanel6.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 148.6147!)
        Me.XrPanel6.Name = "XrPanel6"
        Me.XrPanel6.SizeF = New System.Drawing.SizeF(1904.0!, 437.5444!)
        Me.XrPanel6.StylePriority.UseBackColor = False
        Me.XrPanel6.StylePriority.UseBorders = False
        '
        'XrLabel141
        '
        Me.XrLabel141.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel141.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel141.CanGrow = False
        Me.XrLabel141.Dpi = 254.0!
        Me.XrLabel141.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(996.8749!, 192.1641!)
        Me.XrLabel141.Multiline = True
        Me.XrLabel141.Name = "XrLabel141"
        Me.XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel141.SizeF = New System.Drawing.SizeF(233.699!, 50.31474!)
        Me.XrLabel141.StylePriority.UseBackColor = False
        Me.XrLabel141.StylePriority.UseBorders = False
        Me.XrLabel141.StylePriority.UseFont = False
        Me.XrLabel141.StylePriority.UseTextAlignment = False
        Me.XrLabel141.Text = "Country"
        Me.XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel136
        '
        Me.XrLabel136.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel136.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel136.CanGrow = False
        Me.XrLabel136.Dpi = 254.0!
        Me.XrLabel136.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel136.LocationFloat = New DevExpress.Utils.PointFloat(1009.94!, 311.4827!)
        Me.XrLabel136.Multiline = True
        Me.XrLabel136.Name = "XrLabel136"
        Me.XrLabel136.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel136.SizeF = New System.Drawing.SizeF(212.1941!, 60.89801!)
        Me.XrLabel136.StylePriority.UseBackColor = False
        Me.XrLabel136.StylePriority.UseBorders = False
        Me.XrLabel136.StylePriority.UseFont = False
        Me.XrLabel136.StylePriority.UseTextAlignment = False
        Me.XrLabel136.Text = "Mobile"
        Me.XrLabel136.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel137
        '
        Me.XrLabel137.BackColor = System.Drawing.Color.White
        Me.XrLabel137.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel137.CanGrow = False
        Me.XrLabel137.Dpi = 254.0!
        Me.XrLabel137.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Email_Detail]")})
        Me.XrLabel137.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel137.LocationFloat = New DevExpress.Utils.PointFloat(1495.3!, 372.3804!)
        Me.XrLabel137.Multiline = True
        Me.XrLabel137.Name = "XrLabel137"
        Me.XrLabel137.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel137.SizeF = New System.Drawing.SizeF(393.4347!, 50.48291!)
        Me.XrLabel137.StylePriority.UseBackColor = False
        Me.XrLabel137.StylePriority.UseBorders = False
        Me.XrLabel137.StylePriority.UseFont = False
        Me.XrLabel137.StylePriority.UseTextAlignment = False
        Me.XrLabel137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel139
        '
        Me.XrLabel139.BackColor = System.Drawing.Color.White
        Me.XrLabel139.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel139.CanGrow = False
        Me.XrLabel139.Dpi = 254.0!
        Me.XrLabel139.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mobile_Detail]")})
        Me.XrLabel139.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(1010.688!, 372.3803!)
        Me.XrLabel139.Multiline = True
        Me.XrLabel139.Name = "XrLabel139"
        Me.XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel139.SizeF = New System.Drawing.SizeF(470.5108!, 50.48291!)
        Me.XrLabel139.StylePriority.UseBackColor = False
        Me.XrLabel139.StylePriority.UseBorders = False
        Me.XrLabel139.StylePriority.UseFont = False
        Me.XrLabel139.StylePriority.UseTextAlignment = False
        Me.XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel140
        '
        Me.XrLabel140.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel140.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel140.CanGrow = False
        Me.XrLabel140.Dpi = 254.0!
        Me.XrLabel140.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(1495.3!, 311.4822!)
        Me.XrLabel140.Multiline = True
        Me.XrLabel140.Name = "XrLabel140"
        Me.XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel140.SizeF = New System.Drawing.SizeF(198.0919!, 60.89825!)
        Me.XrLabel140.StylePriority.UseBackColor = False
        Me.XrLabel140.StylePriority.UseBorders = False
        Me.XrLabel140.StylePriority.UseFont = False
        Me.XrLabel140.StylePriority.UseTextAlignment = False
        Me.XrLabel140.Text = "Email"
        Me.XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel134
        '
        Me.XrLabel134.BackColor = System.Drawing.Color.White
        Me.XrLabel134.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel134.CanGrow = False
        Me.XrLabel134.Dpi = 254.0!
        Me.XrLabel134.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Address_Detail]")})
        Me.XrLabel134.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel134.LocationFloat = New DevExpress.Utils.PointFloat(988.4355!, 115.4787!)
        Me.XrLabel134.Multiline = True
        Me.XrLabel134.Name = "XrLabel134"
        Me.XrLabel134.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel134.SizeF = New System.Drawing.SizeF(900.2993!, 54.58679!)
        Me.XrLabel134.StylePriority.UseBackColor = False
        Me.XrLabel134.StylePriority.UseBorders = False
        Me.XrLabel134.StylePriority.UseFont = False
        Me.XrLabel134.StylePriority.UseTextAlignment = False
        Me.XrLabel134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel135
        '
        Me.XrLabel135.BackColor = System.Drawing.Color.White
        Me.XrLabel135.CanGrow = False
        Me.XrLabel135.Dpi = 254.0!
        Me.XrLabel135.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Country_Detail]")})
        Me.XrLabel135.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel135.LocationFloat = New DevExpress.Utils.PointFloat(988.4355!, 242.4787!)
        Me.XrLabel135.Multiline = True
        Me.XrLabel135.Name = "XrLabel135"
        Me.XrLabel135.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel135.SizeF = New System.Drawing.SizeF(900.2993!, 50.48291!)
        Me.XrLabel135.StylePriority.UseBackColor = False
        Me.XrLabel135.StylePriority.UseFont = False
        Me.XrLabel135.StylePriority.UseTextAlignment = False
        Me.XrLabel135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLabel142
        '
        Me.XrLabel142.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel142.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel142.CanGrow = False
        Me.XrLabel142.Dpi = 254.0!
        Me.XrLabel142.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel142.LocationFloat = New DevExpress.Utils.PointFloat(988.4354!, 65.16398!)
        Me.XrLabel142.Multiline = True
        Me.XrLabel142.Name = "XrLabel142"
        Me.XrLabel142.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel142.SizeF = New System.Drawing.SizeF(233.699!, 50.31474!)
        Me.XrLabel142.StylePriority.UseBackColor = False
        Me.XrLabel142.StylePriority.UseBorders = False
        Me.XrLabel142.StylePriority.UseFont = False
        Me.XrLabel142.StylePriority.UseTextAlignment = False
        Me.XrLabel142.Text = "Address"
        Me.XrLabel142.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel143
        '
        Me.XrLabel143.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel143.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel143.CanGrow = False
        Me.XrLabel143.Dpi = 254.0!
        Me.XrLabel143.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel143.LocationFloat = New DevExpress.Utils.PointFloat(25.23635!, 311.4824!)
        Me.XrLabel143.Multiline = True
        Me.XrLabel143.Name = "XrLabel143"
        Me.XrLabel143.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        Me.XrLabel143.SizeF = New System.Drawing.SizeF(223.8662!, 60.89807!)
        Me.XrLabel143.StylePriority.UseBackColor = False
        Me.XrLabel143.StylePriority.UseBorders = False
        Me.XrLabel143.StylePriority.UseFont = False
        Me.XrLabel143.StylePriority.UseTextAlignment = False
        Me.XrLabel143.Text = "Postcode"
        Me.XrLabel143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel144
        '
        Me.XrLabel144.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel144.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel144.CanGrow = False
        Me.XrLabel144.Dpi = 254.0!
        Me.XrLabel144.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel144.LocationFloat = New DevExpress.Utils.PointFloat(23.45658!, 194.8099!)
        Me.XrLabel144.Multiline = True
        Me.XrLabel144.Name = "XrLabel144"
    End Sub

End Class
