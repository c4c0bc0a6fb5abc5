Partial Class DB_TestResults
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(DB_TestResults))
        RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        GridControl1 = New DevExpress.XtraGrid.GridControl()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        LockRowToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator25 = New ToolStripSeparator()
        AllowEditToolStripMenuItem = New ToolStripMenuItem()
        Allow_AllToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator18 = New ToolStripSeparator()
        Allow_CircuitNoToolStripMenuItem = New ToolStripMenuItem()
        Allow_DesignationToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator19 = New ToolStripSeparator()
        Allow_WiringTypeToolStripMenuItem = New ToolStripMenuItem()
        Allow_ReferenceMethodToolStripMenuItem = New ToolStripMenuItem()
        Allow_NumberOfPointsServedToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator20 = New ToolStripSeparator()
        Allow_LiveCSAToolStripMenuItem = New ToolStripMenuItem()
        Allow_CpcCSAToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator22 = New ToolStripSeparator()
        Allow_MaxDisconnectionTimeToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator23 = New ToolStripSeparator()
        Allow_OPDToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator24 = New ToolStripSeparator()
        Allow_RCDToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator21 = New ToolStripSeparator()
        Allow_MaxZsToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator17 = New ToolStripSeparator()
        GeneralLIMitationToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator11 = New ToolStripSeparator()
        InsertTestResultToolStripMenuItem = New ToolStripMenuItem()
        SinglePhaseToolStripMenuItem = New ToolStripMenuItem()
        ThreePhaseToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator9 = New ToolStripSeparator()
        CopyToolStripMenuItem = New ToolStripMenuItem()
        CutToolStripMenuItem = New ToolStripMenuItem()
        ToolStripMenuItemPasteReplace = New ToolStripMenuItem()
        PasteToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator14 = New ToolStripSeparator()
        RemoveToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator38 = New ToolStripSeparator()
        HideRowToolStripMenuItem = New ToolStripMenuItem()
        SplitRowTo3x1PhsseToolStripMenuItem = New ToolStripMenuItem()
        SplitPhasesForAllCircuitsInTheDBToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator12 = New ToolStripSeparator()
        MoveUpToolStripMenuItem = New ToolStripMenuItem()
        MoveDownToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator10 = New ToolStripSeparator()
        AddObservationToolStripMenuItem = New ToolStripMenuItem()
        AddLimitationToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator16 = New ToolStripSeparator()
        FixCircuitNoToolStripMenuItem = New ToolStripMenuItem()
        L1ToolStripMenuItem = New ToolStripMenuItem()
        L2ToolStripMenuItem = New ToolStripMenuItem()
        L3ToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator15 = New ToolStripSeparator()
        ChangePhaseToolStripMenuItem = New ToolStripMenuItem()
        TPToolStripMenuItem = New ToolStripMenuItem()
        TPSPL1L2L3ToolStripMenuItem = New ToolStripMenuItem()
        L1ToolStripMenuItem1 = New ToolStripMenuItem()
        L2ToolStripMenuItem1 = New ToolStripMenuItem()
        L3ToolStripMenuItem1 = New ToolStripMenuItem()
        ToolStripSeparator33 = New ToolStripSeparator()
        ConvertToSinglePhaseBoardToolStripMenuItem = New ToolStripMenuItem()
        ConvertToThreePhaseBoardToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator13 = New ToolStripSeparator()
        ToolStripMenuItemClearTestResults = New ToolStripMenuItem()
        SelectedRowToolStripMenuItem = New ToolStripMenuItem()
        AllRowsToolStripMenuItem = New ToolStripMenuItem()
        ShortcutsToolStripMenuItem = New ToolStripMenuItem()
        FillNA = New ToolStripMenuItem()
        FillAllNA = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        FillLIM = New ToolStripMenuItem()
        FillAllLim = New ToolStripMenuItem()
        ToolStripSeparator8 = New ToolStripSeparator()
        FillDot = New ToolStripMenuItem()
        FillAllDot = New ToolStripMenuItem()
        ToolStripSeparator41 = New ToolStripSeparator()
        FillBlankWithDefaultEmptyTextToolStripMenuItem = New ToolStripMenuItem()
        FillAllWithDefaultEmptyTextToolStripMenuItem = New ToolStripMenuItem()
        AutoFillColumnToolStripMenuItem = New ToolStripMenuItem()
        FillAllToolStripMenuItem = New ToolStripMenuItem()
        FillAllBlankWithNAToolStripMenuItem1 = New ToolStripMenuItem()
        FillAllBlankWithToolStripMenuItem = New ToolStripMenuItem()
        FillAllBlankWithDefaultEmptyTextToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator40 = New ToolStripSeparator()
        FillAllNAWithBlankToolStripMenuItem = New ToolStripMenuItem()
        FillAllWithBlankToolStripMenuItem = New ToolStripMenuItem()
        FillAllDefaultEmptyTextWithBlankToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator26 = New ToolStripSeparator()
        ClearAllToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator39 = New ToolStripSeparator()
        BandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        gridBand14 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        CircuitEditor = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        No = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Description = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        CircuitNotTested = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Observations = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Limitations = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        TypeOfWiring = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        ReferenceMethod = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        PointsServed = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Live = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        cpc = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        MaxTime = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        OPD_BSEN = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        OPD_Type = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        OPD_RATING = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        OPD_Capacity = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand5 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        RCD_BSEN = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RCD_Type = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RCD_mA = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RCD_Rating = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand6 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        MaxZs = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand7 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        gridBand8 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        RingR1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RingRN = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RingR2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand9 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        ALL_R1R2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        ALL_R2 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand10 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        MOhms_LL = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        MOhms_LE = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        TestVoltage = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand11 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Polarity = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand12 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Zs = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand13 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        RCD_IDn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RCD_5IDn = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        RCD_Test = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand16 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        AFDD = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        gridBand15 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Remarks = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        ConductedT = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Fixed = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Adjust = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Phase = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        EFLI = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        PSCC = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Other = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        MinP = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Final_Circuit = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        ToolTipController1 = New DevExpress.Utils.ToolTipController(components)
        ToolTip1 = New ToolTip(components)
        ToolStripContainer1 = New ToolStripContainer()
        ToolStrip1 = New ToolStrip()
        ToolStripButton1 = New ToolStripButton()
        ButtonLocateInNetwork1 = New ToolStripButton()
        ToolStripSeparator29 = New ToolStripSeparator()
        ButtonLink1 = New ToolStripButton()
        ComboboxDBs = New ToolStripComboBox()
        ToolStripSeparator27 = New ToolStripSeparator()
        ToolStripComboBoxStatus = New ToolStripComboBox()
        ButtonInsert = New ToolStripButton()
        ButtonDetails = New ToolStripButton()
        ToolStripButtonDBImages = New ToolStripButton()
        ToolStripButtonAllDBDetails = New ToolStripButton()
        ToolStripSeparator36 = New ToolStripSeparator()
        ButtonObservations = New ToolStripButton()
        ToolStripButtonLimitations = New ToolStripButton()
        ToolStripSeparator35 = New ToolStripSeparator()
        ToolStripButtonInspectionSchedule = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        ButtonRefresh = New ToolStripButton()
        ButtonRefreshAll = New ToolStripButton()
        ToolStripButtonCleanManualEntries = New ToolStripButton()
        ToolStripButtonOrder = New ToolStripButton()
        ToolStripSeparator3 = New ToolStripSeparator()
        ButtonRemove = New ToolStripButton()
        ToolStripSeparator4 = New ToolStripSeparator()
        ToolStripSplitButton1 = New ToolStripSplitButton()
        PrintToolStripMenuItem = New ToolStripMenuItem()
        PrintAllToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator31 = New ToolStripSeparator()
        DesignScheduleSelectedToolStripMenuItem = New ToolStripMenuItem()
        OnlyDesignDetailsToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator30 = New ToolStripSeparator()
        RCDCircuitScheduleToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator37 = New ToolStripSeparator()
        BlankToolStripMenuItem = New ToolStripMenuItem()
        ToolStripButtonExportToExcel = New ToolStripButton()
        ToolStripSeparator5 = New ToolStripSeparator()
        ButtonExclude1 = New ToolStripButton()
        ToolStripExcludeSelected = New ToolStripButton()
        ToolStripSeparator6 = New ToolStripSeparator()
        ButtonLockDesign = New ToolStripButton()
        ButtonFix1 = New ToolStripButton()
        ToolStripSeparator7 = New ToolStripSeparator()
        ButtonLockEditing = New ToolStripButton()
        ToolStripSeparator32 = New ToolStripSeparator()
        ToolStripButtonCalcZs = New ToolStripButton()
        ToolStripButtonR1R2 = New ToolStripButton()
        ToolStripSeparator34 = New ToolStripSeparator()
        ToolStripButton2 = New ToolStripButton()
        CType(RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemCheckEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemHyperLinkEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridControl1, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip1.SuspendLayout()
        CType(BandedGridView1, ComponentModel.ISupportInitialize).BeginInit()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' RepositoryItemMemoEdit1
        ' 
        RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        ' 
        ' RepositoryItemCheckEdit1
        ' 
        RepositoryItemCheckEdit1.AutoHeight = False
        RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        ' 
        ' RepositoryItemHyperLinkEdit1
        ' 
        RepositoryItemHyperLinkEdit1.AutoHeight = False
        RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        ' 
        ' GridControl1
        ' 
        GridControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        GridControl1.Location = New Point(3, 3)
        GridControl1.MainView = BandedGridView1
        GridControl1.Name = "GridControl1"
        GridControl1.Size = New Size(3926, 441)
        GridControl1.TabIndex = 0
        GridControl1.ToolTipController = ToolTipController1
        GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {BandedGridView1})
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {LockRowToolStripMenuItem, ToolStripSeparator25, AllowEditToolStripMenuItem, ToolStripSeparator17, GeneralLIMitationToolStripMenuItem, ToolStripSeparator11, InsertTestResultToolStripMenuItem, ToolStripSeparator9, CopyToolStripMenuItem, CutToolStripMenuItem, ToolStripMenuItemPasteReplace, PasteToolStripMenuItem, ToolStripSeparator14, RemoveToolStripMenuItem, ToolStripSeparator38, HideRowToolStripMenuItem, SplitRowTo3x1PhsseToolStripMenuItem, SplitPhasesForAllCircuitsInTheDBToolStripMenuItem, ToolStripSeparator12, MoveUpToolStripMenuItem, MoveDownToolStripMenuItem, ToolStripSeparator10, AddObservationToolStripMenuItem, AddLimitationToolStripMenuItem, ToolStripSeparator16, FixCircuitNoToolStripMenuItem, ToolStripSeparator15, ChangePhaseToolStripMenuItem, ToolStripSeparator33, ConvertToSinglePhaseBoardToolStripMenuItem, ConvertToThreePhaseBoardToolStripMenuItem, ToolStripSeparator13, ToolStripMenuItemClearTestResults, ShortcutsToolStripMenuItem, AutoFillColumnToolStripMenuItem, FillAllToolStripMenuItem, ToolStripSeparator26, ClearAllToolStripMenuItem, ToolStripSeparator39})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(263, 638)
        ' 
        ' LockRowToolStripMenuItem
        ' 
        LockRowToolStripMenuItem.CheckOnClick = True
        LockRowToolStripMenuItem.Image = CType(resources.GetObject("LockRowToolStripMenuItem.Image"), Image)
        LockRowToolStripMenuItem.Name = "LockRowToolStripMenuItem"
        LockRowToolStripMenuItem.Size = New Size(262, 22)
        LockRowToolStripMenuItem.Text = "Lock editing"
        ' 
        ' ToolStripSeparator25
        ' 
        ToolStripSeparator25.Name = "ToolStripSeparator25"
        ToolStripSeparator25.Size = New Size(259, 6)
        ' 
        ' AllowEditToolStripMenuItem
        ' 
        AllowEditToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {Allow_AllToolStripMenuItem, ToolStripSeparator18, Allow_CircuitNoToolStripMenuItem, Allow_DesignationToolStripMenuItem, ToolStripSeparator19, Allow_WiringTypeToolStripMenuItem, Allow_ReferenceMethodToolStripMenuItem, Allow_NumberOfPointsServedToolStripMenuItem, ToolStripSeparator20, Allow_LiveCSAToolStripMenuItem, Allow_CpcCSAToolStripMenuItem, ToolStripSeparator22, Allow_MaxDisconnectionTimeToolStripMenuItem, ToolStripSeparator23, Allow_OPDToolStripMenuItem, ToolStripSeparator24, Allow_RCDToolStripMenuItem, ToolStripSeparator21, Allow_MaxZsToolStripMenuItem})
        AllowEditToolStripMenuItem.Image = CType(resources.GetObject("AllowEditToolStripMenuItem.Image"), Image)
        AllowEditToolStripMenuItem.Name = "AllowEditToolStripMenuItem"
        AllowEditToolStripMenuItem.Size = New Size(262, 22)
        AllowEditToolStripMenuItem.Text = "Custom design data"
        ' 
        ' Allow_AllToolStripMenuItem
        ' 
        Allow_AllToolStripMenuItem.CheckOnClick = True
        Allow_AllToolStripMenuItem.Name = "Allow_AllToolStripMenuItem"
        Allow_AllToolStripMenuItem.Size = New Size(231, 22)
        Allow_AllToolStripMenuItem.Text = "All"
        ' 
        ' ToolStripSeparator18
        ' 
        ToolStripSeparator18.Name = "ToolStripSeparator18"
        ToolStripSeparator18.Size = New Size(228, 6)
        ' 
        ' Allow_CircuitNoToolStripMenuItem
        ' 
        Allow_CircuitNoToolStripMenuItem.CheckOnClick = True
        Allow_CircuitNoToolStripMenuItem.Name = "Allow_CircuitNoToolStripMenuItem"
        Allow_CircuitNoToolStripMenuItem.Size = New Size(231, 22)
        Allow_CircuitNoToolStripMenuItem.Text = "Circuit No."
        ' 
        ' Allow_DesignationToolStripMenuItem
        ' 
        Allow_DesignationToolStripMenuItem.CheckOnClick = True
        Allow_DesignationToolStripMenuItem.Name = "Allow_DesignationToolStripMenuItem"
        Allow_DesignationToolStripMenuItem.Size = New Size(231, 22)
        Allow_DesignationToolStripMenuItem.Text = "Circuit designation"
        ' 
        ' ToolStripSeparator19
        ' 
        ToolStripSeparator19.Name = "ToolStripSeparator19"
        ToolStripSeparator19.Size = New Size(228, 6)
        ' 
        ' Allow_WiringTypeToolStripMenuItem
        ' 
        Allow_WiringTypeToolStripMenuItem.CheckOnClick = True
        Allow_WiringTypeToolStripMenuItem.Name = "Allow_WiringTypeToolStripMenuItem"
        Allow_WiringTypeToolStripMenuItem.Size = New Size(231, 22)
        Allow_WiringTypeToolStripMenuItem.Text = "Wiring type"
        ' 
        ' Allow_ReferenceMethodToolStripMenuItem
        ' 
        Allow_ReferenceMethodToolStripMenuItem.CheckOnClick = True
        Allow_ReferenceMethodToolStripMenuItem.Name = "Allow_ReferenceMethodToolStripMenuItem"
        Allow_ReferenceMethodToolStripMenuItem.Size = New Size(231, 22)
        Allow_ReferenceMethodToolStripMenuItem.Text = "Reference method"
        ' 
        ' Allow_NumberOfPointsServedToolStripMenuItem
        ' 
        Allow_NumberOfPointsServedToolStripMenuItem.CheckOnClick = True
        Allow_NumberOfPointsServedToolStripMenuItem.Name = "Allow_NumberOfPointsServedToolStripMenuItem"
        Allow_NumberOfPointsServedToolStripMenuItem.Size = New Size(231, 22)
        Allow_NumberOfPointsServedToolStripMenuItem.Text = "Number of points served"
        ' 
        ' ToolStripSeparator20
        ' 
        ToolStripSeparator20.Name = "ToolStripSeparator20"
        ToolStripSeparator20.Size = New Size(228, 6)
        ' 
        ' Allow_LiveCSAToolStripMenuItem
        ' 
        Allow_LiveCSAToolStripMenuItem.CheckOnClick = True
        Allow_LiveCSAToolStripMenuItem.Name = "Allow_LiveCSAToolStripMenuItem"
        Allow_LiveCSAToolStripMenuItem.Size = New Size(231, 22)
        Allow_LiveCSAToolStripMenuItem.Text = "Live CSA"
        ' 
        ' Allow_CpcCSAToolStripMenuItem
        ' 
        Allow_CpcCSAToolStripMenuItem.CheckOnClick = True
        Allow_CpcCSAToolStripMenuItem.Name = "Allow_CpcCSAToolStripMenuItem"
        Allow_CpcCSAToolStripMenuItem.Size = New Size(231, 22)
        Allow_CpcCSAToolStripMenuItem.Text = "Cpc CSA"
        ' 
        ' ToolStripSeparator22
        ' 
        ToolStripSeparator22.Name = "ToolStripSeparator22"
        ToolStripSeparator22.Size = New Size(228, 6)
        ' 
        ' Allow_MaxDisconnectionTimeToolStripMenuItem
        ' 
        Allow_MaxDisconnectionTimeToolStripMenuItem.CheckOnClick = True
        Allow_MaxDisconnectionTimeToolStripMenuItem.Name = "Allow_MaxDisconnectionTimeToolStripMenuItem"
        Allow_MaxDisconnectionTimeToolStripMenuItem.Size = New Size(231, 22)
        Allow_MaxDisconnectionTimeToolStripMenuItem.Text = "Max Disconnection Time"
        ' 
        ' ToolStripSeparator23
        ' 
        ToolStripSeparator23.Name = "ToolStripSeparator23"
        ToolStripSeparator23.Size = New Size(228, 6)
        ' 
        ' Allow_OPDToolStripMenuItem
        ' 
        Allow_OPDToolStripMenuItem.CheckOnClick = True
        Allow_OPDToolStripMenuItem.Name = "Allow_OPDToolStripMenuItem"
        Allow_OPDToolStripMenuItem.Size = New Size(231, 22)
        Allow_OPDToolStripMenuItem.Text = "Overcurrent Protective Device"
        ' 
        ' ToolStripSeparator24
        ' 
        ToolStripSeparator24.Name = "ToolStripSeparator24"
        ToolStripSeparator24.Size = New Size(228, 6)
        ' 
        ' Allow_RCDToolStripMenuItem
        ' 
        Allow_RCDToolStripMenuItem.CheckOnClick = True
        Allow_RCDToolStripMenuItem.Name = "Allow_RCDToolStripMenuItem"
        Allow_RCDToolStripMenuItem.Size = New Size(231, 22)
        Allow_RCDToolStripMenuItem.Text = "RCD mA"
        ' 
        ' ToolStripSeparator21
        ' 
        ToolStripSeparator21.Name = "ToolStripSeparator21"
        ToolStripSeparator21.Size = New Size(228, 6)
        ' 
        ' Allow_MaxZsToolStripMenuItem
        ' 
        Allow_MaxZsToolStripMenuItem.CheckOnClick = True
        Allow_MaxZsToolStripMenuItem.Name = "Allow_MaxZsToolStripMenuItem"
        Allow_MaxZsToolStripMenuItem.Size = New Size(231, 22)
        Allow_MaxZsToolStripMenuItem.Text = "Max Zs"
        ' 
        ' ToolStripSeparator17
        ' 
        ToolStripSeparator17.Name = "ToolStripSeparator17"
        ToolStripSeparator17.Size = New Size(259, 6)
        ' 
        ' GeneralLIMitationToolStripMenuItem
        ' 
        GeneralLIMitationToolStripMenuItem.CheckOnClick = True
        GeneralLIMitationToolStripMenuItem.Image = CType(resources.GetObject("GeneralLIMitationToolStripMenuItem.Image"), Image)
        GeneralLIMitationToolStripMenuItem.Name = "GeneralLIMitationToolStripMenuItem"
        GeneralLIMitationToolStripMenuItem.Size = New Size(262, 22)
        GeneralLIMitationToolStripMenuItem.Text = "General LIMitation"
        ' 
        ' ToolStripSeparator11
        ' 
        ToolStripSeparator11.Name = "ToolStripSeparator11"
        ToolStripSeparator11.Size = New Size(259, 6)
        ' 
        ' InsertTestResultToolStripMenuItem
        ' 
        InsertTestResultToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {SinglePhaseToolStripMenuItem, ThreePhaseToolStripMenuItem})
        InsertTestResultToolStripMenuItem.Image = CType(resources.GetObject("InsertTestResultToolStripMenuItem.Image"), Image)
        InsertTestResultToolStripMenuItem.Name = "InsertTestResultToolStripMenuItem"
        InsertTestResultToolStripMenuItem.Size = New Size(262, 22)
        InsertTestResultToolStripMenuItem.Tag = "1"
        InsertTestResultToolStripMenuItem.Text = "Insert row"
        ' 
        ' SinglePhaseToolStripMenuItem
        ' 
        SinglePhaseToolStripMenuItem.Name = "SinglePhaseToolStripMenuItem"
        SinglePhaseToolStripMenuItem.Size = New Size(140, 22)
        SinglePhaseToolStripMenuItem.Text = "Single phase"
        ' 
        ' ThreePhaseToolStripMenuItem
        ' 
        ThreePhaseToolStripMenuItem.Name = "ThreePhaseToolStripMenuItem"
        ThreePhaseToolStripMenuItem.Size = New Size(140, 22)
        ThreePhaseToolStripMenuItem.Text = "Three phase"
        ' 
        ' ToolStripSeparator9
        ' 
        ToolStripSeparator9.Name = "ToolStripSeparator9"
        ToolStripSeparator9.Size = New Size(259, 6)
        ' 
        ' CopyToolStripMenuItem
        ' 
        CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), Image)
        CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        CopyToolStripMenuItem.Size = New Size(262, 22)
        CopyToolStripMenuItem.Text = "Copy"
        ' 
        ' CutToolStripMenuItem
        ' 
        CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), Image)
        CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        CutToolStripMenuItem.Size = New Size(262, 22)
        CutToolStripMenuItem.Tag = "1"
        CutToolStripMenuItem.Text = "Cut"
        ' 
        ' ToolStripMenuItemPasteReplace
        ' 
        ToolStripMenuItemPasteReplace.Image = CType(resources.GetObject("ToolStripMenuItemPasteReplace.Image"), Image)
        ToolStripMenuItemPasteReplace.Name = "ToolStripMenuItemPasteReplace"
        ToolStripMenuItemPasteReplace.Size = New Size(262, 22)
        ToolStripMenuItemPasteReplace.Text = "Paste and replace"
        ' 
        ' PasteToolStripMenuItem
        ' 
        PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), Image)
        PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        PasteToolStripMenuItem.Size = New Size(262, 22)
        PasteToolStripMenuItem.Text = "Paste as new"
        ' 
        ' ToolStripSeparator14
        ' 
        ToolStripSeparator14.Name = "ToolStripSeparator14"
        ToolStripSeparator14.Size = New Size(259, 6)
        ' 
        ' RemoveToolStripMenuItem
        ' 
        RemoveToolStripMenuItem.Image = CType(resources.GetObject("RemoveToolStripMenuItem.Image"), Image)
        RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        RemoveToolStripMenuItem.Size = New Size(262, 22)
        RemoveToolStripMenuItem.Tag = "1"
        RemoveToolStripMenuItem.Text = "Remove"
        ' 
        ' ToolStripSeparator38
        ' 
        ToolStripSeparator38.Name = "ToolStripSeparator38"
        ToolStripSeparator38.Size = New Size(259, 6)
        ' 
        ' HideRowToolStripMenuItem
        ' 
        HideRowToolStripMenuItem.CheckOnClick = True
        HideRowToolStripMenuItem.Name = "HideRowToolStripMenuItem"
        HideRowToolStripMenuItem.Size = New Size(262, 22)
        HideRowToolStripMenuItem.Text = "Hide row"
        ' 
        ' SplitRowTo3x1PhsseToolStripMenuItem
        ' 
        SplitRowTo3x1PhsseToolStripMenuItem.CheckOnClick = True
        SplitRowTo3x1PhsseToolStripMenuItem.Name = "SplitRowTo3x1PhsseToolStripMenuItem"
        SplitRowTo3x1PhsseToolStripMenuItem.Size = New Size(262, 22)
        SplitRowTo3x1PhsseToolStripMenuItem.Text = "Split phases to rows"
        ' 
        ' SplitPhasesForAllCircuitsInTheDBToolStripMenuItem
        ' 
        SplitPhasesForAllCircuitsInTheDBToolStripMenuItem.Name = "SplitPhasesForAllCircuitsInTheDBToolStripMenuItem"
        SplitPhasesForAllCircuitsInTheDBToolStripMenuItem.Size = New Size(262, 22)
        SplitPhasesForAllCircuitsInTheDBToolStripMenuItem.Text = "Split phases for all circuits in the DB"
        ' 
        ' ToolStripSeparator12
        ' 
        ToolStripSeparator12.Name = "ToolStripSeparator12"
        ToolStripSeparator12.Size = New Size(259, 6)
        ' 
        ' MoveUpToolStripMenuItem
        ' 
        MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), Image)
        MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        MoveUpToolStripMenuItem.Size = New Size(262, 22)
        MoveUpToolStripMenuItem.Tag = "1"
        MoveUpToolStripMenuItem.Text = "Move up"
        ' 
        ' MoveDownToolStripMenuItem
        ' 
        MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), Image)
        MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        MoveDownToolStripMenuItem.Size = New Size(262, 22)
        MoveDownToolStripMenuItem.Tag = "1"
        MoveDownToolStripMenuItem.Text = "Move down"
        ' 
        ' ToolStripSeparator10
        ' 
        ToolStripSeparator10.Name = "ToolStripSeparator10"
        ToolStripSeparator10.Size = New Size(259, 6)
        ' 
        ' AddObservationToolStripMenuItem
        ' 
        AddObservationToolStripMenuItem.Name = "AddObservationToolStripMenuItem"
        AddObservationToolStripMenuItem.Size = New Size(262, 22)
        AddObservationToolStripMenuItem.Text = "Add observation..."
        ' 
        ' AddLimitationToolStripMenuItem
        ' 
        AddLimitationToolStripMenuItem.Name = "AddLimitationToolStripMenuItem"
        AddLimitationToolStripMenuItem.Size = New Size(262, 22)
        AddLimitationToolStripMenuItem.Text = "Add limitation..."
        ' 
        ' ToolStripSeparator16
        ' 
        ToolStripSeparator16.Name = "ToolStripSeparator16"
        ToolStripSeparator16.Size = New Size(259, 6)
        ' 
        ' FixCircuitNoToolStripMenuItem
        ' 
        FixCircuitNoToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {L1ToolStripMenuItem, L2ToolStripMenuItem, L3ToolStripMenuItem})
        FixCircuitNoToolStripMenuItem.Name = "FixCircuitNoToolStripMenuItem"
        FixCircuitNoToolStripMenuItem.Size = New Size(262, 22)
        FixCircuitNoToolStripMenuItem.Tag = "1"
        FixCircuitNoToolStripMenuItem.Text = "Fix Circuit No"
        ' 
        ' L1ToolStripMenuItem
        ' 
        L1ToolStripMenuItem.Name = "L1ToolStripMenuItem"
        L1ToolStripMenuItem.Size = New Size(86, 22)
        L1ToolStripMenuItem.Text = "L1"
        ' 
        ' L2ToolStripMenuItem
        ' 
        L2ToolStripMenuItem.Name = "L2ToolStripMenuItem"
        L2ToolStripMenuItem.Size = New Size(86, 22)
        L2ToolStripMenuItem.Text = "L2"
        ' 
        ' L3ToolStripMenuItem
        ' 
        L3ToolStripMenuItem.Name = "L3ToolStripMenuItem"
        L3ToolStripMenuItem.Size = New Size(86, 22)
        L3ToolStripMenuItem.Text = "L3"
        ' 
        ' ToolStripSeparator15
        ' 
        ToolStripSeparator15.Name = "ToolStripSeparator15"
        ToolStripSeparator15.Size = New Size(259, 6)
        ' 
        ' ChangePhaseToolStripMenuItem
        ' 
        ChangePhaseToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {TPToolStripMenuItem, TPSPL1L2L3ToolStripMenuItem, L1ToolStripMenuItem1, L2ToolStripMenuItem1, L3ToolStripMenuItem1})
        ChangePhaseToolStripMenuItem.Name = "ChangePhaseToolStripMenuItem"
        ChangePhaseToolStripMenuItem.Size = New Size(262, 22)
        ChangePhaseToolStripMenuItem.Tag = "1"
        ChangePhaseToolStripMenuItem.Text = "Change phase"
        ' 
        ' TPToolStripMenuItem
        ' 
        TPToolStripMenuItem.Name = "TPToolStripMenuItem"
        TPToolStripMenuItem.Size = New Size(181, 22)
        TPToolStripMenuItem.Text = "TP (Three phase)"
        ' 
        ' TPSPL1L2L3ToolStripMenuItem
        ' 
        TPSPL1L2L3ToolStripMenuItem.Name = "TPSPL1L2L3ToolStripMenuItem"
        TPSPL1L2L3ToolStripMenuItem.Size = New Size(181, 22)
        TPSPL1L2L3ToolStripMenuItem.Text = "TP --> 3xSP L1 L2 L3"
        ' 
        ' L1ToolStripMenuItem1
        ' 
        L1ToolStripMenuItem1.Name = "L1ToolStripMenuItem1"
        L1ToolStripMenuItem1.Size = New Size(181, 22)
        L1ToolStripMenuItem1.Text = "SP L1"
        ' 
        ' L2ToolStripMenuItem1
        ' 
        L2ToolStripMenuItem1.Name = "L2ToolStripMenuItem1"
        L2ToolStripMenuItem1.Size = New Size(181, 22)
        L2ToolStripMenuItem1.Text = "SP L2"
        ' 
        ' L3ToolStripMenuItem1
        ' 
        L3ToolStripMenuItem1.Name = "L3ToolStripMenuItem1"
        L3ToolStripMenuItem1.Size = New Size(181, 22)
        L3ToolStripMenuItem1.Text = "SP L3"
        ' 
        ' ToolStripSeparator33
        ' 
        ToolStripSeparator33.Name = "ToolStripSeparator33"
        ToolStripSeparator33.Size = New Size(259, 6)
        ' 
        ' ConvertToSinglePhaseBoardToolStripMenuItem
        ' 
        ConvertToSinglePhaseBoardToolStripMenuItem.Name = "ConvertToSinglePhaseBoardToolStripMenuItem"
        ConvertToSinglePhaseBoardToolStripMenuItem.Size = New Size(262, 22)
        ConvertToSinglePhaseBoardToolStripMenuItem.Text = "Convert to Single Phase Board"
        ' 
        ' ConvertToThreePhaseBoardToolStripMenuItem
        ' 
        ConvertToThreePhaseBoardToolStripMenuItem.Name = "ConvertToThreePhaseBoardToolStripMenuItem"
        ConvertToThreePhaseBoardToolStripMenuItem.Size = New Size(262, 22)
        ConvertToThreePhaseBoardToolStripMenuItem.Text = "Convert to Three Phase Board"
        ' 
        ' ToolStripSeparator13
        ' 
        ToolStripSeparator13.Name = "ToolStripSeparator13"
        ToolStripSeparator13.Size = New Size(259, 6)
        ' 
        ' ToolStripMenuItemClearTestResults
        ' 
        ToolStripMenuItemClearTestResults.DropDownItems.AddRange(New ToolStripItem() {SelectedRowToolStripMenuItem, AllRowsToolStripMenuItem})
        ToolStripMenuItemClearTestResults.Image = CType(resources.GetObject("ToolStripMenuItemClearTestResults.Image"), Image)
        ToolStripMenuItemClearTestResults.Name = "ToolStripMenuItemClearTestResults"
        ToolStripMenuItemClearTestResults.Size = New Size(262, 22)
        ToolStripMenuItemClearTestResults.Text = "Clear test results"
        ' 
        ' SelectedRowToolStripMenuItem
        ' 
        SelectedRowToolStripMenuItem.Name = "SelectedRowToolStripMenuItem"
        SelectedRowToolStripMenuItem.Size = New Size(141, 22)
        SelectedRowToolStripMenuItem.Text = "Selected row"
        ' 
        ' AllRowsToolStripMenuItem
        ' 
        AllRowsToolStripMenuItem.Name = "AllRowsToolStripMenuItem"
        AllRowsToolStripMenuItem.Size = New Size(141, 22)
        AllRowsToolStripMenuItem.Text = "All rows"
        ' 
        ' ShortcutsToolStripMenuItem
        ' 
        ShortcutsToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {FillNA, FillAllNA, ToolStripSeparator1, FillLIM, FillAllLim, ToolStripSeparator8, FillDot, FillAllDot, ToolStripSeparator41, FillBlankWithDefaultEmptyTextToolStripMenuItem, FillAllWithDefaultEmptyTextToolStripMenuItem})
        ShortcutsToolStripMenuItem.Image = CType(resources.GetObject("ShortcutsToolStripMenuItem.Image"), Image)
        ShortcutsToolStripMenuItem.Name = "ShortcutsToolStripMenuItem"
        ShortcutsToolStripMenuItem.Size = New Size(262, 22)
        ShortcutsToolStripMenuItem.Text = "Auto fill row"
        ' 
        ' FillNA
        ' 
        FillNA.Name = "FillNA"
        FillNA.ShortcutKeys = Keys.F11
        FillNA.Size = New Size(246, 22)
        FillNA.Tag = "N/A"
        FillNA.Text = "Fill Blank with N/A"
        ' 
        ' FillAllNA
        ' 
        FillAllNA.Name = "FillAllNA"
        FillAllNA.ShortcutKeys = Keys.F12
        FillAllNA.Size = New Size(246, 22)
        FillAllNA.Tag = "N/A"
        FillAllNA.Text = "Fill All with N/A"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(243, 6)
        ' 
        ' FillLIM
        ' 
        FillLIM.Name = "FillLIM"
        FillLIM.Size = New Size(246, 22)
        FillLIM.Tag = "LIM"
        FillLIM.Text = "Fill Blank with LIM"
        ' 
        ' FillAllLim
        ' 
        FillAllLim.Name = "FillAllLim"
        FillAllLim.Size = New Size(246, 22)
        FillAllLim.Tag = "LIM"
        FillAllLim.Text = "Fill All with LIM"
        ' 
        ' ToolStripSeparator8
        ' 
        ToolStripSeparator8.Name = "ToolStripSeparator8"
        ToolStripSeparator8.Size = New Size(243, 6)
        ' 
        ' FillDot
        ' 
        FillDot.Name = "FillDot"
        FillDot.Size = New Size(246, 22)
        FillDot.Tag = "---"
        FillDot.Text = "Fill Blank with ---"
        ' 
        ' FillAllDot
        ' 
        FillAllDot.Name = "FillAllDot"
        FillAllDot.Size = New Size(246, 22)
        FillAllDot.Tag = "---"
        FillAllDot.Text = "Fill All with ---"
        ' 
        ' ToolStripSeparator41
        ' 
        ToolStripSeparator41.Name = "ToolStripSeparator41"
        ToolStripSeparator41.Size = New Size(243, 6)
        ' 
        ' FillBlankWithDefaultEmptyTextToolStripMenuItem
        ' 
        FillBlankWithDefaultEmptyTextToolStripMenuItem.Name = "FillBlankWithDefaultEmptyTextToolStripMenuItem"
        FillBlankWithDefaultEmptyTextToolStripMenuItem.Size = New Size(246, 22)
        FillBlankWithDefaultEmptyTextToolStripMenuItem.Tag = "def"
        FillBlankWithDefaultEmptyTextToolStripMenuItem.Text = "Fill Blank with default empty text"
        ' 
        ' FillAllWithDefaultEmptyTextToolStripMenuItem
        ' 
        FillAllWithDefaultEmptyTextToolStripMenuItem.Name = "FillAllWithDefaultEmptyTextToolStripMenuItem"
        FillAllWithDefaultEmptyTextToolStripMenuItem.Size = New Size(246, 22)
        FillAllWithDefaultEmptyTextToolStripMenuItem.Tag = "def"
        FillAllWithDefaultEmptyTextToolStripMenuItem.Text = "Fill All with default empty text"
        ' 
        ' AutoFillColumnToolStripMenuItem
        ' 
        AutoFillColumnToolStripMenuItem.Image = CType(resources.GetObject("AutoFillColumnToolStripMenuItem.Image"), Image)
        AutoFillColumnToolStripMenuItem.Name = "AutoFillColumnToolStripMenuItem"
        AutoFillColumnToolStripMenuItem.ShortcutKeys = Keys.F10
        AutoFillColumnToolStripMenuItem.Size = New Size(262, 22)
        AutoFillColumnToolStripMenuItem.Text = "Auto fill column with the same"
        ' 
        ' FillAllToolStripMenuItem
        ' 
        FillAllToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {FillAllBlankWithNAToolStripMenuItem1, FillAllBlankWithToolStripMenuItem, FillAllBlankWithDefaultEmptyTextToolStripMenuItem, ToolStripSeparator40, FillAllNAWithBlankToolStripMenuItem, FillAllWithBlankToolStripMenuItem, FillAllDefaultEmptyTextWithBlankToolStripMenuItem})
        FillAllToolStripMenuItem.Name = "FillAllToolStripMenuItem"
        FillAllToolStripMenuItem.Size = New Size(262, 22)
        FillAllToolStripMenuItem.Text = "Fill all"
        ' 
        ' FillAllBlankWithNAToolStripMenuItem1
        ' 
        FillAllBlankWithNAToolStripMenuItem1.Name = "FillAllBlankWithNAToolStripMenuItem1"
        FillAllBlankWithNAToolStripMenuItem1.Size = New Size(261, 22)
        FillAllBlankWithNAToolStripMenuItem1.Text = "Fill all blank with N/A"
        ' 
        ' FillAllBlankWithToolStripMenuItem
        ' 
        FillAllBlankWithToolStripMenuItem.Name = "FillAllBlankWithToolStripMenuItem"
        FillAllBlankWithToolStripMenuItem.Size = New Size(261, 22)
        FillAllBlankWithToolStripMenuItem.Text = "Fill all blank with ---"
        ' 
        ' FillAllBlankWithDefaultEmptyTextToolStripMenuItem
        ' 
        FillAllBlankWithDefaultEmptyTextToolStripMenuItem.Name = "FillAllBlankWithDefaultEmptyTextToolStripMenuItem"
        FillAllBlankWithDefaultEmptyTextToolStripMenuItem.Size = New Size(261, 22)
        FillAllBlankWithDefaultEmptyTextToolStripMenuItem.Text = "Fill all blank with default empty text"
        ' 
        ' ToolStripSeparator40
        ' 
        ToolStripSeparator40.Name = "ToolStripSeparator40"
        ToolStripSeparator40.Size = New Size(258, 6)
        ' 
        ' FillAllNAWithBlankToolStripMenuItem
        ' 
        FillAllNAWithBlankToolStripMenuItem.Name = "FillAllNAWithBlankToolStripMenuItem"
        FillAllNAWithBlankToolStripMenuItem.Size = New Size(261, 22)
        FillAllNAWithBlankToolStripMenuItem.Text = "Fill all N/A with blank"
        ' 
        ' FillAllWithBlankToolStripMenuItem
        ' 
        FillAllWithBlankToolStripMenuItem.Name = "FillAllWithBlankToolStripMenuItem"
        FillAllWithBlankToolStripMenuItem.Size = New Size(261, 22)
        FillAllWithBlankToolStripMenuItem.Text = "Fill all --- with blank"
        ' 
        ' FillAllDefaultEmptyTextWithBlankToolStripMenuItem
        ' 
        FillAllDefaultEmptyTextWithBlankToolStripMenuItem.Name = "FillAllDefaultEmptyTextWithBlankToolStripMenuItem"
        FillAllDefaultEmptyTextWithBlankToolStripMenuItem.Size = New Size(261, 22)
        FillAllDefaultEmptyTextWithBlankToolStripMenuItem.Text = "Fill all default empty text with blank"
        ' 
        ' ToolStripSeparator26
        ' 
        ToolStripSeparator26.Name = "ToolStripSeparator26"
        ToolStripSeparator26.Size = New Size(259, 6)
        ' 
        ' ClearAllToolStripMenuItem
        ' 
        ClearAllToolStripMenuItem.Image = CType(resources.GetObject("ClearAllToolStripMenuItem.Image"), Image)
        ClearAllToolStripMenuItem.Name = "ClearAllToolStripMenuItem"
        ClearAllToolStripMenuItem.Size = New Size(262, 22)
        ClearAllToolStripMenuItem.Text = "Reset design details"
        ' 
        ' ToolStripSeparator39
        ' 
        ToolStripSeparator39.Name = "ToolStripSeparator39"
        ToolStripSeparator39.Size = New Size(259, 6)
        ' 
        ' BandedGridView1
        ' 
        BandedGridView1.ActiveFilterEnabled = False
        BandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {gridBand14, GridBand1, gridBand2, gridBand3, gridBand4, gridBand5, gridBand6, gridBand7, gridBand10, gridBand11, gridBand12, gridBand13, gridBand16, gridBand15, ConductedT, Other})
        BandedGridView1.ColumnPanelRowHeight = 100
        BandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {CircuitEditor, No, Description, TypeOfWiring, ReferenceMethod, PointsServed, Live, cpc, MaxTime, OPD_BSEN, OPD_Type, OPD_Capacity, RCD_BSEN, RCD_Type, RCD_mA, RCD_Rating, MaxZs, RingR1, RingRN, RingR2, ALL_R1R2, ALL_R2, OPD_RATING, MOhms_LL, MOhms_LE, TestVoltage, Polarity, Zs, RCD_IDn, RCD_5IDn, RCD_Test, AFDD, Observations, Limitations, CircuitNotTested, Remarks, Fixed, Adjust, Phase, EFLI, PSCC, MinP, Final_Circuit})
        BandedGridView1.GridControl = GridControl1
        BandedGridView1.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        BandedGridView1.Name = "BandedGridView1"
        BandedGridView1.OptionsFilter.AllowColumnMRUFilterList = False
        BandedGridView1.OptionsFilter.AllowFilterEditor = False
        BandedGridView1.OptionsFilter.AllowFilterIncrementalSearch = False
        BandedGridView1.OptionsFilter.AllowMRUFilterList = False
        BandedGridView1.OptionsFilter.AllowMultiSelectInCheckedFilterPopup = False
        BandedGridView1.OptionsFilter.ShowAllTableValuesInCheckedFilterPopup = False
        BandedGridView1.OptionsFind.AllowFindPanel = False
        BandedGridView1.OptionsFind.ClearFindOnClose = False
        BandedGridView1.OptionsFind.HighlightFindResults = False
        BandedGridView1.OptionsFind.ShowClearButton = False
        BandedGridView1.OptionsFind.ShowCloseButton = False
        BandedGridView1.OptionsFind.ShowFindButton = False
        BandedGridView1.OptionsHint.ShowBandHeaderHints = False
        BandedGridView1.OptionsHint.ShowCellHints = False
        BandedGridView1.OptionsHint.ShowColumnHeaderHints = False
        BandedGridView1.OptionsHint.ShowFooterHints = False
        BandedGridView1.OptionsMenu.DialogFormBorderEffect = DevExpress.XtraEditors.FormBorderEffect.Default
        BandedGridView1.OptionsMenu.EnableColumnMenu = False
        BandedGridView1.OptionsMenu.EnableFooterMenu = False
        BandedGridView1.OptionsMenu.EnableGroupPanelMenu = False
        BandedGridView1.OptionsMenu.ShowAddNewSummaryItem = DevExpress.Utils.DefaultBoolean.False
        BandedGridView1.OptionsMenu.ShowAutoFilterRowItem = False
        BandedGridView1.OptionsMenu.ShowDateTimeGroupIntervalItems = False
        BandedGridView1.OptionsMenu.ShowGroupSortSummaryItems = False
        BandedGridView1.OptionsMenu.ShowSplitItem = False
        BandedGridView1.OptionsView.RowAutoHeight = True
        BandedGridView1.OptionsView.ShowGroupPanel = False
        BandedGridView1.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        ' 
        ' gridBand14
        ' 
        gridBand14.AppearanceHeader.Options.UseTextOptions = True
        gridBand14.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand14.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand14.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand14.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand14.Caption = "Circuit"
        gridBand14.Columns.Add(CircuitEditor)
        gridBand14.Columns.Add(No)
        gridBand14.Columns.Add(Description)
        gridBand14.Columns.Add(CircuitNotTested)
        gridBand14.Columns.Add(Observations)
        gridBand14.Columns.Add(Limitations)
        gridBand14.Fixed = DevExpress.XtraGrid.Columns.FixedStyle.Left
        gridBand14.Name = "gridBand14"
        gridBand14.OptionsBand.AllowHotTrack = False
        gridBand14.OptionsBand.AllowMove = False
        gridBand14.OptionsBand.AllowPress = False
        gridBand14.OptionsBand.AllowSize = False
        gridBand14.OptionsBand.FixedWidth = True
        gridBand14.VisibleIndex = 0
        gridBand14.Width = 437
        ' 
        ' CircuitEditor
        ' 
        CircuitEditor.AppearanceCell.Options.UseTextOptions = True
        CircuitEditor.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CircuitEditor.AppearanceHeader.Options.UseTextOptions = True
        CircuitEditor.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CircuitEditor.Caption = "Editor"
        CircuitEditor.FieldName = "CircuitEditor"
        CircuitEditor.Name = "CircuitEditor"
        CircuitEditor.OptionsColumn.AllowEdit = False
        CircuitEditor.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        CircuitEditor.OptionsColumn.AllowIncrementalSearch = False
        CircuitEditor.OptionsColumn.AllowMove = False
        CircuitEditor.OptionsColumn.AllowSize = False
        CircuitEditor.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        CircuitEditor.OptionsColumn.FixedWidth = True
        CircuitEditor.OptionsColumn.ReadOnly = True
        CircuitEditor.OptionsColumn.ShowInCustomizationForm = False
        CircuitEditor.OptionsColumn.ShowInExpressionEditor = False
        CircuitEditor.OptionsColumn.TabStop = False
        CircuitEditor.Visible = True
        CircuitEditor.Width = 39
        ' 
        ' No
        ' 
        No.AppearanceCell.Options.UseTextOptions = True
        No.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        No.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        No.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        No.AppearanceHeader.Options.UseTextOptions = True
        No.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        No.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        No.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        No.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        No.Caption = "Circuit No."
        No.MinWidth = 70
        No.Name = "No"
        No.OptionsColumn.AllowEdit = False
        No.OptionsColumn.AllowIncrementalSearch = False
        No.OptionsColumn.AllowMove = False
        No.OptionsColumn.AllowSize = False
        No.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        No.OptionsColumn.FixedWidth = True
        No.OptionsFilter.AllowAutoFilter = False
        No.OptionsFilter.AllowFilter = False
        No.OptionsFilter.ImmediateUpdateAutoFilter = False
        No.Visible = True
        ' 
        ' Description
        ' 
        Description.AppearanceCell.Options.UseTextOptions = True
        Description.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Description.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Description.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Description.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Description.Caption = "Circuit Designation"
        Description.ColumnEdit = RepositoryItemMemoEdit1
        Description.MinWidth = 200
        Description.Name = "Description"
        Description.OptionsColumn.AllowEdit = False
        Description.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        Description.OptionsColumn.AllowMove = False
        Description.OptionsColumn.AllowShowHide = False
        Description.OptionsColumn.AllowSize = False
        Description.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Description.OptionsColumn.FixedWidth = True
        Description.OptionsFilter.AllowAutoFilter = False
        Description.OptionsFilter.AllowFilter = False
        Description.Visible = True
        Description.Width = 215
        ' 
        ' CircuitNotTested
        ' 
        CircuitNotTested.Caption = "Not tested"
        CircuitNotTested.ColumnEdit = RepositoryItemCheckEdit1
        CircuitNotTested.FieldName = "NotTested"
        CircuitNotTested.Name = "CircuitNotTested"
        CircuitNotTested.OptionsColumn.AllowMove = False
        CircuitNotTested.OptionsColumn.AllowShowHide = False
        CircuitNotTested.OptionsColumn.AllowSize = False
        CircuitNotTested.OptionsColumn.FixedWidth = True
        CircuitNotTested.OptionsFilter.AllowAutoFilter = False
        CircuitNotTested.OptionsFilter.AllowFilter = False
        CircuitNotTested.Visible = True
        CircuitNotTested.Width = 36
        ' 
        ' Observations
        ' 
        Observations.AppearanceCell.Options.UseTextOptions = True
        Observations.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Observations.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Observations.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Observations.Caption = "Observations"
        Observations.ColumnEdit = RepositoryItemHyperLinkEdit1
        Observations.FieldName = "ObservationsCount"
        Observations.Name = "Observations"
        Observations.OptionsColumn.AllowEdit = False
        Observations.OptionsColumn.AllowMove = False
        Observations.OptionsColumn.AllowSize = False
        Observations.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Observations.OptionsColumn.FixedWidth = True
        Observations.OptionsFilter.AllowAutoFilter = False
        Observations.OptionsFilter.AllowFilter = False
        Observations.Visible = True
        Observations.Width = 36
        ' 
        ' Limitations
        ' 
        Limitations.Caption = "Limitations"
        Limitations.ColumnEdit = RepositoryItemHyperLinkEdit1
        Limitations.FieldName = "LimitationsCount"
        Limitations.Name = "Limitations"
        Limitations.OptionsColumn.AllowEdit = False
        Limitations.OptionsColumn.AllowMove = False
        Limitations.OptionsColumn.AllowSize = False
        Limitations.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Limitations.OptionsColumn.FixedWidth = True
        Limitations.OptionsFilter.AllowAutoFilter = False
        Limitations.OptionsFilter.AllowFilter = False
        Limitations.Visible = True
        Limitations.Width = 36
        ' 
        ' GridBand1
        ' 
        GridBand1.AppearanceHeader.Options.UseTextOptions = True
        GridBand1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        GridBand1.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        GridBand1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        GridBand1.Caption = "Circuit details"
        GridBand1.Columns.Add(TypeOfWiring)
        GridBand1.Columns.Add(ReferenceMethod)
        GridBand1.Columns.Add(PointsServed)
        GridBand1.Name = "GridBand1"
        GridBand1.OptionsBand.AllowHotTrack = False
        GridBand1.OptionsBand.AllowMove = False
        GridBand1.OptionsBand.AllowPress = False
        GridBand1.OptionsBand.AllowSize = False
        GridBand1.OptionsBand.FixedWidth = True
        GridBand1.VisibleIndex = 1
        GridBand1.Width = 154
        ' 
        ' TypeOfWiring
        ' 
        TypeOfWiring.Caption = "Type of wiring"
        TypeOfWiring.MinWidth = 50
        TypeOfWiring.Name = "TypeOfWiring"
        TypeOfWiring.OptionsColumn.AllowEdit = False
        TypeOfWiring.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        TypeOfWiring.OptionsColumn.FixedWidth = True
        TypeOfWiring.OptionsFilter.AllowAutoFilter = False
        TypeOfWiring.OptionsFilter.AllowFilter = False
        TypeOfWiring.Visible = True
        TypeOfWiring.Width = 51
        ' 
        ' ReferenceMethod
        ' 
        ReferenceMethod.Caption = "Reference method"
        ReferenceMethod.MinWidth = 50
        ReferenceMethod.Name = "ReferenceMethod"
        ReferenceMethod.OptionsColumn.AllowEdit = False
        ReferenceMethod.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        ReferenceMethod.OptionsColumn.FixedWidth = True
        ReferenceMethod.OptionsFilter.AllowAutoFilter = False
        ReferenceMethod.OptionsFilter.AllowFilter = False
        ReferenceMethod.Visible = True
        ReferenceMethod.Width = 51
        ' 
        ' PointsServed
        ' 
        PointsServed.Caption = "Number of points served"
        PointsServed.MinWidth = 50
        PointsServed.Name = "PointsServed"
        PointsServed.OptionsColumn.AllowEdit = False
        PointsServed.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        PointsServed.OptionsColumn.FixedWidth = True
        PointsServed.OptionsFilter.AllowAutoFilter = False
        PointsServed.OptionsFilter.AllowFilter = False
        PointsServed.Visible = True
        PointsServed.Width = 52
        ' 
        ' gridBand2
        ' 
        gridBand2.AppearanceHeader.Options.UseTextOptions = True
        gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand2.Caption = "Circuit conductors csa (mm²)"
        gridBand2.Columns.Add(Live)
        gridBand2.Columns.Add(cpc)
        gridBand2.Name = "gridBand2"
        gridBand2.OptionsBand.AllowHotTrack = False
        gridBand2.OptionsBand.AllowMove = False
        gridBand2.OptionsBand.AllowPress = False
        gridBand2.OptionsBand.AllowSize = False
        gridBand2.OptionsBand.FixedWidth = True
        gridBand2.VisibleIndex = 2
        gridBand2.Width = 200
        ' 
        ' Live
        ' 
        Live.AppearanceCell.Options.UseTextOptions = True
        Live.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Live.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Live.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Live.Caption = "Live"
        Live.MinWidth = 50
        Live.Name = "Live"
        Live.OptionsColumn.AllowEdit = False
        Live.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Live.OptionsColumn.FixedWidth = True
        Live.OptionsFilter.AllowAutoFilter = False
        Live.OptionsFilter.AllowFilter = False
        Live.Visible = True
        ' 
        ' cpc
        ' 
        cpc.AppearanceCell.Options.UseTextOptions = True
        cpc.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        cpc.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        cpc.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        cpc.Caption = "cpc"
        cpc.MinWidth = 125
        cpc.Name = "cpc"
        cpc.OptionsColumn.AllowEdit = False
        cpc.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        cpc.OptionsColumn.FixedWidth = True
        cpc.OptionsFilter.AllowAutoFilter = False
        cpc.OptionsFilter.AllowFilter = False
        cpc.Visible = True
        cpc.Width = 125
        ' 
        ' gridBand3
        ' 
        gridBand3.AppearanceHeader.Options.UseTextOptions = True
        gridBand3.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand3.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand3.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand3.Caption = "Sec."
        gridBand3.Columns.Add(MaxTime)
        gridBand3.Name = "gridBand3"
        gridBand3.OptionsBand.AllowHotTrack = False
        gridBand3.OptionsBand.AllowMove = False
        gridBand3.OptionsBand.AllowPress = False
        gridBand3.OptionsBand.AllowSize = False
        gridBand3.OptionsBand.FixedWidth = True
        gridBand3.OptionsBand.ShowInCustomizationForm = False
        gridBand3.VisibleIndex = 3
        gridBand3.Width = 60
        ' 
        ' MaxTime
        ' 
        MaxTime.Caption = "Max disconnection time permited"
        MaxTime.MinWidth = 60
        MaxTime.Name = "MaxTime"
        MaxTime.OptionsColumn.AllowEdit = False
        MaxTime.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        MaxTime.OptionsColumn.FixedWidth = True
        MaxTime.OptionsFilter.AllowAutoFilter = False
        MaxTime.OptionsFilter.AllowFilter = False
        MaxTime.Visible = True
        MaxTime.Width = 60
        ' 
        ' gridBand4
        ' 
        gridBand4.AppearanceHeader.Options.UseTextOptions = True
        gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand4.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand4.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand4.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand4.Caption = "Overcurrent protective devices"
        gridBand4.Columns.Add(OPD_BSEN)
        gridBand4.Columns.Add(OPD_Type)
        gridBand4.Columns.Add(OPD_RATING)
        gridBand4.Columns.Add(OPD_Capacity)
        gridBand4.Name = "gridBand4"
        gridBand4.OptionsBand.AllowHotTrack = False
        gridBand4.OptionsBand.AllowMove = False
        gridBand4.OptionsBand.AllowPress = False
        gridBand4.OptionsBand.AllowSize = False
        gridBand4.OptionsBand.FixedWidth = True
        gridBand4.RowCount = 2
        gridBand4.VisibleIndex = 4
        gridBand4.Width = 254
        ' 
        ' OPD_BSEN
        ' 
        OPD_BSEN.AppearanceCell.Options.UseTextOptions = True
        OPD_BSEN.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        OPD_BSEN.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        OPD_BSEN.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        OPD_BSEN.Caption = "BS (EN)"
        OPD_BSEN.MinWidth = 100
        OPD_BSEN.Name = "OPD_BSEN"
        OPD_BSEN.OptionsColumn.AllowEdit = False
        OPD_BSEN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        OPD_BSEN.OptionsColumn.FixedWidth = True
        OPD_BSEN.OptionsFilter.AllowAutoFilter = False
        OPD_BSEN.OptionsFilter.AllowFilter = False
        OPD_BSEN.Visible = True
        OPD_BSEN.Width = 80
        ' 
        ' OPD_Type
        ' 
        OPD_Type.Caption = "Type"
        OPD_Type.MinWidth = 50
        OPD_Type.Name = "OPD_Type"
        OPD_Type.OptionsColumn.AllowEdit = False
        OPD_Type.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        OPD_Type.OptionsColumn.FixedWidth = True
        OPD_Type.OptionsFilter.AllowAutoFilter = False
        OPD_Type.OptionsFilter.AllowFilter = False
        OPD_Type.Visible = True
        OPD_Type.Width = 54
        ' 
        ' OPD_RATING
        ' 
        OPD_RATING.Caption = "Rating (A)"
        OPD_RATING.MinWidth = 50
        OPD_RATING.Name = "OPD_RATING"
        OPD_RATING.OptionsColumn.AllowEdit = False
        OPD_RATING.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        OPD_RATING.OptionsColumn.FixedWidth = True
        OPD_RATING.OptionsFilter.AllowAutoFilter = False
        OPD_RATING.OptionsFilter.AllowFilter = False
        OPD_RATING.Visible = True
        OPD_RATING.Width = 50
        ' 
        ' OPD_Capacity
        ' 
        OPD_Capacity.Caption = "Capacity (kA)"
        OPD_Capacity.MinWidth = 50
        OPD_Capacity.Name = "OPD_Capacity"
        OPD_Capacity.OptionsColumn.AllowEdit = False
        OPD_Capacity.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        OPD_Capacity.OptionsColumn.FixedWidth = True
        OPD_Capacity.OptionsFilter.AllowAutoFilter = False
        OPD_Capacity.OptionsFilter.AllowFilter = False
        OPD_Capacity.Visible = True
        OPD_Capacity.Width = 50
        ' 
        ' gridBand5
        ' 
        gridBand5.AppearanceHeader.Options.UseTextOptions = True
        gridBand5.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand5.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand5.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand5.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand5.Caption = "RCD"
        gridBand5.Columns.Add(RCD_BSEN)
        gridBand5.Columns.Add(RCD_Type)
        gridBand5.Columns.Add(RCD_mA)
        gridBand5.Columns.Add(RCD_Rating)
        gridBand5.Name = "gridBand5"
        gridBand5.OptionsBand.AllowHotTrack = False
        gridBand5.OptionsBand.AllowMove = False
        gridBand5.OptionsBand.AllowPress = False
        gridBand5.OptionsBand.AllowSize = False
        gridBand5.OptionsBand.FixedWidth = True
        gridBand5.VisibleIndex = 5
        gridBand5.Width = 246
        ' 
        ' RCD_BSEN
        ' 
        RCD_BSEN.Caption = "BS (EN)"
        RCD_BSEN.MinWidth = 80
        RCD_BSEN.Name = "RCD_BSEN"
        RCD_BSEN.OptionsColumn.AllowEdit = False
        RCD_BSEN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        RCD_BSEN.OptionsColumn.FixedWidth = True
        RCD_BSEN.OptionsFilter.AllowAutoFilter = False
        RCD_BSEN.OptionsFilter.AllowFilter = False
        RCD_BSEN.Visible = True
        RCD_BSEN.Width = 80
        ' 
        ' RCD_Type
        ' 
        RCD_Type.Caption = "Type"
        RCD_Type.MinWidth = 55
        RCD_Type.Name = "RCD_Type"
        RCD_Type.OptionsColumn.AllowEdit = False
        RCD_Type.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
        RCD_Type.OptionsColumn.FixedWidth = True
        RCD_Type.OptionsFilter.AllowAutoFilter = False
        RCD_Type.OptionsFilter.AllowFilter = False
        RCD_Type.Visible = True
        RCD_Type.Width = 55
        ' 
        ' RCD_mA
        ' 
        RCD_mA.Caption = "Operating current IΔn"
        RCD_mA.MinWidth = 50
        RCD_mA.Name = "RCD_mA"
        RCD_mA.OptionsColumn.AllowEdit = False
        RCD_mA.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RCD_mA.OptionsColumn.FixedWidth = True
        RCD_mA.OptionsFilter.AllowAutoFilter = False
        RCD_mA.OptionsFilter.AllowFilter = False
        RCD_mA.Visible = True
        RCD_mA.Width = 56
        ' 
        ' RCD_Rating
        ' 
        RCD_Rating.Caption = "Rating (A)"
        RCD_Rating.MinWidth = 55
        RCD_Rating.Name = "RCD_Rating"
        RCD_Rating.OptionsColumn.AllowEdit = False
        RCD_Rating.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RCD_Rating.OptionsColumn.FixedWidth = True
        RCD_Rating.OptionsFilter.AllowAutoFilter = False
        RCD_Rating.OptionsFilter.AllowFilter = False
        RCD_Rating.Visible = True
        RCD_Rating.Width = 55
        ' 
        ' gridBand6
        ' 
        gridBand6.AppearanceHeader.Options.UseTextOptions = True
        gridBand6.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand6.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand6.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand6.Caption = "MaxZs (Ω)"
        gridBand6.Columns.Add(MaxZs)
        gridBand6.Name = "gridBand6"
        gridBand6.OptionsBand.AllowHotTrack = False
        gridBand6.OptionsBand.AllowMove = False
        gridBand6.OptionsBand.AllowPress = False
        gridBand6.OptionsBand.AllowSize = False
        gridBand6.OptionsBand.FixedWidth = True
        gridBand6.OptionsBand.ShowInCustomizationForm = False
        gridBand6.VisibleIndex = 6
        gridBand6.Width = 60
        ' 
        ' MaxZs
        ' 
        MaxZs.Caption = "Max Zs permited by BS7671"
        MaxZs.MinWidth = 60
        MaxZs.Name = "MaxZs"
        MaxZs.OptionsColumn.AllowEdit = False
        MaxZs.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        MaxZs.OptionsColumn.FixedWidth = True
        MaxZs.OptionsFilter.AllowAutoFilter = False
        MaxZs.OptionsFilter.AllowFilter = False
        MaxZs.Visible = True
        MaxZs.Width = 60
        ' 
        ' gridBand7
        ' 
        gridBand7.AppearanceHeader.Options.UseTextOptions = True
        gridBand7.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand7.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand7.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand7.Caption = "Circuit impedances (Ω)"
        gridBand7.Children.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {gridBand8, gridBand9})
        gridBand7.Name = "gridBand7"
        gridBand7.OptionsBand.AllowHotTrack = False
        gridBand7.OptionsBand.AllowMove = False
        gridBand7.OptionsBand.AllowPress = False
        gridBand7.OptionsBand.AllowSize = False
        gridBand7.OptionsBand.FixedWidth = True
        gridBand7.VisibleIndex = 7
        gridBand7.Width = 280
        ' 
        ' gridBand8
        ' 
        gridBand8.AppearanceHeader.Options.UseTextOptions = True
        gridBand8.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand8.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand8.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand8.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand8.Caption = "Ring final circuits only (measured end to end)"
        gridBand8.Columns.Add(RingR1)
        gridBand8.Columns.Add(RingRN)
        gridBand8.Columns.Add(RingR2)
        gridBand8.Name = "gridBand8"
        gridBand8.OptionsBand.AllowHotTrack = False
        gridBand8.OptionsBand.AllowMove = False
        gridBand8.OptionsBand.AllowPress = False
        gridBand8.OptionsBand.AllowSize = False
        gridBand8.OptionsBand.FixedWidth = True
        gridBand8.RowCount = 2
        gridBand8.VisibleIndex = 0
        gridBand8.Width = 180
        ' 
        ' RingR1
        ' 
        RingR1.AppearanceHeader.Options.UseTextOptions = True
        RingR1.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RingR1.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        RingR1.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RingR1.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        RingR1.Caption = "r1          (Line)"
        RingR1.MinWidth = 60
        RingR1.Name = "RingR1"
        RingR1.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RingR1.OptionsColumn.FixedWidth = True
        RingR1.OptionsFilter.AllowAutoFilter = False
        RingR1.OptionsFilter.AllowFilter = False
        RingR1.Visible = True
        RingR1.Width = 60
        ' 
        ' RingRN
        ' 
        RingRN.AppearanceHeader.Options.UseTextOptions = True
        RingRN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RingRN.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        RingRN.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RingRN.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        RingRN.Caption = "rn (Neurtal)"
        RingRN.MinWidth = 60
        RingRN.Name = "RingRN"
        RingRN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RingRN.OptionsColumn.FixedWidth = True
        RingRN.OptionsFilter.AllowAutoFilter = False
        RingRN.OptionsFilter.AllowFilter = False
        RingRN.Visible = True
        RingRN.Width = 60
        ' 
        ' RingR2
        ' 
        RingR2.AppearanceHeader.Options.UseTextOptions = True
        RingR2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RingR2.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        RingR2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RingR2.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        RingR2.Caption = "r2        (cpc)"
        RingR2.MinWidth = 60
        RingR2.Name = "RingR2"
        RingR2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RingR2.OptionsColumn.FixedWidth = True
        RingR2.OptionsFilter.AllowAutoFilter = False
        RingR2.OptionsFilter.AllowFilter = False
        RingR2.Visible = True
        RingR2.Width = 60
        ' 
        ' gridBand9
        ' 
        gridBand9.AppearanceHeader.Options.UseTextOptions = True
        gridBand9.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand9.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand9.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand9.Caption = "All Circuits"
        gridBand9.Columns.Add(ALL_R1R2)
        gridBand9.Columns.Add(ALL_R2)
        gridBand9.Name = "gridBand9"
        gridBand9.OptionsBand.AllowHotTrack = False
        gridBand9.OptionsBand.AllowMove = False
        gridBand9.OptionsBand.AllowPress = False
        gridBand9.OptionsBand.AllowSize = False
        gridBand9.OptionsBand.FixedWidth = True
        gridBand9.VisibleIndex = 1
        gridBand9.Width = 100
        ' 
        ' ALL_R1R2
        ' 
        ALL_R1R2.AppearanceHeader.Options.UseTextOptions = True
        ALL_R1R2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        ALL_R1R2.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        ALL_R1R2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        ALL_R1R2.Caption = "R1+R2"
        ALL_R1R2.MinWidth = 50
        ALL_R1R2.Name = "ALL_R1R2"
        ALL_R1R2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        ALL_R1R2.OptionsColumn.FixedWidth = True
        ALL_R1R2.OptionsFilter.AllowAutoFilter = False
        ALL_R1R2.OptionsFilter.AllowFilter = False
        ALL_R1R2.Visible = True
        ALL_R1R2.Width = 50
        ' 
        ' ALL_R2
        ' 
        ALL_R2.Caption = "R2"
        ALL_R2.MinWidth = 50
        ALL_R2.Name = "ALL_R2"
        ALL_R2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        ALL_R2.OptionsColumn.FixedWidth = True
        ALL_R2.OptionsFilter.AllowAutoFilter = False
        ALL_R2.OptionsFilter.AllowFilter = False
        ALL_R2.Visible = True
        ALL_R2.Width = 50
        ' 
        ' gridBand10
        ' 
        gridBand10.AppearanceHeader.Options.UseTextOptions = True
        gridBand10.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand10.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand10.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand10.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand10.Caption = "Insulation resistance "
        gridBand10.Columns.Add(MOhms_LL)
        gridBand10.Columns.Add(MOhms_LE)
        gridBand10.Columns.Add(TestVoltage)
        gridBand10.Name = "gridBand10"
        gridBand10.OptionsBand.AllowHotTrack = False
        gridBand10.OptionsBand.AllowMove = False
        gridBand10.OptionsBand.AllowPress = False
        gridBand10.OptionsBand.AllowSize = False
        gridBand10.OptionsBand.FixedWidth = True
        gridBand10.OptionsBand.ShowInCustomizationForm = False
        gridBand10.VisibleIndex = 8
        gridBand10.Width = 180
        ' 
        ' MOhms_LL
        ' 
        MOhms_LL.Caption = "Live-Live (MΩ)"
        MOhms_LL.MinWidth = 60
        MOhms_LL.Name = "MOhms_LL"
        MOhms_LL.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        MOhms_LL.OptionsColumn.FixedWidth = True
        MOhms_LL.OptionsFilter.AllowAutoFilter = False
        MOhms_LL.OptionsFilter.AllowFilter = False
        MOhms_LL.Visible = True
        MOhms_LL.Width = 60
        ' 
        ' MOhms_LE
        ' 
        MOhms_LE.Caption = "Live-Earth (MΩ)"
        MOhms_LE.MinWidth = 60
        MOhms_LE.Name = "MOhms_LE"
        MOhms_LE.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        MOhms_LE.OptionsColumn.FixedWidth = True
        MOhms_LE.OptionsFilter.AllowAutoFilter = False
        MOhms_LE.OptionsFilter.AllowFilter = False
        MOhms_LE.Visible = True
        MOhms_LE.Width = 60
        ' 
        ' TestVoltage
        ' 
        TestVoltage.AppearanceHeader.Options.UseTextOptions = True
        TestVoltage.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        TestVoltage.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        TestVoltage.Caption = "Test Volts DC (V)"
        TestVoltage.FieldName = "InsulationVoltage"
        TestVoltage.MinWidth = 60
        TestVoltage.Name = "TestVoltage"
        TestVoltage.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        TestVoltage.OptionsColumn.FixedWidth = True
        TestVoltage.OptionsFilter.AllowAutoFilter = False
        TestVoltage.OptionsFilter.AllowFilter = False
        TestVoltage.Visible = True
        TestVoltage.Width = 60
        ' 
        ' gridBand11
        ' 
        gridBand11.AppearanceHeader.Options.UseTextOptions = True
        gridBand11.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand11.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand11.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand11.Caption = "✔"
        gridBand11.Columns.Add(Polarity)
        gridBand11.Name = "gridBand11"
        gridBand11.OptionsBand.AllowHotTrack = False
        gridBand11.OptionsBand.AllowMove = False
        gridBand11.OptionsBand.AllowPress = False
        gridBand11.OptionsBand.AllowSize = False
        gridBand11.OptionsBand.FixedWidth = True
        gridBand11.OptionsBand.ShowInCustomizationForm = False
        gridBand11.VisibleIndex = 9
        gridBand11.Width = 40
        ' 
        ' Polarity
        ' 
        Polarity.Caption = "Polarity"
        Polarity.MinWidth = 40
        Polarity.Name = "Polarity"
        Polarity.OptionsColumn.AllowEdit = False
        Polarity.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Polarity.OptionsColumn.FixedWidth = True
        Polarity.OptionsFilter.AllowAutoFilter = False
        Polarity.OptionsFilter.AllowFilter = False
        Polarity.Visible = True
        Polarity.Width = 40
        ' 
        ' gridBand12
        ' 
        gridBand12.AppearanceHeader.Options.UseTextOptions = True
        gridBand12.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand12.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand12.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand12.Caption = "Zs (Ω)"
        gridBand12.Columns.Add(Zs)
        gridBand12.Name = "gridBand12"
        gridBand12.OptionsBand.AllowHotTrack = False
        gridBand12.OptionsBand.AllowMove = False
        gridBand12.OptionsBand.AllowPress = False
        gridBand12.OptionsBand.AllowSize = False
        gridBand12.OptionsBand.FixedWidth = True
        gridBand12.OptionsBand.ShowInCustomizationForm = False
        gridBand12.VisibleIndex = 10
        gridBand12.Width = 60
        ' 
        ' Zs
        ' 
        Zs.Caption = "Maximum measured"
        Zs.MinWidth = 60
        Zs.Name = "Zs"
        Zs.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Zs.OptionsColumn.FixedWidth = True
        Zs.OptionsFilter.AllowAutoFilter = False
        Zs.OptionsFilter.AllowFilter = False
        Zs.Visible = True
        Zs.Width = 60
        ' 
        ' gridBand13
        ' 
        gridBand13.AppearanceHeader.Options.UseTextOptions = True
        gridBand13.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand13.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand13.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand13.Caption = "RCD"
        gridBand13.Columns.Add(RCD_IDn)
        gridBand13.Columns.Add(RCD_5IDn)
        gridBand13.Columns.Add(RCD_Test)
        gridBand13.Name = "gridBand13"
        gridBand13.OptionsBand.AllowHotTrack = False
        gridBand13.OptionsBand.AllowMove = False
        gridBand13.OptionsBand.AllowPress = False
        gridBand13.OptionsBand.AllowSize = False
        gridBand13.OptionsBand.FixedWidth = True
        gridBand13.OptionsBand.ShowInCustomizationForm = False
        gridBand13.VisibleIndex = 11
        gridBand13.Width = 150
        ' 
        ' RCD_IDn
        ' 
        RCD_IDn.Caption = "Disconnection time at ΙΔn"
        RCD_IDn.MinWidth = 55
        RCD_IDn.Name = "RCD_IDn"
        RCD_IDn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RCD_IDn.OptionsColumn.FixedWidth = True
        RCD_IDn.OptionsFilter.AllowAutoFilter = False
        RCD_IDn.OptionsFilter.AllowFilter = False
        RCD_IDn.Visible = True
        RCD_IDn.Width = 55
        ' 
        ' RCD_5IDn
        ' 
        RCD_5IDn.Caption = "Disconnection time at 5xΙΔn"
        RCD_5IDn.MinWidth = 55
        RCD_5IDn.Name = "RCD_5IDn"
        RCD_5IDn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RCD_5IDn.OptionsColumn.FixedWidth = True
        RCD_5IDn.OptionsFilter.AllowAutoFilter = False
        RCD_5IDn.OptionsFilter.AllowFilter = False
        RCD_5IDn.Visible = True
        RCD_5IDn.Width = 55
        ' 
        ' RCD_Test
        ' 
        RCD_Test.Caption = "Test button operation (✔)"
        RCD_Test.FieldName = "RCD_Test"
        RCD_Test.MinWidth = 40
        RCD_Test.Name = "RCD_Test"
        RCD_Test.OptionsColumn.AllowEdit = False
        RCD_Test.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RCD_Test.OptionsColumn.FixedWidth = True
        RCD_Test.OptionsFilter.AllowAutoFilter = False
        RCD_Test.OptionsFilter.AllowFilter = False
        RCD_Test.UnboundType = DevExpress.Data.UnboundColumnType.String
        RCD_Test.Visible = True
        RCD_Test.Width = 40
        ' 
        ' gridBand16
        ' 
        gridBand16.AppearanceHeader.Options.UseTextOptions = True
        gridBand16.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        gridBand16.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        gridBand16.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        gridBand16.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        gridBand16.Caption = "AFDD"
        gridBand16.Columns.Add(AFDD)
        gridBand16.Name = "gridBand16"
        gridBand16.OptionsBand.AllowHotTrack = False
        gridBand16.OptionsBand.AllowMove = False
        gridBand16.OptionsBand.AllowPress = False
        gridBand16.OptionsBand.AllowSize = False
        gridBand16.OptionsBand.FixedWidth = True
        gridBand16.VisibleIndex = 12
        gridBand16.Width = 75
        ' 
        ' AFDD
        ' 
        AFDD.Caption = "Manual AFDD test button operation"
        AFDD.FieldName = "AFDD"
        AFDD.MinWidth = 60
        AFDD.Name = "AFDD"
        AFDD.OptionsColumn.AllowEdit = False
        AFDD.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        AFDD.OptionsColumn.FixedWidth = True
        AFDD.OptionsFilter.AllowAutoFilter = False
        AFDD.OptionsFilter.AllowFilter = False
        AFDD.Visible = True
        ' 
        ' gridBand15
        ' 
        gridBand15.Caption = "RCD Settings"
        gridBand15.Columns.Add(Remarks)
        gridBand15.Name = "gridBand15"
        gridBand15.OptionsBand.AllowHotTrack = False
        gridBand15.OptionsBand.AllowMove = False
        gridBand15.OptionsBand.AllowPress = False
        gridBand15.OptionsBand.AllowSize = False
        gridBand15.OptionsBand.ShowCaption = False
        gridBand15.VisibleIndex = 13
        gridBand15.Width = 250
        ' 
        ' Remarks
        ' 
        Remarks.Caption = "Remarks"
        Remarks.ColumnEdit = RepositoryItemMemoEdit1
        Remarks.FieldName = "Remarks"
        Remarks.MinWidth = 250
        Remarks.Name = "Remarks"
        Remarks.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        Remarks.OptionsColumn.AllowIncrementalSearch = False
        Remarks.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        Remarks.OptionsColumn.AllowMove = False
        Remarks.OptionsColumn.AllowShowHide = False
        Remarks.OptionsColumn.AllowSize = False
        Remarks.OptionsColumn.FixedWidth = True
        Remarks.OptionsFilter.AllowAutoFilter = False
        Remarks.OptionsFilter.AllowFilter = False
        Remarks.Visible = True
        Remarks.Width = 250
        ' 
        ' ConductedT
        ' 
        ConductedT.Caption = "Conducted Tests"
        ConductedT.Columns.Add(Fixed)
        ConductedT.Columns.Add(Adjust)
        ConductedT.Columns.Add(Phase)
        ConductedT.Columns.Add(EFLI)
        ConductedT.Columns.Add(PSCC)
        ConductedT.Name = "ConductedT"
        ConductedT.VisibleIndex = 14
        ConductedT.Width = 1135
        ' 
        ' Fixed
        ' 
        Fixed.Caption = "Fixed/Adjust. F/A"
        Fixed.FieldName = "Fixed_Adjust_FA"
        Fixed.MinWidth = 60
        Fixed.Name = "Fixed"
        Fixed.OptionsColumn.AllowEdit = False
        Fixed.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Fixed.OptionsColumn.FixedWidth = True
        Fixed.OptionsFilter.AllowAutoFilter = False
        Fixed.OptionsFilter.AllowFilter = False
        Fixed.Visible = True
        Fixed.Width = 242
        ' 
        ' Adjust
        ' 
        Adjust.Caption = "Adjust Delay s"
        Adjust.FieldName = "Adjust_delays"
        Adjust.MinWidth = 60
        Adjust.Name = "Adjust"
        Adjust.Visible = True
        Adjust.Width = 220
        ' 
        ' Phase
        ' 
        Phase.Caption = "Phase Rotation"
        Phase.FieldName = "Phase_Rotation"
        Phase.MinWidth = 60
        Phase.Name = "Phase"
        Phase.Visible = True
        Phase.Width = 220
        ' 
        ' EFLI
        ' 
        EFLI.Caption = "EFLI Zs Ω"
        EFLI.FieldName = "EFLI_Zs"
        EFLI.MinWidth = 65
        EFLI.Name = "EFLI"
        EFLI.Visible = True
        EFLI.Width = 220
        ' 
        ' PSCC
        ' 
        PSCC.Caption = "PSCC kA"
        PSCC.FieldName = "PSCC_kA"
        PSCC.MinWidth = 60
        PSCC.Name = "PSCC"
        PSCC.Visible = True
        PSCC.Width = 233
        ' 
        ' Other
        ' 
        Other.Caption = "Other Information"
        Other.Columns.Add(MinP)
        Other.Columns.Add(Final_Circuit)
        Other.Name = "Other"
        Other.VisibleIndex = 15
        Other.Width = 301
        ' 
        ' MinP
        ' 
        MinP.Caption = "TN) Min PSCC @0.4s kA"
        MinP.FieldName = "Min_PSCC_kA"
        MinP.MinWidth = 65
        MinP.Name = "MinP"
        MinP.Visible = True
        MinP.Width = 227
        ' 
        ' Final_Circuit
        ' 
        Final_Circuit.Caption = "Final Circuit"
        Final_Circuit.FieldName = "Final_Circuit"
        Final_Circuit.Name = "Final_Circuit"
        Final_Circuit.OptionsColumn.AllowEdit = False
        Final_Circuit.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Final_Circuit.OptionsColumn.FixedWidth = True
        Final_Circuit.Visible = True
        Final_Circuit.Width = 74
        ' 
        ' ToolStripContainer1
        ' 
        ToolStripContainer1.ContentPanel.Controls.Add(GridControl1)
        ToolStripContainer1.ContentPanel.Size = New Size(3926, 441)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.Size = New Size(3926, 464)
        ToolStripContainer1.TabIndex = 26
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.Font = New Font("Segoe UI", 10F)
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ButtonLocateInNetwork1, ToolStripSeparator29, ButtonLink1, ComboboxDBs, ToolStripSeparator27, ToolStripComboBoxStatus, ButtonInsert, ButtonDetails, ToolStripButtonDBImages, ToolStripButtonAllDBDetails, ToolStripSeparator36, ButtonObservations, ToolStripButtonLimitations, ToolStripSeparator35, ToolStripButtonInspectionSchedule, ToolStripSeparator2, ButtonRefresh, ButtonRefreshAll, ToolStripButtonCleanManualEntries, ToolStripButtonOrder, ToolStripSeparator3, ButtonRemove, ToolStripSeparator4, ToolStripSplitButton1, ToolStripButtonExportToExcel, ToolStripSeparator5, ButtonExclude1, ToolStripExcludeSelected, ToolStripSeparator6, ButtonLockDesign, ButtonFix1, ToolStripSeparator7, ButtonLockEditing, ToolStripSeparator32, ToolStripButtonCalcZs, ToolStripButtonR1R2, ToolStripSeparator34, ToolStripButton2})
        ToolStrip1.LayoutStyle = ToolStripLayoutStyle.Flow
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(3926, 23)
        ToolStrip1.Stretch = True
        ToolStrip1.TabIndex = 0
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(23, 20)
        ToolStripButton1.Text = "Select from schematic"
        ' 
        ' ButtonLocateInNetwork1
        ' 
        ButtonLocateInNetwork1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ButtonLocateInNetwork1.Image = CType(resources.GetObject("ButtonLocateInNetwork1.Image"), Image)
        ButtonLocateInNetwork1.ImageTransparentColor = Color.Magenta
        ButtonLocateInNetwork1.Name = "ButtonLocateInNetwork1"
        ButtonLocateInNetwork1.Size = New Size(23, 20)
        ButtonLocateInNetwork1.Text = "Locate in schematic"
        ' 
        ' ToolStripSeparator29
        ' 
        ToolStripSeparator29.Name = "ToolStripSeparator29"
        ToolStripSeparator29.Size = New Size(6, 23)
        ' 
        ' ButtonLink1
        ' 
        ButtonLink1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ButtonLink1.Image = CType(resources.GetObject("ButtonLink1.Image"), Image)
        ButtonLink1.ImageTransparentColor = Color.Magenta
        ButtonLink1.Name = "ButtonLink1"
        ButtonLink1.Size = New Size(23, 20)
        ButtonLink1.Text = "Associate with the design network selection"
        ' 
        ' ComboboxDBs
        ' 
        ComboboxDBs.DropDownHeight = 300
        ComboboxDBs.DropDownStyle = ComboBoxStyle.DropDownList
        ComboboxDBs.DropDownWidth = 500
        ComboboxDBs.Font = New Font("Microsoft Sans Serif", 8.25F)
        ComboboxDBs.IntegralHeight = False
        ComboboxDBs.Name = "ComboboxDBs"
        ComboboxDBs.Size = New Size(300, 21)
        ' 
        ' ToolStripSeparator27
        ' 
        ToolStripSeparator27.Name = "ToolStripSeparator27"
        ToolStripSeparator27.Size = New Size(6, 23)
        ' 
        ' ToolStripComboBoxStatus
        ' 
        ToolStripComboBoxStatus.DropDownStyle = ComboBoxStyle.DropDownList
        ToolStripComboBoxStatus.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripComboBoxStatus.Items.AddRange(New Object() {"--Status--", "Draft", "Under review", "Completed"})
        ToolStripComboBoxStatus.Name = "ToolStripComboBoxStatus"
        ToolStripComboBoxStatus.Size = New Size(100, 21)
        ' 
        ' ButtonInsert
        ' 
        ButtonInsert.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonInsert.Image = CType(resources.GetObject("ButtonInsert.Image"), Image)
        ButtonInsert.ImageTransparentColor = Color.Magenta
        ButtonInsert.Name = "ButtonInsert"
        ButtonInsert.Size = New Size(84, 20)
        ButtonInsert.Text = "Insert Board"
        ' 
        ' ButtonDetails
        ' 
        ButtonDetails.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonDetails.Image = CType(resources.GetObject("ButtonDetails.Image"), Image)
        ButtonDetails.ImageTransparentColor = Color.Magenta
        ButtonDetails.Name = "ButtonDetails"
        ButtonDetails.Size = New Size(59, 20)
        ButtonDetails.Text = "Details"
        ' 
        ' ToolStripButtonDBImages
        ' 
        ToolStripButtonDBImages.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonDBImages.Image = CType(resources.GetObject("ToolStripButtonDBImages.Image"), Image)
        ToolStripButtonDBImages.ImageTransparentColor = Color.Magenta
        ToolStripButtonDBImages.Name = "ToolStripButtonDBImages"
        ToolStripButtonDBImages.Size = New Size(79, 20)
        ToolStripButtonDBImages.Text = "DB Images"
        ' 
        ' ToolStripButtonAllDBDetails
        ' 
        ToolStripButtonAllDBDetails.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonAllDBDetails.Image = CType(resources.GetObject("ToolStripButtonAllDBDetails.Image"), Image)
        ToolStripButtonAllDBDetails.ImageTransparentColor = Color.Magenta
        ToolStripButtonAllDBDetails.Name = "ToolStripButtonAllDBDetails"
        ToolStripButtonAllDBDetails.Size = New Size(91, 20)
        ToolStripButtonAllDBDetails.Text = "All DB Details"
        ' 
        ' ToolStripSeparator36
        ' 
        ToolStripSeparator36.Name = "ToolStripSeparator36"
        ToolStripSeparator36.Size = New Size(6, 23)
        ' 
        ' ButtonObservations
        ' 
        ButtonObservations.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonObservations.Image = CType(resources.GetObject("ButtonObservations.Image"), Image)
        ButtonObservations.ImageTransparentColor = Color.Magenta
        ButtonObservations.Name = "ButtonObservations"
        ButtonObservations.Size = New Size(64, 20)
        ButtonObservations.Text = "Observ."
        ButtonObservations.ToolTipText = "DB Observations"
        ' 
        ' ToolStripButtonLimitations
        ' 
        ToolStripButtonLimitations.Image = CType(resources.GetObject("ToolStripButtonLimitations.Image"), Image)
        ToolStripButtonLimitations.ImageTransparentColor = Color.Magenta
        ToolStripButtonLimitations.Name = "ToolStripButtonLimitations"
        ToolStripButtonLimitations.Size = New Size(23, 20)
        ToolStripButtonLimitations.ToolTipText = "DB LIMitations"
        ' 
        ' ToolStripSeparator35
        ' 
        ToolStripSeparator35.Name = "ToolStripSeparator35"
        ToolStripSeparator35.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonInspectionSchedule
        ' 
        ToolStripButtonInspectionSchedule.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonInspectionSchedule.Image = CType(resources.GetObject("ToolStripButtonInspectionSchedule.Image"), Image)
        ToolStripButtonInspectionSchedule.ImageTransparentColor = Color.Magenta
        ToolStripButtonInspectionSchedule.Name = "ToolStripButtonInspectionSchedule"
        ToolStripButtonInspectionSchedule.Size = New Size(76, 20)
        ToolStripButtonInspectionSchedule.Text = "Inspection"
        ToolStripButtonInspectionSchedule.ToolTipText = "Inspection Schedules for the selected DB"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 23)
        ' 
        ' ButtonRefresh
        ' 
        ButtonRefresh.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonRefresh.Image = CType(resources.GetObject("ButtonRefresh.Image"), Image)
        ButtonRefresh.ImageTransparentColor = Color.Magenta
        ButtonRefresh.Name = "ButtonRefresh"
        ButtonRefresh.Size = New Size(42, 20)
        ButtonRefresh.Text = "DB"
        ButtonRefresh.ToolTipText = "Refresh DB"
        ' 
        ' ButtonRefreshAll
        ' 
        ButtonRefreshAll.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonRefreshAll.Image = CType(resources.GetObject("ButtonRefreshAll.Image"), Image)
        ButtonRefreshAll.ImageTransparentColor = Color.Magenta
        ButtonRefreshAll.Name = "ButtonRefreshAll"
        ButtonRefreshAll.Size = New Size(38, 20)
        ButtonRefreshAll.Text = "All"
        ButtonRefreshAll.ToolTipText = "Refresh All DBs"
        ' 
        ' ToolStripButtonCleanManualEntries
        ' 
        ToolStripButtonCleanManualEntries.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonCleanManualEntries.Image = CType(resources.GetObject("ToolStripButtonCleanManualEntries.Image"), Image)
        ToolStripButtonCleanManualEntries.ImageTransparentColor = Color.Magenta
        ToolStripButtonCleanManualEntries.Name = "ToolStripButtonCleanManualEntries"
        ToolStripButtonCleanManualEntries.Size = New Size(54, 20)
        ToolStripButtonCleanManualEntries.Text = "Clean"
        ToolStripButtonCleanManualEntries.ToolTipText = "Remove manually added circuits"
        ' 
        ' ToolStripButtonOrder
        ' 
        ToolStripButtonOrder.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonOrder.Image = CType(resources.GetObject("ToolStripButtonOrder.Image"), Image)
        ToolStripButtonOrder.ImageTransparentColor = Color.Magenta
        ToolStripButtonOrder.Name = "ToolStripButtonOrder"
        ToolStripButtonOrder.Size = New Size(53, 20)
        ToolStripButtonOrder.Text = "Order"
        ToolStripButtonOrder.ToolTipText = "Order DBs"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 23)
        ' 
        ' ButtonRemove
        ' 
        ButtonRemove.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonRemove.Image = CType(resources.GetObject("ButtonRemove.Image"), Image)
        ButtonRemove.ImageTransparentColor = Color.Magenta
        ButtonRemove.Name = "ButtonRemove"
        ButtonRemove.Size = New Size(67, 20)
        ButtonRemove.Text = "Remove"
        ButtonRemove.ToolTipText = "Remove selected DB"
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 23)
        ' 
        ' ToolStripSplitButton1
        ' 
        ToolStripSplitButton1.DropDownItems.AddRange(New ToolStripItem() {PrintToolStripMenuItem, PrintAllToolStripMenuItem, ToolStripSeparator31, DesignScheduleSelectedToolStripMenuItem, OnlyDesignDetailsToolStripMenuItem, ToolStripSeparator30, RCDCircuitScheduleToolStripMenuItem, ToolStripSeparator37, BlankToolStripMenuItem})
        ToolStripSplitButton1.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripSplitButton1.Image = CType(resources.GetObject("ToolStripSplitButton1.Image"), Image)
        ToolStripSplitButton1.ImageTransparentColor = Color.Magenta
        ToolStripSplitButton1.Name = "ToolStripSplitButton1"
        ToolStripSplitButton1.Size = New Size(60, 20)
        ToolStripSplitButton1.Text = "Print"
        ' 
        ' PrintToolStripMenuItem
        ' 
        PrintToolStripMenuItem.Name = "PrintToolStripMenuItem"
        PrintToolStripMenuItem.Size = New Size(196, 22)
        PrintToolStripMenuItem.Text = "Print selected"
        PrintToolStripMenuItem.ToolTipText = "Print design details and test results"
        ' 
        ' PrintAllToolStripMenuItem
        ' 
        PrintAllToolStripMenuItem.Name = "PrintAllToolStripMenuItem"
        PrintAllToolStripMenuItem.Size = New Size(196, 22)
        PrintAllToolStripMenuItem.Text = "Print all"
        ' 
        ' ToolStripSeparator31
        ' 
        ToolStripSeparator31.Name = "ToolStripSeparator31"
        ToolStripSeparator31.Size = New Size(193, 6)
        ' 
        ' DesignScheduleSelectedToolStripMenuItem
        ' 
        DesignScheduleSelectedToolStripMenuItem.Name = "DesignScheduleSelectedToolStripMenuItem"
        DesignScheduleSelectedToolStripMenuItem.Size = New Size(196, 22)
        DesignScheduleSelectedToolStripMenuItem.Text = "Design schedule selected"
        ' 
        ' OnlyDesignDetailsToolStripMenuItem
        ' 
        OnlyDesignDetailsToolStripMenuItem.Name = "OnlyDesignDetailsToolStripMenuItem"
        OnlyDesignDetailsToolStripMenuItem.Size = New Size(196, 22)
        OnlyDesignDetailsToolStripMenuItem.Text = "Design schedules all"
        OnlyDesignDetailsToolStripMenuItem.ToolTipText = "Print only the design schedule"
        ' 
        ' ToolStripSeparator30
        ' 
        ToolStripSeparator30.Name = "ToolStripSeparator30"
        ToolStripSeparator30.Size = New Size(193, 6)
        ' 
        ' RCDCircuitScheduleToolStripMenuItem
        ' 
        RCDCircuitScheduleToolStripMenuItem.Name = "RCDCircuitScheduleToolStripMenuItem"
        RCDCircuitScheduleToolStripMenuItem.Size = New Size(196, 22)
        RCDCircuitScheduleToolStripMenuItem.Text = "RCD circuit schedule"
        ' 
        ' ToolStripSeparator37
        ' 
        ToolStripSeparator37.Name = "ToolStripSeparator37"
        ToolStripSeparator37.Size = New Size(193, 6)
        ' 
        ' BlankToolStripMenuItem
        ' 
        BlankToolStripMenuItem.Name = "BlankToolStripMenuItem"
        BlankToolStripMenuItem.Size = New Size(196, 22)
        BlankToolStripMenuItem.Text = "Blank"
        BlankToolStripMenuItem.ToolTipText = "Print blank to complete on-site"
        ' 
        ' ToolStripButtonExportToExcel
        ' 
        ToolStripButtonExportToExcel.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonExportToExcel.Image = CType(resources.GetObject("ToolStripButtonExportToExcel.Image"), Image)
        ToolStripButtonExportToExcel.ImageTransparentColor = Color.Magenta
        ToolStripButtonExportToExcel.Name = "ToolStripButtonExportToExcel"
        ToolStripButtonExportToExcel.Size = New Size(53, 20)
        ToolStripButtonExportToExcel.Text = "Excel"
        ToolStripButtonExportToExcel.ToolTipText = "Export to excel"
        ' 
        ' ToolStripSeparator5
        ' 
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 23)
        ' 
        ' ButtonExclude1
        ' 
        ButtonExclude1.CheckOnClick = True
        ButtonExclude1.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonExclude1.Image = CType(resources.GetObject("ButtonExclude1.Image"), Image)
        ButtonExclude1.ImageTransparentColor = Color.Magenta
        ButtonExclude1.Name = "ButtonExclude1"
        ButtonExclude1.Size = New Size(65, 20)
        ButtonExclude1.Text = "Exclude"
        ' 
        ' ToolStripExcludeSelected
        ' 
        ToolStripExcludeSelected.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripExcludeSelected.Image = CType(resources.GetObject("ToolStripExcludeSelected.Image"), Image)
        ToolStripExcludeSelected.ImageTransparentColor = Color.Magenta
        ToolStripExcludeSelected.Name = "ToolStripExcludeSelected"
        ToolStripExcludeSelected.Size = New Size(110, 20)
        ToolStripExcludeSelected.Text = "Exclude Selected"
        ' 
        ' ToolStripSeparator6
        ' 
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 23)
        ' 
        ' ButtonLockDesign
        ' 
        ButtonLockDesign.CheckOnClick = True
        ButtonLockDesign.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonLockDesign.Image = CType(resources.GetObject("ButtonLockDesign.Image"), Image)
        ButtonLockDesign.ImageTransparentColor = Color.Magenta
        ButtonLockDesign.Name = "ButtonLockDesign"
        ButtonLockDesign.Size = New Size(87, 20)
        ButtonLockDesign.Text = "Lock Design"
        ' 
        ' ButtonFix1
        ' 
        ButtonFix1.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonFix1.Image = CType(resources.GetObject("ButtonFix1.Image"), Image)
        ButtonFix1.ImageTransparentColor = Color.Magenta
        ButtonFix1.Name = "ButtonFix1"
        ButtonFix1.Size = New Size(88, 20)
        ButtonFix1.Text = "Fix and Lock"
        ButtonFix1.Visible = False
        ' 
        ' ToolStripSeparator7
        ' 
        ToolStripSeparator7.Name = "ToolStripSeparator7"
        ToolStripSeparator7.Size = New Size(6, 23)
        ' 
        ' ButtonLockEditing
        ' 
        ButtonLockEditing.CheckOnClick = True
        ButtonLockEditing.Font = New Font("Microsoft Sans Serif", 8.25F)
        ButtonLockEditing.Image = CType(resources.GetObject("ButtonLockEditing.Image"), Image)
        ButtonLockEditing.ImageTransparentColor = Color.Magenta
        ButtonLockEditing.Name = "ButtonLockEditing"
        ButtonLockEditing.Size = New Size(86, 20)
        ButtonLockEditing.Text = "Lock Editing"
        ' 
        ' ToolStripSeparator32
        ' 
        ToolStripSeparator32.Name = "ToolStripSeparator32"
        ToolStripSeparator32.Size = New Size(6, 23)
        ' 
        ' ToolStripButtonCalcZs
        ' 
        ToolStripButtonCalcZs.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonCalcZs.Image = CType(resources.GetObject("ToolStripButtonCalcZs.Image"), Image)
        ToolStripButtonCalcZs.ImageTransparentColor = Color.Magenta
        ToolStripButtonCalcZs.Name = "ToolStripButtonCalcZs"
        ToolStripButtonCalcZs.Size = New Size(63, 20)
        ToolStripButtonCalcZs.Text = "Calc Zs"
        ToolStripButtonCalcZs.ToolTipText = "Calc Zs  = Ze + R1+R2"
        ' 
        ' ToolStripButtonR1R2
        ' 
        ToolStripButtonR1R2.Font = New Font("Microsoft Sans Serif", 8.25F)
        ToolStripButtonR1R2.Image = CType(resources.GetObject("ToolStripButtonR1R2.Image"), Image)
        ToolStripButtonR1R2.ImageTransparentColor = Color.Magenta
        ToolStripButtonR1R2.Name = "ToolStripButtonR1R2"
        ToolStripButtonR1R2.Size = New Size(85, 20)
        ToolStripButtonR1R2.Text = "Calc R1+R2"
        ToolStripButtonR1R2.ToolTipText = "Calc R1+R2 = Zs - Ze"
        ' 
        ' ToolStripSeparator34
        ' 
        ToolStripSeparator34.Name = "ToolStripSeparator34"
        ToolStripSeparator34.Size = New Size(6, 23)
        ' 
        ' ToolStripButton2
        ' 
        ToolStripButton2.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), Image)
        ToolStripButton2.ImageTransparentColor = Color.Magenta
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Size = New Size(23, 20)
        ToolStripButton2.Text = "Stats"
        ' 
        ' DB_TestResults
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        AutoScroll = True
        AutoSize = True
        Controls.Add(ToolStripContainer1)
        Name = "DB_TestResults"
        Size = New Size(3926, 464)
        CType(RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemCheckEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemHyperLinkEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(GridControl1, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip1.ResumeLayout(False)
        CType(BandedGridView1, ComponentModel.ISupportInitialize).EndInit()
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
    End Sub
End Class
