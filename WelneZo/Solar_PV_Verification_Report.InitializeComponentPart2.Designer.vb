Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Solar_PV_Verification_Report))
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Array_Inspection]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(23.63414!, 313.7955!)
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel14.SizeF = New System.Drawing.SizeF(862.9317!, 58.42004!)
        XrLabel14.StylePriority.UseBackColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel13
        XrLabel13.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel13.Dpi = 254.0!
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(16.13435!, 238.1248!)
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel13.SizeF = New System.Drawing.SizeF(580.7697!, 58.42004!)
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "PV array inspection report reference"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel17
        XrLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel17.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel17.Dpi = 254.0!
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel17.ForeColor = System.Drawing.Color.White
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel17.SizeF = New System.Drawing.SizeF(1901.638!, 58.42004!)
        XrLabel17.StylePriority.UseBackColor = False
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UseForeColor = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "RELATED REFERENCE DOCUMENTS"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        'XrLabel19
        XrLabel19.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel19.Dpi = 254.0!
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(21.09424!, 76.72913!)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(567.2671!, 58.42004!)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "IEC 60364-6 inspection report reference"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel22
        XrLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel22.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel22.Dpi = 254.0!
        XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Inspection_Report]")})
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(21.2718!, 150.8123!)
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel22.SizeF = New System.Drawing.SizeF(865.294!, 58.42004!)
        XrLabel22.StylePriority.UseBackColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrPanel4
        XrPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel4.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox3, XrPictureBox2, XrLabel72, XrLabel73, XrLabel64, XrLabel65, XrLabel66, XrLabel68, XrLabel69, XrLabel70, XrLabel71, XrLabel56, XrLabel57, XrLabel58, XrLabel60, XrLabel61, XrLabel62, XrLabel63, XrLabel55, XrLabel51, XrLabel52, XrLabel53, XrLabel54, XrLabel34, XrLabel35, XrLabel36, XrLabel46, XrLabel47, XrLabel48, XrLabel49, XrLabel50, XrLabel30, XrLabel31, XrLabel32, XrLabel33, XrLabel23, XrLabel24, XrLabel27, XrLabel28, XrLabel29})
        XrPanel4.Dpi = 254.0!
        XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 1449.681!)
        XrPanel4.Name = "XrPanel4"
        XrPanel4.SizeF = New System.Drawing.SizeF(1904.0!, 1108.583!)
        XrPanel4.StylePriority.UseBackColor = False
        XrPanel4.StylePriority.UseBorders = False
        'XrPictureBox3
        XrPictureBox3.BackColor = System.Drawing.Color.White
        XrPictureBox3.Dpi = 254.0!
        XrPictureBox3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_Inspection_2_Sign]")})
        XrPictureBox3.LocationFloat = New DevExpress.Utils.PointFloat(1422.093!, 857.9908!)
        XrPictureBox3.Name = "XrPictureBox3"
        XrPictureBox3.SizeF = New System.Drawing.SizeF(439.4282!, 71.4375!)
        XrPictureBox3.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox3.StylePriority.UseBackColor = False
        'XrPictureBox2
        XrPictureBox2.BackColor = System.Drawing.Color.White
        XrPictureBox2.Dpi = 254.0!
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[P1_Inspection_1_Sign]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(484.0019!, 857.9908!)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New System.Drawing.SizeF(449.7435!, 71.4375!)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBackColor = False
        'XrLabel72
        XrLabel72.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel72.Dpi = 254.0!
        XrLabel72.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(1011.306!, 700.6163!)
        XrLabel72.Name = "XrLabel72"
        XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel72.SizeF = New System.Drawing.SizeF(379.4128!, 58.41992!)
        XrLabel72.StylePriority.UseBorders = False
        XrLabel72.StylePriority.UseFont = False
        XrLabel72.StylePriority.UseTextAlignment = False
        XrLabel72.Text = "Certificate authorised by"
        XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel73
        XrLabel73.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel73.Dpi = 254.0!
        XrLabel73.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(15.98013!, 700.6163!)
        XrLabel73.Name = "XrLabel73"
        XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel73.SizeF = New System.Drawing.SizeF(360.892!, 58.41992!)
        XrLabel73.StylePriority.UseBorders = False
        XrLabel73.StylePriority.UseFont = False
        XrLabel73.StylePriority.UseTextAlignment = False
        XrLabel73.Text = "Inspected and tested by"
        XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel64
        XrLabel64.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel64.Dpi = 254.0!
        XrLabel64.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(1529.806!, 954.9342!)
        XrLabel64.Name = "XrLabel64"
        XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel64.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel64.StylePriority.UseBorders = False
        XrLabel64.StylePriority.UseFont = False
        XrLabel64.StylePriority.UseTextAlignment = False
        XrLabel64.Text = "Date"
        XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel65
        XrLabel65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel65.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel65.Dpi = 254.0!
        XrLabel65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_2_DateReport]")})
        XrLabel65.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(1422.093!, 1026.372!)
        XrLabel65.Name = "XrLabel65"
        XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel65.SizeF = New System.Drawing.SizeF(436.7856!, 58.41992!)
        XrLabel65.StylePriority.UseBackColor = False
        XrLabel65.StylePriority.UseBorders = False
        XrLabel65.StylePriority.UseFont = False
        XrLabel65.StylePriority.UseTextAlignment = False
        XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel66
        XrLabel66.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel66.Dpi = 254.0!
        XrLabel66.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(1528.042!, 788.9864!)
        XrLabel66.Name = "XrLabel66"
        XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel66.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel66.StylePriority.UseBorders = False
        XrLabel66.StylePriority.UseFont = False
        XrLabel66.StylePriority.UseTextAlignment = False
        XrLabel66.Text = "Signature"
        XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel68
        XrLabel68.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel68.Dpi = 254.0!
        XrLabel68.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel68.LocationFloat = New DevExpress.Utils.PointFloat(1004.26!, 941.705!)
        XrLabel68.Name = "XrLabel68"
        XrLabel68.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel68.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel68.StylePriority.UseBorders = False
        XrLabel68.StylePriority.UseFont = False
        XrLabel68.StylePriority.UseTextAlignment = False
        XrLabel68.Text = "Position"
        XrLabel68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel69
        XrLabel69.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel69.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel69.Dpi = 254.0!
        XrLabel69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Position1_S]")})
        XrLabel69.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel69.LocationFloat = New DevExpress.Utils.PointFloat(956.9664!, 1026.372!)
        XrLabel69.Name = "XrLabel69"
        XrLabel69.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel69.SizeF = New System.Drawing.SizeF(449.7436!, 58.42004!)
        XrLabel69.StylePriority.UseBackColor = False
        XrLabel69.StylePriority.UseBorders = False
        XrLabel69.StylePriority.UseFont = False
        XrLabel69.StylePriority.UseTextAlignment = False
        XrLabel69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel70
        XrLabel70.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel70.Dpi = 254.0!
        XrLabel70.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(998.2408!, 788.9876!)
        XrLabel70.Name = "XrLabel70"
        XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel70.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel70.StylePriority.UseBorders = False
        XrLabel70.StylePriority.UseFont = False
        XrLabel70.StylePriority.UseTextAlignment = False
        XrLabel70.Text = "Name"
        XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel71
        XrLabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel71.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel71.Dpi = 254.0!
        XrLabel71.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_2]")})
        XrLabel71.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(956.9664!, 871.0084!)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel71.SizeF = New System.Drawing.SizeF(449.7434!, 58.42004!)
        XrLabel71.StylePriority.UseBackColor = False
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel56
        XrLabel56.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel56.Dpi = 254.0!
        XrLabel56.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(539.5643!, 954.9342!)
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel56.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.Text = "Date"
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel57
        XrLabel57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel57.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel57.Dpi = 254.0!
        XrLabel57.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_1_DateReport]")})
        XrLabel57.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(484.0019!, 1026.372!)
        XrLabel57.Name = "XrLabel57"
        XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel57.SizeF = New System.Drawing.SizeF(449.7436!, 58.42004!)
        XrLabel57.StylePriority.UseBackColor = False
        XrLabel57.StylePriority.UseBorders = False
        XrLabel57.StylePriority.UseFont = False
        XrLabel57.StylePriority.UseTextAlignment = False
        XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel58
        XrLabel58.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel58.Dpi = 254.0!
        XrLabel58.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel58.LocationFloat = New DevExpress.Utils.PointFloat(537.7986!, 788.9864!)
        XrLabel58.Name = "XrLabel58"
        XrLabel58.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel58.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel58.StylePriority.UseBorders = False
        XrLabel58.StylePriority.UseFont = False
        XrLabel58.StylePriority.UseTextAlignment = False
        XrLabel58.Text = "Signature"
        XrLabel58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel60
        XrLabel60.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel60.Dpi = 254.0!
        XrLabel60.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel60.LocationFloat = New DevExpress.Utils.PointFloat(21.99899!, 941.705!)
        XrLabel60.Name = "XrLabel60"
        XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel60.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel60.StylePriority.UseBorders = False
        XrLabel60.StylePriority.UseFont = False
        XrLabel60.StylePriority.UseTextAlignment = False
        XrLabel60.Text = "Position"
        XrLabel60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel61
        XrLabel61.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel61.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel61.Dpi = 254.0!
        XrLabel61.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Position_S]")})
        XrLabel61.Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(18.49669!, 1026.372!)
        XrLabel61.Name = "XrLabel61"
        XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel61.SizeF = New System.Drawing.SizeF(440.3047!, 58.41992!)
        XrLabel61.StylePriority.UseBackColor = False
        XrLabel61.StylePriority.UseBorders = False
        XrLabel61.StylePriority.UseFont = False
        XrLabel61.StylePriority.UseTextAlignment = False
        XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel62
        XrLabel62.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel62.Dpi = 254.0!
        XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(15.98013!, 788.9876!)
        XrLabel62.Name = "XrLabel62"
        XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel62.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel62.StylePriority.UseBorders = False
        XrLabel62.StylePriority.UseFont = False
        XrLabel62.StylePriority.UseTextAlignment = False
        XrLabel62.Text = "Name"
        XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel63
        XrLabel63.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel63.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel63.Dpi = 254.0!
        XrLabel63.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Inspection_1]")})
        XrLabel63.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(18.49669!, 871.0072!)
        XrLabel63.Name = "XrLabel63"
        XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel63.SizeF = New System.Drawing.SizeF(440.3046!, 58.41992!)
        XrLabel63.StylePriority.UseBackColor = False
        XrLabel63.StylePriority.UseBorders = False
        XrLabel63.StylePriority.UseFont = False
        XrLabel63.StylePriority.UseTextAlignment = False
        XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel55
        XrLabel55.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel55.Dpi = 254.0!
        XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(10.02394!, 534.6935!)
        XrLabel55.Multiline = True
        XrLabel55.Name = "XrLabel55"
        XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel55.SizeF = New System.Drawing.SizeF(1860.314!, 143.0868!)
        XrLabel55.StylePriority.UseBorders = False
        XrLabel55.StylePriority.UseFont = False
        XrLabel55.Text = resources.GetString("XrLabel55.Text")
        'XrLabel51
        XrLabel51.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel51.Dpi = 254.0!
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(1469.38!, 218.8633!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(243.5947!, 58.42004!)
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.Text = "Website"
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel52
        XrLabel52.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel52.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel52.Dpi = 254.0!
        XrLabel52.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Website]")})
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(1471.262!, 300.8839!)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(387.6163!, 58.42004!)
        XrLabel52.StylePriority.UseBackColor = False
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel53
        XrLabel53.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel53.Dpi = 254.0!
        XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(1469.38!, 68.7915!)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel53.SizeF = New System.Drawing.SizeF(268.2878!, 58.42004!)
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.Text = "Company Email"
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel54
        XrLabel54.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel54.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel54.Dpi = 254.0!
        XrLabel54.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Company_email]")})
        XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(1469.38!, 144.7799!)
        XrLabel54.Name = "XrLabel54"
        XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel54.SizeF = New System.Drawing.SizeF(389.4985!, 58.42004!)
        XrLabel54.StylePriority.UseBackColor = False
        XrLabel54.StylePriority.UseBorders = False
        XrLabel54.StylePriority.UseFont = False
        XrLabel54.StylePriority.UseTextAlignment = False
        XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel34
        XrLabel34.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel34.Dpi = 254.0!
        XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(960.0983!, 229.4476!)
        XrLabel34.Name = "XrLabel34"
        XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel34.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel34.StylePriority.UseBorders = False
        XrLabel34.StylePriority.UseFont = False
        XrLabel34.StylePriority.UseTextAlignment = False
        XrLabel34.Text = "Enrolment no"
        XrLabel34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel35
        XrLabel35.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel35.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel35.Dpi = 254.0!
        XrLabel35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Enrolment_no]")})
        XrLabel35.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(960.0983!, 300.8851!)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel35.SizeF = New System.Drawing.SizeF(449.7436!, 58.42004!)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel36
        XrLabel36.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel36.Dpi = 254.0!
        XrLabel36.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(958.3326!, 68.7915!)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel36.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "Mobile number"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel46
        XrLabel46.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel46.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel46.Dpi = 254.0!
        XrLabel46.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mobile_Number]")})
        XrLabel46.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(958.3326!, 145.521!)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel46.SizeF = New System.Drawing.SizeF(449.7434!, 58.42004!)
        XrLabel46.StylePriority.UseBackColor = False
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel47
        XrLabel47.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel47.Dpi = 254.0!
        XrLabel47.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 218.8634!)
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel47.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.Text = "Telephone no"
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel48
        XrLabel48.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel48.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel48.Dpi = 254.0!
        XrLabel48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Telephone_no]")})
        XrLabel48.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 300.8838!)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel48.SizeF = New System.Drawing.SizeF(322.7436!, 58.42004!)
        XrLabel48.StylePriority.UseBackColor = False
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        'XrLabel49
        XrLabel49.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel49.Dpi = 254.0!
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 68.79163!)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.Text = "Postcode"
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        'XrLabel50
        XrLabel50.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel50.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel50.Dpi = 254.0!
        XrLabel50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Postcode]")})
        XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 144.78!)
        XrLabel50.Name = "XrLabel50"
    End Sub
End Class
