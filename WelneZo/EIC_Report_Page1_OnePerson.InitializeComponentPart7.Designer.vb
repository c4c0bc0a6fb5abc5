Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraReports.Parameters
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon

Partial Public Class EIC_Report_Page1_OnePerson
    Inherits DevExpress.XtraReports.UI.XtraReport


    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Dim ObjectConstructorInfo1 As DevExpress.DataAccess.ObjectBinding.ObjectConstructorInfo = New DevExpress.DataAccess.ObjectBinding.ObjectConstructorInfo()
        Me.XrLabel203.StylePriority.UseFont = False
        Me.XrLabel203.StylePriority.UseTextAlignment = False
        Me.XrLabel203.Text = "Type (e.g rod(s)," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "tape etc):"
        Me.XrLabel203.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel204.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel204.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel204.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_EarthElectrodeType]")})
        Me.XrLabel204.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel204.LocationFloat = New DevExpress.Utils.PointFloat(247.9996!, 64.08335!)
        Me.XrLabel204.Name = "XrLabel204"
        Me.XrLabel204.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel204.SizeF = New System.Drawing.SizeF(134.0001!, 15.91666!)
        Me.XrLabel204.StylePriority.UseBackColor = False
        Me.XrLabel204.StylePriority.UseBorders = False
        Me.XrLabel204.StylePriority.UseFont = False
        Me.XrLabel204.StylePriority.UseTextAlignment = False
        Me.XrLabel204.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel202.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel202.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel202.LocationFloat = New DevExpress.Utils.PointFloat(151.9997!, 26.00004!)
        Me.XrLabel202.Multiline = True
        Me.XrLabel202.Name = "XrLabel202"
        Me.XrLabel202.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel202.SizeF = New System.Drawing.SizeF(589.9999!, 18.00001!)
        Me.XrLabel202.StylePriority.UseBorders = False
        Me.XrLabel202.StylePriority.UseFont = False
        Me.XrLabel202.StylePriority.UseTextAlignment = False
        Me.XrLabel202.Text = "Details of Installation Earth Electrode (where applicable)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel202.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLine5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine5.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine5.LocationFloat = New DevExpress.Utils.PointFloat(1.999626!, 110.0!)
        Me.XrLine5.Name = "XrLine5"
        Me.XrLine5.SizeF = New System.Drawing.SizeF(744.0001!, 4.000015!)
        Me.XrLine5.StylePriority.UseBorders = False
        Me.XrLine5.StylePriority.UseForeColor = False
        Me.XrLabel200.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel200.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel200.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MeansOfEarthing_EarthingElectrode_Result]")})
        Me.XrLabel200.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel200.LocationFloat = New DevExpress.Utils.PointFloat(93.99959!, 92.08345!)
        Me.XrLabel200.Name = "XrLabel200"
        Me.XrLabel200.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel200.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel200.StylePriority.UseBackColor = False
        Me.XrLabel200.StylePriority.UseBorders = False
        Me.XrLabel200.StylePriority.UseFont = False
        Me.XrLabel200.StylePriority.UseTextAlignment = False
        Me.XrLabel200.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel201.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel201.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel201.LocationFloat = New DevExpress.Utils.PointFloat(1.99963!, 80.0001!)
        Me.XrLabel201.Multiline = True
        Me.XrLabel201.Name = "XrLabel201"
        Me.XrLabel201.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel201.SizeF = New System.Drawing.SizeF(91.99995!, 28.00007!)
        Me.XrLabel201.StylePriority.UseBorders = False
        Me.XrLabel201.StylePriority.UseFont = False
        Me.XrLabel201.StylePriority.UseTextAlignment = False
        Me.XrLabel201.Text = "Installation" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "earth electrode:"
        Me.XrLabel201.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLine8.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLine8.ForeColor = System.Drawing.Color.DarkGray
        Me.XrLine8.LineDirection = DevExpress.XtraReports.UI.LineDirection.Vertical
        Me.XrLine8.LocationFloat = New DevExpress.Utils.PointFloat(137.9997!, 22.99977!)
        Me.XrLine8.Name = "XrLine8"
        Me.XrLine8.SizeF = New System.Drawing.SizeF(7.999985!, 87.00029!)
        Me.XrLine8.StylePriority.UseBorders = False
        Me.XrLine8.StylePriority.UseForeColor = False
        Me.XrLabel256.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel256.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel256.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P2_Particulars_MeansOfEarthing_Distributor_Result]")})
        Me.XrLabel256.Font = New System.Drawing.Font("DejaVu Sans", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.XrLabel256.LocationFloat = New DevExpress.Utils.PointFloat(93.99971!, 64.08332!)
        Me.XrLabel256.Name = "XrLabel256"
        Me.XrLabel256.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel256.SizeF = New System.Drawing.SizeF(39.99997!, 15.91669!)
        Me.XrLabel256.StylePriority.UseBackColor = False
        Me.XrLabel256.StylePriority.UseBorders = False
        Me.XrLabel256.StylePriority.UseFont = False
        Me.XrLabel256.StylePriority.UseTextAlignment = False
        Me.XrLabel256.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel257.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel257.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel257.LocationFloat = New DevExpress.Utils.PointFloat(1.999754!, 51.99997!)
        Me.XrLabel257.Multiline = True
        Me.XrLabel257.Name = "XrLabel257"
        Me.XrLabel257.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel257.SizeF = New System.Drawing.SizeF(91.99995!, 28.00006!)
        Me.XrLabel257.StylePriority.UseBorders = False
        Me.XrLabel257.StylePriority.UseFont = False
        Me.XrLabel257.StylePriority.UseTextAlignment = False
        Me.XrLabel257.Text = "Distributor's" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "facility: "
        Me.XrLabel257.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrLabel258.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel258.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel258.LocationFloat = New DevExpress.Utils.PointFloat(1.999749!, 26.00005!)
        Me.XrLabel258.Name = "XrLabel258"
        Me.XrLabel258.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel258.SizeF = New System.Drawing.SizeF(101.9999!, 17.99998!)
        Me.XrLabel258.StylePriority.UseBorders = False
        Me.XrLabel258.StylePriority.UseFont = False
        Me.XrLabel258.StylePriority.UseTextAlignment = False
        Me.XrLabel258.Text = "Means of Earthing "
        Me.XrLabel258.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel259.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel259.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel259.Font = New DevExpress.Drawing.DXFont("Arial", 10.0!, System.Drawing.FontStyle.Bold)
        Me.XrLabel259.ForeColor = System.Drawing.Color.White
        Me.XrLabel259.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel259.Multiline = True
        Me.XrLabel259.Name = "XrLabel259"
        Me.XrLabel259.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel259.SizeF = New System.Drawing.SizeF(747.9995!, 22.99989!)
        Me.XrLabel259.StylePriority.UseBackColor = False
        Me.XrLabel259.StylePriority.UseBorders = False
        Me.XrLabel259.StylePriority.UseFont = False
        Me.XrLabel259.StylePriority.UseForeColor = False
        Me.XrLabel259.StylePriority.UseTextAlignment = False
        Me.XrLabel259.Text = "PARTICULARS OF INSTALLATION REFERRED TO IN THE CERTIFICATE" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel259.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrLabel266.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel266.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel266.LocationFloat = New DevExpress.Utils.PointFloat(295.9997!, 255.7504!)
        Me.XrLabel266.Multiline = True
        Me.XrLabel266.Name = "XrLabel266"
        Me.XrLabel266.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel266.SizeF = New System.Drawing.SizeF(114.0!, 28.00003!)
        Me.XrLabel266.StylePriority.UseBorders = False
        Me.XrLabel266.StylePriority.UseFont = False
        Me.XrLabel266.StylePriority.UseTextAlignment = False
        Me.XrLabel266.Text = "Connection/continuity verified:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.XrLabel266.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2, Me.GroupHeader1})
        Me.DetailReport1.Level = 1
        Me.DetailReport1.Name = "DetailReport1"
        Me.DetailReport1.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBand
        Me.Detail2.BackColor = System.Drawing.Color.Transparent
        Me.Detail2.HeightF = 0.0!
        Me.Detail2.Name = "Detail2"
        Me.Detail2.StylePriority.UseBackColor = False
        Me.GroupHeader1.HeightF = 0.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.StylePriority.UseBackColor = False
        Me.ObjectDataSource1.Constructor = ObjectConstructorInfo1
        Me.ObjectDataSource1.DataSource = GetType(ElectricalOMCommon.ElectricalInstallationCertificate)
        Me.ObjectDataSource1.Name = "ObjectDataSource1"
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.DetailReport, Me.DetailReport1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObjectDataSource1})
        Me.DataSource = Me.ObjectDataSource1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Margins = New DevExpress.Drawing.DXMargins(38, 41, 30, 37)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.Color})
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 2.0!
        Me.SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        Me.StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {Me.Title, Me.FieldCaption, Me.PageInfo, Me.DataField})
        Me.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.Version = "21.2"
        CType(Me.ObjectDataSource1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
    End Sub
End Class
