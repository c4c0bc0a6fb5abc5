Partial Class MW_Report_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponentPart6()
    '
    'XrPanel1
    '
    Me.XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
    Me.XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.All
    Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel66, Me.XrLabel67, Me.XrLabel22, Me.XrLabel23, Me.XrLabel17, Me.XrLabel16, Me.XrLabel14, Me.XrLabel15, Me.XrLabel12, Me.XrLabel13, Me.XrLabel10, Me.XrLabel11, Me.XrLabel7, Me.XrLabel8, Me.XrLabel9, Me.XrLabel4, Me.XrLabel5, Me.XrLabel3, Me.XrLabel2, Me.XrLabel1, Me.XrLabel6})
    Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 65.00002!)
    Me.XrPanel1.Name = "XrPanel1"
    Me.XrPanel1.SizeF = New System.Drawing.SizeF(748.0!, 236.9999!)
    Me.XrPanel1.StylePriority.UseBackColor = False
    Me.XrPanel1.StylePriority.UseBorders = False
    '
    'XrLabel66
    '
    Me.XrLabel66.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel66.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PermittedExceptions]")})
    Me.XrLabel66.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(266.0001!, 151.0!)
    Me.XrLabel66.Multiline = True
    Me.XrLabel66.Name = "XrLabel66"
    Me.XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel66.SizeF = New System.Drawing.SizeF(476.0061!, 28.00017!)
    Me.XrLabel66.StylePriority.UseBackColor = False
    Me.XrLabel66.StylePriority.UseBorders = False
    Me.XrLabel66.StylePriority.UseFont = False
    Me.XrLabel66.StylePriority.UseTextAlignment = False
    Me.XrLabel66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel67
    '
    Me.XrLabel67.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel67.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel67.LocationFloat = New DevExpress.Utils.PointFloat(6.000133!, 151.0!)
    Me.XrLabel67.Multiline = True
    Me.XrLabel67.Name = "XrLabel67"
    Me.XrLabel67.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel67.SizeF = New System.Drawing.SizeF(258.0001!, 26.0002!)
    Me.XrLabel67.StylePriority.UseBorders = False
    Me.XrLabel67.StylePriority.UseFont = False
    Me.XrLabel67.StylePriority.UseTextAlignment = False
    Me.XrLabel67.Text = "Details of permitted exceptions (Reg. 411.3.3)."
    Me.XrLabel67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel22
    '
    Me.XrLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel22.Borders = DevExpress.XtraPrinting.BorderSide.All
    Me.XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RiskAssesmentReport]")})
    Me.XrLabel22.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 9.75!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
    Me.XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(708.0063!, 213.0!)
    Me.XrLabel22.Name = "XrLabel22"
    Me.XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel22.SizeF = New System.Drawing.SizeF(33.99323!, 21.99994!)
    Me.XrLabel22.StylePriority.UseBackColor = False
    Me.XrLabel22.StylePriority.UseBorders = False
    Me.XrLabel22.StylePriority.UseFont = False
    Me.XrLabel22.StylePriority.UseTextAlignment = False
    Me.XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
    '
    'XrLabel23
    '
    Me.XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(328.0!, 212.9999!)
    Me.XrLabel23.Name = "XrLabel23"
    Me.XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel23.SizeF = New System.Drawing.SizeF(377.9999!, 21.99985!)
    Me.XrLabel23.StylePriority.UseBorders = False
    Me.XrLabel23.StylePriority.UseFont = False
    Me.XrLabel23.StylePriority.UseTextAlignment = False
    Me.XrLabel23.Text = "Where applicable, risk assessment(s) must be attached to this Certificate:"
    Me.XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
    '
    'XrLabel17
    '
    Me.XrLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Date_CompletedReport]")})
    Me.XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(159.152!, 212.9999!)
    Me.XrLabel17.Name = "XrLabel17"
    Me.XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel17.SizeF = New System.Drawing.SizeF(106.8511!, 21.99982!)
    Me.XrLabel17.StylePriority.UseBackColor = False
    Me.XrLabel17.StylePriority.UseBorders = False
    Me.XrLabel17.StylePriority.UseFont = False
    Me.XrLabel17.StylePriority.UseTextAlignment = False
    Me.XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
    '
    'XrLabel16
    '
    Me.XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(5.999883!, 212.9999!)
    Me.XrLabel16.Name = "XrLabel16"
    Me.XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel16.SizeF = New System.Drawing.SizeF(152.0001!, 21.99979!)
    Me.XrLabel16.StylePriority.UseBorders = False
    Me.XrLabel16.StylePriority.UseFont = False
    Me.XrLabel16.StylePriority.UseTextAlignment = False
    Me.XrLabel16.Text = "Date minor works completed:"
    Me.XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
    '
    'XrLabel14
    '
    Me.XrLabel14.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel14.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(5.999883!, 183.0!)
    Me.XrLabel14.Multiline = True
    Me.XrLabel14.Name = "XrLabel14"
    Me.XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel14.SizeF = New System.Drawing.SizeF(258.0001!, 26.00026!)
    Me.XrLabel14.StylePriority.UseBorders = False
    Me.XrLabel14.StylePriority.UseFont = False
    Me.XrLabel14.StylePriority.UseTextAlignment = False
    Me.XrLabel14.Text = "Comments on (including any defects observed in) the existing installation (Reg. 6" &
    "44.1.2):"
    Me.XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel15
    '
    Me.XrLabel15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel15.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CommentsOnExisting]")})
    Me.XrLabel15.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(266.0!, 182.9998!)
    Me.XrLabel15.Multiline = True
    Me.XrLabel15.Name = "XrLabel15"
    Me.XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel15.SizeF = New System.Drawing.SizeF(476.0061!, 28.00017!)
    Me.XrLabel15.StylePriority.UseBackColor = False
    Me.XrLabel15.StylePriority.UseBorders = False
    Me.XrLabel15.StylePriority.UseFont = False
    Me.XrLabel15.StylePriority.UseTextAlignment = False
    Me.XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel12
    '
    Me.XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(5.999882!, 107.0!)
    Me.XrLabel12.Multiline = True
    Me.XrLabel12.Name = "XrLabel12"
    Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel12.SizeF = New System.Drawing.SizeF(258.0001!, 38.99988!)
    Me.XrLabel12.StylePriority.UseBorders = False
    Me.XrLabel12.StylePriority.UseFont = False
    Me.XrLabel12.StylePriority.UseTextAlignment = False
    Me.XrLabel12.Text = "Details of departures, if any, from " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "BS 7671:2024 for the circuit altered " &
    "or extended (Reg. 120.3, 133.1.3 and 133.5):"
    Me.XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel13
    '
    Me.XrLabel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel13.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DetailsOfDepartures]")})
    Me.XrLabel13.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(266.0!, 107.0!)
    Me.XrLabel13.Multiline = True
    Me.XrLabel13.Name = "XrLabel13"
    Me.XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel13.SizeF = New System.Drawing.SizeF(476.0063!, 39.99997!)
    Me.XrLabel13.StylePriority.UseBackColor = False
    Me.XrLabel13.StylePriority.UseBorders = False
    Me.XrLabel13.StylePriority.UseFont = False
    Me.XrLabel13.StylePriority.UseTextAlignment = False
    Me.XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel10
    '
    Me.XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(6.00001!, 76.99998!)
    Me.XrLabel10.Name = "XrLabel10"
    Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel10.SizeF = New System.Drawing.SizeF(160.0!, 23.99982!)
    Me.XrLabel10.StylePriority.UseBorders = False
    Me.XrLabel10.StylePriority.UseFont = False
    Me.XrLabel10.StylePriority.UseTextAlignment = False
    Me.XrLabel10.Text = "Description of the minor works:"
    Me.XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel11
    '
    Me.XrLabel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DescriptionOfTheMinorWork]")})
    Me.XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(168.0!, 77.00005!)
    Me.XrLabel11.Multiline = True
    Me.XrLabel11.Name = "XrLabel11"
    Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel11.SizeF = New System.Drawing.SizeF(574.0063!, 26.99976!)
    Me.XrLabel11.StylePriority.UseBackColor = False
    Me.XrLabel11.StylePriority.UseBorders = False
    Me.XrLabel11.StylePriority.UseFont = False
    Me.XrLabel11.StylePriority.UseTextAlignment = False
    Me.XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel7
    '
    Me.XrLabel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationPostCode]")})
    Me.XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(679.2365!, 54.99998!)
    Me.XrLabel7.Name = "XrLabel7"
    Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel7.SizeF = New System.Drawing.SizeF(62.76343!, 18.99999!)
    Me.XrLabel7.StylePriority.UseBackColor = False
    Me.XrLabel7.StylePriority.UseBorders = False
    Me.XrLabel7.StylePriority.UseFont = False
    Me.XrLabel7.StylePriority.UseTextAlignment = False
    Me.XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
    '
    'XrLabel8
    '
    Me.XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(378.0!, 26.99998!)
    Me.XrLabel8.Multiline = True
    Me.XrLabel8.Name = "XrLabel8"
    Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel8.SizeF = New System.Drawing.SizeF(58.00006!, 46.91679!)
    Me.XrLabel8.StylePriority.UseBorders = False
    Me.XrLabel8.StylePriority.UseFont = False
    Me.XrLabel8.StylePriority.UseTextAlignment = False
    Me.XrLabel8.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address:"
    Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel9
    '
    Me.XrLabel9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(617.9999!, 54.99998!)
    Me.XrLabel9.Name = "XrLabel9"
    Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel9.SizeF = New System.Drawing.SizeF(61.23651!, 19.00002!)
    Me.XrLabel9.StylePriority.UseBackColor = False
    Me.XrLabel9.StylePriority.UseBorders = False
    Me.XrLabel9.StylePriority.UseFont = False
    Me.XrLabel9.StylePriority.UseTextAlignment = False
    Me.XrLabel9.Text = "Postcode:"
    Me.XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
    '
    'XrLabel4
    '
    Me.XrLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(240.0!, 54.99995!)
    Me.XrLabel4.Name = "XrLabel4"
    Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel4.SizeF = New System.Drawing.SizeF(61.23651!, 19.00002!)
    Me.XrLabel4.StylePriority.UseBackColor = False
    Me.XrLabel4.StylePriority.UseBorders = False
    Me.XrLabel4.StylePriority.UseFont = False
    Me.XrLabel4.StylePriority.UseTextAlignment = False
    Me.XrLabel4.Text = "Postcode:"
    Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
    '
    'XrLabel5
    '
    Me.XrLabel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ClientPostCode]")})
    Me.XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(301.2366!, 54.99995!)
    Me.XrLabel5.Name = "XrLabel5"
    Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel5.SizeF = New System.Drawing.SizeF(62.76343!, 18.99999!)
    Me.XrLabel5.StylePriority.UseBackColor = False
    Me.XrLabel5.StylePriority.UseBorders = False
    Me.XrLabel5.StylePriority.UseFont = False
    Me.XrLabel5.StylePriority.UseTextAlignment = False
    Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
    '
    'XrLabel3
    '
    Me.XrLabel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
    Me.XrLabel3.ForeColor = System.Drawing.Color.White
    Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
    Me.XrLabel3.Name = "XrLabel3"
    Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel3.SizeF = New System.Drawing.SizeF(748.0002!, 23.0!)
    Me.XrLabel3.StylePriority.UseBackColor = False
    Me.XrLabel3.StylePriority.UseBorders = False
    Me.XrLabel3.StylePriority.UseFont = False
    Me.XrLabel3.StylePriority.UseForeColor = False
    Me.XrLabel3.StylePriority.UseTextAlignment = False
    Me.XrLabel3.Text = "PART1: DESCRIPTION OF THE MINOR WORKS"
    Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
    '
    'XrLabel2
    '
    Me.XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(6.000027!, 26.00002!)
    Me.XrLabel2.Multiline = True
    Me.XrLabel2.Name = "XrLabel2"
    Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel2.SizeF = New System.Drawing.SizeF(51.99998!, 47.91676!)
    Me.XrLabel2.StylePriority.UseBorders = False
    Me.XrLabel2.StylePriority.UseFont = False
    Me.XrLabel2.StylePriority.UseTextAlignment = False
    Me.XrLabel2.Text = "Client" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "address:"
    Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel1
    '
    Me.XrLabel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ClientAddress]")})
    Me.XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(58.00001!, 26.00002!)
    Me.XrLabel1.Multiline = True
    Me.XrLabel1.Name = "XrLabel1"
    Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel1.SizeF = New System.Drawing.SizeF(307.0524!, 47.91676!)
    Me.XrLabel1.StylePriority.UseBackColor = False
    Me.XrLabel1.StylePriority.UseBorders = False
    Me.XrLabel1.StylePriority.UseFont = False
    Me.XrLabel1.StylePriority.UseTextAlignment = False
    Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel6
    '
    Me.XrLabel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddress]")})
    Me.XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(436.0001!, 26.99998!)
    Me.XrLabel6.Multiline = True
    Me.XrLabel6.Name = "XrLabel6"
    Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel6.SizeF = New System.Drawing.SizeF(307.0526!, 46.91679!)
    Me.XrLabel6.StylePriority.UseBackColor = False
    Me.XrLabel6.StylePriority.UseBorders = False
    Me.XrLabel6.StylePriority.UseFont = False
    Me.XrLabel6.StylePriority.UseTextAlignment = False
    Me.XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'TopMargin
    '
    Me.TopMargin.HeightF = 30.0!
    Me.TopMargin.Name = "TopMargin"
    Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
    Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'BottomMargin
    '
    Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel89, Me.XrPageInfo1})
    Me.BottomMargin.HeightF = 37.0!
    Me.BottomMargin.Name = "BottomMargin"
    Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
    Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
    '
    'XrLabel89
    '
    Me.XrLabel89.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.XrLabel89.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrLabel89.LocationFloat = New DevExpress.Utils.PointFloat(0.0002456434!, 1.999999!)
    Me.XrLabel89.Name = "XrLabel89"
    Me.XrLabel89.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrLabel89.SizeF = New System.Drawing.SizeF(439.9999!, 14.99988!)
    Me.XrLabel89.StylePriority.UseBorders = False
    Me.XrLabel89.StylePriority.UseFont = False
    Me.XrLabel89.StylePriority.UseTextAlignment = False
    Me.XrLabel89.Text = "This form is based on the model shown in BS 7671:2018+Amendment 4:2026"
    Me.XrLabel89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
    '
    'XrPageInfo1
    '
    Me.XrPageInfo1.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
    Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(646.6883!, 1.999999!)
    Me.XrPageInfo1.Name = "XrPageInfo1"
    Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(100.0!, 14.99976!)
    Me.XrPageInfo1.StylePriority.UseFont = False
    Me.XrPageInfo1.StylePriority.UseTextAlignment = False
    Me.XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
    Me.XrPageInfo1.Visible = False
    '
    'Title
    '
    Me.Title.BackColor = System.Drawing.Color.Transparent
    Me.Title.BorderColor = System.Drawing.Color.Black
    Me.Title.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.Title.BorderWidth = 1.0!
    Me.Title.Font = New DevExpress.Drawing.DXFont("Times New Roman", 20.0!, DevExpress.Drawing.DXFontStyle.Bold)
    Me.Title.ForeColor = System.Drawing.Color.Maroon
    Me.Title.Name = "Title"
    '
    'FieldCaption
    '
    Me.FieldCaption.BackColor = System.Drawing.Color.Transparent
    Me.FieldCaption.BorderColor = System.Drawing.Color.Black
    Me.FieldCaption.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.FieldCaption.BorderWidth = 1.0!
    Me.FieldCaption.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
    Me.FieldCaption.ForeColor = System.Drawing.Color.Maroon
    Me.FieldCaption.Name = "FieldCaption"
    '
    'PageInfo
    '
    Me.PageInfo.BackColor = System.Drawing.Color.Transparent
    Me.PageInfo.BorderColor = System.Drawing.Color.Black
    Me.PageInfo.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.PageInfo.BorderWidth = 1.0!
    Me.PageInfo.Font = New DevExpress.Drawing.DXFont("Times New Roman", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
    Me.PageInfo.ForeColor = System.Drawing.Color.Black
    Me.PageInfo.Name = "PageInfo"
    '
    'DataField
    '
    Me.DataField.BackColor = System.Drawing.Color.Transparent
    Me.DataField.BorderColor = System.Drawing.Color.Black
    Me.DataField.Borders = DevExpress.XtraPrinting.BorderSide.None
    Me.DataField.BorderWidth = 1.0!
    Me.DataField.Font = New DevExpress.Drawing.DXFont("Times New Roman", 10.0!)
    Me.DataField.ForeColor = System.Drawing.Color.Black
    Me.DataField.Name = "DataField"
    Me.DataField.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
    '
    'Color
    '
    Me.Color.Description = "Color"
    Me.Color.Name = "Color"
    Me.Color.Type = GetType(Integer)
    Me.Color.ValueInfo = "0"
    Me.Color.Visible = False
    '
    'UseReview
    '
    Me.UseReview.Name = "UseReview"
    Me.UseReview.Type = GetType(Boolean)
    Me.UseReview.ValueInfo = "False"
    Me.UseReview.Visible = False
    '
    'ObjectDataSource1
    '
    Me.ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.MinorWorksCertificate_22)
    Me.ObjectDataSource1.Name = "ObjectDataSource1"
    '
    'MW_Report_26
    '
    Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin})
    Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
    Me.DataSource = Me.ObjectDataSource1
    Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
    Me.Margins = New DevExpress.Drawing.DXMargins(38.0!, 40.0!, 30.0!, 37.0!)
    Me.PageHeight = 1169
    Me.PageWidth = 827
    Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
    Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color, Me.UseReview})
    Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
    Me.SnapGridSize = 2.0!
    Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
    Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
    Me.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
    Me.Version = "24.1"
    CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
  End Sub

End Class
