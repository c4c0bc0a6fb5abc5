Partial Class DrawingCommands
    Inherits System.Windows.Forms.UserControl

    Public WithEvents ToolStripButtonShowGrid As ToolStripButton
    Public WithEvents ToolStripSeparator9 As ToolStripSeparator
    Public WithEvents ToolStripButtonBoundingBox As ToolStripButton
    Public WithEvents ToolStripButtonTrim As ToolStripButton
    Public WithEvents ToolStripButtonBackround As ToolStripButton
    Public WithEvents ToolStripButtonMultiLine As ToolStripButton
    Friend WithEvents ToolStripButtonExtend As ToolStripButton
    Friend WithEvents ToolStripButtonArray As ToolStripButton
    Public WithEvents ToolStripButtonXRef As ToolStripButton
    Public WithEvents ToolStripButtonXRefBind As ToolStripButton
    Public WithEvents ToolStripButtonZoomWindow As ToolStripButton
    Public WithEvents ToolStripOtherActions As ToolStrip
    Public WithEvents ToolStripLayers As ToolStrip
    Public WithEvents ToolStripEditActions As ToolStrip
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Public WithEvents ToolStripButtonDimensionAlighned As ToolStripButton
    Public WithEvents ToolStripButtonDimAngular As ToolStripButton
    Public WithEvents ToolStripButtonDimStyle As ToolStripButton
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Public WithEvents ToolStripButtonArea As ToolStripButton
    Public WithEvents ToolStripButtonDistance As ToolStripButton
    Public WithEvents ToolStripButtonExplode As ToolStripButton
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripButtonSchematicSymbolsLegend As ToolStripButton
    Public WithEvents ToolStripButtonDisableSnapOnLockLayers As ToolStripButton
    Public WithEvents ToolStripButtonFilletRadious As ToolStripButton
    Public WithEvents ToolStripButtonChamfer As ToolStripButton
    Public WithEvents ToolStripButtonJoin As ToolStripButton
    Public WithEvents ToolStripButtonCurve As ToolStripButton
    Public WithEvents ToolStripButtonXrefSettings As ToolStripButton
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripButtonPFCPanel As ToolStripButton
    Public WithEvents ToolStripButtonCloud As ToolStripButton
    Public WithEvents ToolStripButtonClipCopy As ToolStripButton
    Public WithEvents ToolStripButtonClipPaste As ToolStripButton
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAllSymbols As ToolStripButton
    Friend WithEvents ToolStripButtonFlatten As ToolStripButton
End Class
