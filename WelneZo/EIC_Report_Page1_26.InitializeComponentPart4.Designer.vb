Partial Class EIC_Report_Page1_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report Designer
    'It can be modified using the report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        ' 
        ' XrLabel283
        ' 
        XrLabel283.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Comments]")})
        XrLabel283.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel283.LocationFloat = New DevExpress.Utils.PointFloat(3.304513F, 26.00009F)
        XrLabel283.Multiline = True
        XrLabel283.Name = "XrLabel283"
        XrLabel283.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel283.SizeF = New System.Drawing.SizeF(741.6952F, 70.00002F)
        XrLabel283.StylePriority.UseBackColor = False
        XrLabel283.StylePriority.UseBorders = False
        XrLabel283.StylePriority.UseFont = False
        XrLabel283.StylePriority.UseTextAlignment = False
        XrLabel283.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel282
        ' 
        XrLabel282.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel282.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel282.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel282.ForeColor = System.Drawing.Color.White
        XrLabel282.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel282.Multiline = True
        XrLabel282.Name = "XrLabel282"
        XrLabel282.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel282.SizeF = New System.Drawing.SizeF(747.0513F, 23.00002F)
        XrLabel282.StylePriority.UseBackColor = False
        XrLabel282.StylePriority.UseBorders = False
        XrLabel282.StylePriority.UseFont = False
        XrLabel282.StylePriority.UseForeColor = False
        XrLabel282.StylePriority.UseTextAlignment = False
        XrLabel282.Text = "COMMENTS ON EXISTING INSTALLATION (in the case of an addition or alteration see Re" &
    "gulation 644.1.2)"
        XrLabel282.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrPanel10
        ' 
        XrPanel10.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel10.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel10.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel100, XrLabel97, XrLabel98, XrLabel96, XrLabel91, XrLabel92, XrLabel93, XrLabel85, XrLabel86, XrLabel83, XrLabel84, XrLabel281, XrLabel280, XrLabel278, XrLabel279, XrLabel276, XrLabel277, XrLabel274, XrLabel275, XrLabel272, XrLabel273, XrLabel270, XrLabel271, XrLabel268, XrLabel269, XrLabel267, XrLabel261, XrLabel262, XrLabel263, XrLabel264, XrLabel265, XrLabel254, XrLabel253, XrLabel251, XrLabel252, XrLabel250, XrLabel249, XrLabel248, XrLabel239, XrLabel236, XrLabel234, XrLine7, XrLabel242, XrLabel243, XrLabel240, XrLabel241, XrLabel238, XrLabel237, XrLabel235, XrLabel233, XrLabel231, XrLabel232, XrLabel227, XrLabel228, XrLabel229, XrLabel230, XrLabel225, XrLabel226, XrLabel223, XrLabel224, XrLabel222, XrLabel213, XrLabel214, XrLabel211, XrLabel212, XrLine6, XrLabel209, XrLabel210, XrLabel208, XrLabel207, XrLabel205, XrLabel206, XrLabel203, XrLabel204, XrLabel202, XrLine5, XrLabel200, XrLabel201, XrLine8, XrLabel256, XrLabel257, XrLabel258, XrLabel259, XrLabel266})
        XrPanel10.LocationFloat = New DevExpress.Utils.PointFloat(0.0003019968F, 605.9999F)
        XrPanel10.Name = "XrPanel10"
        XrPanel10.SizeF = New System.Drawing.SizeF(747.9999F, 320F)
        XrPanel10.StylePriority.UseBackColor = False
        XrPanel10.StylePriority.UseBorders = False
        ' 
        ' XrLabel100
        ' 
        XrLabel100.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel100.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel100.LocationFloat = New DevExpress.Utils.PointFloat(724.696F, 214.2501F)
        XrLabel100.Multiline = True
        XrLabel100.Name = "XrLabel100"
        XrLabel100.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel100.SizeF = New System.Drawing.SizeF(21.96136F, 15.91644F)
        XrLabel100.StylePriority.UseBorders = False
        XrLabel100.StylePriority.UseFont = False
        XrLabel100.StylePriority.UseTextAlignment = False
        XrLabel100.Text = "kA"
        XrLabel100.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel97
        ' 
        XrLabel97.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel97.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel97.LocationFloat = New DevExpress.Utils.PointFloat(549.9997F, 214.25F)
        XrLabel97.Multiline = True
        XrLabel97.Name = "XrLabel97"
        XrLabel97.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel97.SizeF = New System.Drawing.SizeF(130.6964F, 15.9165F)
        XrLabel97.StylePriority.UseBorders = False
        XrLabel97.StylePriority.UseFont = False
        XrLabel97.StylePriority.UseTextAlignment = False
        XrLabel97.Text = "Breaking capacity:"
        XrLabel97.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel98
        ' 
        XrLabel98.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel98.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel98.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Main_kA]")})
        XrLabel98.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel98.LocationFloat = New DevExpress.Utils.PointFloat(680.696F, 214.25F)
        XrLabel98.Name = "XrLabel98"
        XrLabel98.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel98.SizeF = New System.Drawing.SizeF(43.99994F, 15.91656F)
        XrLabel98.StylePriority.UseBackColor = False
        XrLabel98.StylePriority.UseBorders = False
        XrLabel98.StylePriority.UseFont = False
        XrLabel98.StylePriority.UseTextAlignment = False
        XrLabel98.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel96
        ' 
        XrLabel96.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel96.Font = New DevExpress.Drawing.DXFont("Arial", 7.0!)
        XrLabel96.LocationFloat = New DevExpress.Utils.PointFloat(1.999887F, 214.0001F)
        XrLabel96.Multiline = True
        XrLabel96.Name = "XrLabel96"
        XrLabel96.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel96.SizeF = New System.Drawing.SizeF(374.1272F, 14.00012F)
        XrLabel96.StylePriority.UseBorders = False
        XrLabel96.StylePriority.UseFont = False
        XrLabel96.StylePriority.UseTextAlignment = False
        XrLabel96.Text = "Attach protective device settings where applicable on separate continuation shee" &
    "t(s)."
        XrLabel96.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel91
        ' 
        XrLabel91.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel91.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel91.LocationFloat = New DevExpress.Utils.PointFloat(724.7266F, 198.0001F)
        XrLabel91.Multiline = True
        XrLabel91.Name = "XrLabel91"
        XrLabel91.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel91.SizeF = New System.Drawing.SizeF(21.96136F, 15.91644F)
        XrLabel91.StylePriority.UseBorders = False
        XrLabel91.StylePriority.UseFont = False
        XrLabel91.StylePriority.UseTextAlignment = False
        XrLabel91.Text = "ms"
        XrLabel91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel92
        ' 
        XrLabel92.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel92.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel92.LocationFloat = New DevExpress.Utils.PointFloat(724.7266F, 180.0822F)
        XrLabel92.Multiline = True
        XrLabel92.Name = "XrLabel92"
        XrLabel92.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel92.SizeF = New System.Drawing.SizeF(21.96136F, 15.91644F)
        XrLabel92.StylePriority.UseBorders = False
        XrLabel92.StylePriority.UseFont = False
        XrLabel92.StylePriority.UseTextAlignment = False
        XrLabel92.Text = "ms"
        XrLabel92.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel93
        ' 
        XrLabel93.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel93.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(724.7266F, 162.0823F)
        XrLabel93.Multiline = True
        XrLabel93.Name = "XrLabel93"
        XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel93.SizeF = New System.Drawing.SizeF(21.96136F, 15.91644F)
        XrLabel93.StylePriority.UseBorders = False
        XrLabel93.StylePriority.UseFont = False
        XrLabel93.StylePriority.UseTextAlignment = False
        XrLabel93.Text = "mA"
        XrLabel93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel85
        ' 
        XrLabel85.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel85.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(1.999871F, 147.8349F)
        XrLabel85.Multiline = True
        XrLabel85.Name = "XrLabel85"
        XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel85.SizeF = New System.Drawing.SizeF(49.99975F, 16F)
        XrLabel85.StylePriority.UseBorders = False
        XrLabel85.StylePriority.UseFont = False
        XrLabel85.StylePriority.UseTextAlignment = False
        XrLabel85.Text = "Location:"
        XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel86
        ' 
        XrLabel86.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel86.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel86.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_MainSwitchLocation]")})
        XrLabel86.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel86.LocationFloat = New DevExpress.Utils.PointFloat(53.99979F, 147.8349F)
        XrLabel86.Name = "XrLabel86"
        XrLabel86.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel86.SizeF = New System.Drawing.SizeF(168F, 26F)
        XrLabel86.StylePriority.UseBackColor = False
        XrLabel86.StylePriority.UseBorders = False
        XrLabel86.StylePriority.UseFont = False
        XrLabel86.StylePriority.UseTextAlignment = False
        XrLabel86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel83
        ' 
        XrLabel83.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel83.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(549.9996F, 142.0826F)
        XrLabel83.Multiline = True
        XrLabel83.Name = "XrLabel83"
        XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel83.SizeF = New System.Drawing.SizeF(121.9999F, 13.91644F)
        XrLabel83.StylePriority.UseBorders = False
        XrLabel83.StylePriority.UseFont = False
        XrLabel83.StylePriority.UseTextAlignment = False
        XrLabel83.Text = "RCD Type:"
        XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel84
        ' 
        XrLabel84.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_RCD_Type]")})
        XrLabel84.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(680.6959F, 142.0825F)
        XrLabel84.Name = "XrLabel84"
        XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel84.SizeF = New System.Drawing.SizeF(44F, 15.92F)
        XrLabel84.StylePriority.UseBackColor = False
        XrLabel84.StylePriority.UseBorders = False
        XrLabel84.StylePriority.UseFont = False
        XrLabel84.StylePriority.UseTextAlignment = False
        XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel281
        ' 
        XrLabel281.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel281.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel281.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Other]")})
        XrLabel281.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel281.LocationFloat = New DevExpress.Utils.PointFloat(551.9995F, 304.0001F)
        XrLabel281.Name = "XrLabel281"
        XrLabel281.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel281.SizeF = New System.Drawing.SizeF(192.0002F, 14.24982F)
        XrLabel281.StylePriority.UseBackColor = False
        XrLabel281.StylePriority.UseBorders = False
        XrLabel281.StylePriority.UseFont = False
        XrLabel281.StylePriority.UseTextAlignment = False
        XrLabel281.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel280
        ' 
        XrLabel280.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel280.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel280.LocationFloat = New DevExpress.Utils.PointFloat(415.9998F, 304.0833F)
        XrLabel280.Multiline = True
        XrLabel280.Name = "XrLabel280"
        XrLabel280.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel280.SizeF = New System.Drawing.SizeF(103.9999F, 14.16644F)
        XrLabel280.StylePriority.UseBorders = False
        XrLabel280.StylePriority.UseFont = False
        XrLabel280.StylePriority.UseTextAlignment = False
        XrLabel280.Text = "To other service(s):" & vbCrLf
        XrLabel280.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel278
        ' 
        XrLabel278.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel278.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel278.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Lighting]")})
        XrLabel278.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel278.LocationFloat = New DevExpress.Utils.PointFloat(717.9997F, 280.0001F)
        XrLabel278.Name = "XrLabel278"
        XrLabel278.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel278.SizeF = New System.Drawing.SizeF(28.00024F, 15.91663F)
        XrLabel278.StylePriority.UseBackColor = False
        XrLabel278.StylePriority.UseBorders = False
        XrLabel278.StylePriority.UseFont = False
        XrLabel278.StylePriority.UseTextAlignment = False
        XrLabel278.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel279
        ' 
        XrLabel279.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel279.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel279.LocationFloat = New DevExpress.Utils.PointFloat(591.9996F, 269.9167F)
        XrLabel279.Multiline = True
        XrLabel279.Name = "XrLabel279"
        XrLabel279.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel279.SizeF = New System.Drawing.SizeF(125.9999F, 26.08344F)
        XrLabel279.StylePriority.UseBorders = False
        XrLabel279.StylePriority.UseFont = False
        XrLabel279.StylePriority.UseTextAlignment = False
        XrLabel279.Text = "To lightning protection system:" & vbCrLf
        XrLabel279.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel276
        ' 
        XrLabel276.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel276.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel276.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Gas]")})
        XrLabel276.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel276.LocationFloat = New DevExpress.Utils.PointFloat(717.9996F, 250.4162F)
        XrLabel276.Name = "XrLabel276"
        XrLabel276.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel276.SizeF = New System.Drawing.SizeF(28.00024F, 15.91663F)
        XrLabel276.StylePriority.UseBackColor = False
        XrLabel276.StylePriority.UseBorders = False
        XrLabel276.StylePriority.UseFont = False
        XrLabel276.StylePriority.UseTextAlignment = False
        XrLabel276.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel277
        ' 
        XrLabel277.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel277.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel277.LocationFloat = New DevExpress.Utils.PointFloat(591.9998F, 252.1664F)
        XrLabel277.Multiline = True
        XrLabel277.Name = "XrLabel277"
        XrLabel277.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel277.SizeF = New System.Drawing.SizeF(125.9999F, 14.16644F)
        XrLabel277.StylePriority.UseBorders = False
        XrLabel277.StylePriority.UseFont = False
        XrLabel277.StylePriority.UseTextAlignment = False
        XrLabel277.Text = "To gas installation pipes:" & vbCrLf
        XrLabel277.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel274
        ' 
        XrLabel274.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel274.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel274.LocationFloat = New DevExpress.Utils.PointFloat(415.9998F, 288.0831F)
        XrLabel274.Multiline = True
        XrLabel274.Name = "XrLabel274"
        XrLabel274.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel274.SizeF = New System.Drawing.SizeF(122F, 13.99994F)
        XrLabel274.StylePriority.UseBorders = False
        XrLabel274.StylePriority.UseFont = False
        XrLabel274.StylePriority.UseTextAlignment = False
        XrLabel274.Text = "To structural steel:" & vbCrLf
        XrLabel274.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel275
        ' 
        XrLabel275.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel275.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel275.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Stactural]")})
        XrLabel275.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel275.LocationFloat = New DevExpress.Utils.PointFloat(551.9998F, 286.1663F)
        XrLabel275.Name = "XrLabel275"
        XrLabel275.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel275.SizeF = New System.Drawing.SizeF(28.87714F, 15.91666F)
        XrLabel275.StylePriority.UseBackColor = False
        XrLabel275.StylePriority.UseBorders = False
        XrLabel275.StylePriority.UseFont = False
        XrLabel275.StylePriority.UseTextAlignment = False
        XrLabel275.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel272
        ' 
        XrLabel272.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel272.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel272.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Oil]")})
        XrLabel272.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel272.LocationFloat = New DevExpress.Utils.PointFloat(551.9998F, 268.1664F)
        XrLabel272.Name = "XrLabel272"
        XrLabel272.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel272.SizeF = New System.Drawing.SizeF(28.87714F, 15.91669F)
        XrLabel272.StylePriority.UseBackColor = False
        XrLabel272.StylePriority.UseBorders = False
        XrLabel272.StylePriority.UseFont = False
        XrLabel272.StylePriority.UseTextAlignment = False
        XrLabel272.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel273
        ' 
        XrLabel273.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel273.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel273.LocationFloat = New DevExpress.Utils.PointFloat(415.9997F, 270.0831F)
        XrLabel273.Multiline = True
        XrLabel273.Name = "XrLabel273"
        XrLabel273.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel273.SizeF = New System.Drawing.SizeF(122F, 13.99994F)
        XrLabel273.StylePriority.UseBorders = False
        XrLabel273.StylePriority.UseFont = False
        XrLabel273.StylePriority.UseTextAlignment = False
        XrLabel273.Text = "To oil installation pipes:" & vbCrLf
        XrLabel273.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel270
        ' 
        XrLabel270.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel270.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel270.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_Water]")})
        XrLabel270.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel270.LocationFloat = New DevExpress.Utils.PointFloat(551.9999F, 250.416F)
        XrLabel270.Name = "XrLabel270"
        XrLabel270.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel270.SizeF = New System.Drawing.SizeF(28.87714F, 15.91663F)
        XrLabel270.StylePriority.UseBackColor = False
        XrLabel270.StylePriority.UseBorders = False
        XrLabel270.StylePriority.UseFont = False
        XrLabel270.StylePriority.UseTextAlignment = False
        XrLabel270.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel271
        ' 
        XrLabel271.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel271.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel271.LocationFloat = New DevExpress.Utils.PointFloat(415.9998F, 252.1664F)
        XrLabel271.Multiline = True
        XrLabel271.Name = "XrLabel271"
        XrLabel271.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel271.SizeF = New System.Drawing.SizeF(136F, 14.16644F)
        XrLabel271.StylePriority.UseBorders = False
        XrLabel271.StylePriority.UseFont = False
        XrLabel271.StylePriority.UseTextAlignment = False
        XrLabel271.Text = "To water installation pipes:" & vbCrLf
        XrLabel271.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel268
        ' 
        XrLabel268.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel268.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel268.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorContinuity]")})
        XrLabel268.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel268.LocationFloat = New DevExpress.Utils.PointFloat(345.9997F, 300.0835F)
        XrLabel268.Name = "XrLabel268"
        XrLabel268.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel268.SizeF = New System.Drawing.SizeF(32.00012F, 15.91666F)
        XrLabel268.StylePriority.UseBackColor = False
        XrLabel268.StylePriority.UseBorders = False
        XrLabel268.StylePriority.UseFont = False
        XrLabel268.StylePriority.UseTextAlignment = False
        XrLabel268.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel269
        ' 
        XrLabel269.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel269.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel269.LocationFloat = New DevExpress.Utils.PointFloat(301.9997F, 284.666F)
        XrLabel269.Multiline = True
        XrLabel269.Name = "XrLabel269"
        XrLabel269.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel269.SizeF = New System.Drawing.SizeF(114F, 28.00003F)
        XrLabel269.StylePriority.UseBorders = False
        XrLabel269.StylePriority.UseFont = False
        XrLabel269.StylePriority.UseTextAlignment = False
        XrLabel269.Text = "Connection/continuity verified:" & vbCrLf
        XrLabel269.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel267
        ' 
        XrLabel267.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel267.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel267.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorContinuity]")})
        XrLabel267.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel267.LocationFloat = New DevExpress.Utils.PointFloat(345.9997F, 266.0001F)
        XrLabel267.Name = "XrLabel267"
        XrLabel267.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel267.SizeF = New System.Drawing.SizeF(32.00012F, 15.91666F)
        XrLabel267.StylePriority.UseBackColor = False
        XrLabel267.StylePriority.UseBorders = False
        XrLabel267.StylePriority.UseFont = False
        XrLabel267.StylePriority.UseTextAlignment = False
        XrLabel267.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel261
        ' 
        XrLabel261.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel261.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel261.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorCSA]")})
        XrLabel261.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel261.LocationFloat = New DevExpress.Utils.PointFloat(251.9997F, 299.9169F)
        XrLabel261.Name = "XrLabel261"
        XrLabel261.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel261.SizeF = New System.Drawing.SizeF(47.99997F, 15.9165F)
        XrLabel261.StylePriority.UseBackColor = False
        XrLabel261.StylePriority.UseBorders = False
        XrLabel261.StylePriority.UseFont = False
        XrLabel261.StylePriority.UseTextAlignment = False
        XrLabel261.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel262
        ' 
        XrLabel262.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel262.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel262.LocationFloat = New DevExpress.Utils.PointFloat(194.1893F, 300.0003F)
        XrLabel262.Multiline = True
        XrLabel262.Name = "XrLabel262"
        XrLabel262.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel262.SizeF = New System.Drawing.SizeF(57.81038F, 15.91663F)
        XrLabel262.StylePriority.UseBorders = False
        XrLabel262.StylePriority.UseFont = False
        XrLabel262.StylePriority.UseTextAlignment = False
        XrLabel262.Text = "csa (mm²):"
        XrLabel262.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel263
        ' 
        XrLabel263.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel263.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel263.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_BondingConductorMaterial]")})
        XrLabel263.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel263.LocationFloat = New DevExpress.Utils.PointFloat(103.9997F, 300.0002F)
        XrLabel263.Name = "XrLabel263"
        XrLabel263.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel263.SizeF = New System.Drawing.SizeF(87.99998F, 15.91664F)
        XrLabel263.StylePriority.UseBackColor = False
        XrLabel263.StylePriority.UseBorders = False
        XrLabel263.StylePriority.UseFont = False
        XrLabel263.StylePriority.UseTextAlignment = False
        XrLabel263.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel264
        ' 
        XrLabel264.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel264.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel264.LocationFloat = New DevExpress.Utils.PointFloat(1.999457F, 300.0001F)
        XrLabel264.Multiline = True
        XrLabel264.Name = "XrLabel264"
        XrLabel264.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel264.SizeF = New System.Drawing.SizeF(102.0002F, 15.99997F)
        XrLabel264.StylePriority.UseBorders = False
        XrLabel264.StylePriority.UseFont = False
        XrLabel264.StylePriority.UseTextAlignment = False
        XrLabel264.Text = "Conductor material:"
        XrLabel264.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel265
        ' 
        XrLabel265.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel265.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel265.LocationFloat = New DevExpress.Utils.PointFloat(1.999887F, 285.7504F)
        XrLabel265.Name = "XrLabel265"
        XrLabel265.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel265.SizeF = New System.Drawing.SizeF(215.9998F, 14.24969F)
        XrLabel265.StylePriority.UseBorders = False
        XrLabel265.StylePriority.UseFont = False
        XrLabel265.StylePriority.UseTextAlignment = False
        XrLabel265.Text = "Main protective bonding conductors "
        XrLabel265.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel254
        ' 
        XrLabel254.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel254.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel254.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Bonding_EarthingConductorCSA]")})
        XrLabel254.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel254.LocationFloat = New DevExpress.Utils.PointFloat(251.9997F, 267.8337F)
        XrLabel254.Name = "XrLabel254"
        XrLabel254.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel254.SizeF = New System.Drawing.SizeF(47.99997F, 15.91663F)
        XrLabel254.StylePriority.UseBackColor = False
        XrLabel254.StylePriority.UseBorders = False
        XrLabel254.StylePriority.UseFont = False
        XrLabel254.StylePriority.UseTextAlignment = False
        XrLabel254.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel253
        ' 
        XrLabel253.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel253.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel253.LocationFloat = New DevExpress.Utils.PointFloat(194.1893F, 267.8337F)
        XrLabel253.Multiline = True
        XrLabel253.Name = "XrLabel253"
        XrLabel253.Padding = New DevExpress.XtraPrinting.PaddingInfo(2F, 2F, 0F, 0F, 100.0F)
        XrLabel253.SizeF = New System.Drawing.SizeF(57.81038F, 16F)
        XrLabel253.StylePriority.UseBorders = False
        XrLabel253.StylePriority.UseFont = False
        XrLabel253.StylePriority.UseTextAlignment = False
    End Sub

End Class
