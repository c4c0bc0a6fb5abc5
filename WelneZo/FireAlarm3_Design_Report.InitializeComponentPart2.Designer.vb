Partial Class FireAlarm3_Design_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarm3_Design_Report))
        XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel66.SizeF = New System.Drawing.SizeF(64.0!, 16.00012!)
        XrLabel66.StylePriority.UseBorders = False
        XrLabel66.StylePriority.UseFont = False
        XrLabel66.StylePriority.UseTextAlignment = False
        XrLabel66.Text = "Post code"
        XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel67
        '
        XrLabel67.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel67.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel67.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_reg]")})
        XrLabel67.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel67.LocationFloat = New DevExpress.Utils.PointFloat(579.9999!, 26.0!)
        XrLabel67.Name = "XrLabel67"
        XrLabel67.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel67.SizeF = New System.Drawing.SizeF(162.0001!, 17.99988!)
        XrLabel67.StylePriority.UseBackColor = False
        XrLabel67.StylePriority.UseBorders = False
        XrLabel67.StylePriority.UseFont = False
        XrLabel67.StylePriority.UseTextAlignment = False
        XrLabel67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel68
        '
        XrLabel68.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel68.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(486.0!, 26.0!)
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel68.SizeF = New System.Drawing.SizeF(91.99997!, 16.00012!)
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.Text = "Registration No.:"
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel69
        '
        XrLabel69.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel69.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction_postcode]")})
        XrLabel69.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel69.LocationFloat = New DevExpress.Utils.PointFloat(579.9999!, 66.0!)
        XrLabel69.Name = "XrLabel69"
        XrLabel69.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel69.SizeF = New System.Drawing.SizeF(161.9999!, 17.99988!)
        XrLabel69.StylePriority.UseBackColor = False
        XrLabel69.StylePriority.UseBorders = False
        XrLabel69.StylePriority.UseFont = False
        XrLabel69.StylePriority.UseTextAlignment = False
        XrLabel69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel70
        '
        XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel70.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 47.99988!)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel70.SizeF = New System.Drawing.SizeF(60.00003!, 16.00012!)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "Address:"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel71
        '
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel71.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 26.0!)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel71.SizeF = New System.Drawing.SizeF(41.99999!, 16.00012!)
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "Name:"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel72
        '
        XrLabel72.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel72.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Construction]")})
        XrLabel72.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(68.00001!, 26.0!)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel72.SizeF = New System.Drawing.SizeF(394.0!, 17.99988!)
        XrLabel72.StylePriority.UseBackColor = False
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel76
        '
        XrLabel76.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel76.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel76.ForeColor = System.Drawing.Color.White
        XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel76.Name = "XrLabel76"
        XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel76.SizeF = New System.Drawing.SizeF(747.0!, 23.0!)
        XrLabel76.StylePriority.UseBackColor = False
        XrLabel76.StylePriority.UseBorders = False
        XrLabel76.StylePriority.UseFont = False
        XrLabel76.StylePriority.UseForeColor = False
        XrLabel76.StylePriority.UseTextAlignment = False
        XrLabel76.Text = "DETAILS OF THE ELECTRICAL CONTRACTOR"
        XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel5
        '
        XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox2, XrLabel64, XrLabel62, XrLabel61, XrLabel60, XrLabel59, XrLabel58, XrLabel57, XrLabel56, XrLabel55, XrLabel49, XrLabel51, XrLabel52})
        XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 708.0!)
        XrPanel5.Name = "XrPanel5"
        XrPanel5.SizeF = New System.Drawing.SizeF(748.0!, 154.0!)
        XrPanel5.StylePriority.UseBackColor = False
        XrPanel5.StylePriority.UseBorders = False
        '
        'XrPictureBox2
        '
        XrPictureBox2.BackColor = System.Drawing.Color.White
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Accept_Sign]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(508.0!, 128.0!)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New System.Drawing.SizeF(115.9999!, 23.0!)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBackColor = False
        '
        'XrLabel64
        '
        XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel64.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(444.0!, 128.0002!)
        XrLabel64.Name = "XrLabel64"
        XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel64.SizeF = New System.Drawing.SizeF(64.0!, 16.00012!)
        XrLabel64.StylePriority.UseBorders = False
        XrLabel64.StylePriority.UseFont = False
        XrLabel64.StylePriority.UseTextAlignment = False
        XrLabel64.Text = "Signature:"
        XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel62
        '
        XrLabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_DateReport]")})
        XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(660.0!, 128.0002!)
        XrLabel62.Name = "XrLabel62"
        XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel62.SizeF = New System.Drawing.SizeF(82.0!, 17.99988!)
        XrLabel62.StylePriority.UseBackColor = False
        XrLabel62.StylePriority.UseBorders = False
        XrLabel62.StylePriority.UseFont = False
        XrLabel62.StylePriority.UseTextAlignment = False
        XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel62.TextFormatString = "{0:dd/MM/yyyy}"
        '
        'XrLabel61
        '
        XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel61.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(626.0!, 128.0002!)
        XrLabel61.Name = "XrLabel61"
        XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel61.SizeF = New System.Drawing.SizeF(34.0!, 16.00012!)
        XrLabel61.StylePriority.UseBorders = False
        XrLabel61.StylePriority.UseFont = False
        XrLabel61.StylePriority.UseTextAlignment = False
        XrLabel61.Text = "Date:"
        XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel60
        '
        XrLabel60.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel60.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel60.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_possition]")})
        XrLabel60.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel60.LocationFloat = New DevExpress.Utils.PointFloat(310.0!, 128.0002!)
        XrLabel60.Name = "XrLabel60"
        XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel60.SizeF = New System.Drawing.SizeF(130.0!, 17.99988!)
        XrLabel60.StylePriority.UseBackColor = False
        XrLabel60.StylePriority.UseBorders = False
        XrLabel60.StylePriority.UseFont = False
        XrLabel60.StylePriority.UseTextAlignment = False
        XrLabel60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel59
        '
        XrLabel59.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel59.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel59.LocationFloat = New DevExpress.Utils.PointFloat(250.0!, 128.0002!)
        XrLabel59.Name = "XrLabel59"
        XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel59.SizeF = New System.Drawing.SizeF(60.00003!, 16.00012!)
        XrLabel59.StylePriority.UseBorders = False
        XrLabel59.StylePriority.UseFont = False
        XrLabel59.StylePriority.UseTextAlignment = False
        XrLabel59.Text = "Possition:"
        XrLabel59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel58
        '
        XrLabel58.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel58.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(10.00001!, 128.0002!)
        XrLabel58.Name = "XrLabel58"
        XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel58.SizeF = New System.Drawing.SizeF(41.99999!, 16.00012!)
        XrLabel58.StylePriority.UseBorders = False
        XrLabel58.StylePriority.UseFont = False
        XrLabel58.StylePriority.UseTextAlignment = False
        XrLabel58.Text = "Name:"
        XrLabel58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel57
        '
        XrLabel57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_name]")})
        XrLabel57.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(52.0!, 128.0002!)
        XrLabel57.Name = "XrLabel57"
        XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel57.SizeF = New System.Drawing.SizeF(196.0!, 17.99988!)
        XrLabel57.StylePriority.UseBackColor = False
        XrLabel57.StylePriority.UseBorders = False
        XrLabel57.StylePriority.UseFont = False
        XrLabel57.StylePriority.UseTextAlignment = False
        XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel56
        '
        XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(10.00001!, 110.0!)
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel56.SizeF = New System.Drawing.SizeF(379.6506!, 17.99988!)
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.Text = "For the INSTALLATION of the system:"
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel55
        '
        XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(10.00004!, 90.0!)
        XrLabel55.Name = "XrLabel55"
        XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel55.SizeF = New System.Drawing.SizeF(733.9999!, 16.00012!)
        XrLabel55.StylePriority.UseBorders = False
        XrLabel55.StylePriority.UseFont = False
        XrLabel55.StylePriority.UseTextAlignment = False
        XrLabel55.Text = "The extent of liability of the signatory/signatories is limited to the work descri" &
    "bed above."
        XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel49
        '
        XrLabel49.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Accept_on_behalf]")})
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(7.999992!, 72.0!)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(731.648!, 17.99988!)
        XrLabel49.StylePriority.UseBackColor = False
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel51
        '
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel51.ForeColor = System.Drawing.Color.White
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(747.0!, 23.0!)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseForeColor = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.Text = "CERTIFICATE OF DESIGN"
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel52
        '
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 6.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(10.00004!, 24.0!)
        XrLabel52.Multiline = True
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(733.9999!, 47.99994!)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = resources.GetString("XrLabel52.Text")
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel3
        '
        XrPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel45, XrLabel27, XrLabel34})
        XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 373.7292!)
        XrPanel3.Name = "XrPanel3"
        XrPanel3.SizeF = New System.Drawing.SizeF(747.9999!, 188.2708!)
        XrPanel3.StylePriority.UseBackColor = False
        XrPanel3.StylePriority.UseBorders = False
        '
        'XrLabel45
        '
        XrLabel45.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Objectives]")})
        XrLabel45.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(12.0!, 54.27081!)
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel45.SizeF = New System.Drawing.SizeF(728.0001!, 126.0!)
        XrLabel45.StylePriority.UseBackColor = False
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.StylePriority.UseTextAlignment = False
        XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel27
        '
        XrLabel27.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(9.999998!, 26.27081!)
        XrLabel27.Multiline = True
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel27.SizeF = New System.Drawing.SizeF(729.9999!, 23.0!)
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = " Objectives of protection proposed for the design of the system:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel34
        '
        XrLabel34.AnchorHorizontal = DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left
        XrLabel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel34.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel34.ForeColor = System.Drawing.Color.White
        XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel34.Multiline = True
        XrLabel34.Name = "XrLabel34"
        XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel34.SizeF = New System.Drawing.SizeF(747.0!, 23.0!)
        XrLabel34.StylePriority.UseBackColor = False
        XrLabel34.StylePriority.UseBorders = False
        XrLabel34.StylePriority.UseFont = False
        XrLabel34.StylePriority.UseForeColor = False
        XrLabel34.StylePriority.UseTextAlignment = False
        XrLabel34.Text = "OBJECTIVES OF PROTECTION PROPOSED" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel2
        '
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel22, XrLabel19, XrLabel17, XrLabel16, XrLabel15, XrLabel14, XrLabel13, XrLabel6, XrLabel7, XrLabel8, XrLabel9, XrLabel10, XrLabel11, XrLabel12})
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 204.0!)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New System.Drawing.SizeF(748.0!, 167.7291!)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        '
        'XrLabel22
        '
        XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(442.4513!, 139.7292!)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel22.SizeF = New System.Drawing.SizeF(76.63208!, 22.99998!)
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.Text = "An alteration"
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel19
        '
        XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(304.4513!, 139.7292!)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(64.13199!, 23.00002!)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "An addition"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel17
        '
        XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(161.0092!, 139.7291!)
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel17.SizeF = New System.Drawing.SizeF(36.99078!, 23.00002!)
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "New"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel16
        '
        XrLabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAlternation]")})
        XrLabel16.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(519.0833!, 139.7292!)
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel16.SizeF = New System.Drawing.SizeF(35.62477!, 22.99991!)
        XrLabel16.StylePriority.UseBackColor = False
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "XrLabel5"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel15
        '
        XrLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddition]")})
        XrLabel15.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(368.5832!, 139.7292!)
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel15.SizeF = New System.Drawing.SizeF(35.62477!, 22.99991!)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.Text = "XrLabel5"
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel14
        '
        XrLabel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationNew]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(198.0!, 139.7292!)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel14.SizeF = New System.Drawing.SizeF(35.62477!, 22.99991!)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "XrLabel5"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel13
        '
        XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(8.946705!, 139.7292!)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel13.SizeF = New System.Drawing.SizeF(111.875!, 23.00002!)
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "Installation is:"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel6
        '
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(7.262897!, 75.7292!)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel6.SizeF = New System.Drawing.SizeF(112.5704!, 57.99999!)
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Extent of the fire" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "detection and alarm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "system covered by" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "this certificate:"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel7
        '
        XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Extent]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(124.0!, 75.7292!)
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel7.SizeF = New System.Drawing.SizeF(615.6061!, 57.99999!)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel8
        '
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(570.8284!, 50.08326!)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(61.23651!, 23.00001!)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Postcode:"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel9
        '
        XrLabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationPostCode]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(632.0649!, 50.08329!)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel9.SizeF = New System.Drawing.SizeF(109.5831!, 22.99995!)
        XrLabel9.StylePriority.UseBackColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "XrLabel5"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel10
        '
        XrLabel10.AnchorHorizontal = DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left
        XrLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
    End Sub

End Class
