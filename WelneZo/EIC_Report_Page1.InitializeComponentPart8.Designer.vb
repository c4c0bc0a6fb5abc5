Partial Class EIC_Report_Page1
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        '
        'XrLabel132
        '
        XrLabel132.Text = "Telephone Number:"
        XrLabel132.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel133
        '
        XrLabel133.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel133.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel133.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 340.9999!)
        XrLabel133.Multiline = True
        XrLabel133.Name = "XrLabel133"
        XrLabel133.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel133.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        XrLabel133.StylePriority.UseBorders = False
        XrLabel133.StylePriority.UseFont = False
        XrLabel133.StylePriority.UseTextAlignment = False
        XrLabel133.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel133.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel134
        '
        XrLabel134.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel134.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel134.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_reg]")})
        XrLabel134.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel134.LocationFloat = New DevExpress.Utils.PointFloat(589.9999!, 340.9999!)
        XrLabel134.Name = "XrLabel134"
        XrLabel134.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel134.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        XrLabel134.StylePriority.UseBackColor = False
        XrLabel134.StylePriority.UseBorders = False
        XrLabel134.StylePriority.UseFont = False
        XrLabel134.StylePriority.UseTextAlignment = False
        XrLabel134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel135
        '
        XrLabel135.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel135.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel135.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection]")})
        XrLabel135.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel135.LocationFloat = New DevExpress.Utils.PointFloat(187.9999!, 318.0!)
        XrLabel135.Name = "XrLabel135"
        XrLabel135.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel135.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        XrLabel135.StylePriority.UseBackColor = False
        XrLabel135.StylePriority.UseBorders = False
        XrLabel135.StylePriority.UseFont = False
        XrLabel135.StylePriority.UseTextAlignment = False
        XrLabel135.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel136
        '
        XrLabel136.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel136.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel136.LocationFloat = New DevExpress.Utils.PointFloat(106.0!, 318.0!)
        XrLabel136.Name = "XrLabel136"
        XrLabel136.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel136.SizeF = New System.Drawing.SizeF(80.69514!, 19.00001!)
        XrLabel136.StylePriority.UseBorders = False
        XrLabel136.StylePriority.UseFont = False
        XrLabel136.StylePriority.UseTextAlignment = False
        XrLabel136.Text = " Trading Title:"
        XrLabel136.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel137
        '
        XrLabel137.BackColor = System.Drawing.Color.Gray
        XrLabel137.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel137.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel137.ForeColor = System.Drawing.Color.White
        XrLabel137.LocationFloat = New DevExpress.Utils.PointFloat(0.0001011473!, 306.9999!)
        XrLabel137.Multiline = True
        XrLabel137.Name = "XrLabel137"
        XrLabel137.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel137.SizeF = New System.Drawing.SizeF(105.9999!, 30.0!)
        XrLabel137.StylePriority.UseBackColor = False
        XrLabel137.StylePriority.UseBorders = False
        XrLabel137.StylePriority.UseFont = False
        XrLabel137.StylePriority.UseForeColor = False
        XrLabel137.StylePriority.UseTextAlignment = False
        XrLabel137.Text = "Inspection" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Testing" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel137.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel138
        '
        XrLabel138.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel138.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(3.304814!, 340.9999!)
        XrLabel138.Name = "XrLabel138"
        XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel138.SizeF = New System.Drawing.SizeF(50.69516!, 15.91668!)
        XrLabel138.StylePriority.UseBorders = False
        XrLabel138.StylePriority.UseFont = False
        XrLabel138.StylePriority.UseTextAlignment = False
        XrLabel138.Text = "Address:"
        XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel139
        '
        XrLabel139.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel139.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel139.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Inspection_address]")})
        XrLabel139.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(55.99997!, 340.9999!)
        XrLabel139.Multiline = True
        XrLabel139.Name = "XrLabel139"
        XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel139.SizeF = New System.Drawing.SizeF(424.0!, 51.00006!)
        XrLabel139.StylePriority.UseBackColor = False
        XrLabel139.StylePriority.UseBorders = False
        XrLabel139.StylePriority.UseFont = False
        XrLabel139.StylePriority.UseTextAlignment = False
        XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel129
        '
        XrLabel129.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel129.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel129.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_postcode]")})
        XrLabel129.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel129.LocationFloat = New DevExpress.Utils.PointFloat(327.3016!, 282.0!)
        XrLabel129.Name = "XrLabel129"
        XrLabel129.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel129.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel129.StylePriority.UseBackColor = False
        XrLabel129.StylePriority.UseBorders = False
        XrLabel129.StylePriority.UseFont = False
        XrLabel129.StylePriority.UseTextAlignment = False
        XrLabel129.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel129.TextFormatString = "Postcode: {0}"
        '
        'XrLabel128
        '
        XrLabel128.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel128.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel128.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_postcode]")})
        XrLabel128.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel128.LocationFloat = New DevExpress.Utils.PointFloat(327.3018!, 185.0!)
        XrLabel128.Name = "XrLabel128"
        XrLabel128.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel128.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel128.StylePriority.UseBackColor = False
        XrLabel128.StylePriority.UseBorders = False
        XrLabel128.StylePriority.UseFont = False
        XrLabel128.StylePriority.UseTextAlignment = False
        XrLabel128.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel128.TextFormatString = "Postcode: {0}"
        '
        'XrLabel127
        '
        XrLabel127.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel127.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel127.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_postcode]")})
        XrLabel127.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel127.LocationFloat = New DevExpress.Utils.PointFloat(327.3016!, 88.99995!)
        XrLabel127.Name = "XrLabel127"
        XrLabel127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel127.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel127.StylePriority.UseBackColor = False
        XrLabel127.StylePriority.UseBorders = False
        XrLabel127.StylePriority.UseFont = False
        XrLabel127.StylePriority.UseTextAlignment = False
        XrLabel127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel127.TextFormatString = "Postcode: {0}"
        '
        'XrLabel118
        '
        XrLabel118.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel118.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel118.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_tel]")})
        XrLabel118.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel118.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 282.0!)
        XrLabel118.Name = "XrLabel118"
        XrLabel118.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel118.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel118.StylePriority.UseBackColor = False
        XrLabel118.StylePriority.UseBorders = False
        XrLabel118.StylePriority.UseFont = False
        XrLabel118.StylePriority.UseTextAlignment = False
        XrLabel118.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel119
        '
        XrLabel119.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel119.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel119.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 282.0!)
        XrLabel119.Multiline = True
        XrLabel119.Name = "XrLabel119"
        XrLabel119.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel119.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        XrLabel119.StylePriority.UseBorders = False
        XrLabel119.StylePriority.UseFont = False
        XrLabel119.StylePriority.UseTextAlignment = False
        XrLabel119.Text = "Telephone Number:"
        XrLabel119.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel120
        '
        XrLabel120.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel120.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel120.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 250.0!)
        XrLabel120.Multiline = True
        XrLabel120.Name = "XrLabel120"
        XrLabel120.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel120.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        XrLabel120.StylePriority.UseBorders = False
        XrLabel120.StylePriority.UseFont = False
        XrLabel120.StylePriority.UseTextAlignment = False
        XrLabel120.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel120.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel121
        '
        XrLabel121.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel121.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel121.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_reg]")})
        XrLabel121.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel121.LocationFloat = New DevExpress.Utils.PointFloat(589.9999!, 250.0!)
        XrLabel121.Name = "XrLabel121"
        XrLabel121.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel121.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        XrLabel121.StylePriority.UseBackColor = False
        XrLabel121.StylePriority.UseBorders = False
        XrLabel121.StylePriority.UseFont = False
        XrLabel121.StylePriority.UseTextAlignment = False
        XrLabel121.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel122
        '
        XrLabel122.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel122.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel122.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction]")})
        XrLabel122.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel122.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 227.0!)
        XrLabel122.Name = "XrLabel122"
        XrLabel122.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel122.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        XrLabel122.StylePriority.UseBackColor = False
        XrLabel122.StylePriority.UseBorders = False
        XrLabel122.StylePriority.UseFont = False
        XrLabel122.StylePriority.UseTextAlignment = False
        XrLabel122.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel123
        '
        XrLabel123.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel123.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel123.LocationFloat = New DevExpress.Utils.PointFloat(106.0!, 227.0!)
        XrLabel123.Name = "XrLabel123"
        XrLabel123.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel123.SizeF = New System.Drawing.SizeF(80.69514!, 19.00001!)
        XrLabel123.StylePriority.UseBorders = False
        XrLabel123.StylePriority.UseFont = False
        XrLabel123.StylePriority.UseTextAlignment = False
        XrLabel123.Text = " Trading Title:"
        XrLabel123.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel124
        '
        XrLabel124.BackColor = System.Drawing.Color.Gray
        XrLabel124.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel124.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel124.ForeColor = System.Drawing.Color.White
        XrLabel124.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 216.0!)
        XrLabel124.Name = "XrLabel124"
        XrLabel124.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel124.SizeF = New System.Drawing.SizeF(105.9999!, 29.99998!)
        XrLabel124.StylePriority.UseBackColor = False
        XrLabel124.StylePriority.UseBorders = False
        XrLabel124.StylePriority.UseFont = False
        XrLabel124.StylePriority.UseForeColor = False
        XrLabel124.StylePriority.UseTextAlignment = False
        XrLabel124.Text = "Construction "
        XrLabel124.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel125
        '
        XrLabel125.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel125.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel125.LocationFloat = New DevExpress.Utils.PointFloat(3.304814!, 250.0!)
        XrLabel125.Name = "XrLabel125"
        XrLabel125.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel125.SizeF = New System.Drawing.SizeF(50.69516!, 15.91668!)
        XrLabel125.StylePriority.UseBorders = False
        XrLabel125.StylePriority.UseFont = False
        XrLabel125.StylePriority.UseTextAlignment = False
        XrLabel125.Text = "Address:"
        XrLabel125.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel126
        '
        XrLabel126.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel126.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel126.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Construction_address]")})
        XrLabel126.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel126.LocationFloat = New DevExpress.Utils.PointFloat(55.99997!, 250.0!)
        XrLabel126.Multiline = True
        XrLabel126.Name = "XrLabel126"
        XrLabel126.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel126.SizeF = New System.Drawing.SizeF(424.0!, 51.00006!)
        XrLabel126.StylePriority.UseBackColor = False
        XrLabel126.StylePriority.UseBorders = False
        XrLabel126.StylePriority.UseFont = False
        XrLabel126.StylePriority.UseTextAlignment = False
        XrLabel126.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel106
        '
        XrLabel106.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel106.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel106.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_tel]")})
        XrLabel106.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel106.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 185.0001!)
        XrLabel106.Name = "XrLabel106"
        XrLabel106.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel106.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel106.StylePriority.UseBackColor = False
        XrLabel106.StylePriority.UseBorders = False
        XrLabel106.StylePriority.UseFont = False
        XrLabel106.StylePriority.UseTextAlignment = False
        XrLabel106.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel107
        '
        XrLabel107.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel107.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel107.LocationFloat = New DevExpress.Utils.PointFloat(481.9998!, 185.0001!)
        XrLabel107.Multiline = True
        XrLabel107.Name = "XrLabel107"
        XrLabel107.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel107.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        XrLabel107.StylePriority.UseBorders = False
        XrLabel107.StylePriority.UseFont = False
        XrLabel107.StylePriority.UseTextAlignment = False
        XrLabel107.Text = "Telephone Number:"
        XrLabel107.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel111
        '
        XrLabel111.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel111.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel111.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 153.0!)
        XrLabel111.Multiline = True
        XrLabel111.Name = "XrLabel111"
        XrLabel111.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel111.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        XrLabel111.StylePriority.UseBorders = False
        XrLabel111.StylePriority.UseFont = False
        XrLabel111.StylePriority.UseTextAlignment = False
        XrLabel111.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel111.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel112
        '
        XrLabel112.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel112.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel112.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_reg]")})
        XrLabel112.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel112.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 153.0!)
        XrLabel112.Name = "XrLabel112"
        XrLabel112.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel112.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        XrLabel112.StylePriority.UseBackColor = False
        XrLabel112.StylePriority.UseBorders = False
        XrLabel112.StylePriority.UseFont = False
        XrLabel112.StylePriority.UseTextAlignment = False
        XrLabel112.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel113
        '
        XrLabel113.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel113.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel113.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2]")})
        XrLabel113.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel113.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 130.0!)
        XrLabel113.Name = "XrLabel113"
        XrLabel113.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel113.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        XrLabel113.StylePriority.UseBackColor = False
        XrLabel113.StylePriority.UseBorders = False
        XrLabel113.StylePriority.UseFont = False
        XrLabel113.StylePriority.UseTextAlignment = False
        XrLabel113.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel114
        '
        XrLabel114.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel114.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel114.LocationFloat = New DevExpress.Utils.PointFloat(106.0!, 130.0!)
        XrLabel114.Name = "XrLabel114"
        XrLabel114.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel114.SizeF = New System.Drawing.SizeF(80.69514!, 19.00001!)
        XrLabel114.StylePriority.UseBorders = False
        XrLabel114.StylePriority.UseFont = False
        XrLabel114.StylePriority.UseTextAlignment = False
        XrLabel114.Text = " Trading Title:"
        XrLabel114.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel115
        '
        XrLabel115.BackColor = System.Drawing.Color.Gray
        XrLabel115.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel115.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel115.ForeColor = System.Drawing.Color.White
        XrLabel115.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 117.0!)
        XrLabel115.Name = "XrLabel115"
        XrLabel115.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel115.SizeF = New System.Drawing.SizeF(105.9999!, 29.99998!)
        XrLabel115.StylePriority.UseBackColor = False
        XrLabel115.StylePriority.UseBorders = False
        XrLabel115.StylePriority.UseFont = False
        XrLabel115.StylePriority.UseForeColor = False
        XrLabel115.StylePriority.UseTextAlignment = False
        XrLabel115.Text = "Design (2)"
        XrLabel115.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel116
        '
        XrLabel116.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel116.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel116.LocationFloat = New DevExpress.Utils.PointFloat(3.304828!, 153.0!)
        XrLabel116.Name = "XrLabel116"
        XrLabel116.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel116.SizeF = New System.Drawing.SizeF(50.69516!, 15.91668!)
        XrLabel116.StylePriority.UseBorders = False
        XrLabel116.StylePriority.UseFont = False
        XrLabel116.StylePriority.UseTextAlignment = False
        XrLabel116.Text = "Address:"
        XrLabel116.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel117
        '
        XrLabel117.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel117.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel117.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_2_address]")})
        XrLabel117.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel117.LocationFloat = New DevExpress.Utils.PointFloat(56.0!, 153.0!)
        XrLabel117.Multiline = True
        XrLabel117.Name = "XrLabel117"
        XrLabel117.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel117.SizeF = New System.Drawing.SizeF(424.0!, 51.00006!)
        XrLabel117.StylePriority.UseBackColor = False
        XrLabel117.StylePriority.UseBorders = False
        XrLabel117.StylePriority.UseFont = False
        XrLabel117.StylePriority.UseTextAlignment = False
        XrLabel117.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel88
        '
        XrLabel88.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel88.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_tel]")})
        XrLabel88.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel88.LocationFloat = New DevExpress.Utils.PointFloat(589.3015!, 89.00003!)
        XrLabel88.Name = "XrLabel88"
        XrLabel88.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel88.SizeF = New System.Drawing.SizeF(152.6984!, 19.00001!)
        XrLabel88.StylePriority.UseBackColor = False
        XrLabel88.StylePriority.UseBorders = False
        XrLabel88.StylePriority.UseFont = False
        XrLabel88.StylePriority.UseTextAlignment = False
        XrLabel88.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel99
        '
        XrLabel99.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel99.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel99.LocationFloat = New DevExpress.Utils.PointFloat(481.9998!, 89.0!)
        XrLabel99.Multiline = True
        XrLabel99.Name = "XrLabel99"
        XrLabel99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel99.SizeF = New System.Drawing.SizeF(106.0!, 19.00001!)
        XrLabel99.StylePriority.UseBorders = False
        XrLabel99.StylePriority.UseFont = False
        XrLabel99.StylePriority.UseTextAlignment = False
        XrLabel99.Text = "Telephone Number:"
        XrLabel99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel68
        '
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(482.0!, 56.99995!)
        XrLabel68.Multiline = True
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel68.SizeF = New System.Drawing.SizeF(105.9999!, 30.00001!)
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.Text = "Registration Number (if applicable):" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel79
        '
        XrLabel79.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel79.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel79.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1_reg]")})
        XrLabel79.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel79.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 56.99998!)
        XrLabel79.Name = "XrLabel79"
        XrLabel79.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel79.SizeF = New System.Drawing.SizeF(152.6985!, 19.00002!)
        XrLabel79.StylePriority.UseBackColor = False
        XrLabel79.StylePriority.UseBorders = False
        XrLabel79.StylePriority.UseFont = False
        XrLabel79.StylePriority.UseTextAlignment = False
        XrLabel79.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel58
        '
        XrLabel58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel58.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel58.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Designer_1]")})
        XrLabel58.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 33.99996!)
        XrLabel58.Name = "XrLabel58"
        XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0!, 0!, 100.0!)
        XrLabel58.SizeF = New System.Drawing.SizeF(554.0!, 19.00001!)
        XrLabel58.StylePriority.UseBackColor = False
        XrLabel58.StylePriority.UseBorders = False

    End Sub

End Class
