<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShortCircuitReport
    Inherits DevExpress.XtraReports.UI.XtraReport

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ShortCircuitReport))
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.XrScottSchematics = New DevExpress.XtraReports.UI.XRPanel()
        Me.XrLblScottSchems = New DevExpress.XtraReports.UI.XRLabel()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'BottomMargin
        '
        Me.BottomMargin.HeightF = 0.0!
        Me.BottomMargin.Name = "BottomMargin"
        '
        'TopMargin
        '
        Me.TopMargin.HeightF = 0.0!
        Me.TopMargin.Name = "TopMargin"
        '
        'XrScottSchematics
        '
        Me.XrScottSchematics.BorderColor = System.Drawing.Color.Transparent
        Me.XrScottSchematics.CanGrow = False
        Me.XrScottSchematics.Name = "XrScottSchematics"
        Me.XrScottSchematics.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        '
        'XrLblScottSchems
        '
        Me.XrLblScottSchems.ForeColor = System.Drawing.Color.Black
        Me.XrLblScottSchems.Image = CType(resources.GetObject("XrLblScottSchems.Image"), System.Drawing.Image)
        Me.XrLblScottSchems.Name = "XrLblScottSchems"
        '
        'ShortCircuitReport
        '
        Me.Margins = New System.Drawing.Printing.Margins(50, 50, 50, 50)
        Me.Version = "7.3"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents XrScottSchematics As DevExpress.XtraReports.UI.XRPanel
    Friend WithEvents XrLblScottSchems As DevExpress.XtraReports.UI.XRLabel

End Class
