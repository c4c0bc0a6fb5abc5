Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        CType(XrLabel50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrPictureBoxGB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrPictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel81, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel82, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrPanel5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableRow3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell49, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell50, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell51, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell52, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell53, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell54, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell55, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell56, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableRow2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell27, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell28, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell29, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell30, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell57, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell31, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell32, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell33, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell34, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell35, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell36, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell37, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell38, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell39, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell40, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell41, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell42, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell43, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell44, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell45, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell46, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell47, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTableCell48, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrLabel138, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'XrLabel50
        '
        Me.XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel50.SizeF = New System.Drawing.SizeF(246.0142!, 58.42004!)
        Me.XrLabel50.StylePriority.UseBackColor = False
        Me.XrLabel50.StylePriority.UseBorders = False
        Me.XrLabel50.StylePriority.UseFont = False
        Me.XrLabel50.StylePriority.UseTextAlignment = False
        Me.XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel30
        '
        Me.XrLabel30.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel30.Dpi = 254.0!
        Me.XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(537.3989!, 379.9408!)
        Me.XrLabel30.Name = "XrLabel30"
        Me.XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel30.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        Me.XrLabel30.StylePriority.UseBorders = False
        Me.XrLabel30.StylePriority.UseFont = False
        Me.XrLabel30.StylePriority.UseTextAlignment = False
        Me.XrLabel30.Text = "Country"
        Me.XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel31
        '
        Me.XrLabel31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel31.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel31.Dpi = 254.0!
        Me.XrLabel31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Country]")})
        Me.XrLabel31.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(532.4391!, 464.6078!)
        Me.XrLabel31.Name = "XrLabel31"
        Me.XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel31.SizeF = New System.Drawing.SizeF(449.7436!, 58.42004!)
        Me.XrLabel31.StylePriority.UseBackColor = False
        Me.XrLabel31.StylePriority.UseBorders = False
        Me.XrLabel31.StylePriority.UseFont = False
        Me.XrLabel31.StylePriority.UseTextAlignment = False
        Me.XrLabel31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel32
        '
        Me.XrLabel32.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel32.Dpi = 254.0!
        Me.XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(23.45658!, 379.9408!)
        Me.XrLabel32.Name = "XrLabel32"
        Me.XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel32.SizeF = New System.Drawing.SizeF(232.9055!, 58.42004!)
        Me.XrLabel32.StylePriority.UseBorders = False
        Me.XrLabel32.StylePriority.UseFont = False
        Me.XrLabel32.StylePriority.UseTextAlignment = False
        Me.XrLabel32.Text = "Town"
        Me.XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel33
        '
        Me.XrLabel33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel33.Dpi = 254.0!
        Me.XrLabel33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Town]")})
        Me.XrLabel33.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(18.49669!, 456.67!)
        Me.XrLabel33.Name = "XrLabel33"
        Me.XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel33.SizeF = New System.Drawing.SizeF(439.9046!, 58.42004!)
        Me.XrLabel33.StylePriority.UseBackColor = False
        Me.XrLabel33.StylePriority.UseBorders = False
        Me.XrLabel33.StylePriority.UseFont = False
        Me.XrLabel33.StylePriority.UseTextAlignment = False
        Me.XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel23
        '
        Me.XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel23.Dpi = 254.0!
        Me.XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(25.99648!, 229.4476!)
        Me.XrLabel23.Name = "XrLabel23"
        Me.XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel23.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        Me.XrLabel23.StylePriority.UseBorders = False
        Me.XrLabel23.StylePriority.UseFont = False
        Me.XrLabel23.StylePriority.UseTextAlignment = False
        Me.XrLabel23.Text = "Address"
        Me.XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel24
        '
        Me.XrLabel24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel24.Dpi = 254.0!
        Me.XrLabel24.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Address_Design]")})
        Me.XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(15.98013!, 300.8842!)
        Me.XrLabel24.Name = "XrLabel24"
        Me.XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel24.SizeF = New System.Drawing.SizeF(443.7872!, 58.4198!)
        Me.XrLabel24.StylePriority.UseBackColor = False
        Me.XrLabel24.StylePriority.UseBorders = False
        Me.XrLabel24.StylePriority.UseFont = False
        Me.XrLabel24.StylePriority.UseTextAlignment = False
        Me.XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel27
        '
        Me.XrLabel27.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel27.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel27.Dpi = 254.0!
        Me.XrLabel27.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel27.ForeColor = System.Drawing.Color.White
        Me.XrLabel27.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel27.Name = "XrLabel27"
        Me.XrLabel27.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel27.SizeF = New System.Drawing.SizeF(1900.202!, 58.42004!)
        Me.XrLabel27.StylePriority.UseBackColor = False
        Me.XrLabel27.StylePriority.UseBorders = False
        Me.XrLabel27.StylePriority.UseFont = False
        Me.XrLabel27.StylePriority.UseForeColor = False
        Me.XrLabel27.StylePriority.UseTextAlignment = False
        Me.XrLabel27.Text = "FOR DESIGN, CONSTRUCTION AND INSPECTION AND TESTING"
        Me.XrLabel27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel28
        '
        Me.XrLabel28.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel28.Dpi = 254.0!
        Me.XrLabel28.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(25.99648!, 87.3125!)
        Me.XrLabel28.Name = "XrLabel28"
        Me.XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel28.SizeF = New System.Drawing.SizeF(230.3656!, 58.42004!)
        Me.XrLabel28.StylePriority.UseBorders = False
        Me.XrLabel28.StylePriority.UseFont = False
        Me.XrLabel28.StylePriority.UseTextAlignment = False
        Me.XrLabel28.Text = "Trading title"
        Me.XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel29
        '
        Me.XrLabel29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel29.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel29.Dpi = 254.0!
        Me.XrLabel29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Trading_Title]")})
        Me.XrLabel29.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel29.LocationFloat = New DevExpress.Utils.PointFloat(18.49669!, 158.7499!)
        Me.XrLabel29.Name = "XrLabel29"
        Me.XrLabel29.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel29.SizeF = New System.Drawing.SizeF(441.2706!, 58.42004!)
        Me.XrLabel29.StylePriority.UseBackColor = False
        Me.XrLabel29.StylePriority.UseBorders = False
        Me.XrLabel29.StylePriority.UseFont = False
        Me.XrLabel29.StylePriority.UseTextAlignment = False
        Me.XrLabel29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel18
        '
        Me.XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel18.Dpi = 254.0!
        Me.XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(940.8788!, 17.85598!)
        Me.XrLabel18.Multiline = True
        Me.XrLabel18.Name = "XrLabel18"
        Me.XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel18.SizeF = New System.Drawing.SizeF(957.7113!, 101.6!)
        Me.XrLabel18.StylePriority.UseBorders = False
        Me.XrLabel18.StylePriority.UseFont = False
        Me.XrLabel18.StylePriority.UseTextAlignment = False
        Me.XrLabel18.Text = "SOLAR PV SYSTEM VERIFICATION" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "CERTIFICATE"
        Me.XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrPictureBoxGB
        '
        Me.XrPictureBoxGB.Dpi = 254.0!
        Me.XrPictureBoxGB.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        Me.XrPictureBoxGB.LocationFloat = New DevExpress.Utils.PointFloat(507.636!, 24.99993!)
        Me.XrPictureBoxGB.Name = "XrPictureBoxGB"
        Me.XrPictureBoxGB.SizeF = New System.Drawing.SizeF(417.8333!, 162.5599!)
        Me.XrPictureBoxGB.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrPictureBox1
        '
        Me.XrPictureBox1.Dpi = 254.0!
        Me.XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        Me.XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(23.63414!, 24.99993!)
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.SizeF = New System.Drawing.SizeF(469.9!, 162.5599!)
        Me.XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        '
        'XrLabel21
        '
        Me.XrLabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel21.Dpi = 254.0!
        Me.XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]")})
        Me.XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(1291.4!, 127.0762!)
        Me.XrLabel21.Name = "XrLabel21"
        Me.XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel21.SizeF = New System.Drawing.SizeF(601.9797!, 43.17993!)
        Me.XrLabel21.StylePriority.UseBackColor = False
        Me.XrLabel21.StylePriority.UseBorders = False
        Me.XrLabel21.StylePriority.UseFont = False
        Me.XrLabel21.StylePriority.UseTextAlignment = False
        Me.XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPanel1
        '
        Me.XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel81, Me.XrLabel82, Me.XrLabel4, Me.XrLabel5, Me.XrLabel3, Me.XrLabel2, Me.XrLabel1})
        Me.XrPanel1.Dpi = 254.0!
        Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0003662109!, 208.7266!)
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.SizeF = New System.Drawing.SizeF(1904.0!, 250.8779!)
        Me.XrPanel1.StylePriority.UseBackColor = False
        Me.XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel81
        '
        Me.XrLabel81.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel81.Dpi = 254.0!
        Me.XrLabel81.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel81.LocationFloat = New DevExpress.Utils.PointFloat(23.63416!, 144.78!)
        Me.XrLabel81.Name = "XrLabel81"
        Me.XrLabel81.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel81.SizeF = New System.Drawing.SizeF(230.3656!, 58.42!)
        Me.XrLabel81.StylePriority.UseBorders = False
        Me.XrLabel81.StylePriority.UseFont = False
        Me.XrLabel81.StylePriority.UseTextAlignment = False
        Me.XrLabel81.Text = "Address:"
        Me.XrLabel81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel82
        '
        Me.XrLabel82.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel82.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel82.Dpi = 254.0!
        Me.XrLabel82.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        Me.XrLabel82.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel82.LocationFloat = New DevExpress.Utils.PointFloat(280.4587!, 144.7799!)
        Me.XrLabel82.Name = "XrLabel82"
        Me.XrLabel82.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel82.SizeF = New System.Drawing.SizeF(1578.42!, 79.95703!)
        Me.XrLabel82.StylePriority.UseBackColor = False
        Me.XrLabel82.StylePriority.UseBorders = False
        Me.XrLabel82.StylePriority.UseFont = False
        Me.XrLabel82.StylePriority.UseTextAlignment = False
        Me.XrLabel82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel4
        '
        Me.XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel4.Dpi = 254.0!
        Me.XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(1452.55!, 68.79135!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(155.5408!, 58.42001!)
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.Text = "Postcode:"
        Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        Me.XrLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel5.Dpi = 254.0!
        Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        Me.XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(1608.091!, 68.79169!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(257.9888!, 58.41983!)
        Me.XrLabel5.StylePriority.UseBackColor = False
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.Text = "XrLabel5"
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel3
        '
        Me.XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel3.Dpi = 254.0!
        Me.XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel3.ForeColor = System.Drawing.Color.White
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(1901.638!, 58.42001!)
        Me.XrLabel3.StylePriority.UseBackColor = False
        Me.XrLabel3.StylePriority.UseBorders = False
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseForeColor = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.Text = "DETAILS OF THE CLIENT"
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel2
        '
        Me.XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel2.Dpi = 254.0!
        Me.XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(25.40001!, 68.79169!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(228.5997!, 58.41998!)
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.Text = "Client:"
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel1
        '
        Me.XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel1.Dpi = 254.0!
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        Me.XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(280.4589!, 68.7915!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(1155.653!, 58.42001!)
        Me.XrLabel1.StylePriority.UseBackColor = False
        Me.XrLabel1.StylePriority.UseBorders = False
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel20
        '
        Me.XrLabel20.BackColor = System.Drawing.Color.Silver
        Me.XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.XrLabel20.Dpi = 254.0!
        Me.XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(940.8788!, 119.456!)
        Me.XrLabel20.Multiline = True
        Me.XrLabel20.Name = "XrLabel20"
        Me.XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel20.SizeF = New System.Drawing.SizeF(960.1212!, 60.96008!)
        Me.XrLabel20.StylePriority.UseBackColor = False
        Me.XrLabel20.StylePriority.UseBorders = False
        Me.XrLabel20.StylePriority.UseFont = False
        Me.XrLabel20.StylePriority.UseTextAlignment = False
        Me.XrLabel20.Text = "Certificate Reference:"
        Me.XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel5
        '
        Me.XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        Me.XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3, Me.XrTable2, Me.XrLabel138})
        Me.XrPanel5.Dpi = 254.0!
        Me.XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(4.475825!, 0.0!)
        Me.XrPanel5.Name = "XrPanel5"
        Me.XrPanel5.SizeF = New System.Drawing.SizeF(1904.0!, 510.0!)
        Me.XrPanel5.StylePriority.UseBackColor = False
        Me.XrPanel5.StylePriority.UseBorders = False
        '
        'XrTable3
        '
        Me.XrTable3.Dpi = 254.0!
        Me.XrTable3.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(3.000059!, 58.41956!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 96.0!)
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(1898.0!, 127.0!)
        Me.XrTable3.StylePriority.UseFont = False
        Me.XrTable3.StylePriority.UseTextAlignment = False
        Me.XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell49, Me.XrTableCell50, Me.XrTableCell51, Me.XrTableCell52, Me.XrTableCell53, Me.XrTableCell54, Me.XrTableCell55, Me.XrTableCell56})
        Me.XrTableRow3.Dpi = 254.0!
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 1.0R
        '
        'XrTableCell49
        '
        Me.XrTableCell49.Dpi = 254.0!
        Me.XrTableCell49.Multiline = True
        Me.XrTableCell49.Name = "XrTableCell49"
        Me.XrTableCell49.Text = "Array"
        Me.XrTableCell49.Weight = 0.95753977658064879R
        '
        'XrTableCell50
        '
        Me.XrTableCell50.Dpi = 254.0!
        Me.XrTableCell50.Multiline = True
        Me.XrTableCell50.Name = "XrTableCell50"
        Me.XrTableCell50.Text = "Array parameters"
        Me.XrTableCell50.Weight = 0.64258592473786914R
        '
        'XrTableCell51
        '
        Me.XrTableCell51.Dpi = 254.0!
        Me.XrTableCell51.Multiline = True
        Me.XrTableCell51.Name = "XrTableCell51"
        Me.XrTableCell51.Text = "String Overcurrent Protective Device"
        Me.XrTableCell51.Weight = 1.2971095895770572R
        '
        'XrTableCell52
        '
        Me.XrTableCell52.Dpi = 254.0!
        Me.XrTableCell52.Multiline = True
        Me.XrTableCell52.Name = "XrTableCell52"
        Me.XrTableCell52.Text = "Wiring"
        Me.XrTableCell52.Weight = 1.0015323291208575R
        '
        'XrTableCell53
        '
        Me.XrTableCell53.Dpi = 254.0!
        Me.XrTableCell53.Multiline = True
        Me.XrTableCell53.Name = "XrTableCell53"
        Me.XrTableCell53.Text = "String Test"
        Me.XrTableCell53.Weight = 1.2614457216636021R
        '
        'XrTableCell54
        '
        Me.XrTableCell54.Dpi = 254.0!
        Me.XrTableCell54.Multiline = True
        Me.XrTableCell54.Name = "XrTableCell54"
        Me.XrTableCell54.Text = "Array Insulation Resistance"
        Me.XrTableCell54.Weight = 0.96984827262412452R
        '
        'XrTableCell55
        '
        Me.XrTableCell55.Dpi = 254.0!
        Me.XrTableCell55.Multiline = True
        Me.XrTableCell55.Name = "XrTableCell55"
        Me.XrTableCell55.Text = "Other Tests"
        Me.XrTableCell55.Weight = 0.64656701748894724R
        '
        'XrTableCell56
        '
        Me.XrTableCell56.Dpi = 254.0!
        Me.XrTableCell56.Multiline = True
        Me.XrTableCell56.Name = "XrTableCell56"
        Me.XrTableCell56.Text = "Inventer"
        Me.XrTableCell56.Weight = 1.2233713682068938R
        '
        'XrTable2
        '
        Me.XrTable2.Dpi = 254.0!
        Me.XrTable2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(3.000059!, 185.4196!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 96.0!)
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(1898.0!, 321.9057!)
        Me.XrTable2.StylePriority.UseFont = False
        Me.XrTable2.StylePriority.UseTextAlignment = False
        Me.XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell25, Me.XrTableCell26, Me.XrTableCell27, Me.XrTableCell28, Me.XrTableCell29, Me.XrTableCell30, Me.XrTableCell57, Me.XrTableCell31, Me.XrTableCell32, Me.XrTableCell33, Me.XrTableCell34, Me.XrTableCell35, Me.XrTableCell36, Me.XrTableCell37, Me.XrTableCell38, Me.XrTableCell39, Me.XrTableCell40, Me.XrTableCell41, Me.XrTableCell42, Me.XrTableCell43, Me.XrTableCell44, Me.XrTableCell45, Me.XrTableCell46, Me.XrTableCell47, Me.XrTableCell48})
        Me.XrTableRow2.Dpi = 254.0!
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrTableCell25
        '
        Me.XrTableCell25.CanShrink = True
        Me.XrTableCell25.Dpi = 254.0!
        Me.XrTableCell25.Multiline = True
        Me.XrTableCell25.Name = "XrTableCell25"
        Me.XrTableCell25.Text = "No"
        Me.XrTableCell25.Weight = 0.96192844666335427R
        '
        'XrTableCell26
        '
        Me.XrTableCell26.Angle = 90.0!
        Me.XrTableCell26.Dpi = 254.0!
        Me.XrTableCell26.Multiline = True
        Me.XrTableCell26.Name = "XrTableCell26"
        Me.XrTableCell26.StylePriority.UseTextAlignment = False
        Me.XrTableCell26.Text = "Module"
        Me.XrTableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell26.Weight = 1.0R
        '
        'XrTableCell27
        '
        Me.XrTableCell27.Dpi = 254.0!
        Me.XrTableCell27.Multiline = True
        Me.XrTableCell27.Name = "XrTableCell27"
        Me.XrTableCell27.Text = "Qty"
        Me.XrTableCell27.Weight = 1.0R
        '
        'XrTableCell28
        '
        Me.XrTableCell28.Dpi = 254.0!
        Me.XrTableCell28.Multiline = True
        Me.XrTableCell28.Name = "XrTableCell28"
        Me.XrTableCell28.Text = "Voc (stc)"
        Me.XrTableCell28.Weight = 1.0R
        '
        'XrTableCell29
        '
        Me.XrTableCell29.Dpi = 254.0!
        Me.XrTableCell29.Multiline = True
        Me.XrTableCell29.Name = "XrTableCell29"
        Me.XrTableCell29.Text = "Isc (stc)"
        Me.XrTableCell29.Weight = 1.0R
        '
        'XrTableCell30
        '
        Me.XrTableCell30.Angle = 90.0!
        Me.XrTableCell30.Dpi = 254.0!
        Me.XrTableCell30.Multiline = True
        Me.XrTableCell30.Name = "XrTableCell30"
        Me.XrTableCell30.Text = "Type"
        Me.XrTableCell30.Weight = 1.0R
        '
        'XrTableCell57
        '
        Me.XrTableCell57.Angle = 90.0!
        Me.XrTableCell57.Dpi = 254.0!
        Me.XrTableCell57.Multiline = True
        Me.XrTableCell57.Name = "XrTableCell57"
        Me.XrTableCell57.Text = "Rating (A)"
        Me.XrTableCell57.Weight = 1.0R
        '
        'XrTableCell31
        '
        Me.XrTableCell31.Angle = 90.0!
        Me.XrTableCell31.Dpi = 254.0!
        Me.XrTableCell31.Multiline = True
        Me.XrTableCell31.Name = "XrTableCell31"
        Me.XrTableCell31.Text = "D Rating (V)"
        Me.XrTableCell31.Weight = 1.0R
        '
        'XrTableCell32
        '
        Me.XrTableCell32.Angle = 90.0!
        Me.XrTableCell32.Dpi = 254.0!
        Me.XrTableCell32.Multiline = True
        Me.XrTableCell32.Name = "XrTableCell32"
        Me.XrTableCell32.Text = "Capacity (kA)"
        Me.XrTableCell32.Weight = 1.0R
        '
        'XrTableCell33
        '
        Me.XrTableCell33.Dpi = 254.0!
        Me.XrTableCell33.Multiline = True
        Me.XrTableCell33.Name = "XrTableCell33"
        Me.XrTableCell33.Text = "Type"
        Me.XrTableCell33.Weight = 1.0R
        '
        'XrTableCell34
        '
        Me.XrTableCell34.Dpi = 254.0!
        Me.XrTableCell34.Multiline = True
        Me.XrTableCell34.Name = "XrTableCell34"
        Me.XrTableCell34.Text = "P mm2"
        Me.XrTableCell34.Weight = 1.0R
        '
        'XrTableCell35
        '
        Me.XrTableCell35.Dpi = 254.0!
        Me.XrTableCell35.Multiline = True
        Me.XrTableCell35.Name = "XrTableCell35"
        Me.XrTableCell35.Text = "E mm2"
        Me.XrTableCell35.Weight = 1.1003526774360473R
        '
        'XrTableCell36
        '
        Me.XrTableCell36.Dpi = 254.0!
        Me.XrTableCell36.Multiline = True
        Me.XrTableCell36.Name = "XrTableCell36"
        Me.XrTableCell36.Text = "Voc (V)"
        Me.XrTableCell36.Weight = 0.8996473225639526R
        '
        'XrTableCell37
        '
        Me.XrTableCell37.Dpi = 254.0!
        Me.XrTableCell37.Multiline = True
        Me.XrTableCell37.Name = "XrTableCell37"
        Me.XrTableCell37.Text = "Isc (A)"
        Me.XrTableCell37.Weight = 1.0R
        '
        'XrTableCell38
        '
        Me.XrTableCell38.Angle = 90.0!
        Me.XrTableCell38.Dpi = 254.0!
        Me.XrTableCell38.Multiline = True
        Me.XrTableCell38.Name = "XrTableCell38"
        Me.XrTableCell38.Text = "Irradiance"
        Me.XrTableCell38.Weight = 1.0R
        '
        'XrTableCell39
        '
        Me.XrTableCell39.Angle = 90.0!
        Me.XrTableCell39.Dpi = 254.0!
        Me.XrTableCell39.Multiline = True
        Me.XrTableCell39.Name = "XrTableCell39"
        Me.XrTableCell39.Text = "Polarity"
        Me.XrTableCell39.Weight = 1.0R
        '
        'XrTableCell40
        '
        Me.XrTableCell40.Angle = 90.0!
        Me.XrTableCell40.Dpi = 254.0!
        Me.XrTableCell40.Multiline = True
        Me.XrTableCell40.Name = "XrTableCell40"
        Me.XrTableCell40.Text = "Test Voltage (V)"
        Me.XrTableCell40.Weight = 1.0R
        '
        'XrTableCell41
        '
        Me.XrTableCell41.Angle = 90.0!
        Me.XrTableCell41.Dpi = 254.0!
        Me.XrTableCell41.Multiline = True
        Me.XrTableCell41.Name = "XrTableCell41"
        Me.XrTableCell41.Text = "Pos-Earth (MΩ)"
        Me.XrTableCell41.Weight = 1.0R
        '
        'XrTableCell42
        '
        Me.XrTableCell42.Angle = 90.0!
        Me.XrTableCell42.Dpi = 254.0!
        Me.XrTableCell42.Multiline = True
        Me.XrTableCell42.Name = "XrTableCell42"
        Me.XrTableCell42.Text = "Neg-Earth (MΩ)"
        Me.XrTableCell42.Weight = 1.0R
        '
        'XrTableCell43
        '
        Me.XrTableCell43.Angle = 90.0!
        Me.XrTableCell43.Dpi = 254.0!
        Me.XrTableCell43.Multiline = True
        Me.XrTableCell43.Name = "XrTableCell43"
        Me.XrTableCell43.Text = "Earth Continuity"
        Me.XrTableCell43.Weight = 1.0R
        '
        'XrTableCell44
        '
        Me.XrTableCell44.Angle = 90.0!
        Me.XrTableCell44.Dpi = 254.0!
        Me.XrTableCell44.Multiline = True
        Me.XrTableCell44.Name = "XrTableCell44"
        Me.XrTableCell44.StylePriority.UseTextAlignment = False
        Me.XrTableCell44.Text = "Switchgear Functioning"
        Me.XrTableCell44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell44.Weight = 1.0R
        '
        'XrTableCell45
        '
        Me.XrTableCell45.Angle = 90.0!
        Me.XrTableCell45.Dpi = 254.0!
        Me.XrTableCell45.Multiline = True
        Me.XrTableCell45.Name = "XrTableCell45"
        Me.XrTableCell45.Text = "Make"
        Me.XrTableCell45.Weight = 1.0R
        '
        'XrTableCell46
        '
        Me.XrTableCell46.Angle = 90.0!
        Me.XrTableCell46.Dpi = 254.0!
        Me.XrTableCell46.Multiline = True
        Me.XrTableCell46.Name = "XrTableCell46"
        Me.XrTableCell46.Text = "Serial"
        Me.XrTableCell46.Weight = 1.0R
        '
        'XrTableCell47
        '
        Me.XrTableCell47.Angle = 90.0!
        Me.XrTableCell47.Dpi = 254.0!
        Me.XrTableCell47.Multiline = True
        Me.XrTableCell47.Name = "XrTableCell47"
        Me.XrTableCell47.Text = "Functioning"
        Me.XrTableCell47.Weight = 1.0R
        '
        'XrTableCell48
        '
        Me.XrTableCell48.Angle = 90.0!
        Me.XrTableCell48.Dpi = 254.0!
        Me.XrTableCell48.Multiline = True
        Me.XrTableCell48.Name = "XrTableCell48"
        Me.XrTableCell48.Text = "Loss of Mains Test"
        Me.XrTableCell48.Weight = 0.83893689320126412R
        '
        'XrLabel138
        '
        Me.XrLabel138.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel138.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel138.Dpi = 254.0!
        Me.XrLabel138.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel138.ForeColor = System.Drawing.Color.White
        Me.XrLabel138.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel138.Name = "XrLabel138"
        Me.XrLabel138.Padding = New DevExpress.XtraPrinting.PaddingInfo(5.0!, 5.0!, 0.0!, 0.0!, 254.0!)
        Me.XrLabel138.SizeF = New System.Drawing.SizeF(1901.886!, 58.41968!)
        Me.XrLabel138.StylePriority.UseBackColor = False
        Me.XrLabel138.StylePriority.UseBorders = False
        Me.XrLabel138.StylePriority.UseFont = False
        Me.XrLabel138.StylePriority.UseForeColor = False
        Me.XrLabel138.StylePriority.UseTextAlignment = False
        Me.XrLabel138.Text = "STRING ARRAY"
        Me.XrLabel138.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'ObjectDataSource1
        '
        Me.ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.Solar_PV_System_Verification_Certificate)
        Me.ObjectDataSource1.Name = "ObjectDataSource1"
        '
        'Color
        '
        Me.Color.Description = "Color"
        Me.Color.Name = "Color"
        Me.Color.Type = GetType(Integer)
        Me.Color.ValueInfo = "0"
        CType(XrLabel50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrPictureBoxGB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrPictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel81, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel82, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrPanel5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableRow3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell49, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell50, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell51, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell52, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell53, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell54, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell55, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell56, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableRow2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell27, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell28, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell29, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell30, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell57, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell31, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell32, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell33, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell34, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell35, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell36, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell37, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell38, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell39, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell40, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell41, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell42, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell43, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell44, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell45, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell46, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell47, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTableCell48, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrLabel138, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
