Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents BusbarTrunkingSystemToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BTS3phToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BTS1phToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X5ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X7ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X8ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X9ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents X10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΣχηματικάΔιαγράμματαToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MakeAllManualModeLayoutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MakeAllAutoModeLayoutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SwitchesConfigurationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ActiveAutoLayoutModeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator51 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator52 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator53 As ToolStripSeparator
    Friend WithEvents ΑνανέωσηΔιάταξηςΣελίδαςToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripButtonDrawingModeOnEntity As ToolStripButton
    Friend WithEvents BottomToolStripPanel As ToolStripPanel
    Friend WithEvents TopToolStripPanel As ToolStripPanel
    Friend WithEvents RightToolStripPanel As ToolStripPanel
    Friend WithEvents LeftToolStripPanel As ToolStripPanel
    Friend WithEvents ContentPanel As ToolStripContentPanel
    Friend WithEvents ToolStripButtonExportSelected As ToolStripButton
    Friend WithEvents ToolStripSeparator55 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator54 As ToolStripSeparator
    Friend WithEvents ΜέγεθοςΓραμμάτωνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EEOToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ToolStripButtonShowWarnings As ToolStripButton
    Public WithEvents ToolStripComboBoxWarningsType As ElectricalOMCommon.ComboboxNoScrollToolStrip
    Friend WithEvents ToolStripButtonPageBack As ToolStripButton
    Friend WithEvents ToolStripButtonForward As ToolStripButton
    Friend WithEvents ToolStripSeparator56 As ToolStripSeparator
    Friend WithEvents DCSourceToolStripMenuItem As ToolStripMenuItem
End Class
