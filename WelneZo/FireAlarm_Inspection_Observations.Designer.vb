<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FireAlarm_Inspection_Observations
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FireAlarm_Inspection_Observations))
        Me.RepositoryItemHyperLinkEdit3 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepositoryItemComboBoxCerts1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemHyperLinkEdit2 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ItemNoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ObservationColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CodeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Attachments = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemHyperLinkEdit4 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label_C1 = New System.Windows.Forms.Label()
        Me.Label_C2 = New System.Windows.Forms.Label()
        Me.Label_C3 = New System.Windows.Forms.Label()
        Me.Label_FI = New System.Windows.Forms.Label()
        Me.LabelC1counts = New System.Windows.Forms.Label()
        Me.LabelC2counts = New System.Windows.Forms.Label()
        Me.LabelC3counts = New System.Windows.Forms.Label()
        Me.LabelFIcounts = New System.Windows.Forms.Label()
        Me.LabelRect = New System.Windows.Forms.Label()
        Me.LabelRect_1 = New System.Windows.Forms.Label()
        Me.Label_Rect2 = New System.Windows.Forms.Label()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBoxCerts1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepositoryItemHyperLinkEdit3
        '
        Me.RepositoryItemHyperLinkEdit3.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit3.Name = "RepositoryItemHyperLinkEdit3"
        '
        'RepositoryItemComboBoxCerts1
        '
        Me.RepositoryItemComboBoxCerts1.AutoHeight = False
        Me.RepositoryItemComboBoxCerts1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBoxCerts1.Name = "RepositoryItemComboBoxCerts1"
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemHyperLinkEdit2
        '
        Me.RepositoryItemHyperLinkEdit2.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit2.Name = "RepositoryItemHyperLinkEdit2"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"C1", "C2", "C3", "FI"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Location = New System.Drawing.Point(7, 4)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemHyperLinkEdit4})
        Me.GridControl1.Size = New System.Drawing.Size(889, 225)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.RemoveToolStripMenuItem, Me.ToolStripSeparator1, Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(138, 98)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Image = CType(resources.GetObject("AddToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Image = CType(resources.GetObject("RemoveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(134, 6)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move down"
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ItemNoColumn, Me.ObservationColumn, Me.CodeColumn, Me.Attachments})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsCustomization.AllowColumnMoving = False
        Me.GridView1.OptionsCustomization.AllowColumnResizing = False
        Me.GridView1.OptionsCustomization.AllowFilter = False
        Me.GridView1.OptionsCustomization.AllowGroup = False
        Me.GridView1.OptionsCustomization.AllowQuickHideColumns = False
        Me.GridView1.OptionsCustomization.AllowSort = False
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.RowHeight = 35
        '
        'ItemNoColumn
        '
        Me.ItemNoColumn.Caption = "Item No."
        Me.ItemNoColumn.Name = "ItemNoColumn"
        Me.ItemNoColumn.OptionsColumn.AllowEdit = False
        Me.ItemNoColumn.OptionsColumn.AllowMove = False
        Me.ItemNoColumn.OptionsColumn.AllowShowHide = False
        Me.ItemNoColumn.OptionsColumn.AllowSize = False
        Me.ItemNoColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ItemNoColumn.OptionsColumn.FixedWidth = True
        Me.ItemNoColumn.OptionsFilter.AllowAutoFilter = False
        Me.ItemNoColumn.OptionsFilter.AllowFilter = False
        Me.ItemNoColumn.Visible = True
        Me.ItemNoColumn.VisibleIndex = 0
        Me.ItemNoColumn.Width = 52
        '
        'ObservationColumn
        '
        Me.ObservationColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ObservationColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.ObservationColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ObservationColumn.Caption = "Observations"
        Me.ObservationColumn.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.ObservationColumn.Name = "ObservationColumn"
        Me.ObservationColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ObservationColumn.OptionsFilter.AllowAutoFilter = False
        Me.ObservationColumn.OptionsFilter.AllowFilter = False
        Me.ObservationColumn.Visible = True
        Me.ObservationColumn.VisibleIndex = 1
        Me.ObservationColumn.Width = 197
        '
        'CodeColumn
        '
        Me.CodeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.CodeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.CodeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeColumn.Caption = "Code"
        Me.CodeColumn.ColumnEdit = Me.RepositoryItemComboBox1
        Me.CodeColumn.FieldName = "GridColumn3"
        Me.CodeColumn.Name = "CodeColumn"
        Me.CodeColumn.OptionsColumn.AllowMove = False
        Me.CodeColumn.OptionsColumn.AllowShowHide = False
        Me.CodeColumn.OptionsColumn.AllowSize = False
        Me.CodeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.CodeColumn.OptionsColumn.FixedWidth = True
        Me.CodeColumn.OptionsFilter.AllowAutoFilter = False
        Me.CodeColumn.OptionsFilter.AllowFilter = False
        Me.CodeColumn.Visible = True
        Me.CodeColumn.VisibleIndex = 2
        Me.CodeColumn.Width = 49
        '
        'Attachments
        '
        Me.Attachments.Caption = "Attachments"
        Me.Attachments.ColumnEdit = Me.RepositoryItemHyperLinkEdit4
        Me.Attachments.FieldName = "AttachmentsCount"
        Me.Attachments.Name = "Attachments"
        Me.Attachments.OptionsColumn.AllowEdit = False
        Me.Attachments.OptionsColumn.AllowMove = False
        Me.Attachments.OptionsColumn.AllowShowHide = False
        Me.Attachments.OptionsColumn.AllowSize = False
        Me.Attachments.OptionsColumn.FixedWidth = True
        Me.Attachments.OptionsColumn.ReadOnly = True
        Me.Attachments.Visible = True
        Me.Attachments.VisibleIndex = 3
        '
        'RepositoryItemHyperLinkEdit4
        '
        Me.RepositoryItemHyperLinkEdit4.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit4.Name = "RepositoryItemHyperLinkEdit4"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(4, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(892, 33)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(169, 46)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(346, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Danger Present. Risk of injury. Immediate remedial action required"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(169, 70)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(346, 22)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Potentially dangerous. Urgent remedial action required"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label4.Location = New System.Drawing.Point(169, 95)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(346, 22)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Improvement recommended"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(169, 119)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(346, 22)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Further investigation required without delay"
        '
        'Label_C1
        '
        Me.Label_C1.BackColor = System.Drawing.Color.Red
        Me.Label_C1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_C1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label_C1.ForeColor = System.Drawing.Color.White
        Me.Label_C1.Location = New System.Drawing.Point(74, 46)
        Me.Label_C1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_C1.Name = "Label_C1"
        Me.Label_C1.Size = New System.Drawing.Size(86, 22)
        Me.Label_C1.TabIndex = 6
        Me.Label_C1.Text = "C1"
        Me.Label_C1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_C2
        '
        Me.Label_C2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_C2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_C2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label_C2.ForeColor = System.Drawing.Color.White
        Me.Label_C2.Location = New System.Drawing.Point(74, 70)
        Me.Label_C2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_C2.Name = "Label_C2"
        Me.Label_C2.Size = New System.Drawing.Size(86, 22)
        Me.Label_C2.TabIndex = 7
        Me.Label_C2.Text = "C2"
        Me.Label_C2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_C3
        '
        Me.Label_C3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label_C3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_C3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label_C3.ForeColor = System.Drawing.Color.White
        Me.Label_C3.Location = New System.Drawing.Point(74, 95)
        Me.Label_C3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_C3.Name = "Label_C3"
        Me.Label_C3.Size = New System.Drawing.Size(86, 22)
        Me.Label_C3.TabIndex = 8
        Me.Label_C3.Text = "C3"
        Me.Label_C3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_FI
        '
        Me.Label_FI.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label_FI.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_FI.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label_FI.ForeColor = System.Drawing.Color.White
        Me.Label_FI.Location = New System.Drawing.Point(74, 119)
        Me.Label_FI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_FI.Name = "Label_FI"
        Me.Label_FI.Size = New System.Drawing.Size(86, 22)
        Me.Label_FI.TabIndex = 9
        Me.Label_FI.Text = "FI"
        Me.Label_FI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelC1counts
        '
        Me.LabelC1counts.BackColor = System.Drawing.Color.White
        Me.LabelC1counts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelC1counts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelC1counts.Location = New System.Drawing.Point(12, 46)
        Me.LabelC1counts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelC1counts.Name = "LabelC1counts"
        Me.LabelC1counts.Size = New System.Drawing.Size(54, 22)
        Me.LabelC1counts.TabIndex = 10
        Me.LabelC1counts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelC2counts
        '
        Me.LabelC2counts.BackColor = System.Drawing.Color.White
        Me.LabelC2counts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelC2counts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelC2counts.Location = New System.Drawing.Point(12, 70)
        Me.LabelC2counts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelC2counts.Name = "LabelC2counts"
        Me.LabelC2counts.Size = New System.Drawing.Size(54, 22)
        Me.LabelC2counts.TabIndex = 11
        Me.LabelC2counts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelC3counts
        '
        Me.LabelC3counts.BackColor = System.Drawing.Color.White
        Me.LabelC3counts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelC3counts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelC3counts.Location = New System.Drawing.Point(12, 95)
        Me.LabelC3counts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelC3counts.Name = "LabelC3counts"
        Me.LabelC3counts.Size = New System.Drawing.Size(54, 22)
        Me.LabelC3counts.TabIndex = 12
        Me.LabelC3counts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelFIcounts
        '
        Me.LabelFIcounts.BackColor = System.Drawing.Color.White
        Me.LabelFIcounts.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelFIcounts.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelFIcounts.Location = New System.Drawing.Point(12, 119)
        Me.LabelFIcounts.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelFIcounts.Name = "LabelFIcounts"
        Me.LabelFIcounts.Size = New System.Drawing.Size(54, 22)
        Me.LabelFIcounts.TabIndex = 13
        Me.LabelFIcounts.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelRect
        '
        Me.LabelRect.BackColor = System.Drawing.Color.White
        Me.LabelRect.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRect.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelRect.Location = New System.Drawing.Point(12, 145)
        Me.LabelRect.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRect.Name = "LabelRect"
        Me.LabelRect.Size = New System.Drawing.Size(54, 22)
        Me.LabelRect.TabIndex = 16
        Me.LabelRect.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LabelRect_1
        '
        Me.LabelRect_1.BackColor = System.Drawing.Color.Lime
        Me.LabelRect_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelRect_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.LabelRect_1.ForeColor = System.Drawing.Color.White
        Me.LabelRect_1.Location = New System.Drawing.Point(74, 145)
        Me.LabelRect_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRect_1.Name = "LabelRect_1"
        Me.LabelRect_1.Size = New System.Drawing.Size(86, 22)
        Me.LabelRect_1.TabIndex = 15
        Me.LabelRect_1.Text = "Rectified"
        Me.LabelRect_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label_Rect2
        '
        Me.Label_Rect2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label_Rect2.Location = New System.Drawing.Point(169, 145)
        Me.Label_Rect2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label_Rect2.Name = "Label_Rect2"
        Me.Label_Rect2.Size = New System.Drawing.Size(346, 22)
        Me.Label_Rect2.TabIndex = 14
        Me.Label_Rect2.Text = "Rectified items"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
        Me.SplitContainerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerControl1.FixedPanel = DevExpress.XtraEditors.SplitFixedPanel.Panel2
        Me.SplitContainerControl1.Horizontal = False
        Me.SplitContainerControl1.IsSplitterFixed = True
        Me.SplitContainerControl1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerControl1.Name = "SplitContainerControl1"
        '
        'SplitContainerControl1.Panel1
        '
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridControl1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelRect)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelRect_1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label_Rect2)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelFIcounts)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label_C1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelC3counts)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label_C2)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelC2counts)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label_C3)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.LabelC1counts)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label_FI)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(900, 445)
        Me.SplitContainerControl1.SplitterPosition = 175
        Me.SplitContainerControl1.TabIndex = 17
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'FireAlarm_Inspection_Observations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "FireAlarm_Inspection_Observations"
        Me.Size = New System.Drawing.Size(900, 445)
        CType(Me.RepositoryItemHyperLinkEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBoxCerts1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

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
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents LabelC1counts As Label
    Friend WithEvents LabelC2counts As Label
    Friend WithEvents LabelC3counts As Label
    Friend WithEvents LabelFIcounts As Label
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemHyperLinkEdit2 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents LabelRect As Label
    Friend WithEvents LabelRect_1 As Label
    Friend WithEvents Label_Rect2 As Label
    Friend WithEvents RepositoryItemHyperLinkEdit3 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents RepositoryItemComboBoxCerts1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents Attachments As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemHyperLinkEdit4 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
End Class
