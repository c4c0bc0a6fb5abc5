Partial Class GEMCFastLogsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer1 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram2 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer2 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram3 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer3 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram4 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer4 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram5 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer5 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram6 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer6 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram7 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer7 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram8 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer8 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram9 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer9 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram10 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer10 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram11 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer11 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram12 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer12 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram13 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer13 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram14 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer14 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram15 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer15 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram16 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer16 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram17 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer17 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram18 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer18 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram19 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer19 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram20 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer20 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram21 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer21 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram22 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer22 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram23 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer23 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        Dim XyDiagram24 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer24 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        XrLabel22 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel18 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel19 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel20 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        StartDate = New DevExpress.XtraReports.Parameters.Parameter()
        EndDate = New DevExpress.XtraReports.Parameters.Parameter()
        GemcDataSet1 = New GEMCDataSet()
        GroupHeaderBand1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeaderBand2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrPanel1 = New DevExpress.XtraReports.UI.XRPanel()
        XrChart_0 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_23 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_22 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_21 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_20 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_19 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_18 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_17 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_13 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_14 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_15 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_16 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_12 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_10 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_11 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_9 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_8 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_6 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_7 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_5 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_3 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_2 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_1 = New DevExpress.XtraReports.UI.XRChart()
        XrChart_4 = New DevExpress.XtraReports.UI.XRChart()
        XrLabel21 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel15 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel16 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel17 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        CType(GemcDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram18, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram19, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram20, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram21, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram22, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram23, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'TopMargin
        '
        TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel1, XrLabel9, XrLabel10, XrPageInfo1})
        TopMargin.Name = "TopMargin"
        '
        'XrLabel1
        '
        XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "Now()")})
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 9.999974F)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel1.SizeF = New System.Drawing.SizeF(135.4167F, 23.0F)
        XrLabel1.Text = "XrLabel1"
        '
        'XrLabel9
        '
        XrLabel9.Font = New DevExpress.Drawing.DXFont("Times New Roman", 13.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(0F, 42.70825F)
        XrLabel9.Multiline = True
        XrLabel9.Name = "XrLabel9"
        XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel9.SizeF = New System.Drawing.SizeF(272.9167F, 31.66674F)
        XrLabel9.StylePriority.UseFont = False
        XrLabel9.Text = "Fast Log Report"
        '
        'XrLabel10
        '
        XrLabel10.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "Substring(tostr(?StartDate), 0, 16) + ' - ' + Substring(tostr(?EndDate), 0, 16)")})
        XrLabel10.Font = New DevExpress.Drawing.DXFont("Times New Roman", 13.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(343.75F, 42.70821F)
        XrLabel10.Multiline = True
        XrLabel10.Name = "XrLabel10"
        XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel10.SizeF = New System.Drawing.SizeF(306.25F, 31.66674F)
        XrLabel10.StylePriority.UseFont = False
        XrLabel10.StylePriority.UseTextAlignment = False
        XrLabel10.Text = "XrLabel10"
        XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrPageInfo1
        '
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(559.375F, 10.00001F)
        XrPageInfo1.Name = "XrPageInfo1"
        XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrPageInfo1.SizeF = New System.Drawing.SizeF(90.625F, 23.0F)
        XrPageInfo1.StylePriority.UseTextAlignment = False
        XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        XrPageInfo1.TextFormatString = "Page {0} of {1}"
        '
        'BottomMargin
        '
        BottomMargin.HeightF = 56.75049F
        BottomMargin.Name = "BottomMargin"
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel22, XrLabel18, XrLabel19, XrLabel20, XrLabel14, XrLabel13, XrLabel12, XrLabel11})
        Detail.HeightF = 20.0!
        Detail.Name = "Detail"
        Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("Phase", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending), New DevExpress.XtraReports.UI.GroupField("LogDate", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        '
        'XrLabel22
        '
        XrLabel22.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel22.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel22.CanGrow = False
        XrLabel22.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "IIf([Phase] < 0, 'sys', [Phase])")})
        XrLabel22.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel22.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel22.Multiline = True
        XrLabel22.Name = "XrLabel22"
        XrLabel22.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel22.SizeF = New System.Drawing.SizeF(19.37502F, 20.0!)
        XrLabel22.StylePriority.UseBorderColor = False
        XrLabel22.StylePriority.UseBorders = False
        XrLabel22.StylePriority.UseBorderWidth = False
        XrLabel22.StylePriority.UseFont = False
        XrLabel22.StylePriority.UsePadding = False
        XrLabel22.StylePriority.UseTextAlignment = False
        XrLabel22.Text = "XrTableCell2"
        XrLabel22.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel18
        '
        XrLabel18.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel18.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel18.CanGrow = False
        XrLabel18.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LineVolts]")})
        XrLabel18.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel18.LocationFloat = New DevExpress.Utils.PointFloat(379.375F, 0F)
        XrLabel18.Multiline = True
        XrLabel18.Name = "XrLabel18"
        XrLabel18.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel18.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel18.StylePriority.UseBorderColor = False
        XrLabel18.StylePriority.UseBorders = False
        XrLabel18.StylePriority.UseBorderWidth = False
        XrLabel18.StylePriority.UseFont = False
        XrLabel18.StylePriority.UsePadding = False
        XrLabel18.StylePriority.UseTextAlignment = False
        XrLabel18.Text = "XrTableCell2"
        XrLabel18.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel19
        '
        XrLabel19.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel19.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel19.CanGrow = False
        XrLabel19.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PhaseVolts]")})
        XrLabel19.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel19.LocationFloat = New DevExpress.Utils.PointFloat(469.375F, 0F)
        XrLabel19.Multiline = True
        XrLabel19.Name = "XrLabel19"
        XrLabel19.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel19.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel19.StylePriority.UseBorderColor = False
        XrLabel19.StylePriority.UseBorders = False
        XrLabel19.StylePriority.UseBorderWidth = False
        XrLabel19.StylePriority.UseFont = False
        XrLabel19.StylePriority.UsePadding = False
        XrLabel19.StylePriority.UseTextAlignment = False
        XrLabel19.Text = "XrTableCell3"
        XrLabel19.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel20
        '
        XrLabel20.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel20.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel20.CanGrow = False
        XrLabel20.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[kVAr]")})
        XrLabel20.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel20.LocationFloat = New DevExpress.Utils.PointFloat(559.375F, 0F)
        XrLabel20.Multiline = True
        XrLabel20.Name = "XrLabel20"
        XrLabel20.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel20.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel20.StylePriority.UseBorderColor = False
        XrLabel20.StylePriority.UseBorders = False
        XrLabel20.StylePriority.UseBorderWidth = False
        XrLabel20.StylePriority.UseFont = False
        XrLabel20.StylePriority.UsePadding = False
        XrLabel20.StylePriority.UseTextAlignment = False
        XrLabel20.Text = "XrTableCell4"
        XrLabel20.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel14
        '
        XrLabel14.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel14.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel14.CanGrow = False
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[kVAr]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(289.375F, 0F)
        XrLabel14.Multiline = True
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel14.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel14.StylePriority.UseBorderColor = False
        XrLabel14.StylePriority.UseBorders = False
        XrLabel14.StylePriority.UseBorderWidth = False
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UsePadding = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "XrTableCell4"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel13
        '
        XrLabel13.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel13.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel13.CanGrow = False
        XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[PhaseVolts]")})
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(199.375F, 0F)
        XrLabel13.Multiline = True
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel13.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel13.StylePriority.UseBorderColor = False
        XrLabel13.StylePriority.UseBorders = False
        XrLabel13.StylePriority.UseBorderWidth = False
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UsePadding = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "XrTableCell3"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel12
        '
        XrLabel12.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel12.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel12.CanGrow = False
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LineVolts]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(109.375F, 0F)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel12.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel12.StylePriority.UseBorderColor = False
        XrLabel12.StylePriority.UseBorders = False
        XrLabel12.StylePriority.UseBorderWidth = False
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UsePadding = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.Text = "XrTableCell2"
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel11
        '
        XrLabel11.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel11.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel11.CanGrow = False
        XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[LogDate]")})
        XrLabel11.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(19.375F, 0F)
        XrLabel11.Multiline = True
        XrLabel11.Name = "XrLabel11"
        XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel11.SizeF = New System.Drawing.SizeF(90.0!, 20.0!)
        XrLabel11.StylePriority.UseBorderColor = False
        XrLabel11.StylePriority.UseBorders = False
        XrLabel11.StylePriority.UseBorderWidth = False
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UsePadding = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "XrTableCell1"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel11.TextFormatString = "{0:dd/MM/yyyy HH:mm}"
        '
        'StartDate
        '
        StartDate.Description = "Start Date"
        StartDate.Name = "StartDate"
        StartDate.Type = GetType(Date)
        StartDate.ValueInfo = "2025-05-13"
        StartDate.Visible = False
        '
        'EndDate
        '
        EndDate.Description = "End Date"
        EndDate.Name = "EndDate"
        EndDate.Type = GetType(Date)
        EndDate.ValueInfo = "2025-05-13"
        EndDate.Visible = False
        '
        'GemcDataSet1
        '
        GemcDataSet1.DataSetName = "GEMCDataSet"
        GemcDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GroupHeaderBand1
        '
        GroupHeaderBand1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel4, XrLabel3})
        GroupHeaderBand1.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("SerialNo", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeaderBand1.HeightF = 77.6664F
        GroupHeaderBand1.Level = 2
        GroupHeaderBand1.Name = "GroupHeaderBand1"
        '
        'XrLabel4
        '
        XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "'Master Device: ' + [MasterDesc]")})
        XrLabel4.Font = New DevExpress.Drawing.DXFont("Times New Roman", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(95.83334F, 0F)
        XrLabel4.Multiline = True
        XrLabel4.Name = "XrLabel4"
        XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel4.SizeF = New System.Drawing.SizeF(458.3333F, 23.0F)
        XrLabel4.StylePriority.UseFont = False
        XrLabel4.StylePriority.UseTextAlignment = False
        XrLabel4.Text = "Master Device"
        XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel3
        '
        XrLabel3.Font = New DevExpress.Drawing.DXFont("Times New Roman", 11.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 54.66639F)
        XrLabel3.Multiline = True
        XrLabel3.Name = "XrLabel3"
        XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel3.SizeF = New System.Drawing.SizeF(300.0!, 23.0F)
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "Meters"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel2
        '
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MeterDesc]")})
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Times New Roman", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 9.999974F)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel2.SizeF = New System.Drawing.SizeF(300.0!, 23.0F)
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.Text = "XrLabel1"
        '
        'GroupHeaderBand2
        '
        GroupHeaderBand2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrPanel1})
        GroupHeaderBand2.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("MeterIndex", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeaderBand2.HeightF = 4981.125F
        GroupHeaderBand2.Level = 1
        GroupHeaderBand2.Name = "GroupHeaderBand2"
        '
        'XrPanel1
        '
        XrPanel1.CanShrink = True
        XrPanel1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrChart_0, XrChart_23, XrChart_22, XrChart_21, XrChart_20, XrChart_19, XrChart_18, XrChart_17, XrChart_13, XrChart_14, XrChart_15, XrChart_16, XrChart_12, XrChart_10, XrChart_11, XrChart_9, XrChart_8, XrChart_6, XrChart_7, XrChart_5, XrLabel2, XrChart_3, XrChart_2, XrChart_1, XrChart_4})
        XrPanel1.KeepTogether = False
        XrPanel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrPanel1.Name = "XrPanel1"
        XrPanel1.SizeF = New System.Drawing.SizeF(650.0!, 4981.125F)
        '
        'XrChart_0
        '
        XrChart_0.BorderColor = System.Drawing.Color.Black
        XrChart_0.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram1.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram1.AxisY.Title.Text = "Phase Volts"
        XyDiagram1.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_0.Diagram = XyDiagram1
        XrChart_0.LocationFloat = New DevExpress.Utils.PointFloat(0F, 50.71F)
        XrChart_0.Name = "XrChart_0"
        XrChart_0.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_0.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_0.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_0.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_0.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_0.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_0.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_0.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer1
        XrChart_0.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_0.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.PhaseVolts"
        XrChart_0.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_23
        '
        XrChart_23.BorderColor = System.Drawing.Color.Black
        XrChart_23.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram2.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram2.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram2.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram2.AxisY.Title.Text = "System Frequency"
        XyDiagram2.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram2.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram2.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram2.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_23.Diagram = XyDiagram2
        XrChart_23.LocationFloat = New DevExpress.Utils.PointFloat(0F, 4765.293F)
        XrChart_23.Name = "XrChart_23"
        XrChart_23.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_23.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_23.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_23.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_23.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_23.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_23.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_23.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer2
        XrChart_23.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_23.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_Frequency"
        XrChart_23.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_22
        '
        XrChart_22.BorderColor = System.Drawing.Color.Black
        XrChart_22.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram3.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram3.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram3.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram3.AxisY.Title.Text = "System Neutral Current"
        XyDiagram3.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram3.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram3.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram3.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram3.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram3.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram3.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_22.Diagram = XyDiagram3
        XrChart_22.LocationFloat = New DevExpress.Utils.PointFloat(0F, 4550.334F)
        XrChart_22.Name = "XrChart_22"
        XrChart_22.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_22.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_22.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_22.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_22.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_22.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_22.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_22.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer3
        XrChart_22.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_22.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_NeutralCurrent"
        XrChart_22.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_21
        '
        XrChart_21.BorderColor = System.Drawing.Color.Black
        XrChart_21.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram4.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram4.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram4.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram4.AxisY.Title.Text = "System Power Factor"
        XyDiagram4.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram4.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram4.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram4.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram4.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram4.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram4.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_21.Diagram = XyDiagram4
        XrChart_21.LocationFloat = New DevExpress.Utils.PointFloat(0F, 4337.378F)
        XrChart_21.Name = "XrChart_21"
        XrChart_21.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_21.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_21.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_21.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_21.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_21.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_21.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_21.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer4
        XrChart_21.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_21.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_PowerFactor"
        XrChart_21.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_20
        '
        XrChart_20.BorderColor = System.Drawing.Color.Black
        XrChart_20.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram5.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram5.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram5.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram5.AxisY.Title.Text = "Peak Hold kVAr Demand"
        XyDiagram5.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram5.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram5.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram5.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram5.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram5.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram5.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_20.Diagram = XyDiagram5
        XrChart_20.LocationFloat = New DevExpress.Utils.PointFloat(0F, 4125.919F)
        XrChart_20.Name = "XrChart_20"
        XrChart_20.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_20.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_20.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_20.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_20.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_20.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_20.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_20.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer5
        XrChart_20.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_20.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_PeakHoldkVArDemand"
        XrChart_20.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_19
        '
        XrChart_19.BorderColor = System.Drawing.Color.Black
        XrChart_19.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram6.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram6.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram6.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram6.AxisY.Title.Text = "Peak Hold kVA Demand"
        XyDiagram6.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram6.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram6.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram6.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram6.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram6.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram6.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_19.Diagram = XyDiagram6
        XrChart_19.LocationFloat = New DevExpress.Utils.PointFloat(0F, 3911.586F)
        XrChart_19.Name = "XrChart_19"
        XrChart_19.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_19.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_19.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_19.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_19.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_19.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_19.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_19.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer6
        XrChart_19.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_19.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_PeakHoldkVADemand"
        XrChart_19.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_18
        '
        XrChart_18.BorderColor = System.Drawing.Color.Black
        XrChart_18.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram7.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram7.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram7.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram7.AxisY.Title.Text = "Peak Hold kW Demand"
        XyDiagram7.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram7.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram7.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram7.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram7.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram7.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram7.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_18.Diagram = XyDiagram7
        XrChart_18.LocationFloat = New DevExpress.Utils.PointFloat(0F, 3701.169F)
        XrChart_18.Name = "XrChart_18"
        XrChart_18.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_18.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_18.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_18.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_18.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_18.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_18.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_18.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer7
        XrChart_18.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_18.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_PeakHoldkWDemand"
        XrChart_18.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_17
        '
        XrChart_17.BorderColor = System.Drawing.Color.Black
        XrChart_17.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram8.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram8.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram8.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram8.AxisY.Title.Text = "System kVAr Demand"
        XyDiagram8.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram8.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram8.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram8.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram8.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram8.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram8.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_17.Diagram = XyDiagram8
        XrChart_17.LocationFloat = New DevExpress.Utils.PointFloat(0F, 3489.669F)
        XrChart_17.Name = "XrChart_17"
        XrChart_17.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_17.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_17.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_17.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_17.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_17.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_17.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_17.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer8
        XrChart_17.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_17.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kVArDemand"
        XrChart_17.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_13
        '
        XrChart_13.BorderColor = System.Drawing.Color.Black
        XrChart_13.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram9.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram9.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram9.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram9.AxisY.Title.Text = "System kVA"
        XyDiagram9.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram9.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram9.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram9.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram9.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram9.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram9.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_13.Diagram = XyDiagram9
        XrChart_13.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2664.71F)
        XrChart_13.Name = "XrChart_13"
        XrChart_13.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_13.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_13.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_13.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_13.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_13.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_13.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_13.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer9
        XrChart_13.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_13.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kVA"
        XrChart_13.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_14
        '
        XrChart_14.BorderColor = System.Drawing.Color.Black
        XrChart_14.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram10.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram10.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram10.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram10.AxisY.Title.Text = "System kVAr"
        XyDiagram10.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram10.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram10.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram10.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram10.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram10.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram10.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_14.Diagram = XyDiagram10
        XrChart_14.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2864.71F)
        XrChart_14.Name = "XrChart_14"
        XrChart_14.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_14.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_14.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_14.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_14.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_14.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_14.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_14.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer10
        XrChart_14.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_14.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kVAr"
        XrChart_14.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_15
        '
        XrChart_15.BorderColor = System.Drawing.Color.Black
        XrChart_15.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram11.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram11.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram11.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram11.AxisY.Title.Text = "System kW Demand"
        XyDiagram11.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram11.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram11.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram11.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram11.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram11.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram11.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_15.Diagram = XyDiagram11
        XrChart_15.LocationFloat = New DevExpress.Utils.PointFloat(0F, 3064.71F)
        XrChart_15.Name = "XrChart_15"
        XrChart_15.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_15.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_15.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_15.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_15.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_15.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_15.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_15.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer11
        XrChart_15.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_15.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kWDemand"
        XrChart_15.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_16
        '
        XrChart_16.BorderColor = System.Drawing.Color.Black
        XrChart_16.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram12.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram12.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram12.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram12.AxisY.Title.Text = "System kVA Demand"
        XyDiagram12.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram12.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram12.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram12.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram12.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram12.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram12.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_16.Diagram = XyDiagram12
        XrChart_16.LocationFloat = New DevExpress.Utils.PointFloat(0F, 3279.668F)
        XrChart_16.Name = "XrChart_16"
        XrChart_16.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_16.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_16.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_16.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_16.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_16.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_16.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_16.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer12
        XrChart_16.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_16.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kVADemand"
        XrChart_16.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_12
        '
        XrChart_12.BorderColor = System.Drawing.Color.Black
        XrChart_12.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram13.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram13.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram13.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram13.AxisY.Title.Text = "System kW"
        XyDiagram13.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram13.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram13.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram13.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram13.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram13.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram13.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_12.Diagram = XyDiagram13
        XrChart_12.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2464.71F)
        XrChart_12.Name = "XrChart_12"
        XrChart_12.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_12.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_12.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_12.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_12.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_12.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] = '-1'"
        XrChart_12.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_12.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer13
        XrChart_12.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_12.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.System_kW"
        XrChart_12.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_10
        '
        XrChart_10.BorderColor = System.Drawing.Color.Black
        XrChart_10.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram14.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram14.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram14.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram14.AxisY.Title.Text = "Frequency"
        XyDiagram14.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram14.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram14.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram14.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram14.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram14.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram14.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_10.Diagram = XyDiagram14
        XrChart_10.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2064.71F)
        XrChart_10.Name = "XrChart_10"
        XrChart_10.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_10.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_10.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_10.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_10.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_10.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_10.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_10.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer14
        XrChart_10.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_10.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.Frequency"
        XrChart_10.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_11
        '
        XrChart_11.BorderColor = System.Drawing.Color.Black
        XrChart_11.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram15.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram15.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram15.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram15.AxisY.Title.Text = "Power Factor"
        XyDiagram15.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram15.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram15.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram15.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram15.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram15.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram15.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_11.Diagram = XyDiagram15
        XrChart_11.LocationFloat = New DevExpress.Utils.PointFloat(0F, 2264.71F)
        XrChart_11.Name = "XrChart_11"
        XrChart_11.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_11.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_11.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_11.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_11.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_11.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_11.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_11.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer15
        XrChart_11.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_11.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.PowerFactor"
        XrChart_11.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_9
        '
        XrChart_9.BorderColor = System.Drawing.Color.Black
        XrChart_9.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram16.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram16.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram16.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram16.AxisY.Title.Text = "Peak Volts"
        XyDiagram16.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram16.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram16.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram16.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram16.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram16.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram16.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_9.Diagram = XyDiagram16
        XrChart_9.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1864.71F)
        XrChart_9.Name = "XrChart_9"
        XrChart_9.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_9.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_9.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_9.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_9.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_9.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_9.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_9.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer16
        XrChart_9.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_9.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.PeakVolts"
        XrChart_9.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_8
        '
        XrChart_8.BorderColor = System.Drawing.Color.Black
        XrChart_8.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram17.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram17.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram17.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram17.AxisY.Title.Text = "Peak Amps"
        XyDiagram17.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram17.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram17.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram17.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram17.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram17.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram17.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_8.Diagram = XyDiagram17
        XrChart_8.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1664.71F)
        XrChart_8.Name = "XrChart_8"
        XrChart_8.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_8.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_8.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_8.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_8.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_8.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_8.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_8.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer17
        XrChart_8.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_8.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.PeakAmps"
        XrChart_8.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_6
        '
        XrChart_6.BorderColor = System.Drawing.Color.Black
        XrChart_6.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram18.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram18.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram18.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram18.AxisY.Title.Text = "Amps Demand"
        XyDiagram18.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram18.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram18.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram18.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram18.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram18.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram18.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_6.Diagram = XyDiagram18
        XrChart_6.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1264.71F)
        XrChart_6.Name = "XrChart_6"
        XrChart_6.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_6.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_6.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_6.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_6.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_6.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_6.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_6.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer18
        XrChart_6.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_6.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.AmpsDemand"
        XrChart_6.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_7
        '
        XrChart_7.BorderColor = System.Drawing.Color.Black
        XrChart_7.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram19.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram19.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram19.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram19.AxisY.Title.Text = "Volts Demand"
        XyDiagram19.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram19.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram19.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram19.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram19.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram19.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram19.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_7.Diagram = XyDiagram19
        XrChart_7.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1464.71F)
        XrChart_7.Name = "XrChart_7"
        XrChart_7.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_7.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_7.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_7.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_7.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_7.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_7.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_7.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer19
        XrChart_7.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_7.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.VoltsDemand"
        XrChart_7.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_5
        '
        XrChart_5.BorderColor = System.Drawing.Color.Black
        XrChart_5.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram20.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram20.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram20.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram20.AxisY.Title.Text = "kVAr"
        XyDiagram20.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram20.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram20.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram20.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram20.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram20.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram20.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_5.Diagram = XyDiagram20
        XrChart_5.LocationFloat = New DevExpress.Utils.PointFloat(0F, 1064.71F)
        XrChart_5.Name = "XrChart_5"
        XrChart_5.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_5.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_5.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_5.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_5.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_5.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_5.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_5.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer20
        XrChart_5.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_5.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.kVAr"
        XrChart_5.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_3
        '
        XrChart_3.BorderColor = System.Drawing.Color.Black
        XrChart_3.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram21.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram21.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram21.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram21.AxisY.Title.Text = "kW"
        XyDiagram21.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram21.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram21.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram21.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram21.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram21.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram21.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_3.Diagram = XyDiagram21
        XrChart_3.LocationFloat = New DevExpress.Utils.PointFloat(0F, 664.7102F)
        XrChart_3.Name = "XrChart_3"
        XrChart_3.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_3.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_3.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_3.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_3.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_3.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_3.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_3.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer21
        XrChart_3.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_3.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.kW"
        XrChart_3.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_2
        '
        XrChart_2.BorderColor = System.Drawing.Color.Black
        XrChart_2.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram22.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram22.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram22.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram22.AxisY.Title.Text = "Amps"
        XyDiagram22.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram22.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram22.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram22.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram22.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram22.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram22.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_2.Diagram = XyDiagram22
        XrChart_2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 464.7102F)
        XrChart_2.Name = "XrChart_2"
        XrChart_2.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_2.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_2.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_2.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_2.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_2.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_2.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_2.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer22
        XrChart_2.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_2.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.Amps"
        XrChart_2.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_1
        '
        XrChart_1.BorderColor = System.Drawing.Color.Black
        XrChart_1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram23.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram23.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram23.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram23.AxisY.Title.Text = "Line Volts"
        XyDiagram23.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram23.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram23.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram23.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram23.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram23.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram23.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_1.Diagram = XyDiagram23
        XrChart_1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 264.7102F)
        XrChart_1.Name = "XrChart_1"
        XrChart_1.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_1.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_1.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_1.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_1.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_1.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_1.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer23
        XrChart_1.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_1.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.LineVolts"
        XrChart_1.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrChart_4
        '
        XrChart_4.BorderColor = System.Drawing.Color.Black
        XrChart_4.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram24.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram24.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram24.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram24.AxisY.Title.Text = "kVA"
        XyDiagram24.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram24.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram24.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram24.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram24.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram24.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram24.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart_4.Diagram = XyDiagram24
        XrChart_4.LocationFloat = New DevExpress.Utils.PointFloat(0F, 864.7103F)
        XrChart_4.Name = "XrChart_4"
        XrChart_4.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtFastLogTotals.MeterIndex")})
        XrChart_4.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_4.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart_4.SeriesTemplate.ArgumentDataMember = "dtFastLog.LogDate"
        XrChart_4.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart_4.SeriesTemplate.FilterString = "[dtFastLog.MeterIndex] = ?currentMeterIndex And [dtFastLog.Phase] <> '-1'"
        XrChart_4.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart_4.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer24
        XrChart_4.SeriesTemplate.SeriesDataMember = "dtFastLog.ValueType"
        XrChart_4.SeriesTemplate.ValueDataMembersSerializable = "dtFastLog.kVA"
        XrChart_4.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'XrLabel21
        '
        XrLabel21.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel21.BackColor = System.Drawing.SystemColors.Control
        XrLabel21.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel21.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel21.CanGrow = False
        XrLabel21.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel21.LocationFloat = New DevExpress.Utils.PointFloat(0F, 0F)
        XrLabel21.Multiline = True
        XrLabel21.Name = "XrLabel21"
        XrLabel21.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel21.SizeF = New System.Drawing.SizeF(19.37502F, 42.96061F)
        XrLabel21.StylePriority.UseBackColor = False
        XrLabel21.StylePriority.UseBorderColor = False
        XrLabel21.StylePriority.UseBorders = False
        XrLabel21.StylePriority.UseBorderWidth = False
        XrLabel21.StylePriority.UseFont = False
        XrLabel21.StylePriority.UsePadding = False
        XrLabel21.StylePriority.UseTextAlignment = False
        XrLabel21.Text = "Ph"
        XrLabel21.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel15
        '
        XrLabel15.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel15.BackColor = System.Drawing.SystemColors.Control
        XrLabel15.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel15.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel15.CanGrow = False
        XrLabel15.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel15.LocationFloat = New DevExpress.Utils.PointFloat(559.375F, 0F)
        XrLabel15.Multiline = True
        XrLabel15.Name = "XrLabel15"
        XrLabel15.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel15.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel15.StylePriority.UseBackColor = False
        XrLabel15.StylePriority.UseBorderColor = False
        XrLabel15.StylePriority.UseBorders = False
        XrLabel15.StylePriority.UseBorderWidth = False
        XrLabel15.StylePriority.UseFont = False
        XrLabel15.StylePriority.UsePadding = False
        XrLabel15.StylePriority.UseTextAlignment = False
        XrLabel15.Text = "kVAr"
        XrLabel15.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel16
        '
        XrLabel16.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel16.BackColor = System.Drawing.SystemColors.Control
        XrLabel16.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel16.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel16.CanGrow = False
        XrLabel16.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel16.LocationFloat = New DevExpress.Utils.PointFloat(469.375F, 0F)
        XrLabel16.Multiline = True
        XrLabel16.Name = "XrLabel16"
        XrLabel16.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel16.SizeF = New System.Drawing.SizeF(90.00003F, 42.96061F)
        XrLabel16.StylePriority.UseBackColor = False
        XrLabel16.StylePriority.UseBorderColor = False
        XrLabel16.StylePriority.UseBorders = False
        XrLabel16.StylePriority.UseBorderWidth = False
        XrLabel16.StylePriority.UseFont = False
        XrLabel16.StylePriority.UsePadding = False
        XrLabel16.StylePriority.UseTextAlignment = False
        XrLabel16.Text = "Phase Volts"
        XrLabel16.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel17
        '
        XrLabel17.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel17.BackColor = System.Drawing.SystemColors.Control
        XrLabel17.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel17.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel17.CanGrow = False
        XrLabel17.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel17.LocationFloat = New DevExpress.Utils.PointFloat(379.375F, 0F)
        XrLabel17.Multiline = True
        XrLabel17.Name = "XrLabel17"
        XrLabel17.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel17.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel17.StylePriority.UseBackColor = False
        XrLabel17.StylePriority.UseBorderColor = False
        XrLabel17.StylePriority.UseBorders = False
        XrLabel17.StylePriority.UseBorderWidth = False
        XrLabel17.StylePriority.UseFont = False
        XrLabel17.StylePriority.UsePadding = False
        XrLabel17.StylePriority.UseTextAlignment = False
        XrLabel17.Text = "Line Volts"
        XrLabel17.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel5
        '
        XrLabel5.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel5.BackColor = System.Drawing.SystemColors.Control
        XrLabel5.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel5.CanGrow = False
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(19.37498F, 0F)
        XrLabel5.Multiline = True
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel5.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel5.StylePriority.UseBackColor = False
        XrLabel5.StylePriority.UseBorderColor = False
        XrLabel5.StylePriority.UseBorders = False
        XrLabel5.StylePriority.UseBorderWidth = False
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UsePadding = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "Log Date"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel6
        '
        XrLabel6.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel6.BackColor = System.Drawing.SystemColors.Control
        XrLabel6.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel6.CanGrow = False
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(109.375F, 0F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel6.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel6.StylePriority.UseBackColor = False
        XrLabel6.StylePriority.UseBorderColor = False
        XrLabel6.StylePriority.UseBorders = False
        XrLabel6.StylePriority.UseBorderWidth = False
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UsePadding = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Line Volts"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel7
        '
        XrLabel7.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel7.BackColor = System.Drawing.SystemColors.Control
        XrLabel7.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel7.CanGrow = False
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(199.375F, 0F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel7.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel7.StylePriority.UseBackColor = False
        XrLabel7.StylePriority.UseBorderColor = False
        XrLabel7.StylePriority.UseBorders = False
        XrLabel7.StylePriority.UseBorderWidth = False
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UsePadding = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.Text = "Phase Volts"
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel8
        '
        XrLabel8.AnchorVertical = DevExpress.XtraReports.UI.VerticalAnchorStyles.Bottom
        XrLabel8.BackColor = System.Drawing.SystemColors.Control
        XrLabel8.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel8.CanGrow = False
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(289.375F, 0F)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(90.0!, 42.96061F)
        XrLabel8.StylePriority.UseBackColor = False
        XrLabel8.StylePriority.UseBorderColor = False
        XrLabel8.StylePriority.UseBorders = False
        XrLabel8.StylePriority.UseBorderWidth = False
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UsePadding = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "kVAr"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'GroupHeader1
        '
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel21, XrLabel15, XrLabel6, XrLabel7, XrLabel8, XrLabel17, XrLabel16, XrLabel5})
        GroupHeader1.HeightF = 42.96061F
        GroupHeader1.Name = "GroupHeader1"
        GroupHeader1.RepeatEveryPage = True
        '
        'GEMCFastLogsReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {TopMargin, BottomMargin, Detail, GroupHeaderBand1, GroupHeaderBand2, GroupHeader1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {GemcDataSet1})
        Me.DataMember = "dtFastLogTotals"
        Me.DataSource = GemcDataSet1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Margins = New DevExpress.Drawing.DXMargins(100.0!, 100.0!, 100.0!, 56.75049!)
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {StartDate, EndDate})
        Me.Version = "24.1"
        CType(GemcDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram18, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram19, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram20, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram21, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram22, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram23, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

End Class
