Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Solar_PV_Verification_Report))
        CType(Me.ReportFooter, DevExpress.XtraReports.UI.Band).HeightF = 2476.654!
        CType(Me.ReportFooter, DevExpress.XtraReports.UI.Band).Name = "ReportFooter"
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top), DevExpress.XtraPrinting.BorderSide)
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).ForeColor = System.Drawing.Color.White
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel92.Multiline = True
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel92"
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1900.076!, 66.35742!)
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).StylePriority.UseForeColor = False
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "SOLAR PV - MAINTENANCE SCHEDULE"
        CType(Me.XrLabel92, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrSubreport1.CanShrink = True
        CType(Me.XrSubreport1, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrSubreport1, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 66.35739!)
        CType(Me.XrSubreport1, DevExpress.XtraReports.UI.XRControl).Name = "XrSubreport1"
        CType(Me.XrSubreport1, DevExpress.XtraReports.UI.SubreportBase).ReportSource = New DomesticInspectionItemsReport()
        CType(Me.XrSubreport1, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1901.0!, 58.41991!)
        ' 
        ' XrPanel9
        ' 
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox4, Me.XrLabel176, Me.XrLabel183, Me.XrLabel184, Me.XrLabel187, Me.XrLabel191, Me.XrLabel192, Me.XrLabel193, Me.XrLabel194, Me.XrLabel195, Me.XrLabel196, Me.XrLabel197, Me.XrLabel198, Me.XrLabel199, Me.XrLabel200, Me.XrLabel201, Me.XrLabel202, Me.XrLabel203, Me.XrLabel205, Me.XrLabel206, Me.XrLabel207, Me.XrLabel208, Me.XrLabel209, Me.XrLabel210, Me.XrLabel211, Me.XrLabel212, Me.XrLabel213, Me.XrLabel214, Me.XrLabel215})
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 1499.076!)
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).Name = "XrPanel9"
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1904.0!, 976.5626!)
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrPanel9, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        ' 
        ' XrPictureBox4
        ' 
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrPictureBox4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[_Signature_Commissioning_Sign]")})
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(634.1658!, 812.8002!)
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).Name = "XrPictureBox4"
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(472.7999!, 126.1277!)
        Me.XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        CType(Me.XrPictureBox4, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        ' 
        ' XrLabel176
        ' 
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(23.45658!, 642.4081!)
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel176"
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(360.892!, 58.41992!)
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Commissioned by"
        CType(Me.XrLabel176, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel183
        ' 
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1255.906!, 736.0713!)
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel183"
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Date"
        CType(Me.XrLabel183, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel184
        ' 
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel184.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Date_C_DateReport]")})
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1214.631!, 812.8002!)
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel184"
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(443.9355!, 58.42004!)
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel184, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel187
        ' 
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(673.7252!, 736.0703!)
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel187"
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Signature"
        CType(Me.XrLabel187, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel191
        ' 
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(24.17738!, 736.0713!)
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel191"
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Name (Capitals)"
        CType(Me.XrLabel191, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel192
        ' 
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel192.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Name_C]")})
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(25.23635!, 812.7993!)
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel192"
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(553.2166!, 58.42004!)
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel192, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel193
        ' 
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 534.6935!)
        Me.XrLabel193.Multiline = True
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel193"
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1858.218!, 79.58691!)
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel193, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = resources.GetString("XrLabel193.Text")
        ' 
        ' XrLabel194
        ' 
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1533.21!, 218.8633!)
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel194"
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(243.5947!, 58.42004!)
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Website"
        CType(Me.XrLabel194, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel195
        ' 
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Website_C]")})
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1516.738!, 300.8842!)
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel195"
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(363.4786!, 58.42004!)
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel195, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel196
        ' 
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1533.21!, 68.7915!)
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel196"
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(268.2878!, 58.42004!)
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Company Email"
        CType(Me.XrLabel196, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel197
        ' 
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel197.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Company_email_C]")})
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1514.856!, 144.7799!)
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel197"
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(369.6201!, 58.42004!)
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel197, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel198
        ' 
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(960.0983!, 229.4476!)
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel198"
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Enrolment no"
        CType(Me.XrLabel198, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel199
        ' 
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel199.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Enrolment_no_C]")})
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(960.0983!, 300.8848!)
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel199"
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(521.1006!, 58.42004!)
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel199, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel200
        ' 
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(958.3326!, 68.7915!)
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel200"
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Mobile number"
        CType(Me.XrLabel200, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel201
        ' 
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel201.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mobile_Number_C]")})
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(958.3326!, 145.5209!)
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel201"
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(522.8663!, 58.42004!)
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel201, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel202
        ' 
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 218.8634!)
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel202"
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Telephone no"
        CType(Me.XrLabel202, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel203
        ' 
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel203.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Telephone_no_C]")})
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 300.8838!)
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel203"
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(322.7436!, 58.42004!)
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel203, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel205
        ' 
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 68.79163!)
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel205"
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Postcode"
        CType(Me.XrLabel205, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel206
        ' 
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel206.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Postcode_C]")})
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(537.399!, 144.7799!)
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel206"
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(248.7623!, 58.41992!)
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel206, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel207
        ' 
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 379.9408!)
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel207"
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Country"
        CType(Me.XrLabel207, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel208
        ' 
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel208.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Country_C]")})
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(532.4391!, 464.6078!)
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel208"
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(449.7436!, 58.42004!)
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel208, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel209
        ' 
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(22.81152!, 379.9409!)
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel209"
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Town"
        CType(Me.XrLabel209, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel210
        ' 
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel210.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Town_C]")})
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(27.76236!, 456.6698!)
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel210"
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(430.6389!, 58.42004!)
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel210, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel211
        ' 
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(28.83037!, 229.4468!)
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel211"
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Address"
        CType(Me.XrLabel211, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel212
        ' 
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel212.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Address_Design_C]")})
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 300.8842!)
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel212"
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(437.7683!, 58.42004!)
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel212, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel213
        ' 
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).ForeColor = System.Drawing.Color.White
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel213"
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1900.203!, 58.4198!)
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).StylePriority.UseForeColor = False
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "FOR DESIGN, CONSTRUCTION AND INSPECTION AND TESTING"
        CType(Me.XrLabel213, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel214
        ' 
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(25.23635!, 87.3125!)
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel214"
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(255.0587!, 58.42!)
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Trading title"
        CType(Me.XrLabel214, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel215
        ' 
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrLabel215.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Trading_Title_C]")})
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("8.25", 8.25!)
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 158.75!)
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel215"
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(437.7683!, 58.42004!)
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel215, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel8
        ' 
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable5, Me.XrTable4, Me.XrLabel204})
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0001614888!, 1222.141!)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Name = "XrPanel8"
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1904.0!, 252.0002!)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        ' 
        ' XrTable5
        ' 
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(4.475663!, 149.1486!)
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).Name = "XrTable5"
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96.0!)
        Me.XrTable5.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow5})
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1895.6!, 100.1998!)
        CType(Me.XrTable5, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        ' 
        ' XrTableRow5
        ' 
        Me.XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell65, Me.XrTableCell66, Me.XrTableCell67, Me.XrTableCell68, Me.XrTableCell69, Me.XrTableCell70})
        CType(Me.XrTableRow5, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableRow5.Name = "XrTableRow5"
        Me.XrTableRow5.Weight = 1.0R
        ' 
        ' XrTableCell65
        ' 
        CType(Me.XrTableCell65, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell65, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell65.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Capacities]")})
        CType(Me.XrTableCell65, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell65, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell65"
        CType(Me.XrTableCell65, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell65.Weight = 1.2159053536185078R
        ' 
        ' XrTableCell66
        ' 
        CType(Me.XrTableCell66, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell66, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell66.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Phase1]")})
        CType(Me.XrTableCell66, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell66, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell66"
        CType(Me.XrTableCell66, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell66.Weight = 0.7259048459680618R
        ' 
        ' XrTableCell67
        ' 
        CType(Me.XrTableCell67, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell67, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell67.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Phase2]")})
        CType(Me.XrTableCell67, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell67, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell67"
        CType(Me.XrTableCell67, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell67.Weight = 0.7107513170575384R
        ' 
        ' XrTableCell68
        ' 
        CType(Me.XrTableCell68, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell68, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell68.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Phase3]")})
        CType(Me.XrTableCell68, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell68, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell68"
        CType(Me.XrTableCell68, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell68.Weight = 0.7145193022853483R
        ' 
        ' XrTableCell69
        ' 
        CType(Me.XrTableCell69, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell69, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell69.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Type_Test]")})
        CType(Me.XrTableCell69, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell69, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell69"
        CType(Me.XrTableCell69, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell69.Weight = 2.460045484223604R
        ' 
        ' XrTableCell70
        ' 
        CType(Me.XrTableCell70, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.White
        CType(Me.XrTableCell70, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        Me.XrTableCell70.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Primary_Energy]")})
        CType(Me.XrTableCell70, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        CType(Me.XrTableCell70, DevExpress.XtraReports.UI.XRControl).Name = "XrTableCell70"
        CType(Me.XrTableCell70, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        Me.XrTableCell70.Weight = 1.4509287667744806R
        ' 
        ' XrTable4
        ' 
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).Dpi = 254.0!
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(4.475663!, 58.41992!)
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).Name = "XrTable4"
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96.0!)
        Me.XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow4})
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(1895.6!, 90.72876!)
        CType(Me.XrTable4, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
    End Sub
End Class
