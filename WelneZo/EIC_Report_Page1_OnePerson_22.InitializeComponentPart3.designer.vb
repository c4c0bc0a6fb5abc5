Partial Class EIC_Report_Page1_OnePerson_22
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        XrLabel8.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel8.ForeColor = System.Drawing.Color.White
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(747.0516!, 23.0!)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseForeColor = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "DETAILS AND EXTENT OF THE INSTALLATION"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel9
        '
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 32.0!)
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel9.SizeF = New System.Drawing.SizeF(80.69515!, 15.91669!)
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.Text = "Address:"
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel10
        '
        XrLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_InstallationAddressForReport]")})
        XrLabel10.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(110.4169!, 32.0!)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel10.SizeF = New System.Drawing.SizeF(472.0!, 49.00008!)
        XrLabel10.StylePriority.UseBackColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPanel1
        '
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel23, XrLabel22, XrLabel4, XrLabel5, XrLabel3, XrLabel2, XrLabel1})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00002!)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 127.0!)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel23
        '
        XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel23.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(9.304865!, 52.99998!)
        XrLabel23.Name = "XrLabel23"
        XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel23.SizeF = New System.Drawing.SizeF(80.69515!, 15.91669!)
        XrLabel23.StylePriority.UseBorders = False
        XrLabel23.StylePriority.UseFont = False
        XrLabel23.StylePriority.UseTextAlignment = False
        XrLabel23.Text = "Address:"
        XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel22
        '
        XrLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        XrLabel22.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(110.4168!, 54.99996!)
        XrLabel22.Multiline = True
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel22.SizeF = New System.Drawing.SizeF(629.583!, 39.91331!)
        XrLabel22.StylePriority.UseBackColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel4
        '
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(10.00114!, 99.00001!)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel4.SizeF = New System.Drawing.SizeF(61.23651!, 23.00001!)
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "Postcode:"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        XrLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        XrLabel5.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(110.4168!, 99.00005!)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel5.SizeF = New System.Drawing.SizeF(103.5832!, 22.99998!)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "XrLabel5"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel3
        '
        XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel3.ForeColor = System.Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel3.SizeF = New System.Drawing.SizeF(747.0515!, 23.0!)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "DETAILS OF THE CLIENT"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel2
        '
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 27.0833!)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel2.SizeF = New System.Drawing.SizeF(100.4168!, 23.0!)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Client:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel1
        '
        XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        XrLabel1.Font = New System.Drawing.Font("Arial", 9.0!)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(110.4168!, 27.08322!)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel1.SizeF = New System.Drawing.SizeF(629.583!, 23.00002!)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'TopMargin
        '
        TopMargin.HeightF = 30.0!
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel89, XrPageInfo1})
        BottomMargin.HeightF = 37.34257!
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel89
        '
        XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel89.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 1.999999!)
        XrLabel89.Name = "XrLabel89"
        XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel89.SizeF = New System.Drawing.SizeF(439.9999!, 14.99988!)
        XrLabel89.StylePriority.UseBorders = False
        XrLabel89.StylePriority.UseFont = False
        XrLabel89.StylePriority.UseTextAlignment = False
        XrLabel89.Text = "This form is based on the model shown in BS 7671:2018+Amendment 3:2024"
        XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPageInfo1
        '
        XrPageInfo1.Font = New System.Drawing.Font("Arial", 8.0!)
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(646.6883!, 1.999999!)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrPageInfo1.SizeF = New System.Drawing.SizeF(100.0!, 14.99976!)
        XrPageInfo1.StylePriority.UseFont = False
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'Title
        '
        Title.BackColor = System.Drawing.Color.Transparent
        Title.BorderColor = System.Drawing.Color.Black
        Title.Borders = DevExpress.XtraPrinting.BorderSide.None
        Title.BorderWidth = 1.0!
        Title.Font = New System.Drawing.Font("Times New Roman", 20.0!, System.Drawing.FontStyle.Bold)
        Title.ForeColor = System.Drawing.Color.Maroon
        Title.Name = "Title"
        '
        'FieldCaption
        '
        FieldCaption.BackColor = System.Drawing.Color.Transparent
        FieldCaption.BorderColor = System.Drawing.Color.Black
        FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.None
        FieldCaption.BorderWidth = 1.0!
        FieldCaption.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        FieldCaption.ForeColor = System.Drawing.Color.Maroon
        FieldCaption.Name = "FieldCaption"
        '
        'PageInfo
        '
        PageInfo.BackColor = System.Drawing.Color.Transparent
        PageInfo.BorderColor = System.Drawing.Color.Black
        PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
        PageInfo.BorderWidth = 1.0!
        PageInfo.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold)
        PageInfo.ForeColor = System.Drawing.Color.Black
        PageInfo.Name = "PageInfo"
        '
        'DataField
        '
        DataField.BackColor = System.Drawing.Color.Transparent
        DataField.BorderColor = System.Drawing.Color.Black
        DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
        DataField.BorderWidth = 1.0!
        DataField.Font = New System.Drawing.Font("Times New Roman", 10.0!)
        DataField.ForeColor = System.Drawing.Color.Black
        DataField.Name = "DataField"
        DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        '
        'Color
        '
        Color.Description = "Color"
        Color.Name = "Color"
        Color.Type = GetType(Integer)
        Color.ValueInfo = "0"
        Color.Visible = False
        '
        'DetailReport
        '
        DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail1})
        DetailReport.Level = 0
        DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel9, XrSubreport1, XrPanel11, XrPanel10})
        Detail1.HeightF = 581.9999!
        Detail1.Name = "Detail1"
        Detail1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        '
        'XrPanel9
        '
        XrPanel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrPanel9.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrPanel9.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel221, XrLabel220, XrLabel219, XrLabel218, XrLabel217, XrLabel216, XrLabel198, XrLabel199, XrLabel196, XrLabel197, XrLabel194, XrLabel195, XrLabel192, XrLabel193, XrLabel191, XrLine4, XrLabel189, XrLabel190, XrLabel187, XrLabel188, XrLabel185, XrLabel186, XrLabel183, XrLabel184, XrLabel181, XrLabel182, XrLabel180, XrLabel177, XrLabel179, XrLabel176, XrLabel174, XrLabel175, XrLine3, XrLine2, XrLabel172, XrLabel173, XrLabel170, XrLabel171, XrLabel168, XrLabel169, XrLabel165, XrLabel167, XrLabel166, XrLabel164, XrLabel162, XrLabel163, XrLabel158, XrLabel159, XrLabel160, XrLabel161, XrLabel156, XrLabel157, XrLabel154, XrLabel155, XrLabel152, XrLabel153, XrLabel151, XrLine1, XrLabel149, XrLabel150, XrLabel147, XrLabel148, XrLabel145, XrLabel146, XrLabel143, XrLabel144, XrLabel142, XrLabel141, XrLabel140, XrLabel178})
        XrPanel9.LocationFloat = New DevExpress.Utils.PointFloat(0.0005493164!, 0.0!)
        XrPanel9.Name = "XrPanel9"
        XrPanel9.SizeF = New System.Drawing.SizeF(747.9998!, 203.9999!)
        XrPanel9.StylePriority.UseBackColor = False
        XrPanel9.StylePriority.UseBorders = False
        '
        'XrLabel221
        '
        XrLabel221.BackColor = System.Drawing.Color.Transparent
        XrLabel221.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel221.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel221.LocationFloat = New DevExpress.Utils.PointFloat(505.9998!, 130.0833!)
        XrLabel221.Name = "XrLabel221"
        XrLabel221.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel221.SizeF = New System.Drawing.SizeF(13.9996!, 11.91667!)
        XrLabel221.StylePriority.UseBackColor = False
        XrLabel221.StylePriority.UseBorders = False
        XrLabel221.StylePriority.UseFont = False
        XrLabel221.StylePriority.UseTextAlignment = False
        XrLabel221.Text = "(2)"
        XrLabel221.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel220
        '
        XrLabel220.BackColor = System.Drawing.Color.Transparent
        XrLabel220.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel220.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel220.LocationFloat = New DevExpress.Utils.PointFloat(505.9994!, 98.0!)
        XrLabel220.Name = "XrLabel220"
        XrLabel220.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel220.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel220.StylePriority.UseBackColor = False
        XrLabel220.StylePriority.UseBorders = False
        XrLabel220.StylePriority.UseFont = False
        XrLabel220.StylePriority.UseTextAlignment = False
        XrLabel220.Text = "(2)"
        XrLabel220.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel219
        '
        XrLabel219.BackColor = System.Drawing.Color.Transparent
        XrLabel219.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel219.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel219.LocationFloat = New DevExpress.Utils.PointFloat(505.9998!, 69.99998!)
        XrLabel219.Name = "XrLabel219"
        XrLabel219.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel219.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel219.StylePriority.UseBackColor = False
        XrLabel219.StylePriority.UseBorders = False
        XrLabel219.StylePriority.UseFont = False
        XrLabel219.StylePriority.UseTextAlignment = False
        XrLabel219.Text = "(1)"
        XrLabel219.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel218
        '
        XrLabel218.BackColor = System.Drawing.Color.Transparent
        XrLabel218.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel218.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel218.LocationFloat = New DevExpress.Utils.PointFloat(505.9998!, 39.83316!)
        XrLabel218.Name = "XrLabel218"
        XrLabel218.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel218.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel218.StylePriority.UseBackColor = False
        XrLabel218.StylePriority.UseBorders = False
        XrLabel218.StylePriority.UseFont = False
        XrLabel218.StylePriority.UseTextAlignment = False
        XrLabel218.Text = "(1)"
        XrLabel218.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel217
        '
        XrLabel217.BackColor = System.Drawing.Color.Transparent
        XrLabel217.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel217.Font = New System.Drawing.Font("Arial", 5.5!)
        XrLabel217.LocationFloat = New DevExpress.Utils.PointFloat(431.9998!, 40.00006!)
        XrLabel217.Name = "XrLabel217"
        XrLabel217.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel217.SizeF = New System.Drawing.SizeF(14.00003!, 11.91667!)
        XrLabel217.StylePriority.UseBackColor = False
        XrLabel217.StylePriority.UseBorders = False
        XrLabel217.StylePriority.UseFont = False
        XrLabel217.StylePriority.UseTextAlignment = False
        XrLabel217.Text = "(1)"
        XrLabel217.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel216
        '
        XrLabel216.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel216.Font = New System.Drawing.Font("Arial", 6.5!)
        XrLabel216.LocationFloat = New DevExpress.Utils.PointFloat(354.877!, 186.0!)
        XrLabel216.Name = "XrLabel216"
        XrLabel216.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel216.SizeF = New System.Drawing.SizeF(235.1229!, 13.91669!)
        XrLabel216.StylePriority.UseBorders = False
        XrLabel216.StylePriority.UseFont = False
        XrLabel216.StylePriority.UseTextAlignment = False
        XrLabel216.Text = "(Note: (1) by enquiry, (2) by enquiry or by measurement)"
        XrLabel216.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel198
        '
        XrLabel198.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel198.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel198.LocationFloat = New DevExpress.Utils.PointFloat(600.2587!, 155.9163!)
        XrLabel198.Multiline = True
        XrLabel198.Name = "XrLabel198"
        XrLabel198.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel198.SizeF = New System.Drawing.SizeF(83.44885!, 28.00002!)
        XrLabel198.StylePriority.UseBorders = False
        XrLabel198.StylePriority.UseFont = False
        XrLabel198.StylePriority.UseTextAlignment = False
        XrLabel198.Text = "Short-circuit" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Capacity:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel198.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel199
        '
        XrLabel199.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel199.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel199.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_ShortCapacity]")})
        XrLabel199.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel199.LocationFloat = New DevExpress.Utils.PointFloat(683.7075!, 167.9163!)
        XrLabel199.Name = "XrLabel199"
        XrLabel199.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel199.SizeF = New System.Drawing.SizeF(59.98401!, 16.00024!)
        XrLabel199.StylePriority.UseBackColor = False
        XrLabel199.StylePriority.UseBorders = False
        XrLabel199.StylePriority.UseFont = False
        XrLabel199.StylePriority.UseTextAlignment = False
        XrLabel199.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel199.TextFormatString = "{0}kΑ"
        '
        'XrLabel196
        '
        XrLabel196.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel196.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel196.LocationFloat = New DevExpress.Utils.PointFloat(597.2474!, 122.0!)
        XrLabel196.Multiline = True
        XrLabel196.Name = "XrLabel196"
        XrLabel196.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel196.SizeF = New System.Drawing.SizeF(83.44885!, 15.91664!)
        XrLabel196.StylePriority.UseBorders = False
        XrLabel196.StylePriority.UseFont = False
        XrLabel196.StylePriority.UseTextAlignment = False
        XrLabel196.Text = "Rated current:"
        XrLabel196.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel197
        '
        XrLabel197.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel197.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel197.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_RatedCurrent]")})
        XrLabel197.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel197.LocationFloat = New DevExpress.Utils.PointFloat(680.696!, 122.0!)
        XrLabel197.Name = "XrLabel197"
        XrLabel197.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel197.SizeF = New System.Drawing.SizeF(63.34369!, 16.00024!)
        XrLabel197.StylePriority.UseBackColor = False
        XrLabel197.StylePriority.UseBorders = False
        XrLabel197.StylePriority.UseFont = False
        XrLabel197.StylePriority.UseTextAlignment = False
        XrLabel197.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel197.TextFormatString = "{0}Α"
        '
        'XrLabel194
        '
        XrLabel194.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel194.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel194.LocationFloat = New DevExpress.Utils.PointFloat(596.5507!, 86.08333!)
        XrLabel194.Multiline = True
        XrLabel194.Name = "XrLabel194"
        XrLabel194.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel194.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        XrLabel194.StylePriority.UseBorders = False
        XrLabel194.StylePriority.UseFont = False
        XrLabel194.StylePriority.UseTextAlignment = False
        XrLabel194.Text = "Type:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel194.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel195
        '
        XrLabel195.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel195.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel195.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_Type]")})
        XrLabel195.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel195.LocationFloat = New DevExpress.Utils.PointFloat(641.9998!, 86.00001!)
        XrLabel195.Name = "XrLabel195"
        XrLabel195.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel195.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel195.StylePriority.UseBackColor = False
        XrLabel195.StylePriority.UseBorders = False
        XrLabel195.StylePriority.UseFont = False
        XrLabel195.StylePriority.UseTextAlignment = False
        XrLabel195.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel195.TextFormatString = "{0}"
        '
        'XrLabel192
        '
        XrLabel192.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel192.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel192.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 45.99995!)
        XrLabel192.Name = "XrLabel192"
        XrLabel192.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel192.SizeF = New System.Drawing.SizeF(45.44897!, 15.91666!)
        XrLabel192.StylePriority.UseBorders = False
        XrLabel192.StylePriority.UseFont = False
        XrLabel192.StylePriority.UseTextAlignment = False
        XrLabel192.Text = "BS(EN):"
        XrLabel192.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel193
        '
        XrLabel193.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel193.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel193.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Supply_Protective_Device_BSEN]")})
        XrLabel193.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel193.LocationFloat = New DevExpress.Utils.PointFloat(641.9997!, 45.91661!)
        XrLabel193.Name = "XrLabel193"
        XrLabel193.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel193.SizeF = New System.Drawing.SizeF(102.0401!, 16.00021!)
        XrLabel193.StylePriority.UseBackColor = False
        XrLabel193.StylePriority.UseBorders = False
        XrLabel193.StylePriority.UseFont = False
        XrLabel193.StylePriority.UseTextAlignment = False
        XrLabel193.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel193.TextFormatString = "{0}"
        '
        'XrLabel191
        '
        XrLabel191.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel191.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel191.LocationFloat = New DevExpress.Utils.PointFloat(596.5508!, 26.0001!)
        XrLabel191.Multiline = True
        XrLabel191.Name = "XrLabel191"
        XrLabel191.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel191.SizeF = New System.Drawing.SizeF(150.1372!, 14.00002!)
        XrLabel191.StylePriority.UseBorders = False
        XrLabel191.StylePriority.UseFont = False
        XrLabel191.StylePriority.UseTextAlignment = False
        XrLabel191.Text = "Supply Protective Device" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel191.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLine4
        '
        XrLine4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLine4.ForeColor = System.Drawing.Color.DarkGray
        XrLine4.LineDirection = DevExpress.XtraReports.UI.LineDirection.BackSlant
        XrLine4.LocationFloat = New DevExpress.Utils.PointFloat(589.9998!, 22.99995!)
        XrLine4.Name = "XrLine4"
        XrLine4.SizeF = New System.Drawing.SizeF(6.551147!, 181.0!)
        XrLine4.StylePriority.UseBorders = False
        XrLine4.StylePriority.UseForeColor = False
        '
        'XrLabel189
        '
        XrLabel189.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel189.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel189.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 162.0!)
        XrLabel189.Name = "XrLabel189"
        XrLabel189.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel189.SizeF = New System.Drawing.SizeF(123.9997!, 15.91666!)
        XrLabel189.StylePriority.UseBorders = False
        XrLabel189.StylePriority.UseFont = False
        XrLabel189.StylePriority.UseTextAlignment = False
        XrLabel189.Text = "Number of supplies:"
        XrLabel189.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel190
        '
        XrLabel190.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel190.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel190.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_NoOfSupplies]")})
        XrLabel190.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel190.LocationFloat = New DevExpress.Utils.PointFloat(519.9999!, 161.9163!)
        XrLabel190.Name = "XrLabel190"
        XrLabel190.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel190.SizeF = New System.Drawing.SizeF(65.99933!, 16.00018!)
        XrLabel190.StylePriority.UseBackColor = False
        XrLabel190.StylePriority.UseBorders = False
        XrLabel190.StylePriority.UseFont = False
        XrLabel190.StylePriority.UseTextAlignment = False
        XrLabel190.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel190.TextFormatString = "{0}"
        '
        'XrLabel187
        '
        XrLabel187.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel187.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel187.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 125.9999!)
        XrLabel187.Multiline = True
        XrLabel187.Name = "XrLabel187"
        XrLabel187.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel187.SizeF = New System.Drawing.SizeF(123.9997!, 27.91646!)
        XrLabel187.StylePriority.UseBorders = False
        XrLabel187.StylePriority.UseFont = False
        XrLabel187.StylePriority.UseTextAlignment = False
        XrLabel187.Text = "External earth fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "loop impedance, Ze:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel187.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel188
        '
        XrLabel188.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel188.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel188.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Ze]")})
        XrLabel188.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel188.LocationFloat = New DevExpress.Utils.PointFloat(519.9999!, 137.9164!)
        XrLabel188.Name = "XrLabel188"
        XrLabel188.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel188.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        XrLabel188.StylePriority.UseBackColor = False
        XrLabel188.StylePriority.UseBorders = False
        XrLabel188.StylePriority.UseFont = False
        XrLabel188.StylePriority.UseTextAlignment = False
        XrLabel188.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel188.TextFormatString = "{0}Ω"
        '
        'XrLabel185
        '
        XrLabel185.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel185.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel185.LocationFloat = New DevExpress.Utils.PointFloat(395.9997!, 94.08352!)
        XrLabel185.Multiline = True
        XrLabel185.Name = "XrLabel185"
        XrLabel185.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel185.SizeF = New System.Drawing.SizeF(123.9997!, 27.91646!)
        XrLabel185.StylePriority.UseBorders = False
        XrLabel185.StylePriority.UseFont = False
        XrLabel185.StylePriority.UseTextAlignment = False
        XrLabel185.Text = "Prospective fault" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "current, lpf:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        XrLabel185.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel186
        '
        XrLabel186.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel186.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel186.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SupplySettings.P2_Nature_of_Supply_Parameters_Prospective_fault]")})
        XrLabel186.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel186.LocationFloat = New DevExpress.Utils.PointFloat(519.9999!, 106.0!)
        XrLabel186.Name = "XrLabel186"
        XrLabel186.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel186.SizeF = New System.Drawing.SizeF(65.99933!, 16.00017!)
        XrLabel186.StylePriority.UseBackColor = False
    End Sub

End Class
