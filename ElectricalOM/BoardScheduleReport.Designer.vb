Imports DevExpress.Drawing
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class BoardScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    ' NOTE: The following procedure is required by the Print Designer
    ' It can be modified using the Print Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrTable6 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell39 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell40 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell41 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell42 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell43 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell44 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell45 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell46 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell47 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell48 = New DevExpress.XtraReports.UI.XRTableCell()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        BoardScheduleDataSet1 = New ElectricalOM.BoardScheduleDataSet()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell26 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable5 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell49 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell50 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell51 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell52 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell53 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell54 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell67 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell70 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell76 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell73 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell55 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell56 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell57 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell58 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell59 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell60 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell68 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell71 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell77 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell74 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow9 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell61 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell62 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell63 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell64 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell65 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell66 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell69 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell72 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell78 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell75 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow10 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell87 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell88 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell81 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell82 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell83 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell84 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell85 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell86 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow11 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell79 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell80 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell89 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell90 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell91 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell92 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell32 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        XrControlStyle1 = New DevExpress.XtraReports.UI.XRControlStyle()
        GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        PageHeaderTopFrame = New DevExpress.XtraReports.UI.PageHeaderBand()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        CType(XrTable6, ISupportInitialize).BeginInit()
        CType(BoardScheduleDataSet1, ISupportInitialize).BeginInit()
        CType(XrTable1, ISupportInitialize).BeginInit()
        CType(XrTable3, ISupportInitialize).BeginInit()
        CType(XrTable2, ISupportInitialize).BeginInit()
        CType(XrTable5, ISupportInitialize).BeginInit()
        CType(XrTable4, ISupportInitialize).BeginInit()
        CType(Me, ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Detail.Expanded = False
        Detail.HeightF = 0.0!
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable6
        '
        XrTable6.BackColor = Color.LightGray
        XrTable6.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable6.BorderWidth = 2F
        XrTable6.Font = New DXFont("Arial", 10.0!)
        XrTable6.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrTable6.Name = "XrTable6"
        XrTable6.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow6})
        XrTable6.SizeF = New SizeF(1100F, 25.0!)
        XrTable6.StylePriority.UseBackColor = False
        XrTable6.StylePriority.UseBorders = False
        XrTable6.StylePriority.UseBorderWidth = False
        XrTable6.StylePriority.UseFont = False
        '
        'XrTableRow6
        '
        XrTableRow6.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell39, XrTableCell40, XrTableCell41, XrTableCell42, XrTableCell43, XrTableCell44, XrTableCell45, XrTableCell46, XrTableCell47, XrTableCell48})
        XrTableRow6.Name = "XrTableRow6"
        XrTableRow6.Weight = 11.5R
        '
        'XrTableCell39
        '
        XrTableCell39.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[color]")})
        XrTableCell39.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell39, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell39.Name = "XrTableCell39"
        XrTableCell39.StylePriority.UseFont = False
        XrTableCell39.StylePriority.UseTextAlignment = False
        XrTableCell39.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell39.Weight = 0.10278405646489941R
        '
        'XrTableCell40
        '
        XrTableCell40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[description]")})
        XrTableCell40.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell40, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell40.Name = "XrTableCell40"
        XrTableCell40.StylePriority.UseFont = False
        XrTableCell40.StylePriority.UseTextAlignment = False
        XrTableCell40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell40.Weight = 0.20684854144466033R
        '
        'XrTableCell41
        '
        XrTableCell41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[cable]")})
        XrTableCell41.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell41, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell41.Name = "XrTableCell41"
        XrTableCell41.StylePriority.UseFont = False
        XrTableCell41.StylePriority.UseTextAlignment = False
        XrTableCell41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell41.Weight = 0.2936634448023927R
        '
        'XrTableCell42
        '
        XrTableCell42.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProtectiveDevices]")})
        XrTableCell42.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell42, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell42.Name = "XrTableCell42"
        XrTableCell42.StylePriority.UseFont = False
        XrTableCell42.StylePriority.UseTextAlignment = False
        XrTableCell42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell42.Weight = 0.2613253695958684R
        '
        'XrTableCell43
        '
        XrTableCell43.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[factors_l1]")})
        XrTableCell43.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell43, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell43.Name = "XrTableCell43"
        XrTableCell43.StylePriority.UseFont = False
        XrTableCell43.StylePriority.UseTextAlignment = False
        XrTableCell43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell43.Weight = 0.06529693324365249R
        '
        'XrTableCell44
        '
        XrTableCell44.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[factors_l2]")})
        XrTableCell44.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell44, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell44.Name = "XrTableCell44"
        XrTableCell44.StylePriority.UseFont = False
        XrTableCell44.StylePriority.UseTextAlignment = False
        XrTableCell44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell44.Weight = 0.06529700195759139R
        '
        'XrTableCell45
        '
        XrTableCell45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[factors_l3]")})
        XrTableCell45.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell45, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell45.Name = "XrTableCell45"
        XrTableCell45.StylePriority.UseFont = False
        XrTableCell45.StylePriority.UseTextAlignment = False
        XrTableCell45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell45.Weight = 0.06374879209484612R
        '
        'XrTableCell46
        '
        XrTableCell46.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[load_l1]")})
        XrTableCell46.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell46, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell46.Name = "XrTableCell46"
        XrTableCell46.StylePriority.UseFont = False
        XrTableCell46.StylePriority.UseTextAlignment = False
        XrTableCell46.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell46.Weight = 0.059808615303272195R
        '
        'XrTableCell47
        '
        XrTableCell47.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[load_l2]")})
        XrTableCell47.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell47, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell47.Name = "XrTableCell47"
        XrTableCell47.StylePriority.UseFont = False
        XrTableCell47.StylePriority.UseTextAlignment = False
        XrTableCell47.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell47.Weight = 0.060395153191313514R
        '
        'XrTableCell48
        '
        XrTableCell48.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[load_l3]")})
        XrTableCell48.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell48, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell48.Name = "XrTableCell48"
        XrTableCell48.StylePriority.UseFont = False
        XrTableCell48.StylePriority.UseTextAlignment = False
        XrTableCell48.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell48.Weight = 0.05922218478076038R
        '
        'TopMargin
        '
        TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel2})
        TopMargin.HeightF = 65.0!
        TopMargin.Name = "TopMargin"
        TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
        TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel2
        '
        XrLabel2.BorderColor = Color.Gray
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.Project_label]")})
        XrLabel2.Font = New DXFont("Arial", 8.25F, DXFontStyle.Regular, DXGraphicsUnit.Point, New DXFontAdditionalProperty() {New DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel2.ForeColor = Color.Gray
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0.2760569!, 25.83332!)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel2.SizeF = New SizeF(1099.724F, 32.99999F)
        XrLabel2.StylePriority.UseBorderColor = False
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseForeColor = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "XrLabel2"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPageInfo1, XrLabel4})
        BottomMargin.HeightF = 56.0!
        BottomMargin.Name = "BottomMargin"
        BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
        BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPageInfo1
        '
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(1047.396!, 6.357829E-05!)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        XrPageInfo1.SizeF = New SizeF(51.87988F, 17.99994F)
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel4
        '
        XrLabel4.BorderColor = Color.Gray
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.Top
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.License_label]")})
        XrLabel4.Font = New DXFont("Arial", 8.25F, DXFontStyle.Regular, DXGraphicsUnit.Point, New DXFontAdditionalProperty() {New DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        XrLabel4.ForeColor = Color.Gray
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(0.2760569!, 0.0!)
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel4.SizeF = New SizeF(1047.12F, 18.0!)
        XrLabel4.StylePriority.UseBorderColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseForeColor = False
        XrLabel4.Text = "XrLabel3"
        '
        'BoardScheduleDataSet1
        '
        BoardScheduleDataSet1.DataSetName = "BoardScheduleDataSet"
        BoardScheduleDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'DetailReport
        '
        DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail1, GroupHeader1, GroupHeader2})
        DetailReport.DataMember = "DB.DB_ELEMENT"
        DetailReport.DataSource = BoardScheduleDataSet1
        DetailReport.Level = 0
        DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable1})
        Detail1.HeightF = 25.0!
        Detail1.Name = "Detail1"
        Detail1.OddStyleName = "XrControlStyle1"
        '
        'XrTable1
        '
        XrTable1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        XrTable1.Name = "XrTable1"
        XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow1})
        XrTable1.SizeF = New SizeF(1100F, 25.0!)
        XrTable1.StylePriority.UseBorders = False
        '
        'XrTableRow1
        '
        XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell1, XrTableCell3, XrTableCell4, XrTableCell6, XrTableCell9, XrTableCell15, XrTableCell5, XrTableCell10, XrTableCell11, XrTableCell12})
        XrTableRow1.Name = "XrTableRow1"
        XrTableRow1.Weight = 11.5R
        '
        'XrTableCell1
        '
        XrTableCell1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[way]")})
        XrTableCell1.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell1, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell1.Name = "XrTableCell1"
        XrTableCell1.StylePriority.UseFont = False
        XrTableCell1.StylePriority.UseTextAlignment = False
        XrTableCell1.Text = "XrTableCell1"
        XrTableCell1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell1.Weight = 0.10278405646489941R
        '
        'XrTableCell3
        '
        XrTableCell3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Description]")})
        XrTableCell3.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell3, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell3.Name = "XrTableCell3"
        XrTableCell3.StylePriority.UseFont = False
        XrTableCell3.StylePriority.UseTextAlignment = False
        XrTableCell3.Text = "XrTableCell3"
        XrTableCell3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell3.Weight = 0.20684854144466033R
        '
        'XrTableCell4
        '
        XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Cable]")})
        XrTableCell4.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell4, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell4.Name = "XrTableCell4"
        XrTableCell4.StylePriority.UseFont = False
        XrTableCell4.StylePriority.UseTextAlignment = False
        XrTableCell4.Text = "XrTableCell4"
        XrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell4.Weight = 0.2936634448023927R
        '
        'XrTableCell6
        '
        XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ProtectiveDevices]")})
        XrTableCell6.Font = New DXFont("Arial", 8.5F)
        CType(XrTableCell6, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell6.Name = "XrTableCell6"
        XrTableCell6.StylePriority.UseFont = False
        XrTableCell6.StylePriority.UseTextAlignment = False
        XrTableCell6.Text = "XrTableCell6"
        XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell6.Weight = 0.2613253695958684R
        '
        'XrTableCell9
        '
        XrTableCell9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PF_DF_Harmonics_L1]")})
        XrTableCell9.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell9, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell9.Name = "XrTableCell9"
        XrTableCell9.StylePriority.UseFont = False
        XrTableCell9.StylePriority.UseTextAlignment = False
        XrTableCell9.Text = "XrTableCell9"
        XrTableCell9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell9.Weight = 0.06529693324365249R
        '
        'XrTableCell15
        '
        XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PF_DF_Harmonics_L2]")})
        XrTableCell15.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell15, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell15.Name = "XrTableCell15"
        XrTableCell15.StylePriority.UseFont = False
        XrTableCell15.StylePriority.UseTextAlignment = False
        XrTableCell15.Text = "XrTableCell15"
        XrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell15.Weight = 0.06529700195759139R
        '
        'XrTableCell5
        '
        XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PF_DF_Harmonics_L3]")})
        XrTableCell5.Font = New DXFont("Microsoft Sans Serif", 7.85F)
        CType(XrTableCell5, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell5.Name = "XrTableCell5"
        XrTableCell5.StylePriority.UseFont = False
        XrTableCell5.StylePriority.UseTextAlignment = False
        XrTableCell5.Text = "XrTableCell5"
        XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell5.Weight = 0.06374879209484612R
        '
        'XrTableCell10
        '
        XrTableCell10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ib_con_div_sp_L1]")})
        XrTableCell10.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell10, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell10.Name = "XrTableCell10"
        XrTableCell10.StylePriority.UseFont = False
        XrTableCell10.StylePriority.UseTextAlignment = False
        XrTableCell10.Text = "XrTableCell10"
        XrTableCell10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell10.Weight = 0.059808615303272195R
        '
        'XrTableCell11
        '
        XrTableCell11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ib_con_div_sp_L2]")})
        XrTableCell11.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell11, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell11.Name = "XrTableCell11"
        XrTableCell11.StylePriority.UseFont = False
        XrTableCell11.StylePriority.UseTextAlignment = False
        XrTableCell11.Text = "XrTableCell11"
        XrTableCell11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell11.Weight = 0.060395153191313514R
        '
        'XrTableCell12
        '
        XrTableCell12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Ib_con_div_sp_L3]")})
        XrTableCell12.Font = New DXFont("Arial", 7.85F)
        CType(XrTableCell12, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell12.Name = "XrTableCell12"
        XrTableCell12.StylePriority.UseFont = False
        XrTableCell12.StylePriority.UseTextAlignment = False
        XrTableCell12.Text = "XrTableCell12"
        XrTableCell12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell12.Weight = 0.05922218478076038R
        '
        'GroupHeader1
        '
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable3, XrTable2})
        GroupHeader1.HeightF = 72.29166!
        GroupHeader1.Name = "GroupHeader1"
        GroupHeader1.RepeatEveryPage = True
        GroupHeader1.StylePriority.UseTextAlignment = False
        GroupHeader1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable3
        '
        XrTable3.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XrTable3.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(767.9999!, 0.0!)
        XrTable3.Name = "XrTable3"
        XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow3})
        XrTable3.SizeF = New SizeF(332.0!, 47.29166!)
        XrTable3.StylePriority.UseBackColor = False
        XrTable3.StylePriority.UseFont = False
        '
        'XrTableRow3
        '
        XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell19, XrTableCell25})
        XrTableRow3.Name = "XrTableRow3"
        XrTableRow3.Weight = 1.0R
        '
        'XrTableCell19
        '
        XrTableCell19.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.PF_DF_Harmonics_label]")})
        CType(XrTableCell19, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell19.Name = "XrTableCell19"
        XrTableCell19.StylePriority.UseBorders = False
        XrTableCell19.StylePriority.UseTextAlignment = False
        XrTableCell19.Text = "XrTableCell19"
        XrTableCell19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell19.Weight = 1.7361534702937205R
        '
        'XrTableCell25
        '
        XrTableCell25.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell25.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.IB_label]")})
        CType(XrTableCell25, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell25.Name = "XrTableCell25"
        XrTableCell25.StylePriority.UseBorders = False
        XrTableCell25.StylePriority.UseTextAlignment = False
        XrTableCell25.Text = "XrTableCell25"
        XrTableCell25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell25.Weight = 1.6028946131291057R
        '
        'XrTable2
        '
        XrTable2.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        XrTable2.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 47.29166!)
        XrTable2.Name = "XrTable2"
        XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow2})
        XrTable2.SizeF = New SizeF(1100.0!, 25.0!)
        XrTable2.StylePriority.UseBackColor = False
        XrTable2.StylePriority.UseFont = False
        '
        'XrTableRow2
        '
        XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell7, XrTableCell13, XrTableCell14, XrTableCell16, XrTableCell20, XrTableCell27, XrTableCell28, XrTableCell17, XrTableCell24, XrTableCell26})
        XrTableRow2.Name = "XrTableRow2"
        XrTableRow2.Weight = 11.5R
        '
        'XrTableCell7
        '
        XrTableCell7.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell7.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.way_label]")})
        XrTableCell7.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTableCell7.Name = "XrTableCell7"
        XrTableCell7.StylePriority.UseBorders = False
        XrTableCell7.StylePriority.UseFont = False
        XrTableCell7.StylePriority.UseTextAlignment = False
        XrTableCell7.Text = "XrTableCell7"
        XrTableCell7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell7.Weight = 0.10278405646489941R
        '
        'XrTableCell13
        '
        XrTableCell13.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.description_label]")})
        XrTableCell13.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTableCell13.Name = "XrTableCell13"
        XrTableCell13.StylePriority.UseBorders = False
        XrTableCell13.StylePriority.UseFont = False
        XrTableCell13.StylePriority.UseTextAlignment = False
        XrTableCell13.Text = "XrTableCell13"
        XrTableCell13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell13.Weight = 0.20684854144466033R
        '
        'XrTableCell14
        '
        XrTableCell14.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.cable_label]")})
        XrTableCell14.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTableCell14.Name = "XrTableCell14"
        XrTableCell14.StylePriority.UseBorders = False
        XrTableCell14.StylePriority.UseFont = False
        XrTableCell14.StylePriority.UseTextAlignment = False
        XrTableCell14.Text = "XrTableCell14"
        XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell14.Weight = 0.2936634448023927R
        '
        'XrTableCell16
        '
        XrTableCell16.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.protectivedevices_label]")})
        XrTableCell16.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrTableCell16.Name = "XrTableCell16"
        XrTableCell16.StylePriority.UseBorders = False
        XrTableCell16.StylePriority.UseFont = False
        XrTableCell16.StylePriority.UseTextAlignment = False
        XrTableCell16.Text = "XrTableCell16"
        XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell16.Weight = 0.26132536185314065R
        '
        'XrTableCell20
        '
        XrTableCell20.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L1TXT]")})
        XrTableCell20.Name = "XrTableCell20"
        XrTableCell20.StylePriority.UseBorders = False
        XrTableCell20.StylePriority.UseTextAlignment = False
        XrTableCell20.Text = "L1"
        XrTableCell20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell20.Weight = 0.06529693303202384R
        '
        'XrTableCell27
        '
        XrTableCell27.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell27.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L2TXT]")})
        XrTableCell27.Name = "XrTableCell27"
        XrTableCell27.StylePriority.UseBorders = False
        XrTableCell27.StylePriority.UseTextAlignment = False
        XrTableCell27.Text = "L2"
        XrTableCell27.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell27.Weight = 0.06529693045369993R
        '
        'XrTableCell28
        '
        XrTableCell28.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell28.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L3TXT]")})
        XrTableCell28.Name = "XrTableCell28"
        XrTableCell28.StylePriority.UseBorders = False
        XrTableCell28.StylePriority.UseTextAlignment = False
        XrTableCell28.Text = "L3"
        XrTableCell28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell28.Weight = 0.06374883976669245R
        '
        'XrTableCell17
        '
        XrTableCell17.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L1TXT]")})
        XrTableCell17.Name = "XrTableCell17"
        XrTableCell17.StylePriority.UseBorders = False
        XrTableCell17.StylePriority.UseTextAlignment = False
        XrTableCell17.Text = "L1"
        XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell17.Weight = 0.059808402865780076R
        '
        'XrTableCell24
        '
        XrTableCell24.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell24.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L2TXT]")})
        XrTableCell24.Name = "XrTableCell24"
        XrTableCell24.StylePriority.UseBorders = False
        XrTableCell24.StylePriority.UseTextAlignment = False
        XrTableCell24.Text = "L2"
        XrTableCell24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell24.Weight = 0.0603952903344345R
        '
        'XrTableCell26
        '
        XrTableCell26.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell26.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L3TXT]")})
        XrTableCell26.Name = "XrTableCell26"
        XrTableCell26.StylePriority.UseBorders = False
        XrTableCell26.StylePriority.UseTextAlignment = False
        XrTableCell26.Text = "L3"
        XrTableCell26.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell26.Weight = 0.05922229186153308R
        '
        'GroupHeader2
        '
        GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel1})
        GroupHeader2.HeightF = 180.0!
        GroupHeader2.Level = 1
        GroupHeader2.Name = "GroupHeader2"
        '
        'XrPanel1
        '
        XrPanel1.BackColor = Color.Gainsboro
        XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPanel1.BorderWidth = 2.0!
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable5, XrTable4})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.2760623!, 3.999993!)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New SizeF(1099.724F, 176.0!)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        XrPanel1.StylePriority.UseBorderWidth = False
        '
        'XrTable5
        '
        XrTable5.BorderWidth = 1.0!
        XrTable5.Font = New DXFont("Arial", 9.0!)
        XrTable5.LocationFloat = New DevExpress.Utils.PointFloat(3.723939!, 48.00001!)
        XrTable5.Name = "XrTable5"
        XrTable5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 96.0!)
        XrTable5.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow7, XrTableRow8, XrTableRow9, XrTableRow10, XrTableRow11})
        XrTable5.SizeF = New SizeF(1092.604F, 125.0!)
        XrTable5.StylePriority.UseBorderWidth = False
        XrTable5.StylePriority.UseFont = False
        XrTable5.StylePriority.UseTextAlignment = False
        XrTable5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow7
        '
        XrTableRow7.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell49, XrTableCell50, XrTableCell51, XrTableCell52, XrTableCell53, XrTableCell54, XrTableCell67, XrTableCell70, XrTableCell76, XrTableCell73})
        XrTableRow7.Name = "XrTableRow7"
        XrTableRow7.Weight = 1.0R
        '
        'XrTableCell49
        '
        XrTableCell49.BackColor = Color.Silver
        XrTableCell49.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell49, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell49.Name = "XrTableCell49"
        XrTableCell49.StylePriority.UseBackColor = False
        XrTableCell49.StylePriority.UseBorders = False
        XrTableCell49.Text = "Location"
        XrTableCell49.Weight = 0.985509460610415R
        '
        'XrTableCell50
        '
        XrTableCell50.BackColor = Color.White
        XrTableCell50.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell50.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell50.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Location]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Location]")})
        CType(XrTableCell50, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell50.Name = "XrTableCell50"
        XrTableCell50.StylePriority.UseBackColor = False
        XrTableCell50.StylePriority.UseBorderDashStyle = False
        XrTableCell50.StylePriority.UseBorders = False
        XrTableCell50.Weight = 2.0440195634685194R
        '
        'XrTableCell51
        '
        XrTableCell51.BackColor = Color.Silver
        XrTableCell51.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell51, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell51.Name = "XrTableCell51"
        XrTableCell51.StylePriority.UseBackColor = False
        XrTableCell51.StylePriority.UseBorders = False
        XrTableCell51.StylePriority.UseTextAlignment = False
        XrTableCell51.Text = "Mounting"
        XrTableCell51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell51.Weight = 0.8030077207291099R
        '
        'XrTableCell52
        '
        XrTableCell52.BackColor = Color.White
        XrTableCell52.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell52.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell52.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Mounting]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Mounting]")})
        CType(XrTableCell52, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell52.Name = "XrTableCell52"
        XrTableCell52.StylePriority.UseBackColor = False
        XrTableCell52.StylePriority.UseBorderDashStyle = False
        XrTableCell52.StylePriority.UseBorders = False
        XrTableCell52.StylePriority.UseTextAlignment = False
        XrTableCell52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell52.Weight = 0.8030077328653437R
        '
        'XrTableCell53
        '
        XrTableCell53.BackColor = Color.Silver
        XrTableCell53.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell53.Font = New DXFont("Arial", 8.0!)
        CType(XrTableCell53, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell53.Name = "XrTableCell53"
        XrTableCell53.StylePriority.UseBackColor = False
        XrTableCell53.StylePriority.UseBorders = False
        XrTableCell53.StylePriority.UseFont = False
        XrTableCell53.Text = "Reference No."
        XrTableCell53.Weight = 0.8395072296512641R
        '
        'XrTableCell54
        '
        XrTableCell54.BackColor = Color.White
        XrTableCell54.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell54.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.ScheduleRef]")})
        CType(XrTableCell54, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell54.Name = "XrTableCell54"
        XrTableCell54.StylePriority.UseBackColor = False
        XrTableCell54.StylePriority.UseBorders = False
        XrTableCell54.StylePriority.UseTextAlignment = False
        XrTableCell54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell54.Weight = 0.8828054242868806R
        '
        'XrTableCell67
        '
        XrTableCell67.BackColor = Color.Silver
        XrTableCell67.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right
        XrTableCell67.Font = New DXFont("Arial", 9.0!)
        CType(XrTableCell67, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell67.Name = "XrTableCell67"
        XrTableCell67.StylePriority.UseBackColor = False
        XrTableCell67.StylePriority.UseBorders = False
        XrTableCell67.StylePriority.UseFont = False
        XrTableCell67.StylePriority.UseTextAlignment = False
        XrTableCell67.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        XrTableCell67.Weight = 1.5230673392397185R
        '
        'XrTableCell70
        '
        XrTableCell70.BackColor = Color.Silver
        XrTableCell70.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell70.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L1TXT]")})
        XrTableCell70.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell70, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell70.Name = "XrTableCell70"
        XrTableCell70.StylePriority.UseBackColor = False
        XrTableCell70.StylePriority.UseBorders = False
        XrTableCell70.StylePriority.UseFont = False
        XrTableCell70.StylePriority.UseTextAlignment = False
        XrTableCell70.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell70.Weight = 0.703692737568459R
        '
        'XrTableCell76
        '
        XrTableCell76.BackColor = Color.Silver
        XrTableCell76.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell76.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L2TXT]")})
        XrTableCell76.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell76, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell76.Name = "XrTableCell76"
        XrTableCell76.StylePriority.UseBackColor = False
        XrTableCell76.StylePriority.UseBorders = False
        XrTableCell76.StylePriority.UseFont = False
        XrTableCell76.StylePriority.UseTextAlignment = False
        XrTableCell76.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell76.Weight = 0.7284865315038834R
        '
        'XrTableCell73
        '
        XrTableCell73.BackColor = Color.Silver
        XrTableCell73.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell73.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[L3TXT]")})
        XrTableCell73.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell73, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell73.Name = "XrTableCell73"
        XrTableCell73.StylePriority.UseBackColor = False
        XrTableCell73.StylePriority.UseBorders = False
        XrTableCell73.StylePriority.UseFont = False
        XrTableCell73.StylePriority.UseTextAlignment = False
        XrTableCell73.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell73.Weight = 0.6570035778798629R
        '
        'XrTableRow8
        '
        XrTableRow8.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell55, XrTableCell56, XrTableCell57, XrTableCell58, XrTableCell59, XrTableCell60, XrTableCell68, XrTableCell71, XrTableCell77, XrTableCell74})
        XrTableRow8.Name = "XrTableRow8"
        XrTableRow8.Weight = 1.0R
        '
        'XrTableCell55
        '
        XrTableCell55.BackColor = Color.Silver
        XrTableCell55.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell55, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell55.Name = "XrTableCell55"
        XrTableCell55.StylePriority.UseBackColor = False
        XrTableCell55.StylePriority.UseBorders = False
        XrTableCell55.Text = "Connected from"
        XrTableCell55.Weight = 0.9855091838548873R
        '
        'XrTableCell56
        '
        XrTableCell56.BackColor = Color.White
        XrTableCell56.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell56.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.ConnectedFrom]")})
        CType(XrTableCell56, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell56.Name = "XrTableCell56"
        XrTableCell56.StylePriority.UseBackColor = False
        XrTableCell56.StylePriority.UseBorders = False
        XrTableCell56.Weight = 2.0440201186996223R
        '
        'XrTableCell57
        '
        XrTableCell57.BackColor = Color.Silver
        XrTableCell57.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell57, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell57.Name = "XrTableCell57"
        XrTableCell57.StylePriority.UseBackColor = False
        XrTableCell57.StylePriority.UseBorders = False
        XrTableCell57.StylePriority.UseTextAlignment = False
        XrTableCell57.Text = "IP Rating"
        XrTableCell57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell57.Weight = 0.8030071637779586R
        '
        'XrTableCell58
        '
        XrTableCell58.BackColor = Color.White
        XrTableCell58.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell58.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell58.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[IPRating]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.IPRating]")})
        CType(XrTableCell58, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell58.Name = "XrTableCell58"
        XrTableCell58.StylePriority.UseBackColor = False
        XrTableCell58.StylePriority.UseBorderDashStyle = False
        XrTableCell58.StylePriority.UseBorders = False
        XrTableCell58.StylePriority.UseTextAlignment = False
        XrTableCell58.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell58.Weight = 0.8030088467676462R
        '
        'XrTableCell59
        '
        XrTableCell59.BackColor = Color.Silver
        XrTableCell59.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell59.Font = New DXFont("Arial", 8.0!)
        CType(XrTableCell59, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell59.Name = "XrTableCell59"
        XrTableCell59.StylePriority.UseBackColor = False
        XrTableCell59.StylePriority.UseBorders = False
        XrTableCell59.StylePriority.UseFont = False
        XrTableCell59.StylePriority.UseTextAlignment = False
        XrTableCell59.Text = "Isolator Rating"
        XrTableCell59.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell59.Weight = 0.8395063942245372R
        '
        'XrTableCell60
        '
        XrTableCell60.BackColor = Color.White
        XrTableCell60.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell60.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell60.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[IsolRating]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.IsolRating]")})
        CType(XrTableCell60, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell60.Name = "XrTableCell60"
        XrTableCell60.StylePriority.UseBackColor = False
        XrTableCell60.StylePriority.UseBorderDashStyle = False
        XrTableCell60.StylePriority.UseBorders = False
        XrTableCell60.StylePriority.UseTextAlignment = False
        XrTableCell60.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell60.Weight = 0.8828054242868806R
        '
        'XrTableCell68
        '
        XrTableCell68.BackColor = Color.Silver
        XrTableCell68.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell68.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell68.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.IB_label]")})
        CType(XrTableCell68, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell68.Name = "XrTableCell68"
        XrTableCell68.RowSpan = 4
        XrTableCell68.StylePriority.UseBackColor = False
        XrTableCell68.StylePriority.UseBorderDashStyle = False
        XrTableCell68.StylePriority.UseBorders = False
        XrTableCell68.StylePriority.UseTextAlignment = False
        XrTableCell68.Text = "XrTableCell68"
        XrTableCell68.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell68.Weight = 1.5230673392397185R
        '
        'XrTableCell71
        '
        XrTableCell71.BackColor = Color.White
        XrTableCell71.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell71.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell71.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.load_l1]")})
        CType(XrTableCell71, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell71.Name = "XrTableCell71"
        XrTableCell71.RowSpan = 4
        XrTableCell71.StylePriority.UseBackColor = False
        XrTableCell71.StylePriority.UseBorderDashStyle = False
        XrTableCell71.StylePriority.UseBorders = False
        XrTableCell71.StylePriority.UseTextAlignment = False
        XrTableCell71.Text = "XrTableCell71"
        XrTableCell71.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell71.Weight = 0.703692737568459R
        '
        'XrTableCell77
        '
        XrTableCell77.BackColor = Color.White
        XrTableCell77.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell77.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell77.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.load_l2]")})
        CType(XrTableCell77, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell77.Name = "XrTableCell77"
        XrTableCell77.RowSpan = 4
        XrTableCell77.StylePriority.UseBackColor = False
        XrTableCell77.StylePriority.UseBorderDashStyle = False
        XrTableCell77.StylePriority.UseBorders = False
        XrTableCell77.StylePriority.UseTextAlignment = False
        XrTableCell77.Text = "XrTableCell77"
        XrTableCell77.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell77.Weight = 0.7284865315038834R
        '
        'XrTableCell74
        '
        XrTableCell74.BackColor = Color.White
        XrTableCell74.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell74.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell74.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.load_l3]")})
        CType(XrTableCell74, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell74.Name = "XrTableCell74"
        XrTableCell74.RowSpan = 4
        XrTableCell74.StylePriority.UseBackColor = False
        XrTableCell74.StylePriority.UseBorderDashStyle = False
        XrTableCell74.StylePriority.UseBorders = False
        XrTableCell74.StylePriority.UseTextAlignment = False
        XrTableCell74.Text = "XrTableCell74"
        XrTableCell74.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        XrTableCell74.Weight = 0.6570035778798629R
        '
        'XrTableRow9
        '
        XrTableRow9.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell61, XrTableCell62, XrTableCell63, XrTableCell64, XrTableCell65, XrTableCell66, XrTableCell69, XrTableCell72, XrTableCell78, XrTableCell75})
        XrTableRow9.Name = "XrTableRow9"
        XrTableRow9.Weight = 1.0R
        '
        'XrTableCell61
        '
        XrTableCell61.BackColor = Color.Silver
        XrTableCell61.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell61, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell61.Name = "XrTableCell61"
        XrTableCell61.StylePriority.UseBackColor = False
        XrTableCell61.StylePriority.UseBorders = False
        XrTableCell61.Text = "Zs (Ω)"
        XrTableCell61.Weight = 0.9855094486646649R
        '
        'XrTableCell62
        '
        XrTableCell62.BackColor = Color.White
        XrTableCell62.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell62.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Zs]")})
        XrTableCell62.Font = New DXFont("Arial", 9.0!)
        CType(XrTableCell62, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell62.Name = "XrTableCell62"
        XrTableCell62.StylePriority.UseBackColor = False
        XrTableCell62.StylePriority.UseBorders = False
        XrTableCell62.StylePriority.UseFont = False
        XrTableCell62.Weight = 2.044019853889845R
        '
        'XrTableCell63
        '
        XrTableCell63.BackColor = Color.Silver
        XrTableCell63.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell63.Font = New DXFont("Arial", 8.0!)
        CType(XrTableCell63, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell63.Name = "XrTableCell63"
        XrTableCell63.StylePriority.UseBackColor = False
        XrTableCell63.StylePriority.UseBorders = False
        XrTableCell63.StylePriority.UseFont = False
        XrTableCell63.StylePriority.UseTextAlignment = False
        XrTableCell63.Text = "Board Rating (A)"
        XrTableCell63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell63.Weight = 0.803007442253534R
        '
        'XrTableCell64
        '
        XrTableCell64.BackColor = Color.White
        XrTableCell64.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell64.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell64.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BoardRating]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.BoardRating]")})
        CType(XrTableCell64, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell64.Name = "XrTableCell64"
        XrTableCell64.StylePriority.UseBackColor = False
        XrTableCell64.StylePriority.UseBorderDashStyle = False
        XrTableCell64.StylePriority.UseBorders = False
        XrTableCell64.StylePriority.UseTextAlignment = False
        XrTableCell64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell64.Weight = 0.8030085682920708R
        '
        'XrTableCell65
        '
        XrTableCell65.BackColor = Color.Silver
        XrTableCell65.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell65.Font = New DXFont("Arial", 8.0!)
        CType(XrTableCell65, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell65.Name = "XrTableCell65"
        XrTableCell65.StylePriority.UseBackColor = False
        XrTableCell65.StylePriority.UseBorders = False
        XrTableCell65.StylePriority.UseFont = False
        XrTableCell65.StylePriority.UseTextAlignment = False
        XrTableCell65.Text = "Fault Rating (kA)"
        XrTableCell65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell65.Weight = 0.8395069511756883R
        '
        'XrTableCell66
        '
        XrTableCell66.BackColor = Color.White
        XrTableCell66.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell66.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell66.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[IsolIsc]"), New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.IsolIsc]")})
        CType(XrTableCell66, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell66.Name = "XrTableCell66"
        XrTableCell66.StylePriority.UseBackColor = False
        XrTableCell66.StylePriority.UseBorderDashStyle = False
        XrTableCell66.StylePriority.UseBorders = False
        XrTableCell66.StylePriority.UseTextAlignment = False
        XrTableCell66.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell66.Weight = 0.8828048673357292R
        '
        'XrTableCell69
        '
        XrTableCell69.BackColor = Color.Transparent
        XrTableCell69.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell69.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell69, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell69.Name = "XrTableCell69"
        XrTableCell69.StylePriority.UseBackColor = False
        XrTableCell69.StylePriority.UseBorderDashStyle = False
        XrTableCell69.StylePriority.UseBorders = False
        XrTableCell69.StylePriority.UseTextAlignment = False
        XrTableCell69.Text = "XrTableCell69"
        XrTableCell69.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell69.Weight = 1.5230673392397185R
        '
        'XrTableCell72
        '
        XrTableCell72.BackColor = Color.Transparent
        XrTableCell72.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell72.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell72, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell72.Name = "XrTableCell72"
        XrTableCell72.StylePriority.UseBackColor = False
        XrTableCell72.StylePriority.UseBorderDashStyle = False
        XrTableCell72.StylePriority.UseBorders = False
        XrTableCell72.StylePriority.UseTextAlignment = False
        XrTableCell72.Text = "XrTableCell72"
        XrTableCell72.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell72.Weight = 0.703692737568459R
        '
        'XrTableCell78
        '
        XrTableCell78.BackColor = Color.Transparent
        XrTableCell78.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell78.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell78, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell78.Name = "XrTableCell78"
        XrTableCell78.StylePriority.UseBackColor = False
        XrTableCell78.StylePriority.UseBorderDashStyle = False
        XrTableCell78.StylePriority.UseBorders = False
        XrTableCell78.StylePriority.UseTextAlignment = False
        XrTableCell78.Text = "XrTableCell78"
        XrTableCell78.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell78.Weight = 0.7284865315038834R
        '
        'XrTableCell75
        '
        XrTableCell75.BackColor = Color.Transparent
        XrTableCell75.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell75.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell75, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell75.Name = "XrTableCell75"
        XrTableCell75.StylePriority.UseBackColor = False
        XrTableCell75.StylePriority.UseBorderDashStyle = False
        XrTableCell75.StylePriority.UseBorders = False
        XrTableCell75.StylePriority.UseTextAlignment = False
        XrTableCell75.Text = "XrTableCell75"
        XrTableCell75.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell75.Weight = 0.6570035778798629R
        '
        'XrTableRow10
        '
        XrTableRow10.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell2, XrTableCell8, XrTableCell87, XrTableCell88, XrTableCell81, XrTableCell82, XrTableCell83, XrTableCell84, XrTableCell85, XrTableCell86})
        XrTableRow10.Name = "XrTableRow10"
        XrTableRow10.Weight = 1.0R
        '
        'XrTableCell2
        '
        XrTableCell2.BackColor = Color.Silver
        XrTableCell2.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell2, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell2.Name = "XrTableCell2"
        XrTableCell2.StylePriority.UseBackColor = False
        XrTableCell2.StylePriority.UseBorders = False
        XrTableCell2.Text = "Incomer devices"
        XrTableCell2.Weight = 0.9855094486646649R
        '
        'XrTableCell8
        '
        XrTableCell8.BackColor = Color.White
        XrTableCell8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.DBIncomer]")})
        XrTableCell8.Font = New DXFont("Arial", 8.25F)
        CType(XrTableCell8, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell8.Name = "XrTableCell8"
        XrTableCell8.StylePriority.UseBackColor = False
        XrTableCell8.StylePriority.UseBorders = False
        XrTableCell8.StylePriority.UseFont = False
        XrTableCell8.Text = "XrTableCell8"
        XrTableCell8.Weight = 2.0440198621091596R
        '
        'XrTableCell87
        '
        XrTableCell87.BackColor = Color.Silver
        XrTableCell87.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell87.Font = New DXFont("Arial", 8.25F)
        CType(XrTableCell87, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell87.Name = "XrTableCell87"
        XrTableCell87.StylePriority.UseBackColor = False
        XrTableCell87.StylePriority.UseBorders = False
        XrTableCell87.StylePriority.UseFont = False
        XrTableCell87.Text = "RMS Fault (kA)"
        XrTableCell87.Weight = 0.8030080011631453R
        '
        'XrTableCell88
        '
        XrTableCell88.BackColor = Color.White
        XrTableCell88.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell88.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Isc_board]")})
        XrTableCell88.Font = New DXFont("Arial", 9.0!)
        CType(XrTableCell88, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell88.Name = "XrTableCell88"
        XrTableCell88.StylePriority.UseBackColor = False
        XrTableCell88.StylePriority.UseBorders = False
        XrTableCell88.StylePriority.UseFont = False
        XrTableCell88.Text = "XrTableCell88"
        XrTableCell88.Weight = 0.8030080011631452R
        '
        'XrTableCell81
        '
        XrTableCell81.BackColor = Color.Silver
        XrTableCell81.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell81.Font = New DXFont("Arial", 8.0!)
        CType(XrTableCell81, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell81.Name = "XrTableCell81"
        XrTableCell81.StylePriority.UseBackColor = False
        XrTableCell81.StylePriority.UseBorders = False
        XrTableCell81.StylePriority.UseFont = False
        XrTableCell81.StylePriority.UseTextAlignment = False
        XrTableCell81.Text = "Peak Fault (kA)"
        XrTableCell81.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell81.Weight = 0.8395069511756882R
        '
        'XrTableCell82
        '
        XrTableCell82.BackColor = Color.White
        XrTableCell82.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell82.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell82.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[peakF]")})
        CType(XrTableCell82, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell82.Name = "XrTableCell82"
        XrTableCell82.StylePriority.UseBackColor = False
        XrTableCell82.StylePriority.UseBorderDashStyle = False
        XrTableCell82.StylePriority.UseBorders = False
        XrTableCell82.StylePriority.UseTextAlignment = False
        XrTableCell82.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell82.Weight = 0.8828048673357292R
        '
        'XrTableCell83
        '
        XrTableCell83.BackColor = Color.Transparent
        XrTableCell83.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell83.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell83, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell83.Name = "XrTableCell83"
        XrTableCell83.StylePriority.UseBackColor = False
        XrTableCell83.StylePriority.UseBorderDashStyle = False
        XrTableCell83.StylePriority.UseBorders = False
        XrTableCell83.StylePriority.UseTextAlignment = False
        XrTableCell83.Text = "XrTableCell83"
        XrTableCell83.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell83.Weight = 1.5230673392397185R
        '
        'XrTableCell84
        '
        XrTableCell84.BackColor = Color.Transparent
        XrTableCell84.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell84.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell84, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell84.Name = "XrTableCell84"
        XrTableCell84.StylePriority.UseBackColor = False
        XrTableCell84.StylePriority.UseBorderDashStyle = False
        XrTableCell84.StylePriority.UseBorders = False
        XrTableCell84.StylePriority.UseTextAlignment = False
        XrTableCell84.Text = "XrTableCell84"
        XrTableCell84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell84.Weight = 0.703692737568459R
        '
        'XrTableCell85
        '
        XrTableCell85.BackColor = Color.Transparent
        XrTableCell85.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell85.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell85, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell85.Name = "XrTableCell85"
        XrTableCell85.StylePriority.UseBackColor = False
        XrTableCell85.StylePriority.UseBorderDashStyle = False
        XrTableCell85.StylePriority.UseBorders = False
        XrTableCell85.StylePriority.UseTextAlignment = False
        XrTableCell85.Text = "XrTableCell85"
        XrTableCell85.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell85.Weight = 0.7284865315038834R
        '
        'XrTableCell86
        '
        XrTableCell86.BackColor = Color.Transparent
        XrTableCell86.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell86.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell86, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell86.Name = "XrTableCell86"
        XrTableCell86.StylePriority.UseBackColor = False
        XrTableCell86.StylePriority.UseBorderDashStyle = False
        XrTableCell86.StylePriority.UseBorders = False
        XrTableCell86.StylePriority.UseTextAlignment = False
        XrTableCell86.Text = "XrTableCell86"
        XrTableCell86.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell86.Weight = 0.6570035778798629R
        '
        'XrTableRow11
        '
        XrTableRow11.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell79, XrTableCell80, XrTableCell89, XrTableCell90, XrTableCell91, XrTableCell92})
        XrTableRow11.Name = "XrTableRow11"
        XrTableRow11.Weight = 1.0R
        '
        'XrTableCell79
        '
        XrTableCell79.BackColor = Color.Silver
        XrTableCell79.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell79, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell79.Name = "XrTableCell79"
        XrTableCell79.StylePriority.UseBackColor = False
        XrTableCell79.StylePriority.UseBorders = False
        XrTableCell79.Text = "SPD"
        XrTableCell79.Weight = 0.9855094486646649R
        '
        'XrTableCell80
        '
        XrTableCell80.BackColor = Color.White
        XrTableCell80.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTableCell80.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.SPD]")})
        XrTableCell80.Font = New DXFont("Arial", 8.25F)
        CType(XrTableCell80, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell80.Name = "XrTableCell80"
        XrTableCell80.StylePriority.UseBackColor = False
        XrTableCell80.StylePriority.UseBorders = False
        XrTableCell80.StylePriority.UseFont = False
        XrTableCell80.Text = "XrTableCell80"
        XrTableCell80.Weight = 5.3723476829468675R
        '
        'XrTableCell89
        '
        XrTableCell89.BackColor = Color.Transparent
        XrTableCell89.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell89.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell89, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell89.Name = "XrTableCell89"
        XrTableCell89.StylePriority.UseBackColor = False
        XrTableCell89.StylePriority.UseBorderDashStyle = False
        XrTableCell89.StylePriority.UseBorders = False
        XrTableCell89.StylePriority.UseTextAlignment = False
        XrTableCell89.Text = "XrTableCell89"
        XrTableCell89.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell89.Weight = 1.5230673392397185R
        '
        'XrTableCell90
        '
        XrTableCell90.BackColor = Color.Transparent
        XrTableCell90.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell90.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell90, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell90.Name = "XrTableCell90"
        XrTableCell90.StylePriority.UseBackColor = False
        XrTableCell90.StylePriority.UseBorderDashStyle = False
        XrTableCell90.StylePriority.UseBorders = False
        XrTableCell90.StylePriority.UseTextAlignment = False
        XrTableCell90.Text = "XrTableCell90"
        XrTableCell90.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell90.Weight = 0.703692737568459R
        '
        'XrTableCell91
        '
        XrTableCell91.BackColor = Color.Transparent
        XrTableCell91.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell91.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell91, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell91.Name = "XrTableCell91"
        XrTableCell91.StylePriority.UseBackColor = False
        XrTableCell91.StylePriority.UseBorderDashStyle = False
        XrTableCell91.StylePriority.UseBorders = False
        XrTableCell91.StylePriority.UseTextAlignment = False
        XrTableCell91.Text = "XrTableCell91"
        XrTableCell91.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell91.Weight = 0.7284865315038834R
        '
        'XrTableCell92
        '
        XrTableCell92.BackColor = Color.Transparent
        XrTableCell92.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.Solid
        XrTableCell92.Borders = DevExpress.XtraPrinting.BorderSide.All
        CType(XrTableCell92, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell92.Name = "XrTableCell92"
        XrTableCell92.StylePriority.UseBackColor = False
        XrTableCell92.StylePriority.UseBorderDashStyle = False
        XrTableCell92.StylePriority.UseBorders = False
        XrTableCell92.StylePriority.UseTextAlignment = False
        XrTableCell92.Text = "XrTableCell92"
        XrTableCell92.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        XrTableCell92.Weight = 0.6570035778798629R
        '
        'XrTable4
        '
        XrTable4.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrTable4.BorderWidth = 1.0!
        XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(3.395716!, 3.999996!)
        XrTable4.Name = "XrTable4"
        XrTable4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 96.0!)
        XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {XrTableRow4, XrTableRow5})
        XrTable4.SizeF = New SizeF(1092.328F, 40.0!)
        XrTable4.StylePriority.UseBorders = False
        XrTable4.StylePriority.UseBorderWidth = False
        XrTable4.StylePriority.UseTextAlignment = False
        XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow4
        '
        XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell18, XrTableCell37, XrTableCell31, XrTableCell33, XrTableCell21, XrTableCell22, XrTableCell35})
        XrTableRow4.Name = "XrTableRow4"
        XrTableRow4.Weight = 1.0R
        '
        'XrTableCell18
        '
        XrTableCell18.BackColor = Color.Silver
        XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.description_label]")})
        XrTableCell18.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell18, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell18.Name = "XrTableCell18"
        XrTableCell18.StylePriority.UseBackColor = False
        XrTableCell18.StylePriority.UseFont = False
        XrTableCell18.Weight = 1.3419835679822962R
        '
        'XrTableCell37
        '
        XrTableCell37.BackColor = Color.Silver
        XrTableCell37.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.VoltageLabel]")})
        XrTableCell37.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell37, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell37.Name = "XrTableCell37"
        XrTableCell37.StylePriority.UseBackColor = False
        XrTableCell37.StylePriority.UseFont = False
        XrTableCell37.Weight = 0.6372492877556575R
        '
        'XrTableCell31
        '
        XrTableCell31.BackColor = Color.Silver
        XrTableCell31.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.phase_label]")})
        XrTableCell31.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell31, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell31.Name = "XrTableCell31"
        XrTableCell31.StylePriority.UseBackColor = False
        XrTableCell31.StylePriority.UseFont = False
        XrTableCell31.Weight = 0.3997084619545067R
        '
        'XrTableCell33
        '
        XrTableCell33.BackColor = Color.Silver
        XrTableCell33.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.TotalWays]")})
        XrTableCell33.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell33, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell33.Name = "XrTableCell33"
        XrTableCell33.StylePriority.UseBackColor = False
        XrTableCell33.StylePriority.UseFont = False
        XrTableCell33.Weight = 1.1408503190222385R
        '
        'XrTableCell21
        '
        XrTableCell21.BackColor = Color.Silver
        XrTableCell21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.spare_per_label]")})
        XrTableCell21.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell21, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell21.Name = "XrTableCell21"
        XrTableCell21.StylePriority.UseBackColor = False
        XrTableCell21.StylePriority.UseFont = False
        XrTableCell21.Weight = 0.5537926258200654R
        '
        'XrTableCell22
        '
        XrTableCell22.BackColor = Color.Silver
        XrTableCell22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.SpareWays]")})
        XrTableCell22.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell22, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell22.Name = "XrTableCell22"
        XrTableCell22.StylePriority.UseBackColor = False
        XrTableCell22.StylePriority.UseFont = False
        XrTableCell22.Weight = 0.8727843178035202R
        '
        'XrTableCell35
        '
        XrTableCell35.BackColor = Color.Silver
        XrTableCell35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.EmptyWays]")})
        XrTableCell35.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        CType(XrTableCell35, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell35.Name = "XrTableCell35"
        XrTableCell35.StylePriority.UseBackColor = False
        XrTableCell35.StylePriority.UseFont = False
        XrTableCell35.Weight = 0.7985404342317193R
        '
        'XrTableRow5
        '
        XrTableRow5.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {XrTableCell23, XrTableCell38, XrTableCell32, XrTableCell34, XrTableCell29, XrTableCell30, XrTableCell36})
        XrTableRow5.Name = "XrTableRow5"
        XrTableRow5.Weight = 1.0R
        '
        'XrTableCell23
        '
        XrTableCell23.BackColor = Color.White
        XrTableCell23.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.description]")})
        CType(XrTableCell23, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell23.Name = "XrTableCell23"
        XrTableCell23.StylePriority.UseBackColor = False
        XrTableCell23.Weight = 1.3419835679822962R
        '
        'XrTableCell38
        '
        XrTableCell38.BackColor = Color.White
        XrTableCell38.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Voltage]")})
        CType(XrTableCell38, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell38.Name = "XrTableCell38"
        XrTableCell38.StylePriority.UseBackColor = False
        XrTableCell38.Weight = 0.6372489844157792R
        '
        'XrTableCell32
        '
        XrTableCell32.BackColor = Color.White
        XrTableCell32.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.Phase]")})
        CType(XrTableCell32, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell32.Name = "XrTableCell32"
        XrTableCell32.StylePriority.UseBackColor = False
        XrTableCell32.Weight = 0.39970876529438515R
        '
        'XrTableCell34
        '
        XrTableCell34.BackColor = Color.White
        XrTableCell34.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.TotalWays]")})
        CType(XrTableCell34, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell34.Name = "XrTableCell34"
        XrTableCell34.StylePriority.UseBackColor = False
        XrTableCell34.Weight = 1.1408503190222383R
        '
        'XrTableCell29
        '
        XrTableCell29.BackColor = Color.White
        XrTableCell29.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.spare_per]")})
        CType(XrTableCell29, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell29.Name = "XrTableCell29"
        XrTableCell29.StylePriority.UseBackColor = False
        XrTableCell29.Weight = 0.5537926258200654R
        '
        'XrTableCell30
        '
        XrTableCell30.BackColor = Color.White
        XrTableCell30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.SpareWays]")})
        CType(XrTableCell30, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell30.Name = "XrTableCell30"
        XrTableCell30.StylePriority.UseBackColor = False
        XrTableCell30.Weight = 0.8727843178035202R
        '
        'XrTableCell36
        '
        XrTableCell36.BackColor = Color.White
        XrTableCell36.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[DB.EmptyWays]")})
        CType(XrTableCell36, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        XrTableCell36.Name = "XrTableCell36"
        XrTableCell36.StylePriority.UseBackColor = False
        XrTableCell36.Weight = 0.7985404342317193R
        '
        'XrControlStyle1
        '
        XrControlStyle1.BackColor = Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        XrControlStyle1.Name = "XrControlStyle1"
        XrControlStyle1.Padding = New DevExpress.XtraPrinting.PaddingInfo(0.0!, 0.0!, 0.0!, 0.0!, 100.0!)
        '
        'GroupFooter1
        '
        GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrTable6})
        GroupFooter1.HeightF = 53.125!
        GroupFooter1.Name = "GroupFooter1"
        '
        'PageHeaderTopFrame
        '
        PageHeaderTopFrame.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPictureBox1, XrLabel1, XrLabel11, XrLabel5, XrLabel9, XrLabel12})
        PageHeaderTopFrame.HeightF = 72.91666!
        PageHeaderTopFrame.Name = "PageHeaderTopFrame"
        '
        'XrPictureBox1
        '
        XrPictureBox1.BorderColor = Color.Black
        XrPictureBox1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame.Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(952.0!, 0.0!)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(148.7535F, 66.02541F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        XrPictureBox1.StylePriority.UseBorderColor = False
        XrPictureBox1.StylePriority.UseBorders = False
        '
        'XrLabel1
        '
        XrLabel1.BackColor = Color.Gray
        XrLabel1.BorderColor = Color.Black
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Office]")})
        XrLabel1.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrLabel1.ForeColor = Color.White
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0.2760577!, 28.0!)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel1.SizeF = New SizeF(187.7208F, 18.02544F)
        XrLabel1.StylePriority.UseBackColor = False
        XrLabel1.StylePriority.UseBorderColor = False
        XrLabel1.StylePriority.UseBorders = False
        XrLabel1.StylePriority.UseFont = False
        XrLabel1.StylePriority.UseForeColor = False
        XrLabel1.StylePriority.UseTextAlignment = False
        XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel11
        '
        XrLabel11.BackColor = Color.Gray
        XrLabel11.BorderColor = Color.Black
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Engineer]")})
        XrLabel11.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrLabel11.ForeColor = Color.White
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(0.2760569!, 48.0!)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel11.SizeF = New SizeF(187.7208F, 18.02544F)
        XrLabel11.StylePriority.UseBackColor = False
        XrLabel11.StylePriority.UseBorderColor = False
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseForeColor = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel5
        '
        XrLabel5.BackColor = Color.Gray
        XrLabel5.BorderColor = Color.Black
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.ReportTitle]")})
        XrLabel5.Font = New DXFont("Arial", 12.0!, DXFontStyle.Bold)
        XrLabel5.ForeColor = Color.White
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(0.2760569!, 0.0!)
        XrLabel5.Multiline = True
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel5.SizeF = New SizeF(947.7239F, 24.99999F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorderColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseForeColor = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel9
        '
        XrLabel9.BorderColor = Color.Black
        XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Office]")})
        XrLabel9.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrLabel9.ForeColor = Color.Black
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 28.0!)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel9.SizeF = New SizeF(760.0!, 18.02544!)
        XrLabel9.StylePriority.UseBorderColor = False
        XrLabel9.StylePriority.UseBorders = False
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.StylePriority.UseForeColor = False
        XrLabel9.StylePriority.UseTextAlignment = False
        XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel12
        '
        XrLabel12.BorderColor = Color.Black
        XrLabel12.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Engineer]")})
        XrLabel12.Font = New DXFont("Arial", 9.0!, DXFontStyle.Bold)
        XrLabel12.ForeColor = Color.Black
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(188.0!, 48.0!)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2.0!, 2.0!, 0.0!, 0.0!, 100.0!)
        XrLabel12.SizeF = New SizeF(759.9999F, 18.02544F)
        XrLabel12.StylePriority.UseBorderColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseForeColor = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'BoardScheduleReport
        '
        Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Detail, TopMargin, BottomMargin, DetailReport, GroupFooter1, PageHeaderTopFrame})
        DataMember = "DB"
        DataSource = BoardScheduleDataSet1
        Font = New DXFont("Arial", 9.0!, DXFontStyle.Regular, DXGraphicsUnit.Point, New DXFontAdditionalProperty() {New DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Landscape = True
        Margins = New DevExpress.Drawing.DXMargins(36.0!, 32.0!, 65.0!, 56.0!)
        PageHeight = 827
        PageWidth = 1169
        PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        SnapGridSize = 4.0!
        SnappingMode = DevExpress.XtraReports.UI.SnappingMode.SnapToGridAndSnapLines
        StyleSheet.AddRange(New DevExpress.XtraReports.UI.XRControlStyle() {XrControlStyle1})
        Version = "24.1"
        CType(XrTable6, ISupportInitialize).EndInit()
        CType(BoardScheduleDataSet1, ISupportInitialize).EndInit()
        CType(XrTable1, ISupportInitialize).EndInit()
        CType(XrTable3, ISupportInitialize).EndInit()
        CType(XrTable2, ISupportInitialize).EndInit()
        CType(XrTable5, ISupportInitialize).EndInit()
        CType(XrTable4, ISupportInitialize).EndInit()
        CType(Me, ISupportInitialize).EndInit()

    End Sub


    Friend WithEvents BoardScheduleDataSet1 As ElectricalOM.BoardScheduleDataSet
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents Detail1 As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents DetailReport As DevExpress.XtraReports.UI.DetailReportBand
    Friend WithEvents GroupFooter1 As DevExpress.XtraReports.UI.GroupFooterBand
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents PageHeaderTopFrame As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable3 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable4 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTable6 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableCell1 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell10 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell11 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell12 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell13 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell14 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell15 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell16 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell17 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell18 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell19 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell20 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell21 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell22 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell24 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell25 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell26 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell27 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell28 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell29 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell3 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell30 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell31 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell32 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell33 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell39 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell4 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell40 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell41 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell42 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell43 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell44 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell45 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell46 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell47 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell48 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell5 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell6 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell7 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableCell9 As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow3 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow4 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow5 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrTableRow6 As DevExpress.XtraReports.UI.XRTableRow
End Class
