<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ObservationTemplates
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ObservationTemplates))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBoxExSearch = New ElectricalOMCommon.TextBoxEx()
        Me.GridControl1 = New DevExpress.XtraGrid.GridControl()
        Me.GridView1 = New DevExpress.XtraGrid.Views.Grid.GridView()
        Me.ItemNoColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.ObservationColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemMemoEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit()
        Me.InspectionItem = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemHyperLinkEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit()
        Me.CodeColumn = New DevExpress.XtraGrid.Columns.GridColumn()
        Me.RepositoryItemComboBox1 = New DevExpress.XtraEditors.Repository.RepositoryItemComboBox()
        Me.RepositoryItemMemoExEdit1 = New DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxFilterCode = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonInsert = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonUpdate = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonImport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonMoveUp = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDown = New System.Windows.Forms.ToolStripButton()
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 15)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Search for text"
        '
        'TextBoxExSearch
        '
        Me.TextBoxExSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxExSearch.Location = New System.Drawing.Point(97, 53)
        Me.TextBoxExSearch.Name = "TextBoxExSearch"
        Me.TextBoxExSearch.Size = New System.Drawing.Size(563, 23)
        Me.TextBoxExSearch.TabIndex = 11
        '
        'GridControl1
        '
        Me.GridControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GridControl1.Location = New System.Drawing.Point(9, 94)
        Me.GridControl1.MainView = Me.GridView1
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.RepositoryItems.AddRange(New DevExpress.XtraEditors.Repository.RepositoryItem() {Me.RepositoryItemMemoExEdit1, Me.RepositoryItemMemoEdit1, Me.RepositoryItemComboBox1, Me.RepositoryItemHyperLinkEdit1})
        Me.GridControl1.Size = New System.Drawing.Size(819, 413)
        Me.GridControl1.TabIndex = 14
        Me.GridControl1.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.GridView1})
        '
        'GridView1
        '
        Me.GridView1.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.ItemNoColumn, Me.ObservationColumn, Me.InspectionItem, Me.CodeColumn})
        Me.GridView1.GridControl = Me.GridControl1
        Me.GridView1.Name = "GridView1"
        Me.GridView1.OptionsMenu.EnableColumnMenu = False
        Me.GridView1.OptionsView.RowAutoHeight = True
        Me.GridView1.OptionsView.ShowGroupPanel = False
        Me.GridView1.RowHeight = 50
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
        Me.ItemNoColumn.Width = 82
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
        Me.ObservationColumn.Width = 460
        '
        'RepositoryItemMemoEdit1
        '
        Me.RepositoryItemMemoEdit1.Name = "RepositoryItemMemoEdit1"
        '
        'InspectionItem
        '
        Me.InspectionItem.Caption = "Inspection Item"
        Me.InspectionItem.ColumnEdit = Me.RepositoryItemHyperLinkEdit1
        Me.InspectionItem.FieldName = "InsepctionReferenceText"
        Me.InspectionItem.Name = "InspectionItem"
        Me.InspectionItem.OptionsColumn.AllowEdit = False
        Me.InspectionItem.OptionsColumn.AllowMove = False
        Me.InspectionItem.OptionsColumn.AllowShowHide = False
        Me.InspectionItem.OptionsColumn.AllowSize = False
        Me.InspectionItem.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.InspectionItem.OptionsColumn.ReadOnly = True
        Me.InspectionItem.OptionsFilter.AllowAutoFilter = False
        Me.InspectionItem.OptionsFilter.AllowFilter = False
        Me.InspectionItem.Visible = True
        Me.InspectionItem.VisibleIndex = 2
        Me.InspectionItem.Width = 263
        '
        'RepositoryItemHyperLinkEdit1
        '
        Me.RepositoryItemHyperLinkEdit1.AutoHeight = False
        Me.RepositoryItemHyperLinkEdit1.Name = "RepositoryItemHyperLinkEdit1"
        '
        'CodeColumn
        '
        Me.CodeColumn.AppearanceCell.Options.UseTextOptions = True
        Me.CodeColumn.AppearanceCell.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.CodeColumn.Caption = "Classification Code"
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
        Me.CodeColumn.VisibleIndex = 3
        Me.CodeColumn.Width = 111
        '
        'RepositoryItemComboBox1
        '
        Me.RepositoryItemComboBox1.AutoHeight = False
        Me.RepositoryItemComboBox1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemComboBox1.Items.AddRange(New Object() {"C1", "C2", "C3", "FI", "Note"})
        Me.RepositoryItemComboBox1.Name = "RepositoryItemComboBox1"
        Me.RepositoryItemComboBox1.TextEditStyle = DevExpress.XtraEditors.Controls.TextEditStyles.DisableTextEditor
        '
        'RepositoryItemMemoExEdit1
        '
        Me.RepositoryItemMemoExEdit1.AutoHeight = False
        Me.RepositoryItemMemoExEdit1.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton(DevExpress.XtraEditors.Controls.ButtonPredefines.Combo)})
        Me.RepositoryItemMemoExEdit1.Name = "RepositoryItemMemoExEdit1"
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(673, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Filter by code"
        '
        'ComboBoxFilterCode
        '
        Me.ComboBoxFilterCode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxFilterCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxFilterCode.FormattingEnabled = True
        Me.ComboBoxFilterCode.Items.AddRange(New Object() {"Any", "C1", "C2", "C3", "FI", "Note"})
        Me.ComboBoxFilterCode.Location = New System.Drawing.Point(757, 53)
        Me.ComboBoxFilterCode.Name = "ComboBoxFilterCode"
        Me.ComboBoxFilterCode.Size = New System.Drawing.Size(63, 23)
        Me.ComboBoxFilterCode.TabIndex = 16
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonInsert, Me.ToolStripButtonUpdate, Me.ToolStripSeparator1, Me.ToolStripButtonAdd, Me.ToolStripButtonRemove, Me.ToolStripSeparator3, Me.ToolStripButtonExport, Me.ToolStripButtonImport, Me.ToolStripSeparator5, Me.ToolStripButtonMoveUp, Me.ToolStripButtonDown})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(832, 31)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 17
        '
        'ToolStripButtonInsert
        '
        Me.ToolStripButtonInsert.Image = CType(resources.GetObject("ToolStripButtonInsert.Image"), System.Drawing.Image)
        Me.ToolStripButtonInsert.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonInsert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInsert.Name = "ToolStripButtonInsert"
        Me.ToolStripButtonInsert.Size = New System.Drawing.Size(64, 28)
        Me.ToolStripButtonInsert.Text = "Insert"
        Me.ToolStripButtonInsert.ToolTipText = "Insert new observation from selected template"
        '
        'ToolStripButtonUpdate
        '
        Me.ToolStripButtonUpdate.Image = CType(resources.GetObject("ToolStripButtonUpdate.Image"), System.Drawing.Image)
        Me.ToolStripButtonUpdate.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonUpdate.Name = "ToolStripButtonUpdate"
        Me.ToolStripButtonUpdate.Size = New System.Drawing.Size(69, 28)
        Me.ToolStripButtonUpdate.Text = "Update"
        Me.ToolStripButtonUpdate.ToolTipText = "Update the observation based on the selected template"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonAdd
        '
        Me.ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), System.Drawing.Image)
        Me.ToolStripButtonAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        Me.ToolStripButtonAdd.Size = New System.Drawing.Size(51, 28)
        Me.ToolStripButtonAdd.Text = "New"
        Me.ToolStripButtonAdd.ToolTipText = "New template"
        '
        'ToolStripButtonRemove
        '
        Me.ToolStripButtonRemove.Image = CType(resources.GetObject("ToolStripButtonRemove.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemove.Name = "ToolStripButtonRemove"
        Me.ToolStripButtonRemove.Size = New System.Drawing.Size(70, 28)
        Me.ToolStripButtonRemove.Text = "Remove"
        Me.ToolStripButtonRemove.ToolTipText = "Remove selected template"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonExport
        '
        Me.ToolStripButtonExport.Image = CType(resources.GetObject("ToolStripButtonExport.Image"), System.Drawing.Image)
        Me.ToolStripButtonExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExport.Name = "ToolStripButtonExport"
        Me.ToolStripButtonExport.Size = New System.Drawing.Size(60, 28)
        Me.ToolStripButtonExport.Text = "Export"
        '
        'ToolStripButtonImport
        '
        Me.ToolStripButtonImport.Image = CType(resources.GetObject("ToolStripButtonImport.Image"), System.Drawing.Image)
        Me.ToolStripButtonImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonImport.Name = "ToolStripButtonImport"
        Me.ToolStripButtonImport.Size = New System.Drawing.Size(63, 28)
        Me.ToolStripButtonImport.Text = "Import"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 31)
        '
        'ToolStripButtonMoveUp
        '
        Me.ToolStripButtonMoveUp.Image = CType(resources.GetObject("ToolStripButtonMoveUp.Image"), System.Drawing.Image)
        Me.ToolStripButtonMoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonMoveUp.Name = "ToolStripButtonMoveUp"
        Me.ToolStripButtonMoveUp.Size = New System.Drawing.Size(23, 28)
        Me.ToolStripButtonMoveUp.ToolTipText = "Move up"
        '
        'ToolStripButtonDown
        '
        Me.ToolStripButtonDown.Image = CType(resources.GetObject("ToolStripButtonDown.Image"), System.Drawing.Image)
        Me.ToolStripButtonDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDown.Name = "ToolStripButtonDown"
        Me.ToolStripButtonDown.Size = New System.Drawing.Size(23, 28)
        Me.ToolStripButtonDown.ToolTipText = "Move down"
        '
        'ObservationTemplates
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(832, 519)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.ComboBoxFilterCode)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBoxExSearch)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GridControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ObservationTemplates"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Observation templates"
        CType(Me.GridControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemHyperLinkEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemComboBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMemoExEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxExSearch As ElectricalOMCommon.TextBoxEx
    Friend WithEvents GridControl1 As DevExpress.XtraGrid.GridControl
    Friend WithEvents GridView1 As DevExpress.XtraGrid.Views.Grid.GridView
    Friend WithEvents ItemNoColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents ObservationColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoEdit
    Friend WithEvents CodeColumn As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemMemoExEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemMemoExEdit
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxFilterCode As ComboBox
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonInsert As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripSeparatorRemove As ToolStripSeparator
    Friend WithEvents ToolStripButtonRemove As ToolStripButton
    Friend WithEvents RepositoryItemComboBox1 As DevExpress.XtraEditors.Repository.RepositoryItemComboBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButtonUpdate As ToolStripButton
    Friend WithEvents InspectionItem As DevExpress.XtraGrid.Columns.GridColumn
    Friend WithEvents RepositoryItemHyperLinkEdit1 As DevExpress.XtraEditors.Repository.RepositoryItemHyperLinkEdit
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonExport As ToolStripButton
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripButtonImport As ToolStripButton
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStripButtonMoveUp As ToolStripButton
    Friend WithEvents ToolStripButtonDown As ToolStripButton
End Class
