Partial Class PlanDesign
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripButtonXrefLayers As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemSelectSimilarWithOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonMultiLineStyle As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonMultiLineStyleImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ClipCopyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ClipPasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonRemoveLegend As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ColumnGroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnGroupCircuit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnPoints As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnGroupColor As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSymbolObject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UseLength As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ColumnPlanLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnStartLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnStartDirection As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnEndLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnEndDirection As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnExtraLength As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Csl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnWireObject As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonCableSchedules As System.Windows.Forms.Button
    Friend WithEvents ToolStripButtonImages As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonMultiLineScheduels As System.Windows.Forms.Button
    Friend WithEvents ButtonMultiLinesAll As System.Windows.Forms.Button
    Friend WithEvents InsertVertexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonSymbolsSummary As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents Plan3DToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Plan3DAllFiguresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonFillSpace As Button
    Friend WithEvents ContextMenuStripLegend As ContextMenuStrip
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
End Class
