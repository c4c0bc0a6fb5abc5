Partial Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents Allow_NumberOfPointsServedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As ToolStripSeparator
    Friend WithEvents Allow_LiveCSAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Allow_CpcCSAToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents Allow_MaxDisconnectionTimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents Allow_OPDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents Allow_RCDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents Allow_MaxZsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents LockRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AddLimitationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents Limitations As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GeneralLIMitationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents ToolStripButtonLimitations As ToolStripButton
    Friend WithEvents TestVoltage As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents AFDD As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents AutoFillColumnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonInspectionSchedule As ToolStripButton
    Friend WithEvents ToolStripSplitButton1 As ToolStripSplitButton
    Friend WithEvents PrintToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BlankToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents OnlyDesignDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripExcludeSelected As ToolStripButton
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripButtonCleanManualEntries As ToolStripButton
    Public WithEvents ButtonRefresh As ToolStripButton
    Public WithEvents ButtonRefreshAll As ToolStripButton
    Public WithEvents ComboboxDBs As ToolStripComboBox
    Public WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Public WithEvents BandedGridView1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents CircuitEditor As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
End Class
