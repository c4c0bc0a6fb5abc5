Partial Class MW_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        '
        'XrLabel141
        '
        XrLabel141.LocationFloat = New DevExpress.Utils.PointFloat(282.053!, 156.0!)
        XrLabel141.Name = "XrLabel141"
        XrLabel141.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel141.SizeF = New System.Drawing.SizeF(169.9998!, 22.0!)
        XrLabel141.StylePriority.UseBorders = False
        XrLabel141.StylePriority.UseFont = False
        XrLabel141.StylePriority.UseTextAlignment = False
        XrLabel141.Text = "Disconnection time at IΔn:"
        XrLabel141.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel2
        '
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel2.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel159, XrLabel161, XrLabel53, XrLabel52, XrLabel50, XrLabel51, XrLabel48, XrLabel49, XrLabel46, XrLabel47, XrLabel44, XrLabel45, XrLabel43, XrLabel42, XrLabel41, XrLabel24, XrLabel93, XrLabel40, XrLabel38, XrLabel36, XrLabel37, XrLabel34, XrLabel35, XrLabel32, XrLabel33, XrLabel30, XrLabel31, XrLabel29, XrLabel28, XrLabel27, XrLabel39})
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 304.0!)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New System.Drawing.SizeF(748.0001!, 124.0!)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        '
        'XrLabel159
        '
        XrLabel159.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel159.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel159.LocationFloat = New DevExpress.Utils.PointFloat(416.0!, 24.00003!)
        XrLabel159.Name = "XrLabel159"
        XrLabel159.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel159.SizeF = New System.Drawing.SizeF(79.99359!, 23.00006!)
        XrLabel159.StylePriority.UseBorders = False
        XrLabel159.StylePriority.UseFont = False
        XrLabel159.StylePriority.UseTextAlignment = False
        XrLabel159.Text = "TN-C-S (PNB)"
        XrLabel159.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel161
        '
        XrLabel161.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel161.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel161.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNCS_PMB]")})
        XrLabel161.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel161.LocationFloat = New DevExpress.Utils.PointFloat(496.0!, 24.00003!)
        XrLabel161.Name = "XrLabel161"
        XrLabel161.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel161.SizeF = New System.Drawing.SizeF(34.0!, 23.0!)
        XrLabel161.StylePriority.UseBackColor = False
        XrLabel161.StylePriority.UseBorders = False
        XrLabel161.StylePriority.UseFont = False
        XrLabel161.StylePriority.UseTextAlignment = False
        XrLabel161.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel53
        '
        XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel53.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel53.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Bonding_Other]")})
        XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(612.0002!, 98.0!)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel53.SizeF = New System.Drawing.SizeF(130.0062!, 23.00008!)
        XrLabel53.StylePriority.UseBackColor = False
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel52
        '
        XrLabel52.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(574.0004!, 98.0002!)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(36.52759!, 23.00012!)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = "Other"
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel50
        '
        XrLabel50.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel50.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(444.0001!, 98.0002!)
        XrLabel50.Name = "XrLabel50"
        XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel50.SizeF = New System.Drawing.SizeF(80.00018!, 23.00012!)
        XrLabel50.StylePriority.UseBorders = False
        XrLabel50.StylePriority.UseFont = False
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.Text = "Structural steel"
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel51
        '
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel51.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Bonding_StructuralSteel]")})
        XrLabel51.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(526.9999!, 98.0002!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel48
        '
        XrLabel48.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel48.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(372.0002!, 97.9999!)
        XrLabel48.Name = "XrLabel48"
        XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel48.SizeF = New System.Drawing.SizeF(24.52765!, 23.00012!)
        XrLabel48.StylePriority.UseBorders = False
        XrLabel48.StylePriority.UseFont = False
        XrLabel48.StylePriority.UseTextAlignment = False
        XrLabel48.Text = "Oil"
        XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel49
        '
        XrLabel49.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel49.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel49.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Bonding_Oil]")})
        XrLabel49.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(397.9995!, 98.0001!)
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel49.StylePriority.UseBackColor = False
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel46
        '
        XrLabel46.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel46.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel46.LocationFloat = New DevExpress.Utils.PointFloat(300.0!, 98.0002!)
        XrLabel46.Name = "XrLabel46"
        XrLabel46.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel46.SizeF = New System.Drawing.SizeF(24.52759!, 23.00012!)
        XrLabel46.StylePriority.UseBorders = False
        XrLabel46.StylePriority.UseFont = False
        XrLabel46.StylePriority.UseTextAlignment = False
        XrLabel46.Text = "Gas"
        XrLabel46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel47
        '
        XrLabel47.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel47.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel47.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Bonding_Gas]")})
        XrLabel47.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(326.0001!, 98.0002!)
        XrLabel47.Name = "XrLabel47"
        XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel47.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel47.StylePriority.UseBackColor = False
        XrLabel47.StylePriority.UseBorders = False
        XrLabel47.StylePriority.UseFont = False
        XrLabel47.StylePriority.UseTextAlignment = False
        XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel44
        '
        XrLabel44.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel44.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(213.9998!, 98.0001!)
        XrLabel44.Name = "XrLabel44"
        XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel44.SizeF = New System.Drawing.SizeF(36.52759!, 23.00012!)
        XrLabel44.StylePriority.UseBorders = False
        XrLabel44.StylePriority.UseFont = False
        XrLabel44.StylePriority.UseTextAlignment = False
        XrLabel44.Text = "Water"
        XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel45
        '
        XrLabel45.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel45.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Bonding_Water]")})
        XrLabel45.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(252.0!, 98.0002!)
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel45.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel45.StylePriority.UseBackColor = False
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.StylePriority.UseTextAlignment = False
        XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel43
        '
        XrLabel43.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel43.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(10.00002!, 97.9999!)
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel43.SizeF = New System.Drawing.SizeF(204.0!, 23.00012!)
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.Text = "Main protective bonding conductor(s) to:"
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel42
        '
        XrLabel42.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(292.0!, 73.99992!)
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel42.SizeF = New System.Drawing.SizeF(104.0032!, 23.00011!)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.StylePriority.UseTextAlignment = False
        XrLabel42.Text = "Earthing conductor:"
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel41
        '
        XrLabel41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel41.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EarthingConductor]")})
        XrLabel41.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(398.0031!, 73.99982!)
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel41.SizeF = New System.Drawing.SizeF(43.05249!, 23.00006!)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel24
        '
        XrLabel24.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(7.996665!, 73.99989!)
        XrLabel24.Multiline = True
        XrLabel24.Name = "XrLabel24"
        XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel24.SizeF = New System.Drawing.SizeF(282.0031!, 23.0!)
        XrLabel24.StylePriority.UseBorders = False
        XrLabel24.StylePriority.UseFont = False
        XrLabel24.StylePriority.UseTextAlignment = False
        XrLabel24.Text = "Presence of adequate main protective conductors:"
        XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel93
        '
        XrLabel93.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel93.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel93.LocationFloat = New DevExpress.Utils.PointFloat(533.9998!, 50.00003!)
        XrLabel93.Name = "XrLabel93"
        XrLabel93.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel93.SizeF = New System.Drawing.SizeF(46.00003!, 23.00005!)
        XrLabel93.StylePriority.UseBorders = False
        XrLabel93.StylePriority.UseFont = False
        XrLabel93.StylePriority.UseTextAlignment = False
        XrLabel93.Text = "Ω"
        XrLabel93.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel40
        '
        XrLabel40.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel40.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Zdb]")})
        XrLabel40.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(439.9997!, 50.00003!)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel40.SizeF = New System.Drawing.SizeF(91.99997!, 23.00004!)
        XrLabel40.StylePriority.UseBackColor = False
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel38
        '
        XrLabel38.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel38.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel38.LocationFloat = New DevExpress.Utils.PointFloat(5.999804!, 50.00003!)
        XrLabel38.Name = "XrLabel38"
        XrLabel38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel38.SizeF = New System.Drawing.SizeF(432.0001!, 23.00004!)
        XrLabel38.StylePriority.UseBorders = False
        XrLabel38.StylePriority.UseFont = False
        XrLabel38.StylePriority.UseTextAlignment = False
        XrLabel38.Text = "Earth fault loop impedance at distribution board (Zdb) supplying the final circuit"
        XrLabel38.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel36
        '
        XrLabel36.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel36.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel36.LocationFloat = New DevExpress.Utils.PointFloat(679.0532!, 23.99994!)
        XrLabel36.Name = "XrLabel36"
        XrLabel36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel36.SizeF = New System.Drawing.SizeF(29.99969!, 23.00006!)
        XrLabel36.StylePriority.UseBorders = False
        XrLabel36.StylePriority.UseFont = False
        XrLabel36.StylePriority.UseTextAlignment = False
        XrLabel36.Text = "IT"
        XrLabel36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel37
        '
        XrLabel37.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel37.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_IT]")})
        XrLabel37.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel37.LocationFloat = New DevExpress.Utils.PointFloat(709.0527!, 23.99991!)
        XrLabel37.Name = "XrLabel37"
        XrLabel37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel37.SizeF = New System.Drawing.SizeF(34.0!, 23.0!)
        XrLabel37.StylePriority.UseBackColor = False
        XrLabel37.StylePriority.UseBorders = False
        XrLabel37.StylePriority.UseFont = False
        XrLabel37.StylePriority.UseTextAlignment = False
        XrLabel37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel34
        '
        XrLabel34.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(610.0!, 23.99994!)
        XrLabel34.Name = "XrLabel34"
        XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel34.SizeF = New System.Drawing.SizeF(29.99963!, 23.00006!)
        XrLabel34.StylePriority.UseBorders = False
        XrLabel34.StylePriority.UseFont = False
        XrLabel34.StylePriority.UseTextAlignment = False
        XrLabel34.Text = "TT"
        XrLabel34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel35
        '
        XrLabel35.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel35.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TT]")})
        XrLabel35.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(639.9997!, 23.99991!)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel35.SizeF = New System.Drawing.SizeF(34.0!, 23.0!)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel32
        '
        XrLabel32.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(536.0!, 23.99991!)
        XrLabel32.Name = "XrLabel32"
        XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel32.SizeF = New System.Drawing.SizeF(32.94739!, 23.00006!)
        XrLabel32.StylePriority.UseBorders = False
        XrLabel32.StylePriority.UseFont = False
        XrLabel32.StylePriority.UseTextAlignment = False
        XrLabel32.Text = "TN-C"
        XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel33
        '
        XrLabel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel33.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNC]")})
        XrLabel33.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(568.9474!, 23.99988!)
        XrLabel33.Name = "XrLabel33"
        XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel33.SizeF = New System.Drawing.SizeF(34.0!, 23.0!)
        XrLabel33.StylePriority.UseBackColor = False
        XrLabel33.StylePriority.UseBorders = False
        XrLabel33.StylePriority.UseFont = False
        XrLabel33.StylePriority.UseTextAlignment = False
        XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel30
        '
        XrLabel30.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(224.0003!, 23.99991!)
        XrLabel30.Name = "XrLabel30"
        XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel30.SizeF = New System.Drawing.SizeF(31.99973!, 23.00006!)
        XrLabel30.StylePriority.UseBorders = False
        XrLabel30.StylePriority.UseFont = False
        XrLabel30.StylePriority.UseTextAlignment = False
        XrLabel30.Text = "TN-S"
        XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel31
        '
        XrLabel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel31.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNS]")})
        XrLabel31.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(256.0!, 23.99991!)
        XrLabel31.Name = "XrLabel31"
        XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel31.SizeF = New System.Drawing.SizeF(34.00009!, 23.00006!)
        XrLabel31.StylePriority.UseBackColor = False
        XrLabel31.StylePriority.UseBorders = False
        XrLabel31.StylePriority.UseFont = False
        XrLabel31.StylePriority.UseTextAlignment = False
        XrLabel31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel29
        '
        XrLabel29.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel29.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(296.0!, 23.99985!)
        XrLabel29.Name = "XrLabel29"
        XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel29.SizeF = New System.Drawing.SizeF(79.99359!, 23.00006!)
        XrLabel29.StylePriority.UseBorders = False
        XrLabel29.StylePriority.UseFont = False
        XrLabel29.StylePriority.UseTextAlignment = False
        XrLabel29.Text = "TN-C-S (PME)"
        XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel28
        '
        XrLabel28.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel28.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthingArrangementResult_TNCS]")})
        XrLabel28.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(376.0466!, 24.0!)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel28.SizeF = New System.Drawing.SizeF(34.0!, 23.0!)
        XrLabel28.StylePriority.UseBackColor = False
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel27
        '
        XrLabel27.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(5.999798!, 23.99979!)
        XrLabel27.Name = "XrLabel27"
        XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel27.SizeF = New System.Drawing.SizeF(216.0002!, 23.00006!)
        XrLabel27.StylePriority.UseBorders = False
        XrLabel27.StylePriority.UseFont = False
        XrLabel27.StylePriority.UseTextAlignment = False
        XrLabel27.Text = "System type and earthing arrangement:"
        XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel39
        '
        XrLabel39.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel39.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel39.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel39.ForeColor = System.Drawing.Color.White
        XrLabel39.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel39.Name = "XrLabel39"
        XrLabel39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel39.SizeF = New System.Drawing.SizeF(747.9997!, 23.00002!)
        XrLabel39.StylePriority.UseBackColor = False
        XrLabel39.StylePriority.UseBorders = False
        XrLabel39.StylePriority.UseFont = False
        XrLabel39.StylePriority.UseForeColor = False
        XrLabel39.StylePriority.UseTextAlignment = False
        XrLabel39.Text = "PART2: PRESENCE AND ADEQUACY OF INSTALLATION EARTHING AND BONDING ARRANGEMENTS (R" &
    "eg. 132.16)"
        XrLabel39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPictureBox1
        '
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(184.0!, 64.0!)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrLabel18
        '
        XrLabel18.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(368.0!, 0.0!)
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel18.SizeF = New System.Drawing.SizeF(379.9999!, 23.0!)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "MINOR ELECTRICAL INSTALLATION WORKS"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel19
        '
        XrLabel19.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 6.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(368.0!, 23.00002!)
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(379.9999!, 17.0!)
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "To be used only for minor electrical work which does not include the provision of " &
    "a new circuit"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel21
        '
        XrLabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel21.Borders = CType(0, DevExpress.XtraPrinting.BorderSide)
        XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]")})
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(514.0001!, 43.00003!)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel21.SizeF = New System.Drawing.SizeF(230.9999!, 16.99998!)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel20
        '
        XrLabel20.BackColor = System.Drawing.Color.Silver
        XrLabel20.Borders = CType(15, DevExpress.XtraPrinting.BorderSide)
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(368.0!, 39.99999!)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel20.SizeF = New System.Drawing.SizeF(380.0004!, 24.0!)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Certificate Reference:"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
    End Sub

End Class
