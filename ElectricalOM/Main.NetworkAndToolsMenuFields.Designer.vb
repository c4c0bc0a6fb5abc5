Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents BoardRatingLabelsSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator87 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator88 As ToolStripSeparator
    Friend WithEvents ClonePredefinedLoadSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2022ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator70 As ToolStripSeparator
    Friend WithEvents ΠτώσηΤάσηςΣταΚυκλώματαΔιανομηςΜεΒάσηΤοΕπίπεδοΥπερφόρτωσηςΤουΜέσουΠροστασίαςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FCFloatingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator89 As ToolStripSeparator
    Friend WithEvents TPNPhToolStripMenuItemFloating As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SPhToolStripMenuItemFloaring As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnknownNetworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Unknown3PhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Unknown1PhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonResizeFigure As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator90 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator91 As ToolStripSeparator
    Friend WithEvents AFDDsNotRequiredToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2023ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SyncActiveProfileToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonExtractWarnings As ToolStripButton
    Friend WithEvents ToolStripContainer3 As ToolStripContainer
    Friend WithEvents ToolStripSeparator92 As ToolStripSeparator
    Friend WithEvents DCtoDCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Inverter1PhToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MultiSelectionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator93 As ToolStripSeparator
    Friend WithEvents AddSpareWaysToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator95 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator94 As ToolStripSeparator
    Friend WithEvents AllowMultisourcesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertJBInbetweenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveJBInbetweenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator96 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BoardWaysLabelEditorToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CableDescriptionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator97 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Revit2024ToolStripMenuItem As ToolStripMenuItem
End Class
