Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator40 As ToolStripSeparator
    Friend WithEvents ToolStripSeparatorSchematicsMenu As ToolStripSeparator
    Public WithEvents ToolStripButtonShowFrame As ToolStripButton
    Friend WithEvents ΕλάχιστεςΔιατομέςΑγωγώνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefaultPDManufacturersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LoadAllowanceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As ToolStripSeparator
    Friend WithEvents ΚόστοςΥλικώνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΥπολογισμοίToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΔιάκρυσηΛειτουργίαςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Public WithEvents ToolStripButtonAutoLayoutMode As ToolStripButton
    Friend WithEvents ToolStripSeparator45 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator46 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDbLyout As ToolStripButton
    Friend WithEvents ToolStripButtonNetworkOverview As ToolStripButton
    Public WithEvents ToolStripMenuItemCalcsUseCurrentLimiting As ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn1 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As DataGridViewTextBoxColumn
    Friend WithEvents SplitContainer5 As SplitContainer
    Friend WithEvents ToolStripWarnings As ToolStrip
    Friend WithEvents ToolStripSeparator48 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator47 As ToolStripSeparator
    Friend WithEvents DataGridViewErrors As DataGridView
    Friend WithEvents ToolStripButtonWarningsCalculations As ToolStripButton
    Friend WithEvents ToolStripButtonWarningsVoltageDrop As ToolStripButton
    Friend WithEvents ToolStripButtonWarningsOther As ToolStripButton
    Friend WithEvents ToolStripSeparator49 As ToolStripSeparator
    Friend WithEvents ToolStripButtonWarningsDiscrimination As ToolStripButton
    Friend WithEvents ToolStripButtonPrintWarnings As ToolStripButton
    Friend WithEvents ToolStripButtonWarningsLoad As ToolStripButton
End Class
