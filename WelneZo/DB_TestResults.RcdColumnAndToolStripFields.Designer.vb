Partial Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolTipController1 As DevExpress.Utils.ToolTipController
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripComboBoxStatus As ToolStripComboBox
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents PrintAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As ToolStripSeparator
    Friend WithEvents DesignScheduleSelectedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAllDBDetails As ToolStripButton
    Friend WithEvents ToolStripSeparator32 As ToolStripSeparator
    Friend WithEvents ToolStripButtonR1R2 As ToolStripButton
    Friend WithEvents ToolStripButtonCalcZs As ToolStripButton
    Friend WithEvents TPSPL1L2L3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConvertToSinglePhaseBoardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConvertToThreePhaseBoardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As ToolStripSeparator
    Friend WithEvents CircuitNotTested As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents SelectedRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AllRowsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator34 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator36 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator35 As ToolStripSeparator
    Friend WithEvents RCDCircuitScheduleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As ToolStripSeparator
    Friend WithEvents RCD_BSEN As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents RCD_Type As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents RCD_Rating As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ToolStripSeparator38 As ToolStripSeparator
    Friend WithEvents HideRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Remarks As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents SplitRowTo3x1PhsseToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator
    Friend WithEvents SplitPhasesForAllCircuitsInTheDBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonDBImages As ToolStripButton
    Friend WithEvents ToolStripButtonExportToExcel As ToolStripButton
    Friend WithEvents FillAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FillAllBlankWithNAToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents FillAllBlankWithToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As ToolStripSeparator
    Friend WithEvents FillAllNAWithBlankToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FillAllWithBlankToolStripMenuItem As ToolStripMenuItem
End Class
