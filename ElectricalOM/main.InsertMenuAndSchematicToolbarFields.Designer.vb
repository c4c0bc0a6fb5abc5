Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripMenuItemFCMenu1PH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPFCMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator38 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemConnectionMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemJBMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemJBMenu3PH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemJBMenu1PH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTSMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTSMenu3PH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTSMenu1PH As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMotorStarterMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMotorStarterMenu3ph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMotorStarterMenu1ph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTransformerMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTransformerMenu3ph As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemTransformerMenu1ph As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ΣχηματικόToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShcematicFunctionsToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents UPSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPS1PhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPS3PhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonRenamePage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonInsertDraftingPage As System.Windows.Forms.ToolStripButton
    Public WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents ToolStripContainerSchematic As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator39 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents ToolStripButtonDrawingMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator43 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPaletteOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrintPage As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrintVDF As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonDBpages As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonExport As System.Windows.Forms.ToolStripButton
    Public WithEvents ToolStripButtonRefreshDBLayout As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripMenuItemAutoLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemStraightLayout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator44 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonDefaultSymbols As System.Windows.Forms.ToolStripButton
End Class
