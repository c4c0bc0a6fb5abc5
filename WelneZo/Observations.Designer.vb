<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Observations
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
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Observations))
        RepositoryItemHyperLinkEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        RepositoryItemComboBoxCerts1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        RepositoryItemHyperLinkEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        GridControl1 = New DevExpress.XtraGrid.GridControl()
        ContextMenuStrip1 = New ContextMenuStrip(components)
        AddToolStripMenuItem = New ToolStripMenuItem()
        RemoveToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator1 = New ToolStripSeparator()
        MoveUpToolStripMenuItem = New ToolStripMenuItem()
        MoveDownToolStripMenuItem = New ToolStripMenuItem()
        ToolStripSeparator2 = New ToolStripSeparator()
        AssignToSelectedCircuitToolStripMenuItem = New ToolStripMenuItem()
        GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        ItemNoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Referece = New DevExpress.XtraGrid.Columns.GridColumn()
        InspectionItemColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        ObservationColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        CodeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Attachments = New DevExpress.XtraGrid.Columns.GridColumn()
        Rectified = New DevExpress.XtraGrid.Columns.GridColumn()
        RectifiedBy = New DevExpress.XtraGrid.Columns.GridColumn()
        RectifiedDate = New DevExpress.XtraGrid.Columns.GridColumn()
        CostToFix = New DevExpress.XtraGrid.Columns.GridColumn()
        FixNotes = New DevExpress.XtraGrid.Columns.GridColumn()
        RepositoryItemMemoEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        RectifiedCert = New DevExpress.XtraGrid.Columns.GridColumn()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Label4 = New Label()
        Label5 = New Label()
        Label_C1 = New Label()
        Label_C2 = New Label()
        Label_C3 = New Label()
        Label_FI = New Label()
        LabelC1counts = New Label()
        LabelC2counts = New Label()
        LabelC3counts = New Label()
        LabelFIcounts = New Label()
        LabelRect = New Label()
        LabelRect_1 = New Label()
        Label_Rect2 = New Label()
        SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        RemoveCircuitAssignmentToolStripMenuItem = New ToolStripMenuItem()
        CType(RepositoryItemHyperLinkEdit3, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemComboBoxCerts1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemHyperLinkEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemHyperLinkEdit2, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemComboBox1, ComponentModel.ISupportInitialize).BeginInit()
        CType(GridControl1, ComponentModel.ISupportInitialize).BeginInit()
        ContextMenuStrip1.SuspendLayout()
        CType(GridView1, ComponentModel.ISupportInitialize).BeginInit()
        CType(RepositoryItemMemoEdit2, ComponentModel.ISupportInitialize).BeginInit()
        CType(SplitContainerControl1, ComponentModel.ISupportInitialize).BeginInit()
        CType(SplitContainerControl1.Panel1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainerControl1.Panel1.SuspendLayout()
        CType(SplitContainerControl1.Panel2, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainerControl1.Panel2.SuspendLayout()
        SplitContainerControl1.SuspendLayout()
        SuspendLayout()
        ' 
        ' RepositoryItemHyperLinkEdit3
        ' 
        RepositoryItemHyperLinkEdit3.AutoHeight = False
        RepositoryItemHyperLinkEdit3.Name = "RepositoryItemHyperLinkEdit3"
        ' 
        ' RepositoryItemComboBoxCerts1
        ' 
        RepositoryItemComboBoxCerts1.AutoHeight = False
        RepositoryItemComboBoxCerts1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RepositoryItemComboBoxCerts1.Name = "RepositoryItemComboBoxCerts1"
        ' 
        ' RepositoryItemHyperLinkEdit1
        ' 
        RepositoryItemHyperLinkEdit1.AutoHeight = False
        RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        ' 
        ' RepositoryItemMemoEdit1
        ' 
        RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        ' 
        ' RepositoryItemHyperLinkEdit2
        ' 
        RepositoryItemHyperLinkEdit2.AutoHeight = False
        RepositoryItemHyperLinkEdit2.Name = "RepositoryItemHyperLinkEdit2"
        ' 
        ' RepositoryItemComboBox1
        ' 
        RepositoryItemComboBox1.AutoHeight = False
        RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        RepositoryItemComboBox1.Items.AddRange(New Object() {"C1", "C2", "C3", "FI", "Note"})
        RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        ' 
        ' GridControl1
        ' 
        GridControl1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GridControl1.ContextMenuStrip = ContextMenuStrip1
        GridControl1.EmbeddedNavigator.Margin = New Padding(4)
        GridControl1.Location = New Point(7, 4)
        GridControl1.MainView = GridView1
        GridControl1.Margin = New Padding(4)
        GridControl1.Name = "GridControl1"
        GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {RepositoryItemMemoEdit2})
        GridControl1.Size = New Size(1025, 295)
        GridControl1.TabIndex = 0
        GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {GridView1})
        ' 
        ' ContextMenuStrip1
        ' 
        ContextMenuStrip1.Items.AddRange(New ToolStripItem() {AddToolStripMenuItem, RemoveToolStripMenuItem, ToolStripSeparator1, MoveUpToolStripMenuItem, MoveDownToolStripMenuItem, ToolStripSeparator2, AssignToSelectedCircuitToolStripMenuItem, RemoveCircuitAssignmentToolStripMenuItem})
        ContextMenuStrip1.Name = "ContextMenuStrip1"
        ContextMenuStrip1.Size = New Size(218, 170)
        ' 
        ' AddToolStripMenuItem
        ' 
        AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), Image)
        AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        AddToolStripMenuItem.Size = New Size(217, 22)
        AddToolStripMenuItem.Text = "Add"
        ' 
        ' RemoveToolStripMenuItem
        ' 
        RemoveToolStripMenuItem.Image = CType(resources.GetObject("RemoveToolStripMenuItem.Image"), Image)
        RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        RemoveToolStripMenuItem.Size = New Size(217, 22)
        RemoveToolStripMenuItem.Text = "Remove"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(214, 6)
        ' 
        ' MoveUpToolStripMenuItem
        ' 
        MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), Image)
        MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        MoveUpToolStripMenuItem.Size = New Size(217, 22)
        MoveUpToolStripMenuItem.Text = "Move up"
        ' 
        ' MoveDownToolStripMenuItem
        ' 
        MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), Image)
        MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        MoveDownToolStripMenuItem.Size = New Size(217, 22)
        MoveDownToolStripMenuItem.Text = "Move down"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(214, 6)
        ' 
        ' AssignToSelectedCircuitToolStripMenuItem
        ' 
        AssignToSelectedCircuitToolStripMenuItem.Name = "AssignToSelectedCircuitToolStripMenuItem"
        AssignToSelectedCircuitToolStripMenuItem.Size = New Size(217, 22)
        AssignToSelectedCircuitToolStripMenuItem.Text = "Assign to selected circuit"
        ' 
        ' GridView1
        ' 
        GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {ItemNoColumn, Referece, InspectionItemColumn, ObservationColumn, CodeColumn, Me.Attachments, Rectified, RectifiedBy, RectifiedDate, CostToFix, FixNotes, RectifiedCert})
        GridView1.GridControl = GridControl1
        GridView1.Name = "GridView1"
        GridView1.OptionsCustomization.AllowColumnMoving = False
        GridView1.OptionsCustomization.AllowColumnResizing = False
        GridView1.OptionsCustomization.AllowFilter = False
        GridView1.OptionsCustomization.AllowGroup = False
        GridView1.OptionsCustomization.AllowQuickHideColumns = False
        GridView1.OptionsCustomization.AllowSort = False
        GridView1.OptionsMenu.EnableColumnMenu = False
        GridView1.OptionsView.RowAutoHeight = True
        GridView1.OptionsView.ShowGroupPanel = False
        GridView1.RowHeight = 35
        ' 
        ' ItemNoColumn
        ' 
        ItemNoColumn.Caption = "Item No."
        ItemNoColumn.Name = "ItemNoColumn"
        ItemNoColumn.OptionsColumn.AllowEdit = False
        ItemNoColumn.OptionsColumn.AllowMove = False
        ItemNoColumn.OptionsColumn.AllowShowHide = False
        ItemNoColumn.OptionsColumn.AllowSize = False
        ItemNoColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        ItemNoColumn.OptionsColumn.FixedWidth = True
        ItemNoColumn.OptionsFilter.AllowAutoFilter = False
        ItemNoColumn.OptionsFilter.AllowFilter = False
        ItemNoColumn.Visible = True
        ItemNoColumn.VisibleIndex = 0
        ItemNoColumn.Width = 52
        ' 
        ' Referece
        ' 
        Referece.AppearanceCell.Options.UseTextOptions = True
        Referece.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Referece.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Referece.Caption = "Reference"
        Referece.ColumnEdit = RepositoryItemHyperLinkEdit1
        Referece.MinWidth = 100
        Referece.Name = "Referece"
        Referece.OptionsColumn.AllowEdit = False
        Referece.OptionsColumn.FixedWidth = True
        Referece.OptionsColumn.ReadOnly = True
        Referece.Visible = True
        Referece.VisibleIndex = 1
        Referece.Width = 159
        ' 
        ' InspectionItemColumn
        ' 
        InspectionItemColumn.AppearanceCell.Options.UseTextOptions = True
        InspectionItemColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        InspectionItemColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        InspectionItemColumn.Caption = "Inspection item"
        InspectionItemColumn.ColumnEdit = RepositoryItemHyperLinkEdit3
        InspectionItemColumn.MinWidth = 100
        InspectionItemColumn.Name = "InspectionItemColumn"
        InspectionItemColumn.OptionsColumn.AllowEdit = False
        InspectionItemColumn.OptionsColumn.FixedWidth = True
        InspectionItemColumn.OptionsColumn.ReadOnly = True
        InspectionItemColumn.Visible = True
        InspectionItemColumn.VisibleIndex = 2
        InspectionItemColumn.Width = 100
        ' 
        ' ObservationColumn
        ' 
        ObservationColumn.AppearanceCell.Options.UseTextOptions = True
        ObservationColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        ObservationColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        ObservationColumn.Caption = "Observations"
        ObservationColumn.ColumnEdit = RepositoryItemMemoEdit1
        ObservationColumn.Name = "ObservationColumn"
        ObservationColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        ObservationColumn.OptionsFilter.AllowAutoFilter = False
        ObservationColumn.OptionsFilter.AllowFilter = False
        ObservationColumn.Visible = True
        ObservationColumn.VisibleIndex = 3
        ObservationColumn.Width = 197
        ' 
        ' CodeColumn
        ' 
        CodeColumn.AppearanceCell.Options.UseTextOptions = True
        CodeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CodeColumn.AppearanceHeader.Options.UseTextOptions = True
        CodeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CodeColumn.Caption = "Code"
        CodeColumn.ColumnEdit = RepositoryItemComboBox1
        CodeColumn.FieldName = "GridColumn3"
        CodeColumn.Name = "CodeColumn"
        CodeColumn.OptionsColumn.AllowMove = False
        CodeColumn.OptionsColumn.AllowShowHide = False
        CodeColumn.OptionsColumn.AllowSize = False
        CodeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        CodeColumn.OptionsColumn.FixedWidth = True
        CodeColumn.OptionsFilter.AllowAutoFilter = False
        CodeColumn.OptionsFilter.AllowFilter = False
        CodeColumn.Visible = True
        CodeColumn.VisibleIndex = 4
        CodeColumn.Width = 49
        ' 
        ' Attachments
        ' 
        Me.Attachments.AppearanceCell.Options.UseTextOptions = True
        Me.Attachments.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Attachments.AppearanceHeader.Options.UseTextOptions = True
        Me.Attachments.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.Attachments.Caption = "Attachments"
        Me.Attachments.ColumnEdit = RepositoryItemHyperLinkEdit2
        Me.Attachments.FieldName = "AttachmentsCount"
        Me.Attachments.MinWidth = 85
        Me.Attachments.Name = "Attachments"
        Me.Attachments.OptionsColumn.AllowEdit = False
        Me.Attachments.OptionsColumn.AllowMove = False
        Me.Attachments.OptionsColumn.AllowShowHide = False
        Me.Attachments.OptionsColumn.AllowSize = False
        Me.Attachments.OptionsColumn.FixedWidth = True
        Me.Attachments.OptionsColumn.ReadOnly = True
        Me.Attachments.Visible = True
        Me.Attachments.VisibleIndex = 5
        Me.Attachments.Width = 100
        ' 
        ' Rectified
        ' 
        Rectified.AppearanceCell.Options.UseTextOptions = True
        Rectified.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Rectified.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Rectified.AppearanceHeader.Options.UseTextOptions = True
        Rectified.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Rectified.Caption = "Rectified"
        Rectified.FieldName = "Rectified"
        Rectified.Name = "Rectified"
        Rectified.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        Rectified.OptionsColumn.AllowIncrementalSearch = False
        Rectified.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        Rectified.OptionsColumn.AllowMove = False
        Rectified.OptionsColumn.AllowShowHide = False
        Rectified.OptionsColumn.AllowSize = False
        Rectified.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        Rectified.OptionsColumn.FixedWidth = True
        Rectified.OptionsFilter.AllowAutoFilter = False
        Rectified.OptionsFilter.AllowFilter = False
        ' 
        ' RectifiedBy
        ' 
        RectifiedBy.AppearanceCell.Options.UseTextOptions = True
        RectifiedBy.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedBy.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RectifiedBy.AppearanceHeader.Options.UseTextOptions = True
        RectifiedBy.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedBy.AppearanceHeader.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RectifiedBy.Caption = "Rectified By"
        RectifiedBy.FieldName = "RectifiedBy"
        RectifiedBy.Name = "RectifiedBy"
        RectifiedBy.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        RectifiedBy.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        RectifiedBy.OptionsColumn.AllowMove = False
        RectifiedBy.OptionsColumn.AllowSize = False
        RectifiedBy.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RectifiedBy.OptionsFilter.AllowAutoFilter = False
        RectifiedBy.OptionsFilter.AllowFilter = False
        RectifiedBy.OptionsFilter.FilterBySortField = DevExpress.Utils.DefaultBoolean.False
        ' 
        ' RectifiedDate
        ' 
        RectifiedDate.AppearanceCell.Options.UseTextOptions = True
        RectifiedDate.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedDate.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        RectifiedDate.AppearanceHeader.Options.UseTextOptions = True
        RectifiedDate.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedDate.Caption = "Rect. Date"
        RectifiedDate.FieldName = "RectifiedDate"
        RectifiedDate.Name = "RectifiedDate"
        RectifiedDate.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        RectifiedDate.OptionsColumn.AllowIncrementalSearch = False
        RectifiedDate.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        RectifiedDate.OptionsColumn.AllowMove = False
        RectifiedDate.OptionsColumn.AllowShowHide = False
        RectifiedDate.OptionsColumn.AllowSize = False
        RectifiedDate.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RectifiedDate.OptionsColumn.FixedWidth = True
        ' 
        ' CostToFix
        ' 
        CostToFix.AppearanceCell.Options.UseTextOptions = True
        CostToFix.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CostToFix.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        CostToFix.AppearanceHeader.Options.UseTextOptions = True
        CostToFix.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        CostToFix.Caption = "Cost"
        CostToFix.FieldName = "CostToFix"
        CostToFix.Name = "CostToFix"
        CostToFix.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        CostToFix.OptionsColumn.AllowIncrementalSearch = False
        CostToFix.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        CostToFix.OptionsColumn.AllowMove = False
        CostToFix.OptionsColumn.AllowShowHide = False
        CostToFix.OptionsColumn.AllowSize = False
        CostToFix.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        CostToFix.OptionsColumn.FixedWidth = True
        CostToFix.OptionsFilter.AllowAutoFilter = False
        CostToFix.OptionsFilter.AllowFilter = False
        CostToFix.Width = 50
        ' 
        ' FixNotes
        ' 
        FixNotes.AppearanceCell.Options.UseTextOptions = True
        FixNotes.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        FixNotes.AppearanceHeader.Options.UseTextOptions = True
        FixNotes.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        FixNotes.Caption = "Rectification notes"
        FixNotes.ColumnEdit = RepositoryItemMemoEdit2
        FixNotes.FieldName = "FixNotes"
        FixNotes.Name = "FixNotes"
        FixNotes.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        FixNotes.OptionsColumn.AllowIncrementalSearch = False
        FixNotes.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        FixNotes.OptionsColumn.AllowMove = False
        FixNotes.OptionsColumn.AllowShowHide = False
        FixNotes.OptionsColumn.AllowSize = False
        FixNotes.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        FixNotes.OptionsFilter.AllowAutoFilter = False
        FixNotes.OptionsFilter.AllowFilter = False
        FixNotes.Width = 125
        ' 
        ' RepositoryItemMemoEdit2
        ' 
        RepositoryItemMemoEdit2.Name = "RepositoryItemMemoEdit2"
        ' 
        ' RectifiedCert
        ' 
        RectifiedCert.AppearanceCell.Options.UseTextOptions = True
        RectifiedCert.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedCert.AppearanceHeader.Options.UseTextOptions = True
        RectifiedCert.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        RectifiedCert.Caption = "Rectified in Cert"
        RectifiedCert.ColumnEdit = RepositoryItemComboBoxCerts1
        RectifiedCert.FieldName = "RectifiedInCert"
        RectifiedCert.Name = "RectifiedCert"
        RectifiedCert.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.False
        RectifiedCert.OptionsColumn.AllowIncrementalSearch = False
        RectifiedCert.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.False
        RectifiedCert.OptionsColumn.AllowMove = False
        RectifiedCert.OptionsColumn.AllowShowHide = False
        RectifiedCert.OptionsColumn.AllowSize = False
        RectifiedCert.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.False
        RectifiedCert.Width = 60
        ' 
        ' Label1
        ' 
        Label1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label1.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label1.Location = New Point(7, 4)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(1025, 39)
        Label1.TabIndex = 1
        Label1.Text = resources.GetString("Label1.Text")
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label2
        ' 
        Label2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label2.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label2.Location = New Point(143, 46)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(889, 22)
        Label2.TabIndex = 2
        Label2.Text = "Danger Present. Risk of injury. Immediate remedial action required"
        Label2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label3
        ' 
        Label3.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label3.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label3.Location = New Point(143, 70)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(889, 22)
        Label3.TabIndex = 3
        Label3.Text = "Potentially dangerous. Urgent remedial action required"
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label4
        ' 
        Label4.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label4.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label4.Location = New Point(143, 95)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(889, 22)
        Label4.TabIndex = 4
        Label4.Text = "Improvement recommended"
        Label4.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label5
        ' 
        Label5.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label5.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label5.Location = New Point(143, 119)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(889, 22)
        Label5.TabIndex = 5
        Label5.Text = "Further investigation required without delay"
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Label_C1
        ' 
        Label_C1.BackColor = Color.Red
        Label_C1.BorderStyle = BorderStyle.FixedSingle
        Label_C1.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label_C1.ForeColor = Color.White
        Label_C1.Location = New Point(69, 46)
        Label_C1.Margin = New Padding(4, 0, 4, 0)
        Label_C1.Name = "Label_C1"
        Label_C1.Size = New Size(66, 22)
        Label_C1.TabIndex = 6
        Label_C1.Text = "C1"
        Label_C1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label_C2
        ' 
        Label_C2.BackColor = Color.FromArgb(CByte(255), CByte(128), CByte(128))
        Label_C2.BorderStyle = BorderStyle.FixedSingle
        Label_C2.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label_C2.ForeColor = Color.White
        Label_C2.Location = New Point(69, 70)
        Label_C2.Margin = New Padding(4, 0, 4, 0)
        Label_C2.Name = "Label_C2"
        Label_C2.Size = New Size(66, 22)
        Label_C2.TabIndex = 7
        Label_C2.Text = "C2"
        Label_C2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label_C3
        ' 
        Label_C3.BackColor = Color.FromArgb(CByte(128), CByte(128), CByte(255))
        Label_C3.BorderStyle = BorderStyle.FixedSingle
        Label_C3.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label_C3.ForeColor = Color.White
        Label_C3.Location = New Point(69, 95)
        Label_C3.Margin = New Padding(4, 0, 4, 0)
        Label_C3.Name = "Label_C3"
        Label_C3.Size = New Size(66, 22)
        Label_C3.TabIndex = 8
        Label_C3.Text = "C3"
        Label_C3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label_FI
        ' 
        Label_FI.BackColor = Color.FromArgb(CByte(255), CByte(192), CByte(128))
        Label_FI.BorderStyle = BorderStyle.FixedSingle
        Label_FI.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label_FI.ForeColor = Color.White
        Label_FI.Location = New Point(69, 119)
        Label_FI.Margin = New Padding(4, 0, 4, 0)
        Label_FI.Name = "Label_FI"
        Label_FI.Size = New Size(66, 22)
        Label_FI.TabIndex = 9
        Label_FI.Text = "FI"
        Label_FI.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelC1counts
        ' 
        LabelC1counts.BackColor = Color.White
        LabelC1counts.BorderStyle = BorderStyle.FixedSingle
        LabelC1counts.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelC1counts.Location = New Point(7, 46)
        LabelC1counts.Margin = New Padding(4, 0, 4, 0)
        LabelC1counts.Name = "LabelC1counts"
        LabelC1counts.Size = New Size(59, 22)
        LabelC1counts.TabIndex = 10
        LabelC1counts.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelC2counts
        ' 
        LabelC2counts.BackColor = Color.White
        LabelC2counts.BorderStyle = BorderStyle.FixedSingle
        LabelC2counts.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelC2counts.Location = New Point(7, 70)
        LabelC2counts.Margin = New Padding(4, 0, 4, 0)
        LabelC2counts.Name = "LabelC2counts"
        LabelC2counts.Size = New Size(59, 22)
        LabelC2counts.TabIndex = 11
        LabelC2counts.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelC3counts
        ' 
        LabelC3counts.BackColor = Color.White
        LabelC3counts.BorderStyle = BorderStyle.FixedSingle
        LabelC3counts.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelC3counts.Location = New Point(7, 95)
        LabelC3counts.Margin = New Padding(4, 0, 4, 0)
        LabelC3counts.Name = "LabelC3counts"
        LabelC3counts.Size = New Size(59, 22)
        LabelC3counts.TabIndex = 12
        LabelC3counts.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelFIcounts
        ' 
        LabelFIcounts.BackColor = Color.White
        LabelFIcounts.BorderStyle = BorderStyle.FixedSingle
        LabelFIcounts.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelFIcounts.Location = New Point(7, 119)
        LabelFIcounts.Margin = New Padding(4, 0, 4, 0)
        LabelFIcounts.Name = "LabelFIcounts"
        LabelFIcounts.Size = New Size(59, 22)
        LabelFIcounts.TabIndex = 13
        LabelFIcounts.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelRect
        ' 
        LabelRect.BackColor = Color.White
        LabelRect.BorderStyle = BorderStyle.FixedSingle
        LabelRect.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelRect.Location = New Point(7, 145)
        LabelRect.Margin = New Padding(4, 0, 4, 0)
        LabelRect.Name = "LabelRect"
        LabelRect.Size = New Size(59, 22)
        LabelRect.TabIndex = 16
        LabelRect.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' LabelRect_1
        ' 
        LabelRect_1.BackColor = Color.Lime
        LabelRect_1.BorderStyle = BorderStyle.FixedSingle
        LabelRect_1.Font = New Font("Microsoft Sans Serif", 8.25F)
        LabelRect_1.ForeColor = Color.White
        LabelRect_1.Location = New Point(69, 145)
        LabelRect_1.Margin = New Padding(4, 0, 4, 0)
        LabelRect_1.Name = "LabelRect_1"
        LabelRect_1.Size = New Size(66, 22)
        LabelRect_1.TabIndex = 15
        LabelRect_1.Text = "Rectified"
        LabelRect_1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label_Rect2
        ' 
        Label_Rect2.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        Label_Rect2.Font = New Font("Microsoft Sans Serif", 8.25F)
        Label_Rect2.Location = New Point(143, 145)
        Label_Rect2.Margin = New Padding(4, 0, 4, 0)
        Label_Rect2.Name = "Label_Rect2"
        Label_Rect2.Size = New Size(889, 22)
        Label_Rect2.TabIndex = 14
        Label_Rect2.Text = "Rectified items"
        Label_Rect2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' SplitContainerControl1
        ' 
        SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        SplitContainerControl1.Dock = DockStyle.Fill
        SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        SplitContainerControl1.Horizontal = False
        SplitContainerControl1.IsSplitterFixed = True
        SplitContainerControl1.Location = New Point(0, 0)
        SplitContainerControl1.Name = "SplitContainerControl1"
        ' 
        ' SplitContainerControl1.Panel1
        ' 
        SplitContainerControl1.Panel1.Controls.Add(GridControl1)
        SplitContainerControl1.Panel1.Text = "Panel1"
        ' 
        ' SplitContainerControl1.Panel2
        ' 
        SplitContainerControl1.Panel2.Controls.Add(Label2)
        SplitContainerControl1.Panel2.Controls.Add(LabelRect)
        SplitContainerControl1.Panel2.Controls.Add(Label3)
        SplitContainerControl1.Panel2.Controls.Add(LabelRect_1)
        SplitContainerControl1.Panel2.Controls.Add(Label4)
        SplitContainerControl1.Panel2.Controls.Add(Label_Rect2)
        SplitContainerControl1.Panel2.Controls.Add(Label5)
        SplitContainerControl1.Panel2.Controls.Add(LabelFIcounts)
        SplitContainerControl1.Panel2.Controls.Add(Label_C1)
        SplitContainerControl1.Panel2.Controls.Add(LabelC3counts)
        SplitContainerControl1.Panel2.Controls.Add(Label_C2)
        SplitContainerControl1.Panel2.Controls.Add(LabelC2counts)
        SplitContainerControl1.Panel2.Controls.Add(Label_C3)
        SplitContainerControl1.Panel2.Controls.Add(LabelC1counts)
        SplitContainerControl1.Panel2.Controls.Add(Label_FI)
        SplitContainerControl1.Panel2.Controls.Add(Label1)
        SplitContainerControl1.Panel2.Text = "Panel2"
        SplitContainerControl1.Size = New Size(1036, 487)
        SplitContainerControl1.SplitterPosition = 175
        SplitContainerControl1.TabIndex = 17
        SplitContainerControl1.Text = "SplitContainerControl1"
        ' 
        ' RemoveCircuitAssignmentToolStripMenuItem
        ' 
        RemoveCircuitAssignmentToolStripMenuItem.Name = "RemoveCircuitAssignmentToolStripMenuItem"
        RemoveCircuitAssignmentToolStripMenuItem.Size = New Size(217, 22)
        RemoveCircuitAssignmentToolStripMenuItem.Text = "Remove circuit assignment"
        ' 
        ' Observations
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        Controls.Add(SplitContainerControl1)
        Margin = New Padding(4)
        Name = "Observations"
        Size = New Size(1036, 487)
        CType(RepositoryItemHyperLinkEdit3, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemComboBoxCerts1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemHyperLinkEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemMemoEdit1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemHyperLinkEdit2, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemComboBox1, ComponentModel.ISupportInitialize).EndInit()
        CType(GridControl1, ComponentModel.ISupportInitialize).EndInit()
        ContextMenuStrip1.ResumeLayout(False)
        CType(GridView1, ComponentModel.ISupportInitialize).EndInit()
        CType(RepositoryItemMemoEdit2, ComponentModel.ISupportInitialize).EndInit()
        CType(SplitContainerControl1.Panel1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainerControl1.Panel1.ResumeLayout(False)
        CType(SplitContainerControl1.Panel2, ComponentModel.ISupportInitialize).EndInit()
        SplitContainerControl1.Panel2.ResumeLayout(False)
        CType(SplitContainerControl1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainerControl1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ItemNoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ObservationColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CodeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label_C1 As Label
    Friend WithEvents Label_C2 As Label
    Friend WithEvents Label_C3 As Label
    Friend WithEvents Label_FI As Label
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents MoveUpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents Referece As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelC1counts As Label
    Friend WithEvents LabelC2counts As Label
    Friend WithEvents LabelC3counts As Label
    Friend WithEvents LabelFIcounts As Label
    Friend WithEvents Attachments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemHyperLinkEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents InspectionItemColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents Rectified As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RectifiedBy As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RectifiedDate As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CostToFix As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FixNotes As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RectifiedCert As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents LabelRect As Label
    Friend WithEvents LabelRect_1 As Label
    Friend WithEvents Label_Rect2 As Label
    Friend WithEvents RepositoryItemHyperLinkEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepositoryItemComboBoxCerts1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents AssignToSelectedCircuitToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RepositoryItemMemoEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RemoveCircuitAssignmentToolStripMenuItem As ToolStripMenuItem
End Class
