<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BillofQuantitiesByTypeReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    Public Sub New()
        InitializeComponent()
    End Sub

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Report Designer
    ' It can be modified using the Report Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New [DevExpress].XtraReports.UI.DetailBand()
        Me.XrLabel1 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.TopMargin = New [DevExpress].XtraReports.UI.TopMarginBand()
        Me.XrLabel4 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.BottomMargin = New [DevExpress].XtraReports.UI.BottomMarginBand()
        Me.XrPageInfo1 = New [DevExpress].XtraReports.UI.XRPageInfo()
        Me.XrLabel5 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.BillOfQuantitiesDataSet1 = New BillOfQuantitiesDataSet()
        Me.DetailReport = New [DevExpress].XtraReports.UI.DetailReportBand()
        Me.Detail1 = New [DevExpress].XtraReports.UI.DetailBand()
        Me.XrTable1 = New [DevExpress].XtraReports.UI.XRTable()
        Me.XrTableRow1 = New [DevExpress].XtraReports.UI.XRTableRow()
        Me.XrTableCell5 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell14 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell18 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell1 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell2 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell3 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell16 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell4 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.GroupHeader1 = New [DevExpress].XtraReports.UI.GroupHeaderBand()
        Me.XrTable3 = New [DevExpress].XtraReports.UI.XRTable()
        Me.XrTableRow3 = New [DevExpress].XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell13 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell17 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell9 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell11 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell15 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrTableCell12 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.GroupFooter2 = New [DevExpress].XtraReports.UI.GroupFooterBand()
        Me.XrLine1 = New [DevExpress].XtraReports.UI.XRLine()
        Me.XrTable4 = New [DevExpress].XtraReports.UI.XRTable()
        Me.XrTableRow4 = New [DevExpress].XtraReports.UI.XRTableRow()
        Me.XrTableCell6 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.GroupHeader2 = New [DevExpress].XtraReports.UI.GroupHeaderBand()
        Me.XrLabel3 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrLabel2 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrLabel6 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrLabel9 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrLabel10 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrPictureBox1 = New [DevExpress].XtraReports.UI.XRPictureBox()
        Me.XrLabel8 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.XrTable2 = New [DevExpress].XtraReports.UI.XRTable()
        Me.XrTableRow2 = New [DevExpress].XtraReports.UI.XRTableRow()
        Me.XrTableCell7 = New [DevExpress].XtraReports.UI.XRTableCell()
        Me.XrLabel7 = New [DevExpress].XtraReports.UI.XRLabel()
        Me.GroupFooter1 = New [DevExpress].XtraReports.UI.GroupFooterBand()
        Me.PageHeaderTopFrame = New [DevExpress].XtraReports.UI.PageHeaderBand()
        Me.GroupHeaderBand1 = New [DevExpress].XtraReports.UI.GroupHeaderBand()
        Me.XrLabel11 = New [DevExpress].XtraReports.UI.XRLabel()
        CType(Me.BillOfQuantitiesDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrLabel1})
        Me.Detail.HeightF = 36.12501!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New [DevExpress].XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel1
        '
        Me.XrLabel1.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Title]")})
        Me.XrLabel1.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel1.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 13.12501!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(757.0002!, 23.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.Text = "XrLabel1"
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrLabel4})
        Me.TopMargin.HeightF = 75.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New [DevExpress].XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel4
        '
        Me.XrLabel4.BorderColor = System.Drawing.Color.Gray
        Me.XrLabel4.Borders = [DevExpress].XtraPrinting.BorderSide.None
        Me.XrLabel4.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Project_label]")})
        Me.XrLabel4.Font = New [DevExpress].Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, [DevExpress].Drawing.DXGraphicsUnit.Point, New [DevExpress].Drawing.DXFontAdditionalProperty() {New [DevExpress].Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel4.ForeColor = System.Drawing.Color.Gray
        Me.XrLabel4.LocationFloat = New [DevExpress].Utils.PointFloat(2.000014!, 20.0!)
        Me.XrLabel4.Multiline = True
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(755.0!, 49.0!)
        Me.XrLabel4.StylePriority.UseBorderColor = False
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseForeColor = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.Text = "XrLabel2"
        Me.XrLabel4.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrPageInfo1, Me.XrLabel5})
        Me.BottomMargin.HeightF = 58.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New [DevExpress].XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.TopLeft
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.LocationFloat = New [DevExpress].Utils.PointFloat(720.0001!, 10.00001!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo1.PageInfo = [DevExpress].XtraPrinting.PageInfo.NumberOfTotal
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(37.00018!, 18.0!)
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        Me.XrPageInfo1.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel5
        '
        Me.XrLabel5.BorderColor = System.Drawing.Color.Gray
        Me.XrLabel5.Borders = [DevExpress].XtraPrinting.BorderSide.Top
        Me.XrLabel5.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.License_label]")})
        Me.XrLabel5.Font = New [DevExpress].Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, [DevExpress].Drawing.DXGraphicsUnit.Point, New [DevExpress].Drawing.DXFontAdditionalProperty() {New [DevExpress].Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel5.ForeColor = System.Drawing.Color.Gray
        Me.XrLabel5.LocationFloat = New [DevExpress].Utils.PointFloat(3.178914E-05!, 9.999974!)
        Me.XrLabel5.Multiline = True
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(720.0!, 18.0!)
        Me.XrLabel5.StylePriority.UseBorderColor = False
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseForeColor = False
        Me.XrLabel5.Text = "XrLabel3"
        '
        'BillOfQuantitiesDataSet1
        '
        Me.BillOfQuantitiesDataSet1.DataSetName = "BillOfQuantitiesDataSet"
        Me.BillOfQuantitiesDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DetailReport
        '
        Me.DetailReport.Bands.AddRange(New [DevExpress].XtraReports.UI.Band() {Me.Detail1, Me.GroupHeader1, Me.GroupFooter2})
        Me.DetailReport.DataMember = "ParentItem.ParentItem_Item"
        Me.DetailReport.DataSource = Me.BillOfQuantitiesDataSet1
        Me.DetailReport.Level = 0
        Me.DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrTable1})
        Me.Detail1.HeightF = 25.0!
        Me.Detail1.Name = "Detail1"
        '
        'XrTable1
        '
        Me.XrTable1.Borders = [DevExpress].XtraPrinting.BorderSide.Left Or [DevExpress].XtraPrinting.BorderSide.Top Or [DevExpress].XtraPrinting.BorderSide.Right Or [DevExpress].XtraPrinting.BorderSide.Bottom
        Me.XrTable1.Font = New [DevExpress].Drawing.DXFont("Arial", 8.0!)
        Me.XrTable1.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 0.0!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New [DevExpress].XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(757.0001!, 25.0!)
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseFont = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        Me.XrTable1.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New [DevExpress].XtraReports.UI.XRTableCell() {Me.XrTableCell5, Me.XrTableCell14, Me.XrTableCell18, Me.XrTableCell1, Me.XrTableCell2, Me.XrTableCell3, Me.XrTableCell16, Me.XrTableCell4})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 11.5R
        '
        'XrTableCell5
        '
        Me.XrTableCell5.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Description]")})
        Me.XrTableCell5.Multiline = True
        Me.XrTableCell5.Name = "XrTableCell5"
        Me.XrTableCell5.Text = "XrTableCell5"
        Me.XrTableCell5.Weight = 0.8240270230061354R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PartNo]")})
        Me.XrTableCell14.Multiline = True
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.Weight = 0.2811949817490036R
        '
        'XrTableCell18
        '
        Me.XrTableCell18.CanGrow = False
        Me.XrTableCell18.CanShrink = True
        Me.XrTableCell18.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EquipmentType]")})
        Me.XrTableCell18.Multiline = True
        Me.XrTableCell18.Name = "XrTableCell18"
        Me.XrTableCell18.Text = "XrTableCell18"
        Me.XrTableCell18.Weight = 0.2425057912496458R
        '
        'XrTableCell1
        '
        Me.XrTableCell1.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "Iif(IsNullOrEmpty([Unit]), [ParentItem.Unit], [Unit])")})
        Me.XrTableCell1.Multiline = True
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.Text = "XrTableCell1"
        Me.XrTableCell1.Weight = 0.21265923879980433R
        '
        'XrTableCell2
        '
        Me.XrTableCell2.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Price_per_Unit]")})
        Me.XrTableCell2.Multiline = True
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.Text = "XrTableCell2"
        Me.XrTableCell2.Weight = 0.19443738912716013R
        '
        'XrTableCell3
        '
        Me.XrTableCell3.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Num]")})
        Me.XrTableCell3.Multiline = True
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.Text = "XrTableCell3"
        Me.XrTableCell3.Weight = 0.19443732449653356R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Sets]"), New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[SetsVisible] == true")})
        Me.XrTableCell16.Multiline = True
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.StylePriority.UseTextAlignment = False
        Me.XrTableCell16.Text = "XrTableCell16"
        Me.XrTableCell16.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell16.Weight = 0.1250673353691651R
        '
        'XrTableCell4
        '
        Me.XrTableCell4.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TotalPrice]")})
        Me.XrTableCell4.Multiline = True
        Me.XrTableCell4.Name = "XrTableCell4"
        Me.XrTableCell4.StylePriority.UseTextAlignment = False
        Me.XrTableCell4.Text = "XrTableCell4"
        Me.XrTableCell4.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell4.Weight = 0.1435626994744437R
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrTable3})
        Me.GroupHeader1.HeightF = 25.0!
        Me.GroupHeader1.KeepTogether = True
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatEveryPage = True
        '
        'XrTable3
        '
        Me.XrTable3.BackColor = System.Drawing.Color.Silver
        Me.XrTable3.Borders = [DevExpress].XtraPrinting.BorderSide.Left Or [DevExpress].XtraPrinting.BorderSide.Top Or [DevExpress].XtraPrinting.BorderSide.Right Or [DevExpress].XtraPrinting.BorderSide.Bottom
        Me.XrTable3.Font = New [DevExpress].Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTable3.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 0.0!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New [DevExpress].XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(757.0002!, 25.0!)
        Me.XrTable3.StylePriority.UseBackColor = False
        Me.XrTable3.StylePriority.UseBorders = False
        Me.XrTable3.StylePriority.UseFont = False
        Me.XrTable3.StylePriority.UseTextAlignment = False
        Me.XrTable3.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow3
        '
        Me.XrTableRow3.Cells.AddRange(New [DevExpress].XtraReports.UI.XRTableCell() {Me.XrTableCell8, Me.XrTableCell13, Me.XrTableCell17, Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell11, Me.XrTableCell15, Me.XrTableCell12})
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.Weight = 11.5R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Description]")})
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.Text = "XrTableCell8"
        Me.XrTableCell8.Weight = 0.8240269019337183R
        '
        'XrTableCell13
        '
        Me.XrTableCell13.Multiline = True
        Me.XrTableCell13.Name = "XrTableCell13"
        Me.XrTableCell13.Text = "Part No."
        Me.XrTableCell13.Weight = 0.28119492294482945R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.Multiline = True
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.Text = "Eq. Type"
        Me.XrTableCell17.Weight = 0.2425061555711276R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Unit]")})
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.Text = "XrTableCell9"
        Me.XrTableCell9.Weight = 0.2126586403687392R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Price_per_Unit]")})
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.Text = "XrTableCell10"
        Me.XrTableCell10.Weight = 0.19443709970406708R
        '
        'XrTableCell11
        '
        Me.XrTableCell11.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Num]")})
        Me.XrTableCell11.Name = "XrTableCell11"
        Me.XrTableCell11.Text = "XrTableCell11"
        Me.XrTableCell11.Weight = 0.1944376480508932R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Visible", "[SetsVisible] == true" & Global.Microsoft.VisualBasic.ChrW(10))})
        Me.XrTableCell15.Multiline = True
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Text = "Cable Total"
        Me.XrTableCell15.Weight = 0.12506804886303136R
        '
        'XrTableCell12
        '
        Me.XrTableCell12.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.TotalPrice]")})
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.Text = "XrTableCell12"
        Me.XrTableCell12.Weight = 0.1435626352366392R
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrLine1, Me.XrTable4})
        Me.GroupFooter2.HeightF = 58.33335!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'XrLine1
        '
        Me.XrLine1.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 35.33335!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(757.0002!, 23.0!)
        '
        'XrTable4
        '
        Me.XrTable4.LocationFloat = New [DevExpress].Utils.PointFloat(682.0!, 3.999996!)
        Me.XrTable4.Name = "XrTable4"
        Me.XrTable4.Rows.AddRange(New [DevExpress].XtraReports.UI.XRTableRow() {Me.XrTableRow4})
        Me.XrTable4.SizeF = New System.Drawing.SizeF(75.00012!, 25.0!)
        Me.XrTable4.StylePriority.UseTextAlignment = False
        Me.XrTable4.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow4
        '
        Me.XrTableRow4.Cells.AddRange(New [DevExpress].XtraReports.UI.XRTableCell() {Me.XrTableCell6})
        Me.XrTableRow4.Name = "XrTableRow4"
        Me.XrTableRow4.Weight = 11.5R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.BorderDashStyle = [DevExpress].XtraPrinting.BorderDashStyle.Double
        Me.XrTableCell6.Borders = [DevExpress].XtraPrinting.BorderSide.Top
        Me.XrTableCell6.BorderWidth = 2.0!
        Me.XrTableCell6.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([TotalPrice])")})
        Me.XrTableCell6.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.StylePriority.UseBorderDashStyle = False
        Me.XrTableCell6.StylePriority.UseBorders = False
        Me.XrTableCell6.StylePriority.UseBorderWidth = False
        Me.XrTableCell6.StylePriority.UseFont = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        XrSummary1.Running = [DevExpress].XtraReports.UI.SummaryRunning.Group
        Me.XrTableCell6.Summary = XrSummary1
        Me.XrTableCell6.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell6.Weight = 0.468384074941452R
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrLabel3})
        Me.GroupHeader2.HeightF = 32.99999!
        Me.GroupHeader2.Level = 1
        Me.GroupHeader2.Name = "GroupHeader2"
        '
        'XrLabel3
        '
        Me.XrLabel3.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Prices_Symbol]")})
        Me.XrLabel3.LocationFloat = New [DevExpress].Utils.PointFloat(1.136049!, 10.00001!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(755.8641!, 22.99998!)
        Me.XrLabel3.Text = "XrLabel3"
        '
        'XrLabel2
        '
        Me.XrLabel2.BackColor = System.Drawing.Color.Gray
        Me.XrLabel2.BorderColor = System.Drawing.Color.Black
        Me.XrLabel2.Borders = [DevExpress].XtraPrinting.BorderSide.Left Or [DevExpress].XtraPrinting.BorderSide.Top Or [DevExpress].XtraPrinting.BorderSide.Right Or [DevExpress].XtraPrinting.BorderSide.Bottom
        Me.XrLabel2.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.ReportTitle]")})
        Me.XrLabel2.Font = New [DevExpress].Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel2.ForeColor = System.Drawing.Color.White
        Me.XrLabel2.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel2.Multiline = True
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(757.0!, 24.99999!)
        Me.XrLabel2.StylePriority.UseBackColor = False
        Me.XrLabel2.StylePriority.UseBorderColor = False
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseForeColor = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel6
        '
        Me.XrLabel6.BackColor = System.Drawing.Color.Gray
        Me.XrLabel6.BorderColor = System.Drawing.Color.Black
        Me.XrLabel6.Borders = [DevExpress].XtraPrinting.BorderSide.All
        Me.XrLabel6.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Office]")})
        Me.XrLabel6.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel6.ForeColor = System.Drawing.Color.White
        Me.XrLabel6.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 26.02545!)
        Me.XrLabel6.Multiline = True
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(164.6319!, 19.45349!)
        Me.XrLabel6.StylePriority.UseBackColor = False
        Me.XrLabel6.StylePriority.UseBorderColor = False
        Me.XrLabel6.StylePriority.UseBorders = False
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.StylePriority.UseForeColor = False
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        Me.XrLabel6.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel9
        '
        Me.XrLabel9.BorderColor = System.Drawing.Color.Black
        Me.XrLabel9.Borders = [DevExpress].XtraPrinting.BorderSide.All
        Me.XrLabel9.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Office]")})
        Me.XrLabel9.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel9.ForeColor = System.Drawing.Color.Black
        Me.XrLabel9.LocationFloat = New [DevExpress].Utils.PointFloat(165.9945!, 25.94891!)
        Me.XrLabel9.Multiline = True
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(508.4885!, 19.45349!)
        Me.XrLabel9.StylePriority.UseBorderColor = False
        Me.XrLabel9.StylePriority.UseBorders = False
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseForeColor = False
        Me.XrLabel9.StylePriority.UseTextAlignment = False
        Me.XrLabel9.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel10
        '
        Me.XrLabel10.BorderColor = System.Drawing.Color.Black
        Me.XrLabel10.Borders = [DevExpress].XtraPrinting.BorderSide.All
        Me.XrLabel10.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Engineer]")})
        Me.XrLabel10.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel10.ForeColor = System.Drawing.Color.Black
        Me.XrLabel10.LocationFloat = New [DevExpress].Utils.PointFloat(165.9945!, 46.57195!)
        Me.XrLabel10.Multiline = True
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel10.SizeF = New System.Drawing.SizeF(508.4885!, 19.45348!)
        Me.XrLabel10.StylePriority.UseBorderColor = False
        Me.XrLabel10.StylePriority.UseBorders = False
        Me.XrLabel10.StylePriority.UseFont = False
        Me.XrLabel10.StylePriority.UseForeColor = False
        Me.XrLabel10.StylePriority.UseTextAlignment = False
        Me.XrLabel10.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPictureBox1
        '
        Me.XrPictureBox1.BorderColor = System.Drawing.Color.Black
        Me.XrPictureBox1.Borders = [DevExpress].XtraPrinting.BorderSide.All
        Me.XrPictureBox1.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame.Logo]")})
        Me.XrPictureBox1.LocationFloat = New [DevExpress].Utils.PointFloat(674.483!, 25.0!)
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.SizeF = New System.Drawing.SizeF(82.51721!, 41.57194!)
        Me.XrPictureBox1.Sizing = [DevExpress].XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox1.StylePriority.UseBorderColor = False
        Me.XrPictureBox1.StylePriority.UseBorders = False
        '
        'XrLabel8
        '
        Me.XrLabel8.BackColor = System.Drawing.Color.Gray
        Me.XrLabel8.BorderColor = System.Drawing.Color.Black
        Me.XrLabel8.Borders = [DevExpress].XtraPrinting.BorderSide.All
        Me.XrLabel8.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Engineer]")})
        Me.XrLabel8.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel8.ForeColor = System.Drawing.Color.White
        Me.XrLabel8.LocationFloat = New [DevExpress].Utils.PointFloat(0.0!, 46.57195!)
        Me.XrLabel8.Multiline = True
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(164.6319!, 19.45349!)
        Me.XrLabel8.StylePriority.UseBackColor = False
        Me.XrLabel8.StylePriority.UseBorderColor = False
        Me.XrLabel8.StylePriority.UseBorders = False
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseForeColor = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        Me.XrLabel8.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTable2
        '
        Me.XrTable2.LocationFloat = New [DevExpress].Utils.PointFloat(630.4586!, 10.00001!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New [DevExpress].XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(126.5417!, 25.0!)
        Me.XrTable2.StylePriority.UseTextAlignment = False
        Me.XrTable2.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New [DevExpress].XtraReports.UI.XRTableCell() {Me.XrTableCell7})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 11.5R
        '
        'XrTableCell7
        '
        Me.XrTableCell7.BackColor = System.Drawing.Color.Transparent
        Me.XrTableCell7.BorderDashStyle = [DevExpress].XtraPrinting.BorderDashStyle.Double
        Me.XrTableCell7.Borders = [DevExpress].XtraPrinting.BorderSide.Top
        Me.XrTableCell7.BorderWidth = 2.0!
        Me.XrTableCell7.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "sumSum([ParentItem_Item.TotalPrice])")})
        Me.XrTableCell7.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableCell7.Name = "XrTableCell7"
        Me.XrTableCell7.StylePriority.UseBackColor = False
        Me.XrTableCell7.StylePriority.UseBorderDashStyle = False
        Me.XrTableCell7.StylePriority.UseBorders = False
        Me.XrTableCell7.StylePriority.UseBorderWidth = False
        Me.XrTableCell7.StylePriority.UseFont = False
        Me.XrTableCell7.StylePriority.UseTextAlignment = False
        XrSummary2.IgnoreNullValues = True
        XrSummary2.Running = [DevExpress].XtraReports.UI.SummaryRunning.Report
        Me.XrTableCell7.Summary = XrSummary2
        Me.XrTableCell7.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleRight
        Me.XrTableCell7.Weight = 0.468384074941452R
        '
        'XrLabel7
        '
        Me.XrLabel7.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel7.LocationFloat = New [DevExpress].Utils.PointFloat(556.5836!, 10.00001!)
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(73.87509!, 25.0!)
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.StylePriority.UseTextAlignment = False
        Me.XrLabel7.Text = "Grand Total"
        Me.XrLabel7.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleLeft
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrTable2, Me.XrLabel7})
        Me.GroupFooter1.HeightF = 48.88885!
        Me.GroupFooter1.Level = 1
        Me.GroupFooter1.Name = "GroupFooter1"
        Me.GroupFooter1.StylePriority.UseTextAlignment = False
        Me.GroupFooter1.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.TopLeft
        '
        'PageHeaderTopFrame
        '
        Me.PageHeaderTopFrame.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrPictureBox1, Me.XrLabel2, Me.XrLabel6, Me.XrLabel8, Me.XrLabel9, Me.XrLabel10})
        Me.PageHeaderTopFrame.HeightF = 66.57195!
        Me.PageHeaderTopFrame.Name = "PageHeaderTopFrame"
        '
        'GroupHeaderBand1
        '
        Me.GroupHeaderBand1.Controls.AddRange(New [DevExpress].XtraReports.UI.XRControl() {Me.XrLabel11})
        Me.GroupHeaderBand1.GroupFields.AddRange(New [DevExpress].XtraReports.UI.GroupField() {New [DevExpress].XtraReports.UI.GroupField("EquipmentType", [DevExpress].XtraReports.UI.XRColumnSortOrder.Ascending)})
        Me.GroupHeaderBand1.HeightF = 47.8864!
        Me.GroupHeaderBand1.KeepTogether = True
        Me.GroupHeaderBand1.Name = "GroupHeaderBand1"
        Me.GroupHeaderBand1.PageBreak = [DevExpress].XtraReports.UI.PageBreak.BeforeBandExceptFirstEntry
        Me.GroupHeaderBand1.RepeatEveryPage = True
        '
        'XrLabel11
        '
        Me.XrLabel11.BackColor = System.Drawing.SystemColors.Control
        Me.XrLabel11.Borders = [DevExpress].XtraPrinting.BorderSide.Left Or [DevExpress].XtraPrinting.BorderSide.Top Or [DevExpress].XtraPrinting.BorderSide.Right Or [DevExpress].XtraPrinting.BorderSide.Bottom
        Me.XrLabel11.ExpressionBindings.AddRange(New [DevExpress].XtraReports.UI.ExpressionBinding() {New [DevExpress].XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[EquipmentType]")})
        Me.XrLabel11.Font = New [DevExpress].Drawing.DXFont("Arial", 10.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel11.LocationFloat = New [DevExpress].Utils.PointFloat(1.136144!, 12.00002!)
        Me.XrLabel11.Multiline = True
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New [DevExpress].XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel11.SizeF = New System.Drawing.SizeF(752.8638!, 24.0!)
        Me.XrLabel11.StylePriority.UseBackColor = False
        Me.XrLabel11.StylePriority.UseBorders = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        Me.XrLabel11.Text = "XrLabel11"
        Me.XrLabel11.TextAlignment = [DevExpress].XtraPrinting.TextAlignment.MiddleCenter
        '
        'BillofQuantitiesByTypeReport
        '
        Me.Bands.AddRange(New [DevExpress].XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.DetailReport, Me.GroupHeader2, Me.GroupFooter1, Me.PageHeaderTopFrame, Me.GroupHeaderBand1})
        Me.DataMember = "ParentItem"
        Me.DataSource = Me.BillOfQuantitiesDataSet1
        Me.Font = New [DevExpress].Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Regular, [DevExpress].Drawing.DXGraphicsUnit.Point, New [DevExpress].Drawing.DXFontAdditionalProperty() {New [DevExpress].Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.Margins = New [DevExpress].Drawing.DXMargins(32.0!, 38.0!, 75.0!, 58.0!)
        Me.PageHeight = 1169
        Me.PageWidth = 827
        Me.PaperKind = [DevExpress].Drawing.Printing.DXPaperKind.A4
        Me.ScriptLanguage = [DevExpress].XtraReports.ScriptLanguage.VisualBasic
        Me.SnapGridSize = 2.0!
        Me.SnapGridStepCount = 2
        Me.SnappingMode = [DevExpress].XtraReports.UI.SnappingMode.SnapLines Or [DevExpress].XtraReports.UI.SnappingMode.SnapToGrid
        Me.Version = "24.1"
        CType(Me.BillOfQuantitiesDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents BillOfQuantitiesDataSet1 As BillOfQuantitiesDataSet
    Friend WithEvents DetailReport As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrLabel1 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrTable1 As [DevExpress].XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As [DevExpress].XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell1 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell2 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader1 As [DevExpress].XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrTable3 As [DevExpress].XtraReports.UI.XRTable
    Friend WithEvents XrTableRow3 As [DevExpress].XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell8 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell11 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader2 As [DevExpress].XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrPageInfo1 As [DevExpress].XtraReports.UI.XRPageInfo
    Friend WithEvents XrLabel3 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents GroupFooter2 As [DevExpress].XtraReports.UI.GroupFooterBand
    Friend WithEvents XrTable4 As [DevExpress].XtraReports.UI.XRTable
    Friend WithEvents XrTableRow4 As [DevExpress].XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell6 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrLine1 As [DevExpress].XtraReports.UI.XRLine
    Friend WithEvents XrLabel7 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As [DevExpress].XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As [DevExpress].XtraReports.UI.XRTableRow
    Friend WithEvents XrTableCell7 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents GroupFooter1 As [DevExpress].XtraReports.UI.GroupFooterBand
    Friend WithEvents XrLabel2 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox1 As [DevExpress].XtraReports.UI.XRPictureBox
    Friend WithEvents XrLabel8 As [DevExpress].XtraReports.UI.XRLabel
    Friend WithEvents PageHeaderTopFrame As [DevExpress].XtraReports.UI.PageHeaderBand
    Friend WithEvents XrTableCell14 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell13 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As [DevExpress].XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As [DevExpress].XtraReports.UI.XRTableCell
    Private WithEvents GroupHeaderBand1 As [DevExpress].XtraReports.UI.GroupHeaderBand
    Private WithEvents XrLabel11 As [DevExpress].XtraReports.UI.XRLabel
    Private WithEvents XrTableCell18 As [DevExpress].XtraReports.UI.XRTableCell
    Private WithEvents XrTableCell17 As [DevExpress].XtraReports.UI.XRTableCell
End Class
