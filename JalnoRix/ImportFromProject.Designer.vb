<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportFromProject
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
        TableLayoutPanel1 = New TableLayoutPanel()
        OK_Button = New Button()
        Cancel_Button = New Button()
        ComboBox1 = New ComboBox()
        Label1 = New Label()
        Panel1 = New Panel()
        DataGridViewBoards = New DataGridView()
        ColumnOpenDb = New DataGridViewTextBoxColumn()
        ActiveDb = New DataGridViewComboBoxColumn()
        TableLayoutPanel1.SuspendLayout()
        Panel1.SuspendLayout()
        CType(DataGridViewBoards, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' TableLayoutPanel1
        ' 
        TableLayoutPanel1.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        TableLayoutPanel1.ColumnCount = 2
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Controls.Add(OK_Button, 0, 0)
        TableLayoutPanel1.Controls.Add(Cancel_Button, 1, 0)
        TableLayoutPanel1.Location = New Point(511, 459)
        TableLayoutPanel1.Name = "TableLayoutPanel1"
        TableLayoutPanel1.RowCount = 1
        TableLayoutPanel1.RowStyles.Add(New RowStyle(SizeType.Percent, 50F))
        TableLayoutPanel1.Size = New Size(146, 29)
        TableLayoutPanel1.TabIndex = 0
        ' 
        ' OK_Button
        ' 
        OK_Button.Anchor = AnchorStyles.None
        OK_Button.Location = New Point(3, 3)
        OK_Button.Name = "OK_Button"
        OK_Button.Size = New Size(67, 23)
        OK_Button.TabIndex = 0
        OK_Button.Text = "OK"
        ' 
        ' Cancel_Button
        ' 
        Cancel_Button.Anchor = AnchorStyles.None
        Cancel_Button.DialogResult = DialogResult.Cancel
        Cancel_Button.Location = New Point(76, 3)
        Cancel_Button.Name = "Cancel_Button"
        Cancel_Button.Size = New Size(67, 23)
        Cancel_Button.TabIndex = 1
        Cancel_Button.Text = "Cancel"
        ' 
        ' ComboBox1
        ' 
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New Point(108, 12)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New Size(547, 21)
        ComboBox1.TabIndex = 1
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 15)
        Label1.Name = "Label1"
        Label1.Size = New Size(85, 13)
        Label1.TabIndex = 2
        Label1.Text = "Opened projects"
        ' 
        ' Panel1
        ' 
        Panel1.Controls.Add(DataGridViewBoards)
        Panel1.Location = New Point(15, 52)
        Panel1.Name = "Panel1"
        Panel1.Size = New Size(640, 391)
        Panel1.TabIndex = 3
        ' 
        ' DataGridViewBoards
        ' 
        DataGridViewBoards.AllowUserToAddRows = False
        DataGridViewBoards.AllowUserToDeleteRows = False
        DataGridViewBoards.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewBoards.Columns.AddRange(New DataGridViewColumn() {ColumnOpenDb, ActiveDb})
        DataGridViewBoards.EditMode = DataGridViewEditMode.EditOnEnter
        DataGridViewBoards.Location = New Point(3, 3)
        DataGridViewBoards.MultiSelect = False
        DataGridViewBoards.Name = "DataGridViewBoards"
        DataGridViewBoards.RowHeadersVisible = False
        DataGridViewBoards.Size = New Size(320, 375)
        DataGridViewBoards.TabIndex = 0
        ' 
        ' ColumnOpenDb
        ' 
        ColumnOpenDb.HeaderText = "Opened board"
        ColumnOpenDb.Name = "ColumnOpenDb"
        ColumnOpenDb.ReadOnly = True
        ColumnOpenDb.Resizable = DataGridViewTriState.True
        ' 
        ' ActiveDb
        ' 
        ActiveDb.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
        ActiveDb.HeaderText = "To board"
        ActiveDb.Name = "ActiveDb"
        ActiveDb.Resizable = DataGridViewTriState.True
        ActiveDb.SortMode = DataGridViewColumnSortMode.Automatic
        ' 
        ' ImportFromProject
        ' 
        AcceptButton = OK_Button
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        CancelButton = Cancel_Button
        ClientSize = New Size(669, 500)
        Controls.Add(Panel1)
        Controls.Add(Label1)
        Controls.Add(ComboBox1)
        Controls.Add(TableLayoutPanel1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "ImportFromProject"
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Import from project"
        TableLayoutPanel1.ResumeLayout(False)
        Panel1.ResumeLayout(False)
        CType(DataGridViewBoards, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents DataGridViewBoards As DataGridView
    Friend WithEvents ColumnOpenDb As DataGridViewTextBoxColumn
    Friend WithEvents ActiveDb As DataGridViewComboBoxColumn
End Class
