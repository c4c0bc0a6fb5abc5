<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VALVANIX_Edit
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.BandedGridView1 = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridView()
        Me.GridBand1 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.Description = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SLNO = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.CIRNO = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.MCB = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.CCT = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EEC = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ROOM = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand2 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.LTG = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.CFAN = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.EXFAN = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SHSSO = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SSO13A = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.WH = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.HD = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.COOKER = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.SSO15A = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ACW = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.ACS = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.WATPUMP = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand3 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.WATTUNIT = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand4 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.WATTR = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.WATTY = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.WATTB = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        Me.gridBand5 = New DevExpress.XtraGrid.Views.BandedGrid.GridBand()
        Me.REMARKS = New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BandedGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridControl1.MainView = Me.BandedGridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(764, 306)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.BandedGridView1})
        '
        'BandedGridView1
        '
        Me.BandedGridView1.Bands.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.GridBand() {Me.GridBand1, Me.gridBand2, Me.gridBand3, Me.gridBand4, Me.gridBand5})
        Me.BandedGridView1.Columns.AddRange(New DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn() {Me.Description, Me.SLNO, Me.CIRNO, Me.MCB, Me.CCT, Me.EEC, Me.ROOM, Me.LTG, Me.CFAN, Me.EXFAN, Me.SHSSO, Me.SSO13A, Me.WH, Me.HD, Me.COOKER, Me.SSO15A, Me.ACW, Me.ACS, Me.WATPUMP, Me.WATTUNIT, Me.WATTR, Me.WATTY, Me.WATTB, Me.REMARKS})
        Me.BandedGridView1.GridControl = Me.GridControl1
        Me.BandedGridView1.Name = "BandedGridView1"
        Me.BandedGridView1.OptionsView.ShowGroupPanel = False
        '
        'GridBand1
        '
        Me.GridBand1.Columns.Add(Me.Description)
        Me.GridBand1.Columns.Add(Me.SLNO)
        Me.GridBand1.Columns.Add(Me.CIRNO)
        Me.GridBand1.Columns.Add(Me.MCB)
        Me.GridBand1.Columns.Add(Me.CCT)
        Me.GridBand1.Columns.Add(Me.EEC)
        Me.GridBand1.Columns.Add(Me.ROOM)
        Me.GridBand1.Name = "GridBand1"
        Me.GridBand1.OptionsBand.AllowMove = False
        Me.GridBand1.OptionsBand.AllowPress = False
        Me.GridBand1.OptionsBand.AllowSize = False
        Me.GridBand1.OptionsBand.FixedWidth = True
        Me.GridBand1.OptionsBand.ShowCaption = False
        Me.GridBand1.OptionsBand.ShowInCustomizationForm = False
        Me.GridBand1.VisibleIndex = 0
        Me.GridBand1.Width = 336
        '
        'Description
        '
        Me.Description.AppearanceHeader.Options.UseTextOptions = True
        Me.Description.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Description.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.Description.Caption = "Description"
        Me.Description.FieldName = "Description"
        Me.Description.Name = "Description"
        Me.Description.OptionsColumn.AllowEdit = False
        Me.Description.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.Description.OptionsColumn.AllowMove = False
        Me.Description.OptionsColumn.AllowSize = False
        Me.Description.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.Description.OptionsColumn.FixedWidth = True
        Me.Description.OptionsColumn.Printable = DevExpress.Utils.DefaultBoolean.[False]
        Me.Description.Visible = True
        '
        'SLNO
        '
        Me.SLNO.AppearanceHeader.Options.UseTextOptions = True
        Me.SLNO.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SLNO.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SLNO.Caption = "SL. NO."
        Me.SLNO.FieldName = "SLNO"
        Me.SLNO.Name = "SLNO"
        Me.SLNO.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.SLNO.OptionsColumn.AllowIncrementalSearch = False
        Me.SLNO.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.SLNO.OptionsColumn.AllowMove = False
        Me.SLNO.OptionsColumn.AllowShowHide = False
        Me.SLNO.OptionsColumn.AllowSize = False
        Me.SLNO.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.SLNO.OptionsColumn.FixedWidth = True
        Me.SLNO.RowCount = 2
        Me.SLNO.Visible = True
        Me.SLNO.Width = 40
        '
        'CIRNO
        '
        Me.CIRNO.AppearanceHeader.Options.UseTextOptions = True
        Me.CIRNO.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CIRNO.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CIRNO.Caption = "CIR NO."
        Me.CIRNO.FieldName = "CIRNO"
        Me.CIRNO.Name = "CIRNO"
        Me.CIRNO.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.CIRNO.OptionsColumn.AllowIncrementalSearch = False
        Me.CIRNO.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.CIRNO.OptionsColumn.AllowMove = False
        Me.CIRNO.OptionsColumn.AllowShowHide = False
        Me.CIRNO.OptionsColumn.AllowSize = False
        Me.CIRNO.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.CIRNO.OptionsColumn.FixedWidth = True
        Me.CIRNO.RowCount = 2
        Me.CIRNO.Visible = True
        Me.CIRNO.Width = 40
        '
        'MCB
        '
        Me.MCB.AppearanceHeader.Options.UseTextOptions = True
        Me.MCB.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.MCB.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.MCB.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.MCB.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.MCB.Caption = "MCB RTG. IN AMPS"
        Me.MCB.FieldName = "MCB"
        Me.MCB.Name = "MCB"
        Me.MCB.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.MCB.OptionsColumn.AllowIncrementalSearch = False
        Me.MCB.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.MCB.OptionsColumn.AllowMove = False
        Me.MCB.OptionsColumn.AllowShowHide = False
        Me.MCB.OptionsColumn.AllowSize = False
        Me.MCB.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.MCB.OptionsColumn.FixedWidth = True
        Me.MCB.RowCount = 2
        Me.MCB.Visible = True
        Me.MCB.Width = 41
        '
        'CCT
        '
        Me.CCT.AppearanceHeader.Options.UseTextOptions = True
        Me.CCT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CCT.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CCT.Caption = "CCT WIRE SIZE mm²"
        Me.CCT.FieldName = "CCT"
        Me.CCT.Name = "CCT"
        Me.CCT.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.CCT.OptionsColumn.AllowIncrementalSearch = False
        Me.CCT.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.CCT.OptionsColumn.AllowMove = False
        Me.CCT.OptionsColumn.AllowShowHide = False
        Me.CCT.OptionsColumn.AllowSize = False
        Me.CCT.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.CCT.OptionsColumn.FixedWidth = True
        Me.CCT.Visible = True
        Me.CCT.Width = 40
        '
        'EEC
        '
        Me.EEC.AppearanceHeader.Options.UseTextOptions = True
        Me.EEC.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.EEC.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.EEC.Caption = "EEC WIRE SIZE mm²"
        Me.EEC.FieldName = "EEC"
        Me.EEC.Name = "EEC"
        Me.EEC.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.EEC.OptionsColumn.AllowIncrementalSearch = False
        Me.EEC.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.EEC.OptionsColumn.AllowMove = False
        Me.EEC.OptionsColumn.AllowShowHide = False
        Me.EEC.OptionsColumn.AllowSize = False
        Me.EEC.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.EEC.OptionsColumn.FixedWidth = True
        Me.EEC.Visible = True
        Me.EEC.Width = 40
        '
        'ROOM
        '
        Me.ROOM.AppearanceHeader.Options.UseTextOptions = True
        Me.ROOM.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ROOM.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ROOM.Caption = "ROOM/ AREA"
        Me.ROOM.FieldName = "ROOM"
        Me.ROOM.Name = "ROOM"
        Me.ROOM.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ROOM.OptionsColumn.AllowIncrementalSearch = False
        Me.ROOM.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.ROOM.OptionsColumn.AllowMove = False
        Me.ROOM.OptionsColumn.AllowShowHide = False
        Me.ROOM.OptionsColumn.AllowSize = False
        Me.ROOM.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ROOM.OptionsColumn.FixedWidth = True
        Me.ROOM.Visible = True
        Me.ROOM.Width = 60
        '
        'gridBand2
        '
        Me.gridBand2.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand2.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand2.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.gridBand2.Caption = "CONNECTED LOADS/POINTS"
        Me.gridBand2.Columns.Add(Me.LTG)
        Me.gridBand2.Columns.Add(Me.CFAN)
        Me.gridBand2.Columns.Add(Me.EXFAN)
        Me.gridBand2.Columns.Add(Me.SHSSO)
        Me.gridBand2.Columns.Add(Me.SSO13A)
        Me.gridBand2.Columns.Add(Me.WH)
        Me.gridBand2.Columns.Add(Me.HD)
        Me.gridBand2.Columns.Add(Me.COOKER)
        Me.gridBand2.Columns.Add(Me.SSO15A)
        Me.gridBand2.Columns.Add(Me.ACW)
        Me.gridBand2.Columns.Add(Me.ACS)
        Me.gridBand2.Columns.Add(Me.WATPUMP)
        Me.gridBand2.Name = "gridBand2"
        Me.gridBand2.OptionsBand.AllowHotTrack = False
        Me.gridBand2.OptionsBand.AllowMove = False
        Me.gridBand2.OptionsBand.AllowPress = False
        Me.gridBand2.OptionsBand.AllowSize = False
        Me.gridBand2.OptionsBand.FixedWidth = True
        Me.gridBand2.VisibleIndex = 1
        Me.gridBand2.Width = 528
        '
        'LTG
        '
        Me.LTG.AppearanceHeader.Options.UseTextOptions = True
        Me.LTG.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.LTG.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.LTG.Caption = "LTG"
        Me.LTG.FieldName = "LTG"
        Me.LTG.Name = "LTG"
        Me.LTG.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.LTG.OptionsColumn.AllowIncrementalSearch = False
        Me.LTG.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.LTG.OptionsColumn.AllowMove = False
        Me.LTG.OptionsColumn.AllowShowHide = False
        Me.LTG.OptionsColumn.AllowSize = False
        Me.LTG.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.LTG.OptionsColumn.FixedWidth = True
        Me.LTG.Visible = True
        Me.LTG.Width = 44
        '
        'CFAN
        '
        Me.CFAN.AppearanceHeader.Options.UseTextOptions = True
        Me.CFAN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CFAN.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.CFAN.Caption = "C. FAN"
        Me.CFAN.FieldName = "CFAN"
        Me.CFAN.Name = "CFAN"
        Me.CFAN.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.CFAN.OptionsColumn.AllowIncrementalSearch = False
        Me.CFAN.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.CFAN.OptionsColumn.AllowMove = False
        Me.CFAN.OptionsColumn.AllowShowHide = False
        Me.CFAN.OptionsColumn.AllowSize = False
        Me.CFAN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.CFAN.OptionsColumn.FixedWidth = True
        Me.CFAN.Visible = True
        Me.CFAN.Width = 44
        '
        'EXFAN
        '
        Me.EXFAN.AppearanceHeader.Options.UseTextOptions = True
        Me.EXFAN.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.EXFAN.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.EXFAN.Caption = "EX. FAN"
        Me.EXFAN.FieldName = "EXFAN"
        Me.EXFAN.Name = "EXFAN"
        Me.EXFAN.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.EXFAN.OptionsColumn.AllowIncrementalSearch = False
        Me.EXFAN.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.EXFAN.OptionsColumn.AllowMove = False
        Me.EXFAN.OptionsColumn.AllowShowHide = False
        Me.EXFAN.OptionsColumn.AllowSize = False
        Me.EXFAN.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.EXFAN.OptionsColumn.FixedWidth = True
        Me.EXFAN.Visible = True
        Me.EXFAN.Width = 44
        '
        'SHSSO
        '
        Me.SHSSO.AppearanceHeader.Options.UseTextOptions = True
        Me.SHSSO.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SHSSO.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SHSSO.Caption = "SH. S/O"
        Me.SHSSO.FieldName = "SHSO"
        Me.SHSSO.Name = "SHSSO"
        Me.SHSSO.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.SHSSO.OptionsColumn.AllowIncrementalSearch = False
        Me.SHSSO.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.SHSSO.OptionsColumn.AllowMove = False
        Me.SHSSO.OptionsColumn.AllowShowHide = False
        Me.SHSSO.OptionsColumn.AllowSize = False
        Me.SHSSO.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.SHSSO.OptionsColumn.FixedWidth = True
        Me.SHSSO.Visible = True
        Me.SHSSO.Width = 44
        '
        'SSO13A
        '
        Me.SSO13A.AppearanceHeader.Options.UseTextOptions = True
        Me.SSO13A.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SSO13A.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SSO13A.Caption = "13A S.S/O"
        Me.SSO13A.FieldName = "SSO13A"
        Me.SSO13A.Name = "SSO13A"
        Me.SSO13A.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO13A.OptionsColumn.AllowIncrementalSearch = False
        Me.SSO13A.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO13A.OptionsColumn.AllowMove = False
        Me.SSO13A.OptionsColumn.AllowShowHide = False
        Me.SSO13A.OptionsColumn.AllowSize = False
        Me.SSO13A.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO13A.OptionsColumn.FixedWidth = True
        Me.SSO13A.Visible = True
        Me.SSO13A.Width = 44
        '
        'WH
        '
        Me.WH.AppearanceHeader.Options.UseTextOptions = True
        Me.WH.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WH.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WH.Caption = "W/H"
        Me.WH.FieldName = "WH"
        Me.WH.Name = "WH"
        Me.WH.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WH.OptionsColumn.AllowIncrementalSearch = False
        Me.WH.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WH.OptionsColumn.AllowMove = False
        Me.WH.OptionsColumn.AllowShowHide = False
        Me.WH.OptionsColumn.AllowSize = False
        Me.WH.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WH.OptionsColumn.FixedWidth = True
        Me.WH.Visible = True
        Me.WH.Width = 44
        '
        'HD
        '
        Me.HD.AppearanceHeader.Options.UseTextOptions = True
        Me.HD.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.HD.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.HD.Caption = "H/D"
        Me.HD.FieldName = "HD"
        Me.HD.Name = "HD"
        Me.HD.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.HD.OptionsColumn.AllowIncrementalSearch = False
        Me.HD.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.HD.OptionsColumn.AllowMove = False
        Me.HD.OptionsColumn.AllowShowHide = False
        Me.HD.OptionsColumn.AllowSize = False
        Me.HD.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.HD.OptionsColumn.FixedWidth = True
        Me.HD.Visible = True
        Me.HD.Width = 44
        '
        'COOKER
        '
        Me.COOKER.AppearanceHeader.Options.UseTextOptions = True
        Me.COOKER.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.COOKER.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.COOKER.Caption = "COO- KER"
        Me.COOKER.FieldName = "COOKER"
        Me.COOKER.Name = "COOKER"
        Me.COOKER.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.COOKER.OptionsColumn.AllowIncrementalSearch = False
        Me.COOKER.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.COOKER.OptionsColumn.AllowMove = False
        Me.COOKER.OptionsColumn.AllowShowHide = False
        Me.COOKER.OptionsColumn.AllowSize = False
        Me.COOKER.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.COOKER.OptionsColumn.FixedWidth = True
        Me.COOKER.Visible = True
        Me.COOKER.Width = 44
        '
        'SSO15A
        '
        Me.SSO15A.AppearanceHeader.Options.UseTextOptions = True
        Me.SSO15A.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.SSO15A.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.SSO15A.Caption = "15A S.S/O"
        Me.SSO15A.FieldName = "SSO15A"
        Me.SSO15A.Name = "SSO15A"
        Me.SSO15A.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO15A.OptionsColumn.AllowIncrementalSearch = False
        Me.SSO15A.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO15A.OptionsColumn.AllowMove = False
        Me.SSO15A.OptionsColumn.AllowShowHide = False
        Me.SSO15A.OptionsColumn.AllowSize = False
        Me.SSO15A.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.SSO15A.OptionsColumn.FixedWidth = True
        Me.SSO15A.Visible = True
        Me.SSO15A.Width = 44
        '
        'ACW
        '
        Me.ACW.AppearanceHeader.Options.UseTextOptions = True
        Me.ACW.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ACW.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ACW.Caption = "'W' A/C"
        Me.ACW.FieldName = "ACW"
        Me.ACW.Name = "ACW"
        Me.ACW.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACW.OptionsColumn.AllowIncrementalSearch = False
        Me.ACW.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACW.OptionsColumn.AllowMove = False
        Me.ACW.OptionsColumn.AllowShowHide = False
        Me.ACW.OptionsColumn.AllowSize = False
        Me.ACW.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACW.OptionsColumn.FixedWidth = True
        Me.ACW.Visible = True
        Me.ACW.Width = 44
        '
        'ACS
        '
        Me.ACS.AppearanceHeader.Options.UseTextOptions = True
        Me.ACS.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ACS.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.ACS.Caption = "'S' A/C"
        Me.ACS.FieldName = "ACS"
        Me.ACS.Name = "ACS"
        Me.ACS.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACS.OptionsColumn.AllowIncrementalSearch = False
        Me.ACS.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACS.OptionsColumn.AllowMove = False
        Me.ACS.OptionsColumn.AllowShowHide = False
        Me.ACS.OptionsColumn.AllowSize = False
        Me.ACS.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ACS.OptionsColumn.FixedWidth = True
        Me.ACS.Visible = True
        Me.ACS.Width = 44
        '
        'WATPUMP
        '
        Me.WATPUMP.AppearanceHeader.Options.UseTextOptions = True
        Me.WATPUMP.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WATPUMP.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WATPUMP.Caption = "WAT. PUMP"
        Me.WATPUMP.FieldName = "WATPUMP"
        Me.WATPUMP.Name = "WATPUMP"
        Me.WATPUMP.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATPUMP.OptionsColumn.AllowIncrementalSearch = False
        Me.WATPUMP.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATPUMP.OptionsColumn.AllowMove = False
        Me.WATPUMP.OptionsColumn.AllowShowHide = False
        Me.WATPUMP.OptionsColumn.AllowSize = False
        Me.WATPUMP.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATPUMP.OptionsColumn.FixedWidth = True
        Me.WATPUMP.Visible = True
        Me.WATPUMP.Width = 44
        '
        'gridBand3
        '
        Me.gridBand3.Columns.Add(Me.WATTUNIT)
        Me.gridBand3.Name = "gridBand3"
        Me.gridBand3.OptionsBand.FixedWidth = True
        Me.gridBand3.VisibleIndex = 2
        Me.gridBand3.Width = 60
        '
        'WATTUNIT
        '
        Me.WATTUNIT.AppearanceHeader.Options.UseTextOptions = True
        Me.WATTUNIT.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WATTUNIT.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WATTUNIT.Caption = "WATT/ UNIT"
        Me.WATTUNIT.FieldName = "WATTUNIT"
        Me.WATTUNIT.Name = "WATTUNIT"
        Me.WATTUNIT.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTUNIT.OptionsColumn.AllowIncrementalSearch = False
        Me.WATTUNIT.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTUNIT.OptionsColumn.AllowMove = False
        Me.WATTUNIT.OptionsColumn.AllowShowHide = False
        Me.WATTUNIT.OptionsColumn.AllowSize = False
        Me.WATTUNIT.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTUNIT.OptionsColumn.FixedWidth = True
        Me.WATTUNIT.Visible = True
        Me.WATTUNIT.Width = 60
        '
        'gridBand4
        '
        Me.gridBand4.AppearanceHeader.Options.UseTextOptions = True
        Me.gridBand4.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.gridBand4.AppearanceHeader.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.gridBand4.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.gridBand4.Caption = "LOAD PER CIRCUIT - WATT"
        Me.gridBand4.Columns.Add(Me.WATTR)
        Me.gridBand4.Columns.Add(Me.WATTY)
        Me.gridBand4.Columns.Add(Me.WATTB)
        Me.gridBand4.Name = "gridBand4"
        Me.gridBand4.OptionsBand.FixedWidth = True
        Me.gridBand4.RowCount = 2
        Me.gridBand4.VisibleIndex = 3
        Me.gridBand4.Width = 210
        '
        'WATTR
        '
        Me.WATTR.AppearanceHeader.Options.UseTextOptions = True
        Me.WATTR.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WATTR.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WATTR.Caption = "R"
        Me.WATTR.FieldName = "WATTSR"
        Me.WATTR.Name = "WATTR"
        Me.WATTR.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTR.OptionsColumn.AllowIncrementalSearch = False
        Me.WATTR.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTR.OptionsColumn.AllowMove = False
        Me.WATTR.OptionsColumn.AllowShowHide = False
        Me.WATTR.OptionsColumn.AllowSize = False
        Me.WATTR.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTR.OptionsColumn.FixedWidth = True
        Me.WATTR.Visible = True
        Me.WATTR.Width = 70
        '
        'WATTY
        '
        Me.WATTY.AppearanceHeader.Options.UseTextOptions = True
        Me.WATTY.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WATTY.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WATTY.Caption = "Y"
        Me.WATTY.FieldName = "WATTSY"
        Me.WATTY.Name = "WATTY"
        Me.WATTY.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTY.OptionsColumn.AllowIncrementalSearch = False
        Me.WATTY.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTY.OptionsColumn.AllowMove = False
        Me.WATTY.OptionsColumn.AllowShowHide = False
        Me.WATTY.OptionsColumn.AllowSize = False
        Me.WATTY.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTY.OptionsColumn.FixedWidth = True
        Me.WATTY.Visible = True
        Me.WATTY.Width = 70
        '
        'WATTB
        '
        Me.WATTB.AppearanceHeader.Options.UseTextOptions = True
        Me.WATTB.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.WATTB.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.WATTB.Caption = "B"
        Me.WATTB.FieldName = "WATTSB"
        Me.WATTB.Name = "WATTB"
        Me.WATTB.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTB.OptionsColumn.AllowIncrementalSearch = False
        Me.WATTB.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTB.OptionsColumn.AllowMove = False
        Me.WATTB.OptionsColumn.AllowShowHide = False
        Me.WATTB.OptionsColumn.AllowSize = False
        Me.WATTB.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.WATTB.OptionsColumn.FixedWidth = True
        Me.WATTB.Visible = True
        Me.WATTB.Width = 70
        '
        'gridBand5
        '
        Me.gridBand5.Columns.Add(Me.REMARKS)
        Me.gridBand5.Name = "gridBand5"
        Me.gridBand5.VisibleIndex = 4
        Me.gridBand5.Width = 38
        '
        'REMARKS
        '
        Me.REMARKS.AppearanceHeader.Options.UseTextOptions = True
        Me.REMARKS.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.REMARKS.AppearanceHeader.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.REMARKS.Caption = "REMARKS"
        Me.REMARKS.FieldName = "REMARKS"
        Me.REMARKS.Name = "REMARKS"
        Me.REMARKS.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[False]
        Me.REMARKS.OptionsColumn.AllowIncrementalSearch = False
        Me.REMARKS.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[False]
        Me.REMARKS.OptionsColumn.AllowMove = False
        Me.REMARKS.OptionsColumn.AllowShowHide = False
        Me.REMARKS.OptionsColumn.AllowSize = False
        Me.REMARKS.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.REMARKS.OptionsColumn.FixedWidth = True
        Me.REMARKS.Visible = True
        Me.REMARKS.Width = 38
        '
        'VALVANIX_Edit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GridControl1)
        Me.Name = "VALVANIX_Edit"
        Me.Size = New System.Drawing.Size(764, 306)
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BandedGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents BandedGridView1 As DevExpress.XtraGrid.Views.BandedGrid.BandedGridView
    Friend WithEvents SLNO As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents CIRNO As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents MCB As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents CCT As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EEC As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ROOM As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents LTG As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents CFAN As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents EXFAN As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents SHSSO As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents SSO13A As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WH As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents HD As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents COOKER As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents SSO15A As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ACW As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents ACS As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WATPUMP As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WATTUNIT As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WATTR As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WATTY As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents WATTB As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents REMARKS As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents GridBand1 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents Description As DevExpress.XtraGrid.Views.BandedGrid.BandedGridColumn
    Friend WithEvents gridBand2 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand3 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand4 As DevExpress.XtraGrid.Views.BandedGrid.GridBand
    Friend WithEvents gridBand5 As DevExpress.XtraGrid.Views.BandedGrid.GridBand

End Class
