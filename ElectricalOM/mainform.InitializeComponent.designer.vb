Partial Class mainform
    Inherits DevExpress.XtraBars.TabForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(mainform))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.QuickCableCalcToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TysoftEasyCertToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ElectraFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MobileEOMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ELECTRICAL2OMEditionProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MobileEOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.NICEICOnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TysoftEasyCertProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.FastTestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.PDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Dim ToolStripSeparator30 As Object = New System.Windows.Forms.ToolStripSeparator()
        Dim ImportSettingsToolStripMenuItem As Object = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Shortcut1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Shortcut2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Shortcut3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Shortcut4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WindowsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewWindowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CascadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArrangeIconsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ΚλείσιμοΕπιλεγμένουToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CloseAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.CleanMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActivateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.GARVAVIKWebSiteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.MaintenanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RecreateProtectiveDevicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.Enablenet35FrameworkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.InstallUKFormsAccessRuntimeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReloadDefaultSymbolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.SafeModeOpeningToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PurgeFiguresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FixMirroredLabelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.UpdateDevicesOnTheActiveProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MaintenanceModeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonitorMemoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrainingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ΒοήθειαToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ΕγχειριδιοΧρήσηςToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CADPlanDesignAddonManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UKFormsManualItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.KnowladgebaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.OpenToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.SaveToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel6 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton21 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton22 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton23 = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStripTabs = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ΕπικάλυψηToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.ΕμφάνισηΣεΠαράθεσηToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ΕμφάνισηΣεΣτοίβαToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ΚλείσιμοToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplashScreenManager1 = New DevExpress.XtraSplashScreen.SplashScreenManager(Me, GetType(WaitForm1), False, False)
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        Me.XtraTabbedMdiManager1 = New DevExpress.XtraTabbedMdi.XtraTabbedMdiManager(Me.components)
        Me.BehaviorManager1 = New DevExpress.Utils.Behaviors.BehaviorManager(Me.components)
        Me.TabFormControl1 = New DevExpress.XtraBars.TabFormControl()
        Me.BarButtonItemOpen = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemNew = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemSave = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemUndo = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItemRedo = New DevExpress.XtraBars.BarButtonItem()
        Me.BarButtonItem2 = New DevExpress.XtraBars.BarButtonItem()
        Me.BarStaticItem1 = New DevExpress.XtraBars.BarStaticItem()
        Me.BarHeaderItemPower = New DevExpress.XtraBars.BarHeaderItem()
        Me.BarStaticItem2 = New DevExpress.XtraBars.BarStaticItem()
        Me.MenuStrip.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStripTabs.SuspendLayout()
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TabFormControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip
        '
        Me.ToolTip.AutomaticDelay = 250
        Me.ToolTip.AutoPopDelay = 250
        Me.ToolTip.InitialDelay = 250
        Me.ToolTip.ReshowDelay = 50
        '
        'MenuStrip
        '
        Me.MenuStrip.BackColor = System.Drawing.Color.DarkGray
        Me.MenuStrip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.WindowsMenu, Me.SupportToolStripMenuItem, Me.HelpMenu, Me.TrainingToolStripMenuItem})
        resources.ApplyResources(Me.MenuStrip, "MenuStrip")
        Me.MenuStrip.MdiWindowListItem = Me.WindowsMenu
        Me.MenuStrip.Name = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewFileToolStripMenuItem, Me.OpenFileToolStripMenuItem, Me.CloseToolStripMenuItem, Me.ToolStripSeparator3, Me.SaveFileToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ToolStripSeparator5, Me.QuickCableCalcToolStripMenuItem, Me.ToolStripSeparator29, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem, Me.ToolStripSeparator4, Me.Shortcut1, Me.Shortcut2, Me.Shortcut3, Me.Shortcut4, Me.ToolStripSeparator6, Me.ExitToolStripMenuItem})
        resources.ApplyResources(Me.FileMenu, "FileMenu")
        Me.FileMenu.Name = "FileMenu"
        '
        'NewFileToolStripMenuItem
        '
        resources.ApplyResources(Me.NewFileToolStripMenuItem, "NewFileToolStripMenuItem")
        Me.NewFileToolStripMenuItem.Name = "NewFileToolStripMenuItem"
        '
        'OpenFileToolStripMenuItem
        '
        resources.ApplyResources(Me.OpenFileToolStripMenuItem, "OpenFileToolStripMenuItem")
        Me.OpenFileToolStripMenuItem.Name = "OpenFileToolStripMenuItem"
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        resources.ApplyResources(Me.CloseToolStripMenuItem, "CloseToolStripMenuItem")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'SaveFileToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveFileToolStripMenuItem, "SaveFileToolStripMenuItem")
        Me.SaveFileToolStripMenuItem.Name = "SaveFileToolStripMenuItem"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        resources.ApplyResources(Me.SaveAsToolStripMenuItem, "SaveAsToolStripMenuItem")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'QuickCableCalcToolStripMenuItem
        '
        Me.QuickCableCalcToolStripMenuItem.Name = "QuickCableCalcToolStripMenuItem"
        resources.ApplyResources(Me.QuickCableCalcToolStripMenuItem, "QuickCableCalcToolStripMenuItem")
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        resources.ApplyResources(Me.ToolStripSeparator29, "ToolStripSeparator29")
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TysoftEasyCertToolStripMenuItem, Me.ElectraFormToolStripMenuItem, Me.MobileEOMToolStripMenuItem1})
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        resources.ApplyResources(Me.ExportToolStripMenuItem, "ExportToolStripMenuItem")
        '
        'TysoftEasyCertToolStripMenuItem
        '
        Me.TysoftEasyCertToolStripMenuItem.Name = "TysoftEasyCertToolStripMenuItem"
        resources.ApplyResources(Me.TysoftEasyCertToolStripMenuItem, "TysoftEasyCertToolStripMenuItem")
        '
        'ElectraFormToolStripMenuItem
        '
        Me.ElectraFormToolStripMenuItem.Name = "ElectraFormToolStripMenuItem"
        resources.ApplyResources(Me.ElectraFormToolStripMenuItem, "ElectraFormToolStripMenuItem")
        '
        'MobileEOMToolStripMenuItem1
        '
        Me.MobileEOMToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllToolStripMenuItem, Me.ToolStripSeparator24, Me.SelectedToolStripMenuItem})
        Me.MobileEOMToolStripMenuItem1.Name = "MobileEOMToolStripMenuItem1"
        resources.ApplyResources(Me.MobileEOMToolStripMenuItem1, "MobileEOMToolStripMenuItem1")
        '
        'AllToolStripMenuItem
        '
        Me.AllToolStripMenuItem.Name = "AllToolStripMenuItem"
        resources.ApplyResources(Me.AllToolStripMenuItem, "AllToolStripMenuItem")
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        resources.ApplyResources(Me.ToolStripSeparator24, "ToolStripSeparator24")
        '
        'SelectedToolStripMenuItem
        '
        Me.SelectedToolStripMenuItem.Name = "SelectedToolStripMenuItem"
        resources.ApplyResources(Me.SelectedToolStripMenuItem, "SelectedToolStripMenuItem")
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ELECTRICAL2OMEditionProjectToolStripMenuItem, Me.MobileEOMToolStripMenuItem, Me.ToolStripSeparator20, Me.NICEICOnlineToolStripMenuItem, Me.TysoftEasyCertProjectToolStripMenuItem, Me.ToolStripSeparator18, Me.FastTestToolStripMenuItem, Me.ToolStripSeparator25, Me.PDToolStripMenuItem})
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        resources.ApplyResources(Me.ImportToolStripMenuItem, "ImportToolStripMenuItem")
        '
        'ELECTRICAL2OMEditionProjectToolStripMenuItem
        '
        Me.ELECTRICAL2OMEditionProjectToolStripMenuItem.Name = "ELECTRICAL2OMEditionProjectToolStripMenuItem"
        resources.ApplyResources(Me.ELECTRICAL2OMEditionProjectToolStripMenuItem, "ELECTRICAL2OMEditionProjectToolStripMenuItem")
        '
        'MobileEOMToolStripMenuItem
        '
        Me.MobileEOMToolStripMenuItem.Name = "MobileEOMToolStripMenuItem"
        resources.ApplyResources(Me.MobileEOMToolStripMenuItem, "MobileEOMToolStripMenuItem")
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        resources.ApplyResources(Me.ToolStripSeparator20, "ToolStripSeparator20")
        '
        'NICEICOnlineToolStripMenuItem
        '
        Me.NICEICOnlineToolStripMenuItem.Name = "NICEICOnlineToolStripMenuItem"
        resources.ApplyResources(Me.NICEICOnlineToolStripMenuItem, "NICEICOnlineToolStripMenuItem")
        '
        'TysoftEasyCertProjectToolStripMenuItem
        '
        Me.TysoftEasyCertProjectToolStripMenuItem.Name = "TysoftEasyCertProjectToolStripMenuItem"
        resources.ApplyResources(Me.TysoftEasyCertProjectToolStripMenuItem, "TysoftEasyCertProjectToolStripMenuItem")
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        resources.ApplyResources(Me.ToolStripSeparator18, "ToolStripSeparator18")
        '
        'FastTestToolStripMenuItem
        '
        Me.FastTestToolStripMenuItem.Name = "FastTestToolStripMenuItem"
        resources.ApplyResources(Me.FastTestToolStripMenuItem, "FastTestToolStripMenuItem")
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        resources.ApplyResources(Me.ToolStripSeparator25, "ToolStripSeparator25")
        '
        'PDToolStripMenuItem
        '
        Me.PDToolStripMenuItem.Name = "PDToolStripMenuItem"
        resources.ApplyResources(Me.PDToolStripMenuItem, "PDToolStripMenuItem")
        '
        'ToolStripSeparator30
        '
        ToolStripSeparator30.Name = "ToolStripSeparator30"
        resources.ApplyResources(ToolStripSeparator30, "ToolStripSeparator30")
        '
        'ImportSettingsToolStripMenuItem
        '
        ImportSettingsToolStripMenuItem.Name = "ImportSettingsToolStripMenuItem"
        resources.ApplyResources(ImportSettingsToolStripMenuItem, "ImportSettingsToolStripMenuItem")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'Shortcut1
        '
        Me.Shortcut1.AutoToolTip = True
        resources.ApplyResources(Me.Shortcut1, "Shortcut1")
        Me.Shortcut1.Name = "Shortcut1"
        '
        'Shortcut2
        '
        Me.Shortcut2.AutoToolTip = True
        resources.ApplyResources(Me.Shortcut2, "Shortcut2")
        Me.Shortcut2.Name = "Shortcut2"
        '
        'Shortcut3
        '
        Me.Shortcut3.AutoToolTip = True
        resources.ApplyResources(Me.Shortcut3, "Shortcut3")
        Me.Shortcut3.Name = "Shortcut3"
        '
        'Shortcut4
        '
        Me.Shortcut4.AutoToolTip = True
        resources.ApplyResources(Me.Shortcut4, "Shortcut4")
        Me.Shortcut4.Name = "Shortcut4"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        resources.ApplyResources(Me.ExitToolStripMenuItem, "ExitToolStripMenuItem")
        '
        'WindowsMenu
        '
        resources.ApplyResources(Me.WindowsMenu, "WindowsMenu")
        Me.WindowsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewWindowToolStripMenuItem, Me.CascadeToolStripMenuItem, Me.TileVerticalToolStripMenuItem, Me.TileHorizontalToolStripMenuItem, Me.ArrangeIconsToolStripMenuItem, Me.ToolStripSeparator2, Me.ΚλείσιμοΕπιλεγμένουToolStripMenuItem, Me.CloseAllToolStripMenuItem, Me.ToolStripSeparator17, Me.CleanMemoryToolStripMenuItem})
        Me.WindowsMenu.MergeIndex = _recent_projects_count
        Me.WindowsMenu.Name = "WindowsMenu"
        '
        'NewWindowToolStripMenuItem
        '
        Me.NewWindowToolStripMenuItem.Name = "NewWindowToolStripMenuItem"
        resources.ApplyResources(Me.NewWindowToolStripMenuItem, "NewWindowToolStripMenuItem")
        '
        'CascadeToolStripMenuItem
        '
        resources.ApplyResources(Me.CascadeToolStripMenuItem, "CascadeToolStripMenuItem")
        Me.CascadeToolStripMenuItem.Name = "CascadeToolStripMenuItem"
        '
        'TileVerticalToolStripMenuItem
        '
        resources.ApplyResources(Me.TileVerticalToolStripMenuItem, "TileVerticalToolStripMenuItem")
        Me.TileVerticalToolStripMenuItem.Name = "TileVerticalToolStripMenuItem"
        '
        'TileHorizontalToolStripMenuItem
        '
        resources.ApplyResources(Me.TileHorizontalToolStripMenuItem, "TileHorizontalToolStripMenuItem")
        Me.TileHorizontalToolStripMenuItem.Name = "TileHorizontalToolStripMenuItem"
        '
        'ArrangeIconsToolStripMenuItem
        '
        Me.ArrangeIconsToolStripMenuItem.Name = "ArrangeIconsToolStripMenuItem"
        resources.ApplyResources(Me.ArrangeIconsToolStripMenuItem, "ArrangeIconsToolStripMenuItem")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ΚλείσιμοΕπιλεγμένουToolStripMenuItem
        '
        Me.ΚλείσιμοΕπιλεγμένουToolStripMenuItem.Name = "ΚλείσιμοΕπιλεγμένουToolStripMenuItem"
        resources.ApplyResources(Me.ΚλείσιμοΕπιλεγμένουToolStripMenuItem, "ΚλείσιμοΕπιλεγμένουToolStripMenuItem")
        '
        'CloseAllToolStripMenuItem
        '
        Me.CloseAllToolStripMenuItem.Name = "CloseAllToolStripMenuItem"
        resources.ApplyResources(Me.CloseAllToolStripMenuItem, "CloseAllToolStripMenuItem")
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        resources.ApplyResources(Me.ToolStripSeparator17, "ToolStripSeparator17")
        '
        'CleanMemoryToolStripMenuItem
        '
        Me.CleanMemoryToolStripMenuItem.Name = "CleanMemoryToolStripMenuItem"
        resources.ApplyResources(Me.CleanMemoryToolStripMenuItem, "CleanMemoryToolStripMenuItem")
        '
        'SupportToolStripMenuItem
        '
        Me.SupportToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActivateToolStripMenuItem, Me.ToolStripSeparator13, Me.UpdateToolStripMenuItem, Me.ToolStripSeparator14, Me.GARVAVIKWebSiteToolStripMenuItem1, Me.ToolStripSeparator19, Me.MaintenanceToolStripMenuItem})
        Me.SupportToolStripMenuItem.MergeIndex = 11
        Me.SupportToolStripMenuItem.Name = "SupportToolStripMenuItem"
        resources.ApplyResources(Me.SupportToolStripMenuItem, "SupportToolStripMenuItem")
        '
        'ActivateToolStripMenuItem
        '
        resources.ApplyResources(Me.ActivateToolStripMenuItem, "ActivateToolStripMenuItem")
        Me.ActivateToolStripMenuItem.Name = "ActivateToolStripMenuItem"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        resources.ApplyResources(Me.ToolStripSeparator13, "ToolStripSeparator13")
        '
        'UpdateToolStripMenuItem
        '
        resources.ApplyResources(Me.UpdateToolStripMenuItem, "UpdateToolStripMenuItem")
        Me.UpdateToolStripMenuItem.Name = "UpdateToolStripMenuItem"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        resources.ApplyResources(Me.ToolStripSeparator14, "ToolStripSeparator14")
        '
        'GARVAVIKWebSiteToolStripMenuItem1
        '
        resources.ApplyResources(Me.GARVAVIKWebSiteToolStripMenuItem1, "GARVAVIKWebSiteToolStripMenuItem1")
        Me.GARVAVIKWebSiteToolStripMenuItem1.Name = "GARVAVIKWebSiteToolStripMenuItem1"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        resources.ApplyResources(Me.ToolStripSeparator19, "ToolStripSeparator19")
        '
        'MaintenanceToolStripMenuItem
        '
        Me.MaintenanceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RecreateProtectiveDevicesToolStripMenuItem, Me.ToolStripSeparator22, Me.Enablenet35FrameworkToolStripMenuItem, Me.ToolStripSeparator23, Me.InstallUKFormsAccessRuntimeToolStripMenuItem, Me.ToolStripSeparator26, Me.ReloadDefaultSymbolsToolStripMenuItem, Me.ToolStripSeparator27, Me.SafeModeOpeningToolStripMenuItem, Me.PurgeFiguresToolStripMenuItem, Me.FixMirroredLabelsToolStripMenuItem, Me.ToolStripSeparator28, Me.UpdateDevicesOnTheActiveProjectToolStripMenuItem, Me.MaintenanceModeToolStripMenuItem, Me.MonitorMemoryToolStripMenuItem})
        Me.MaintenanceToolStripMenuItem.Name = "MaintenanceToolStripMenuItem"
        resources.ApplyResources(Me.MaintenanceToolStripMenuItem, "MaintenanceToolStripMenuItem")
        '
        'RecreateProtectiveDevicesToolStripMenuItem
        '
        Me.RecreateProtectiveDevicesToolStripMenuItem.Name = "RecreateProtectiveDevicesToolStripMenuItem"
        resources.ApplyResources(Me.RecreateProtectiveDevicesToolStripMenuItem, "RecreateProtectiveDevicesToolStripMenuItem")
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        resources.ApplyResources(Me.ToolStripSeparator22, "ToolStripSeparator22")
        '
        'Enablenet35FrameworkToolStripMenuItem
        '
        Me.Enablenet35FrameworkToolStripMenuItem.Name = "Enablenet35FrameworkToolStripMenuItem"
        resources.ApplyResources(Me.Enablenet35FrameworkToolStripMenuItem, "Enablenet35FrameworkToolStripMenuItem")
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        resources.ApplyResources(Me.ToolStripSeparator23, "ToolStripSeparator23")
        '
        'InstallUKFormsAccessRuntimeToolStripMenuItem
        '
        Me.InstallUKFormsAccessRuntimeToolStripMenuItem.Name = "InstallUKFormsAccessRuntimeToolStripMenuItem"
        resources.ApplyResources(Me.InstallUKFormsAccessRuntimeToolStripMenuItem, "InstallUKFormsAccessRuntimeToolStripMenuItem")
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        resources.ApplyResources(Me.ToolStripSeparator26, "ToolStripSeparator26")
        '
        'ReloadDefaultSymbolsToolStripMenuItem
        '
        Me.ReloadDefaultSymbolsToolStripMenuItem.Name = "ReloadDefaultSymbolsToolStripMenuItem"
        resources.ApplyResources(Me.ReloadDefaultSymbolsToolStripMenuItem, "ReloadDefaultSymbolsToolStripMenuItem")
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        resources.ApplyResources(Me.ToolStripSeparator27, "ToolStripSeparator27")
        '
        'SafeModeOpeningToolStripMenuItem
        '
        Me.SafeModeOpeningToolStripMenuItem.CheckOnClick = True
        Me.SafeModeOpeningToolStripMenuItem.Name = "SafeModeOpeningToolStripMenuItem"
        resources.ApplyResources(Me.SafeModeOpeningToolStripMenuItem, "SafeModeOpeningToolStripMenuItem")
        '
        'PurgeFiguresToolStripMenuItem
        '
        Me.PurgeFiguresToolStripMenuItem.Name = "PurgeFiguresToolStripMenuItem"
        resources.ApplyResources(Me.PurgeFiguresToolStripMenuItem, "PurgeFiguresToolStripMenuItem")
        '
        'FixMirroredLabelsToolStripMenuItem
        '
        Me.FixMirroredLabelsToolStripMenuItem.Name = "FixMirroredLabelsToolStripMenuItem"
        resources.ApplyResources(Me.FixMirroredLabelsToolStripMenuItem, "FixMirroredLabelsToolStripMenuItem")
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        resources.ApplyResources(Me.ToolStripSeparator28, "ToolStripSeparator28")
        '
        'UpdateDevicesOnTheActiveProjectToolStripMenuItem
        '
        Me.UpdateDevicesOnTheActiveProjectToolStripMenuItem.Name = "UpdateDevicesOnTheActiveProjectToolStripMenuItem"
        resources.ApplyResources(Me.UpdateDevicesOnTheActiveProjectToolStripMenuItem, "UpdateDevicesOnTheActiveProjectToolStripMenuItem")
        '
        'MaintenanceModeToolStripMenuItem
        '
        Me.MaintenanceModeToolStripMenuItem.CheckOnClick = True
        Me.MaintenanceModeToolStripMenuItem.Name = "MaintenanceModeToolStripMenuItem"
        resources.ApplyResources(Me.MaintenanceModeToolStripMenuItem, "MaintenanceModeToolStripMenuItem")
        '
        'MonitorMemoryToolStripMenuItem
        '
        Me.MonitorMemoryToolStripMenuItem.CheckOnClick = True
        Me.MonitorMemoryToolStripMenuItem.Name = "MonitorMemoryToolStripMenuItem"
        resources.ApplyResources(Me.MonitorMemoryToolStripMenuItem, "MonitorMemoryToolStripMenuItem")
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ΒοήθειαToolStripMenuItem, Me.ΕγχειριδιοΧρήσηςToolStripMenuItem, Me.CADPlanDesignAddonManualToolStripMenuItem, Me.UKFormsManualItem, Me.ToolStripSeparator8, Me.KnowladgebaseToolStripMenuItem, Me.ToolStripSeparator21, Me.AboutToolStripMenuItem})
        Me.HelpMenu.MergeIndex = 12
        Me.HelpMenu.Name = "HelpMenu"
        resources.ApplyResources(Me.HelpMenu, "HelpMenu")
        '
        'TrainingToolStripMenuItem
        '
        Me.TrainingToolStripMenuItem.MergeIndex = 13
        Me.TrainingToolStripMenuItem.Name = "TrainingToolStripMenuItem"
        Me.TrainingToolStripMenuItem.Text = "Training"
        Me.TrainingToolStripMenuItem.Visible = False
        '
        'ΒοήθειαToolStripMenuItem
        '
        Me.ΒοήθειαToolStripMenuItem.Name = "ΒοήθειαToolStripMenuItem"
        resources.ApplyResources(Me.ΒοήθειαToolStripMenuItem, "ΒοήθειαToolStripMenuItem")
        '
        'ΕγχειριδιοΧρήσηςToolStripMenuItem
        '
        Me.ΕγχειριδιοΧρήσηςToolStripMenuItem.Name = "ΕγχειριδιοΧρήσηςToolStripMenuItem"
        resources.ApplyResources(Me.ΕγχειριδιοΧρήσηςToolStripMenuItem, "ΕγχειριδιοΧρήσηςToolStripMenuItem")
        '
        'CADPlanDesignAddonManualToolStripMenuItem
        '
        Me.CADPlanDesignAddonManualToolStripMenuItem.Name = "CADPlanDesignAddonManualToolStripMenuItem"
        resources.ApplyResources(Me.CADPlanDesignAddonManualToolStripMenuItem, "CADPlanDesignAddonManualToolStripMenuItem")
        '
        'UKFormsManualItem
        '
        Me.UKFormsManualItem.Name = "UKFormsManualItem"
        resources.ApplyResources(Me.UKFormsManualItem, "UKFormsManualItem")
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'KnowladgebaseToolStripMenuItem
        '
        Me.KnowladgebaseToolStripMenuItem.Name = "KnowladgebaseToolStripMenuItem"
        resources.ApplyResources(Me.KnowladgebaseToolStripMenuItem, "KnowladgebaseToolStripMenuItem")
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        resources.ApplyResources(Me.ToolStripSeparator21, "ToolStripSeparator21")
        '
        'AboutToolStripMenuItem
        '
        resources.ApplyResources(Me.AboutToolStripMenuItem, "AboutToolStripMenuItem")
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        '
        'NewToolStripButton
        '
        Me.NewToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.NewToolStripButton, "NewToolStripButton")
        Me.NewToolStripButton.Name = "NewToolStripButton"
        '
        'OpenToolStripButton
        '
        Me.OpenToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.OpenToolStripButton, "OpenToolStripButton")
        Me.OpenToolStripButton.Name = "OpenToolStripButton"
        '
        'SaveToolStripButton
        '
        Me.SaveToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.SaveToolStripButton, "SaveToolStripButton")
        Me.SaveToolStripButton.Name = "SaveToolStripButton"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripButton, Me.OpenToolStripButton, Me.SaveToolStripButton, Me.ToolStripSeparator1, Me.HelpToolStripButton})
        resources.ApplyResources(Me.ToolStrip, "ToolStrip")
        Me.ToolStrip.Name = "ToolStrip"
        '
        'Timer1
        '
        Me.Timer1.Interval = 600000
        '
        'ToolTip1
        '
        Me.ToolTip1.AutomaticDelay = 250
        Me.ToolTip1.AutoPopDelay = 250
        Me.ToolTip1.InitialDelay = 250
        Me.ToolTip1.ReshowDelay = 50
        '
        'BottomToolStripPanel
        '
        resources.ApplyResources(Me.BottomToolStripPanel, "BottomToolStripPanel")
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        '
        'TopToolStripPanel
        '
        resources.ApplyResources(Me.TopToolStripPanel, "TopToolStripPanel")
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        '
        'RightToolStripPanel
        '
        resources.ApplyResources(Me.RightToolStripPanel, "RightToolStripPanel")
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        '
        'LeftToolStripPanel
        '
        resources.ApplyResources(Me.LeftToolStripPanel, "LeftToolStripPanel")
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        '
        'ContentPanel
        '
        resources.ApplyResources(Me.ContentPanel, "ContentPanel")
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton11, Me.ToolStripButton12, Me.ToolStripButton13})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Stretch = True
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton11, "ToolStripButton11")
        Me.ToolStripButton11.Name = "ToolStripButton11"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton12, "ToolStripButton12")
        Me.ToolStripButton12.Name = "ToolStripButton12"
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton13, "ToolStripButton13")
        Me.ToolStripButton13.Name = "ToolStripButton13"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.AllowDrop = True
        Me.ToolStrip1.AllowMerge = False
        Me.ToolStrip1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 16)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel2, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripSeparator7, Me.ToolStripLabel3, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator9, Me.ToolStripLabel1, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripButton8, Me.ToolStripButton9, Me.ToolStripButton10})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip1.Stretch = True
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        resources.ApplyResources(Me.ToolStripLabel2, "ToolStripLabel2")
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton1, "ToolStripButton1")
        Me.ToolStripButton1.Name = "ToolStripButton1"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton2, "ToolStripButton2")
        Me.ToolStripButton2.Name = "ToolStripButton2"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        resources.ApplyResources(Me.ToolStripLabel3, "ToolStripLabel3")
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton3, "ToolStripButton3")
        Me.ToolStripButton3.Name = "ToolStripButton3"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton4, "ToolStripButton4")
        Me.ToolStripButton4.Name = "ToolStripButton4"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton5, "ToolStripButton5")
        Me.ToolStripButton5.Name = "ToolStripButton5"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        resources.ApplyResources(Me.ToolStripLabel1, "ToolStripLabel1")
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton6, "ToolStripButton6")
        Me.ToolStripButton6.Name = "ToolStripButton6"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton7, "ToolStripButton7")
        Me.ToolStripButton7.Name = "ToolStripButton7"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton8, "ToolStripButton8")
        Me.ToolStripButton8.Name = "ToolStripButton8"
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton9, "ToolStripButton9")
        Me.ToolStripButton9.Name = "ToolStripButton9"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton10, "ToolStripButton10")
        Me.ToolStripButton10.Name = "ToolStripButton10"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AllowDrop = True
        Me.ToolStrip3.AllowMerge = False
        Me.ToolStrip3.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ToolStrip3, "ToolStrip3")
        Me.ToolStrip3.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(24, 16)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel4, Me.ToolStripButton14, Me.ToolStripButton15, Me.ToolStripSeparator10, Me.ToolStripLabel5, Me.ToolStripButton16, Me.ToolStripButton17, Me.ToolStripButton18, Me.ToolStripSeparator11, Me.ToolStripLabel6, Me.ToolStripButton19, Me.ToolStripButton20, Me.ToolStripButton21, Me.ToolStripButton22, Me.ToolStripButton23})
        Me.ToolStrip3.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.ToolStrip3.Stretch = True
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        resources.ApplyResources(Me.ToolStripLabel4, "ToolStripLabel4")
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton14, "ToolStripButton14")
        Me.ToolStripButton14.Name = "ToolStripButton14"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton15, "ToolStripButton15")
        Me.ToolStripButton15.Name = "ToolStripButton15"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        resources.ApplyResources(Me.ToolStripLabel5, "ToolStripLabel5")
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton16, "ToolStripButton16")
        Me.ToolStripButton16.Name = "ToolStripButton16"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton17, "ToolStripButton17")
        Me.ToolStripButton17.Name = "ToolStripButton17"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton18, "ToolStripButton18")
        Me.ToolStripButton18.Name = "ToolStripButton18"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        resources.ApplyResources(Me.ToolStripSeparator11, "ToolStripSeparator11")
        '
        'ToolStripLabel6
        '
        Me.ToolStripLabel6.Name = "ToolStripLabel6"
        resources.ApplyResources(Me.ToolStripLabel6, "ToolStripLabel6")
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton19, "ToolStripButton19")
        Me.ToolStripButton19.Name = "ToolStripButton19"
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton20, "ToolStripButton20")
        Me.ToolStripButton20.Name = "ToolStripButton20"
        '
        'ToolStripButton21
        '
        Me.ToolStripButton21.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton21, "ToolStripButton21")
        Me.ToolStripButton21.Name = "ToolStripButton21"
        '
        'ToolStripButton22
        '
        Me.ToolStripButton22.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton22, "ToolStripButton22")
        Me.ToolStripButton22.Name = "ToolStripButton22"
        '
        'ToolStripButton23
        '
        Me.ToolStripButton23.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButton23, "ToolStripButton23")
        Me.ToolStripButton23.Name = "ToolStripButton23"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'ContextMenuStripTabs
        '
        Me.ContextMenuStripTabs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.ToolStripSeparator15, Me.ΕπικάλυψηToolStripMenuItem, Me.ToolStripSeparator16, Me.ΕμφάνισηΣεΠαράθεσηToolStripMenuItem, Me.ΕμφάνισηΣεΣτοίβαToolStripMenuItem, Me.ToolStripSeparator12, Me.ΚλείσιμοToolStripMenuItem})
        Me.ContextMenuStripTabs.Name = "ContextMenuStripTabs"
        resources.ApplyResources(Me.ContextMenuStripTabs, "ContextMenuStripTabs")
        '
        'NewToolStripMenuItem
        '
        resources.ApplyResources(Me.NewToolStripMenuItem, "NewToolStripMenuItem")
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'ΕπικάλυψηToolStripMenuItem
        '
        Me.ΕπικάλυψηToolStripMenuItem.Name = "ΕπικάλυψηToolStripMenuItem"
        resources.ApplyResources(Me.ΕπικάλυψηToolStripMenuItem, "ΕπικάλυψηToolStripMenuItem")
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        resources.ApplyResources(Me.ToolStripSeparator16, "ToolStripSeparator16")
        '
        'ΕμφάνισηΣεΠαράθεσηToolStripMenuItem
        '
        Me.ΕμφάνισηΣεΠαράθεσηToolStripMenuItem.Name = "ΕμφάνισηΣεΠαράθεσηToolStripMenuItem"
        resources.ApplyResources(Me.ΕμφάνισηΣεΠαράθεσηToolStripMenuItem, "ΕμφάνισηΣεΠαράθεσηToolStripMenuItem")
        '
        'ΕμφάνισηΣεΣτοίβαToolStripMenuItem
        '
        Me.ΕμφάνισηΣεΣτοίβαToolStripMenuItem.Name = "ΕμφάνισηΣεΣτοίβαToolStripMenuItem"
        resources.ApplyResources(Me.ΕμφάνισηΣεΣτοίβαToolStripMenuItem, "ΕμφάνισηΣεΣτοίβαToolStripMenuItem")
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        resources.ApplyResources(Me.ToolStripSeparator12, "ToolStripSeparator12")
        '
        'ΚλείσιμοToolStripMenuItem
        '
        Me.ΚλείσιμοToolStripMenuItem.Name = "ΚλείσιμοToolStripMenuItem"
        resources.ApplyResources(Me.ΚλείσιμοToolStripMenuItem, "ΚλείσιμοToolStripMenuItem")
        '
        'SplashScreenManager1
        '
        Me.SplashScreenManager1.ClosingDelay = 500
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "DevExpress Style"
        '
        'XtraTabbedMdiManager1
        '
        Me.XtraTabbedMdiManager1.ClosePageButtonShowMode = DevExpress.XtraTab.ClosePageButtonShowMode.InActiveTabPageHeader
        Me.XtraTabbedMdiManager1.CloseTabOnMiddleClick = DevExpress.XtraTabbedMdi.CloseTabOnMiddleClick.OnMouseUp
        Me.XtraTabbedMdiManager1.FloatOnDoubleClick = DevExpress.Utils.DefaultBoolean.[True]
        Me.XtraTabbedMdiManager1.FloatOnDrag = DevExpress.Utils.DefaultBoolean.[False]
        Me.XtraTabbedMdiManager1.MdiParent = Me
        '
        'TabFormControl1
        '
        Me.TabFormControl1.AllowMoveTabs = False
        Me.TabFormControl1.AllowMoveTabsToOuterForm = False
        Me.TabFormControl1.AllowTabAnimation = False
        Me.TabFormControl1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.BarButtonItemOpen, Me.BarButtonItemNew, Me.BarButtonItemSave, Me.BarButtonItemUndo, Me.BarButtonItemRedo, Me.BarButtonItem2, Me.BarStaticItem1, Me.BarHeaderItemPower, Me.BarStaticItem2})
        resources.ApplyResources(Me.TabFormControl1, "TabFormControl1")
        Me.TabFormControl1.MaxTabWidth = 0
        Me.TabFormControl1.Name = "TabFormControl1"
        Me.TabFormControl1.ShowAddPageButton = False
        Me.TabFormControl1.ShowTabCloseButtons = False
        Me.TabFormControl1.ShowTabsInTitleBar = DevExpress.XtraBars.ShowTabsInTitleBar.[Default]
        Me.TabFormControl1.TabForm = Me
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarStaticItem2)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItemNew)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItemOpen)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItemSave)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItem2)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItemUndo)
        Me.TabFormControl1.TabLeftItemLinks.Add(Me.BarButtonItemRedo)
        Me.TabFormControl1.TabRightItemLinks.Add(Me.BarStaticItem1)
        Me.TabFormControl1.TabRightItemLinks.Add(Me.BarHeaderItemPower)
        Me.TabFormControl1.TabStop = False
        '
        'BarButtonItemOpen
        '
        resources.ApplyResources(Me.BarButtonItemOpen, "BarButtonItemOpen")
        Me.BarButtonItemOpen.Id = 0
        Me.BarButtonItemOpen.ImageOptions.Image = CType(resources.GetObject("BarButtonItemOpen.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemOpen.Name = "BarButtonItemOpen"
        '
        'BarButtonItemNew
        '
        resources.ApplyResources(Me.BarButtonItemNew, "BarButtonItemNew")
        Me.BarButtonItemNew.Id = 0
        Me.BarButtonItemNew.ImageOptions.Image = CType(resources.GetObject("BarButtonItemNew.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemNew.Name = "BarButtonItemNew"
        '
        'BarButtonItemSave
        '
        resources.ApplyResources(Me.BarButtonItemSave, "BarButtonItemSave")
        Me.BarButtonItemSave.Id = 0
        Me.BarButtonItemSave.ImageOptions.Image = CType(resources.GetObject("BarButtonItemSave.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemSave.Name = "BarButtonItemSave"
        '
        'BarButtonItemUndo
        '
        resources.ApplyResources(Me.BarButtonItemUndo, "BarButtonItemUndo")
        Me.BarButtonItemUndo.Enabled = False
        Me.BarButtonItemUndo.Id = 3
        Me.BarButtonItemUndo.ImageOptions.Image = CType(resources.GetObject("BarButtonItemUndo.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemUndo.Name = "BarButtonItemUndo"
        '
        'BarButtonItemRedo
        '
        resources.ApplyResources(Me.BarButtonItemRedo, "BarButtonItemRedo")
        Me.BarButtonItemRedo.Enabled = False
        Me.BarButtonItemRedo.Id = 4
        Me.BarButtonItemRedo.ImageOptions.Image = CType(resources.GetObject("BarButtonItemRedo.ImageOptions.Image"), System.Drawing.Image)
        Me.BarButtonItemRedo.Name = "BarButtonItemRedo"
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Enabled = False
        Me.BarButtonItem2.Id = 0
        Me.BarButtonItem2.Name = "BarButtonItem2"
        '
        'BarStaticItem1
        '
        Me.BarStaticItem1.Id = 2
        Me.BarStaticItem1.ImageOptions.Image = CType(resources.GetObject("BarStaticItem1.ImageOptions.Image"), System.Drawing.Image)
        Me.BarStaticItem1.Name = "BarStaticItem1"
        Me.BarStaticItem1.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionGlyph
        Me.BarStaticItem1.TextAlignment = System.Drawing.StringAlignment.Far
        '
        'BarHeaderItemPower
        '
        Me.BarHeaderItemPower.Id = 0
        Me.BarHeaderItemPower.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[True]
        Me.BarHeaderItemPower.ImageOptions.Image = CType(resources.GetObject("BarHeaderItemPower.ImageOptions.Image"), System.Drawing.Image)
        Me.BarHeaderItemPower.Name = "BarHeaderItemPower"
        '
        'BarStaticItem2
        '
        resources.ApplyResources(Me.BarStaticItem2, "BarStaticItem2")
        Me.BarStaticItem2.Id = 0
        Me.BarStaticItem2.ImageOptions.AllowGlyphSkinning = DevExpress.Utils.DefaultBoolean.[False]
        Me.BarStaticItem2.ImageOptions.Image = CType(resources.GetObject("BarStaticItem2.ImageOptions.Image"), System.Drawing.Image)
        Me.BarStaticItem2.Name = "BarStaticItem2"
        Me.BarStaticItem2.PaintStyle = DevExpress.XtraBars.BarItemPaintStyle.CaptionInMenu
        '
        'mainform
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.MenuStrip)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.TabFormControl1)
        Me.IconOptions.Icon = CType(resources.GetObject("mainform.IconOptions.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "mainform"
        Me.TabFormControl = Me.TabFormControl1
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStripTabs.ResumeLayout(False)
        CType(Me.XtraTabbedMdiManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BehaviorManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TabFormControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
