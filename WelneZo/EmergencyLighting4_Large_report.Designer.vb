<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmergencyLighting4_Large_report
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel51 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel28 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel40 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel41 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox3 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel84 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        XrLabel79 = New DevExpress.XtraReports.UI.XRLabel()
        Title = New DevExpress.XtraReports.UI.XRControlStyle()
        FieldCaption = New DevExpress.XtraReports.UI.XRControlStyle()
        PageInfo = New DevExpress.XtraReports.UI.XRControlStyle()
        DataField = New DevExpress.XtraReports.UI.XRControlStyle()
        Color = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel73 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel74 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel67 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel68 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel69 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel70 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel71 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel72 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel76 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel12 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel46 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel283 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel282 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        XrPictureBox2 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel125 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel123 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel115 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel111 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel37 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel38 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        DB_Pages = New DevExpress.XtraReports.Parameters.Parameter()
        DBs = New DevExpress.XtraReports.Parameters.Parameter()
        DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel215 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel11 = New DevExpress.XtraReports.UI.XRPanel()
        GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrPanel10 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel59 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox5 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel36 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel39 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel47 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel48 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel49 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox4 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel26 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel27 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel29 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel6 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable5 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow5 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell21 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell22 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow6 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell23 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell24 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow7 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell25 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell26 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        Status = New DevExpress.XtraReports.Parameters.Parameter()
        LimDetails = New DevExpress.XtraReports.Parameters.Parameter()
        ObjectDataSource1 = New DevExpress.DataAccess.ObjectBinding.ObjectDataSource(components)
        DetailReport3 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail4 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel58 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        DetailReport2 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail3 = New DevExpress.XtraReports.UI.DetailBand()
        XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell19 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell20 = New DevExpress.XtraReports.UI.XRTableCell()
        GroupHeader3 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel93 = New DevExpress.XtraReports.UI.XRLabel()
        XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        DetailReport4 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail5 = New DevExpress.XtraReports.UI.DetailBand()
        XrSubreport2 = New DevExpress.XtraReports.UI.XRSubreport()
        GroupHeader4 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        GroupFooter2 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrPanel13 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel60 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox6 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel61 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel75 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel77 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel78 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox7 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel80 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel81 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel82 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel83 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel94 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel95 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel96 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel97 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel98 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable6 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow8 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell27 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell28 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow9 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell29 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell30 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow10 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell31 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell32 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        DetailReport5 = New DevExpress.XtraReports.UI.DetailReportBand()
        Detail6 = New DevExpress.XtraReports.UI.DetailBand()
        XrSubreport3 = New DevExpress.XtraReports.UI.XRSubreport()
        GroupHeader5 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        GroupFooter3 = New DevExpress.XtraReports.UI.GroupFooterBand()
        XrPanel14 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel99 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox8 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel100 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel101 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel102 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel103 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel104 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel105 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel106 = New DevExpress.XtraReports.UI.XRLabel()
        XrPictureBox9 = New DevExpress.XtraReports.UI.XRPictureBox()
        XrLabel107 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel108 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel109 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel110 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel112 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel113 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel114 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel116 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel117 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel9 = New DevExpress.XtraReports.UI.XRPanel()
        XrLabel88 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel89 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel90 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel91 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel92 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel87 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel86 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel85 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel50 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrPanel8 = New DevExpress.XtraReports.UI.XRPanel()
        XrTable7 = New DevExpress.XtraReports.UI.XRTable()
        XrTableRow11 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell33 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell34 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow12 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell35 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell36 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableRow13 = New DevExpress.XtraReports.UI.XRTableRow()
        XrTableCell37 = New DevExpress.XtraReports.UI.XRTableCell()
        XrTableCell38 = New DevExpress.XtraReports.UI.XRTableCell()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        CType(XrTable5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(ObjectDataSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrTable7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        ' 
        ' Detail
        ' 
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel2, XrPictureBox3, XrPictureBox1, XrLabel18, XrLabel21, XrLabel20, XrPanel1})
        Detail.HeightF = 322F
        Detail.Name = "Detail"
        Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100F)
        Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPanel2
        ' 
        XrPanel2.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel2.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel51, XrLabel8, XrLabel11, XrLabel28, XrLabel35, XrLabel40, XrLabel41, XrLabel42, XrLabel43, XrLabel45, XrLabel52, XrLabel55, XrLabel56})
        XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0006357828F, 160F)
        XrPanel2.Name = "XrPanel2"
        XrPanel2.SizeF = New SizeF(748F, 162F)
        XrPanel2.StylePriority.UseBackColor = False
        XrPanel2.StylePriority.UseBorders = False
        ' 
        ' XrLabel51
        ' 
        XrLabel51.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel51.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel51.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationPostCode]")})
        XrLabel51.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel51.LocationFloat = New DevExpress.Utils.PointFloat(575.3006F, 54F)
        XrLabel51.Name = "XrLabel51"
        XrLabel51.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel51.SizeF = New SizeF(166.3474F, 19.08322F)
        XrLabel51.StylePriority.UseBackColor = False
        XrLabel51.StylePriority.UseBorders = False
        XrLabel51.StylePriority.UseFont = False
        XrLabel51.StylePriority.UseTextAlignment = False
        XrLabel51.Text = "XrLabel5"
        XrLabel51.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomLeft
        XrLabel51.TextFormatString = "Post code:{0}"
        ' 
        ' XrLabel8
        ' 
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(442.4513F, 136F)
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel8.SizeF = New SizeF(76.63208F, 22.99998F)
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "An alteration"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel11
        ' 
        XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(304.4513F, 136F)
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel11.SizeF = New SizeF(64.13199F, 23.00002F)
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "An addition"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel28
        ' 
        XrLabel28.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel28.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel28.LocationFloat = New DevExpress.Utils.PointFloat(161.0092F, 135.9999F)
        XrLabel28.Name = "XrLabel28"
        XrLabel28.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel28.SizeF = New SizeF(36.99078F, 23.00002F)
        XrLabel28.StylePriority.UseBorders = False
        XrLabel28.StylePriority.UseFont = False
        XrLabel28.StylePriority.UseTextAlignment = False
        XrLabel28.Text = "New"
        XrLabel28.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel35
        ' 
        XrLabel35.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel35.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel35.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAlternation]")})
        XrLabel35.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(519.0833F, 136F)
        XrLabel35.Name = "XrLabel35"
        XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel35.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel35.StylePriority.UseBackColor = False
        XrLabel35.StylePriority.UseBorders = False
        XrLabel35.StylePriority.UseFont = False
        XrLabel35.StylePriority.UseTextAlignment = False
        XrLabel35.Text = "XrLabel5"
        XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel40
        ' 
        XrLabel40.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel40.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel40.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddition]")})
        XrLabel40.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel40.LocationFloat = New DevExpress.Utils.PointFloat(368.5832F, 136F)
        XrLabel40.Name = "XrLabel40"
        XrLabel40.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel40.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel40.StylePriority.UseBackColor = False
        XrLabel40.StylePriority.UseBorders = False
        XrLabel40.StylePriority.UseFont = False
        XrLabel40.StylePriority.UseTextAlignment = False
        XrLabel40.Text = "XrLabel5"
        XrLabel40.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel41
        ' 
        XrLabel41.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel41.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel41.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationNew]")})
        XrLabel41.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel41.LocationFloat = New DevExpress.Utils.PointFloat(198F, 136F)
        XrLabel41.Name = "XrLabel41"
        XrLabel41.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel41.SizeF = New SizeF(35.62477F, 22.99991F)
        XrLabel41.StylePriority.UseBackColor = False
        XrLabel41.StylePriority.UseBorders = False
        XrLabel41.StylePriority.UseFont = False
        XrLabel41.StylePriority.UseTextAlignment = False
        XrLabel41.Text = "XrLabel5"
        XrLabel41.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel42
        ' 
        XrLabel42.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(8.946705F, 134.7291F)
        XrLabel42.Name = "XrLabel42"
        XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel42.SizeF = New SizeF(111.875F, 23.00002F)
        XrLabel42.StylePriority.UseBorders = False
        XrLabel42.StylePriority.UseFont = False
        XrLabel42.StylePriority.UseTextAlignment = False
        XrLabel42.Text = "Installation is:"
        XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel43
        ' 
        XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel43.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(7.262897F, 82.00002F)
        XrLabel43.Multiline = True
        XrLabel43.Name = "XrLabel43"
        XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel43.SizeF = New SizeF(112.5704F, 47.99995F)
        XrLabel43.StylePriority.UseBorders = False
        XrLabel43.StylePriority.UseFont = False
        XrLabel43.StylePriority.UseTextAlignment = False
        XrLabel43.Text = "Extent of the installation covered by this certificate:"
        XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel45
        ' 
        XrLabel45.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel45.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Extent]")})
        XrLabel45.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(124F, 82.00002F)
        XrLabel45.Multiline = True
        XrLabel45.Name = "XrLabel45"
        XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel45.SizeF = New SizeF(617.6478F, 47.99995F)
        XrLabel45.StylePriority.UseBackColor = False
        XrLabel45.StylePriority.UseBorders = False
        XrLabel45.StylePriority.UseFont = False
        XrLabel45.StylePriority.UseTextAlignment = False
        XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel52
        ' 
        XrLabel52.AnchorHorizontal = DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left
        XrLabel52.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel52.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel52.ForeColor = System.Drawing.Color.White
        XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel52.Name = "XrLabel52"
        XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel52.SizeF = New SizeF(747F, 23F)
        XrLabel52.StylePriority.UseBackColor = False
        XrLabel52.StylePriority.UseBorders = False
        XrLabel52.StylePriority.UseFont = False
        XrLabel52.StylePriority.UseForeColor = False
        XrLabel52.StylePriority.UseTextAlignment = False
        XrLabel52.Text = "2. DETAILS OF THE EMERGENCY LIGHTING INSTALLATION"
        XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel55
        ' 
        XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CByte(161))})
        XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(9.999998F, 27.0833F)
        XrLabel55.Name = "XrLabel55"
        XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel55.SizeF = New SizeF(111.875F, 23.00002F)
        XrLabel55.StylePriority.UseBorders = False
        XrLabel55.StylePriority.UseFont = False
        XrLabel55.StylePriority.UseTextAlignment = False
        XrLabel55.Text = "Installation address:"
        XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel56
        ' 
        XrLabel56.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel56.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[InstallationAddress]")})
        XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(126.0419F, 27.08325F)
        XrLabel56.Multiline = True
        XrLabel56.Name = "XrLabel56"
        XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel56.SizeF = New SizeF(615.6061F, 46F)
        XrLabel56.StylePriority.UseBackColor = False
        XrLabel56.StylePriority.UseBorders = False
        XrLabel56.StylePriority.UseFont = False
        XrLabel56.StylePriority.UseTextAlignment = False
        XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrPictureBox3
        ' 
        XrPictureBox3.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[LogoShceme]")})
        XrPictureBox3.LocationFloat = New DevExpress.Utils.PointFloat(200F, 0F)
        XrPictureBox3.Name = "XrPictureBox3"
        XrPictureBox3.SizeF = New SizeF(156F, 64F)
        XrPictureBox3.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrPictureBox1
        ' 
        XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[Logo]")})
        XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPictureBox1.Name = "XrPictureBox1"
        XrPictureBox1.SizeF = New SizeF(185F, 64F)
        XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        ' 
        ' XrLabel18
        ' 
        XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 11F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(370F, 0F)
        XrLabel18.Multiline = True
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel18.SizeF = New SizeF(377.0515F, 38F)
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "EMERGENCY LIGHTING COMPLETION" & vbCrLf & "CERTIFICATE FOR LARGE INSTALLATIONS"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        ' 
        ' XrLabel21
        ' 
        XrLabel21.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[CertificateNumber]")})
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Arial", 9F)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(520.0004F, 43.00003F)
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel21.SizeF = New SizeF(224.9995F, 16.99998F)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel20
        ' 
        XrLabel20.BackColor = System.Drawing.Color.Silver
        XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 9F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(370F, 39.99999F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel20.SizeF = New SizeF(378.0004F, 24F)
        XrLabel20.StylePriority.UseBackColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "Certificate Reference:"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrPanel1
        ' 
        XrPanel1.BackColor = System.Drawing.Color.FromArgb(CByte(218), CByte(218), CByte(218))
        XrPanel1.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel84, XrLabel5, XrLabel4, XrLabel3, XrLabel2, XrLabel1})
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 65F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New SizeF(748F, 92.99998F)
        XrPanel1.StylePriority.UseBackColor = False
        XrPanel1.StylePriority.UseBorders = False
        ' 
        ' XrLabel84
        ' 
        XrLabel84.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel84.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel84.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientPostCode]")})
        XrLabel84.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel84.LocationFloat = New DevExpress.Utils.PointFloat(575.3013F, 67F)
        XrLabel84.Name = "XrLabel84"
        XrLabel84.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel84.SizeF = New SizeF(166.6989F, 16.99998F)
        XrLabel84.StylePriority.UseBackColor = False
        XrLabel84.StylePriority.UseBorders = False
        XrLabel84.StylePriority.UseFont = False
        XrLabel84.StylePriority.UseTextAlignment = False
        XrLabel84.TextAlignment = DevExpress.XtraPrinting.TextAlignment.BottomRight
        XrLabel84.TextFormatString = "Post code:{0}"
        ' 
        ' XrLabel5
        ' 
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(8.962885F, 52.99999F)
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel5.SizeF = New SizeF(60F, 23F)
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "Address:"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel4
        ' 
        XrLabel4.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_ClientAddress]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(74.00005F, 52.99999F)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel4.SizeF = New SizeF(668.6984F, 34F)
        XrLabel4.StylePriority.UseBackColor = False
        XrLabel4.StylePriority.UseBorders = False
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        ' 
        ' XrLabel3
        ' 
        XrLabel3.BackColor = System.Drawing.Color.FromArgb(CByte(0), CByte(128), CByte(255))
        XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 10F, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.ForeColor = System.Drawing.Color.White
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel3.SizeF = New SizeF(747.0516F, 23F)
        XrLabel3.StylePriority.UseBackColor = False
        XrLabel3.StylePriority.UseBorders = False
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseForeColor = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "1. DETAILS OF THE CLIENT"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        ' 
        ' XrLabel2
        ' 
        XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(9.999994F, 27.0833F)
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        XrLabel2.SizeF = New SizeF(60.00002F, 23F)
        XrLabel2.StylePriority.UseBorders = False
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.StylePriority.UseTextAlignment = False
        XrLabel2.Text = "Client:"
        XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        ' 
        ' XrLabel1
        ' 
        XrLabel1.BackColor = System.Drawing.Color.FromArgb(CByte(255), CByte(255), CByte(255))
        XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[P1_Client]")})
        XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 8.25F)
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(73.99999F, 27.08326F)
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100F)
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
End Class
