Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents ConverterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ACToDC3PHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PhACToDC1PhToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator57 As ToolStripSeparator
    Friend WithEvents ToolStripButtonShowSelectedNode As ToolStripButton
    Friend WithEvents ToolStripSeparator58 As ToolStripSeparator
    Friend WithEvents Menu_DCSourceBatteryToolStripMenuItem As ToolStripMenuItem
    Public WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents ToolStripMenuItemBTSMain As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBTSMain3ph As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemBTSMain1Ph As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator59 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator60 As ToolStripSeparator
    Friend WithEvents UpstreamDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator61 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSPD As ToolStripMenuItem
    Friend WithEvents StreetlightingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StreetLighting_3PhToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents StreetLighting_1PhToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BTSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RevitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SyncToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SyncOptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator62 As ToolStripSeparator
    Friend WithEvents ExportResultsToRevitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator63 As ToolStripSeparator
    Friend WithEvents SettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HighlightRevitElementsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DisplayRevitIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator64 As ToolStripSeparator
    Friend WithEvents InstallationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2016ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2017ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2018ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Revit2019ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator65 As ToolStripSeparator
    Friend WithEvents SelectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator66 As ToolStripSeparator
End Class
