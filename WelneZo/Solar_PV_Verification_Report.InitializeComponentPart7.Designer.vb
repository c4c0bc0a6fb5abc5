Partial Class Solar_PV_Verification_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        XrLabel144.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel144.SizeF = New System.Drawing.SizeF(223.8661!, 47.66895!)
        XrLabel144.StylePriority.UseBackColor = False
        XrLabel144.StylePriority.UseBorders = False
        XrLabel144.StylePriority.UseFont = False
        XrLabel144.StylePriority.UseTextAlignment = False
        XrLabel144.Text = "Town"
        XrLabel144.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel145
        '
        XrLabel145.BackColor = System.Drawing.Color.White
        XrLabel145.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel145.CanGrow = False
        XrLabel145.Dpi = 254.0!
        XrLabel145.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Client_name_Detail]")})
        XrLabel145.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel145.LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 115.4787!)
        XrLabel145.Multiline = True
        XrLabel145.Name = "XrLabel145"
        XrLabel145.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel145.SizeF = New System.Drawing.SizeF(955.9894!, 54.58679!)
        XrLabel145.StylePriority.UseBackColor = False
        XrLabel145.StylePriority.UseBorders = False
        XrLabel145.StylePriority.UseFont = False
        XrLabel145.StylePriority.UseTextAlignment = False
        XrLabel145.Text = "No"
        XrLabel145.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel165
        '
        XrLabel165.BackColor = System.Drawing.Color.White
        XrLabel165.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel165.CanGrow = False
        XrLabel165.Dpi = 254.0!
        XrLabel165.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Telephone_Detail]")})
        XrLabel165.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel165.LocationFloat = New DevExpress.Utils.PointFloat(491.9637!, 372.3806!)
        XrLabel165.Multiline = True
        XrLabel165.Name = "XrLabel165"
        XrLabel165.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel165.SizeF = New System.Drawing.SizeF(492.888!, 50.48291!)
        XrLabel165.StylePriority.UseBackColor = False
        XrLabel165.StylePriority.UseBorders = False
        XrLabel165.StylePriority.UseFont = False
        XrLabel165.StylePriority.UseTextAlignment = False
        XrLabel165.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel166
        '
        XrLabel166.BackColor = System.Drawing.Color.White
        XrLabel166.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel166.CanGrow = False
        XrLabel166.Dpi = 254.0!
        XrLabel166.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Postcode_Detail]")})
        XrLabel166.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel166.LocationFloat = New DevExpress.Utils.PointFloat(23.45658!, 372.3804!)
        XrLabel166.Multiline = True
        XrLabel166.Name = "XrLabel166"
        XrLabel166.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel166.SizeF = New System.Drawing.SizeF(454.4052!, 50.48291!)
        XrLabel166.StylePriority.UseBackColor = False
        XrLabel166.StylePriority.UseBorders = False
        XrLabel166.StylePriority.UseFont = False
        XrLabel166.StylePriority.UseTextAlignment = False
        XrLabel166.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel167
        '
        XrLabel167.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrLabel167.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel167.CanGrow = False
        XrLabel167.Dpi = 254.0!
        XrLabel167.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel167.LocationFloat = New DevExpress.Utils.PointFloat(491.9637!, 311.4823!)
        XrLabel167.Multiline = True
        XrLabel167.Name = "XrLabel167"
        XrLabel167.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel167.SizeF = New System.Drawing.SizeF(198.0919!, 60.89825!)
        XrLabel167.StylePriority.UseBackColor = False
        XrLabel167.StylePriority.UseBorders = False
        XrLabel167.StylePriority.UseFont = False
        XrLabel167.StylePriority.UseTextAlignment = False
        XrLabel167.Text = "Telephone"
        XrLabel167.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel168
        '
        XrLabel168.BackColor = System.Drawing.Color.White
        XrLabel168.CanGrow = False
        XrLabel168.Dpi = 254.0!
        XrLabel168.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Town_Detail]")})
        XrLabel168.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel168.LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 242.4787!)
        XrLabel168.Multiline = True
        XrLabel168.Name = "XrLabel168"
        XrLabel168.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel168.SizeF = New System.Drawing.SizeF(955.9891!, 50.48291!)
        XrLabel168.StylePriority.UseBackColor = False
        XrLabel168.StylePriority.UseFont = False
        XrLabel168.StylePriority.UseTextAlignment = False
        XrLabel168.Text = "Module"
        XrLabel168.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomCenter
        '
        'XrLabel169
        '
        XrLabel169.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        XrLabel169.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel169.CanGrow = False
        XrLabel169.Dpi = 254.0!
        XrLabel169.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        XrLabel169.LocationFloat = New DevExpress.Utils.PointFloat(21.99898!, 65.16407!)
        XrLabel169.Multiline = True
        XrLabel169.Name = "XrLabel169"
        XrLabel169.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel169.SizeF = New System.Drawing.SizeF(221.142!, 50.31475!)
        XrLabel169.StylePriority.UseBackColor = False
        XrLabel169.StylePriority.UseBorders = False
        XrLabel169.StylePriority.UseFont = False
        XrLabel169.StylePriority.UseTextAlignment = False
        XrLabel169.Text = "Client name"
        XrLabel169.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel170
        '
        XrLabel170.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        XrLabel170.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel170.Dpi = 254.0!
        XrLabel170.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel170.ForeColor = System.Drawing.Color.White
        XrLabel170.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrLabel170.Name = "XrLabel170"
        XrLabel170.Padding = New DevExpress.XtraPrinting.PaddingInfo(5, 5, 0, 0, 254.0!)
        XrLabel170.SizeF = New System.Drawing.SizeF(1904.0!, 58.41968!)
        XrLabel170.StylePriority.UseBackColor = False
        XrLabel170.StylePriority.UseBorders = False
        XrLabel170.StylePriority.UseFont = False
        XrLabel170.StylePriority.UseForeColor = False
        XrLabel170.StylePriority.UseTextAlignment = False
        XrLabel170.Text = "DETAILS OF THE CLIENT/ DETAILS OF THE SSEG OWNER"
        XrLabel170.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'Solar_PV_Verification_Report
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.TopMargin, Me.BottomMargin, Me.Detail, Me.DetailReport, Me.ReportFooter})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Dpi = 254.0!
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Margins = New DevExpress.Drawing.DXMargins(64.0!, 127.0!, 26.45833!, 383.1697!)
        Me.PageHeight = 2970
        Me.PageWidth = 2100
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.ParameterPanelLayoutItems.AddRange(New DevExpress.XtraReports.Parameters.ParameterPanelLayoutItem() {New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.Color, DevExpress.XtraReports.Parameters.Orientation.Horizontal)})
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color})
        Me.ReportUnit = DevExpress.XtraReports.UI.ReportUnit.TenthsOfAMillimeter
        Me.SnapGridSize = 25.0!
        Me.Version = "24.1"
        CType(XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub

End Class
