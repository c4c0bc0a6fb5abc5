Imports DevExpress.XtraReports.UI
Partial Public Class FireAlarm3_Design_Report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(700.0!, 32.0!)
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "The system incorporates automatic fire detectors, and account has been taken of r" &
    "easonably foreseeable causes of unwanted alarms, particularly in the selection an" &
    "d siting of detectors" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        CType(Me.XrLabel53, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel97.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SystemLimitation_IsManual_tick]")})
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(3.999996!, 62.00002!)
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel97"
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(34.0!, 22.99994!)
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "XrLabel5"
        CType(Me.XrLabel97, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(42.00001!, 62.00002!)
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel99"
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(700.0!, 23.99994!)
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "The system is manual. Type and siting of manual call points takes account of the " &
    "guidance contained in Section 3 of BS 5839-1:2017"
        CType(Me.XrLabel99, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(1.999998!, 26.00008!)
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel101"
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(744.0!, 31.99994!)
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Measures incorporated to limit false alarms. Account has been taken of the guidan" &
    "ce contained in Section 3 of BS 5839-1:2017 and, more specifically:"
        CType(Me.XrLabel101, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).ForeColor = System.Drawing.Color.White
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel103"
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(747.0!, 23.0!)
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).StylePriority.UseForeColor = False
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "LIMITATIONS OF FALSE ALARMS"
        CType(Me.XrLabel103, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel25, Me.XrLabel28, Me.XrLabel29})
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).Name = "XrPanel8"
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(748.0!, 102.0!)
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrPanel8, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel25.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DescriptionOfAreasProtected]")})
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(10.00004!, 50.08325!)
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel25"
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(731.6479!, 45.91675!)
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel25, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).ForeColor = System.Drawing.Color.White
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel28"
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(747.0!, 23.0!)
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBackColor = False
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).StylePriority.UseForeColor = False
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "DESCRIPTION OF AREAS PROTECTED"
        CType(Me.XrLabel28, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).Borders = DevExpress.XtraPrinting.BorderSide.None
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).Font = New DevExpress.Drawing.DXFont("Arial", 8.25!)
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).LocationFloat = New DevExpress.Utils.PointFloat(10.00001!, 27.08333!)
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).Name = "XrLabel29"
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).SizeF = New System.Drawing.SizeF(729.9999!, 23.0!)
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).StylePriority.UseBorders = False
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).StylePriority.UseFont = False
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).StylePriority.UseTextAlignment = False
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRFieldEmbeddableControl).Text = "Brief description of areas protected (not applicable for Category M, L1 or P1 sys" &
    "tem):"
        CType(Me.XrLabel29, DevExpress.XtraReports.UI.XRControl).TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'ObjectDataSource1
        '
        Me.ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.FireAlarm3_Design)
        Me.ObjectDataSource1.Name = "ObjectDataSource1"
        '
        'FireAlarm3_Design_Report
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.DetailReport})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Margins = New DevExpress.Drawing.DXMargins(39.0!, 40.0!, 26.0!, 37.0!)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color})
        Me.SnapGridSize = 2.0!
        Me.SnapGridStepCount = 1
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGrid
        Me.Version = "24.1"
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
