Partial Class CircuitDetailsDataGrids
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents TabControlDetails As TabControl
    Friend WithEvents TabPageConductor As TabPage
    Friend WithEvents TabPagePD As TabPage
    Friend WithEvents TabPageLoad As TabPage
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents SelectSimilarToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabPageCorrectionFactors As TabPage
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents EditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabPageMotor As TabPage
    Friend WithEvents SelectCircuitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabPageVD As TabPage
    Friend WithEvents ToolStripSeparatorArc As ToolStripSeparator
    Friend WithEvents SelectSimilarToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents CableCoresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InstallationMethodToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents KindToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CableTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProtectiveDeviceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SelectFromSchematicToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PrintArcFlashLabelsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshArcFlashCalculationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArcFlashSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TabPageArcFlash As TabPage
    Friend WithEvents ToolStripContainerArcFlash As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonRefreshArcCalcs As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonArcFlashSettings As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonArcLabels As ToolStripButton
    Friend WithEvents DataGridViewArcFlash As DataGridView
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ScrollToSelectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArcFlashStudyLocationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorArcFlashSelectSimilar As ToolStripSeparator
    Friend WithEvents TabPageLoadDensities As TabPage
    Friend WithEvents SelectSimilarDensityNamesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EquipmentTagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BoardLoadTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
End Class
