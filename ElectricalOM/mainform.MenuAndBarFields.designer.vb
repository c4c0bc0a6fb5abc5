Partial Class mainform
    Inherits DevExpress.XtraBars.TabForm

    Friend WithEvents ΚλείσιμοToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CleanMemoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TysoftEasyCertProjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents SplashScreenManager1 As DevExpress.XtraSplashScreen.SplashScreenManager
    Friend WithEvents PDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel
    Friend WithEvents XtraTabbedMdiManager1 As DevExpress.XtraTabbedMdi.XtraTabbedMdiManager
    Friend WithEvents BehaviorManager1 As DevExpress.Utils.Behaviors.BehaviorManager
    Friend WithEvents TabFormControl1 As DevExpress.XtraBars.TabFormControl
    Public WithEvents BarButtonItemNew As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarButtonItemSave As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarButtonItemUndo As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarButtonItemRedo As DevExpress.XtraBars.BarButtonItem
    Public WithEvents BarButtonItemOpen As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarButtonItem2 As DevExpress.XtraBars.BarButtonItem
    Friend WithEvents BarStaticItem1 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents BarHeaderItemPower As DevExpress.XtraBars.BarHeaderItem
    Friend WithEvents BarStaticItem2 As DevExpress.XtraBars.BarStaticItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MaintenanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecreateProtectiveDevicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonitorMemoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaintenanceModeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MobileEOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MobileEOMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents KnowladgebaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Enablenet35FrameworkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As ToolStripSeparator
    Friend WithEvents InstallUKFormsAccessRuntimeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents SelectedToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FastTestToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents ReloadDefaultSymbolsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΕγχειριδιοΧρήσηςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CADPlanDesignAddonManualToolStripMenuItem As ToolStripMenuItem
End Class
