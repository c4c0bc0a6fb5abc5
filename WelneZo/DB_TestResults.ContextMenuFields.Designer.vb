Partial Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents MoveUpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClearAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents FixCircuitNoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SinglePhaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ThreePhaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents L1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents L2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents L3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents ChangePhaseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents L1ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents L2ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents L3ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents AddObservationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPasteReplace As ToolStripMenuItem
    Friend WithEvents FillDot As ToolStripMenuItem
    Friend WithEvents FillAllDot As ToolStripMenuItem
    Friend WithEvents Observations As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ToolStripButtonOrder As ToolStripButton
    Friend WithEvents ToolStripMenuItemClearTestResults As ToolStripMenuItem
    Friend WithEvents AllowEditToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As ToolStripSeparator
    Friend WithEvents Allow_AllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents Allow_CircuitNoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Allow_DesignationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents Allow_WiringTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Allow_ReferenceMethodToolStripMenuItem As ToolStripMenuItem
End Class
