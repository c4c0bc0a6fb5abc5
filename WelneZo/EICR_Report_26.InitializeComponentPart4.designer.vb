Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports DevExpress.Drawing
Imports DevExpress.XtraPrinting.BarCode
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI.PivotGrid

Partial Public Class EICR_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()


        Me.XrLabel262.StylePriority.UseFont = False
        Me.XrLabel262.StylePriority.UseTextAlignment = False
        Me.XrLabel262.Text = "csa (mm²):"
        Me.XrLabel262.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel254.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel254.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel254.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorCSA]")})
        Me.XrLabel254.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel254.LocationFloat = New DevExpress.Utils.PointFloat(251.9994!, 267.9999!)
        Me.XrLabel254.Name = "XrLabel254"
        Me.XrLabel254.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel254.SizeF = New System.Drawing.SizeF(47.99997!, 15.91663!)
        Me.XrLabel254.StylePriority.UseBackColor = False
        Me.XrLabel254.StylePriority.UseBorders = False
        Me.XrLabel254.StylePriority.UseFont = False
        Me.XrLabel254.StylePriority.UseTextAlignment = False
        Me.XrLabel254.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel253
        '
        Me.XrLabel253.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel253.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel253.LocationFloat = New DevExpress.Utils.PointFloat(193.9994!, 267.9999!)
        Me.XrLabel253.Multiline = True
        Me.XrLabel253.Name = "XrLabel253"
        Me.XrLabel253.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel253.SizeF = New System.Drawing.SizeF(57.81038!, 16.0!)
        Me.XrLabel253.StylePriority.UseBorders = False
        Me.XrLabel253.StylePriority.UseFont = False
        Me.XrLabel253.StylePriority.UseTextAlignment = False
        Me.XrLabel253.Text = "csa (mm²):"
        Me.XrLabel253.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel104
        '
        Me.XrLabel104.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel104.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel104.LocationFloat = New DevExpress.Utils.PointFloat(723.9996!, 207.9999!)
        Me.XrLabel104.Multiline = True
        Me.XrLabel104.Name = "XrLabel104"
        Me.XrLabel104.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel104.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        Me.XrLabel104.StylePriority.UseBorders = False
        Me.XrLabel104.StylePriority.UseFont = False
        Me.XrLabel104.StylePriority.UseTextAlignment = False
        Me.XrLabel104.Text = "kA"
        Me.XrLabel104.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel105
        '
        Me.XrLabel105.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel105.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel105.LocationFloat = New DevExpress.Utils.PointFloat(723.9996!, 191.9999!)
        Me.XrLabel105.Multiline = True
        Me.XrLabel105.Name = "XrLabel105"
        Me.XrLabel105.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel105.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        Me.XrLabel105.StylePriority.UseBorders = False
        Me.XrLabel105.StylePriority.UseFont = False
        Me.XrLabel105.StylePriority.UseTextAlignment = False
        Me.XrLabel105.Text = "ms"
        Me.XrLabel105.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel106
        '
        Me.XrLabel106.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel106.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(724.6949!, 174.0!)
        Me.XrLabel106.Multiline = True
        Me.XrLabel106.Name = "XrLabel106"
        Me.XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel106.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        Me.XrLabel106.StylePriority.UseBorders = False
        Me.XrLabel106.StylePriority.UseFont = False
        Me.XrLabel106.StylePriority.UseTextAlignment = False
        Me.XrLabel106.Text = "ms"
        Me.XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel107
        '
        Me.XrLabel107.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel107.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(724.6949!, 152.0001!)
        Me.XrLabel107.Multiline = True
        Me.XrLabel107.Name = "XrLabel107"
        Me.XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel107.SizeF = New System.Drawing.SizeF(21.96136!, 15.91644!)
        Me.XrLabel107.StylePriority.UseBorders = False
        Me.XrLabel107.StylePriority.UseFont = False
        Me.XrLabel107.StylePriority.UseTextAlignment = False
        Me.XrLabel107.Text = "mA"
        Me.XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel109
        '
        Me.XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel109.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 207.9999!)
        Me.XrLabel109.Multiline = True
        Me.XrLabel109.Name = "XrLabel109"
        Me.XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel109.SizeF = New System.Drawing.SizeF(130.6967!, 15.91644!)
        Me.XrLabel109.StylePriority.UseBorders = False
        Me.XrLabel109.StylePriority.UseFont = False
        Me.XrLabel109.StylePriority.UseTextAlignment = False
        Me.XrLabel109.Text = "Breaking capacity:"
        Me.XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel115
        '
        Me.XrLabel115.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel115.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel115.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_kA]")})
        Me.XrLabel115.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel115.LocationFloat = New DevExpress.Utils.PointFloat(683.9994!, 207.9999!)
        Me.XrLabel115.Name = "XrLabel115"
        Me.XrLabel115.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel115.SizeF = New System.Drawing.SizeF(38.0!, 15.91656!)
        Me.XrLabel115.StylePriority.UseBackColor = False
        Me.XrLabel115.StylePriority.UseBorders = False
        Me.XrLabel115.StylePriority.UseFont = False
        Me.XrLabel115.StylePriority.UseTextAlignment = False
        Me.XrLabel115.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel116
        '
        Me.XrLabel116.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel116.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel116.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 132.0001!)
        Me.XrLabel116.Multiline = True
        Me.XrLabel116.Name = "XrLabel116"
        Me.XrLabel116.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel116.SizeF = New System.Drawing.SizeF(121.9999!, 15.91644!)
        Me.XrLabel116.StylePriority.UseBorders = False
        Me.XrLabel116.StylePriority.UseFont = False
        Me.XrLabel116.StylePriority.UseTextAlignment = False
        Me.XrLabel116.Text = "RCD Type:"
        Me.XrLabel116.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel238
        '
        Me.XrLabel238.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel238.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel238.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 149.9174!)
        Me.XrLabel238.Multiline = True
        Me.XrLabel238.Name = "XrLabel238"
        Me.XrLabel238.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel238.SizeF = New System.Drawing.SizeF(121.7079!, 26.08264!)
        Me.XrLabel238.StylePriority.UseBorders = False
        Me.XrLabel238.StylePriority.UseFont = False
        Me.XrLabel238.StylePriority.UseTextAlignment = False
        Me.XrLabel238.Text = "Rated residual operating current (l∆n):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel238.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel240
        '
        Me.XrLabel240.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel240.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel240.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 176.0001!)
        Me.XrLabel240.Multiline = True
        Me.XrLabel240.Name = "XrLabel240"
        Me.XrLabel240.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel240.SizeF = New System.Drawing.SizeF(121.0092!, 15.99997!)
        Me.XrLabel240.StylePriority.UseBorders = False
        Me.XrLabel240.StylePriority.UseFont = False
        Me.XrLabel240.StylePriority.UseTextAlignment = False
        Me.XrLabel240.Text = "Rated time delay:"
        Me.XrLabel240.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel242
        '
        Me.XrLabel242.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel242.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel242.LocationFloat = New DevExpress.Utils.PointFloat(549.9997!, 191.9999!)
        Me.XrLabel242.Multiline = True
        Me.XrLabel242.Name = "XrLabel242"
        Me.XrLabel242.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel242.SizeF = New System.Drawing.SizeF(130.6968!, 15.91644!)
        Me.XrLabel242.StylePriority.UseBorders = False
        Me.XrLabel242.StylePriority.UseFont = False
        Me.XrLabel242.StylePriority.UseTextAlignment = False
        Me.XrLabel242.Text = "Measured operating time:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel242.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel117
        '
        Me.XrLabel117.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel117.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel117.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Type]")})
        Me.XrLabel117.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel117.LocationFloat = New DevExpress.Utils.PointFloat(683.9994!, 132.0001!)
        Me.XrLabel117.Name = "XrLabel117"
        Me.XrLabel117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel117.SizeF = New System.Drawing.SizeF(38.0!, 15.9166!)
        Me.XrLabel117.StylePriority.UseBackColor = False
        Me.XrLabel117.StylePriority.UseBorders = False
        Me.XrLabel117.StylePriority.UseFont = False
        Me.XrLabel117.StylePriority.UseTextAlignment = False
        Me.XrLabel117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel239
        '
        Me.XrLabel239.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel239.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel239.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_mA]")})
        Me.XrLabel239.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel239.LocationFloat = New DevExpress.Utils.PointFloat(683.9994!, 152.0001!)
        Me.XrLabel239.Name = "XrLabel239"
        Me.XrLabel239.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel239.SizeF = New System.Drawing.SizeF(38.69568!, 15.9166!)
        Me.XrLabel239.StylePriority.UseBackColor = False
        Me.XrLabel239.StylePriority.UseBorders = False
        Me.XrLabel239.StylePriority.UseFont = False
        Me.XrLabel239.StylePriority.UseTextAlignment = False
        Me.XrLabel239.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel241
        '
        Me.XrLabel241.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel241.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel241.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay]")})
        Me.XrLabel241.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel241.LocationFloat = New DevExpress.Utils.PointFloat(683.9994!, 174.0!)
        Me.XrLabel241.Name = "XrLabel241"
        Me.XrLabel241.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel241.SizeF = New System.Drawing.SizeF(38.69525!, 15.91669!)
        Me.XrLabel241.StylePriority.UseBackColor = False
        Me.XrLabel241.StylePriority.UseBorders = False
        Me.XrLabel241.StylePriority.UseFont = False
        Me.XrLabel241.StylePriority.UseTextAlignment = False
        Me.XrLabel241.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel243
        '
        Me.XrLabel243.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel243.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel243.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_Delay_at_IDN]")})
        Me.XrLabel243.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel243.LocationFloat = New DevExpress.Utils.PointFloat(683.9994!, 191.9999!)
        Me.XrLabel243.Name = "XrLabel243"
        Me.XrLabel243.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel243.SizeF = New System.Drawing.SizeF(38.0!, 15.91653!)
        Me.XrLabel243.StylePriority.UseBackColor = False
        Me.XrLabel243.StylePriority.UseBorders = False
        Me.XrLabel243.StylePriority.UseFont = False
        Me.XrLabel243.StylePriority.UseTextAlignment = False
        Me.XrLabel243.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel102
        '
        Me.XrLabel102.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel102.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel102.LocationFloat = New DevExpress.Utils.PointFloat(1.999378!, 134.0!)
        Me.XrLabel102.Multiline = True
        Me.XrLabel102.Name = "XrLabel102"
        Me.XrLabel102.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel102.SizeF = New System.Drawing.SizeF(92.00009!, 15.99992!)
        Me.XrLabel102.StylePriority.UseBorders = False
        Me.XrLabel102.StylePriority.UseFont = False
        Me.XrLabel102.StylePriority.UseTextAlignment = False
        Me.XrLabel102.Text = "Location:"
        Me.XrLabel102.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel103
        '
        Me.XrLabel103.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel103.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel103.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_MainSwitchLocation]")})
        Me.XrLabel103.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel103.LocationFloat = New DevExpress.Utils.PointFloat(93.99939!, 133.9999!)
        Me.XrLabel103.Name = "XrLabel103"
        Me.XrLabel103.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel103.SizeF = New System.Drawing.SizeF(271.4309!, 15.91663!)
        Me.XrLabel103.StylePriority.UseBackColor = False
        Me.XrLabel103.StylePriority.UseBorders = False
        Me.XrLabel103.StylePriority.UseFont = False
        Me.XrLabel103.StylePriority.UseTextAlignment = False
        Me.XrLabel103.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel236
        '
        Me.XrLabel236.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel236.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel236.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsCSA]")})
        Me.XrLabel236.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel236.LocationFloat = New DevExpress.Utils.PointFloat(435.2623!, 202.0002!)
        Me.XrLabel236.Name = "XrLabel236"
        Me.XrLabel236.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel236.SizeF = New System.Drawing.SizeF(110.0!, 15.91664!)
        Me.XrLabel236.StylePriority.UseBackColor = False
        Me.XrLabel236.StylePriority.UseBorders = False
        Me.XrLabel236.StylePriority.UseFont = False
        Me.XrLabel236.StylePriority.UseTextAlignment = False
        Me.XrLabel236.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel234
        '
        Me.XrLabel234.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel234.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel234.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_SupplyCondtuctorsMaterial]")})
        Me.XrLabel234.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel234.LocationFloat = New DevExpress.Utils.PointFloat(435.2623!, 168.0!)
        Me.XrLabel234.Name = "XrLabel234"
        Me.XrLabel234.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel234.SizeF = New System.Drawing.SizeF(110.0!, 15.91661!)
        Me.XrLabel234.StylePriority.UseBackColor = False
        Me.XrLabel234.StylePriority.UseBorders = False
        Me.XrLabel234.StylePriority.UseFont = False
        Me.XrLabel234.StylePriority.UseTextAlignment = False
        Me.XrLabel234.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel281
        '
        Me.XrLabel281.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel281.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Other]")})
        Me.XrLabel281.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9996!, 304.0835!)
        Me.XrLabel281.Name = "XrLabel281"
        Me.XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel281.SizeF = New System.Drawing.SizeF(194.0001!, 15.91663!)
        Me.XrLabel281.StylePriority.UseBackColor = False
        Me.XrLabel281.StylePriority.UseBorders = False
        Me.XrLabel281.StylePriority.UseFont = False
        Me.XrLabel281.StylePriority.UseTextAlignment = False
        Me.XrLabel281.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel280
        '
        Me.XrLabel280.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel280.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel280.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 304.0833!)
        Me.XrLabel280.Multiline = True
        Me.XrLabel280.Name = "XrLabel280"
        Me.XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel280.SizeF = New System.Drawing.SizeF(103.9999!, 14.16644!)
        Me.XrLabel280.StylePriority.UseBorders = False
        Me.XrLabel280.StylePriority.UseFont = False
        Me.XrLabel280.StylePriority.UseTextAlignment = False
        Me.XrLabel280.Text = "To other service(s):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel280.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel278
        '
        Me.XrLabel278.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel278.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel278.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Lighting]")})
        Me.XrLabel278.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel278.LocationFloat = New DevExpress.Utils.PointFloat(717.4883!, 279.9999!)
        Me.XrLabel278.Name = "XrLabel278"
        Me.XrLabel278.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel279.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel279.LocationFloat = New DevExpress.Utils.PointFloat(591.9996!, 269.9166!)
        Me.XrLabel279.Multiline = True
        Me.XrLabel279.Name = "XrLabel279"
        Me.XrLabel279.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel279.SizeF = New System.Drawing.SizeF(125.4886!, 26.08331!)
        Me.XrLabel279.StylePriority.UseBorders = False
        Me.XrLabel279.StylePriority.UseFont = False
        Me.XrLabel279.StylePriority.UseTextAlignment = False
        Me.XrLabel279.Text = "To lightning protection system:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel279.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel276
        '
        Me.XrLabel276.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel276.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel276.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Gas]")})
        Me.XrLabel276.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel276.LocationFloat = New DevExpress.Utils.PointFloat(717.9996!, 250.4162!)
        Me.XrLabel276.Name = "XrLabel276"
        Me.XrLabel276.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel277.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel277.LocationFloat = New DevExpress.Utils.PointFloat(591.9998!, 252.1664!)
        Me.XrLabel277.Multiline = True
        Me.XrLabel277.Name = "XrLabel277"
        Me.XrLabel277.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel274.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel274.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 288.0831!)
        Me.XrLabel274.Multiline = True
        Me.XrLabel274.Name = "XrLabel274"
        Me.XrLabel274.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel275.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel275.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Stactural]")})
        Me.XrLabel275.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel275.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 286.1663!)
        Me.XrLabel275.Name = "XrLabel275"
        Me.XrLabel275.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel272.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel272.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Oil]")})
        Me.XrLabel272.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel272.LocationFloat = New DevExpress.Utils.PointFloat(551.9998!, 268.1664!)
        Me.XrLabel272.Name = "XrLabel272"
        Me.XrLabel272.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel273.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel273.LocationFloat = New DevExpress.Utils.PointFloat(415.9997!, 270.0831!)
        Me.XrLabel273.Multiline = True
        Me.XrLabel273.Name = "XrLabel273"
        Me.XrLabel273.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel270.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel270.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Water]")})
        Me.XrLabel270.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel270.LocationFloat = New DevExpress.Utils.PointFloat(551.9999!, 250.416!)
        Me.XrLabel270.Name = "XrLabel270"
        Me.XrLabel270.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel271.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel271.LocationFloat = New DevExpress.Utils.PointFloat(415.9998!, 252.1664!)
        Me.XrLabel271.Multiline = True
        Me.XrLabel271.Name = "XrLabel271"
        Me.XrLabel271.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel268.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel268.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorContinuity]")})
        Me.XrLabel268.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel268.LocationFloat = New DevExpress.Utils.PointFloat(345.9992!, 303.9999!)
        Me.XrLabel268.Name = "XrLabel268"
        Me.XrLabel268.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel269.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel269.LocationFloat = New DevExpress.Utils.PointFloat(301.9992!, 289.8336!)
        Me.XrLabel269.Multiline = True
        Me.XrLabel269.Name = "XrLabel269"
        Me.XrLabel269.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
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
        Me.XrLabel267.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrLabel267.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorContinuity]")})
        Me.XrLabel267.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel267.LocationFloat = New DevExpress.Utils.PointFloat(345.9992!, 269.9166!)
        Me.XrLabel267.Name = "XrLabel267"
        Me.XrLabel267.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel267.SizeF = New System.Drawing.SizeF(32.00012!, 15.91666!)
        Me.XrLabel267.StylePriority.UseBackColor = False
        Me.XrLabel267.StylePriority.UseBorders = False
        Me.XrLabel267.StylePriority.UseFont = False

    End Sub

End Class
