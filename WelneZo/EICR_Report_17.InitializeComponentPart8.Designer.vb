Partial Class EICR_Report_17
    Inherits DevExpress.XtraReports.UI.XtraReport

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart8()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Report_17))
        XrLabel85.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel85.LocationFloat = New DevExpress.Utils.PointFloat(272.0!, 112.0!)
        XrLabel85.Name = "XrLabel85"
        XrLabel85.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel85.SizeF = New System.Drawing.SizeF(472.0406!, 27.99998!)
        XrLabel85.StylePriority.UseBorders = False
        XrLabel85.StylePriority.UseFont = False
        XrLabel85.StylePriority.UseTextAlignment = False
        XrLabel85.Text = "(section F) at the time the inspection was carried out, and that it should be fur" &
    "ther inspected as recommended (section I)"
        XrLabel85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabelS2.BackColor = System.Drawing.Color.Red
        XrLabelS2.BorderColor = System.Drawing.Color.DimGray
        XrLabelS2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabelS2.BorderWidth = 4.0!
        XrLabelS2.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabelS2.ForeColor = System.Drawing.Color.White
        XrLabelS2.LocationFloat = New DevExpress.Utils.PointFloat(7.999992!, 106.0!)
        XrLabelS2.Name = "XrLabelS2"
        XrLabelS2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabelS2.SizeF = New System.Drawing.SizeF(262.0!, 35.99987!)
        XrLabelS2.StylePriority.UseBackColor = False
        XrLabelS2.StylePriority.UseBorderColor = False
        XrLabelS2.StylePriority.UseBorders = False
        XrLabelS2.StylePriority.UseBorderWidth = False
        XrLabelS2.StylePriority.UseFont = False
        XrLabelS2.StylePriority.UseForeColor = False
        XrLabelS2.StylePriority.UseTextAlignment = False
        XrLabelS2.Text = "SATISFACTORY / UNSATISFACTORY*"
        XrLabelS2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel83.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel83.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel83.LocationFloat = New DevExpress.Utils.PointFloat(10.35258!, 91.99995!)
        XrLabel83.Name = "XrLabel83"
        XrLabel83.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel83.SizeF = New System.Drawing.SizeF(734.9525!, 12.91624!)
        XrLabel83.StylePriority.UseBorders = False
        XrLabel83.StylePriority.UseFont = False
        XrLabel83.StylePriority.UseTextAlignment = False
        XrLabel83.Text = "I/We further declare that in my/our judgement, the overall assessment of the insta" &
    "llation in terms of its suitability for continued use is:"
        XrLabel83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel42.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 258.0002!)
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel42.SizeF = New System.Drawing.SizeF(56.00005!, 19.99945!)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.StylePriority.UseTextAlignment = False
        XrLabel42.Text = "Position:"
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel43.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_G_InspectionPosition", "{0}")})
        XrLabel43.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 258.0!)
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel43.SizeF = New System.Drawing.SizeF(300.0!, 19.99939!)
        XrLabel43.StylePriority.UseBackColor = False
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrPictureBox4.BackColor = System.Drawing.Color.White
        XrPictureBox4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrPictureBox4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Image", Nothing, "P2_G_InspectionSignature")})
        XrPictureBox4.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 206.0001!)
        XrPictureBox4.Name = "XrPictureBox4"
        XrPictureBox4.SizeF = New System.Drawing.SizeF(300.0!, 24.00002!)
        XrPictureBox4.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox4.StylePriority.UseBackColor = False
        XrPictureBox4.StylePriority.UseBorders = False
        XrLabel50.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel50.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel50.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 234.0!)
        XrLabel50.Name = "XrLabel50"
        XrLabel50.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel50.SizeF = New System.Drawing.SizeF(42.68741!, 19.99944!)
        XrLabel50.StylePriority.UseBorders = False
        XrLabel50.StylePriority.UseFont = False
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.Text = "Name:"
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel51.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_G_InspectionName", "{0}")})
        XrLabel51.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(64.0!, 234.0!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(300.0!, 19.99945!)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel52.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(5.999968!, 282.0001!)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = "Date:"
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel53.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "P2_G_InspectionDate", "{0:dd/MM/yyyy}")})
        XrLabel53.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(63.99995!, 282.0!)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel53.SizeF = New System.Drawing.SizeF(300.0001!, 19.99966!)
        XrLabel53.StylePriority.UseBackColor = False
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel54.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 206.0!)
        XrLabel54.Name = "XrLabel54"
        XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel54.SizeF = New System.Drawing.SizeF(56.00006!, 24.0!)
        XrLabel54.StylePriority.UseBorders = False
        XrLabel54.StylePriority.UseFont = False
        XrLabel54.StylePriority.UseTextAlignment = False
        XrLabel54.Text = "Signature:"
        XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel56.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 186.0!)
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel56.SizeF = New System.Drawing.SizeF(358.0883!, 12.91625!)
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.Text = "For the INSPECTION, TESTING AND ASSESSMENT of the report:"
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel71.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        XrLabel71.ForeColor = System.Drawing.Color.White
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel71.SizeF = New System.Drawing.SizeF(242.0!, 22.99995!)
        XrLabel71.StylePriority.UseBackColor = False
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseForeColor = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "SECTION G. DECLARATION"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.Font = New System.Drawing.Font("Arial", 8.0!)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.3526!, 24.0!)
        XrLabel49.Multiline = True
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(733.6879!, 68.00003!)
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.Text = resources.GetString("XrLabel49.Text")
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomJustify
        Status.Name = "Status"
        Status.Type = GetType(Boolean)
        Status.ValueInfo = "False"
        Status.Visible = False
        ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.ElectricalInstallationConditionReport)
        ObjectDataSource1.Name = "ObjectDataSource1"
        XrLabelLim1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabelLim1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabelLim1.LocationFloat = New DevExpress.Utils.PointFloat(417.9997!, 95.99997!)
        XrLabelLim1.Name = "XrLabelLim1"
        XrLabelLim1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabelLim1.SizeF = New System.Drawing.SizeF(316.0!, 18.99999!)
        XrLabelLim1.StylePriority.UseBorders = False
        XrLabelLim1.StylePriority.UseFont = False
        XrLabelLim1.StylePriority.UseTextAlignment = False
        XrLabelLim1.Text = "Limitations details are attached"
        XrLabelLim1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabelLim2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabelLim2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        XrLabelLim2.LocationFloat = New DevExpress.Utils.PointFloat(417.9997!, 183.9999!)
        XrLabelLim2.Name = "XrLabelLim2"
        XrLabelLim2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabelLim2.SizeF = New System.Drawing.SizeF(317.9997!, 18.99992!)
        XrLabelLim2.StylePriority.UseBorders = False
        XrLabelLim2.StylePriority.UseFont = False
        XrLabelLim2.StylePriority.UseTextAlignment = False
        XrLabelLim2.Text = "Limitations details are attached"
        XrLabelLim2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        LimDetails.Name = "LimDetails"
        LimDetails.Type = GetType(Boolean)
        LimDetails.ValueInfo = "False"
        LimDetails.Visible = False
        '
        'EICR_Report_17
        '
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, DetailReport, DetailReport1, DetailReport2})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {ObjectDataSource1})
        DataSource = ObjectDataSource1
        Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Margins = New DevExpress.Drawing.DXMargins(38, 41, 30, 37)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Color, Status, DBs, DB_Pages, LimDetails})
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        SnapGridSize = 2.0!
        SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Title, FieldCaption, PageInfo, DataField})
        TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Version = "17.2"
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
