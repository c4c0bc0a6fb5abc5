Partial Class MW_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'XrLabel139
        '
        Me.XrLabel139.LocationFloat = New DevExpress.Utils.PointFloat(420.0!, 27.99994!)
        Me.XrLabel139.Name = "XrLabel139"
        Me.XrLabel139.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel139.SizeF = New System.Drawing.SizeF(325.0526!, 23.00012!)
        Me.XrLabel139.StylePriority.UseBackColor = False
        Me.XrLabel139.StylePriority.UseBorders = False
        Me.XrLabel139.StylePriority.UseFont = False
        Me.XrLabel139.StylePriority.UseTextAlignment = False
        Me.XrLabel139.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel181
        '
        Me.XrLabel181.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel181.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel181.LocationFloat = New DevExpress.Utils.PointFloat(276.0!, 27.99995!)
        Me.XrLabel181.Name = "XrLabel181"
        Me.XrLabel181.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel181.SizeF = New System.Drawing.SizeF(143.9215!, 23.00008!)
        Me.XrLabel181.StylePriority.UseBorders = False
        Me.XrLabel181.StylePriority.UseFont = False
        Me.XrLabel181.StylePriority.UseTextAlignment = False
        Me.XrLabel181.Text = "DB/CU Location and type:"
        Me.XrLabel181.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel138
        '
        Me.XrLabel138.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel138.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel138.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DBRefNo]")})
        Me.XrLabel138.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(100.003!, 27.99994!)
        Me.XrLabel138.Name = "XrLabel138"
        Me.XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel138.SizeF = New System.Drawing.SizeF(166.0001!, 23.00012!)
        Me.XrLabel138.StylePriority.UseBackColor = False
        Me.XrLabel138.StylePriority.UseBorders = False
        Me.XrLabel138.StylePriority.UseFont = False
        Me.XrLabel138.StylePriority.UseTextAlignment = False
        Me.XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel152
        '
        Me.XrLabel152.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel152.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel152.LocationFloat = New DevExpress.Utils.PointFloat(252.0031!, 78.0!)
        Me.XrLabel152.Multiline = True
        Me.XrLabel152.Name = "XrLabel152"
        Me.XrLabel152.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel152.SizeF = New System.Drawing.SizeF(64.0!, 21.00061!)
        Me.XrLabel152.StylePriority.UseBorders = False
        Me.XrLabel152.StylePriority.UseFont = False
        Me.XrLabel152.StylePriority.UseTextAlignment = False
        Me.XrLabel152.Text = "cpc (mm²):"
        Me.XrLabel152.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel153
        '
        Me.XrLabel153.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel153.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel153.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[cpc]")})
        Me.XrLabel153.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel153.LocationFloat = New DevExpress.Utils.PointFloat(320.0!, 78.0!)
        Me.XrLabel153.Name = "XrLabel153"
        Me.XrLabel153.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel153.SizeF = New System.Drawing.SizeF(65.76312!, 19.99988!)
        Me.XrLabel153.StylePriority.UseBackColor = False
        Me.XrLabel153.StylePriority.UseBorders = False
        Me.XrLabel153.StylePriority.UseFont = False
        Me.XrLabel153.StylePriority.UseTextAlignment = False
        Me.XrLabel153.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel155
        '
        Me.XrLabel155.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel155.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel155.LocationFloat = New DevExpress.Utils.PointFloat(110.003!, 78.0!)
        Me.XrLabel155.Multiline = True
        Me.XrLabel155.Name = "XrLabel155"
        Me.XrLabel155.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel155.SizeF = New System.Drawing.SizeF(64.0!, 21.99994!)
        Me.XrLabel155.StylePriority.UseBorders = False
        Me.XrLabel155.StylePriority.UseFont = False
        Me.XrLabel155.StylePriority.UseTextAlignment = False
        Me.XrLabel155.Text = "Live (mm²):"
        Me.XrLabel155.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel156
        '
        Me.XrLabel156.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel156.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel156.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Live]")})
        Me.XrLabel156.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel156.LocationFloat = New DevExpress.Utils.PointFloat(175.2397!, 78.0!)
        Me.XrLabel156.Name = "XrLabel156"
        Me.XrLabel156.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel156.SizeF = New System.Drawing.SizeF(65.76312!, 21.99994!)
        Me.XrLabel156.StylePriority.UseBackColor = False
        Me.XrLabel156.StylePriority.UseBorders = False
        Me.XrLabel156.StylePriority.UseFont = False
        Me.XrLabel156.StylePriority.UseTextAlignment = False
        Me.XrLabel156.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel162
        '
        Me.XrLabel162.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel162.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel162.LocationFloat = New DevExpress.Utils.PointFloat(2.003222!, 78.0!)
        Me.XrLabel162.Multiline = True
        Me.XrLabel162.Name = "XrLabel162"
        Me.XrLabel162.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel162.SizeF = New System.Drawing.SizeF(107.9998!, 22.99994!)
        Me.XrLabel162.StylePriority.UseBorders = False
        Me.XrLabel162.StylePriority.UseFont = False
        Me.XrLabel162.StylePriority.UseTextAlignment = False
        Me.XrLabel162.Text = "Conductors sizes:"
        Me.XrLabel162.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel163
        '
        Me.XrLabel163.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel163.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel163.LocationFloat = New DevExpress.Utils.PointFloat(577.0455!, 126.0002!)
        Me.XrLabel163.Name = "XrLabel163"
        Me.XrLabel163.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel163.SizeF = New System.Drawing.SizeF(20.95459!, 21.00006!)
        Me.XrLabel163.StylePriority.UseBorders = False
        Me.XrLabel163.StylePriority.UseFont = False
        Me.XrLabel163.StylePriority.UseTextAlignment = False
        Me.XrLabel163.Text = "mA"
        Me.XrLabel163.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel164
        '
        Me.XrLabel164.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel164.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel164.LocationFloat = New DevExpress.Utils.PointFloat(384.0!, 126.0004!)
        Me.XrLabel164.Name = "XrLabel164"
        Me.XrLabel164.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel164.SizeF = New System.Drawing.SizeF(155.0453!, 21.00012!)
        Me.XrLabel164.StylePriority.UseBorders = False
        Me.XrLabel164.StylePriority.UseFont = False
        Me.XrLabel164.StylePriority.UseTextAlignment = False
        Me.XrLabel164.Text = "Rated residual current (lΔn):"
        Me.XrLabel164.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel165
        '
        Me.XrLabel165.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel165.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel165.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_Idn]")})
        Me.XrLabel165.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel165.LocationFloat = New DevExpress.Utils.PointFloat(541.0455!, 126.0002!)
        Me.XrLabel165.Name = "XrLabel165"
        Me.XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel165.SizeF = New System.Drawing.SizeF(36.0!, 21.00006!)
        Me.XrLabel165.StylePriority.UseBackColor = False
        Me.XrLabel165.StylePriority.UseBorders = False
        Me.XrLabel165.StylePriority.UseFont = False
        Me.XrLabel165.StylePriority.UseTextAlignment = False
        Me.XrLabel165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel166
        '
        Me.XrLabel166.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel166.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel166.LocationFloat = New DevExpress.Utils.PointFloat(148.0033!, 126.0004!)
        Me.XrLabel166.Name = "XrLabel166"
        Me.XrLabel166.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel166.SizeF = New System.Drawing.SizeF(31.99998!, 21.00012!)
        Me.XrLabel166.StylePriority.UseBorders = False
        Me.XrLabel166.StylePriority.UseFont = False
        Me.XrLabel166.StylePriority.UseTextAlignment = False
        Me.XrLabel166.Text = "Type:"
        Me.XrLabel166.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel167
        '
        Me.XrLabel167.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel167.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel167.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_Type]")})
        Me.XrLabel167.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel167.LocationFloat = New DevExpress.Utils.PointFloat(180.0035!, 126.0004!)
        Me.XrLabel167.Name = "XrLabel167"
        Me.XrLabel167.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel167.SizeF = New System.Drawing.SizeF(99.9967!, 20.99994!)
        Me.XrLabel167.StylePriority.UseBackColor = False
        Me.XrLabel167.StylePriority.UseBorders = False
        Me.XrLabel167.StylePriority.UseFont = False
        Me.XrLabel167.StylePriority.UseTextAlignment = False
        Me.XrLabel167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel168
        '
        Me.XrLabel168.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel168.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel168.LocationFloat = New DevExpress.Utils.PointFloat(38.00021!, 126.0001!)
        Me.XrLabel168.Name = "XrLabel168"
        Me.XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel168.SizeF = New System.Drawing.SizeF(47.99997!, 21.0!)
        Me.XrLabel168.StylePriority.UseBorders = False
        Me.XrLabel168.StylePriority.UseFont = False
        Me.XrLabel168.StylePriority.UseTextAlignment = False
        Me.XrLabel168.Text = "BS (EN):"
        Me.XrLabel168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel169
        '
        Me.XrLabel169.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel169.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(2.003153!, 126.0002!)
        Me.XrLabel169.Name = "XrLabel169"
        Me.XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel169.SizeF = New System.Drawing.SizeF(32.00007!, 21.0!)
        Me.XrLabel169.StylePriority.UseBorders = False
        Me.XrLabel169.StylePriority.UseFont = False
        Me.XrLabel169.StylePriority.UseTextAlignment = False
        Me.XrLabel169.Text = "RCD:"
        Me.XrLabel169.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel170
        '
        Me.XrLabel170.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel170.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel170.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RCD_BSEN]")})
        Me.XrLabel170.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel170.LocationFloat = New DevExpress.Utils.PointFloat(86.00016!, 126.0004!)
        Me.XrLabel170.Name = "XrLabel170"
        Me.XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel170.SizeF = New System.Drawing.SizeF(60.00314!, 20.99994!)
        Me.XrLabel170.StylePriority.UseBackColor = False
        Me.XrLabel170.StylePriority.UseBorders = False
        Me.XrLabel170.StylePriority.UseFont = False
        Me.XrLabel170.StylePriority.UseTextAlignment = False
        Me.XrLabel170.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel171
        '
        Me.XrLabel171.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel171.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel171.LocationFloat = New DevExpress.Utils.PointFloat(564.0!, 102.0001!)
        Me.XrLabel171.Name = "XrLabel171"
        Me.XrLabel171.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel171.SizeF = New System.Drawing.SizeF(19.99994!, 22.0!)
        Me.XrLabel171.StylePriority.UseBorders = False
        Me.XrLabel171.StylePriority.UseFont = False
        Me.XrLabel171.StylePriority.UseTextAlignment = False
        Me.XrLabel171.Text = "A"
        Me.XrLabel171.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel172
        '
        Me.XrLabel172.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel172.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel172.LocationFloat = New DevExpress.Utils.PointFloat(486.0065!, 101.9997!)
        Me.XrLabel172.Name = "XrLabel172"
        Me.XrLabel172.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel172.SizeF = New System.Drawing.SizeF(41.99341!, 22.00012!)
        Me.XrLabel172.StylePriority.UseBorders = False
        Me.XrLabel172.StylePriority.UseFont = False
        Me.XrLabel172.StylePriority.UseTextAlignment = False
        Me.XrLabel172.Text = "Rating:"
        Me.XrLabel172.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel173
        '
        Me.XrLabel173.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel173.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel173.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProtectiveDeviceRating]")})
        Me.XrLabel173.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel173.LocationFloat = New DevExpress.Utils.PointFloat(528.0!, 101.9999!)
        Me.XrLabel173.Name = "XrLabel173"
        Me.XrLabel173.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel173.SizeF = New System.Drawing.SizeF(36.0!, 22.00006!)
        Me.XrLabel173.StylePriority.UseBackColor = False
        Me.XrLabel173.StylePriority.UseBorders = False
        Me.XrLabel173.StylePriority.UseFont = False
        Me.XrLabel173.StylePriority.UseTextAlignment = False
        Me.XrLabel173.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel174
        '
        Me.XrLabel174.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel174.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel174.LocationFloat = New DevExpress.Utils.PointFloat(318.0001!, 102.0001!)
        Me.XrLabel174.Name = "XrLabel174"
        Me.XrLabel174.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel174.SizeF = New System.Drawing.SizeF(31.99997!, 21.99994!)
        Me.XrLabel174.StylePriority.UseBorders = False
        Me.XrLabel174.StylePriority.UseFont = False
        Me.XrLabel174.StylePriority.UseTextAlignment = False
        Me.XrLabel174.Text = "Type:"
        Me.XrLabel174.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel175
        '
        Me.XrLabel175.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel175.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel175.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProtectiveDeviceType]")})
        Me.XrLabel175.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel175.LocationFloat = New DevExpress.Utils.PointFloat(350.0001!, 101.9999!)
        Me.XrLabel175.Name = "XrLabel175"
        Me.XrLabel175.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel175.SizeF = New System.Drawing.SizeF(135.9965!, 22.00012!)
        Me.XrLabel175.StylePriority.UseBackColor = False
        Me.XrLabel175.StylePriority.UseBorders = False
        Me.XrLabel175.StylePriority.UseFont = False
        Me.XrLabel175.StylePriority.UseTextAlignment = False
        Me.XrLabel175.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel176
        '
        Me.XrLabel176.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel176.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel176.LocationFloat = New DevExpress.Utils.PointFloat(203.9999!, 101.9999!)
        Me.XrLabel176.Name = "XrLabel176"
        Me.XrLabel176.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel176.SizeF = New System.Drawing.SizeF(51.99997!, 22.0!)
        Me.XrLabel176.StylePriority.UseBorders = False
        Me.XrLabel176.StylePriority.UseFont = False
        Me.XrLabel176.StylePriority.UseTextAlignment = False
        Me.XrLabel176.Text = "BS (EN):"
        Me.XrLabel176.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel177
        '
        Me.XrLabel177.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel177.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel177.LocationFloat = New DevExpress.Utils.PointFloat(2.003222!, 102.0!)
        Me.XrLabel177.Name = "XrLabel177"
        Me.XrLabel177.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel177.SizeF = New System.Drawing.SizeF(201.9968!, 22.0!)
        Me.XrLabel177.StylePriority.UseBorders = False
        Me.XrLabel177.StylePriority.UseFont = False
        Me.XrLabel177.StylePriority.UseTextAlignment = False
        Me.XrLabel177.Text = "Circuit overcurrent protective device:"
        Me.XrLabel177.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel178
        '
        Me.XrLabel178.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel178.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel178.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProtectiveDeviceBSEN]")})
        Me.XrLabel178.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel178.LocationFloat = New DevExpress.Utils.PointFloat(256.0!, 101.9999!)
        Me.XrLabel178.Name = "XrLabel178"
        Me.XrLabel178.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel178.SizeF = New System.Drawing.SizeF(60.00311!, 22.00006!)
        Me.XrLabel178.StylePriority.UseBackColor = False
        Me.XrLabel178.StylePriority.UseBorders = False
        Me.XrLabel178.StylePriority.UseFont = False
        Me.XrLabel178.StylePriority.UseTextAlignment = False
        Me.XrLabel178.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel191
        '
        Me.XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel191.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(2.002802!, 27.9998!)
        Me.XrLabel191.Name = "XrLabel191"
        Me.XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel191.SizeF = New System.Drawing.SizeF(96.76345!, 23.00008!)
        Me.XrLabel191.StylePriority.UseBorders = False
        Me.XrLabel191.StylePriority.UseFont = False
        Me.XrLabel191.StylePriority.UseTextAlignment = False
        Me.XrLabel191.Text = "DB/CU Ref. No.:"
        Me.XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel192
        '
        Me.XrLabel192.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel192.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel192.ForeColor = System.Drawing.Color.White
        Me.XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel192.Name = "XrLabel192"
        Me.XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel192.SizeF = New System.Drawing.SizeF(747.9997!, 23.00002!)
        Me.XrLabel192.StylePriority.UseBackColor = False
        Me.XrLabel192.StylePriority.UseBorders = False
        Me.XrLabel192.StylePriority.UseFont = False
        Me.XrLabel192.StylePriority.UseForeColor = False
        Me.XrLabel192.StylePriority.UseTextAlignment = False
        Me.XrLabel192.Text = "PART3: CIRCUIT DETAILS"
        Me.XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        Me.XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(198.0!, 0.0!)
        Me.XrPictureBox2.Name = "XrPictureBox2"
        Me.XrPictureBox2.SizeF = New System.Drawing.SizeF(156.0!, 64.0!)
        Me.XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPanel4
        '
        Me.XrPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel4.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox3, Me.panel_review, Me.XrLabel125, Me.XrLabel123, Me.XrLabel124, Me.XrLabel109, Me.XrLabel121, Me.XrLabel117, Me.XrLabel118, Me.XrLabel115, Me.XrLabel116, Me.XrLabel113, Me.XrLabel114, Me.XrLabel111, Me.XrLabel112, Me.XrLabel110, Me.XrLabel160})
        Me.XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(0.0002880891!, 838.0!)
        Me.XrPanel4.Name = "XrPanel4"
        Me.XrPanel4.SizeF = New System.Drawing.SizeF(747.9999!, 222.0!)
        Me.XrPanel4.StylePriority.UseBackColor = False
        Me.XrPanel4.StylePriority.UseBorders = False
        '
        'XrPictureBox3
        '
        Me.XrPictureBox3.BackColor = System.Drawing.Color.White
        Me.XrPictureBox3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Signature]")})
        Me.XrPictureBox3.LocationFloat = New DevExpress.Utils.PointFloat(105.9997!, 186.0!)
        Me.XrPictureBox3.Name = "XrPictureBox3"
        Me.XrPictureBox3.SizeF = New System.Drawing.SizeF(190.0!, 34.0!)
        Me.XrPictureBox3.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox3.StylePriority.UseBackColor = False
        '
        'panel_review
        '
        Me.panel_review.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox4, Me.XrLabel134, Me.XrLabel132, Me.XrLabel133, Me.XrLabel130, Me.XrLabel131, Me.XrLabel128, Me.XrLabel129, Me.XrLabel127})
        Me.panel_review.LocationFloat = New DevExpress.Utils.PointFloat(435.9997!, 66.00006!)
        Me.panel_review.Name = "panel_review"
        Me.panel_review.SizeF = New System.Drawing.SizeF(310.0!, 153.9998!)
        '
        'XrPictureBox4
        '
        Me.XrPictureBox4.BackColor = System.Drawing.Color.White
        Me.XrPictureBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Review_Signature]")})
        Me.XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(66.0!, 118.0!)
        Me.XrPictureBox4.Name = "XrPictureBox4"
        Me.XrPictureBox4.SizeF = New System.Drawing.SizeF(190.0!, 34.0!)
        Me.XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox4.StylePriority.UseBackColor = False
        '
        'XrLabel134
        '
        Me.XrLabel134.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel134.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel134.LocationFloat = New DevExpress.Utils.PointFloat(3.999756!, 118.0!)
        Me.XrLabel134.Name = "XrLabel134"
        Me.XrLabel134.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel134.SizeF = New System.Drawing.SizeF(58.00306!, 20.00014!)
        Me.XrLabel134.StylePriority.UseBorders = False
        Me.XrLabel134.StylePriority.UseFont = False
        Me.XrLabel134.StylePriority.UseTextAlignment = False
        Me.XrLabel134.Text = "Signature:"
        Me.XrLabel134.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel132
        '
        Me.XrLabel132.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel132.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel132.LocationFloat = New DevExpress.Utils.PointFloat(202.0002!, 73.99998!)
        Me.XrLabel132.Name = "XrLabel132"
        Me.XrLabel132.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel132.SizeF = New System.Drawing.SizeF(51.99999!, 15.99981!)
        Me.XrLabel132.StylePriority.UseBorders = False
        Me.XrLabel132.StylePriority.UseFont = False
        Me.XrLabel132.StylePriority.UseTextAlignment = False
        Me.XrLabel132.Text = "Date:"
        Me.XrLabel132.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel133
        '
        Me.XrLabel133.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel133.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel133.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Review_DateReport]")})
        Me.XrLabel133.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel133.LocationFloat = New DevExpress.Utils.PointFloat(202.0002!, 90.00002!)
        Me.XrLabel133.Name = "XrLabel133"
        Me.XrLabel133.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel133.SizeF = New System.Drawing.SizeF(97.99995!, 22.99995!)
        Me.XrLabel133.StylePriority.UseBackColor = False
        Me.XrLabel133.StylePriority.UseBorders = False
        Me.XrLabel133.StylePriority.UseFont = False
        Me.XrLabel133.StylePriority.UseTextAlignment = False
        Me.XrLabel133.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel130
        '
        Me.XrLabel130.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel130.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel130.LocationFloat = New DevExpress.Utils.PointFloat(4.000101!, 73.99994!)
        Me.XrLabel130.Name = "XrLabel130"
        Me.XrLabel130.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel130.SizeF = New System.Drawing.SizeF(51.99999!, 15.99992!)
        Me.XrLabel130.StylePriority.UseBorders = False
        Me.XrLabel130.StylePriority.UseFont = False
        Me.XrLabel130.StylePriority.UseTextAlignment = False
        Me.XrLabel130.Text = "Position:"
        Me.XrLabel130.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel131
        '
        Me.XrLabel131.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel131.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel131.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Review_Position]")})
        Me.XrLabel131.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel131.LocationFloat = New DevExpress.Utils.PointFloat(4.000092!, 89.9999!)
        Me.XrLabel131.Name = "XrLabel131"
        Me.XrLabel131.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel131.SizeF = New System.Drawing.SizeF(194.0!, 23.00002!)
        Me.XrLabel131.StylePriority.UseBackColor = False
        Me.XrLabel131.StylePriority.UseBorders = False
        Me.XrLabel131.StylePriority.UseFont = False
        Me.XrLabel131.StylePriority.UseTextAlignment = False
        Me.XrLabel131.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel128
        '
        Me.XrLabel128.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel128.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel128.LocationFloat = New DevExpress.Utils.PointFloat(4.000101!, 26.0!)
        Me.XrLabel128.Name = "XrLabel128"
        Me.XrLabel128.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel128.SizeF = New System.Drawing.SizeF(43.99994!, 16.00001!)
        Me.XrLabel128.StylePriority.UseBorders = False
        Me.XrLabel128.StylePriority.UseFont = False
        Me.XrLabel128.StylePriority.UseTextAlignment = False
        Me.XrLabel128.Text = "Name:"
        Me.XrLabel128.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel129
        '
        Me.XrLabel129.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel129.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel129.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Review_Name]")})
        Me.XrLabel129.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel129.LocationFloat = New DevExpress.Utils.PointFloat(4.000101!, 42.00006!)
        Me.XrLabel129.Name = "XrLabel129"
        Me.XrLabel129.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel129.SizeF = New System.Drawing.SizeF(296.0!, 22.99998!)
        Me.XrLabel129.StylePriority.UseBackColor = False
        Me.XrLabel129.StylePriority.UseBorders = False
        Me.XrLabel129.StylePriority.UseFont = False
        Me.XrLabel129.StylePriority.UseTextAlignment = False
        Me.XrLabel129.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel127
        '
        Me.XrLabel127.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel127.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel127.LocationFloat = New DevExpress.Utils.PointFloat(4.000101!, 2.000075!)
        Me.XrLabel127.Name = "XrLabel127"
        Me.XrLabel127.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel127.SizeF = New System.Drawing.SizeF(202.0!, 22.99998!)
        Me.XrLabel127.StylePriority.UseBorders = False
        Me.XrLabel127.StylePriority.UseFont = False
        Me.XrLabel127.StylePriority.UseTextAlignment = False
        Me.XrLabel127.Text = "Report reviewed and confirmed by:"
        Me.XrLabel127.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel125
        '
        Me.XrLabel125.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel125.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel125.LocationFloat = New DevExpress.Utils.PointFloat(5.996584!, 186.0!)
        Me.XrLabel125.Name = "XrLabel125"
        Me.XrLabel125.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel125.SizeF = New System.Drawing.SizeF(96.76637!, 23.0!)
        Me.XrLabel125.StylePriority.UseBorders = False
        Me.XrLabel125.StylePriority.UseFont = False
        Me.XrLabel125.StylePriority.UseTextAlignment = False
        Me.XrLabel125.Text = "Signature:"
        Me.XrLabel125.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel123
        '
        Me.XrLabel123.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel123.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel123.LocationFloat = New DevExpress.Utils.PointFloat(303.9996!, 162.0!)
        Me.XrLabel123.Name = "XrLabel123"
        Me.XrLabel123.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
        Me.XrLabel123.SizeF = New System.Drawing.SizeF(35.99997!, 23.0!)
        Me.XrLabel123.StylePriority.UseBorders = False
        Me.XrLabel123.StylePriority.UseFont = False
        Me.XrLabel123.StylePriority.UseTextAlignment = False
        Me.XrLabel123.Text = "Date:"
        Me.XrLabel123.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel124
        '
        Me.XrLabel124.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel124.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel124.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_DateReport]")})
        Me.XrLabel124.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel124.LocationFloat = New DevExpress.Utils.PointFloat(341.9998!, 162.0!)
        Me.XrLabel124.Name = "XrLabel124"
        Me.XrLabel124.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100!)
    End Sub

End Class
