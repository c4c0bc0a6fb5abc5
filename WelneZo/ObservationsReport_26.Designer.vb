<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ObservationsReport_26
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the report designer
    'It can be modified using the report designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObservationsReport_26))
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel24 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel23 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel25 = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ObservationsDataSet1 = New WelneZo.ObservationsDataSet()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPanel4 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrLabel34 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel35 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel32 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel33 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel30 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel31 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabelRectP = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabelRect = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell7 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell1 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell2 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell3 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.RectifiedHeader = New DevExpress.XtraReports.UI.XRTableCell()
        Me.DetailReport = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.Detail1 = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrPanel3 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell8 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell4 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell5 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell6 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.RectifiedValue = New DevExpress.XtraReports.UI.XRTableCell()
        Me.GroupHeader2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.XrPanel2 = New DevExpress.XtraReports.UI.XRPanel()
        Me.GroupFooter2 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.XrPanel5 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel42 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel43 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel44 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel45 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel52 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel53 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel54 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel55 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel56 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel57 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel62 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel63 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel64 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel65 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel66 = New DevExpress.XtraReports.UI.XRLabel()
        Me.GroupFooter1 = New DevExpress.XtraReports.UI.GroupFooterBand()
        Me.C1Color = New DevExpress.XtraReports.Parameters.Parameter()
        Me.C2Color = New DevExpress.XtraReports.Parameters.Parameter()
        Me.C3Color = New DevExpress.XtraReports.Parameters.Parameter()
        Me.FIColor = New DevExpress.XtraReports.Parameters.Parameter()
        Me.Rectified = New DevExpress.XtraReports.Parameters.Parameter()
        Me.C1T = New DevExpress.XtraReports.Parameters.Parameter()
        Me.C2T = New DevExpress.XtraReports.Parameters.Parameter()
        Me.C3T = New DevExpress.XtraReports.Parameters.Parameter()
        Me.FIT = New DevExpress.XtraReports.Parameters.Parameter()
        Me.RT = New DevExpress.XtraReports.Parameters.Parameter()
        Me.DetailReport1 = New DevExpress.XtraReports.UI.DetailReportBand()
        Me.Detail2 = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrPanel7 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrTable4 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow4 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell14 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell15 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell16 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell17 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell18 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.GroupHeader3 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        Me.XrPanel6 = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrTable3 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow3 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrTableCell9 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell10 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell11 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell12 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrTableCell13 = New DevExpress.XtraReports.UI.XRTableCell()
        Me.ObservationsDataSet2 = New WelneZo.ObservationsDataSet()
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_d889f645_600c_4291_b170_e656e5173bf2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_cdf648eb_d54f_467a_a324_486aead36645 = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf = New DevExpress.XtraReports.UI.XRLabel()
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c = New DevExpress.XtraReports.UI.XRLabel()
        Me.RTC1C2 = New DevExpress.XtraReports.Parameters.Parameter()
        CType(Me.ObservationsDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ObservationsDataSet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Expanded = False
        Me.Detail.HeightF = 0.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.StylePriority.UseBackColor = False
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        Me.Detail.Visible = False
        '
        'XrPanel1
        '
        Me.XrPanel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel1.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel20, Me.XrLabel22, Me.XrLabel21, Me.XrLabel24, Me.XrLabel23, Me.XrLabel25})
        Me.XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel1.Name = "XrPanel1"
        Me.XrPanel1.SizeF = New System.Drawing.SizeF(747.9999!, 108.2771!)
        Me.XrPanel1.StylePriority.UseBackColor = False
        Me.XrPanel1.StylePriority.UseBorders = False
        '
        'XrLabel20
        '
        Me.XrLabel20.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel20.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(10.00003!, 10.00001!)
        Me.XrLabel20.Multiline = True
        Me.XrLabel20.Name = "XrLabel20"
        Me.XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel20.SizeF = New System.Drawing.SizeF(727.5206!, 31.33332!)
        Me.XrLabel20.StylePriority.UseBorders = False
        Me.XrLabel20.StylePriority.UseFont = False
        Me.XrLabel20.Text = resources.GetString("XrLabel20.Text")
        '
        'XrLabel22
        '
        Me.XrLabel22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel22.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Results2]")})
        Me.XrLabel22.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(10.00006!, 77.50922!)
        Me.XrLabel22.Multiline = True
        Me.XrLabel22.Name = "XrLabel22"
        Me.XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel22.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel22.StylePriority.UseBackColor = False
        Me.XrLabel22.StylePriority.UseBorders = False
        Me.XrLabel22.StylePriority.UseFont = False
        Me.XrLabel22.StylePriority.UseTextAlignment = False
        Me.XrLabel22.Text = "C1"
        Me.XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel21
        '
        Me.XrLabel21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel21.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel21.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Results1]")})
        Me.XrLabel21.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Bold, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(10.00003!, 45.55088!)
        Me.XrLabel21.Multiline = True
        Me.XrLabel21.Name = "XrLabel21"
        Me.XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel21.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel21.StylePriority.UseBackColor = False
        Me.XrLabel21.StylePriority.UseBorders = False
        Me.XrLabel21.StylePriority.UseFont = False
        Me.XrLabel21.StylePriority.UseTextAlignment = False
        Me.XrLabel21.Text = "C1"
        Me.XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel24
        '
        Me.XrLabel24.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel24.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel24.LocationFloat = New DevExpress.Utils.PointFloat(45.50017!, 77.50922!)
        Me.XrLabel24.Multiline = True
        Me.XrLabel24.Name = "XrLabel24"
        Me.XrLabel24.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel24.SizeF = New System.Drawing.SizeF(304.7136!, 21.95834!)
        Me.XrLabel24.StylePriority.UseBorders = False
        Me.XrLabel24.StylePriority.UseFont = False
        Me.XrLabel24.StylePriority.UseTextAlignment = False
        Me.XrLabel24.Text = "The following observations and recommendations are made"
        Me.XrLabel24.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel23
        '
        Me.XrLabel23.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel23.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel23.LocationFloat = New DevExpress.Utils.PointFloat(45.50014!, 45.55088!)
        Me.XrLabel23.Multiline = True
        Me.XrLabel23.Name = "XrLabel23"
        Me.XrLabel23.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel23.SizeF = New System.Drawing.SizeF(304.7136!, 21.95835!)
        Me.XrLabel23.StylePriority.UseBorders = False
        Me.XrLabel23.StylePriority.UseFont = False
        Me.XrLabel23.StylePriority.UseTextAlignment = False
        Me.XrLabel23.Text = "There are no items adversely affecting electrical safety"
        Me.XrLabel23.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel25
        '
        Me.XrLabel25.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel25.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel25.LocationFloat = New DevExpress.Utils.PointFloat(350.2138!, 45.55088!)
        Me.XrLabel25.Multiline = True
        Me.XrLabel25.Name = "XrLabel25"
        Me.XrLabel25.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel25.SizeF = New System.Drawing.SizeF(27.36981!, 53.91669!)
        Me.XrLabel25.StylePriority.UseBorders = False
        Me.XrLabel25.StylePriority.UseFont = False
        Me.XrLabel25.StylePriority.UseTextAlignment = False
        Me.XrLabel25.Text = "or"
        Me.XrLabel25.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 0.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 0.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ObservationsDataSet1
        '
        Me.ObservationsDataSet1.DataSetName = "ObservationsDataSet"
        Me.ObservationsDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'XrLabel1
        '
        Me.XrLabel1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(9.520726!, 0.0!)
        Me.XrLabel1.Multiline = True
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(728.0!, 31.33332!)
        Me.XrLabel1.StylePriority.UseBorders = False
        Me.XrLabel1.Text = resources.GetString("XrLabel1.Text")
        '
        'XrLabel9
        '
        Me.XrLabel9.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(116.7707!, 34.45835!)
        Me.XrLabel9.Multiline = True
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(217.818!, 43.41667!)
        Me.XrLabel9.StylePriority.UseBorders = False
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseTextAlignment = False
        Me.XrLabel9.Text = "Improvement recommended"
        Me.XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel10
        '
        Me.XrLabel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel10.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel10.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(81.27066!, 44.45832!)
        Me.XrLabel10.Multiline = True
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel10.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel10.StylePriority.UseBackColor = False
        Me.XrLabel10.StylePriority.UseBorders = False
        Me.XrLabel10.StylePriority.UseFont = False
        Me.XrLabel10.StylePriority.UseTextAlignment = False
        Me.XrLabel10.Text = "C3"
        Me.XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel8
        '
        Me.XrLabel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel8.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel8.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(434.9162!, 44.45832!)
        Me.XrLabel8.Multiline = True
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel8.StylePriority.UseBackColor = False
        Me.XrLabel8.StylePriority.UseBorders = False
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        Me.XrLabel8.Text = "FI"
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel11
        '
        Me.XrLabel11.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(470.4163!, 31.33335!)
        Me.XrLabel11.Multiline = True
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel11.SizeF = New System.Drawing.SizeF(267.1043!, 43.41667!)
        Me.XrLabel11.StylePriority.UseBorders = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        Me.XrLabel11.Text = "Further investigation required without delay"
        Me.XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPanel4
        '
        Me.XrPanel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel4.Borders = CType(((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel4.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel34, Me.XrLabel35, Me.XrLabel32, Me.XrLabel33, Me.XrLabel30, Me.XrLabel31, Me.XrLabelRectP, Me.XrLabelRect, Me.XrLabel19, Me.XrLabel18, Me.XrLabel17, Me.XrLabel16, Me.XrLabel11, Me.XrLabel8, Me.XrLabel9, Me.XrLabel10, Me.XrLabel1})
        Me.XrPanel4.LocationFloat = New DevExpress.Utils.PointFloat(3.178914E-05!, 0.0!)
        Me.XrPanel4.Name = "XrPanel4"
        Me.XrPanel4.SizeF = New System.Drawing.SizeF(748.0001!, 185.8717!)
        Me.XrPanel4.StylePriority.UseBackColor = False
        Me.XrPanel4.StylePriority.UseBorders = False
        '
        'XrLabel34
        '
        Me.XrLabel34.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel34.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel34.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[RT]")})
        Me.XrLabel34.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel34.LocationFloat = New DevExpress.Utils.PointFloat(697.6586!, 148.7989!)
        Me.XrLabel34.Multiline = True
        Me.XrLabel34.Name = "XrLabel34"
        Me.XrLabel34.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel34.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel34.StylePriority.UseBackColor = False
        Me.XrLabel34.StylePriority.UseBorders = False
        Me.XrLabel34.StylePriority.UseFont = False
        Me.XrLabel34.StylePriority.UseTextAlignment = False
        Me.XrLabel34.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel35
        '
        Me.XrLabel35.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel35.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel35.LocationFloat = New DevExpress.Utils.PointFloat(649.6586!, 148.7989!)
        Me.XrLabel35.Multiline = True
        Me.XrLabel35.Name = "XrLabel35"
        Me.XrLabel35.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel35.SizeF = New System.Drawing.SizeF(47.99994!, 21.95836!)
        Me.XrLabel35.StylePriority.UseBorders = False
        Me.XrLabel35.StylePriority.UseFont = False
        Me.XrLabel35.StylePriority.UseTextAlignment = False
        Me.XrLabel35.Text = "Total"
        Me.XrLabel35.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel32
        '
        Me.XrLabel32.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel32.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel32.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[FIT]")})
        Me.XrLabel32.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel32.LocationFloat = New DevExpress.Utils.PointFloat(697.6586!, 112.7327!)
        Me.XrLabel32.Multiline = True
        Me.XrLabel32.Name = "XrLabel32"
        Me.XrLabel32.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel32.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel32.StylePriority.UseBackColor = False
        Me.XrLabel32.StylePriority.UseBorders = False
        Me.XrLabel32.StylePriority.UseFont = False
        Me.XrLabel32.StylePriority.UseTextAlignment = False
        Me.XrLabel32.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel33
        '
        Me.XrLabel33.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel33.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel33.LocationFloat = New DevExpress.Utils.PointFloat(649.6586!, 112.7327!)
        Me.XrLabel33.Multiline = True
        Me.XrLabel33.Name = "XrLabel33"
        Me.XrLabel33.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel33.SizeF = New System.Drawing.SizeF(48.0!, 21.95837!)
        Me.XrLabel33.StylePriority.UseBorders = False
        Me.XrLabel33.StylePriority.UseFont = False
        Me.XrLabel33.StylePriority.UseTextAlignment = False
        Me.XrLabel33.Text = "Total FI"
        Me.XrLabel33.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel30
        '
        Me.XrLabel30.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel30.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel30.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[C3T]")})
        Me.XrLabel30.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel30.LocationFloat = New DevExpress.Utils.PointFloat(697.6586!, 77.87501!)
        Me.XrLabel30.Multiline = True
        Me.XrLabel30.Name = "XrLabel30"
        Me.XrLabel30.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel30.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel30.StylePriority.UseBackColor = False
        Me.XrLabel30.StylePriority.UseBorders = False
        Me.XrLabel30.StylePriority.UseFont = False
        Me.XrLabel30.StylePriority.UseTextAlignment = False
        Me.XrLabel30.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel31
        '
        Me.XrLabel31.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel31.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel31.LocationFloat = New DevExpress.Utils.PointFloat(649.6586!, 77.87501!)
        Me.XrLabel31.Multiline = True
        Me.XrLabel31.Name = "XrLabel31"
        Me.XrLabel31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel31.SizeF = New System.Drawing.SizeF(48.0!, 21.95833!)
        Me.XrLabel31.StylePriority.UseBorders = False
        Me.XrLabel31.StylePriority.UseFont = False
        Me.XrLabel31.StylePriority.UseTextAlignment = False
        Me.XrLabel31.Text = "Total C3"
        Me.XrLabel31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabelRectP
        '
        Me.XrLabelRectP.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabelRectP.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabelRectP.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rectified]")})
        Me.XrLabelRectP.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabelRectP.LocationFloat = New DevExpress.Utils.PointFloat(257.2294!, 148.7989!)
        Me.XrLabelRectP.Multiline = True
        Me.XrLabelRectP.Name = "XrLabelRectP"
        Me.XrLabelRectP.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelRectP.SizeF = New System.Drawing.SizeF(388.9032!, 21.95836!)
        Me.XrLabelRectP.StylePriority.UseBackColor = False
        Me.XrLabelRectP.StylePriority.UseBorders = False
        Me.XrLabelRectP.StylePriority.UseFont = False
        Me.XrLabelRectP.StylePriority.UseTextAlignment = False
        Me.XrLabelRectP.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabelRect
        '
        Me.XrLabelRect.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabelRect.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabelRect.LocationFloat = New DevExpress.Utils.PointFloat(11.43764!, 148.7989!)
        Me.XrLabelRect.Multiline = True
        Me.XrLabelRect.Name = "XrLabelRect"
        Me.XrLabelRect.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabelRect.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabelRect.StylePriority.UseBorders = False
        Me.XrLabelRect.StylePriority.UseFont = False
        Me.XrLabelRect.StylePriority.UseTextAlignment = False
        Me.XrLabelRect.Text = "Rectified items:"
        Me.XrLabelRect.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel19
        '
        Me.XrLabel19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel19.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[FI]")})
        Me.XrLabel19.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(256.75!, 112.7327!)
        Me.XrLabel19.Multiline = True
        Me.XrLabel19.Name = "XrLabel19"
        Me.XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel19.SizeF = New System.Drawing.SizeF(388.9032!, 21.95837!)
        Me.XrLabel19.StylePriority.UseBackColor = False
        Me.XrLabel19.StylePriority.UseBorders = False
        Me.XrLabel19.StylePriority.UseFont = False
        Me.XrLabel19.StylePriority.UseTextAlignment = False
        Me.XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel18
        '
        Me.XrLabel18.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel18.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(10.95842!, 112.7327!)
        Me.XrLabel18.Multiline = True
        Me.XrLabel18.Name = "XrLabel18"
        Me.XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel18.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabel18.StylePriority.UseBorders = False
        Me.XrLabel18.StylePriority.UseFont = False
        Me.XrLabel18.StylePriority.UseTextAlignment = False
        Me.XrLabel18.Text = "Further investigation required for items:"
        Me.XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel17
        '
        Me.XrLabel17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel17.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[C3]")})
        Me.XrLabel17.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(257.2294!, 77.87501!)
        Me.XrLabel17.Multiline = True
        Me.XrLabel17.Name = "XrLabel17"
        Me.XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel17.SizeF = New System.Drawing.SizeF(388.9032!, 21.95833!)
        Me.XrLabel17.StylePriority.UseBackColor = False
        Me.XrLabel17.StylePriority.UseBorders = False
        Me.XrLabel17.StylePriority.UseFont = False
        Me.XrLabel17.StylePriority.UseTextAlignment = False
        Me.XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel16
        '
        Me.XrLabel16.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel16.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(11.4377!, 77.87501!)
        Me.XrLabel16.Multiline = True
        Me.XrLabel16.Name = "XrLabel16"
        Me.XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel16.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabel16.StylePriority.UseBackColor = False
        Me.XrLabel16.StylePriority.UseBorders = False
        Me.XrLabel16.StylePriority.UseFont = False
        Me.XrLabel16.StylePriority.UseTextAlignment = False
        Me.XrLabel16.Text = "Improvement recommended for items:"
        Me.XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel1})
        Me.GroupHeader1.HeightF = 108.2771!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'XrTable1
        '
        Me.XrTable1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrTable1.BorderColor = System.Drawing.SystemColors.GrayText
        Me.XrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable1.BorderWidth = 2.0!
        Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(9.520768!, 0.3255208!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(727.9999!, 30.67448!)
        Me.XrTable1.StylePriority.UseBackColor = False
        Me.XrTable1.StylePriority.UseBorderColor = False
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseBorderWidth = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        Me.XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow1
        '
        Me.XrTableRow1.BackColor = System.Drawing.Color.Transparent
        Me.XrTableRow1.BorderWidth = 0.0!
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell7, Me.XrTableCell1, Me.XrTableCell2, Me.XrTableCell3, Me.RectifiedHeader})
        Me.XrTableRow1.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.StylePriority.UseBackColor = False
        Me.XrTableRow1.StylePriority.UseBorderWidth = False
        Me.XrTableRow1.StylePriority.UseFont = False
        Me.XrTableRow1.Weight = 0.6551724529833274R
        '
        'XrTableCell7
        '
        Me.XrTableCell7.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell7.BorderWidth = 1.0!
        Me.XrTableCell7.Name = "XrTableCell7"
        Me.XrTableCell7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell7.StylePriority.UseBorderColor = False
        Me.XrTableCell7.StylePriority.UseBorderWidth = False
        Me.XrTableCell7.StylePriority.UsePadding = False
        Me.XrTableCell7.Text = "Item No."
        Me.XrTableCell7.Weight = 0.14045929786790648R
        '
        'XrTableCell1
        '
        Me.XrTableCell1.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell1.BorderWidth = 1.0!
        Me.XrTableCell1.Name = "XrTableCell1"
        Me.XrTableCell1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell1.StylePriority.UseBorderColor = False
        Me.XrTableCell1.StylePriority.UseBorderWidth = False
        Me.XrTableCell1.Text = "Reference"
        Me.XrTableCell1.Weight = 0.7492049891398604R
        '
        'XrTableCell2
        '
        Me.XrTableCell2.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell2.BorderWidth = 1.0!
        Me.XrTableCell2.Multiline = True
        Me.XrTableCell2.Name = "XrTableCell2"
        Me.XrTableCell2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell2.StylePriority.UseBorderColor = False
        Me.XrTableCell2.StylePriority.UseBorderWidth = False
        Me.XrTableCell2.Text = "C1 and C2 Observation(s)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include the relevant schedule referen" & _
    "ce(s), as appropriate"
        Me.XrTableCell2.Weight = 1.8433553306369135R
        '
        'XrTableCell3
        '
        Me.XrTableCell3.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell3.BorderWidth = 1.0!
        Me.XrTableCell3.Multiline = True
        Me.XrTableCell3.Name = "XrTableCell3"
        Me.XrTableCell3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell3.StylePriority.UseBorderColor = False
        Me.XrTableCell3.StylePriority.UseBorderWidth = False
        Me.XrTableCell3.Text = "Code"
        Me.XrTableCell3.Weight = 0.18136436578331003R
        '
        'RectifiedHeader
        '
        Me.RectifiedHeader.BorderColor = System.Drawing.Color.Gray
        Me.RectifiedHeader.BorderWidth = 1.0!
        Me.RectifiedHeader.Multiline = True
        Me.RectifiedHeader.Name = "RectifiedHeader"
        Me.RectifiedHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.RectifiedHeader.StylePriority.UseBorderColor = False
        Me.RectifiedHeader.StylePriority.UseBorderWidth = False
        Me.RectifiedHeader.StylePriority.UsePadding = False
        Me.RectifiedHeader.Text = "Recti-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fied"
        Me.RectifiedHeader.Weight = 0.20861941106472365R
        '
        'DetailReport
        '
        Me.DetailReport.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail1, Me.GroupHeader2, Me.GroupFooter2})
        Me.DetailReport.DataMember = "Observations"
        Me.DetailReport.DataSource = Me.ObservationsDataSet1
        Me.DetailReport.Level = 0
        Me.DetailReport.Name = "DetailReport"
        '
        'Detail1
        '
        Me.Detail1.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.Detail1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel3})
        Me.Detail1.HeightF = 30.77113!
        Me.Detail1.KeepTogether = True
        Me.Detail1.Name = "Detail1"
        Me.Detail1.StylePriority.UseBackColor = False
        '
        'XrPanel3
        '
        Me.XrPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel3.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable2})
        Me.XrPanel3.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel3.Name = "XrPanel3"
        Me.XrPanel3.SizeF = New System.Drawing.SizeF(748.0!, 30.77113!)
        Me.XrPanel3.StylePriority.UseBackColor = False
        Me.XrPanel3.StylePriority.UseBorders = False
        '
        'XrTable2
        '
        Me.XrTable2.BackColor = System.Drawing.Color.White
        Me.XrTable2.BorderColor = System.Drawing.Color.Gray
        Me.XrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable2.BorderWidth = 1.0!
        Me.XrTable2.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(9.520769!, 0.0!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(727.9999!, 30.77114!)
        Me.XrTable2.StylePriority.UseBackColor = False
        Me.XrTable2.StylePriority.UseBorderColor = False
        Me.XrTable2.StylePriority.UseBorders = False
        Me.XrTable2.StylePriority.UseBorderWidth = False
        Me.XrTable2.StylePriority.UseFont = False
        Me.XrTable2.StylePriority.UseTextAlignment = False
        Me.XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell8, Me.XrTableCell4, Me.XrTableCell5, Me.XrTableCell6, Me.RectifiedValue})
        Me.XrTableRow2.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.StylePriority.UseFont = False
        Me.XrTableRow2.Weight = 0.7238556440992665R
        '
        'XrTableCell8
        '
        Me.XrTableCell8.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell8.BorderWidth = 1.0!
        Me.XrTableCell8.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ItemNo]")})
        Me.XrTableCell8.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell8.Multiline = True
        Me.XrTableCell8.Name = "XrTableCell8"
        Me.XrTableCell8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell8.StylePriority.UseBorders = False
        Me.XrTableCell8.StylePriority.UseBorderWidth = False
        Me.XrTableCell8.StylePriority.UseFont = False
        Me.XrTableCell8.StylePriority.UsePadding = False
        Me.XrTableCell8.StylePriority.UseTextAlignment = False
        Me.XrTableCell8.Text = "XrTableCell8"
        Me.XrTableCell8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell8.Weight = 0.14802556611520826R
        '
        'XrTableCell4
        '
        Me.XrTableCell4.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell4.BorderWidth = 1.0!
        Me.XrTableCell4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reference]")})
        Me.XrTableCell4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell4.Multiline = True
        Me.XrTableCell4.Name = "XrTableCell4"
        Me.XrTableCell4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell4.StylePriority.UseBorders = False
        Me.XrTableCell4.StylePriority.UseBorderWidth = False
        Me.XrTableCell4.StylePriority.UseFont = False
        Me.XrTableCell4.StylePriority.UseTextAlignment = False
        Me.XrTableCell4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell4.Weight = 0.7895624029984546R
        '
        'XrTableCell5
        '
        Me.XrTableCell5.BackColor = System.Drawing.Color.White
        Me.XrTableCell5.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell5.BorderWidth = 1.0!
        Me.XrTableCell5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Observation]")})
        Me.XrTableCell5.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell5.Multiline = True
        Me.XrTableCell5.Name = "XrTableCell5"
        Me.XrTableCell5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell5.StylePriority.UseBackColor = False
        Me.XrTableCell5.StylePriority.UseBorders = False
        Me.XrTableCell5.StylePriority.UseBorderWidth = False
        Me.XrTableCell5.StylePriority.UseFont = False
        Me.XrTableCell5.StylePriority.UseTextAlignment = False
        Me.XrTableCell5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell5.Weight = 1.9426514236868875R
        '
        'XrTableCell6
        '
        Me.XrTableCell6.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell6.BorderWidth = 1.0!
        Me.XrTableCell6.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ClassificationCode]")})
        Me.XrTableCell6.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrTableCell6.Multiline = True
        Me.XrTableCell6.Name = "XrTableCell6"
        Me.XrTableCell6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell6.StylePriority.UseBorders = False
        Me.XrTableCell6.StylePriority.UseBorderWidth = False
        Me.XrTableCell6.StylePriority.UseFont = False
        Me.XrTableCell6.StylePriority.UseTextAlignment = False
        Me.XrTableCell6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell6.Weight = 0.19113324404185036R
        '
        'RectifiedValue
        '
        Me.RectifiedValue.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.RectifiedValue.BorderWidth = 1.0!
        Me.RectifiedValue.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rectified]")})
        Me.RectifiedValue.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.RectifiedValue.Multiline = True
        Me.RectifiedValue.Name = "RectifiedValue"
        Me.RectifiedValue.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.RectifiedValue.StylePriority.UseBorders = False
        Me.RectifiedValue.StylePriority.UseBorderWidth = False
        Me.RectifiedValue.StylePriority.UseFont = False
        Me.RectifiedValue.StylePriority.UsePadding = False
        Me.RectifiedValue.StylePriority.UseTextAlignment = False
        Me.RectifiedValue.Text = "RectifiedValue"
        Me.RectifiedValue.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.RectifiedValue.Weight = 0.21985766246782043R
        '
        'GroupHeader2
        '
        Me.GroupHeader2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel2})
        Me.GroupHeader2.HeightF = 31.0!
        Me.GroupHeader2.Name = "GroupHeader2"
        Me.GroupHeader2.RepeatEveryPage = True
        '
        'XrPanel2
        '
        Me.XrPanel2.AnchorHorizontal = CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right), DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPanel2.AnchorVertical = CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom), DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPanel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel2.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel2.CanGrow = False
        Me.XrPanel2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        Me.XrPanel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel2.Name = "XrPanel2"
        Me.XrPanel2.SizeF = New System.Drawing.SizeF(748.0!, 31.0!)
        Me.XrPanel2.StylePriority.UseBackColor = False
        Me.XrPanel2.StylePriority.UseBorders = False
        '
        'GroupFooter2
        '
        Me.GroupFooter2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel5})
        Me.GroupFooter2.GroupUnion = DevExpress.XtraReports.UI.GroupFooterUnion.WithLastDetail
        Me.GroupFooter2.HeightF = 187.3301!
        Me.GroupFooter2.KeepTogether = True
        Me.GroupFooter2.Name = "GroupFooter2"
        '
        'XrPanel5
        '
        Me.XrPanel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel5.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel5.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel2, Me.XrLabel3, Me.XrLabel4, Me.XrLabel5, Me.XrLabel42, Me.XrLabel43, Me.XrLabel44, Me.XrLabel45, Me.XrLabel52, Me.XrLabel53, Me.XrLabel54, Me.XrLabel55, Me.XrLabel56, Me.XrLabel57, Me.XrLabel62, Me.XrLabel63, Me.XrLabel64, Me.XrLabel65, Me.XrLabel66})
        Me.XrPanel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel5.Name = "XrPanel5"
        Me.XrPanel5.SizeF = New System.Drawing.SizeF(748.0001!, 187.3301!)
        Me.XrPanel5.StylePriority.UseBackColor = False
        Me.XrPanel5.StylePriority.UseBorders = False
        '
        'XrLabel2
        '
        Me.XrLabel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "?RTC1C2")})
        Me.XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(697.6586!, 148.7989!)
        Me.XrLabel2.Multiline = True
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel2.StylePriority.UseBackColor = False
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel3
        '
        Me.XrLabel3.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel3.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(649.6586!, 148.7989!)
        Me.XrLabel3.Multiline = True
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(47.99994!, 21.95836!)
        Me.XrLabel3.StylePriority.UseBorders = False
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.Text = "Total"
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel4
        '
        Me.XrLabel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel4.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rectified]")})
        Me.XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(257.2294!, 148.7989!)
        Me.XrLabel4.Multiline = True
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(388.9032!, 21.95836!)
        Me.XrLabel4.StylePriority.UseBackColor = False
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        Me.XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(11.43764!, 148.7989!)
        Me.XrLabel5.Multiline = True
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.Text = "Rectified items:"
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel42
        '
        Me.XrLabel42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel42.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel42.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[C2T]")})
        Me.XrLabel42.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel42.LocationFloat = New DevExpress.Utils.PointFloat(698.1379!, 118.2546!)
        Me.XrLabel42.Multiline = True
        Me.XrLabel42.Name = "XrLabel42"
        Me.XrLabel42.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel42.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel42.StylePriority.UseBackColor = False
        Me.XrLabel42.StylePriority.UseBorders = False
        Me.XrLabel42.StylePriority.UseFont = False
        Me.XrLabel42.StylePriority.UseTextAlignment = False
        Me.XrLabel42.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel43
        '
        Me.XrLabel43.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel43.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel43.LocationFloat = New DevExpress.Utils.PointFloat(650.1379!, 118.2546!)
        Me.XrLabel43.Multiline = True
        Me.XrLabel43.Name = "XrLabel43"
        Me.XrLabel43.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel43.SizeF = New System.Drawing.SizeF(48.0!, 21.95834!)
        Me.XrLabel43.StylePriority.UseBorders = False
        Me.XrLabel43.StylePriority.UseFont = False
        Me.XrLabel43.StylePriority.UseTextAlignment = False
        Me.XrLabel43.Text = "Total C2"
        Me.XrLabel43.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel44
        '
        Me.XrLabel44.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel44.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel44.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[C1T]")})
        Me.XrLabel44.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel44.LocationFloat = New DevExpress.Utils.PointFloat(698.1379!, 81.25!)
        Me.XrLabel44.Multiline = True
        Me.XrLabel44.Name = "XrLabel44"
        Me.XrLabel44.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel44.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.XrLabel44.StylePriority.UseBackColor = False
        Me.XrLabel44.StylePriority.UseBorders = False
        Me.XrLabel44.StylePriority.UseFont = False
        Me.XrLabel44.StylePriority.UseTextAlignment = False
        Me.XrLabel44.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel45
        '
        Me.XrLabel45.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel45.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel45.LocationFloat = New DevExpress.Utils.PointFloat(650.1379!, 81.25!)
        Me.XrLabel45.Multiline = True
        Me.XrLabel45.Name = "XrLabel45"
        Me.XrLabel45.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel45.SizeF = New System.Drawing.SizeF(48.0!, 21.95835!)
        Me.XrLabel45.StylePriority.UseBorders = False
        Me.XrLabel45.StylePriority.UseFont = False
        Me.XrLabel45.StylePriority.UseTextAlignment = False
        Me.XrLabel45.Text = "Total C1"
        Me.XrLabel45.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel52
        '
        Me.XrLabel52.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel52.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel52.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[C2]")})
        Me.XrLabel52.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel52.LocationFloat = New DevExpress.Utils.PointFloat(257.2293!, 118.2546!)
        Me.XrLabel52.Multiline = True
        Me.XrLabel52.Name = "XrLabel52"
        Me.XrLabel52.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel52.SizeF = New System.Drawing.SizeF(388.9032!, 21.95834!)
        Me.XrLabel52.StylePriority.UseBackColor = False
        Me.XrLabel52.StylePriority.UseBorders = False
        Me.XrLabel52.StylePriority.UseFont = False
        Me.XrLabel52.StylePriority.UseTextAlignment = False
        Me.XrLabel52.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel53
        '
        Me.XrLabel53.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel53.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel53.LocationFloat = New DevExpress.Utils.PointFloat(11.43773!, 118.2546!)
        Me.XrLabel53.Multiline = True
        Me.XrLabel53.Name = "XrLabel53"
        Me.XrLabel53.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel53.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabel53.StylePriority.UseBorders = False
        Me.XrLabel53.StylePriority.UseFont = False
        Me.XrLabel53.StylePriority.UseTextAlignment = False
        Me.XrLabel53.Text = "Urgent remedial action required for items:"
        Me.XrLabel53.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel54
        '
        Me.XrLabel54.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel54.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel54.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[C1]")})
        Me.XrLabel54.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel54.LocationFloat = New DevExpress.Utils.PointFloat(257.2293!, 81.25001!)
        Me.XrLabel54.Multiline = True
        Me.XrLabel54.Name = "XrLabel54"
        Me.XrLabel54.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel54.SizeF = New System.Drawing.SizeF(389.3826!, 21.95835!)
        Me.XrLabel54.StylePriority.UseBackColor = False
        Me.XrLabel54.StylePriority.UseBorders = False
        Me.XrLabel54.StylePriority.UseFont = False
        Me.XrLabel54.StylePriority.UseTextAlignment = False
        Me.XrLabel54.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel55
        '
        Me.XrLabel55.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel55.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel55.LocationFloat = New DevExpress.Utils.PointFloat(11.43773!, 81.25!)
        Me.XrLabel55.Multiline = True
        Me.XrLabel55.Name = "XrLabel55"
        Me.XrLabel55.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel55.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.XrLabel55.StylePriority.UseBorders = False
        Me.XrLabel55.StylePriority.UseFont = False
        Me.XrLabel55.StylePriority.UseTextAlignment = False
        Me.XrLabel55.Text = "Immediate remedial action required for items:"
        Me.XrLabel55.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel56
        '
        Me.XrLabel56.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel56.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel56.LocationFloat = New DevExpress.Utils.PointFloat(117.2501!, 52.87501!)
        Me.XrLabel56.Multiline = True
        Me.XrLabel56.Name = "XrLabel56"
        Me.XrLabel56.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel56.SizeF = New System.Drawing.SizeF(269.6667!, 28.37499!)
        Me.XrLabel56.StylePriority.UseBorders = False
        Me.XrLabel56.StylePriority.UseFont = False
        Me.XrLabel56.StylePriority.UseTextAlignment = False
        Me.XrLabel56.Text = "Risk of injury. Immediate remedial action required"
        Me.XrLabel56.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel57
        '
        Me.XrLabel57.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel57.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrLabel57.LocationFloat = New DevExpress.Utils.PointFloat(470.4164!, 52.87501!)
        Me.XrLabel57.Multiline = True
        Me.XrLabel57.Name = "XrLabel57"
        Me.XrLabel57.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel57.SizeF = New System.Drawing.SizeF(176.1957!, 28.37499!)
        Me.XrLabel57.StylePriority.UseBorders = False
        Me.XrLabel57.StylePriority.UseFont = False
        Me.XrLabel57.StylePriority.UseTextAlignment = False
        Me.XrLabel57.Text = "Urgent remedial action required"
        Me.XrLabel57.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel62
        '
        Me.XrLabel62.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel62.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel62.LocationFloat = New DevExpress.Utils.PointFloat(470.4164!, 41.33332!)
        Me.XrLabel62.Multiline = True
        Me.XrLabel62.Name = "XrLabel62"
        Me.XrLabel62.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel62.SizeF = New System.Drawing.SizeF(124.875!, 11.54168!)
        Me.XrLabel62.StylePriority.UseBorders = False
        Me.XrLabel62.StylePriority.UseFont = False
        Me.XrLabel62.StylePriority.UseTextAlignment = False
        Me.XrLabel62.Text = "Potentially dangerous"
        Me.XrLabel62.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel63
        '
        Me.XrLabel63.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel63.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel63.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel63.LocationFloat = New DevExpress.Utils.PointFloat(434.9163!, 41.33332!)
        Me.XrLabel63.Multiline = True
        Me.XrLabel63.Name = "XrLabel63"
        Me.XrLabel63.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel63.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel63.StylePriority.UseBackColor = False
        Me.XrLabel63.StylePriority.UseBorders = False
        Me.XrLabel63.StylePriority.UseFont = False
        Me.XrLabel63.StylePriority.UseTextAlignment = False
        Me.XrLabel63.Text = "C2"
        Me.XrLabel63.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel64
        '
        Me.XrLabel64.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel64.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel64.LocationFloat = New DevExpress.Utils.PointFloat(116.7708!, 41.33332!)
        Me.XrLabel64.Multiline = True
        Me.XrLabel64.Name = "XrLabel64"
        Me.XrLabel64.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel64.SizeF = New System.Drawing.SizeF(156.125!, 11.54168!)
        Me.XrLabel64.StylePriority.UseBorders = False
        Me.XrLabel64.StylePriority.UseFont = False
        Me.XrLabel64.StylePriority.UseTextAlignment = False
        Me.XrLabel64.Text = "Danger Present"
        Me.XrLabel64.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel65
        '
        Me.XrLabel65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XrLabel65.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel65.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel65.LocationFloat = New DevExpress.Utils.PointFloat(81.27069!, 41.33332!)
        Me.XrLabel65.Multiline = True
        Me.XrLabel65.Name = "XrLabel65"
        Me.XrLabel65.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel65.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.XrLabel65.StylePriority.UseBackColor = False
        Me.XrLabel65.StylePriority.UseBorders = False
        Me.XrLabel65.StylePriority.UseFont = False
        Me.XrLabel65.StylePriority.UseTextAlignment = False
        Me.XrLabel65.Text = "C1"
        Me.XrLabel65.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel66
        '
        Me.XrLabel66.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel66.LocationFloat = New DevExpress.Utils.PointFloat(9.520726!, 0.0!)
        Me.XrLabel66.Multiline = True
        Me.XrLabel66.Name = "XrLabel66"
        Me.XrLabel66.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel66.SizeF = New System.Drawing.SizeF(728.0!, 31.33332!)
        Me.XrLabel66.StylePriority.UseBorders = False
        Me.XrLabel66.Text = resources.GetString("XrLabel66.Text")
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel4})
        Me.GroupFooter1.GroupUnion = DevExpress.XtraReports.UI.GroupFooterUnion.WithLastDetail
        Me.GroupFooter1.HeightF = 185.8717!
        Me.GroupFooter1.KeepTogether = True
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'C1Color
        '
        Me.C1Color.Name = "C1Color"
        Me.C1Color.Type = GetType(Integer)
        Me.C1Color.ValueInfo = "0"
        Me.C1Color.Visible = False
        '
        'C2Color
        '
        Me.C2Color.Name = "C2Color"
        Me.C2Color.Type = GetType(Integer)
        Me.C2Color.ValueInfo = "0"
        Me.C2Color.Visible = False
        '
        'C3Color
        '
        Me.C3Color.Name = "C3Color"
        Me.C3Color.Type = GetType(Integer)
        Me.C3Color.ValueInfo = "0"
        Me.C3Color.Visible = False
        '
        'FIColor
        '
        Me.FIColor.Name = "FIColor"
        Me.FIColor.Type = GetType(Integer)
        Me.FIColor.ValueInfo = "0"
        Me.FIColor.Visible = False
        '
        'Rectified
        '
        Me.Rectified.Name = "Rectified"
        Me.Rectified.Type = GetType(Boolean)
        Me.Rectified.ValueInfo = "False"
        Me.Rectified.Visible = False
        '
        'C1T
        '
        Me.C1T.Name = "C1T"
        Me.C1T.Visible = False
        '
        'C2T
        '
        Me.C2T.Name = "C2T"
        Me.C2T.Visible = False
        '
        'C3T
        '
        Me.C3T.Name = "C3T"
        Me.C3T.Visible = False
        '
        'FIT
        '
        Me.FIT.Name = "FIT"
        Me.FIT.Visible = False
        '
        'RT
        '
        Me.RT.Name = "RT"
        Me.RT.Visible = False
        '
        'DetailReport1
        '
        Me.DetailReport1.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail2, Me.GroupHeader3})
        Me.DetailReport1.DataMember = "Observations"
        Me.DetailReport1.DataSource = Me.ObservationsDataSet2
        Me.DetailReport1.Level = 1
        Me.DetailReport1.Name = "DetailReport1"
        '
        'Detail2
        '
        Me.Detail2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel7})
        Me.Detail2.HeightF = 30.77113!
        Me.Detail2.KeepTogether = True
        Me.Detail2.Name = "Detail2"
        '
        'XrPanel7
        '
        Me.XrPanel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel7.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel7.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable4})
        Me.XrPanel7.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel7.Name = "XrPanel7"
        Me.XrPanel7.SizeF = New System.Drawing.SizeF(748.0!, 30.77113!)
        Me.XrPanel7.StylePriority.UseBackColor = False
        Me.XrPanel7.StylePriority.UseBorders = False
        '
        'XrTable4
        '
        Me.XrTable4.BackColor = System.Drawing.Color.White
        Me.XrTable4.BorderColor = System.Drawing.Color.Gray
        Me.XrTable4.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable4.BorderWidth = 1.0!
        Me.XrTable4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTable4.LocationFloat = New DevExpress.Utils.PointFloat(9.520769!, 0.0!)
        Me.XrTable4.Name = "XrTable4"
        Me.XrTable4.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow4})
        Me.XrTable4.SizeF = New System.Drawing.SizeF(727.9999!, 30.77114!)
        Me.XrTable4.StylePriority.UseBackColor = False
        Me.XrTable4.StylePriority.UseBorderColor = False
        Me.XrTable4.StylePriority.UseBorders = False
        Me.XrTable4.StylePriority.UseBorderWidth = False
        Me.XrTable4.StylePriority.UseFont = False
        Me.XrTable4.StylePriority.UseTextAlignment = False
        Me.XrTable4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow4
        '
        Me.XrTableRow4.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell14, Me.XrTableCell15, Me.XrTableCell16, Me.XrTableCell17, Me.XrTableCell18})
        Me.XrTableRow4.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableRow4.Name = "XrTableRow4"
        Me.XrTableRow4.StylePriority.UseFont = False
        Me.XrTableRow4.Weight = 0.7238556440992665R
        '
        'XrTableCell14
        '
        Me.XrTableCell14.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell14.BorderWidth = 1.0!
        Me.XrTableCell14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ItemNo]")})
        Me.XrTableCell14.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell14.Multiline = True
        Me.XrTableCell14.Name = "XrTableCell14"
        Me.XrTableCell14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell14.StylePriority.UseBorders = False
        Me.XrTableCell14.StylePriority.UseBorderWidth = False
        Me.XrTableCell14.StylePriority.UseFont = False
        Me.XrTableCell14.StylePriority.UsePadding = False
        Me.XrTableCell14.StylePriority.UseTextAlignment = False
        Me.XrTableCell14.Text = "XrTableCell8"
        Me.XrTableCell14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell14.Weight = 0.14802556611520826R
        '
        'XrTableCell15
        '
        Me.XrTableCell15.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell15.BorderWidth = 1.0!
        Me.XrTableCell15.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Reference]")})
        Me.XrTableCell15.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell15.Multiline = True
        Me.XrTableCell15.Name = "XrTableCell15"
        Me.XrTableCell15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell15.StylePriority.UseBorders = False
        Me.XrTableCell15.StylePriority.UseBorderWidth = False
        Me.XrTableCell15.StylePriority.UseFont = False
        Me.XrTableCell15.StylePriority.UseTextAlignment = False
        Me.XrTableCell15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell15.Weight = 0.7895624029984546R
        '
        'XrTableCell16
        '
        Me.XrTableCell16.BackColor = System.Drawing.Color.White
        Me.XrTableCell16.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell16.BorderWidth = 1.0!
        Me.XrTableCell16.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Observation]")})
        Me.XrTableCell16.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.XrTableCell16.Multiline = True
        Me.XrTableCell16.Name = "XrTableCell16"
        Me.XrTableCell16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell16.StylePriority.UseBackColor = False
        Me.XrTableCell16.StylePriority.UseBorders = False
        Me.XrTableCell16.StylePriority.UseBorderWidth = False
        Me.XrTableCell16.StylePriority.UseFont = False
        Me.XrTableCell16.StylePriority.UseTextAlignment = False
        Me.XrTableCell16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        Me.XrTableCell16.Weight = 1.9426514236868875R
        '
        'XrTableCell17
        '
        Me.XrTableCell17.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell17.BorderWidth = 1.0!
        Me.XrTableCell17.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[ClassificationCode]")})
        Me.XrTableCell17.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrTableCell17.Multiline = True
        Me.XrTableCell17.Name = "XrTableCell17"
        Me.XrTableCell17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell17.StylePriority.UseBorders = False
        Me.XrTableCell17.StylePriority.UseBorderWidth = False
        Me.XrTableCell17.StylePriority.UseFont = False
        Me.XrTableCell17.StylePriority.UseTextAlignment = False
        Me.XrTableCell17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell17.Weight = 0.19113324404185036R
        '
        'XrTableCell18
        '
        Me.XrTableCell18.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTableCell18.BorderWidth = 1.0!
        Me.XrTableCell18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Rectified]")})
        Me.XrTableCell18.Font = New DevExpress.Drawing.DXFont("DejaVu Sans", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrTableCell18.Multiline = True
        Me.XrTableCell18.Name = "XrTableCell18"
        Me.XrTableCell18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell18.StylePriority.UseBorders = False
        Me.XrTableCell18.StylePriority.UseBorderWidth = False
        Me.XrTableCell18.StylePriority.UseFont = False
        Me.XrTableCell18.StylePriority.UsePadding = False
        Me.XrTableCell18.StylePriority.UseTextAlignment = False
        Me.XrTableCell18.Text = "RectifiedValue"
        Me.XrTableCell18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrTableCell18.Weight = 0.21985766246782043R
        '
        'GroupHeader3
        '
        Me.GroupHeader3.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPanel6})
        Me.GroupHeader3.HeightF = 31.17502!
        Me.GroupHeader3.Name = "GroupHeader3"
        Me.GroupHeader3.RepeatEveryPage = True
        '
        'XrPanel6
        '
        Me.XrPanel6.AnchorHorizontal = CType((DevExpress.XtraReports.UI.HorizontalAnchorStyles.Left Or DevExpress.XtraReports.UI.HorizontalAnchorStyles.Right), DevExpress.XtraReports.UI.HorizontalAnchorStyles)
        Me.XrPanel6.AnchorVertical = CType((DevExpress.XtraReports.UI.VerticalAnchorStyles.Top Or DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom), DevExpress.XtraReports.UI.VerticalAnchorStyles)
        Me.XrPanel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrPanel6.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right), DevExpress.XtraPrinting.BorderSide)
        Me.XrPanel6.CanGrow = False
        Me.XrPanel6.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable3})
        Me.XrPanel6.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrPanel6.Name = "XrPanel6"
        Me.XrPanel6.SizeF = New System.Drawing.SizeF(748.0!, 31.22668!)
        Me.XrPanel6.StylePriority.UseBackColor = False
        Me.XrPanel6.StylePriority.UseBorders = False
        '
        'XrTable3
        '
        Me.XrTable3.BackColor = System.Drawing.Color.FromArgb(CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(218, Byte), Integer))
        Me.XrTable3.BorderColor = System.Drawing.SystemColors.GrayText
        Me.XrTable3.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable3.BorderWidth = 2.0!
        Me.XrTable3.LocationFloat = New DevExpress.Utils.PointFloat(9.520768!, 0.3255208!)
        Me.XrTable3.Name = "XrTable3"
        Me.XrTable3.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow3})
        Me.XrTable3.SizeF = New System.Drawing.SizeF(727.9999!, 30.67448!)
        Me.XrTable3.StylePriority.UseBackColor = False
        Me.XrTable3.StylePriority.UseBorderColor = False
        Me.XrTable3.StylePriority.UseBorders = False
        Me.XrTable3.StylePriority.UseBorderWidth = False
        Me.XrTable3.StylePriority.UseTextAlignment = False
        Me.XrTable3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrTableRow3
        '
        Me.XrTableRow3.BackColor = System.Drawing.Color.Transparent
        Me.XrTableRow3.BorderWidth = 0.0!
        Me.XrTableRow3.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrTableCell9, Me.XrTableCell10, Me.XrTableCell11, Me.XrTableCell12, Me.XrTableCell13})
        Me.XrTableRow3.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTableRow3.Name = "XrTableRow3"
        Me.XrTableRow3.StylePriority.UseBackColor = False
        Me.XrTableRow3.StylePriority.UseBorderWidth = False
        Me.XrTableRow3.StylePriority.UseFont = False
        Me.XrTableRow3.Weight = 0.6551724529833274R
        '
        'XrTableCell9
        '
        Me.XrTableCell9.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell9.BorderWidth = 1.0!
        Me.XrTableCell9.Name = "XrTableCell9"
        Me.XrTableCell9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell9.StylePriority.UseBorderColor = False
        Me.XrTableCell9.StylePriority.UseBorderWidth = False
        Me.XrTableCell9.StylePriority.UsePadding = False
        Me.XrTableCell9.Text = "Item No."
        Me.XrTableCell9.Weight = 0.14045929786790648R
        '
        'XrTableCell10
        '
        Me.XrTableCell10.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell10.BorderWidth = 1.0!
        Me.XrTableCell10.Name = "XrTableCell10"
        Me.XrTableCell10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell10.StylePriority.UseBorderColor = False
        Me.XrTableCell10.StylePriority.UseBorderWidth = False
        Me.XrTableCell10.Text = "Reference"
        Me.XrTableCell10.Weight = 0.7492049891398604R
        '
        'XrTableCell11
        '
        Me.XrTableCell11.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell11.BorderWidth = 1.0!
        Me.XrTableCell11.Multiline = True
        Me.XrTableCell11.Name = "XrTableCell11"
        Me.XrTableCell11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell11.StylePriority.UseBorderColor = False
        Me.XrTableCell11.StylePriority.UseBorderWidth = False
        Me.XrTableCell11.Text = "C3 and FI Observation(s)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Include the relevant schedule refer" & _
    "ence(s), as appropriate"
        Me.XrTableCell11.Weight = 1.8433553306369135R
        '
        'XrTableCell12
        '
        Me.XrTableCell12.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell12.BorderWidth = 1.0!
        Me.XrTableCell12.Multiline = True
        Me.XrTableCell12.Name = "XrTableCell12"
        Me.XrTableCell12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell12.StylePriority.UseBorderColor = False
        Me.XrTableCell12.StylePriority.UseBorderWidth = False
        Me.XrTableCell12.Text = "Code"
        Me.XrTableCell12.Weight = 0.18136436578331003R
        '
        'XrTableCell13
        '
        Me.XrTableCell13.BorderColor = System.Drawing.Color.Gray
        Me.XrTableCell13.BorderWidth = 1.0!
        Me.XrTableCell13.Multiline = True
        Me.XrTableCell13.Name = "XrTableCell13"
        Me.XrTableCell13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrTableCell13.StylePriority.UseBorderColor = False
        Me.XrTableCell13.StylePriority.UseBorderWidth = False
        Me.XrTableCell13.StylePriority.UsePadding = False
        Me.XrTableCell13.Text = "Recti-" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "fied"
        Me.XrTableCell13.Weight = 0.20861941106472365R
        '
        'ObservationsDataSet2
        '
        Me.ObservationsDataSet2.DataSetName = "ObservationsDataSet"
        Me.ObservationsDataSet2.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'object_8ca5cbcf_b060_4962_9bcf_cca98a612837
        '
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[C2T]")})
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.LocationFloat = New DevExpress.Utils.PointFloat(698.1379!, 118.2546!)
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.Multiline = True
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.Name = "object_8ca5cbcf_b060_4962_9bcf_cca98a612837"
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.StylePriority.UseBackColor = False
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.StylePriority.UseBorders = False
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.StylePriority.UseFont = False
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.StylePriority.UseTextAlignment = False
        Me.object_8ca5cbcf_b060_4962_9bcf_cca98a612837.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b
        '
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.LocationFloat = New DevExpress.Utils.PointFloat(650.1379!, 118.2546!)
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Multiline = True
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Name = "object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b"
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.SizeF = New System.Drawing.SizeF(48.0!, 21.95834!)
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.StylePriority.UseBorders = False
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.StylePriority.UseFont = False
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.StylePriority.UseTextAlignment = False
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.Text = "Total C2"
        Me.object_3dc3e1bb_45a2_4170_ae2e_778efefcf54b.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'object_135189e2_4157_443c_9dcd_4b0b8d23fdcc
        '
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Parameters].[C1T]")})
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.LocationFloat = New DevExpress.Utils.PointFloat(698.1379!, 81.25!)
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.Multiline = True
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.Name = "object_135189e2_4157_443c_9dcd_4b0b8d23fdcc"
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.SizeF = New System.Drawing.SizeF(39.38269!, 21.95835!)
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.StylePriority.UseBackColor = False
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.StylePriority.UseBorders = False
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.StylePriority.UseFont = False
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.StylePriority.UseTextAlignment = False
        Me.object_135189e2_4157_443c_9dcd_4b0b8d23fdcc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'object_bdf553b0_bdc8_4916_9843_db1824506e3d
        '
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.LocationFloat = New DevExpress.Utils.PointFloat(650.1379!, 81.25!)
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Multiline = True
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Name = "object_bdf553b0_bdc8_4916_9843_db1824506e3d"
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.SizeF = New System.Drawing.SizeF(48.0!, 21.95835!)
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.StylePriority.UseBorders = False
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.StylePriority.UseFont = False
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.StylePriority.UseTextAlignment = False
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.Text = "Total C1"
        Me.object_bdf553b0_bdc8_4916_9843_db1824506e3d.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99
        '
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[C2]")})
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.LocationFloat = New DevExpress.Utils.PointFloat(257.2293!, 118.2546!)
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.Multiline = True
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.Name = "object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99"
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.SizeF = New System.Drawing.SizeF(388.9032!, 21.95834!)
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.StylePriority.UseBackColor = False
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.StylePriority.UseBorders = False
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.StylePriority.UseFont = False
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.StylePriority.UseTextAlignment = False
        Me.object_a28ef5e8_4d8d_4ac7_bbe2_140337287c99.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_7156d46d_8f4c_4286_8ae9_7be29694a1fb
        '
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.LocationFloat = New DevExpress.Utils.PointFloat(11.43773!, 118.2546!)
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Multiline = True
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Name = "object_7156d46d_8f4c_4286_8ae9_7be29694a1fb"
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.StylePriority.UseBorders = False
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.StylePriority.UseFont = False
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.StylePriority.UseTextAlignment = False
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.Text = "Urgent remedial action required for items:"
        Me.object_7156d46d_8f4c_4286_8ae9_7be29694a1fb.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_d889f645_600c_4291_b170_e656e5173bf2
        '
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[C1]")})
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.LocationFloat = New DevExpress.Utils.PointFloat(257.2293!, 81.25001!)
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.Multiline = True
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.Name = "object_d889f645_600c_4291_b170_e656e5173bf2"
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.SizeF = New System.Drawing.SizeF(389.3826!, 21.95835!)
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.StylePriority.UseBackColor = False
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.StylePriority.UseBorders = False
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.StylePriority.UseFont = False
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.StylePriority.UseTextAlignment = False
        Me.object_d889f645_600c_4291_b170_e656e5173bf2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_b46b589b_9d25_4305_acb5_78dfdf061bc1
        '
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.LocationFloat = New DevExpress.Utils.PointFloat(11.43773!, 81.25!)
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Multiline = True
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Name = "object_b46b589b_9d25_4305_acb5_78dfdf061bc1"
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.SizeF = New System.Drawing.SizeF(245.7917!, 21.95835!)
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.StylePriority.UseBorders = False
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.StylePriority.UseFont = False
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.StylePriority.UseTextAlignment = False
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.Text = "Immediate remedial action required for items:"
        Me.object_b46b589b_9d25_4305_acb5_78dfdf061bc1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819
        '
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.LocationFloat = New DevExpress.Utils.PointFloat(117.2501!, 52.87501!)
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Multiline = True
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Name = "object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819"
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.SizeF = New System.Drawing.SizeF(269.6667!, 28.37499!)
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.StylePriority.UseBorders = False
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.StylePriority.UseFont = False
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.StylePriority.UseTextAlignment = False
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.Text = "Risk of injury. Immediate remedial action required"
        Me.object_c9a0e7f2_5a50_405b_9f20_5e4b0f987819.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'object_019a7af6_b94f_498e_8da3_62602136f5fc
        '
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.LocationFloat = New DevExpress.Utils.PointFloat(470.4164!, 52.87501!)
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Multiline = True
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Name = "object_019a7af6_b94f_498e_8da3_62602136f5fc"
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.SizeF = New System.Drawing.SizeF(176.1957!, 28.37499!)
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.StylePriority.UseBorders = False
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.StylePriority.UseFont = False
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.StylePriority.UseTextAlignment = False
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.Text = "Urgent remedial action required"
        Me.object_019a7af6_b94f_498e_8da3_62602136f5fc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'object_b9544dfb_823d_408e_b0f5_09e821c81a49
        '
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.LocationFloat = New DevExpress.Utils.PointFloat(470.4164!, 41.33332!)
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Multiline = True
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Name = "object_b9544dfb_823d_408e_b0f5_09e821c81a49"
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.SizeF = New System.Drawing.SizeF(124.875!, 11.54168!)
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.StylePriority.UseBorders = False
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.StylePriority.UseFont = False
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.StylePriority.UseTextAlignment = False
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.Text = "Potentially dangerous"
        Me.object_b9544dfb_823d_408e_b0f5_09e821c81a49.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_fac1dbf4_87d0_4719_a153_3774533a3d31
        '
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.LocationFloat = New DevExpress.Utils.PointFloat(434.9163!, 41.33332!)
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Multiline = True
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Name = "object_fac1dbf4_87d0_4719_a153_3774533a3d31"
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.StylePriority.UseBackColor = False
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.StylePriority.UseBorders = False
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.StylePriority.UseFont = False
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.StylePriority.UseTextAlignment = False
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.Text = "C2"
        Me.object_fac1dbf4_87d0_4719_a153_3774533a3d31.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'object_cdf648eb_d54f_467a_a324_486aead36645
        '
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.LocationFloat = New DevExpress.Utils.PointFloat(116.7708!, 41.33332!)
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Multiline = True
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Name = "object_cdf648eb_d54f_467a_a324_486aead36645"
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.SizeF = New System.Drawing.SizeF(156.125!, 11.54168!)
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.StylePriority.UseBorders = False
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.StylePriority.UseFont = False
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.StylePriority.UseTextAlignment = False
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.Text = "Danger Present"
        Me.object_cdf648eb_d54f_467a_a324_486aead36645.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf
        '
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
                    Or DevExpress.XtraPrinting.BorderSide.Right) _
                    Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.LocationFloat = New DevExpress.Utils.PointFloat(81.27069!, 41.33332!)
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Multiline = True
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Name = "object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf"
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.SizeF = New System.Drawing.SizeF(35.50008!, 21.95835!)
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.StylePriority.UseBackColor = False
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.StylePriority.UseBorders = False
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.StylePriority.UseFont = False
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.StylePriority.UseTextAlignment = False
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.Text = "C1"
        Me.object_ab8c4379_7ca7_4752_a023_f24cbc7b9cbf.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'object_c9619403_e728_4a26_b14f_43b53d3a093c
        '
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.LocationFloat = New DevExpress.Utils.PointFloat(9.520726!, 0.0!)
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.Multiline = True
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.Name = "object_c9619403_e728_4a26_b14f_43b53d3a093c"
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.SizeF = New System.Drawing.SizeF(728.0!, 31.33332!)
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.StylePriority.UseBorders = False
        Me.object_c9619403_e728_4a26_b14f_43b53d3a093c.Text = resources.GetString("object_c9619403_e728_4a26_b14f_43b53d3a093c.Text")
        '
        'RTC1C2
        '
        Me.RTC1C2.Name = "RTC1C2"
        Me.RTC1C2.Visible = False
        '
        'ObservationsReport_26
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.GroupHeader1, Me.DetailReport, Me.GroupFooter1, Me.DetailReport1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.ObservationsDataSet1, Me.ObservationsDataSet2})
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.Margins = New DevExpress.Drawing.DXMargins(38.0!, 41.0!, 0.0!, 0.0!)
        Me.PageHeightF = 1169.291!
        Me.PageWidthF = 826.7717!
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.ParameterPanelLayoutItems.AddRange(New DevExpress.XtraReports.Parameters.ParameterPanelLayoutItem() {New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C1Color, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C2Color, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C3Color, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.FIColor, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.Rectified, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C1T, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C2T, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.C3T, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.FIT, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.RT, DevExpress.XtraReports.Parameters.Orientation.Vertical), New DevExpress.XtraReports.Parameters.ParameterLayoutItem(Me.RTC1C2, DevExpress.XtraReports.Parameters.Orientation.Vertical)})
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {Me.C1Color, Me.C2Color, Me.C3Color, Me.FIColor, Me.Rectified, Me.C1T, Me.C2T, Me.C3T, Me.FIT, Me.RT, Me.RTC1C2})
        Me.Version = "25.1"
        CType(Me.ObservationsDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ObservationsDataSet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
