<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SymbolsLibraryControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolsLibraryControl))
        Me.GroupBoxInsertionSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxRotate = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.MoveToCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CreateNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditSymbolToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.SyncSymbolsWithProjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBoxInsertionSettings.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxInsertionSettings
        '
        Me.GroupBoxInsertionSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBoxInsertionSettings.Controls.Add(Me.CheckBoxRotate)
        Me.GroupBoxInsertionSettings.Location = New System.Drawing.Point(3, 419)
        Me.GroupBoxInsertionSettings.Name = "GroupBoxInsertionSettings"
        Me.GroupBoxInsertionSettings.Size = New System.Drawing.Size(185, 40)
        Me.GroupBoxInsertionSettings.TabIndex = 3
        Me.GroupBoxInsertionSettings.TabStop = False
        Me.GroupBoxInsertionSettings.Text = "Insertion settings"
        '
        'CheckBoxRotate
        '
        Me.CheckBoxRotate.AutoSize = True
        Me.CheckBoxRotate.Location = New System.Drawing.Point(6, 19)
        Me.CheckBoxRotate.Name = "CheckBoxRotate"
        Me.CheckBoxRotate.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxRotate.TabIndex = 2
        Me.CheckBoxRotate.Text = "Rotate"
        Me.CheckBoxRotate.UseVisualStyleBackColor = True
        Me.CheckBoxRotate.FlatStyle = FlatStyle.Flat
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(77, 26)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(111, 20)
        Me.TextBox1.TabIndex = 1
        Me.TextBox1.BorderStyle = BorderStyle.FixedSingle
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Name"
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Sources", "Distribution Circuits", "Final Circuits", "Circuit Protection", "Switching and Isolation", "Conductors", "Instrument", "Controls", "Other"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 23)
        '
        'MoveToCategoryToolStripMenuItem
        '
        Me.MoveToCategoryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1})
        Me.MoveToCategoryToolStripMenuItem.Name = "MoveToCategoryToolStripMenuItem"
        Me.MoveToCategoryToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.MoveToCategoryToolStripMenuItem.Text = "Move to category"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(100, 23)
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBox1})
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.RenameToolStripMenuItem.Text = "Rename"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(213, 6)
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateNewToolStripMenuItem, Me.EditSymbolToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.ToolStripSeparator1, Me.RenameToolStripMenuItem, Me.MoveToCategoryToolStripMenuItem, Me.ToolStripSeparator2, Me.InsertSymbolsFromDrawingFileToolStripMenuItem, Me.ToolStripSeparator3, Me.SyncSymbolsWithProjectToolStripMenuItem, Me.ExportToolStripMenuItem, Me.ImportToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(217, 278)
        '
        'CreateNewToolStripMenuItem
        '
        Me.CreateNewToolStripMenuItem.Name = "CreateNewToolStripMenuItem"
        Me.CreateNewToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.CreateNewToolStripMenuItem.Text = "Create new..."
        '
        'EditSymbolToolStripMenuItem
        '
        Me.EditSymbolToolStripMenuItem.Name = "EditSymbolToolStripMenuItem"
        Me.EditSymbolToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.EditSymbolToolStripMenuItem.Text = "Edit symbol..."
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(213, 6)
        '
        'InsertSymbolsFromDrawingFileToolStripMenuItem
        '
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Name = "InsertSymbolsFromDrawingFileToolStripMenuItem"
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.InsertSymbolsFromDrawingFileToolStripMenuItem.Text = "Insert symbols from file..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(213, 6)
        '
        'SyncSymbolsWithProjectToolStripMenuItem
        '
        Me.SyncSymbolsWithProjectToolStripMenuItem.Image = CType(resources.GetObject("SyncSymbolsWithProjectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SyncSymbolsWithProjectToolStripMenuItem.Name = "SyncSymbolsWithProjectToolStripMenuItem"
        Me.SyncSymbolsWithProjectToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.SyncSymbolsWithProjectToolStripMenuItem.Text = "Sync symbols with project"
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.ExportToolStripMenuItem.Text = "Export..."
        Me.ExportToolStripMenuItem.Visible = False
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(216, 26)
        Me.ImportToolStripMenuItem.Text = "Import..."
        Me.ImportToolStripMenuItem.Visible = False
        '
        'ListView1
        '
        Me.ListView1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.ListView1.AllowDrop = True
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(3, 52)
        Me.ListView1.MultiSelect = False
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(185, 361)
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Category"
        '
        'ComboBox1
        '
        Me.ComboBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"All", "Sources", "Distribution Circuits", "Final Circuits", "Circuit Protection", "Switching and Isolation", "Conductors", "Instrument", "Controls", "Other"})
        Me.ComboBox1.Location = New System.Drawing.Point(77, 3)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(111, 21)
        Me.ComboBox1.TabIndex = 0
        Me.ComboBox1.FlatStyle = FlatStyle.Flat
        '
        'SymbolsLibraryControl
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.GroupBoxInsertionSettings)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox1)
        Me.Name = "SymbolsLibraryControl"
        Me.Size = New System.Drawing.Size(191, 462)
        Me.GroupBoxInsertionSettings.ResumeLayout(False)
        Me.GroupBoxInsertionSettings.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CheckBoxRotate As CheckBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStripComboBox1 As ToolStripComboBox
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ListView1 As ListView
    Friend WithEvents Label1 As Label
    Friend WithEvents CreateNewToolStripMenuItem As ToolStripMenuItem
    Public WithEvents ComboBox1 As ComboBox
    Public WithEvents ContextMenuStrip1 As ContextMenuStrip
    Public WithEvents GroupBoxInsertionSettings As GroupBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SyncSymbolsWithProjectToolStripMenuItem As ToolStripMenuItem
    Public WithEvents EditSymbolToolStripMenuItem As ToolStripMenuItem
    Public WithEvents InsertSymbolsFromDrawingFileToolStripMenuItem As ToolStripMenuItem
    Public WithEvents MoveToCategoryToolStripMenuItem As ToolStripMenuItem
    Public WithEvents RenameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImportToolStripMenuItem As ToolStripMenuItem
End Class
