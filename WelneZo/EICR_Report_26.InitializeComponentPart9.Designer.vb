Partial Class EICR_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EICR_Report_26))
        XrLabel50.StylePriority.UseTextAlignment = False
        XrLabel50.Text = "Name:"
        XrLabel50.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_InspectionName]")})
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(64.00001!, 234.0!)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel51.SizeF = New System.Drawing.SizeF(300.0!, 19.99945!)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel51.TextFormatString = "{0}"
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(6.0!, 282.0001!)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel52.SizeF = New System.Drawing.SizeF(35.97551!, 19.99953!)
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = "Date:"
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabel53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel53.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_G_InspectionDateReport]")})
        XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(63.99995!, 282.0!)
        XrLabel53.Name = "XrLabel53"
        XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel53.SizeF = New System.Drawing.SizeF(300.0001!, 19.99966!)
        XrLabel53.StylePriority.UseBackColor = False
        XrLabel53.StylePriority.UseBorders = False
        XrLabel53.StylePriority.UseFont = False
        XrLabel53.StylePriority.UseTextAlignment = False
        XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrLabel54.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(5.999998!, 206.0!)
        XrLabel54.Name = "XrLabel54"
        XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel54.SizeF = New System.Drawing.SizeF(56.00006!, 24.0!)
        XrLabel54.StylePriority.UseBorders = False
        XrLabel54.StylePriority.UseFont = False
        XrLabel54.StylePriority.UseTextAlignment = False
        XrLabel54.Text = "Signature:"
        XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 186.0!)
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel56.SizeF = New System.Drawing.SizeF(358.0883!, 12.91625!)
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.Text = "For the INSPECTION, TESTING AND ASSESSMENT of the report:"
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrLabel71.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel71.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel71.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel71.ForeColor = System.Drawing.Color.White
        XrLabel71.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel71.Name = "XrLabel71"
        XrLabel71.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel71.SizeF = New System.Drawing.SizeF(747.0516!, 22.99995!)
        XrLabel71.StylePriority.UseBackColor = False
        XrLabel71.StylePriority.UseBorders = False
        XrLabel71.StylePriority.UseFont = False
        XrLabel71.StylePriority.UseForeColor = False
        XrLabel71.StylePriority.UseTextAlignment = False
        XrLabel71.Text = "SECTION F. DECLARATION"
        XrLabel71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrLabel49.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel49.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        XrLabel49.LocationFloat = New DevExpress.Utils.PointFloat(10.3526!, 24.0!)
        XrLabel49.Multiline = True
        XrLabel49.Name = "XrLabel49"
        XrLabel49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel49.SizeF = New System.Drawing.SizeF(733.6879!, 68.00003!)
        XrLabel49.StylePriority.UseBorders = False
        XrLabel49.StylePriority.UseFont = False
        XrLabel49.StylePriority.UseTextAlignment = False
        XrLabel49.Text = resources.GetString("XrLabel49.Text")
        XrLabel49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel244.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel244.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        XrLabel244.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel244.ForeColor = System.Drawing.Color.White
        XrLabel244.LocationFloat = New DevExpress.Utils.PointFloat(0.0006887647!, 314.0!)
        XrLabel244.Multiline = True
        XrLabel244.Name = "XrLabel244"
        XrLabel244.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel244.SizeF = New System.Drawing.SizeF(747.9999!, 23.0!)
        XrLabel244.StylePriority.UseBackColor = False
        XrLabel244.StylePriority.UseBorders = False
        XrLabel244.StylePriority.UseFont = False
        XrLabel244.StylePriority.UseForeColor = False
        XrLabel244.StylePriority.UseTextAlignment = False
        XrLabel244.Text = "SECTION G. OBSERVATIONS"
        XrLabel244.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Status.Name = "Status"
        Status.Type = GetType(Boolean)
        Status.ValueInfo = "False"
        Status.Visible = False
        LimDetails.Name = "LimDetails"
        LimDetails.Type = GetType(Boolean)
        LimDetails.ValueInfo = "False"
        LimDetails.Visible = False
        ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.ElectricalInstallationConditionReport)
        ObjectDataSource1.Name = "ObjectDataSource1"
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.DetailReport, Me.DetailReport1, Me.DetailReport2})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.Margins = New DevExpress.Drawing.DXMargins(38.0!, 41.0!, 30.0!, 37.34257!)
        Me.PageHeightF = 1169.291!
        Me.PageWidthF = 826.7717!
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color, Me.Status, Me.DBs, Me.DB_Pages, Me.LimDetails})
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 2.0!
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapLines
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.Version = "25.1"
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
