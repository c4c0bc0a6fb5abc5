<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DiscriminationReport_Old
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow11 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow12 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow13 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell41 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow9 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow10 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell32 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell26 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        DiscriminationReportDataSet1 = New DiscriminationReportDataSet()
        PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        CType(XrTable3, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).BeginInit()
        CType(DiscriminationReportDataSet1, ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel4, XrLabel3, XrLabel5, XrTable3, XrTable2, XrPictureBox2, XrTable1})
        Detail.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Detail.HeightF = 948.9583F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.PageBreak = DevExpress.XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry
        Detail.StylePriority.UseFont = False
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel4
        ' 
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Discrimination].[ZSI]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold Or DevExpress.Drawing.DXFontStyle.Italic)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(0.5127192F, 903.4866F)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New SizeF(756.4875F, 27.13824F)
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "XrLabel4"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BackColor = Color.Silver
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[CalcResults]")})
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0005404155F, 772.1991F)
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New SizeF(756.4876F, 23F)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "Downstream device"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel5
        ' 
        XrLabel5.BackColor = Color.Silver
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Results]")})
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 842.9868F)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel5.SizeF = New SizeF(756.4876F, 23F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "XrLabel5"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTable3
        ' 
        XrTable3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable3.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 865.9866F)
        XrTable3.Name = "XrTable3"
        XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow11, XrTableRow12})
        XrTable3.SizeF = New SizeF(756.4879F, 37.5F)
        XrTable3.StylePriority.UseBorders = False
        XrTable3.StylePriority.UseFont = False
        XrTable3.StylePriority.UseTextAlignment = False
        XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTableRow11
        ' 
        XrTableRow11.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell33, XrTableCell34, XrTableCell35})
        XrTableRow11.Name = "XrTableRow11"
        XrTableRow11.Weight = 1R
        ' 
        ' XrTableCell33
        ' 
        XrTableCell33.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[ResultOvercurrent]")})
        XrTableCell33.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell33.Name = "XrTableCell33"
        XrTableCell33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell33.StylePriority.UseBackColor = False
        XrTableCell33.StylePriority.UseFont = False
        XrTableCell33.Text = "XrTableCell33"
        XrTableCell33.Weight = 0.78981149418982989R
        ' 
        ' XrTableCell34
        ' 
        XrTableCell34.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell34.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[ResultEnergy]")})
        XrTableCell34.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell34.Name = "XrTableCell34"
        XrTableCell34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell34.StylePriority.UseBackColor = False
        XrTableCell34.StylePriority.UseFont = False
        XrTableCell34.Text = "XrTableCell34"
        XrTableCell34.Weight = 1.4211140737777859R
        ' 
        ' XrTableCell35
        ' 
        XrTableCell35.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[ResultEarthFault]")})
        XrTableCell35.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell35.Name = "XrTableCell35"
        XrTableCell35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell35.StylePriority.UseBackColor = False
        XrTableCell35.StylePriority.UseFont = False
        XrTableCell35.Text = "XrTableCell35"
        XrTableCell35.Weight = 0.78907443203238441R
        ' 
        ' XrTableRow12
        ' 
        XrTableRow12.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell36, XrTableCell37, XrTableCell38})
        XrTableRow12.Name = "XrTableRow12"
        XrTableRow12.Weight = 1R
        ' 
        ' XrTableCell36
        ' 
        XrTableCell36.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ResultTextOvercurrent]")})
        XrTableCell36.Name = "XrTableCell36"
        XrTableCell36.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell36.StylePriority.UsePadding = False
        XrTableCell36.Text = "XrTableCell36"
        XrTableCell36.Weight = 0.78981149418982989R
        ' 
        ' XrTableCell37
        ' 
        XrTableCell37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ResultTextEnergy]")})
        XrTableCell37.Multiline = True
        XrTableCell37.Name = "XrTableCell37"
        XrTableCell37.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell37.StylePriority.UsePadding = False
        XrTableCell37.Text = "XrTableCell37"
        XrTableCell37.Weight = 1.4211140737777859R
        ' 
        ' XrTableCell38
        ' 
        XrTableCell38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ResultTextEarthFault]")})
        XrTableCell38.Name = "XrTableCell38"
        XrTableCell38.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell38.StylePriority.UsePadding = False
        XrTableCell38.Text = "XrTableCell38"
        XrTableCell38.Weight = 0.78907443203238441R
        ' 
        ' XrTable2
        ' 
        XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable2.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 795.1991F)
        XrTable2.Name = "XrTable2"
        XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow3, XrTableRow5})
        XrTable2.SizeF = New SizeF(756.4877F, 37.5F)
        XrTable2.StylePriority.UseBorders = False
        XrTable2.StylePriority.UseFont = False
        XrTable2.StylePriority.UseTextAlignment = False
        XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell11, XrTableCell12, XrTableCell16, XrTableCell15})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.Weight = 1R
        ' 
        ' XrTableCell11
        ' 
        XrTableCell11.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell11.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell11.StylePriority.UseBackColor = False
        XrTableCell11.StylePriority.UseFont = False
        XrTableCell11.StylePriority.UseTextAlignment = False
        XrTableCell11.Text = "Ib (A)"
        XrTableCell11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell11.Weight = 0.39597565556474089R
        ' 
        ' XrTableCell12
        ' 
        XrTableCell12.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[maxIsc]")})
        XrTableCell12.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell12.StylePriority.UseBackColor = False
        XrTableCell12.StylePriority.UseFont = False
        XrTableCell12.StylePriority.UseTextAlignment = False
        XrTableCell12.Text = "Max Isc at Device (kA)"
        XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell12.Weight = 1.1714594646629224R
        ' 
        ' XrTableCell16
        ' 
        XrTableCell16.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[minIsc]")})
        XrTableCell16.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell16.Name = "XrTableCell16"
        XrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell16.StylePriority.UseBackColor = False
        XrTableCell16.StylePriority.UseFont = False
        XrTableCell16.StylePriority.UsePadding = False
        XrTableCell16.StylePriority.UseTextAlignment = False
        XrTableCell16.Text = "Min Isc at Circuit (kA)"
        XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell16.Weight = 1.0804199403458725R
        ' 
        ' XrTableCell15
        ' 
        XrTableCell15.BackColor = Color.FromArgb(CByte(235), CByte(235), CByte(235))
        XrTableCell15.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell15.StylePriority.UseBackColor = False
        XrTableCell15.StylePriority.UseFont = False
        XrTableCell15.StylePriority.UseTextAlignment = False
        XrTableCell15.Text = "Ief (kA)"
        XrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell15.Weight = 0.35214493942646398R
        ' 
        ' XrTableRow5
        ' 
        XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell17, XrTableCell18, XrTableCell19, XrTableCell20})
        XrTableRow5.Name = "XrTableRow5"
        XrTableRow5.Weight = 1R
        ' 
        ' XrTableCell17
        ' 
        XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ib]")})
        XrTableCell17.Name = "XrTableCell17"
        XrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell17.StylePriority.UsePadding = False
        XrTableCell17.Text = "XrTableCell17"
        XrTableCell17.Weight = 0.39597565556474089R
        ' 
        ' XrTableCell18
        ' 
        XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MaxIsc]")})
        XrTableCell18.Name = "XrTableCell18"
        XrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell18.StylePriority.UsePadding = False
        XrTableCell18.Text = "XrTableCell18"
        XrTableCell18.Weight = 1.1714594646629224R
        ' 
        ' XrTableCell19
        ' 
        XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MinIsc]")})
        XrTableCell19.Name = "XrTableCell19"
        XrTableCell19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell19.StylePriority.UsePadding = False
        XrTableCell19.Text = "XrTableCell19"
        XrTableCell19.Weight = 1.0804199403458725R
        ' 
        ' XrTableCell20
        ' 
        XrTableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ief]")})
        XrTableCell20.Name = "XrTableCell20"
        XrTableCell20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell20.StylePriority.UsePadding = False
        XrTableCell20.Text = "XrTableCell20"
        XrTableCell20.Weight = 0.35214493942646398R
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Curve]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(0.0003019969F, 263.6576F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New SizeF(756.4874F, 508.5415F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBorders = False
        ' 
        ' XrTable1
        ' 
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable1.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1, XrTableRow6, XrTableRow13, XrTableRow4, XrTableRow9, XrTableRow10, XrTableRow2, XrTableRow8, XrTableRow7})
        XrTable1.SizeF = New SizeF(757.0001F, 263.6576F)
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseFont = False
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell3, XrTableCell1, XrTableCell2})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 1R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.BackColor = Color.FromArgb(CByte(225), CByte(225), CByte(225))
        XrTableCell3.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell3.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell3.StylePriority.UseBackColor = False
        XrTableCell3.StylePriority.UseBorders = False
        XrTableCell3.StylePriority.UseFont = False
        XrTableCell3.StylePriority.UsePadding = False
        XrTableCell3.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.BackColor = Color.FromArgb(CByte(225), CByte(225), CByte(225))
        XrTableCell1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[UpstreamDevice]")})
        XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell1.StylePriority.UseBackColor = False
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.StylePriority.UseTextAlignment = False
        XrTableCell1.Text = "XrTableCell1"
        XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell1.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.BackColor = Color.FromArgb(CByte(225), CByte(225), CByte(225))
        XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[DownstreamDevice]")})
        XrTableCell2.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell2.Multiline = True
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell2.StylePriority.UseBackColor = False
        XrTableCell2.StylePriority.UseFont = False
        XrTableCell2.StylePriority.UseTextAlignment = False
        XrTableCell2.Text = "XrTableCell2"
        XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell2.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow6
        ' 
        XrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell21, XrTableCell22, XrTableCell23})
        XrTableRow6.Name = "XrTableRow6"
        XrTableRow6.Weight = 0.88792362663690727R
        ' 
        ' XrTableCell21
        ' 
        XrTableCell21.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Circuits]")})
        XrTableCell21.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell21.Name = "XrTableCell21"
        XrTableCell21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell21.StylePriority.UseBackColor = False
        XrTableCell21.StylePriority.UseFont = False
        XrTableCell21.StylePriority.UsePadding = False
        XrTableCell21.StylePriority.UseTextAlignment = False
        XrTableCell21.Text = "XrTableCell21"
        XrTableCell21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell21.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell22
        ' 
        XrTableCell22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamCircuit]")})
        XrTableCell22.Name = "XrTableCell22"
        XrTableCell22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell22.StylePriority.UsePadding = False
        XrTableCell22.StylePriority.UseTextAlignment = False
        XrTableCell22.Text = "XrTableCell22"
        XrTableCell22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell22.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell23
        ' 
        XrTableCell23.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamCircuit]")})
        XrTableCell23.Name = "XrTableCell23"
        XrTableCell23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell23.StylePriority.UsePadding = False
        XrTableCell23.StylePriority.UseTextAlignment = False
        XrTableCell23.Text = "XrTableCell23"
        XrTableCell23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell23.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow13
        ' 
        XrTableRow13.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell39, XrTableCell40, XrTableCell41})
        XrTableRow13.Name = "XrTableRow13"
        XrTableRow13.Weight = 0.88792362663690727R
        ' 
        ' XrTableCell39
        ' 
        XrTableCell39.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell39.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell39.Multiline = True
        XrTableCell39.Name = "XrTableCell39"
        XrTableCell39.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell39.StylePriority.UseBackColor = False
        XrTableCell39.StylePriority.UseFont = False
        XrTableCell39.StylePriority.UsePadding = False
        XrTableCell39.StylePriority.UseTextAlignment = False
        XrTableCell39.Text = "Device ID"
        XrTableCell39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell39.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell40
        ' 
        XrTableCell40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DeviceIDUp]")})
        XrTableCell40.Multiline = True
        XrTableCell40.Name = "XrTableCell40"
        XrTableCell40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell40.StylePriority.UsePadding = False
        XrTableCell40.StylePriority.UseTextAlignment = False
        XrTableCell40.Text = "XrTableCell40"
        XrTableCell40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell40.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell41
        ' 
        XrTableCell41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DeviceIDDown]")})
        XrTableCell41.Multiline = True
        XrTableCell41.Name = "XrTableCell41"
        XrTableCell41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell41.StylePriority.UsePadding = False
        XrTableCell41.StylePriority.UseTextAlignment = False
        XrTableCell41.Text = "XrTableCell41"
        XrTableCell41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell41.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow4
        ' 
        XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell4, XrTableCell7, XrTableCell8})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.Weight = 0.94934295959523376R
        ' 
        ' XrTableCell4
        ' 
        XrTableCell4.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Manufacturer]")})
        XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell4.StylePriority.UseBackColor = False
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.StylePriority.UsePadding = False
        XrTableCell4.StylePriority.UseTextAlignment = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell4.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamManufacturer]")})
        XrTableCell7.Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell7.StylePriority.UsePadding = False
        XrTableCell7.StylePriority.UseTextAlignment = False
        XrTableCell7.Text = "XrTableCell7"
        XrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell7.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamManufacturer]")})
        XrTableCell8.Multiline = True
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell8.StylePriority.UsePadding = False
        XrTableCell8.StylePriority.UseTextAlignment = False
        XrTableCell8.Text = "XrTableCell8"
        XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell8.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow9
        ' 
        XrTableRow9.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell27, XrTableCell28, XrTableCell29})
        XrTableRow9.Name = "XrTableRow9"
        XrTableRow9.Weight = 0.94934295959523376R
        ' 
        ' XrTableCell27
        ' 
        XrTableCell27.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell27.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Type]")})
        XrTableCell27.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell27.Name = "XrTableCell27"
        XrTableCell27.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell27.StylePriority.UseBackColor = False
        XrTableCell27.StylePriority.UseFont = False
        XrTableCell27.StylePriority.UsePadding = False
        XrTableCell27.StylePriority.UseTextAlignment = False
        XrTableCell27.Text = "XrTableCell27"
        XrTableCell27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell27.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell28
        ' 
        XrTableCell28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamType]")})
        XrTableCell28.Name = "XrTableCell28"
        XrTableCell28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell28.StylePriority.UsePadding = False
        XrTableCell28.StylePriority.UseTextAlignment = False
        XrTableCell28.Text = "XrTableCell28"
        XrTableCell28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell28.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell29
        ' 
        XrTableCell29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamType]")})
        XrTableCell29.Name = "XrTableCell29"
        XrTableCell29.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell29.StylePriority.UsePadding = False
        XrTableCell29.StylePriority.UseTextAlignment = False
        XrTableCell29.Text = "XrTableCell29"
        XrTableCell29.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell29.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow10
        ' 
        XrTableRow10.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell30, XrTableCell31, XrTableCell32})
        XrTableRow10.Name = "XrTableRow10"
        XrTableRow10.Weight = 0.94934295959523376R
        ' 
        ' XrTableCell30
        ' 
        XrTableCell30.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Famely]")})
        XrTableCell30.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell30.Name = "XrTableCell30"
        XrTableCell30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell30.StylePriority.UseBackColor = False
        XrTableCell30.StylePriority.UseFont = False
        XrTableCell30.StylePriority.UsePadding = False
        XrTableCell30.StylePriority.UseTextAlignment = False
        XrTableCell30.Text = "XrTableCell30"
        XrTableCell30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell30.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell31
        ' 
        XrTableCell31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamFamely]")})
        XrTableCell31.Name = "XrTableCell31"
        XrTableCell31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell31.StylePriority.UsePadding = False
        XrTableCell31.StylePriority.UseTextAlignment = False
        XrTableCell31.Text = "XrTableCell31"
        XrTableCell31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell31.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell32
        ' 
        XrTableCell32.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamFamely]")})
        XrTableCell32.Name = "XrTableCell32"
        XrTableCell32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell32.StylePriority.UsePadding = False
        XrTableCell32.StylePriority.UseTextAlignment = False
        XrTableCell32.Text = "XrTableCell32"
        XrTableCell32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell32.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow2
        ' 
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell6, XrTableCell9, XrTableCell10})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 0.93052438129237959R
        ' 
        ' XrTableCell6
        ' 
        XrTableCell6.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Rating]")})
        XrTableCell6.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell6.StylePriority.UseBackColor = False
        XrTableCell6.StylePriority.UseFont = False
        XrTableCell6.StylePriority.UsePadding = False
        XrTableCell6.StylePriority.UseTextAlignment = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell6.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell9
        ' 
        XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamRating]")})
        XrTableCell9.Multiline = True
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell9.StylePriority.UsePadding = False
        XrTableCell9.StylePriority.UseTextAlignment = False
        XrTableCell9.Text = "XrTableCell9"
        XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell9.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell10
        ' 
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamRating]")})
        XrTableCell10.Multiline = True
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell10.StylePriority.UsePadding = False
        XrTableCell10.StylePriority.UseTextAlignment = False
        XrTableCell10.Text = "XrTableCell10"
        XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell10.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow8
        ' 
        XrTableRow8.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell24, XrTableCell25, XrTableCell26})
        XrTableRow8.Name = "XrTableRow8"
        XrTableRow8.Weight = 0.93052438129237959R
        ' 
        ' XrTableCell24
        ' 
        XrTableCell24.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell24.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell24.Name = "XrTableCell24"
        XrTableCell24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell24.StylePriority.UseBackColor = False
        XrTableCell24.StylePriority.UseFont = False
        XrTableCell24.StylePriority.UsePadding = False
        XrTableCell24.StylePriority.UseTextAlignment = False
        XrTableCell24.Text = "RCD/EF Dev."
        XrTableCell24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell24.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell25
        ' 
        XrTableCell25.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamRCD]")})
        XrTableCell25.Name = "XrTableCell25"
        XrTableCell25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell25.StylePriority.UsePadding = False
        XrTableCell25.StylePriority.UseTextAlignment = False
        XrTableCell25.Text = "XrTableCell25"
        XrTableCell25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell25.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell26
        ' 
        XrTableCell26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamRCD]")})
        XrTableCell26.Name = "XrTableCell26"
        XrTableCell26.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell26.StylePriority.UsePadding = False
        XrTableCell26.StylePriority.UseTextAlignment = False
        XrTableCell26.Text = "XrTableCell26"
        XrTableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell26.Weight = 1.3258910788654668R
        ' 
        ' XrTableRow7
        ' 
        XrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell5, XrTableCell13, XrTableCell14})
        XrTableRow7.Name = "XrTableRow7"
        XrTableRow7.Weight = 4.4653992044878607R
        ' 
        ' XrTableCell5
        ' 
        XrTableCell5.BackColor = Color.FromArgb(CByte(230), CByte(230), CByte(230))
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Settings]")})
        XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell5.Multiline = True
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell5.StylePriority.UseBackColor = False
        XrTableCell5.StylePriority.UseFont = False
        XrTableCell5.StylePriority.UsePadding = False
        XrTableCell5.StylePriority.UseTextAlignment = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrTableCell5.Weight = 0.35442620165488165R
        ' 
        ' XrTableCell13
        ' 
        XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[UpstreamSettings]")})
        XrTableCell13.Font = New DevExpress.Drawing.DXFont("Arial", 8F)
        XrTableCell13.Multiline = True
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell13.StylePriority.UseFont = False
        XrTableCell13.StylePriority.UsePadding = False
        XrTableCell13.Text = "XrTableCell13"
        XrTableCell13.Weight = 1.3196827194796514R
        ' 
        ' XrTableCell14
        ' 
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DownstreamSettings]")})
        XrTableCell14.Font = New DevExpress.Drawing.DXFont("Arial", 8F)
        XrTableCell14.Multiline = True
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrTableCell14.StylePriority.UseFont = False
        XrTableCell14.StylePriority.UsePadding = False
        XrTableCell14.Text = "XrTableCell14"
        XrTableCell14.Weight = 1.3258910788654668R
        ' 
        ' TopMargin
        ' 
        TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel2})
        TopMargin.HeightF = 56.15277F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel2
        ' 
        XrLabel2.BorderColor = Color.Gray
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Project_label]")})
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel2.ForeColor = Color.Gray
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10.00001F)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel2.SizeF = New SizeF(757.0001F, 46.15277F)
        XrLabel2.StylePriority.UseBorderColor = False
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseForeColor = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "XrLabel2"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel1, XrPageInfo1})
        BottomMargin.HeightF = 54F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.BorderColor = Color.Gray
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.Top
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[License_label]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel1.ForeColor = Color.Gray
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(9.536743E-05F, 3.000005F)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel1.SizeF = New SizeF(722.946F, 18F)
        XrLabel1.StylePriority.UseBorderColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseForeColor = False
        XrLabel1.Text = "XrLabel3"
        ' 
        ' XrPageInfo1
        ' 
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(722.9462F, 3.000005F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        XrPageInfo1.SizeF = New SizeF(33.5415F, 17.99998F)
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' 
        ' DiscriminationReportDataSet1
        ' 
        DiscriminationReportDataSet1.DataSetName = "DiscriminationReportDataSet"
        DiscriminationReportDataSet1.SchemaSerializationMode = Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' PageHeader
        ' 
        PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox1, XrLabel6, XrLabel7, XrLabel8, XrLabel9, XrLabel10})
        PageHeader.HeightF = 78.65536F
        PageHeader.Name = "PageHeader"
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.BorderColor = Color.Black
        XrPictureBox1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame].[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(667.6899F, 36.02549F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(89.31018F, 40.54654F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox1.StylePriority.UseBorderColor = False
        XrPictureBox1.StylePriority.UseBorders = False
        ' 
        ' XrLabel6
        ' 
        XrLabel6.BackColor = Color.Gray
        XrLabel6.BorderColor = Color.Black
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[ReportTitle]")})
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 12F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel6.ForeColor = Color.White
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(0.000166893F, 10.00001F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel6.SizeF = New SizeF(756.4875F, 24.99999F)
        XrLabel6.StylePriority.UseBackColor = False
        XrLabel6.StylePriority.UseBorderColor = False
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseForeColor = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = Color.Gray
        XrLabel7.BorderColor = Color.Black
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Label_Office]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel7.ForeColor = Color.White
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 36.02549F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel7.SizeF = New SizeF(115.6139F, 19.99999F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorderColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseForeColor = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel8
        ' 
        XrLabel8.BackColor = Color.Gray
        XrLabel8.BorderColor = Color.Black
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Label_Engineer]")})
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.ForeColor = Color.White
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0F, 56.57203F)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New SizeF(115.6139F, 19.45345F)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorderColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseForeColor = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BorderColor = Color.Black
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Office]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.ForeColor = Color.Black
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(117.2037F, 35.94891F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel9.SizeF = New SizeF(550.4865F, 19.99999F)
        XrLabel9.StylePriority.UseBorderColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseForeColor = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel10
        ' 
        XrLabel10.BorderColor = Color.Black
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Engineer]")})
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.ForeColor = Color.Black
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(117.2035F, 56.57203F)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel10.SizeF = New SizeF(550.4864F, 20F)
        XrLabel10.StylePriority.UseBorderColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseForeColor = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' DiscriminationReport_Old
        ' 
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, PageHeader})
        ComponentStorage.AddRange(New ComponentModel.IComponent() {DiscriminationReportDataSet1})
        DataSource = DiscriminationReportDataSet1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Margins = New DevExpress.Drawing.DXMargins(31F, 36F, 56.15277F, 54F)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Version = "24.1"
        CType(XrTable3, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, ComponentModel.ISupportInitialize).EndInit()
        CType(DiscriminationReportDataSet1, ComponentModel.ISupportInitialize).EndInit()
        CType(Me, ComponentModel.ISupportInitialize).EndInit()
    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents DiscriminationReportDataSet1 As DiscriminationReportDataSet
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow7 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell8 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell23 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow8 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell24 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow9 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell28 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow10 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell30 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell32 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow11 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell35 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow12 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell36 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox

    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel

    Friend WithEvents XrPictureBox2 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell34 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell37 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell38 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow13 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell39 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell41 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel

End Class
