Imports DevExpress.XtraReports.UI

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArcFlashAnalysisReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the XtraReport designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the XtraReport Designer
    'It can be modified using the XtraReport Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Detail = New DetailBand()
        XrSubreport1 = New XRSubreport()
        XrTable4 = New XRTable()
        XrTableRow6 = New XRTableRow()
        XrTableCell11 = New XRTableCell()
        XrTableCell12 = New XRTableCell()
        XrTableRow11 = New XRTableRow()
        XrTableCell23 = New XRTableCell()
        XrTableCell24 = New XRTableCell()
        XrTableRow18 = New XRTableRow()
        XrTableCell38 = New XRTableCell()
        XrTableCell39 = New XRTableCell()
        XrTable3 = New XRTable()
        XrTableRow12 = New XRTableRow()
        XrTableCell25 = New XRTableCell()
        XrTableCell26 = New XRTableCell()
        XrTableRow2 = New XRTableRow()
        XrTableCell3 = New XRTableCell()
        XrTableCell4 = New XRTableCell()
        XrTableRow3 = New XRTableRow()
        XrTableCell5 = New XRTableCell()
        XrTableCell6 = New XRTableCell()
        XrTableRow4 = New XRTableRow()
        XrTableCell7 = New XRTableCell()
        XrTableCell8 = New XRTableCell()
        XrTableRow5 = New XRTableRow()
        XrTableCell9 = New XRTableCell()
        XrTableCell10 = New XRTableCell()
        XrTableRow15 = New XRTableRow()
        XrTableCell31 = New XRTableCell()
        XrTableCell32 = New XRTableCell()
        XrTableRow16 = New XRTableRow()
        XrTableCell33 = New XRTableCell()
        XrTableCell34 = New XRTableCell()
        XrTableRow17 = New XRTableRow()
        XrTableCell35 = New XRTableCell()
        XrTableCell36 = New XRTableCell()
        XrTableRow13 = New XRTableRow()
        XrTableCell27 = New XRTableCell()
        XrTableCell28 = New XRTableCell()
        XrTable2 = New XRTable()
        XrTableRow14 = New XRTableRow()
        XrTableCell29 = New XRTableCell()
        XrTableCell30 = New XRTableCell()
        XrTableRow7 = New XRTableRow()
        XrTableCell13 = New XRTableCell()
        XrTableCell14 = New XRTableCell()
        XrTableRow8 = New XRTableRow()
        XrTableCell15 = New XRTableCell()
        XrTableCell16 = New XRTableCell()
        XrTableRow9 = New XRTableRow()
        XrTableCell17 = New XRTableCell()
        XrTableCell18 = New XRTableCell()
        XrTableRow10 = New XRTableRow()
        XrTableCell19 = New XRTableCell()
        XrTableCell20 = New XRTableCell()
        XrTable1 = New XRTable()
        XrTableRow1 = New XRTableRow()
        XrTableCell1 = New XRTableCell()
        XrTableCell37 = New XRTableCell()
        XrTableCell2 = New XRTableCell()
        XrPictureBox2 = New XRPictureBox()
        XrLine1 = New XRLine()
        XrPictureBox1 = New XRPictureBox()
        TopMargin = New TopMarginBand()
        XrLabel3 = New XRLabel()
        BottomMargin = New BottomMarginBand()
        XrPageInfo1 = New XRPageInfo()
        XrLabel4 = New XRLabel()
        ArcFlashAnalysisReportDataSet1 = New ArcFlashAnalysisReportDataSet()
        PageHeader = New PageHeaderBand()
        XrLabel10 = New XRLabel()
        XrLabel9 = New XRLabel()
        XrLabel8 = New XRLabel()
        XrLabel7 = New XRLabel()
        XrLabel6 = New XRLabel()
        XrPictureBox3 = New XRPictureBox()
        CType(XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ArcFlashAnalysisReportDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New XRControl() {XrSubreport1, XrTable4, XrTable3, XrTable2, XrTable1, XrPictureBox2, XrLine1, XrPictureBox1})
        Detail.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Detail.HeightF = 513.0488F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.StylePriority.UseFont = False
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrSubreport1
        ' 
        XrSubreport1.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914F, 490.0488F)
        XrSubreport1.Name = "XrSubreport1"
        XrSubreport1.SizeF = New System.Drawing.SizeF(761.4871F, 23.00003F)
        ' 
        ' XrTable4
        ' 
        XrTable4.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTable4.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(0.5131634F, 5.116087F)
        XrTable4.Name = "XrTable4"
        XrTable4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96F)
        XrTable4.Rows.AddRange(New XRTableRow() {XrTableRow6, XrTableRow11, XrTableRow18})
        XrTable4.SizeF = New System.Drawing.SizeF(760.9746F, 62.68938F)
        XrTable4.StylePriority.UseBorders = False
        XrTable4.StylePriority.UseFont = False
        XrTable4.StylePriority.UseTextAlignment = False
        XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow6
        ' 
        XrTableRow6.Cells.AddRange(New XRTableCell() {XrTableCell11, XrTableCell12})
        XrTableRow6.Name = "XrTableRow6"
        XrTableRow6.Weight = 1.0R
        ' 
        ' XrTableCell11
        ' 
        XrTableCell11.BackColor = System.Drawing.Color.Silver
        XrTableCell11.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell11.Multiline = True
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.StylePriority.UseBackColor = False
        XrTableCell11.StylePriority.UseFont = False
        XrTableCell11.Text = "Equipment ID"
        XrTableCell11.Weight = 0.6050191305744792R
        ' 
        ' XrTableCell12
        ' 
        XrTableCell12.CanGrow = False
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reference]")})
        XrTableCell12.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.StylePriority.UseFont = False
        XrTableCell12.Text = "XrTableCell12"
        XrTableCell12.Weight = 3.394980869425521R
        ' 
        ' XrTableRow11
        ' 
        XrTableRow11.Cells.AddRange(New XRTableCell() {XrTableCell23, XrTableCell24})
        XrTableRow11.Name = "XrTableRow11"
        XrTableRow11.Weight = 1.0R
        ' 
        ' XrTableCell23
        ' 
        XrTableCell23.BackColor = System.Drawing.Color.Silver
        XrTableCell23.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell23.Multiline = True
        XrTableCell23.Name = "XrTableCell23"
        XrTableCell23.StylePriority.UseBackColor = False
        XrTableCell23.StylePriority.UseFont = False
        XrTableCell23.Text = "Panel/Location"
        XrTableCell23.Weight = 0.6050196177373363R
        ' 
        ' XrTableCell24
        ' 
        XrTableCell24.CanGrow = False
        XrTableCell24.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[From]")})
        XrTableCell24.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTableCell24.Name = "XrTableCell24"
        XrTableCell24.StylePriority.UseFont = False
        XrTableCell24.Text = "XrTableCell24"
        XrTableCell24.Weight = 3.3949803822626636R
        ' 
        ' XrTableRow18
        ' 
        XrTableRow18.Cells.AddRange(New XRTableCell() {XrTableCell38, XrTableCell39})
        XrTableRow18.Name = "XrTableRow18"
        XrTableRow18.Weight = 1.0R
        ' 
        ' XrTableCell38
        ' 
        XrTableCell38.BackColor = System.Drawing.Color.Silver
        XrTableCell38.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell38.Multiline = True
        XrTableCell38.Name = "XrTableCell38"
        XrTableCell38.StylePriority.UseBackColor = False
        XrTableCell38.StylePriority.UseFont = False
        XrTableCell38.Text = "Protective device"
        XrTableCell38.Weight = 0.6050194574321793R
        ' 
        ' XrTableCell39
        ' 
        XrTableCell39.CanGrow = False
        XrTableCell39.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Device]")})
        XrTableCell39.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F)
        XrTableCell39.Name = "XrTableCell39"
        XrTableCell39.StylePriority.UseFont = False
        XrTableCell39.Text = "XrTableCell39"
        XrTableCell39.Weight = 3.394980542567821R
        ' 
        ' XrTable3
        ' 
        XrTable3.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(322.4363F, 217.8055F)
        XrTable3.Name = "XrTable3"
        XrTable3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96F)
        XrTable3.Rows.AddRange(New XRTableRow() {XrTableRow12, XrTableRow2, XrTableRow3, XrTableRow4, XrTableRow5, XrTableRow15, XrTableRow16, XrTableRow17, XrTableRow13})
        XrTable3.SizeF = New System.Drawing.SizeF(438.0097F, 262.2863F)
        XrTable3.StylePriority.UseBorders = False
        XrTable3.StylePriority.UseTextAlignment = False
        XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow12
        ' 
        XrTableRow12.Cells.AddRange(New XRTableCell() {XrTableCell25, XrTableCell26})
        XrTableRow12.Name = "XrTableRow12"
        XrTableRow12.Weight = 1.0R
        ' 
        ' XrTableCell25
        ' 
        XrTableCell25.BackColor = System.Drawing.Color.Silver
        XrTableCell25.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell25.Multiline = True
        XrTableCell25.Name = "XrTableCell25"
        XrTableCell25.StylePriority.UseBackColor = False
        XrTableCell25.StylePriority.UseFont = False
        XrTableCell25.Text = "Voltage"
        XrTableCell25.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell26
        ' 
        XrTableCell26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Voltage]")})
        XrTableCell26.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell26.Multiline = True
        XrTableCell26.Name = "XrTableCell26"
        XrTableCell26.StylePriority.UseFont = False
        XrTableCell26.StylePriority.UseTextAlignment = False
        XrTableCell26.Text = "XrTableCell26"
        XrTableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell26.Weight = 2.36229805142421R
        ' 
        ' XrTableRow2
        ' 
        XrTableRow2.Cells.AddRange(New XRTableCell() {XrTableCell3, XrTableCell4})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 1.0R
        ' 
        ' XrTableCell3
        ' 
        XrTableCell3.BackColor = System.Drawing.Color.Silver
        XrTableCell3.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell3.Multiline = True
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.StylePriority.UseBackColor = False
        XrTableCell3.StylePriority.UseFont = False
        XrTableCell3.StylePriority.UseTextAlignment = False
        XrTableCell3.Text = "Max. fault (kA)"
        XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell3.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell4
        ' 
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Isc]")})
        XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell4.Multiline = True
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.StylePriority.UseTextAlignment = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell4.Weight = 2.36229805142421R
        ' 
        ' XrTableRow3
        ' 
        XrTableRow3.Cells.AddRange(New XRTableCell() {XrTableCell5, XrTableCell6})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.Weight = 1.0R
        ' 
        ' XrTableCell5
        ' 
        XrTableCell5.BackColor = System.Drawing.Color.Silver
        XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell5.Multiline = True
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.StylePriority.UseBackColor = False
        XrTableCell5.StylePriority.UseFont = False
        XrTableCell5.StylePriority.UseTextAlignment = False
        XrTableCell5.Text = "Arc fault (kA)"
        XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell5.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell6
        ' 
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ArcFault]")})
        XrTableCell6.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell6.Multiline = True
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.StylePriority.UseFont = False
        XrTableCell6.StylePriority.UseTextAlignment = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell6.Weight = 2.36229805142421R
        ' 
        ' XrTableRow4
        ' 
        XrTableRow4.Cells.AddRange(New XRTableCell() {XrTableCell7, XrTableCell8})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.Weight = 1.0R
        ' 
        ' XrTableCell7
        ' 
        XrTableCell7.BackColor = System.Drawing.Color.Silver
        XrTableCell7.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell7.Multiline = True
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseBackColor = False
        XrTableCell7.StylePriority.UseFont = False
        XrTableCell7.Text = "Arc fault disc. time (s)"
        XrTableCell7.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell8
        ' 
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ArcTime]")})
        XrTableCell8.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell8.Multiline = True
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.StylePriority.UseFont = False
        XrTableCell8.StylePriority.UseTextAlignment = False
        XrTableCell8.Text = "XrTableCell8"
        XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell8.Weight = 2.36229805142421R
        ' 
        ' XrTableRow5
        ' 
        XrTableRow5.Cells.AddRange(New XRTableCell() {XrTableCell9, XrTableCell10})
        XrTableRow5.Name = "XrTableRow5"
        XrTableRow5.Weight = 1.0R
        ' 
        ' XrTableCell9
        ' 
        XrTableCell9.BackColor = System.Drawing.Color.Silver
        XrTableCell9.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell9.Multiline = True
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.StylePriority.UseBackColor = False
        XrTableCell9.StylePriority.UseFont = False
        XrTableCell9.StylePriority.UseTextAlignment = False
        XrTableCell9.Text = "Max. reaction time (s)"
        XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell9.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell10
        ' 
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MaxReactionTime]")})
        XrTableCell10.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell10.Multiline = True
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.StylePriority.UseFont = False
        XrTableCell10.StylePriority.UseTextAlignment = False
        XrTableCell10.Text = "XrTableCell10"
        XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell10.Weight = 2.36229805142421R
        ' 
        ' XrTableRow15
        ' 
        XrTableRow15.Cells.AddRange(New XRTableCell() {XrTableCell31, XrTableCell32})
        XrTableRow15.Name = "XrTableRow15"
        XrTableRow15.Weight = 1.0R
        ' 
        ' XrTableCell31
        ' 
        XrTableCell31.BackColor = System.Drawing.Color.Silver
        XrTableCell31.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell31.Multiline = True
        XrTableCell31.Name = "XrTableCell31"
        XrTableCell31.StylePriority.UseBackColor = False
        XrTableCell31.StylePriority.UseFont = False
        XrTableCell31.StylePriority.UseTextAlignment = False
        XrTableCell31.Text = "Enclosure type - WxH"
        XrTableCell31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell31.Weight = 1.25257499545079R
        ' 
        ' XrTableCell32
        ' 
        XrTableCell32.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Enclosure]")})
        XrTableCell32.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell32.Multiline = True
        XrTableCell32.Name = "XrTableCell32"
        XrTableCell32.StylePriority.UseFont = False
        XrTableCell32.StylePriority.UseTextAlignment = False
        XrTableCell32.Text = "XrTableCell32"
        XrTableCell32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell32.Weight = 2.36229805142421R
        ' 
        ' XrTableRow16
        ' 
        XrTableRow16.Cells.AddRange(New XRTableCell() {XrTableCell33, XrTableCell34})
        XrTableRow16.Name = "XrTableRow16"
        XrTableRow16.Weight = 1.0R
        ' 
        ' XrTableCell33
        ' 
        XrTableCell33.BackColor = System.Drawing.Color.Silver
        XrTableCell33.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell33.Multiline = True
        XrTableCell33.Name = "XrTableCell33"
        XrTableCell33.StylePriority.UseBackColor = False
        XrTableCell33.StylePriority.UseFont = False
        XrTableCell33.StylePriority.UseTextAlignment = False
        XrTableCell33.Text = "Electrode configuration"
        XrTableCell33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell33.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell34
        ' 
        XrTableCell34.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Config]")})
        XrTableCell34.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell34.Multiline = True
        XrTableCell34.Name = "XrTableCell34"
        XrTableCell34.StylePriority.UseFont = False
        XrTableCell34.StylePriority.UseTextAlignment = False
        XrTableCell34.Text = "XrTableCell34"
        XrTableCell34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell34.Weight = 2.36229805142421R
        ' 
        ' XrTableRow17
        ' 
        XrTableRow17.Cells.AddRange(New XRTableCell() {XrTableCell35, XrTableCell36})
        XrTableRow17.Name = "XrTableRow17"
        XrTableRow17.Weight = 1.0R
        ' 
        ' XrTableCell35
        ' 
        XrTableCell35.BackColor = System.Drawing.Color.Silver
        XrTableCell35.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell35.Multiline = True
        XrTableCell35.Name = "XrTableCell35"
        XrTableCell35.StylePriority.UseBackColor = False
        XrTableCell35.StylePriority.UseFont = False
        XrTableCell35.StylePriority.UseTextAlignment = False
        XrTableCell35.Text = "Gap between conductors "
        XrTableCell35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell35.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell36
        ' 
        XrTableCell36.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Gap]")})
        XrTableCell36.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell36.Multiline = True
        XrTableCell36.Name = "XrTableCell36"
        XrTableCell36.StylePriority.UseFont = False
        XrTableCell36.StylePriority.UseTextAlignment = False
        XrTableCell36.Text = "XrTableCell36"
        XrTableCell36.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell36.Weight = 2.36229805142421R
        ' 
        ' XrTableRow13
        ' 
        XrTableRow13.Cells.AddRange(New XRTableCell() {XrTableCell27, XrTableCell28})
        XrTableRow13.Name = "XrTableRow13"
        XrTableRow13.Weight = 1.19166748046875R
        ' 
        ' XrTableCell27
        ' 
        XrTableCell27.BackColor = System.Drawing.Color.Silver
        XrTableCell27.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell27.Multiline = True
        XrTableCell27.Name = "XrTableCell27"
        XrTableCell27.StylePriority.UseBackColor = False
        XrTableCell27.StylePriority.UseFont = False
        XrTableCell27.Text = "Arc Flash calculations in accordance with"
        XrTableCell27.Weight = 1.2525749954507903R
        ' 
        ' XrTableCell28
        ' 
        XrTableCell28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Standard]")})
        XrTableCell28.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell28.Multiline = True
        XrTableCell28.Name = "XrTableCell28"
        XrTableCell28.StylePriority.UseFont = False
        XrTableCell28.StylePriority.UseTextAlignment = False
        XrTableCell28.Text = "XrTableCell28"
        XrTableCell28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell28.Weight = 2.36229805142421R
        ' 
        ' XrTable2
        ' 
        XrTable2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(322.4363F, 92.80551F)
        XrTable2.Name = "XrTable2"
        XrTable2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96F)
        XrTable2.Rows.AddRange(New XRTableRow() {XrTableRow14, XrTableRow7, XrTableRow8, XrTableRow9, XrTableRow10})
        XrTable2.SizeF = New System.Drawing.SizeF(438.0096F, 125.0F)
        XrTable2.StylePriority.UseBorders = False
        XrTable2.StylePriority.UseTextAlignment = False
        XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow14
        ' 
        XrTableRow14.Cells.AddRange(New XRTableCell() {XrTableCell29, XrTableCell30})
        XrTableRow14.Name = "XrTableRow14"
        XrTableRow14.Weight = 1.0R
        ' 
        ' XrTableCell29
        ' 
        XrTableCell29.BackColor = System.Drawing.Color.Silver
        XrTableCell29.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell29.Multiline = True
        XrTableCell29.Name = "XrTableCell29"
        XrTableCell29.StylePriority.UseBackColor = False
        XrTableCell29.StylePriority.UseFont = False
        XrTableCell29.Text = "Short circuit scenario"
        XrTableCell29.Weight = 1.2525751185610006R
        ' 
        ' XrTableCell30
        ' 
        XrTableCell30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[scenario]")})
        XrTableCell30.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell30.Multiline = True
        XrTableCell30.Name = "XrTableCell30"
        XrTableCell30.StylePriority.UseFont = False
        XrTableCell30.StylePriority.UseTextAlignment = False
        XrTableCell30.Text = "XrTableCell30"
        XrTableCell30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell30.Weight = 2.3622979283139998R
        ' 
        ' XrTableRow7
        ' 
        XrTableRow7.Cells.AddRange(New XRTableCell() {XrTableCell13, XrTableCell14})
        XrTableRow7.Name = "XrTableRow7"
        XrTableRow7.Weight = 1.0R
        ' 
        ' XrTableCell13
        ' 
        XrTableCell13.BackColor = System.Drawing.Color.Silver
        XrTableCell13.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell13.Multiline = True
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.StylePriority.UseBackColor = False
        XrTableCell13.StylePriority.UseFont = False
        XrTableCell13.Text = "Arc flash boundary (mm)"
        XrTableCell13.Weight = 1.2525751185610006R
        ' 
        ' XrTableCell14
        ' 
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ArcDistance]")})
        XrTableCell14.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell14.Multiline = True
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.StylePriority.UseFont = False
        XrTableCell14.StylePriority.UseTextAlignment = False
        XrTableCell14.Text = "XrTableCell4"
        XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell14.Weight = 2.3622979283139998R
        ' 
        ' XrTableRow8
        ' 
        XrTableRow8.Cells.AddRange(New XRTableCell() {XrTableCell15, XrTableCell16})
        XrTableRow8.Name = "XrTableRow8"
        XrTableRow8.Weight = 1.0R
        ' 
        ' XrTableCell15
        ' 
        XrTableCell15.BackColor = System.Drawing.Color.Silver
        XrTableCell15.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell15.Multiline = True
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.StylePriority.UseBackColor = False
        XrTableCell15.StylePriority.UseFont = False
        XrTableCell15.Text = "Working distance (mm)"
        XrTableCell15.Weight = 1.2525751185610006R
        ' 
        ' XrTableCell16
        ' 
        XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[WorkDistance]")})
        XrTableCell16.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell16.Multiline = True
        XrTableCell16.Name = "XrTableCell16"
        XrTableCell16.StylePriority.UseFont = False
        XrTableCell16.StylePriority.UseTextAlignment = False
        XrTableCell16.Text = "XrTableCell6"
        XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell16.Weight = 2.3622979283139998R
        ' 
        ' XrTableRow9
        ' 
        XrTableRow9.Cells.AddRange(New XRTableCell() {XrTableCell17, XrTableCell18})
        XrTableRow9.Name = "XrTableRow9"
        XrTableRow9.Weight = 1.0R
        ' 
        ' XrTableCell17
        ' 
        XrTableCell17.BackColor = System.Drawing.Color.Silver
        XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rtext]")})
        XrTableCell17.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell17.Multiline = True
        XrTableCell17.Name = "XrTableCell17"
        XrTableCell17.StylePriority.UseBackColor = False
        XrTableCell17.StylePriority.UseFont = False
        XrTableCell17.Text = "Restricted approach (mm)"
        XrTableCell17.Weight = 1.2525751185610006R
        ' 
        ' XrTableCell18
        ' 
        XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[RestrictedApproach]")})
        XrTableCell18.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell18.Multiline = True
        XrTableCell18.Name = "XrTableCell18"
        XrTableCell18.StylePriority.UseFont = False
        XrTableCell18.StylePriority.UseTextAlignment = False
        XrTableCell18.Text = "XrTableCell8"
        XrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell18.Weight = 2.3622979283139998R
        ' 
        ' XrTableRow10
        ' 
        XrTableRow10.Cells.AddRange(New XRTableCell() {XrTableCell19, XrTableCell20})
        XrTableRow10.Name = "XrTableRow10"
        XrTableRow10.Weight = 1.0R
        ' 
        ' XrTableCell19
        ' 
        XrTableCell19.BackColor = System.Drawing.Color.Silver
        XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ltext]")})
        XrTableCell19.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell19.Multiline = True
        XrTableCell19.Name = "XrTableCell19"
        XrTableCell19.StylePriority.UseBackColor = False
        XrTableCell19.StylePriority.UseFont = False
        XrTableCell19.Text = "Limited approach (mm)"
        XrTableCell19.Weight = 1.2525751185610006R
        ' 
        ' XrTableCell20
        ' 
        XrTableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LimitedApproach]")})
        XrTableCell20.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell20.Multiline = True
        XrTableCell20.Name = "XrTableCell20"
        XrTableCell20.StylePriority.UseFont = False
        XrTableCell20.StylePriority.UseTextAlignment = False
        XrTableCell20.Text = "XrTableCell10"
        XrTableCell20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell20.Weight = 2.3622979283139998R
        ' 
        ' XrTable1
        ' 
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(322.4364F, 67.80549F)
        XrTable1.Name = "XrTable1"
        XrTable1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 96F)
        XrTable1.Rows.AddRange(New XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New System.Drawing.SizeF(438.0095F, 25.0F)
        XrTable1.StylePriority.UseBorders = False
        XrTable1.StylePriority.UseTextAlignment = False
        XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrTableRow1
        ' 
        XrTableRow1.Cells.AddRange(New XRTableCell() {XrTableCell1, XrTableCell37, XrTableCell2})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 1.0R
        ' 
        ' XrTableCell1
        ' 
        XrTableCell1.BackColor = System.Drawing.Color.Silver
        XrTableCell1.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell1.Multiline = True
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.StylePriority.UseBackColor = False
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.Text = "Incident Energy (cal/cm²)"
        XrTableCell1.Weight = 1.2182037468387903R
        ' 
        ' XrTableCell37
        ' 
        XrTableCell37.BackColor = System.Drawing.Color.Empty
        XrTableCell37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ArcEnergy]")})
        XrTableCell37.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell37.Multiline = True
        XrTableCell37.Name = "XrTableCell37"
        XrTableCell37.StylePriority.UseBackColor = False
        XrTableCell37.StylePriority.UseFont = False
        XrTableCell37.StylePriority.UseTextAlignment = False
        XrTableCell37.Text = "XrTableCell37"
        XrTableCell37.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell37.Weight = 2.0366196807587826R
        ' 
        ' XrTableCell2
        ' 
        XrTableCell2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ArcRank]")})
        XrTableCell2.Font = New DevExpress.Drawing.DXFont("Arial", 9.75F, DevExpress.Drawing.DXFontStyle.Bold)
        XrTableCell2.Multiline = True
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.StylePriority.UseFont = False
        XrTableCell2.StylePriority.UseTextAlignment = False
        XrTableCell2.Text = "XrTableCell2"
        XrTableCell2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell2.Weight = 0.26085876190632895R
        ' 
        ' XrPictureBox2
        ' 
        XrPictureBox2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPictureBox2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Diagram]")})
        XrPictureBox2.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914F, 176.6356F)
        XrPictureBox2.Name = "XrPictureBox2"
        XrPictureBox2.SizeF = New System.Drawing.SizeF(322.4361F, 303.4562F)
        XrPictureBox2.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox2.StylePriority.UseBorders = False
        ' 
        ' XrLine1
        ' 
        XrLine1.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrLine1.LineStyle = DevExpress.Drawing.DXDashStyle.Dash
        XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914F, 484.0F)
        XrLine1.Name = "XrLine1"
        XrLine1.SizeF = New System.Drawing.SizeF(761.9999F, 2.0F)
        XrLine1.StylePriority.UseBorderDashStyle = False
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.BackColor = System.Drawing.Color.Transparent
        XrPictureBox1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Gauge]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0.0003178914F, 67.80549F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New System.Drawing.SizeF(322.4361F, 108.8301F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox1.StylePriority.UseBackColor = False
        XrPictureBox1.StylePriority.UseBorders = False
        ' 
        ' TopMargin
        ' 
        TopMargin.Controls.AddRange(New XRControl() {XrLabel3})
        TopMargin.HeightF = 56.15279F
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BorderColor = System.Drawing.Color.Gray
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Project_label]")})
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel3.ForeColor = System.Drawing.Color.Gray
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10.00001F)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New System.Drawing.SizeF(761.9999F, 46.15278F)
        XrLabel3.StylePriority.UseBorderColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "XrLabel2"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' BottomMargin
        ' 
        BottomMargin.Controls.AddRange(New XRControl() {XrPageInfo1, XrLabel4})
        BottomMargin.HeightF = 42.33343F
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPageInfo1
        ' 
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(727.9459F, 3.000005F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        XrPageInfo1.SizeF = New System.Drawing.SizeF(33.5415F, 17.99998F)
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        ' 
        ' XrLabel4
        ' 
        XrLabel4.BorderColor = System.Drawing.Color.Gray
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.Top
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[License_label]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel4.ForeColor = System.Drawing.Color.Gray
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(6.357829E-05F, 3.000005F)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New System.Drawing.SizeF(727.9458F, 18.0F)
        XrLabel4.StylePriority.UseBorderColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseForeColor = False
        XrLabel4.Text = "XrLabel3"
        ' 
        ' ArcFlashAnalysisReportDataSet1
        ' 
        ArcFlashAnalysisReportDataSet1.DataSetName = "ArcFlashAnalysisReportDataSet"
        ArcFlashAnalysisReportDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        ' 
        ' PageHeader
        ' 
        PageHeader.Controls.AddRange(New XRControl() {XrLabel10, XrLabel9, XrLabel8, XrLabel7, XrLabel6, XrPictureBox3})
        PageHeader.HeightF = 66.57204F
        PageHeader.Name = "PageHeader"
        ' 
        ' XrLabel10
        ' 
        XrLabel10.BorderColor = System.Drawing.Color.Black
        XrLabel10.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel10.CanGrow = False
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Engineer]")})
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.ForeColor = System.Drawing.Color.Black
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(116.1615F, 46.57203F)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel10.SizeF = New System.Drawing.SizeF(558.5951F, 20.0F)
        XrLabel10.StylePriority.UseBorderColor = False
        XrLabel10.StylePriority.UseBorders = False
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseForeColor = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel9
        ' 
        XrLabel9.BorderColor = System.Drawing.Color.Black
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel9.CanGrow = False
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Office]")})
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 8.5F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.ForeColor = System.Drawing.Color.Black
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(116.1617F, 25.94891F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel9.SizeF = New System.Drawing.SizeF(558.5953F, 19.99999F)
        XrLabel9.StylePriority.UseBorderColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseForeColor = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel8
        ' 
        XrLabel8.BackColor = System.Drawing.Color.Gray
        XrLabel8.BorderColor = System.Drawing.Color.Black
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Label_Engineer]")})
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.ForeColor = System.Drawing.Color.White
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(0F, 46.57203F)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New System.Drawing.SizeF(115.6139F, 19.45345F)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorderColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseForeColor = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel7
        ' 
        XrLabel7.BackColor = System.Drawing.Color.Gray
        XrLabel7.BorderColor = System.Drawing.Color.Black
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[Label_Office]")})
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Arial", 9.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel7.ForeColor = System.Drawing.Color.White
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 26.02549F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel7.SizeF = New System.Drawing.SizeF(115.6139F, 19.99999F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorderColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseForeColor = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel6
        ' 
        XrLabel6.BackColor = System.Drawing.Color.Gray
        XrLabel6.BorderColor = System.Drawing.Color.Black
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame].[ReportTitle]")})
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Arial", 12.0F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel6.ForeColor = System.Drawing.Color.White
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel6.SizeF = New System.Drawing.SizeF(761.4874F, 24.99999F)
        XrLabel6.StylePriority.UseBackColor = False
        XrLabel6.StylePriority.UseBorderColor = False
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseForeColor = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrPictureBox3
        ' 
        XrPictureBox3.BorderColor = System.Drawing.Color.Black
        XrPictureBox3.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPictureBox3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame].[Logo]")})
        XrPictureBox3.LocationFloat = New DevExpress.Utils.PointFloat(674.757F, 26.02549F)
        XrPictureBox3.Name = "XrPictureBox3"
        XrPictureBox3.SizeF = New System.Drawing.SizeF(85.68835F, 40.54654F)
        XrPictureBox3.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox3.StylePriority.UseBorderColor = False
        XrPictureBox3.StylePriority.UseBorders = False
        ' 
        ' ArcFlashAnalysisReport
        ' 
        Bands.AddRange(New Band() {Detail, TopMargin, BottomMargin, PageHeader})
        ComponentStorage.AddRange(New System.ComponentModel.IComponent() {ArcFlashAnalysisReportDataSet1})
        DataMember = "Arc"
        DataSource = ArcFlashAnalysisReportDataSet1
        Font = New DevExpress.Drawing.DXFont("Arial", 9.75F)
        Margins = New DevExpress.Drawing.DXMargins(34.0F, 31.0F, 56.15279F, 42.33343F)
        PageHeight = 1169
        PageWidth = 827
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        SnapGridSize = 5.0F
        Version = "24.1"
        CType(XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(ArcFlashAnalysisReportDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DetailBand
    Friend WithEvents TopMargin As TopMarginBand
    Friend WithEvents BottomMargin As BottomMarginBand
    Friend WithEvents XrPictureBox1 As XRPictureBox
    Friend WithEvents ArcFlashAnalysisReportDataSet1 As ArcFlashAnalysisReportDataSet
    Friend WithEvents XrLine1 As XRLine
    Friend WithEvents XrPictureBox2 As XRPictureBox
    Friend WithEvents PageHeader As PageHeaderBand
    Friend WithEvents XrLabel3 As XRLabel
    Friend WithEvents XrLabel10 As XRLabel
    Friend WithEvents XrLabel9 As XRLabel
    Friend WithEvents XrLabel8 As XRLabel
    Friend WithEvents XrLabel7 As XRLabel
    Friend WithEvents XrLabel6 As XRLabel
    Friend WithEvents XrPictureBox3 As XRPictureBox
    Friend WithEvents XrPageInfo1 As XRPageInfo
    Friend WithEvents XrLabel4 As XRLabel
    Friend WithEvents XrTable1 As XRTable
    Friend WithEvents XrTableRow1 As XRTableRow
    Friend WithEvents XrTableCell1 As XRTableCell
    Friend WithEvents XrTableCell2 As XRTableCell
    Friend WithEvents XrTable3 As XRTable
    Friend WithEvents XrTableRow2 As XRTableRow
    Friend WithEvents XrTableCell3 As XRTableCell
    Friend WithEvents XrTableCell4 As XRTableCell
    Friend WithEvents XrTableRow3 As XRTableRow
    Friend WithEvents XrTableCell5 As XRTableCell
    Friend WithEvents XrTableCell6 As XRTableCell
    Friend WithEvents XrTableRow4 As XRTableRow
    Friend WithEvents XrTableCell7 As XRTableCell
    Friend WithEvents XrTableCell8 As XRTableCell
    Friend WithEvents XrTableRow5 As XRTableRow
    Friend WithEvents XrTableCell9 As XRTableCell
    Friend WithEvents XrTableCell10 As XRTableCell
    Friend WithEvents XrTable2 As XRTable
    Friend WithEvents XrTableRow7 As XRTableRow
    Friend WithEvents XrTableCell13 As XRTableCell
    Friend WithEvents XrTableCell14 As XRTableCell
    Friend WithEvents XrTableRow8 As XRTableRow
    Friend WithEvents XrTableCell15 As XRTableCell
    Friend WithEvents XrTableCell16 As XRTableCell
    Friend WithEvents XrTableRow9 As XRTableRow
    Friend WithEvents XrTableCell17 As XRTableCell
    Friend WithEvents XrTableCell18 As XRTableCell
    Friend WithEvents XrTableRow10 As XRTableRow
    Friend WithEvents XrTableCell19 As XRTableCell
    Friend WithEvents XrTableCell20 As XRTableCell
    Friend WithEvents XrTable4 As XRTable
    Friend WithEvents XrTableRow6 As XRTableRow
    Friend WithEvents XrTableCell11 As XRTableCell
    Friend WithEvents XrTableCell12 As XRTableCell
    Friend WithEvents XrTableRow11 As XRTableRow
    Friend WithEvents XrTableCell23 As XRTableCell
    Friend WithEvents XrTableCell24 As XRTableCell
    Friend WithEvents XrSubreport1 As XRSubreport
    Friend WithEvents XrTableRow12 As XRTableRow
    Friend WithEvents XrTableCell25 As XRTableCell
    Friend WithEvents XrTableCell26 As XRTableCell
    Friend WithEvents XrTableRow13 As XRTableRow
    Friend WithEvents XrTableCell27 As XRTableCell
    Friend WithEvents XrTableCell28 As XRTableCell
    Friend WithEvents XrTableRow14 As XRTableRow
    Friend WithEvents XrTableCell29 As XRTableCell
    Friend WithEvents XrTableCell30 As XRTableCell
    Friend WithEvents XrTableRow15 As XRTableRow
    Friend WithEvents XrTableCell31 As XRTableCell
    Friend WithEvents XrTableCell32 As XRTableCell
    Friend WithEvents XrTableRow16 As XRTableRow
    Friend WithEvents XrTableCell33 As XRTableCell
    Friend WithEvents XrTableCell34 As XRTableCell
    Friend WithEvents XrTableRow17 As XRTableRow
    Friend WithEvents XrTableCell35 As XRTableCell
    Friend WithEvents XrTableCell36 As XRTableCell
    Friend WithEvents XrTableCell37 As XRTableCell

    Friend WithEvents XrTableRow18 As XRTableRow
    Friend WithEvents XrTableCell38 As XRTableCell
    Friend WithEvents XrTableCell39 As XRTableCell
End Class
