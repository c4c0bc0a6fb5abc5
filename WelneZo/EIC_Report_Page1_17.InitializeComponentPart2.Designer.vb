Partial Class EIC_Report_Page1_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EIC_Report_Page1_17))
        '
        'XrLabel100
        '
        Me.XrLabel100.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel100.Name = "XrLabel100"
        Me.XrLabel100.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel100.SizeF = New System.Drawing.SizeF(395.0001!, 22.99999!)
        Me.XrLabel100.StylePriority.UseBackColor = False
        Me.XrLabel100.StylePriority.UseBorders = False
        Me.XrLabel100.StylePriority.UseFont = False
        Me.XrLabel100.StylePriority.UseForeColor = False
        Me.XrLabel100.StylePriority.UseTextAlignment = False
        Me.XrLabel100.Text = "DESIGN, CONSTRUCTION, INSPECTION AND TESTING *"
        Me.XrLabel100.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel101
        '
        Me.XrLabel101.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel101.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel101.LocationFloat = New DevExpress.Utils.PointFloat(10.00052!, 75.0!)
        Me.XrLabel101.Name = "XrLabel101"
        Me.XrLabel101.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel101.SizeF = New System.Drawing.SizeF(388.8131!, 22.99994!)
        Me.XrLabel101.StylePriority.UseBorders = False
        Me.XrLabel101.StylePriority.UseFont = False
        Me.XrLabel101.StylePriority.UseTextAlignment = False
        Me.XrLabel101.Text = "Details of departures from BS 7671 (Regulations 120.3, 133.5):"
        Me.XrLabel101.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel18
        '
        Me.XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel18.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 0.0!)
        Me.XrLabel18.Name = "XrLabel18"
        Me.XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel18.SizeF = New System.Drawing.SizeF(472.0515!, 23.0!)
        Me.XrLabel18.StylePriority.UseBorders = False
        Me.XrLabel18.StylePriority.UseFont = False
        Me.XrLabel18.StylePriority.UseTextAlignment = False
        Me.XrLabel18.Text = "ELECTRICAL INSTALLATION CERTIFICATE"
        Me.XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel19
        '
        Me.XrLabel19.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel19.Font = New System.Drawing.Font("Arial", 7.5!, System.Drawing.FontStyle.Bold)
        Me.XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(275.0!, 23.00001!)
        Me.XrLabel19.Name = "XrLabel19"
        Me.XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel19.SizeF = New System.Drawing.SizeF(471.6882!, 17.0!)
        Me.XrLabel19.StylePriority.UseBorders = False
        Me.XrLabel19.StylePriority.UseFont = False
        Me.XrLabel19.StylePriority.UseTextAlignment = False
        Me.XrLabel19.Text = "Issued in accordance with British Standard BS 7671 - Requirements for Electrical " &
    "Installations"
        Me.XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrPanel5
        '
        Me.XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox5, Me.XrPictureBox4, Me.XrLabel80, Me.XrLabel73, Me.XrLabel74, Me.XrLabel75, Me.XrLabel76, Me.XrLabel77, Me.XrLabel78, Me.XrLabel47, Me.XrLabel48, Me.XrLabel49, Me.XrLabel50, Me.XrLabel51, Me.XrLabel52, Me.XrLabel53, Me.XrLabel54, Me.XrLabel56, Me.XrLabel57, Me.XrLabel71, Me.XrLabel72})
        Me.XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 615.0001!)
        Me.XrPanel5.Name = "XrPanel5"
        Me.XrPanel5.SizeF = New System.Drawing.SizeF(748.0001!, 181.9999!)
        Me.XrPanel5.StylePriority.UseBackColor = False
        Me.XrPanel5.StylePriority.UseBorders = False
        '
        'XrPictureBox5
        '
        Me.XrPictureBox5.BackColor = System.Drawing.Color.White
        Me.XrPictureBox5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P1_Inspection_2_Sign")})
        Me.XrPictureBox5.LocationFloat = New DevExpress.Utils.PointFloat(75.34486!, 159.9999!)
        Me.XrPictureBox5.Name = "XrPictureBox5"
        Me.XrPictureBox5.SizeF = New System.Drawing.SizeF(127.778!, 18.99997!)
        Me.XrPictureBox5.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox5.StylePriority.UseBackColor = False
        Me.XrPictureBox5.StylePriority.UseBorders = False
        '
        'XrPictureBox4
        '
        Me.XrPictureBox4.BackColor = System.Drawing.Color.White
        Me.XrPictureBox4.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P1_Inspection_1_Sign")})
        Me.XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(76.04301!, 127.9161!)
        Me.XrPictureBox4.Name = "XrPictureBox4"
        Me.XrPictureBox4.SizeF = New System.Drawing.SizeF(127.778!, 18.99997!)
        Me.XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox4.StylePriority.UseBackColor = False
        Me.XrPictureBox4.StylePriority.UseBorders = False
        '
        'XrLabel80
        '
        Me.XrLabel80.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel80.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel80.LocationFloat = New DevExpress.Utils.PointFloat(9.304855!, 147.9352!)
        Me.XrLabel80.Name = "XrLabel80"
        Me.XrLabel80.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel80.SizeF = New System.Drawing.SizeF(359.0513!, 12.0643!)
        Me.XrLabel80.StylePriority.UseBorders = False
        Me.XrLabel80.StylePriority.UseFont = False
        Me.XrLabel80.StylePriority.UseTextAlignment = False
        Me.XrLabel80.Text = "Report reviewed and confirmed by:"
        Me.XrLabel80.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel73
        '
        Me.XrLabel73.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel73.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel73.LocationFloat = New DevExpress.Utils.PointFloat(655.3484!, 159.9998!)
        Me.XrLabel73.Name = "XrLabel73"
        Me.XrLabel73.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel73.SizeF = New System.Drawing.SizeF(87.99518!, 20.00026!)
        Me.XrLabel73.StylePriority.UseBorders = False
        Me.XrLabel73.StylePriority.UseFont = False
        Me.XrLabel73.StylePriority.UseTextAlignment = False
        Me.XrLabel73.Text = "Surpervisor"
        Me.XrLabel73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel74
        '
        Me.XrLabel74.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel74.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel74.LocationFloat = New DevExpress.Utils.PointFloat(312.8843!, 159.9995!)
        Me.XrLabel74.Name = "XrLabel74"
        Me.XrLabel74.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel74.SizeF = New System.Drawing.SizeF(41.99298!, 20.00021!)
        Me.XrLabel74.StylePriority.UseBorders = False
        Me.XrLabel74.StylePriority.UseFont = False
        Me.XrLabel74.StylePriority.UseTextAlignment = False
        Me.XrLabel74.Text = "Name"
        Me.XrLabel74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel75
        '
        Me.XrLabel75.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel75.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel75.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Inspection_2", "{0}")})
        Me.XrLabel75.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel75.LocationFloat = New DevExpress.Utils.PointFloat(354.8772!, 159.9994!)
        Me.XrLabel75.Name = "XrLabel75"
        Me.XrLabel75.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel75.SizeF = New System.Drawing.SizeF(300.1229!, 20.00015!)
        Me.XrLabel75.StylePriority.UseBackColor = False
        Me.XrLabel75.StylePriority.UseBorders = False
        Me.XrLabel75.StylePriority.UseFont = False
        Me.XrLabel75.StylePriority.UseTextAlignment = False
        Me.XrLabel75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel76
        '
        Me.XrLabel76.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel76.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel76.LocationFloat = New DevExpress.Utils.PointFloat(203.8198!, 159.9998!)
        Me.XrLabel76.Name = "XrLabel76"
        Me.XrLabel76.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel76.SizeF = New System.Drawing.SizeF(35.28049!, 20.00021!)
        Me.XrLabel76.StylePriority.UseBorders = False
        Me.XrLabel76.StylePriority.UseFont = False
        Me.XrLabel76.StylePriority.UseTextAlignment = False
        Me.XrLabel76.Text = "Date"
        Me.XrLabel76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel77
        '
        Me.XrLabel77.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel77.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel77.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Inspection_2_Date", "{0:dd/MM/yyyy}")})
        Me.XrLabel77.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel77.LocationFloat = New DevExpress.Utils.PointFloat(239.1003!, 159.9995!)
        Me.XrLabel77.Name = "XrLabel77"
        Me.XrLabel77.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel77.SizeF = New System.Drawing.SizeF(72.89972!, 20.00021!)
        Me.XrLabel77.StylePriority.UseBackColor = False
        Me.XrLabel77.StylePriority.UseBorders = False
        Me.XrLabel77.StylePriority.UseFont = False
        Me.XrLabel77.StylePriority.UseTextAlignment = False
        Me.XrLabel77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel78
        '
        Me.XrLabel78.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel78.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel78.LocationFloat = New DevExpress.Utils.PointFloat(9.304855!, 159.9999!)
        Me.XrLabel78.Name = "XrLabel78"
        Me.XrLabel78.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel78.SizeF = New System.Drawing.SizeF(66.04!, 20.0!)
        Me.XrLabel78.StylePriority.UseBorders = False
        Me.XrLabel78.StylePriority.UseFont = False
        Me.XrLabel78.StylePriority.UseTextAlignment = False
        Me.XrLabel78.Text = "Signature"
        Me.XrLabel78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel47
        '
        Me.XrLabel47.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel47.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel47.LocationFloat = New DevExpress.Utils.PointFloat(655.3484!, 127.9162!)
        Me.XrLabel47.Name = "XrLabel47"
        Me.XrLabel47.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel47.SizeF = New System.Drawing.SizeF(88.34326!, 19.99941!)
        Me.XrLabel47.StylePriority.UseBorders = False
        Me.XrLabel47.StylePriority.UseFont = False
        Me.XrLabel47.StylePriority.UseTextAlignment = False
        Me.XrLabel47.Text = "Inspector"
        Me.XrLabel47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel48
        '
        Me.XrLabel48.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel48.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel48.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Inspection_Reg_120_133")})
        Me.XrLabel48.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel48.LocationFloat = New DevExpress.Utils.PointFloat(398.8137!, 75.0!)
        Me.XrLabel48.Name = "XrLabel48"
        Me.XrLabel48.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel48.SizeF = New System.Drawing.SizeF(344.8749!, 22.99989!)
        Me.XrLabel48.StylePriority.UseBackColor = False
        Me.XrLabel48.StylePriority.UseBorders = False
        Me.XrLabel48.StylePriority.UseFont = False
        Me.XrLabel48.StylePriority.UseTextAlignment = False
        Me.XrLabel48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel49
        '
        Me.XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel49.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.00003!, 22.99996!)
        Me.XrLabel49.Name = "XrLabel49"
        Me.XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel49.SizeF = New System.Drawing.SizeF(733.688!, 52.00004!)
        Me.XrLabel49.StylePriority.UseBorders = False
        Me.XrLabel49.StylePriority.UseFont = False
        Me.XrLabel49.StylePriority.UseTextAlignment = False
        Me.XrLabel49.Text = resources.GetString("XrLabel49.Text")
        Me.XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        '
        'XrLabel50
        '
        Me.XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel50.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(312.8861!, 127.9162!)
        Me.XrLabel50.Name = "XrLabel50"
        Me.XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel50.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        Me.XrLabel50.StylePriority.UseBorders = False
        Me.XrLabel50.StylePriority.UseFont = False
        Me.XrLabel50.StylePriority.UseTextAlignment = False
        Me.XrLabel50.Text = "Name"
        Me.XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel51
        '
        Me.XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel51.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Inspection_1", "{0}")})
        Me.XrLabel51.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(355.5733!, 127.9162!)
        Me.XrLabel51.Name = "XrLabel51"
        Me.XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel51.SizeF = New System.Drawing.SizeF(299.4269!, 19.99947!)
        Me.XrLabel51.StylePriority.UseBackColor = False
        Me.XrLabel51.StylePriority.UseBorders = False
        Me.XrLabel51.StylePriority.UseFont = False
        Me.XrLabel51.StylePriority.UseTextAlignment = False
        Me.XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel52
        '
        Me.XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel52.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(203.821!, 127.9166!)
        Me.XrLabel52.Name = "XrLabel52"
        Me.XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel52.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        Me.XrLabel52.StylePriority.UseBorders = False
        Me.XrLabel52.StylePriority.UseFont = False
        Me.XrLabel52.StylePriority.UseTextAlignment = False
        Me.XrLabel52.Text = "Date"
        Me.XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel53
        '
        Me.XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel53.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Inspection_1_Date", "{0:dd/MM/yyyy}")})
        Me.XrLabel53.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(239.7965!, 127.9161!)
        Me.XrLabel53.Name = "XrLabel53"
        Me.XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel53.SizeF = New System.Drawing.SizeF(72.20351!, 19.99966!)
        Me.XrLabel53.StylePriority.UseBackColor = False
        Me.XrLabel53.StylePriority.UseBorders = False
        Me.XrLabel53.StylePriority.UseFont = False
        Me.XrLabel53.StylePriority.UseTextAlignment = False
        Me.XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel54
        '
        Me.XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel54.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(10.00123!, 127.9166!)
        Me.XrLabel54.Name = "XrLabel54"
        Me.XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel54.SizeF = New System.Drawing.SizeF(66.04178!, 20.01862!)
        Me.XrLabel54.StylePriority.UseBorders = False
        Me.XrLabel54.StylePriority.UseFont = False
        Me.XrLabel54.StylePriority.UseTextAlignment = False
        Me.XrLabel54.Text = "Signature"
        Me.XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel56
        '
        Me.XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(10.0012!, 115.0!)
        Me.XrLabel56.Name = "XrLabel56"
        Me.XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel56.SizeF = New System.Drawing.SizeF(359.0512!, 12.91623!)
        Me.XrLabel56.StylePriority.UseBorders = False
        Me.XrLabel56.StylePriority.UseFont = False
        Me.XrLabel56.StylePriority.UseTextAlignment = False
        Me.XrLabel56.Text = "For the INSPECTION AND TESTING of the installation:"
        Me.XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel57
        '
        Me.XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel57.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(10.00004!, 97.9998!)
        Me.XrLabel57.Multiline = True
        Me.XrLabel57.Name = "XrLabel57"
        Me.XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel57.SizeF = New System.Drawing.SizeF(733.6915!, 17.00017!)
        Me.XrLabel57.StylePriority.UseBorders = False
        Me.XrLabel57.StylePriority.UseFont = False
        Me.XrLabel57.StylePriority.UseTextAlignment = False
        Me.XrLabel57.Text = "The extent of liability of the signatory/signatories is limited to the work descri" &
    "bed above as the subject of this certificate. "
        Me.XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel71
        '
        Me.XrLabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel71.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel71.ForeColor = System.Drawing.Color.White
        Me.XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel71.Name = "XrLabel71"
        Me.XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel71.SizeF = New System.Drawing.SizeF(216.0!, 22.99995!)
        Me.XrLabel71.StylePriority.UseBackColor = False
        Me.XrLabel71.StylePriority.UseBorders = False
        Me.XrLabel71.StylePriority.UseFont = False
        Me.XrLabel71.StylePriority.UseForeColor = False
        Me.XrLabel71.StylePriority.UseTextAlignment = False
        Me.XrLabel71.Text = "INSPECTION AND TESTING"
        Me.XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel72
        '
        Me.XrLabel72.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel72.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel72.LocationFloat = New DevExpress.Utils.PointFloat(10.00052!, 75.0!)
        Me.XrLabel72.Name = "XrLabel72"
        Me.XrLabel72.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel72.SizeF = New System.Drawing.SizeF(388.8131!, 22.99994!)
        Me.XrLabel72.StylePriority.UseBorders = False
        Me.XrLabel72.StylePriority.UseFont = False
        Me.XrLabel72.StylePriority.UseTextAlignment = False
        Me.XrLabel72.Text = "Details of departures from BS 7671 (Regulations 120.3, 133.5):"
        Me.XrLabel72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel4
        '
        Me.XrPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel4.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox8, Me.XrLabel55, Me.XrLabel59, Me.XrLabel60, Me.XrLabel61, Me.XrLabel62, Me.XrLabel63, Me.XrLabel64, Me.XrLabel65, Me.XrLabel66, Me.XrLabel67, Me.XrLabel69, Me.XrLabel70})
        Me.XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(0.0001240552!, 450.0!)
        Me.XrPanel4.Name = "XrPanel4"
        Me.XrPanel4.SizeF = New System.Drawing.SizeF(748.0!, 160.0!)
        Me.XrPanel4.StylePriority.UseBackColor = False
        Me.XrPanel4.StylePriority.UseBorders = False
        '
        'XrPictureBox8
        '
        Me.XrPictureBox8.BackColor = System.Drawing.Color.White
        Me.XrPictureBox8.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox8.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P1_Construction_1_Sign")})
        Me.XrPictureBox8.LocationFloat = New DevExpress.Utils.PointFloat(76.0429!, 135.0001!)
        Me.XrPictureBox8.Name = "XrPictureBox8"
        Me.XrPictureBox8.SizeF = New System.Drawing.SizeF(127.778!, 19.99992!)
        Me.XrPictureBox8.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox8.StylePriority.UseBackColor = False
        Me.XrPictureBox8.StylePriority.UseBorders = False
        '
        'XrLabel55
        '
        Me.XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel55.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(655.3483!, 135.0!)
        Me.XrLabel55.Name = "XrLabel55"
        Me.XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel55.SizeF = New System.Drawing.SizeF(87.64508!, 19.99962!)
        Me.XrLabel55.StylePriority.UseBorders = False
        Me.XrLabel55.StylePriority.UseFont = False
        Me.XrLabel55.StylePriority.UseTextAlignment = False
        Me.XrLabel55.Text = "Constructor "
        Me.XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel59
        '
        Me.XrLabel59.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel59.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel59.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Construction_Reg_120_133")})
        Me.XrLabel59.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel59.LocationFloat = New DevExpress.Utils.PointFloat(398.8127!, 79.99992!)
        Me.XrLabel59.Name = "XrLabel59"
        Me.XrLabel59.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel59.SizeF = New System.Drawing.SizeF(344.8788!, 22.9999!)
        Me.XrLabel59.StylePriority.UseBackColor = False
        Me.XrLabel59.StylePriority.UseBorders = False
        Me.XrLabel59.StylePriority.UseFont = False
        Me.XrLabel59.StylePriority.UseTextAlignment = False
        Me.XrLabel59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel60
        '
        Me.XrLabel60.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel60.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel60.LocationFloat = New DevExpress.Utils.PointFloat(9.999967!, 23.00008!)
        Me.XrLabel60.Name = "XrLabel60"
        Me.XrLabel60.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel60.SizeF = New System.Drawing.SizeF(733.6882!, 56.99983!)
        Me.XrLabel60.StylePriority.UseBorders = False
        Me.XrLabel60.StylePriority.UseFont = False
        Me.XrLabel60.StylePriority.UseTextAlignment = False
        Me.XrLabel60.Text = resources.GetString("XrLabel60.Text")
        Me.XrLabel60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopJustify
        '
        'XrLabel61
        '
        Me.XrLabel61.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel61.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel61.LocationFloat = New DevExpress.Utils.PointFloat(312.8849!, 134.9998!)
        Me.XrLabel61.Name = "XrLabel61"
        Me.XrLabel61.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel61.SizeF = New System.Drawing.SizeF(42.68738!, 20.00003!)
        Me.XrLabel61.StylePriority.UseBorders = False
        Me.XrLabel61.StylePriority.UseFont = False
        Me.XrLabel61.StylePriority.UseTextAlignment = False
        Me.XrLabel61.Text = "Name"
        Me.XrLabel61.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel62
        '
        Me.XrLabel62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel62.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Construction_1", "{0}")})
        Me.XrLabel62.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(355.5722!, 134.9996!)
        Me.XrLabel62.Name = "XrLabel62"
        Me.XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel62.SizeF = New System.Drawing.SizeF(299.4278!, 20.00008!)
        Me.XrLabel62.StylePriority.UseBackColor = False
        Me.XrLabel62.StylePriority.UseBorders = False
        Me.XrLabel62.StylePriority.UseFont = False
        Me.XrLabel62.StylePriority.UseTextAlignment = False
        Me.XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel63
        '
        Me.XrLabel63.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel63.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(203.9999!, 135.0!)
        Me.XrLabel63.Name = "XrLabel63"
        Me.XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel63.SizeF = New System.Drawing.SizeF(35.79546!, 20.00005!)
        Me.XrLabel63.StylePriority.UseBorders = False
        Me.XrLabel63.StylePriority.UseFont = False
        Me.XrLabel63.StylePriority.UseTextAlignment = False
        Me.XrLabel63.Text = "Date"
        Me.XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel64
        '
        Me.XrLabel64.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel64.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P1_Construction_1_Date", "{0:dd/MM/yyyy}")})
        Me.XrLabel64.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(239.7954!, 134.9996!)
        Me.XrLabel64.Name = "XrLabel64"
        Me.XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel64.SizeF = New System.Drawing.SizeF(73.08949!, 20.00012!)
        Me.XrLabel64.StylePriority.UseBackColor = False
        Me.XrLabel64.StylePriority.UseBorders = False
        Me.XrLabel64.StylePriority.UseFont = False
        Me.XrLabel64.StylePriority.UseTextAlignment = False
        Me.XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel65
        '
        Me.XrLabel65.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel65.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(9.999995!, 135.0!)
        Me.XrLabel65.Name = "XrLabel65"
        Me.XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel65.SizeF = New System.Drawing.SizeF(66.04179!, 20.0!)
        Me.XrLabel65.StylePriority.UseBorders = False
        Me.XrLabel65.StylePriority.UseFont = False
        Me.XrLabel65.StylePriority.UseTextAlignment = False
        Me.XrLabel65.Text = "Signature"
        Me.XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel66
        '
        Me.XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel66.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(9.999624!, 120.0!)
        Me.XrLabel66.Name = "XrLabel66"
        Me.XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel66.SizeF = New System.Drawing.SizeF(267.4308!, 14.9167!)
        Me.XrLabel66.StylePriority.UseBorders = False
        Me.XrLabel66.StylePriority.UseFont = False
        Me.XrLabel66.StylePriority.UseTextAlignment = False
        Me.XrLabel66.Text = "For the CONSTRUCTION of the installation:"
        Me.XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel67
        '
        Me.XrLabel67.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel67.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel67.LocationFloat = New DevExpress.Utils.PointFloat(10.00003!, 102.9998!)
        Me.XrLabel67.Multiline = True
        Me.XrLabel67.Name = "XrLabel67"
        Me.XrLabel67.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel67.SizeF = New System.Drawing.SizeF(733.6882!, 17.00018!)
        Me.XrLabel67.StylePriority.UseBorders = False
        Me.XrLabel67.StylePriority.UseFont = False
        Me.XrLabel67.StylePriority.UseTextAlignment = False
        Me.XrLabel67.Text = "The extent of liability of the signatory/signatories is limited to the work descri" &
    "bed above as the subject of this certificate. "
        Me.XrLabel67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel69
        '
        Me.XrLabel69.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel69.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel69.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel69.ForeColor = System.Drawing.Color.White
        Me.XrLabel69.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel69.Name = "XrLabel69"
        Me.XrLabel69.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel69.SizeF = New System.Drawing.SizeF(147.9999!, 22.99999!)
        Me.XrLabel69.StylePriority.UseBackColor = False
        Me.XrLabel69.StylePriority.UseBorders = False
        Me.XrLabel69.StylePriority.UseFont = False
        Me.XrLabel69.StylePriority.UseForeColor = False
        Me.XrLabel69.StylePriority.UseTextAlignment = False
        Me.XrLabel69.Text = "CONSTRUCTION"
        Me.XrLabel69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel70
        '
        Me.XrLabel70.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel70.Font = New System.Drawing.Font("Arial", 8.0!)
        Me.XrLabel70.LocationFloat = New DevExpress.Utils.PointFloat(9.999595!, 79.99998!)
        Me.XrLabel70.Name = "XrLabel70"
        Me.XrLabel70.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        Me.XrLabel70.SizeF = New System.Drawing.SizeF(388.8131!, 22.99994!)
        Me.XrLabel70.StylePriority.UseBorders = False
        Me.XrLabel70.StylePriority.UseFont = False
        Me.XrLabel70.StylePriority.UseTextAlignment = False
        Me.XrLabel70.Text = "Details of departures from BS 7671 (Regulations 120.3, 133.5):"
        Me.XrLabel70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel3
        '
        Me.XrPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        Me.XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPictureBox3, Me.XrPictureBox2, Me.XrLabel46, Me.XrLabel39, Me.XrLabel40, Me.XrLabel41, Me.XrLabel42, Me.XrLabel43, Me.XrLabel44, Me.XrLabel30, Me.XrLabel38, Me.XrLabel37, Me.XrLabel36, Me.XrLabel35, Me.XrLabel34, Me.XrLabel22, Me.XrLabel23, Me.XrLabel24, Me.XrLabel25, Me.XrLabel26, Me.XrLabel27, Me.XrLabel28, Me.XrLabel31, Me.XrLabel32, Me.XrLabel33})
        Me.XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 230.0!)
        Me.XrPanel3.Name = "XrPanel3"
        Me.XrPanel3.SizeF = New System.Drawing.SizeF(748.0001!, 215.0!)
        Me.XrPanel3.StylePriority.UseBackColor = False
        Me.XrPanel3.StylePriority.UseBorders = False
        '
        'XrPictureBox3
        '
        Me.XrPictureBox3.BackColor = System.Drawing.Color.White
        Me.XrPictureBox3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P1_Designer_2_Sign")})
        Me.XrPictureBox3.LocationFloat = New DevExpress.Utils.PointFloat(76.04181!, 193.0!)
        Me.XrPictureBox3.Name = "XrPictureBox3"
        Me.XrPictureBox3.SizeF = New System.Drawing.SizeF(127.778!, 18.99997!)
        Me.XrPictureBox3.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox3.StylePriority.UseBackColor = False
        Me.XrPictureBox3.StylePriority.UseBorders = False
        '
        'XrPictureBox2
        '
        Me.XrPictureBox2.BackColor = System.Drawing.Color.White
        Me.XrPictureBox2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrPictureBox2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P1_Designer_1_Sign")})
        Me.XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(76.04179!, 170.0!)
        Me.XrPictureBox2.Name = "XrPictureBox2"
    End Sub

End Class
