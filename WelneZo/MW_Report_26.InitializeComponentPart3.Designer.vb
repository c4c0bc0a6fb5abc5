Partial Public Class MW_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Visual Component Designer
    'It can be modified using the Visual Component Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MW_Report_26))
        '
        'XrLabel124
        '
        Me.XrLabel124.SizeF = New System.Drawing.SizeF(90.00006!, 23.0!)
        Me.XrLabel124.StylePriority.UseBackColor = False
        Me.XrLabel124.StylePriority.UseBorders = False
        Me.XrLabel124.StylePriority.UseFont = False
        Me.XrLabel124.StylePriority.UseTextAlignment = False
        Me.XrLabel124.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel109
        '
        Me.XrLabel109.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel109.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel109.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel109.LocationFloat = New DevExpress.Utils.PointFloat(306.7632!, 138.0!)
        Me.XrLabel109.Name = "XrLabel109"
        Me.XrLabel109.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel109.SizeF = New System.Drawing.SizeF(61.23654!, 18.99994!)
        Me.XrLabel109.StylePriority.UseBackColor = False
        Me.XrLabel109.StylePriority.UseBorders = False
        Me.XrLabel109.StylePriority.UseFont = False
        Me.XrLabel109.StylePriority.UseTextAlignment = False
        Me.XrLabel109.Text = "Postcode:"
        Me.XrLabel109.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        '
        'XrLabel121
        '
        Me.XrLabel121.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel121.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel121.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_PostCode]")})
        Me.XrLabel121.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel121.LocationFloat = New DevExpress.Utils.PointFloat(367.9997!, 138.0!)
        Me.XrLabel121.Name = "XrLabel121"
        Me.XrLabel121.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel121.SizeF = New System.Drawing.SizeF(62.76343!, 18.99994!)
        Me.XrLabel121.StylePriority.UseBackColor = False
        Me.XrLabel121.StylePriority.UseBorders = False
        Me.XrLabel121.StylePriority.UseFont = False
        Me.XrLabel121.StylePriority.UseTextAlignment = False
        Me.XrLabel121.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        '
        'XrLabel117
        '
        Me.XrLabel117.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel117.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel117.LocationFloat = New DevExpress.Utils.PointFloat(5.999748!, 115.0001!)
        Me.XrLabel117.Name = "XrLabel117"
        Me.XrLabel117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel117.SizeF = New System.Drawing.SizeF(97.99994!, 22.99998!)
        Me.XrLabel117.StylePriority.UseBorders = False
        Me.XrLabel117.StylePriority.UseFont = False
        Me.XrLabel117.StylePriority.UseTextAlignment = False
        Me.XrLabel117.Text = "Address:"
        Me.XrLabel117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel118
        '
        Me.XrLabel118.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel118.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel118.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_Address]")})
        Me.XrLabel118.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel118.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 115.0001!)
        Me.XrLabel118.Multiline = True
        Me.XrLabel118.Name = "XrLabel118"
        Me.XrLabel118.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel118.SizeF = New System.Drawing.SizeF(326.0001!, 44.99988!)
        Me.XrLabel118.StylePriority.UseBackColor = False
        Me.XrLabel118.StylePriority.UseBorders = False
        Me.XrLabel118.StylePriority.UseFont = False
        Me.XrLabel118.StylePriority.UseTextAlignment = False
        Me.XrLabel118.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel115
        '
        Me.XrLabel115.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel115.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel115.LocationFloat = New DevExpress.Utils.PointFloat(4.763007!, 162.0!)
        Me.XrLabel115.Name = "XrLabel115"
        Me.XrLabel115.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel115.SizeF = New System.Drawing.SizeF(97.99994!, 22.99998!)
        Me.XrLabel115.StylePriority.UseBorders = False
        Me.XrLabel115.StylePriority.UseFont = False
        Me.XrLabel115.StylePriority.UseTextAlignment = False
        Me.XrLabel115.Text = "Position:"
        Me.XrLabel115.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel116
        '
        Me.XrLabel116.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel116.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel116.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_Position]")})
        Me.XrLabel116.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel116.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 162.0!)
        Me.XrLabel116.Name = "XrLabel116"
        Me.XrLabel116.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel116.SizeF = New System.Drawing.SizeF(190.0!, 23.0!)
        Me.XrLabel116.StylePriority.UseBackColor = False
        Me.XrLabel116.StylePriority.UseBorders = False
        Me.XrLabel116.StylePriority.UseFont = False
        Me.XrLabel116.StylePriority.UseTextAlignment = False
        Me.XrLabel116.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel113
        '
        Me.XrLabel113.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel113.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel113.LocationFloat = New DevExpress.Utils.PointFloat(5.999761!, 90.0!)
        Me.XrLabel113.Name = "XrLabel113"
        Me.XrLabel113.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel113.SizeF = New System.Drawing.SizeF(97.99994!, 22.99998!)
        Me.XrLabel113.StylePriority.UseBorders = False
        Me.XrLabel113.StylePriority.UseFont = False
        Me.XrLabel113.StylePriority.UseTextAlignment = False
        Me.XrLabel113.Text = "For and behalf of:"
        Me.XrLabel113.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel114
        '
        Me.XrLabel114.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel114.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel114.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_OnBehalfOf]")})
        Me.XrLabel114.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel114.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 90.0!)
        Me.XrLabel114.Name = "XrLabel114"
        Me.XrLabel114.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel114.SizeF = New System.Drawing.SizeF(326.0001!, 22.99998!)
        Me.XrLabel114.StylePriority.UseBackColor = False
        Me.XrLabel114.StylePriority.UseBorders = False
        Me.XrLabel114.StylePriority.UseFont = False
        Me.XrLabel114.StylePriority.UseTextAlignment = False
        Me.XrLabel114.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel111
        '
        Me.XrLabel111.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel111.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel111.LocationFloat = New DevExpress.Utils.PointFloat(5.999766!, 65.99994!)
        Me.XrLabel111.Name = "XrLabel111"
        Me.XrLabel111.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel111.SizeF = New System.Drawing.SizeF(43.99994!, 22.99998!)
        Me.XrLabel111.StylePriority.UseBorders = False
        Me.XrLabel111.StylePriority.UseFont = False
        Me.XrLabel111.StylePriority.UseTextAlignment = False
        Me.XrLabel111.Text = "Name:"
        Me.XrLabel111.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel112
        '
        Me.XrLabel112.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel112.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel112.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_Name]")})
        Me.XrLabel112.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel112.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 65.99994!)
        Me.XrLabel112.Name = "XrLabel112"
        Me.XrLabel112.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel112.SizeF = New System.Drawing.SizeF(326.0001!, 22.99998!)
        Me.XrLabel112.StylePriority.UseBackColor = False
        Me.XrLabel112.StylePriority.UseBorders = False
        Me.XrLabel112.StylePriority.UseFont = False
        Me.XrLabel112.StylePriority.UseTextAlignment = False
        Me.XrLabel112.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel110
        '
        Me.XrLabel110.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel110.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel110.LocationFloat = New DevExpress.Utils.PointFloat(5.999764!, 24.0!)
        Me.XrLabel110.Multiline = True
        Me.XrLabel110.Name = "XrLabel110"
        Me.XrLabel110.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel110.SizeF = New System.Drawing.SizeF(739.0524!, 40.0!)
        Me.XrLabel110.StylePriority.UseBorders = False
        Me.XrLabel110.StylePriority.UseFont = False
        Me.XrLabel110.StylePriority.UseTextAlignment = False
        Me.XrLabel110.Text = resources.GetString("XrLabel110.Text")
        Me.XrLabel110.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomJustify
        '
        'XrLabel160
        '
        Me.XrLabel160.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel160.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel160.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel160.ForeColor = System.Drawing.Color.White
        Me.XrLabel160.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel160.Name = "XrLabel160"
        Me.XrLabel160.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel160.SizeF = New System.Drawing.SizeF(747.9999!, 22.99989!)
        Me.XrLabel160.StylePriority.UseBackColor = False
        Me.XrLabel160.StylePriority.UseBorders = False
        Me.XrLabel160.StylePriority.UseFont = False
        Me.XrLabel160.StylePriority.UseForeColor = False
        Me.XrLabel160.StylePriority.UseTextAlignment = False
        Me.XrLabel160.Text = "PART5. DECLARATION"
        Me.XrLabel160.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel3
        '
        Me.XrPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel3.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabelMaxZs, Me.XrLabelMazZsValue, Me.XrLabelMaxZsOhms, Me.XrLine3, Me.XrLine2, Me.XrLabel154, Me.XrLabel157, Me.XrLabel158, Me.XrLabel68, Me.XrLabel69, Me.XrLabel65, Me.XrLabel64, Me.XrLabel61, Me.XrLabel62, Me.XrLabel63, Me.XrLabel58, Me.XrLabel59, Me.XrLabel60, Me.XrLabel57, Me.XrLabel56, Me.XrLabel55, Me.XrLabel54, Me.XrLabel144, Me.XrLabel143, Me.XrLabel140, Me.XrLabel142, Me.XrLabel136, Me.XrLabel105, Me.XrLabel106, Me.XrLabel107, Me.XrLabel108, Me.XrLabel103, Me.XrLabel104, Me.XrLabel101, Me.XrLabel102, Me.XrLabel97, Me.XrLabel99, Me.XrLabel96, Me.XrLabel94, Me.XrLabel95, Me.XrLabel119, Me.XrLabel92, Me.XrLabel88, Me.XrLabel90, Me.XrLabel91, Me.XrLabel87, Me.XrLabel85, Me.XrLabel86, Me.XrLabel84, Me.XrLabel81, Me.XrLabel82, Me.XrLabel83, Me.XrLabel80, Me.XrLabel79, Me.XrLabel77, Me.XrLabel78, Me.XrLabel75, Me.XrLabel76, Me.XrLabel25, Me.XrLabel26, Me.XrLabel98, Me.XrLabel100, Me.XrLabel120, Me.XrLabel122, Me.XrLabel141})
        Me.XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 604.0!)
        Me.XrPanel3.Name = "XrPanel3"
        Me.XrPanel3.SizeF = New System.Drawing.SizeF(748.0001!, 232.0!)
        Me.XrPanel3.StylePriority.UseBackColor = False
        Me.XrPanel3.StylePriority.UseBorders = False
        '
        'XrLabelMaxZs
        '
        Me.XrLabelMaxZs.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabelMaxZs.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Len([DeviceMaxZs]) > 0" & Global.Microsoft.VisualBasic.ChrW(10))})
        Me.XrLabelMaxZs.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabelMaxZs.LocationFloat = New DevExpress.Utils.PointFloat(5.996836!, 146.0!)
        Me.XrLabelMaxZs.Multiline = True
        Me.XrLabelMaxZs.Name = "XrLabelMaxZs"
        Me.XrLabelMaxZs.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelMaxZs.SizeF = New System.Drawing.SizeF(84.00315!, 18.0!)
        Me.XrLabelMaxZs.StylePriority.UseBorders = False
        Me.XrLabelMaxZs.StylePriority.UseFont = False
        Me.XrLabelMaxZs.StylePriority.UseTextAlignment = False
        Me.XrLabelMaxZs.Text = "Device Max Zs:"
        Me.XrLabelMaxZs.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabelMazZsValue
        '
        Me.XrLabelMazZsValue.BackColor = System.Drawing.Color.Silver
        Me.XrLabelMazZsValue.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabelMazZsValue.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DeviceMaxZsReport]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Len([DeviceMaxZs]) > 0")})
        Me.XrLabelMazZsValue.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabelMazZsValue.LocationFloat = New DevExpress.Utils.PointFloat(146.0!, 146.0!)
        Me.XrLabelMazZsValue.Name = "XrLabelMazZsValue"
        Me.XrLabelMazZsValue.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelMazZsValue.SizeF = New System.Drawing.SizeF(110.0!, 17.99994!)
        Me.XrLabelMazZsValue.StylePriority.UseBackColor = False
        Me.XrLabelMazZsValue.StylePriority.UseBorders = False
        Me.XrLabelMazZsValue.StylePriority.UseFont = False
        Me.XrLabelMazZsValue.StylePriority.UseTextAlignment = False
        Me.XrLabelMazZsValue.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabelMaxZsOhms
        '
        Me.XrLabelMaxZsOhms.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabelMaxZsOhms.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "Len([DeviceMaxZs]) > 0" & Global.Microsoft.VisualBasic.ChrW(10))})
        Me.XrLabelMaxZsOhms.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabelMaxZsOhms.LocationFloat = New DevExpress.Utils.PointFloat(257.9998!, 145.0004!)
        Me.XrLabelMaxZsOhms.Name = "XrLabelMaxZsOhms"
        Me.XrLabelMaxZsOhms.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelMaxZsOhms.SizeF = New System.Drawing.SizeF(17.99995!, 17.99963!)
        Me.XrLabelMaxZsOhms.StylePriority.UseBorders = False
        Me.XrLabelMaxZsOhms.StylePriority.UseFont = False
        Me.XrLabelMaxZsOhms.StylePriority.UseTextAlignment = False
        Me.XrLabelMaxZsOhms.Text = "Ω"
        Me.XrLabelMaxZsOhms.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine3
        '
        Me.XrLine3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine3.ForeColor = System.Drawing.Color.Gray
        Me.XrLine3.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        Me.XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(278.0!, 24.99994!)
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.SizeF = New System.Drawing.SizeF(3.999939!, 155.0!)
        Me.XrLine3.StylePriority.UseBorders = False
        Me.XrLine3.StylePriority.UseForeColor = False
        '
        'XrLine2
        '
        Me.XrLine2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine2.ForeColor = System.Drawing.Color.Gray
        Me.XrLine2.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(586.0!, 24.99994!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(3.999939!, 89.0!)
        Me.XrLine2.StylePriority.UseBorders = False
        Me.XrLine2.StylePriority.UseForeColor = False
        '
        'XrLabel154
        '
        Me.XrLabel154.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel154.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel154.LocationFloat = New DevExpress.Utils.PointFloat(593.9997!, 41.99994!)
        Me.XrLabel154.Name = "XrLabel154"
        Me.XrLabel154.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel154.SizeF = New System.Drawing.SizeF(69.99994!, 20.00012!)
        Me.XrLabel154.StylePriority.UseBorders = False
        Me.XrLabel154.StylePriority.UseFont = False
        Me.XrLabel154.StylePriority.UseTextAlignment = False
        Me.XrLabel154.Text = "Test voltage:"
        Me.XrLabel154.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel157
        '
        Me.XrLabel157.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel157.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel157.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TestVoltage]")})
        Me.XrLabel157.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel157.LocationFloat = New DevExpress.Utils.PointFloat(663.9998!, 40.99994!)
        Me.XrLabel157.Name = "XrLabel157"
        Me.XrLabel157.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel157.SizeF = New System.Drawing.SizeF(55.99976!, 21.00012!)
        Me.XrLabel157.StylePriority.UseBackColor = False
        Me.XrLabel157.StylePriority.UseBorders = False
        Me.XrLabel157.StylePriority.UseFont = False
        Me.XrLabel157.StylePriority.UseTextAlignment = False
        Me.XrLabel157.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel158
        '
        Me.XrLabel158.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel158.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel158.LocationFloat = New DevExpress.Utils.PointFloat(721.9999!, 40.99994!)
        Me.XrLabel158.Name = "XrLabel158"
        Me.XrLabel158.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel158.SizeF = New System.Drawing.SizeF(23.05286!, 18.99994!)
        Me.XrLabel158.StylePriority.UseBorders = False
        Me.XrLabel158.StylePriority.UseFont = False
        Me.XrLabel158.StylePriority.UseTextAlignment = False
        Me.XrLabel158.Text = "V"
        Me.XrLabel158.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel68
        '
        Me.XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel68.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(558.0!, 152.0!)
        Me.XrLabel68.Multiline = True
        Me.XrLabel68.Name = "XrLabel68"
        Me.XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel68.SizeF = New System.Drawing.SizeF(137.9999!, 36.0!)
        Me.XrLabel68.StylePriority.UseBorders = False
        Me.XrLabel68.StylePriority.UseFont = False
        Me.XrLabel68.StylePriority.UseTextAlignment = False
        Me.XrLabel68.Text = "SPD functionality confirmed (if applicable):"
        Me.XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel69
        '
        Me.XrLabel69.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel69.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPDFunction]")})
        Me.XrLabel69.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.0!)
        Me.XrLabel69.LocationFloat = New DevExpress.Utils.PointFloat(697.9998!, 166.0!)
        Me.XrLabel69.Name = "XrLabel69"
        Me.XrLabel69.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel69.SizeF = New System.Drawing.SizeF(43.05249!, 21.0!)
        Me.XrLabel69.StylePriority.UseBackColor = False
        Me.XrLabel69.StylePriority.UseBorders = False
        Me.XrLabel69.StylePriority.UseFont = False
        Me.XrLabel69.StylePriority.UseTextAlignment = False
        Me.XrLabel69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel65
        '
        Me.XrLabel65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel65.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[AFDD_Test]")})
        Me.XrLabel65.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.0!)
        Me.XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(697.9998!, 128.0!)
        Me.XrLabel65.Name = "XrLabel65"
        Me.XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel65.SizeF = New System.Drawing.SizeF(43.05249!, 21.00006!)
        Me.XrLabel65.StylePriority.UseBackColor = False
        Me.XrLabel65.StylePriority.UseBorders = False
        Me.XrLabel65.StylePriority.UseFont = False
        Me.XrLabel65.StylePriority.UseTextAlignment = False
        Me.XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel64
        '
        Me.XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel64.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(558.0005!, 122.0!)
        Me.XrLabel64.Multiline = True
        Me.XrLabel64.Name = "XrLabel64"
        Me.XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel64.SizeF = New System.Drawing.SizeF(137.9994!, 27.99994!)
        Me.XrLabel64.StylePriority.UseBorders = False
        Me.XrLabel64.StylePriority.UseFont = False
        Me.XrLabel64.StylePriority.UseTextAlignment = False
        Me.XrLabel64.Text = "AFDD test button operation (if applicable):"
        Me.XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel61
        '
        Me.XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel61.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(562.0529!, 87.00012!)
        Me.XrLabel61.Name = "XrLabel61"
        Me.XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel61.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        Me.XrLabel61.StylePriority.UseBorders = False
        Me.XrLabel61.StylePriority.UseFont = False
        Me.XrLabel61.StylePriority.UseTextAlignment = False
        Me.XrLabel61.Text = "Ω"
        Me.XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel62
        '
        Me.XrLabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RingCPC]")})
        Me.XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(522.0528!, 87.00012!)
        Me.XrLabel62.Name = "XrLabel62"
        Me.XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel62.SizeF = New System.Drawing.SizeF(40.00006!, 23.0!)
        Me.XrLabel62.StylePriority.UseBackColor = False
        Me.XrLabel62.StylePriority.UseBorders = False
        Me.XrLabel62.StylePriority.UseFont = False
        Me.XrLabel62.StylePriority.UseTextAlignment = False
        Me.XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel63
        '
        Me.XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel63.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(474.0529!, 87.00012!)
        Me.XrLabel63.Name = "XrLabel63"
        Me.XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel63.SizeF = New System.Drawing.SizeF(48.00006!, 23.00002!)
        Me.XrLabel63.StylePriority.UseBorders = False
        Me.XrLabel63.StylePriority.UseFont = False
        Me.XrLabel63.StylePriority.UseTextAlignment = False
        Me.XrLabel63.Text = "cpc/cpc:"
        Me.XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel58
        '
        Me.XrLabel58.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel58.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(452.0529!, 87.00024!)
        Me.XrLabel58.Name = "XrLabel58"
        Me.XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel58.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        Me.XrLabel58.StylePriority.UseBorders = False
        Me.XrLabel58.StylePriority.UseFont = False
        Me.XrLabel58.StylePriority.UseTextAlignment = False
        Me.XrLabel58.Text = "Ω"
        Me.XrLabel58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel59
        '
        Me.XrLabel59.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel59.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel59.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RingNN]")})
        Me.XrLabel59.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel59.LocationFloat = New DevExpress.Utils.PointFloat(410.053!, 87.00012!)
        Me.XrLabel59.Name = "XrLabel59"
        Me.XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel59.SizeF = New System.Drawing.SizeF(41.99982!, 23.0!)
        Me.XrLabel59.StylePriority.UseBackColor = False
        Me.XrLabel59.StylePriority.UseBorders = False
        Me.XrLabel59.StylePriority.UseFont = False
        Me.XrLabel59.StylePriority.UseTextAlignment = False
        Me.XrLabel59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel60
        '
        Me.XrLabel60.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel60.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel60.LocationFloat = New DevExpress.Utils.PointFloat(382.0529!, 87.00012!)
        Me.XrLabel60.Name = "XrLabel60"
        Me.XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel60.SizeF = New System.Drawing.SizeF(28.00012!, 23.00002!)
        Me.XrLabel60.StylePriority.UseBorders = False
        Me.XrLabel60.StylePriority.UseFont = False
        Me.XrLabel60.StylePriority.UseTextAlignment = False
        Me.XrLabel60.Text = "N/N:"
        Me.XrLabel60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel57
        '
        Me.XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel57.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(356.053!, 87.00024!)
        Me.XrLabel57.Name = "XrLabel57"
        Me.XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel57.SizeF = New System.Drawing.SizeF(17.99997!, 22.99998!)
        Me.XrLabel57.StylePriority.UseBorders = False
        Me.XrLabel57.StylePriority.UseFont = False
        Me.XrLabel57.StylePriority.UseTextAlignment = False
        Me.XrLabel57.Text = "Ω"
        Me.XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel56
        '
        Me.XrLabel56.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel56.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RingLL]")})
        Me.XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(312.0531!, 87.00012!)
        Me.XrLabel56.Name = "XrLabel56"
        Me.XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel56.SizeF = New System.Drawing.SizeF(43.99979!, 23.0!)
        Me.XrLabel56.StylePriority.UseBackColor = False
        Me.XrLabel56.StylePriority.UseBorders = False
        Me.XrLabel56.StylePriority.UseFont = False
        Me.XrLabel56.StylePriority.UseTextAlignment = False
        Me.XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel55
        '
        Me.XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(282.053!, 87.00024!)
        Me.XrLabel55.Name = "XrLabel55"
        Me.XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel55.SizeF = New System.Drawing.SizeF(28.00012!, 23.00002!)
        Me.XrLabel55.StylePriority.UseBorders = False
        Me.XrLabel55.StylePriority.UseFont = False
        Me.XrLabel55.StylePriority.UseTextAlignment = False
        Me.XrLabel55.Text = "L/L:"
        Me.XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel54
        '
        Me.XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(282.053!, 68.00012!)
        Me.XrLabel54.Name = "XrLabel54"
        Me.XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel54.SizeF = New System.Drawing.SizeF(231.9997!, 19.00011!)
        Me.XrLabel54.StylePriority.UseBorders = False
        Me.XrLabel54.StylePriority.UseFont = False
        Me.XrLabel54.StylePriority.UseTextAlignment = False
        Me.XrLabel54.Text = "Continuity of Ring final circuit conductors:"
        Me.XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel144
        '
        Me.XrLabel144.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel144.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel144.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_RCD_TestButton]")})
        Me.XrLabel144.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.0!)
        Me.XrLabel144.LocationFloat = New DevExpress.Utils.PointFloat(453.9998!, 132.0001!)
        Me.XrLabel144.Name = "XrLabel144"
        Me.XrLabel144.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel144.SizeF = New System.Drawing.SizeF(40.00006!, 23.00006!)
        Me.XrLabel144.StylePriority.UseBackColor = False
        Me.XrLabel144.StylePriority.UseBorders = False
        Me.XrLabel144.StylePriority.UseFont = False
        Me.XrLabel144.StylePriority.UseTextAlignment = False
        Me.XrLabel144.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel143
        '
        Me.XrLabel143.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel143.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel143.LocationFloat = New DevExpress.Utils.PointFloat(281.9999!, 132.0001!)
        Me.XrLabel143.Name = "XrLabel143"
        Me.XrLabel143.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel143.SizeF = New System.Drawing.SizeF(170.0!, 23.0!)
        Me.XrLabel143.StylePriority.UseBorders = False
        Me.XrLabel143.StylePriority.UseFont = False
        Me.XrLabel143.StylePriority.UseTextAlignment = False
        Me.XrLabel143.Text = "Satisfactory test button operation:"
        Me.XrLabel143.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel140
        '
        Me.XrLabel140.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel140.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel140.LocationFloat = New DevExpress.Utils.PointFloat(493.9998!, 156.0!)
        Me.XrLabel140.Name = "XrLabel140"
        Me.XrLabel140.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel140.SizeF = New System.Drawing.SizeF(21.99979!, 22.0!)
        Me.XrLabel140.StylePriority.UseBorders = False
        Me.XrLabel140.StylePriority.UseFont = False
        Me.XrLabel140.StylePriority.UseTextAlignment = False
        Me.XrLabel140.Text = "ms"
        Me.XrLabel140.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel142
        '
        Me.XrLabel142.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel142.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel142.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P3_RCD_5Idn_time]")})
        Me.XrLabel142.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel142.LocationFloat = New DevExpress.Utils.PointFloat(453.9999!, 156.0!)
    End Sub

End Class
