<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemCodes
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemCodes))
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        ToolStrip1 = New ToolStrip()
        ToolStripButtonAdd = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripButtonDelete = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripButton1 = New ToolStripButton()
        Label1 = New Label()
        DataGridView1 = New DataGridView()
        Column1 = New DataGridViewCheckBoxColumn()
        Column2 = New DataGridViewTextBoxColumn()
        Column3 = New DataGridViewTextBoxColumn()
        TextBoxEx1 = New ElectricalOMCommon.TextBoxEx()
        ButtonClearSelections = New Button()
        TableLayoutPanel1.SuspendLayout()
        ToolStrip1.SuspendLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Left Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(352, 479)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(140, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.FlatStyle = FlatStyle.Flat
        OK_Button.Font = New Font("Segoe UI", 9F)
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(64, 23)
        OK_Button.TabIndex = 0
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.FlatStyle = FlatStyle.Flat
        Cancel_Button.Font = New Font("Segoe UI", 9F)
        Cancel_Button.Location = New Point(73, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(64, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButtonAdd, ToolStripSeparator1, ToolStripButtonDelete, ToolStripSeparator2, ToolStripButton1})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(504, 25)
        ToolStrip1.TabIndex = 3
        ToolStrip1.Text = "ToolStrip1"
        ' 
        ' ToolStripButtonAdd
        ' 
        ToolStripButtonAdd.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), Image)
        ToolStripButtonAdd.ImageTransparentColor = Color.Magenta
        ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        ToolStripButtonAdd.Size = New Size(23, 22)
        ToolStripButtonAdd.Text = "Add"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonDelete
        ' 
        ToolStripButtonDelete.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonDelete.Image = CType(resources.GetObject("ToolStripButtonDelete.Image"), Image)
        ToolStripButtonDelete.ImageTransparentColor = Color.Magenta
        ToolStripButtonDelete.Name = "ToolStripButtonDelete"
        ToolStripButtonDelete.Size = New Size(23, 22)
        ToolStripButtonDelete.Text = "Remove"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(23, 22)
        ToolStripButton1.Text = "Rename"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 39)
        Label1.Name = "Label1"
        Label1.Size = New Size(34, 13)
        Label1.TabIndex = 5
        Label1.Text = "Code"
        ' 
        ' DataGridView1
        ' 
        DataGridView1.AllowUserToAddRows = False
        DataGridView1.AllowUserToDeleteRows = False
        DataGridView1.AllowUserToResizeColumns = False
        DataGridView1.AllowUserToResizeRows = False
        DataGridView1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridView1.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridView1.Columns.AddRange(New DataGridViewColumn() {Column1, Column2, Column3})
        DataGridView1.EditMode = DataGridViewEditMode.EditOnEnter
        DataGridView1.Location = New Point(12, 62)
        DataGridView1.MultiSelect = False
        DataGridView1.Name = "DataGridView1"
        DataGridView1.RowHeadersVisible = False
        DataGridView1.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridView1.Size = New Size(480, 411)
        DataGridView1.TabIndex = 7
        ' 
        ' Column1
        ' 
        Column1.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Column1.HeaderText = "Use"
        Column1.Name = "Column1"
        Column1.Width = 40
        ' 
        ' Column2
        ' 
        Column2.HeaderText = "Code"
        Column2.Name = "Column2"
        Column2.ReadOnly = True
        ' 
        ' Column3
        ' 
        Column3.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
        Column3.HeaderText = "Multiplier"
        Column3.Name = "Column3"
        Column3.Width = 75
        ' 
        ' TextBoxEx1
        ' 
        TextBoxEx1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TextBoxEx1.BorderStyle = BorderStyle.FixedSingle
        TextBoxEx1.Location = New Point(51, 36)
        TextBoxEx1.Name = "TextBoxEx1"
        TextBoxEx1.Size = New Size(441, 22)
        TextBoxEx1.TabIndex = 4
        ' 
        ' ButtonClearSelections
        ' 
        ButtonClearSelections.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        ButtonClearSelections.FlatStyle = FlatStyle.Flat
        ButtonClearSelections.Font = New Font("Segoe UI", 9F)
        ButtonClearSelections.Location = New Point(12, 485)
        ButtonClearSelections.Name = "ButtonClearSelections"
        ButtonClearSelections.Size = New Size(89, 23)
        ButtonClearSelections.TabIndex = 8
        ButtonClearSelections.Text = "Clear selections"
        ' 
        ' ItemCodes
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = Cancel_Button
        ClientSize = New Size(504, 516)
        Controls.Add(ButtonClearSelections)
        Controls.Add(DataGridView1)
        Controls.Add(Label1)
        Controls.Add(TextBoxEx1)
        Controls.Add(ToolStrip1)
        Controls.Add(TableLayoutPanel1)
        Font = New Font("Segoe UI", 8F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "ItemCodes"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Codes"
        TableLayoutPanel1.ResumeLayout(False)
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        CType(DataGridView1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButtonDelete As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents TextBoxEx1 As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents ButtonClearSelections As Button
    Friend WithEvents Column1 As DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As DataGridViewTextBoxColumn
    Friend WithEvents Column3 As DataGridViewTextBoxColumn
End Class
