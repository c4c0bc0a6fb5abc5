<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleOfInspectionItemsCondition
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
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ItemNoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.DescriptionColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.OutcomeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ObservationsFromCircuits = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.OutcomeFromCircuits = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.FinalOutcome = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.CommentsColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ExcludeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemCheckEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBoxExclude = New System.Windows.Forms.CheckBox()
        Me.ButtonLoad = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonFix = New System.Windows.Forms.Button()
        Me.ButtonIncludeAll = New System.Windows.Forms.Button()
        Me.ButtonExcludeAll = New System.Windows.Forms.Button()
        Me.ButtonClear = New System.Windows.Forms.Button()
        Me.ButtonNAEmpty = New System.Windows.Forms.Button()
        Me.ButtonTickAll = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SplitContainerControl1 = New DevExpress.XtraEditors.SplitContainerControl()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.SplitContainerControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainerControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.DropDownRows = 8
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"PASS", "C1", "C2", "C3", "FI", "N/V", "LIM", "N/A", "Note"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.EmbeddedNavigator.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.GridControl1.Location = New System.Drawing.Point(5, 70)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Margin = New System.Windows.Forms.Padding(4)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemCheckEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemHyperLinkEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(1012, 370)
        Me.GridControl1.TabIndex = 1
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ItemNoColumn, Me.DescriptionColumn, Me.OutcomeColumn, Me.ObservationsFromCircuits, Me.OutcomeFromCircuits, Me.FinalOutcome, Me.CommentsColumn, Me.ExcludeColumn})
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
        Me.ItemNoColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ItemNoColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.ItemNoColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.ItemNoColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ItemNoColumn.AppearanceHeader.Options.UseFont = True
        Me.ItemNoColumn.Caption = "Item No."
        Me.ItemNoColumn.Name = "ItemNoColumn"
        Me.ItemNoColumn.OptionsColumn.AllowEdit = False
        Me.ItemNoColumn.OptionsColumn.AllowMove = False
        Me.ItemNoColumn.OptionsColumn.AllowShowHide = False
        Me.ItemNoColumn.OptionsColumn.AllowSize = False
        Me.ItemNoColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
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
        Me.DescriptionColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.DescriptionColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.DescriptionColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DescriptionColumn.AppearanceHeader.Options.UseFont = True
        Me.DescriptionColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.DescriptionColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.DescriptionColumn.Caption = "Description"
        Me.DescriptionColumn.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.DescriptionColumn.Name = "DescriptionColumn"
        Me.DescriptionColumn.OptionsColumn.AllowEdit = False
        Me.DescriptionColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.DescriptionColumn.OptionsFilter.AllowAutoFilter = False
        Me.DescriptionColumn.OptionsFilter.AllowFilter = False
        Me.DescriptionColumn.Visible = True
        Me.DescriptionColumn.VisibleIndex = 1
        Me.DescriptionColumn.Width = 273
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'OutcomeColumn
        '
        Me.OutcomeColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OutcomeColumn.AppearanceCell.Options.UseFont = True
        Me.OutcomeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.OutcomeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.OutcomeColumn.AppearanceCell.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.OutcomeColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.OutcomeColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.OutcomeColumn.AppearanceHeader.Options.UseFont = True
        Me.OutcomeColumn.AppearanceHeader.Options.UseTextOptions = True
        Me.OutcomeColumn.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeColumn.Caption = "General Outcome"
        Me.OutcomeColumn.ColumnEdit = Me.RepositoryItemComboBox1
        Me.OutcomeColumn.FieldName = "GridColumn3"
        Me.OutcomeColumn.Name = "OutcomeColumn"
        Me.OutcomeColumn.OptionsColumn.AllowMove = False
        Me.OutcomeColumn.OptionsColumn.AllowShowHide = False
        Me.OutcomeColumn.OptionsColumn.AllowSize = False
        Me.OutcomeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.OutcomeColumn.OptionsColumn.FixedWidth = True
        Me.OutcomeColumn.OptionsFilter.AllowAutoFilter = False
        Me.OutcomeColumn.OptionsFilter.AllowFilter = False
        Me.OutcomeColumn.Visible = True
        Me.OutcomeColumn.VisibleIndex = 2
        Me.OutcomeColumn.Width = 103
        '
        'ObservationsFromCircuits
        '
        Me.ObservationsFromCircuits.AppearanceCell.Options.UseTextOptions = True
        Me.ObservationsFromCircuits.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ObservationsFromCircuits.AppearanceHeader.Options.UseTextOptions = True
        Me.ObservationsFromCircuits.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ObservationsFromCircuits.Caption = "Obs. Ccts"
        Me.ObservationsFromCircuits.ColumnEdit = Me.RepositoryItemHyperLinkEdit1
        Me.ObservationsFromCircuits.Name = "ObservationsFromCircuits"
        Me.ObservationsFromCircuits.OptionsColumn.AllowEdit = False
        Me.ObservationsFromCircuits.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.ObservationsFromCircuits.OptionsColumn.AllowMove = False
        Me.ObservationsFromCircuits.OptionsColumn.AllowShowHide = False
        Me.ObservationsFromCircuits.OptionsColumn.AllowSize = False
        Me.ObservationsFromCircuits.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ObservationsFromCircuits.OptionsColumn.FixedWidth = True
        Me.ObservationsFromCircuits.OptionsFilter.AllowAutoFilter = False
        Me.ObservationsFromCircuits.OptionsFilter.AllowFilter = False
        Me.ObservationsFromCircuits.ToolTip = "Observations from Circuits"
        Me.ObservationsFromCircuits.Visible = True
        Me.ObservationsFromCircuits.VisibleIndex = 3
        Me.ObservationsFromCircuits.Width = 77
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'OutcomeFromCircuits
        '
        Me.OutcomeFromCircuits.AppearanceCell.Options.UseTextOptions = True
        Me.OutcomeFromCircuits.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeFromCircuits.AppearanceHeader.Options.UseTextOptions = True
        Me.OutcomeFromCircuits.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.OutcomeFromCircuits.Caption = "Outcome Ccts."
        Me.OutcomeFromCircuits.Name = "OutcomeFromCircuits"
        Me.OutcomeFromCircuits.OptionsColumn.AllowEdit = False
        Me.OutcomeFromCircuits.OptionsColumn.AllowGroup = DevExpress.Utils.DefaultBoolean.[True]
        Me.OutcomeFromCircuits.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.OutcomeFromCircuits.OptionsColumn.AllowMove = False
        Me.OutcomeFromCircuits.OptionsColumn.AllowShowHide = False
        Me.OutcomeFromCircuits.OptionsColumn.AllowSize = False
        Me.OutcomeFromCircuits.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.OutcomeFromCircuits.OptionsColumn.ReadOnly = True
        Me.OutcomeFromCircuits.OptionsFilter.AllowAutoFilter = False
        Me.OutcomeFromCircuits.OptionsFilter.AllowFilter = False
        Me.OutcomeFromCircuits.ToolTip = "Outcome from circuits"
        Me.OutcomeFromCircuits.Visible = True
        Me.OutcomeFromCircuits.VisibleIndex = 4
        Me.OutcomeFromCircuits.Width = 90
        '
        'FinalOutcome
        '
        Me.FinalOutcome.AppearanceCell.Options.UseTextOptions = True
        Me.FinalOutcome.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.FinalOutcome.AppearanceHeader.Options.UseTextOptions = True
        Me.FinalOutcome.AppearanceHeader.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.FinalOutcome.Caption = "Final Outcome"
        Me.FinalOutcome.Name = "FinalOutcome"
        Me.FinalOutcome.OptionsColumn.AllowEdit = False
        Me.FinalOutcome.OptionsColumn.AllowIncrementalSearch = False
        Me.FinalOutcome.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.FinalOutcome.OptionsColumn.AllowMove = False
        Me.FinalOutcome.OptionsColumn.AllowShowHide = False
        Me.FinalOutcome.OptionsColumn.AllowSize = False
        Me.FinalOutcome.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.FinalOutcome.OptionsColumn.ReadOnly = True
        Me.FinalOutcome.OptionsFilter.AllowAutoFilter = False
        Me.FinalOutcome.OptionsFilter.AllowFilter = False
        Me.FinalOutcome.ToolTip = "The final outcome is the total (worst case severity) of the general outcome and t" &
    "he outcome from circuits"
        Me.FinalOutcome.Visible = True
        Me.FinalOutcome.VisibleIndex = 5
        Me.FinalOutcome.Width = 82
        '
        'CommentsColumn
        '
        Me.CommentsColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CommentsColumn.AppearanceCell.Options.UseFont = True
        Me.CommentsColumn.AppearanceCell.Options.UseTextOptions = True
        Me.CommentsColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.CommentsColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.CommentsColumn.AppearanceHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CommentsColumn.AppearanceHeader.Options.UseFont = True
        Me.CommentsColumn.Caption = "Comment"
        Me.CommentsColumn.ColumnEdit = Me.RepositoryItemMemoEdit1
        Me.CommentsColumn.Name = "CommentsColumn"
        Me.CommentsColumn.OptionsColumn.AllowMerge = DevExpress.Utils.DefaultBoolean.[True]
        Me.CommentsColumn.OptionsColumn.AllowMove = False
        Me.CommentsColumn.OptionsColumn.AllowShowHide = False
        Me.CommentsColumn.OptionsColumn.AllowSize = False
        Me.CommentsColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.CommentsColumn.OptionsColumn.FixedWidth = True
        Me.CommentsColumn.OptionsFilter.AllowAutoFilter = False
        Me.CommentsColumn.OptionsFilter.AllowFilter = False
        Me.CommentsColumn.Visible = True
        Me.CommentsColumn.VisibleIndex = 6
        Me.CommentsColumn.Width = 189
        '
        'ExcludeColumn
        '
        Me.ExcludeColumn.AppearanceCell.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExcludeColumn.AppearanceCell.Options.UseFont = True
        Me.ExcludeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.ExcludeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.ExcludeColumn.AppearanceCell.TextOptions.Trimming = DevExpress.Utils.Trimming.EllipsisCharacter
        Me.ExcludeColumn.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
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
        Me.ExcludeColumn.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[True]
        Me.ExcludeColumn.OptionsColumn.FixedWidth = True
        Me.ExcludeColumn.OptionsFilter.AllowFilter = False
        Me.ExcludeColumn.Visible = True
        Me.ExcludeColumn.VisibleIndex = 7
        '
        'RepositoryItemCheckEdit1
        '
        Me.RepositoryItemCheckEdit1.AutoHeight = False
        Me.RepositoryItemCheckEdit1.Name = "RepositoryItemCheckEdit1"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.White
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label6.Location = New System.Drawing.Point(159, 24)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 22)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "C1 or C2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label2.Location = New System.Drawing.Point(137, 8)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = " Unacceptable condition"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label1.Location = New System.Drawing.Point(10, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 22)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "✔ - PASS"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(3, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Acceptable condition "
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.White
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label5.Location = New System.Drawing.Point(316, 24)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 22)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "C3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label7.Location = New System.Drawing.Point(291, 8)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(138, 13)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Improvement recommended"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.White
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(492, 24)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 22)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "FI"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label9.Location = New System.Drawing.Point(480, 8)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(105, 13)
        Me.Label9.TabIndex = 20
        Me.Label9.Text = "Further  investigation"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label10.Location = New System.Drawing.Point(616, 24)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(86, 22)
        Me.Label10.TabIndex = 23
        Me.Label10.Text = "N/V"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label11.Location = New System.Drawing.Point(626, 8)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = " Not verified"
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label12.Location = New System.Drawing.Point(721, 24)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(86, 22)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "LIM"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label13.Location = New System.Drawing.Point(741, 8)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 13)
        Me.Label13.TabIndex = 24
        Me.Label13.Text = "Limitation "
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.White
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label14.Location = New System.Drawing.Point(831, 24)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 22)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "N/A"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label15.Location = New System.Drawing.Point(833, 8)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(78, 13)
        Me.Label15.TabIndex = 26
        Me.Label15.Text = " Not applicable"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.Label15)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label12)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label13)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Panel1.Location = New System.Drawing.Point(8, 12)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1009, 57)
        Me.Panel1.TabIndex = 28
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.Label16.Location = New System.Drawing.Point(9, 77)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(697, 13)
        Me.Label16.TabIndex = 29
        Me.Label16.Text = "For outcomes, use codes above. Provide additional comment where appropriate. C1, " &
    "C2, C3 and FI coded items to be recorded in the observations"
        '
        'CheckBoxExclude
        '
        Me.CheckBoxExclude.AutoSize = True
        Me.CheckBoxExclude.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.CheckBoxExclude.Location = New System.Drawing.Point(11, 26)
        Me.CheckBoxExclude.Margin = New System.Windows.Forms.Padding(4)
        Me.CheckBoxExclude.Name = "CheckBoxExclude"
        Me.CheckBoxExclude.Size = New System.Drawing.Size(117, 17)
        Me.CheckBoxExclude.TabIndex = 30
        Me.CheckBoxExclude.Text = "Exclude from report"
        Me.CheckBoxExclude.UseVisualStyleBackColor = True
        '
        'ButtonLoad
        '
        Me.ButtonLoad.Location = New System.Drawing.Point(102, 22)
        Me.ButtonLoad.Name = "ButtonLoad"
        Me.ButtonLoad.Size = New System.Drawing.Size(66, 28)
        Me.ButtonLoad.TabIndex = 36
        Me.ButtonLoad.Text = "Load"
        Me.ButtonLoad.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(6, 22)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(90, 28)
        Me.ButtonSave.TabIndex = 35
        Me.ButtonSave.Text = "Save as..."
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonFix
        '
        Me.ButtonFix.Location = New System.Drawing.Point(198, 22)
        Me.ButtonFix.Name = "ButtonFix"
        Me.ButtonFix.Size = New System.Drawing.Size(75, 28)
        Me.ButtonFix.TabIndex = 47
        Me.ButtonFix.Text = "Reset"
        Me.ButtonFix.UseVisualStyleBackColor = True
        '
        'ButtonIncludeAll
        '
        Me.ButtonIncludeAll.Location = New System.Drawing.Point(6, 22)
        Me.ButtonIncludeAll.Name = "ButtonIncludeAll"
        Me.ButtonIncludeAll.Size = New System.Drawing.Size(90, 28)
        Me.ButtonIncludeAll.TabIndex = 45
        Me.ButtonIncludeAll.Text = "Include All"
        Me.ButtonIncludeAll.UseVisualStyleBackColor = True
        '
        'ButtonExcludeAll
        '
        Me.ButtonExcludeAll.Location = New System.Drawing.Point(102, 22)
        Me.ButtonExcludeAll.Name = "ButtonExcludeAll"
        Me.ButtonExcludeAll.Size = New System.Drawing.Size(90, 28)
        Me.ButtonExcludeAll.TabIndex = 46
        Me.ButtonExcludeAll.Text = "Exclude All"
        Me.ButtonExcludeAll.UseVisualStyleBackColor = True
        '
        'ButtonClear
        '
        Me.ButtonClear.Location = New System.Drawing.Point(175, 22)
        Me.ButtonClear.Name = "ButtonClear"
        Me.ButtonClear.Size = New System.Drawing.Size(66, 28)
        Me.ButtonClear.TabIndex = 44
        Me.ButtonClear.Text = "Clear All"
        Me.ButtonClear.UseVisualStyleBackColor = True
        '
        'ButtonNAEmpty
        '
        Me.ButtonNAEmpty.Location = New System.Drawing.Point(89, 22)
        Me.ButtonNAEmpty.Name = "ButtonNAEmpty"
        Me.ButtonNAEmpty.Size = New System.Drawing.Size(80, 28)
        Me.ButtonNAEmpty.TabIndex = 43
        Me.ButtonNAEmpty.Text = "N/A Empty"
        Me.ButtonNAEmpty.UseVisualStyleBackColor = True
        '
        'ButtonTickAll
        '
        Me.ButtonTickAll.Location = New System.Drawing.Point(6, 22)
        Me.ButtonTickAll.Name = "ButtonTickAll"
        Me.ButtonTickAll.Size = New System.Drawing.Size(77, 28)
        Me.ButtonTickAll.TabIndex = 42
        Me.ButtonTickAll.Text = "PASS Empty"
        Me.ButtonTickAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ButtonTickAll)
        Me.GroupBox1.Controls.Add(Me.ButtonClear)
        Me.GroupBox1.Controls.Add(Me.ButtonNAEmpty)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox1.Location = New System.Drawing.Point(372, 4)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 59)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Outcome"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ButtonSave)
        Me.GroupBox2.Controls.Add(Me.ButtonLoad)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox2.Location = New System.Drawing.Point(181, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(179, 59)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Templates"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ButtonIncludeAll)
        Me.GroupBox3.Controls.Add(Me.ButtonFix)
        Me.GroupBox3.Controls.Add(Me.ButtonExcludeAll)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.GroupBox3.Location = New System.Drawing.Point(641, 4)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(281, 59)
        Me.GroupBox3.TabIndex = 50
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Actions"
        '
        'SplitContainerControl1
        '
        Me.SplitContainerControl1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.[Default]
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
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GroupBox2)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GridControl1)
        Me.SplitContainerControl1.Panel1.Controls.Add(Me.GroupBox1)
        Me.SplitContainerControl1.Panel1.Text = "Panel1"
        '
        'SplitContainerControl1.Panel2
        '
        Me.SplitContainerControl1.Panel2.CaptionLocation = DevExpress.Utils.Locations.Bottom
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainerControl1.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainerControl1.Panel2.Text = "Outcomes"
        Me.SplitContainerControl1.Size = New System.Drawing.Size(1025, 555)
        Me.SplitContainerControl1.TabIndex = 52
        Me.SplitContainerControl1.Text = "SplitContainerControl1"
        '
        'ScheduleOfInspectionItemsCondition
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.Controls.Add(Me.SplitContainerControl1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "ScheduleOfInspectionItemsCondition"
        Me.Size = New System.Drawing.Size(1025, 555)
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemCheckEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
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
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents CommentsColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ExcludeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemCheckEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit
    Friend WithEvents CheckBoxExclude As CheckBox
    Friend WithEvents ButtonLoad As Button
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonFix As Button
    Friend WithEvents ButtonIncludeAll As Button
    Friend WithEvents ButtonExcludeAll As Button
    Friend WithEvents ButtonClear As Button
    Friend WithEvents ButtonNAEmpty As Button
    Friend WithEvents ButtonTickAll As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents SplitContainerControl1 As DevExpress.XtraEditors.SplitContainerControl
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents ObservationsFromCircuits As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents OutcomeFromCircuits As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents FinalOutcome As DevExpress.XtraGrid.Columns.GridColumn
End Class
