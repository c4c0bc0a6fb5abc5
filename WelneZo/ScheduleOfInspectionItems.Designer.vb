<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleOfInspectionItems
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduleOfInspectionItems))
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ItemNoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DescriptionColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.OutcomeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ExcludeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CheckBoxExclude = New System.Windows.Forms.CheckBox()
        Me.ButtonFix = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ButtonExcludeAll = New System.Windows.Forms.Button()
        Me.ButtonIncludeAll = New System.Windows.Forms.Button()
        Me.ButtonTickAll = New System.Windows.Forms.Button()
        Me.ButtonNAEmpty = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"✔", "✖", "N/A"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GridControl1.Location = New System.Drawing.Point(3, 72)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(990, 457)
        Me.GridControl1.TabIndex = 0
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Appearance.HeaderPanel.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GridView1.Appearance.HeaderPanel.Options.UseFont = True
        Me.GridView1.Appearance.Row.Font = New System.Drawing.Font("Tahoma", 10.0!)
        Me.GridView1.Appearance.Row.Options.UseFont = True
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ItemNoColumn, Me.DescriptionColumn, Me.OutcomeColumn, Me.ExcludeColumn})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.HorzScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Never
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.VertScrollVisibility = DevExpress.XtraGrid.Views.Base.ScrollVisibility.Always
        '
        'ItemNoColumn
        '
        Me.ItemNoColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ItemNoColumn.AppearanceCell.Options.UseFont = True
        Me.ItemNoColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ItemNoColumn.AppearanceHeader.Options.UseFont = True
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
        Me.ItemNoColumn.Width = 100
        '
        'DescriptionColumn
        '
        Me.DescriptionColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DescriptionColumn.AppearanceCell.Options.UseFont = True
        Me.DescriptionColumn.AppearanceCell.Options.UseTextOptions = True
        Me.DescriptionColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.None
        Me.DescriptionColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.NoWrap
        Me.DescriptionColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DescriptionColumn.AppearanceHeader.Options.UseFont = True
        Me.DescriptionColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DescriptionColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DescriptionColumn.Caption = "Description"
        Me.DescriptionColumn.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.DescriptionColumn.Name = "DescriptionColumn"
        Me.DescriptionColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.DescriptionColumn.OptionsFilter.AllowAutoFilter = False
        Me.DescriptionColumn.OptionsFilter.AllowFilter = False
        Me.DescriptionColumn.Visible = True
        Me.DescriptionColumn.VisibleIndex = 1
        Me.DescriptionColumn.Width = 480
        '
        'OutcomeColumn
        '
        Me.OutcomeColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OutcomeColumn.AppearanceCell.Options.UseFont = True
        Me.OutcomeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.OutcomeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.OutcomeColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OutcomeColumn.AppearanceHeader.Options.UseFont = True
        Me.OutcomeColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.OutcomeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeColumn.Caption = "Outcome"
        Me.OutcomeColumn.ColumnEdit = Me.RepositoryItemComboBox1
        Me.OutcomeColumn.FieldName = "GridColumn3"
        Me.OutcomeColumn.Name = "OutcomeColumn"
        Me.OutcomeColumn.OptionsColumn.AllowMove = False
        Me.OutcomeColumn.OptionsColumn.AllowShowHide = False
        Me.OutcomeColumn.OptionsColumn.AllowSize = False
        Me.OutcomeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.OutcomeColumn.OptionsColumn.FixedWidth = True
        Me.OutcomeColumn.OptionsFilter.AllowAutoFilter = False
        Me.OutcomeColumn.OptionsFilter.AllowFilter = False
        Me.OutcomeColumn.Visible = True
        Me.OutcomeColumn.VisibleIndex = 2
        Me.OutcomeColumn.Width = 73
        '
        'ExcludeColumn
        '
        Me.ExcludeColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExcludeColumn.AppearanceCell.Options.UseFont = True
        Me.ExcludeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ExcludeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ExcludeColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExcludeColumn.AppearanceHeader.Options.UseFont = True
        Me.ExcludeColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.ExcludeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ExcludeColumn.Caption = "Exclude"
        Me.ExcludeColumn.ColumnEdit = Me.RepositoryItemCheckEdit1
        Me.ExcludeColumn.FieldName = "Exclude"
        Me.ExcludeColumn.Name = "ExcludeColumn"
        Me.ExcludeColumn.OptionsColumn.AllowMove = False
        Me.ExcludeColumn.OptionsColumn.AllowShowHide = False
        Me.ExcludeColumn.OptionsColumn.AllowSize = False
        Me.ExcludeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.ExcludeColumn.OptionsColumn.FixedWidth = True
        Me.ExcludeColumn.OptionsFilter.AllowFilter = False
        Me.ExcludeColumn.Visible = True
        Me.ExcludeColumn.VisibleIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(4, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(989, 47)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = resources.GetString("Label1.Text")
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBoxExclude
        '
        Me.CheckBoxExclude.AutoSize = True
        Me.CheckBoxExclude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxExclude.Location = New System.Drawing.Point(4, 35)
        Me.CheckBoxExclude.Name = "CheckBoxExclude"
        Me.CheckBoxExclude.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxExclude.TabIndex = 1
        Me.CheckBoxExclude.Text = "Exclude from report"
        Me.CheckBoxExclude.UseVisualStyleBackColor = True
        '
        'ButtonFix
        '
        Me.ButtonFix.Location = New System.Drawing.Point(198, 21)
        Me.ButtonFix.Name = "ButtonFix"
        Me.ButtonFix.Size = New System.Drawing.Size(75, 28)
        Me.ButtonFix.TabIndex = 9
        Me.ButtonFix.Text = "Reset"
        Me.ButtonFix.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(6, 21)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(79, 28)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "Save as..."
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Location = New System.Drawing.Point(91, 21)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(64, 28)
        Me.ButtonLoad.TabIndex = 3
        Me.ButtonLoad.Text = "Load"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'ButtonExcludeAll
        '
        Me.ButtonExcludeAll.Location = New System.Drawing.Point(102, 21)
        Me.ButtonExcludeAll.Name = "ButtonExcludeAll"
        Me.ButtonExcludeAll.Size = New System.Drawing.Size(90, 28)
        Me.ButtonExcludeAll.TabIndex = 8
        Me.ButtonExcludeAll.Text = "Exclude All"
        Me.ButtonExcludeAll.UseVisualStyleBackColor = True
        '
        'ButtonIncludeAll
        '
        Me.ButtonIncludeAll.Location = New System.Drawing.Point(6, 21)
        Me.ButtonIncludeAll.Name = "ButtonIncludeAll"
        Me.ButtonIncludeAll.Size = New System.Drawing.Size(90, 28)
        Me.ButtonIncludeAll.TabIndex = 7
        Me.ButtonIncludeAll.Text = "Include All"
        Me.ButtonIncludeAll.UseVisualStyleBackColor = True
        '
        'ButtonTickAll
        '
        Me.ButtonTickAll.Location = New System.Drawing.Point(6, 21)
        Me.ButtonTickAll.Name = "ButtonTickAll"
        Me.ButtonTickAll.Size = New System.Drawing.Size(88, 28)
        Me.ButtonTickAll.TabIndex = 4
        Me.ButtonTickAll.Text = "Tick Empty"
        Me.ButtonTickAll.UseVisualStyleBackColor = True
        '
        'ButtonNAEmpty
        '
        Me.ButtonNAEmpty.Location = New System.Drawing.Point(100, 21)
        Me.ButtonNAEmpty.Name = "ButtonNAEmpty"
        Me.ButtonNAEmpty.Size = New System.Drawing.Size(80, 28)
        Me.ButtonNAEmpty.TabIndex = 5
        Me.ButtonNAEmpty.Text = "N/A Empty"
        Me.ButtonNAEmpty.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(186, 21)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(66, 28)
        Me.ButtonClear.TabIndex = 6
        Me.ButtonClear.Text = "Clear All"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonSave)
        Me.GroupBox1.Controls.Add(Me.ButtonLoad)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(182, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(160, 58)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Templates"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonTickAll)
        Me.GroupBox2.Controls.Add(Me.ButtonNAEmpty)
        Me.GroupBox2.Controls.Add(Me.ButtonClear)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox2.Location = New System.Drawing.Point(352, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(261, 58)
        Me.GroupBox2.TabIndex = 11
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Outcome"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonIncludeAll)
        Me.GroupBox3.Controls.Add(Me.ButtonFix)
        Me.GroupBox3.Controls.Add(Me.ButtonExcludeAll)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox3.Location = New System.Drawing.Point(622, 7)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(284, 58)
        Me.GroupBox3.TabIndex = 12
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Actions"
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
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.CheckBoxExclude)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GroupBox3)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridControl1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainerControl1.Panel2.Text = "Panel2"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(997, 599)
        Me.SplitContainerControl1.SplitterPosition = 60
        Me.SplitContainerControl1.TabIndex = 13
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'ScheduleOfInspectionItems
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ScheduleOfInspectionItems"
        Me.Size = New System.Drawing.Size(997, 599)
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainerControl1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ItemNoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents DescriptionColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents OutcomeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ExcludeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents CheckBoxExclude As CheckBox
    Friend WithEvents ButtonFix As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents ButtonLoad As System.Windows.Forms.Button
    Friend WithEvents ButtonExcludeAll As System.Windows.Forms.Button
    Friend WithEvents ButtonIncludeAll As System.Windows.Forms.Button
    Friend WithEvents ButtonTickAll As System.Windows.Forms.Button
    Friend WithEvents ButtonNAEmpty As System.Windows.Forms.Button
    Friend WithEvents ButtonClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
End Class
