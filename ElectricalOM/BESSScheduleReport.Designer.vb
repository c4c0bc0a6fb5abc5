<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BESSScheduleReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the DevExpress Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the DevExpress Report Designer
    'It can be modified using the DevExpress Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand
        Me.XrTable1 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow1 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrCellDescription = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellPanel = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellPhases = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellChargingCurrent = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellDischargeLoad = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellDeviceRating = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellCable = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellFaultContribution = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellVoltageRise = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrCellRiseLimit = New DevExpress.XtraReports.UI.XRTableCell
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel
        Me.BESSScheduleDataSet1 = New BESSScheduleDataSet
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel
        Me.XrPictureBox1 = New DevExpress.XtraReports.UI.XRPictureBox
        Me.XrTable2 = New DevExpress.XtraReports.UI.XRTable
        Me.XrTableRow2 = New DevExpress.XtraReports.UI.XRTableRow
        Me.XrHeadDescription = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadPanel = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadPhases = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadChargingCurrent = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadDischargeLoad = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadDeviceRating = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadCable = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadFaultContribution = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadVoltageRise = New DevExpress.XtraReports.UI.XRTableCell
        Me.XrHeadRiseLimit = New DevExpress.XtraReports.UI.XRTableCell
        Me.GroupHeader1 = New DevExpress.XtraReports.UI.GroupHeaderBand
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BESSScheduleDataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.XrTableRow1.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrCellDescription, Me.XrCellPanel, Me.XrCellPhases, Me.XrCellChargingCurrent, Me.XrCellDischargeLoad, Me.XrCellDeviceRating, Me.XrCellCable, Me.XrCellFaultContribution, Me.XrCellVoltageRise, Me.XrCellRiseLimit})
        Me.XrTableRow1.Name = "XrTableRow1"
        Me.XrTableRow1.Weight = 1.0R
        '
        'XrCellDescription
        '
        Me.XrCellDescription.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[Description]")})
        Me.XrCellDescription.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellDescription, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellDescription.Name = "XrCellDescription"
        Me.XrCellDescription.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellDescription.StylePriority.UseFont = False
        Me.XrCellDescription.StylePriority.UsePadding = False
        Me.XrCellDescription.Weight = 2.6R
        '
        'XrCellPanel
        '
        Me.XrCellPanel.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[Panel]")})
        Me.XrCellPanel.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellPanel, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellPanel.Name = "XrCellPanel"
        Me.XrCellPanel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellPanel.StylePriority.UseFont = False
        Me.XrCellPanel.StylePriority.UsePadding = False
        Me.XrCellPanel.Weight = 1.8
        '
        'XrCellPhases
        '
        Me.XrCellPhases.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[Phases]")})
        Me.XrCellPhases.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellPhases, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellPhases.Name = "XrCellPhases"
        Me.XrCellPhases.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellPhases.StylePriority.UseFont = False
        Me.XrCellPhases.StylePriority.UsePadding = False
        Me.XrCellPhases.StylePriority.UseTextAlignment = False
        Me.XrCellPhases.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellPhases.Weight = 0.7
        '
        'XrCellChargingCurrent
        '
        Me.XrCellChargingCurrent.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[ChargingCurrent]")})
        Me.XrCellChargingCurrent.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellChargingCurrent, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellChargingCurrent.Name = "XrCellChargingCurrent"
        Me.XrCellChargingCurrent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellChargingCurrent.StylePriority.UseFont = False
        Me.XrCellChargingCurrent.StylePriority.UsePadding = False
        Me.XrCellChargingCurrent.StylePriority.UseTextAlignment = False
        Me.XrCellChargingCurrent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellChargingCurrent.Weight = 0.9
        '
        'XrCellDischargeLoad
        '
        Me.XrCellDischargeLoad.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[DischargeLoad]")})
        Me.XrCellDischargeLoad.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellDischargeLoad, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellDischargeLoad.Name = "XrCellDischargeLoad"
        Me.XrCellDischargeLoad.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellDischargeLoad.StylePriority.UseFont = False
        Me.XrCellDischargeLoad.StylePriority.UsePadding = False
        Me.XrCellDischargeLoad.StylePriority.UseTextAlignment = False
        Me.XrCellDischargeLoad.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellDischargeLoad.Weight = 0.9
        '
        'XrCellDeviceRating
        '
        Me.XrCellDeviceRating.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[DeviceRating]")})
        Me.XrCellDeviceRating.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellDeviceRating, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellDeviceRating.Name = "XrCellDeviceRating"
        Me.XrCellDeviceRating.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellDeviceRating.StylePriority.UseFont = False
        Me.XrCellDeviceRating.StylePriority.UsePadding = False
        Me.XrCellDeviceRating.StylePriority.UseTextAlignment = False
        Me.XrCellDeviceRating.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellDeviceRating.Weight = 1.2
        '
        'XrCellCable
        '
        Me.XrCellCable.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[Cable]")})
        Me.XrCellCable.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellCable, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellCable.Name = "XrCellCable"
        Me.XrCellCable.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellCable.StylePriority.UseFont = False
        Me.XrCellCable.StylePriority.UsePadding = False
        Me.XrCellCable.Weight = 2.0R
        '
        'XrCellFaultContribution
        '
        Me.XrCellFaultContribution.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[FaultContribution]")})
        Me.XrCellFaultContribution.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellFaultContribution, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellFaultContribution.Name = "XrCellFaultContribution"
        Me.XrCellFaultContribution.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellFaultContribution.StylePriority.UseFont = False
        Me.XrCellFaultContribution.StylePriority.UsePadding = False
        Me.XrCellFaultContribution.StylePriority.UseTextAlignment = False
        Me.XrCellFaultContribution.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellFaultContribution.Weight = 1.0R
        '
        'XrCellVoltageRise
        '
        Me.XrCellVoltageRise.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[VoltageRise]")})
        Me.XrCellVoltageRise.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellVoltageRise, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellVoltageRise.Name = "XrCellVoltageRise"
        Me.XrCellVoltageRise.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellVoltageRise.StylePriority.UseFont = False
        Me.XrCellVoltageRise.StylePriority.UsePadding = False
        Me.XrCellVoltageRise.StylePriority.UseTextAlignment = False
        Me.XrCellVoltageRise.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellVoltageRise.Weight = 0.8
        '
        'XrCellRiseLimit
        '
        Me.XrCellRiseLimit.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[BESS].[RiseLimit]")})
        Me.XrCellRiseLimit.Font = New DevExpress.Drawing.DXFont("Arial", 9.0!)
        CType(Me.XrCellRiseLimit, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrCellRiseLimit.Name = "XrCellRiseLimit"
        Me.XrCellRiseLimit.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrCellRiseLimit.StylePriority.UseFont = False
        Me.XrCellRiseLimit.StylePriority.UsePadding = False
        Me.XrCellRiseLimit.StylePriority.UseTextAlignment = False
        Me.XrCellRiseLimit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrCellRiseLimit.Weight = 0.8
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
        'BESSScheduleDataSet1
        '
        Me.BESSScheduleDataSet1.DataSetName = "BESSScheduleDataSet"
        Me.BESSScheduleDataSet1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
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
        Me.XrTableRow2.Cells.AddRange(New DevExpress.XtraReports.UI.XRTableCell() {Me.XrHeadDescription, Me.XrHeadPanel, Me.XrHeadPhases, Me.XrHeadChargingCurrent, Me.XrHeadDischargeLoad, Me.XrHeadDeviceRating, Me.XrHeadCable, Me.XrHeadFaultContribution, Me.XrHeadVoltageRise, Me.XrHeadRiseLimit})
        Me.XrTableRow2.Name = "XrTableRow2"
        Me.XrTableRow2.Weight = 1.0R
        '
        'XrHeadDescription
        '
        Me.XrHeadDescription.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Description]")})
        CType(Me.XrHeadDescription, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadDescription.Name = "XrHeadDescription"
        Me.XrHeadDescription.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadDescription.StylePriority.UsePadding = False
        Me.XrHeadDescription.Weight = 2.6R
        '
        'XrHeadPanel
        '
        Me.XrHeadPanel.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Panel]")})
        CType(Me.XrHeadPanel, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadPanel.Name = "XrHeadPanel"
        Me.XrHeadPanel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadPanel.StylePriority.UsePadding = False
        Me.XrHeadPanel.Weight = 1.8
        '
        'XrHeadPhases
        '
        Me.XrHeadPhases.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Phases]")})
        CType(Me.XrHeadPhases, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadPhases.Name = "XrHeadPhases"
        Me.XrHeadPhases.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadPhases.StylePriority.UsePadding = False
        Me.XrHeadPhases.StylePriority.UseTextAlignment = False
        Me.XrHeadPhases.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadPhases.Weight = 0.7
        '
        'XrHeadChargingCurrent
        '
        Me.XrHeadChargingCurrent.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[ChargingCurrent]")})
        CType(Me.XrHeadChargingCurrent, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadChargingCurrent.Name = "XrHeadChargingCurrent"
        Me.XrHeadChargingCurrent.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadChargingCurrent.StylePriority.UsePadding = False
        Me.XrHeadChargingCurrent.StylePriority.UseTextAlignment = False
        Me.XrHeadChargingCurrent.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadChargingCurrent.Weight = 0.9
        '
        'XrHeadDischargeLoad
        '
        Me.XrHeadDischargeLoad.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[DischargeLoad]")})
        CType(Me.XrHeadDischargeLoad, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadDischargeLoad.Name = "XrHeadDischargeLoad"
        Me.XrHeadDischargeLoad.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadDischargeLoad.StylePriority.UsePadding = False
        Me.XrHeadDischargeLoad.StylePriority.UseTextAlignment = False
        Me.XrHeadDischargeLoad.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadDischargeLoad.Weight = 0.9
        '
        'XrHeadDeviceRating
        '
        Me.XrHeadDeviceRating.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[DeviceRating]")})
        CType(Me.XrHeadDeviceRating, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadDeviceRating.Name = "XrHeadDeviceRating"
        Me.XrHeadDeviceRating.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadDeviceRating.StylePriority.UsePadding = False
        Me.XrHeadDeviceRating.StylePriority.UseTextAlignment = False
        Me.XrHeadDeviceRating.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadDeviceRating.Weight = 1.2
        '
        'XrHeadCable
        '
        Me.XrHeadCable.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[Cable]")})
        CType(Me.XrHeadCable, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadCable.Name = "XrHeadCable"
        Me.XrHeadCable.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadCable.StylePriority.UsePadding = False
        Me.XrHeadCable.Weight = 2.0R
        '
        'XrHeadFaultContribution
        '
        Me.XrHeadFaultContribution.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[FaultContribution]")})
        CType(Me.XrHeadFaultContribution, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadFaultContribution.Name = "XrHeadFaultContribution"
        Me.XrHeadFaultContribution.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadFaultContribution.StylePriority.UsePadding = False
        Me.XrHeadFaultContribution.StylePriority.UseTextAlignment = False
        Me.XrHeadFaultContribution.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadFaultContribution.Weight = 1.0R
        '
        'XrHeadVoltageRise
        '
        Me.XrHeadVoltageRise.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[VoltageRise]")})
        CType(Me.XrHeadVoltageRise, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadVoltageRise.Name = "XrHeadVoltageRise"
        Me.XrHeadVoltageRise.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadVoltageRise.StylePriority.UsePadding = False
        Me.XrHeadVoltageRise.StylePriority.UseTextAlignment = False
        Me.XrHeadVoltageRise.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadVoltageRise.Weight = 0.8
        '
        'XrHeadRiseLimit
        '
        Me.XrHeadRiseLimit.ExpressionBindings.AddRange(New DevExpress.XtraReports.UI.ExpressionBinding() {New DevExpress.XtraReports.UI.ExpressionBinding("BeforePrint", "Text", "[Labels].[RiseLimit]")})
        CType(Me.XrHeadRiseLimit, DevExpress.XtraReports.UI.XRLabel).Multiline = True
        Me.XrHeadRiseLimit.Name = "XrHeadRiseLimit"
        Me.XrHeadRiseLimit.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrHeadRiseLimit.StylePriority.UsePadding = False
        Me.XrHeadRiseLimit.StylePriority.UseTextAlignment = False
        Me.XrHeadRiseLimit.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        Me.XrHeadRiseLimit.Weight = 0.8
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrTable2})
        Me.GroupHeader1.HeightF = 40.0!
        Me.GroupHeader1.Name = "GroupHeader1"
        Me.GroupHeader1.RepeatEveryPage = True
        '
        'BESSScheduleReport
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.PageHeader, Me.GroupHeader1})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.BESSScheduleDataSet1})
        Me.DataMember = "BESS"
        Me.DataSource = Me.BESSScheduleDataSet1
        Me.Font = New DevExpress.Drawing.DXFont("Arial", 8.0!)
        Me.Landscape = True
        Me.Margins = New DevExpress.Drawing.DXMargins(33.0!, 28.0!, 68.0!, 56.0!)
        Me.PageHeight = 827
        Me.PageWidth = 1169
        Me.PaperKind = DevExpress.Drawing.Printing.DXPaperKind.A4
        Me.Version = "24.1"
        CType(Me.XrTable1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BESSScheduleDataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XrTable2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents BESSScheduleDataSet1 As BESSScheduleDataSet
    Friend WithEvents XrTable1 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow1 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrCellDescription As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellPanel As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellPhases As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellChargingCurrent As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellDischargeLoad As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellDeviceRating As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellCable As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellFaultContribution As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellVoltageRise As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrCellRiseLimit As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrTable2 As DevExpress.XtraReports.UI.XRTable
    Friend WithEvents XrTableRow2 As DevExpress.XtraReports.UI.XRTableRow
    Friend WithEvents XrHeadDescription As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadPanel As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadPhases As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadChargingCurrent As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadDischargeLoad As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadDeviceRating As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadCable As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadFaultContribution As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadVoltageRise As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents XrHeadRiseLimit As DevExpress.XtraReports.UI.XRTableCell
    Friend WithEvents GroupHeader1 As DevExpress.XtraReports.UI.GroupHeaderBand
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPictureBox1 As DevExpress.XtraReports.UI.XRPictureBox
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel

End Class
