Partial Class GEMCEnergyLogsReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim XyDiagram1 As DevExpress.XtraCharts.XYDiagram = New DevExpress.XtraCharts.XYDiagram()
        Dim SeriesKeyColorColorizer1 As DevExpress.XtraCharts.SeriesKeyColorColorizer = New DevExpress.XtraCharts.SeriesKeyColorColorizer()
        TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Detail = New DevExpress.XtraReports.UI.DetailBand()
        GroupHeaderBand1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        GroupHeaderBand2 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        XrLabel14 = New DevExpress.XtraReports.UI.XRLabel()
        XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        XrChart1 = New DevExpress.XtraReports.UI.XRChart()
        StartDate = New DevExpress.XtraReports.Parameters.Parameter()
        EndDate = New DevExpress.XtraReports.Parameters.Parameter()
        GemcDataSet1 = New GEMCDataSet()
        CType(GemcDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XrChart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10F)
        XrLabel1.Multiline = True
        XrLabel1.Name = "XrLabel1"
        XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel1.SizeF = New System.Drawing.SizeF(135.4167F, 23F)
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
        XrLabel9.Text = "Energy Log Report"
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
        XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(559.375F, 10.0F)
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
        XrLabel4.SizeF = New System.Drawing.SizeF(458.3333F, 23F)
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
        XrLabel3.SizeF = New System.Drawing.SizeF(300F, 23F)
        XrLabel3.StylePriority.UseFont = False
        XrLabel3.StylePriority.UseTextAlignment = False
        XrLabel3.Text = "Meters"
        XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'GroupHeaderBand2
        '
        GroupHeaderBand2.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel2, XrChart1})
        GroupHeaderBand2.GroupFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("MeterIndex", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
        GroupHeaderBand2.HeightF = 260.0F
        GroupHeaderBand2.Level = 1
        GroupHeaderBand2.Name = "GroupHeaderBand2"
        '
        'XrLabel2
        '
        XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[MeterDesc]")})
        XrLabel2.Font = New DevExpress.Drawing.DXFont("Times New Roman", 9.75!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0F, 10F)
        XrLabel2.Multiline = True
        XrLabel2.Name = "XrLabel2"
        XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel2.SizeF = New System.Drawing.SizeF(300F, 23F)
        XrLabel2.StylePriority.UseFont = False
        XrLabel2.Text = "XrLabel2"
        '
        'XrChart1
        '
        XrChart1.BorderColor = System.Drawing.Color.Black
        XrChart1.Borders = DevExpress.XtraPrinting.BorderSide.None
        XyDiagram1.AxisX.VisibleInPanesSerializable = "-1"
        XyDiagram1.AxisY.Title.Alignment = System.Drawing.StringAlignment.Far
        XyDiagram1.AxisY.Title.DXFont = New DevExpress.Drawing.DXFont("Tahoma", 8.0!)
        XyDiagram1.AxisY.Title.Text = "Energy (kWh)"
        XyDiagram1.AxisY.Title.Visibility = DevExpress.Utils.DefaultBoolean.[True]
        XyDiagram1.AxisY.VisibleInPanesSerializable = "-1"
        XyDiagram1.DefaultPane.EnableAxisXScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisXZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYScrolling = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.EnableAxisYZooming = DevExpress.Utils.DefaultBoolean.[False]
        XyDiagram1.DefaultPane.Title.Text = "[MeterDesc]"
        XrChart1.Diagram = XyDiagram1
        XrChart1.LocationFloat = New DevExpress.Utils.PointFloat(0F, 50.71F)
        XrChart1.Name = "XrChart1"
        XrChart1.Parameters.AddRange(New DevExpress.XtraReports.UI.XRControlParameter() {New DevExpress.XtraReports.UI.XRControlParameter("currentMeterIndex", Nothing, "dtEnergyLogTotals.MeterIndex")})
        XrChart1.SeriesDataMember = "dtEnergyLog.ValueType"
        XrChart1.SeriesSerializable = New DevExpress.XtraCharts.Series(-1) {}
        XrChart1.SeriesTemplate.ArgumentDataMember = "dtEnergyLog.LogDate"
        XrChart1.SeriesTemplate.ArgumentScaleType = DevExpress.XtraCharts.ScaleType.DateTime
        XrChart1.SeriesTemplate.FilterString = "[dtEnergyLog.MeterIndex] = ?currentMeterIndex"
        XrChart1.SeriesTemplate.LabelsVisibility = DevExpress.Utils.DefaultBoolean.[False]
        XrChart1.SeriesTemplate.SeriesColorizer = SeriesKeyColorColorizer1
        XrChart1.SeriesTemplate.SeriesDataMember = "dtEnergyLog.ValueType"
        XrChart1.SeriesTemplate.ValueDataMembersSerializable = "dtEnergyLog.LogValue"
        XrChart1.SizeF = New System.Drawing.SizeF(650.0!, 200.0!)
        '
        'GroupHeader1
        '
        GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel5, XrLabel6, XrLabel7, XrLabel8})
        GroupHeader1.HeightF = 42.96061F
        GroupHeader1.Name = "GroupHeader1"
        GroupHeader1.RepeatEveryPage = True
        '
        'XrLabel5
        '
        XrLabel5.BackColor = System.Drawing.SystemColors.Control
        XrLabel5.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel5.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel5.CanGrow = False
        XrLabel5.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(19.375F, 0F)
        XrLabel5.Multiline = True
        XrLabel5.Name = "XrLabel5"
        XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel5.SizeF = New System.Drawing.SizeF(180F, 42.96061F)
        XrLabel5.StylePriority.UseFont = False
        XrLabel5.StylePriority.UseTextAlignment = False
        XrLabel5.Text = "Date"
        XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel6
        '
        XrLabel6.BackColor = System.Drawing.SystemColors.Control
        XrLabel6.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel6.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel6.CanGrow = False
        XrLabel6.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(199.375F, 0F)
        XrLabel6.Multiline = True
        XrLabel6.Name = "XrLabel6"
        XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel6.SizeF = New System.Drawing.SizeF(90F, 42.96061F)
        XrLabel6.StylePriority.UseFont = False
        XrLabel6.StylePriority.UseTextAlignment = False
        XrLabel6.Text = "Min (kWh)"
        XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel7
        '
        XrLabel7.BackColor = System.Drawing.SystemColors.Control
        XrLabel7.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel7.Borders = DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top Or DevExpress.XtraPrinting.BorderSide.Bottom
        XrLabel7.CanGrow = False
        XrLabel7.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(289.375F, 0F)
        XrLabel7.Multiline = True
        XrLabel7.Name = "XrLabel7"
        XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel7.SizeF = New System.Drawing.SizeF(90F, 42.96061F)
        XrLabel7.StylePriority.UseFont = False
        XrLabel7.StylePriority.UseTextAlignment = False
        XrLabel7.Text = "Avg (kWh)"
        XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'XrLabel8
        '
        XrLabel8.BackColor = System.Drawing.SystemColors.Control
        XrLabel8.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel8.Borders = DevExpress.XtraPrinting.BorderSide.All
        XrLabel8.CanGrow = False
        XrLabel8.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!, DevExpress.Drawing.DXFontStyle.Bold)
        XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(379.375F, 0F)
        XrLabel8.Multiline = True
        XrLabel8.Name = "XrLabel8"
        XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel8.SizeF = New System.Drawing.SizeF(90F, 42.96061F)
        XrLabel8.StylePriority.UseFont = False
        XrLabel8.StylePriority.UseTextAlignment = False
        XrLabel8.Text = "Max (kWh)"
        XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopCenter
        '
        'Detail
        '
        Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {XrLabel11, XrLabel12, XrLabel13, XrLabel14})
        Detail.HeightF = 20.0!
        Detail.Name = "Detail"
        Detail.SortFields.AddRange(New DevExpress.XtraReports.UI.GroupField() {New DevExpress.XtraReports.UI.GroupField("LogDate", DevExpress.XtraReports.UI.XRColumnSortOrder.Ascending)})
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
        XrLabel11.SizeF = New System.Drawing.SizeF(180F, 20F)
        XrLabel11.StylePriority.UseFont = False
        XrLabel11.StylePriority.UseTextAlignment = False
        XrLabel11.Text = "XrTableCell1"
        XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        XrLabel11.TextFormatString = "{0:dd/MM/yyyy HH:mm}"
        '
        'XrLabel12
        '
        XrLabel12.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel12.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel12.CanGrow = False
        XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Min]")})
        XrLabel12.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(199.375F, 0F)
        XrLabel12.Multiline = True
        XrLabel12.Name = "XrLabel12"
        XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel12.SizeF = New System.Drawing.SizeF(90F, 20F)
        XrLabel12.StylePriority.UseFont = False
        XrLabel12.StylePriority.UseTextAlignment = False
        XrLabel12.Text = "XrTableCell2"
        XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel13
        '
        XrLabel13.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel13.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel13.CanGrow = False
        XrLabel13.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Avg]")})
        XrLabel13.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(289.375F, 0F)
        XrLabel13.Multiline = True
        XrLabel13.Name = "XrLabel13"
        XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel13.SizeF = New System.Drawing.SizeF(90F, 20F)
        XrLabel13.StylePriority.UseFont = False
        XrLabel13.StylePriority.UseTextAlignment = False
        XrLabel13.Text = "XrTableCell3"
        XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel14
        '
        XrLabel14.BorderColor = System.Drawing.SystemColors.ControlDark
        XrLabel14.Borders = CType((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Right Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        XrLabel14.CanGrow = False
        XrLabel14.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Max]")})
        XrLabel14.Font = New DevExpress.Drawing.DXFont("Times New Roman", 8.0!)
        XrLabel14.LocationFloat = New DevExpress.Utils.PointFloat(379.375F, 0F)
        XrLabel14.Multiline = True
        XrLabel14.Name = "XrLabel14"
        XrLabel14.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        XrLabel14.SizeF = New System.Drawing.SizeF(90F, 20F)
        XrLabel14.StylePriority.UseFont = False
        XrLabel14.StylePriority.UseTextAlignment = False
        XrLabel14.Text = "XrTableCell4"
        XrLabel14.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'StartDate
        '
        StartDate.Description = "Start Date"
        StartDate.Name = "StartDate"
        StartDate.Type = GetType(Date)
        StartDate.Visible = False
        '
        'EndDate
        '
        EndDate.Description = "End Date"
        EndDate.Name = "EndDate"
        EndDate.Type = GetType(Date)
        EndDate.Visible = False
        '
        'GemcDataSet1
        '
        GemcDataSet1.DataSetName = "GEMCDataSet"
        GemcDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'GEMCEnergyLogsReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {TopMargin, BottomMargin, Detail, GroupHeaderBand1, GroupHeaderBand2, GroupHeader1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {GemcDataSet1})
        Me.DataMember = "dtEnergyLogTotals"
        Me.DataSource = GemcDataSet1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 9.75!)
        Me.Margins = New DevExpress.Drawing.DXMargins(100.0!, 100.0!, 100.0!, 56.75049!)
        Me.Parameters.AddRange(New DevExpress.XtraReports.Parameters.Parameter() {StartDate, EndDate})
        Me.Version = "24.1"
        CType(GemcDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XyDiagram1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(XrChart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Private WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Private WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Private WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Private WithEvents GroupHeaderBand1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents GroupHeaderBand2 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Private WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrLabel14 As DevExpress.XtraReports.UI.XRLabel
    Private WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Private WithEvents XrChart1 As DevExpress.XtraReports.UI.XRChart
    Private WithEvents StartDate As DevExpress.XtraReports.Parameters.Parameter
    Private WithEvents EndDate As DevExpress.XtraReports.Parameters.Parameter
    Friend WithEvents GemcDataSet1 As GEMCDataSet
End Class
