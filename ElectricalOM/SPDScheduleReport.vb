''' <summary>
''' Landscape A4 is 1169 wide; the 33 and 28 side margins leave 1108, the width of both tables and
''' the project label. Column weights sum to 11.08, so one weight unit is 100 wide; Description at
''' 2.9 gets 290.
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class SPDScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds no container parts, so it is checked
        ' before disposing.
        If disposing AndAlso (components IsNot Nothing) Then
            components.Dispose()
        End If
        ' MyBase.Dispose runs whether or not disposing is True, so the base report still releases
        ' its own resources when only the container step is skipped.
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrCellDescription = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellPanel = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellSPDType = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellUp = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellIimp = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellInRating = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellUc = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellConnection = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrCellConductors = New DevExpress.XtraReports.UI.XRTableCell()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.SPDScheduleDataSet1 = New ElectricalOM.SPDScheduleDataSet()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox()
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable()
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow()
        Me.XrHeadDescription = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadPanel = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadSPDType = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadUp = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadIimp = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadInRating = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadUc = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadConnection = New DevExpress.XtraReports.UI.XRTableCell()
        Me.XrHeadConductors = New DevExpress.XtraReports.UI.XRTableCell()
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand()
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SPDScheduleDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable1})
        Me.Detail.HeightF = 25.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrTable1
        '
        Me.XrTable1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable1.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrTable1.Name = "XrTable1"
        Me.XrTable1.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow1})
        Me.XrTable1.SizeF = New System.Drawing.SizeF(1108.0!, 25.0!)
        Me.XrTable1.StylePriority.UseBorders = False
        Me.XrTable1.StylePriority.UseTextAlignment = False
        Me.XrTable1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow1
        '
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrCellDescription, Me.XrCellPanel, Me.XrCellSPDType, Me.XrCellUp, Me.XrCellIimp, Me.XrCellInRating, Me.XrCellUc, Me.XrCellConnection, Me.XrCellConductors})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrCellDescription
        '
        Me.XrCellDescription.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Description]")})
        Me.XrCellDescription.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellDescription.Multiline = True
        Me.XrCellDescription.Name = "XrCellDescription"
        Me.XrCellDescription.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellDescription.StylePriority.UseFont = False
        Me.XrCellDescription.StylePriority.UsePadding = False
        Me.XrCellDescription.Weight = 2.9R
        '
        'XrCellPanel
        '
        Me.XrCellPanel.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Panel]")})
        Me.XrCellPanel.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellPanel.Multiline = True
        Me.XrCellPanel.Name = "XrCellPanel"
        Me.XrCellPanel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellPanel.StylePriority.UseFont = False
        Me.XrCellPanel.StylePriority.UsePadding = False
        Me.XrCellPanel.Weight = 2.0R
        '
        'XrCellSPDType
        '
        Me.XrCellSPDType.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[SPDType]")})
        Me.XrCellSPDType.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellSPDType.Multiline = True
        Me.XrCellSPDType.Name = "XrCellSPDType"
        Me.XrCellSPDType.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellSPDType.StylePriority.UseFont = False
        Me.XrCellSPDType.StylePriority.UsePadding = False
        Me.XrCellSPDType.StylePriority.UseTextAlignment = False
        Me.XrCellSPDType.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellSPDType.Weight = 0.75R
        '
        'XrCellUp
        '
        Me.XrCellUp.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Up]")})
        Me.XrCellUp.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellUp.Multiline = True
        Me.XrCellUp.Name = "XrCellUp"
        Me.XrCellUp.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellUp.StylePriority.UseFont = False
        Me.XrCellUp.StylePriority.UsePadding = False
        Me.XrCellUp.StylePriority.UseTextAlignment = False
        Me.XrCellUp.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellUp.Weight = 0.6R
        '
        'XrCellIimp
        '
        Me.XrCellIimp.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Iimp]")})
        Me.XrCellIimp.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellIimp.Multiline = True
        Me.XrCellIimp.Name = "XrCellIimp"
        Me.XrCellIimp.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellIimp.StylePriority.UseFont = False
        Me.XrCellIimp.StylePriority.UsePadding = False
        Me.XrCellIimp.StylePriority.UseTextAlignment = False
        Me.XrCellIimp.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellIimp.Weight = 0.7R
        '
        'XrCellInRating
        '
        Me.XrCellInRating.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[InRating]")})
        Me.XrCellInRating.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellInRating.Multiline = True
        Me.XrCellInRating.Name = "XrCellInRating"
        Me.XrCellInRating.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellInRating.StylePriority.UseFont = False
        Me.XrCellInRating.StylePriority.UsePadding = False
        Me.XrCellInRating.StylePriority.UseTextAlignment = False
        Me.XrCellInRating.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellInRating.Weight = 0.7R
        '
        'XrCellUc
        '
        Me.XrCellUc.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Uc]")})
        Me.XrCellUc.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellUc.Multiline = True
        Me.XrCellUc.Name = "XrCellUc"
        Me.XrCellUc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellUc.StylePriority.UseFont = False
        Me.XrCellUc.StylePriority.UsePadding = False
        Me.XrCellUc.StylePriority.UseTextAlignment = False
        Me.XrCellUc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellUc.Weight = 0.6R
        '
        'XrCellConnection
        '
        Me.XrCellConnection.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Connection]")})
        Me.XrCellConnection.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellConnection.Multiline = True
        Me.XrCellConnection.Name = "XrCellConnection"
        Me.XrCellConnection.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellConnection.StylePriority.UseFont = False
        Me.XrCellConnection.StylePriority.UsePadding = False
        Me.XrCellConnection.StylePriority.UseTextAlignment = False
        Me.XrCellConnection.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellConnection.Weight = 0.85R
        '
        'XrCellConductors
        '
        Me.XrCellConductors.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[SPD].[Conductors]")})
        Me.XrCellConductors.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        Me.XrCellConductors.Multiline = True
        Me.XrCellConductors.Name = "XrCellConductors"
        Me.XrCellConductors.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellConductors.StylePriority.UseFont = False
        Me.XrCellConductors.StylePriority.UsePadding = False
        Me.XrCellConductors.Weight = 1.98R
        '
        'TopMargin
        '
        Me.TopMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel2})
        Me.TopMargin.HeightF = 68.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel2
        '
        Me.XrLabel2.BorderColor = System.Drawing.Color.Gray
        Me.XrLabel2.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.XrLabel2.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Project_label]")})
        Me.XrLabel2.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel2.ForeColor = System.Drawing.Color.Gray
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 33.5!)
        Me.XrLabel2.Multiline = True
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(1108.0!, 28.20832!)
        Me.XrLabel2.StylePriority.UseBorderColor = False
        Me.XrLabel2.StylePriority.UseBorders = False
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseForeColor = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrPageInfo1, Me.XrLabel4})
        Me.BottomMargin.HeightF = 56.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(1056.396!, 6.357829E-05!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo1.PageInfo = DevExpress.XtraPrinting.PageInfo.Number
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(51.60388!, 17.99994!)
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        Me.XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel4
        '
        Me.XrLabel4.BorderColor = System.Drawing.Color.Gray
        Me.XrLabel4.Borders = DevExpress.XtraPrinting.BorderSide.Top
        Me.XrLabel4.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels.License_label]")})
        Me.XrLabel4.Font = New DevExpress.Drawing.DXFont("Arial", 8.25!, DevExpress.Drawing.DXFontStyle.Regular, DevExpress.Drawing.DXGraphicsUnit.Point, New DevExpress.Drawing.DXFontAdditionalProperty() {New DevExpress.Drawing.DXFontAdditionalProperty("GdiCharSet", CType(161, Byte))})
        Me.XrLabel4.ForeColor = System.Drawing.Color.Gray
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(1056.396!, 18.0!)
        Me.XrLabel4.StylePriority.UseBorderColor = False
        Me.XrLabel4.StylePriority.UseBorders = False
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseForeColor = False
        '
        'SPDScheduleDataSet1
        '
        Me.SPDScheduleDataSet1.DataSetName = "SPDScheduleDataSet"
        Me.SPDScheduleDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel12, Me.XrLabel9, Me.XrLabel5, Me.XrLabel11, Me.XrLabel1, Me.XrPictureBox1})
        Me.PageHeader.HeightF = 75.49839!
        Me.PageHeader.Name = "PageHeader"
        '
        'XrLabel12
        '
        Me.XrLabel12.BorderColor = System.Drawing.Color.Black
        Me.XrLabel12.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel12.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Engineer]")})
        Me.XrLabel12.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel12.ForeColor = System.Drawing.Color.Black
        Me.XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(187.724!, 48.00002!)
        Me.XrLabel12.Multiline = True
        Me.XrLabel12.Name = "XrLabel12"
        Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel12.SizeF = New System.Drawing.SizeF(771.5226!, 18.02543!)
        Me.XrLabel12.StylePriority.UseBorderColor = False
        Me.XrLabel12.StylePriority.UseBorders = False
        Me.XrLabel12.StylePriority.UseFont = False
        Me.XrLabel12.StylePriority.UseForeColor = False
        Me.XrLabel12.StylePriority.UseTextAlignment = False
        Me.XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel9
        '
        Me.XrLabel9.BorderColor = System.Drawing.Color.Black
        Me.XrLabel9.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel9.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Office]")})
        Me.XrLabel9.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel9.ForeColor = System.Drawing.Color.Black
        Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(187.724!, 28.00001!)
        Me.XrLabel9.Multiline = True
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(771.5228!, 18.02544!)
        Me.XrLabel9.StylePriority.UseBorderColor = False
        Me.XrLabel9.StylePriority.UseBorders = False
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseForeColor = False
        Me.XrLabel9.StylePriority.UseTextAlignment = False
        Me.XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel5
        '
        Me.XrLabel5.BackColor = System.Drawing.Color.Gray
        Me.XrLabel5.BorderColor = System.Drawing.Color.Black
        Me.XrLabel5.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel5.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.ReportTitle]")})
        Me.XrLabel5.Font = New DevExpress.Drawing.DXFont("Arial", 12.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel5.ForeColor = System.Drawing.Color.White
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrLabel5.Multiline = True
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(959.2466!, 24.99999!)
        Me.XrLabel5.StylePriority.UseBackColor = False
        Me.XrLabel5.StylePriority.UseBorderColor = False
        Me.XrLabel5.StylePriority.UseBorders = False
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseForeColor = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel11
        '
        Me.XrLabel11.BackColor = System.Drawing.Color.Gray
        Me.XrLabel11.BorderColor = System.Drawing.Color.Black
        Me.XrLabel11.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel11.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Engineer]")})
        Me.XrLabel11.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel11.ForeColor = System.Drawing.Color.White
        Me.XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 48.0!)
        Me.XrLabel11.Multiline = True
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel11.SizeF = New System.Drawing.SizeF(187.7208!, 18.02544!)
        Me.XrLabel11.StylePriority.UseBackColor = False
        Me.XrLabel11.StylePriority.UseBorderColor = False
        Me.XrLabel11.StylePriority.UseBorders = False
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseForeColor = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        Me.XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrLabel1
        '
        Me.XrLabel1.BackColor = System.Drawing.Color.Gray
        Me.XrLabel1.BorderColor = System.Drawing.Color.Black
        Me.XrLabel1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrLabel1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[TopFrame.Label_Office]")})
        Me.XrLabel1.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrLabel1.ForeColor = System.Drawing.Color.White
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(8.046627E-07!, 28.0!)
        Me.XrLabel1.Multiline = True
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(187.7208!, 18.02544!)
        Me.XrLabel1.StylePriority.UseBackColor = False
        Me.XrLabel1.StylePriority.UseBorderColor = False
        Me.XrLabel1.StylePriority.UseBorders = False
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseForeColor = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'XrPictureBox1
        '
        Me.XrPictureBox1.BorderColor = System.Drawing.Color.Black
        Me.XrPictureBox1.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrPictureBox1.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "ImageSource", "[TopFrame.Logo]")})
        Me.XrPictureBox1.LocationFloat = New DevExpress.Utils.PointFloat(959.2465!, 0.0!)
        Me.XrPictureBox1.Name = "XrPictureBox1"
        Me.XrPictureBox1.SizeF = New System.Drawing.SizeF(148.7535!, 66.02541!)
        Me.XrPictureBox1.Sizing = DevExpress.XtraPrinting.ImageSizeMode.StretchImage
        Me.XrPictureBox1.StylePriority.UseBorderColor = False
        Me.XrPictureBox1.StylePriority.UseBorders = False
        '
        'XrTable2
        '
        Me.XrTable2.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.XrTable2.Borders = CType((((DevExpress.XtraPrinting.BorderSide.Left Or DevExpress.XtraPrinting.BorderSide.Top) _
            Or DevExpress.XtraPrinting.BorderSide.Right) _
            Or DevExpress.XtraPrinting.BorderSide.Bottom), DevExpress.XtraPrinting.BorderSide)
        Me.XrTable2.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!, DevExpress.Drawing.DXFontStyle.Bold)
        Me.XrTable2.LocationFloat = New DevExpress.Utils.PointFloat(0.0!, 0.0!)
        Me.XrTable2.Name = "XrTable2"
        Me.XrTable2.Rows.AddRange(New DevExpress.XtraReports.UI.XRTableRow() {Me.XrTableRow2})
        Me.XrTable2.SizeF = New System.Drawing.SizeF(1108.0!, 40.0!)
        Me.XrTable2.StylePriority.UseBackColor = False
        Me.XrTable2.StylePriority.UseBorders = False
        Me.XrTable2.StylePriority.UseFont = False
        Me.XrTable2.StylePriority.UseTextAlignment = False
        Me.XrTable2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrTableRow2
        '
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrHeadDescription, Me.XrHeadPanel, Me.XrHeadSPDType, Me.XrHeadUp, Me.XrHeadIimp, Me.XrHeadInRating, Me.XrHeadUc, Me.XrHeadConnection, Me.XrHeadConductors})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrHeadDescription
        '
        Me.XrHeadDescription.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Description]")})
        Me.XrHeadDescription.Multiline = True
        Me.XrHeadDescription.Name = "XrHeadDescription"
        Me.XrHeadDescription.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadDescription.StylePriority.UsePadding = False
        Me.XrHeadDescription.Weight = 2.9R
        '
        'XrHeadPanel
        '
        Me.XrHeadPanel.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Panel]")})
        Me.XrHeadPanel.Multiline = True
        Me.XrHeadPanel.Name = "XrHeadPanel"
        Me.XrHeadPanel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadPanel.StylePriority.UsePadding = False
        Me.XrHeadPanel.Weight = 2.0R
        '
        'XrHeadSPDType
        '
        Me.XrHeadSPDType.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[SPDType]")})
        Me.XrHeadSPDType.Multiline = True
        Me.XrHeadSPDType.Name = "XrHeadSPDType"
        Me.XrHeadSPDType.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadSPDType.StylePriority.UsePadding = False
        Me.XrHeadSPDType.StylePriority.UseTextAlignment = False
        Me.XrHeadSPDType.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadSPDType.Weight = 0.75R
        '
        'XrHeadUp
        '
        Me.XrHeadUp.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Up]")})
        Me.XrHeadUp.Multiline = True
        Me.XrHeadUp.Name = "XrHeadUp"
        Me.XrHeadUp.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadUp.StylePriority.UsePadding = False
        Me.XrHeadUp.StylePriority.UseTextAlignment = False
        Me.XrHeadUp.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadUp.Weight = 0.6R
        '
        'XrHeadIimp
        '
        Me.XrHeadIimp.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Iimp]")})
        Me.XrHeadIimp.Multiline = True
        Me.XrHeadIimp.Name = "XrHeadIimp"
        Me.XrHeadIimp.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadIimp.StylePriority.UsePadding = False
        Me.XrHeadIimp.StylePriority.UseTextAlignment = False
        Me.XrHeadIimp.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadIimp.Weight = 0.7R
        '
        'XrHeadInRating
        '
        Me.XrHeadInRating.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[InRating]")})
        Me.XrHeadInRating.Multiline = True
        Me.XrHeadInRating.Name = "XrHeadInRating"
        Me.XrHeadInRating.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadInRating.StylePriority.UsePadding = False
        Me.XrHeadInRating.StylePriority.UseTextAlignment = False
        Me.XrHeadInRating.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadInRating.Weight = 0.7R
        '
        'XrHeadUc
        '
        Me.XrHeadUc.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Uc]")})
        Me.XrHeadUc.Multiline = True
        Me.XrHeadUc.Name = "XrHeadUc"
        Me.XrHeadUc.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadUc.StylePriority.UsePadding = False
        Me.XrHeadUc.StylePriority.UseTextAlignment = False
        Me.XrHeadUc.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadUc.Weight = 0.6R
        '
        'XrHeadConnection
        '
        Me.XrHeadConnection.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Connection]")})
        Me.XrHeadConnection.Multiline = True
        Me.XrHeadConnection.Name = "XrHeadConnection"
        Me.XrHeadConnection.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadConnection.StylePriority.UsePadding = False
        Me.XrHeadConnection.StylePriority.UseTextAlignment = False
        Me.XrHeadConnection.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadConnection.Weight = 0.85R
        '
        'XrHeadConductors
        '
        Me.XrHeadConductors.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Conductors]")})
        Me.XrHeadConductors.Multiline = True
        Me.XrHeadConductors.Name = "XrHeadConductors"
        Me.XrHeadConductors.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadConductors.StylePriority.UsePadding = False
        Me.XrHeadConductors.Weight = 1.98R
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable2})
        Me.GroupHeader1.HeightF = 40.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatEveryPage = True
        '
        'SPDScheduleReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.PageHeader, Me.GroupHeader1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.SPDScheduleDataSet1})
        Me.DataMember = "SPD"
        Me.DataSource = Me.SPDScheduleDataSet1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.Landscape = True
        Me.Margins = New DevExpress.Drawing.DXMargins(33.0!, 28.0!, 68.0!, 56.0!)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Version = "24.1"
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SPDScheduleDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    ''' <summary>
    ''' Prints XrTable1 once per row of the SPD table, since the report's DataMember is SPD; its
    ''' height of 25 matches the table's, so the rows stack with no gap.
    ''' </summary>
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    ''' <summary>
    ''' At 68 high it matches the top page margin; the project label starts at 33.5 and is 28.2
    ''' high, ending at 61.7, inside the band.
    ''' </summary>
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    ''' <summary>
    ''' The license label is 1056.396 wide and the page number 51.60388, which adds up to 1108, so
    ''' the number sits flush with the right edge.
    ''' </summary>
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    ''' <summary>
    ''' Bindings name fields as strings such as [SPD].[Uc], so renaming a dataset column is not
    ''' caught when compiling.
    ''' </summary>
    Friend WithEvents SPDScheduleDataSet1 As ElectricalOM.SPDScheduleDataSet
    ''' <summary>
    ''' XrTable1 and XrTable2 must keep the same cell order and weights, or the headings drift off
    ''' their columns.
    ''' </summary>
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    ''' <summary>
    ''' For example, Conductors at weight 1.98 gets 198 of the 1108 width.
    ''' </summary>
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrCellDescription As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellPanel As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellSPDType As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellUp As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellIimp As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellInRating As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellUc As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellConnection As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellConductors As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' The title at 959.2466 wide and the logo at 148.7535 wide together fill 1108. The Office and
    ''' Engineer rows start at 28 and 48 and are each 18 high, so they end near 66, the logo's
    ''' height.
    ''' </summary>
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    ''' <summary>
    ''' The headings bind to Labels columns instead of fixed strings. Their bold font comes from
    ''' XrTable2, because these cells set no font of their own.
    ''' </summary>
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrHeadDescription As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadPanel As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadSPDType As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadUp As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadIimp As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadInRating As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadUc As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadConnection As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadConductors As DevExpress.XtraReports.UI.XRTableCell
    ''' <summary>
    ''' Holds the heading table; RepeatEveryPage reprints the headings on each page.
    ''' </summary>
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    ''' <summary>
    ''' Starts at x 187.724, just after the 187.7208 wide caption cell, and ends near 959.25, where
    ''' the logo begins.
    ''' </summary>
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    ''' <summary>
    ''' StretchImage fills the 148.75 by 66 box and ignores the image's aspect ratio.
    ''' </summary>
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    ''' <summary>
    ''' Its top border draws a gray rule across the footer.
    ''' </summary>
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
End Class
