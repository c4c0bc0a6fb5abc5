Namespace Data.FinalCircuits
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ASNZSLoadTypesEditor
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Single phase")
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Three phase")
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonSave = New System.Windows.Forms.ToolStripButton()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CheckBoxVisible = New System.Windows.Forms.CheckBox()
        Me.TextBoxPF = New System.Windows.Forms.TextBox()
        Me.LabelPF = New System.Windows.Forms.Label()
        Me.TextBoxWatts = New System.Windows.Forms.TextBox()
        Me.LabelWatts = New System.Windows.Forms.Label()
        Me.ComboBoxEOMKinds = New System.Windows.Forms.ComboBox()
        Me.LabelEOM = New System.Windows.Forms.Label()
        Me.NumericUpDownSocketRating = New System.Windows.Forms.NumericUpDown()
        Me.LabelSocketRating = New System.Windows.Forms.Label()
        Me.ComboBoxKind = New System.Windows.Forms.ComboBox()
        Me.LabelKind = New System.Windows.Forms.Label()
        Me.TextBoxDescription = New System.Windows.Forms.TextBox()
        Me.LabelDescription = New System.Windows.Forms.Label()
        Me.TextBoxID = New System.Windows.Forms.TextBox()
        Me.LabelID = New System.Windows.Forms.Label()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDownSocketRating, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSave})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(724, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonSave
        '
        Me.ToolStripButtonSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButtonSave.Name = "ToolStripButtonSave"
        Me.ToolStripButtonSave.Size = New System.Drawing.Size(35, 22)
        Me.ToolStripButtonSave.Text = "Save"
        '
        'TreeView1
        '
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.TreeView1.Dock = System.Windows.Forms.DockStyle.Left
        Me.TreeView1.HideSelection = False
        Me.TreeView1.Location = New System.Drawing.Point(0, 25)
        Me.TreeView1.Name = "TreeView1"
        TreeNode1.Name = "Node0"
        TreeNode1.Text = "Single phase"
        TreeNode2.Name = "Node1"
        TreeNode2.Text = "Three phase"
        Me.TreeView1.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2})
        Me.TreeView1.Size = New System.Drawing.Size(300, 386)
        Me.TreeView1.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.DeleteToolStripMenuItem, Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 92)
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move down"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CheckBoxVisible)
        Me.Panel1.Controls.Add(Me.TextBoxPF)
        Me.Panel1.Controls.Add(Me.LabelPF)
        Me.Panel1.Controls.Add(Me.TextBoxWatts)
        Me.Panel1.Controls.Add(Me.LabelWatts)
        Me.Panel1.Controls.Add(Me.ComboBoxEOMKinds)
        Me.Panel1.Controls.Add(Me.LabelEOM)
        Me.Panel1.Controls.Add(Me.NumericUpDownSocketRating)
        Me.Panel1.Controls.Add(Me.LabelSocketRating)
        Me.Panel1.Controls.Add(Me.ComboBoxKind)
        Me.Panel1.Controls.Add(Me.LabelKind)
        Me.Panel1.Controls.Add(Me.TextBoxDescription)
        Me.Panel1.Controls.Add(Me.LabelDescription)
        Me.Panel1.Controls.Add(Me.TextBoxID)
        Me.Panel1.Controls.Add(Me.LabelID)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(300, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(424, 386)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Visible = False
        '
        'LabelID
        '
        Me.LabelID.AutoSize = True
        Me.LabelID.Location = New System.Drawing.Point(12, 15)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Size = New System.Drawing.Size(18, 13)
        Me.LabelID.TabIndex = 0
        Me.LabelID.Text = "ID"
        '
        'TextBoxID
        '
        Me.TextBoxID.Location = New System.Drawing.Point(150, 12)
        Me.TextBoxID.Name = "TextBoxID"
        Me.TextBoxID.ReadOnly = True
        Me.TextBoxID.Size = New System.Drawing.Size(260, 20)
        Me.TextBoxID.TabIndex = 1
        '
        'LabelDescription
        '
        Me.LabelDescription.AutoSize = True
        Me.LabelDescription.Location = New System.Drawing.Point(12, 45)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(60, 13)
        Me.LabelDescription.TabIndex = 2
        Me.LabelDescription.Text = "Description"
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Location = New System.Drawing.Point(150, 42)
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.Size = New System.Drawing.Size(260, 20)
        Me.TextBoxDescription.TabIndex = 3
        '
        'LabelKind
        '
        Me.LabelKind.AutoSize = True
        Me.LabelKind.Location = New System.Drawing.Point(12, 75)
        Me.LabelKind.Name = "LabelKind"
        Me.LabelKind.Size = New System.Drawing.Size(100, 13)
        Me.LabelKind.TabIndex = 4
        Me.LabelKind.Text = "Appendix C load"
        '
        'ComboBoxKind
        '
        Me.ComboBoxKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxKind.FormattingEnabled = True
        Me.ComboBoxKind.Location = New System.Drawing.Point(150, 72)
        Me.ComboBoxKind.Name = "ComboBoxKind"
        Me.ComboBoxKind.Size = New System.Drawing.Size(260, 21)
        Me.ComboBoxKind.TabIndex = 5
        '
        'LabelSocketRating
        '
        Me.LabelSocketRating.AutoSize = True
        Me.LabelSocketRating.Location = New System.Drawing.Point(12, 105)
        Me.LabelSocketRating.Name = "LabelSocketRating"
        Me.LabelSocketRating.Size = New System.Drawing.Size(120, 13)
        Me.LabelSocketRating.TabIndex = 6
        Me.LabelSocketRating.Text = "Socket-outlet rating (A)"
        '
        'NumericUpDownSocketRating
        '
        Me.NumericUpDownSocketRating.Location = New System.Drawing.Point(150, 103)
        Me.NumericUpDownSocketRating.Maximum = New Decimal(New Integer() {125, 0, 0, 0})
        Me.NumericUpDownSocketRating.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownSocketRating.Name = "NumericUpDownSocketRating"
        Me.NumericUpDownSocketRating.Size = New System.Drawing.Size(68, 20)
        Me.NumericUpDownSocketRating.TabIndex = 7
        Me.NumericUpDownSocketRating.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'LabelEOM
        '
        Me.LabelEOM.AutoSize = True
        Me.LabelEOM.Location = New System.Drawing.Point(12, 135)
        Me.LabelEOM.Name = "LabelEOM"
        Me.LabelEOM.Size = New System.Drawing.Size(63, 13)
        Me.LabelEOM.TabIndex = 8
        Me.LabelEOM.Text = "Circuit type"
        '
        'ComboBoxEOMKinds
        '
        Me.ComboBoxEOMKinds.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxEOMKinds.FormattingEnabled = True
        Me.ComboBoxEOMKinds.Location = New System.Drawing.Point(150, 132)
        Me.ComboBoxEOMKinds.Name = "ComboBoxEOMKinds"
        Me.ComboBoxEOMKinds.Size = New System.Drawing.Size(260, 21)
        Me.ComboBoxEOMKinds.TabIndex = 9
        '
        'LabelWatts
        '
        Me.LabelWatts.AutoSize = True
        Me.LabelWatts.Location = New System.Drawing.Point(12, 165)
        Me.LabelWatts.Name = "LabelWatts"
        Me.LabelWatts.Size = New System.Drawing.Size(35, 13)
        Me.LabelWatts.TabIndex = 10
        Me.LabelWatts.Text = "Watts"
        '
        'TextBoxWatts
        '
        Me.TextBoxWatts.Location = New System.Drawing.Point(150, 162)
        Me.TextBoxWatts.Name = "TextBoxWatts"
        Me.TextBoxWatts.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxWatts.TabIndex = 11
        '
        'LabelPF
        '
        Me.LabelPF.AutoSize = True
        Me.LabelPF.Location = New System.Drawing.Point(12, 195)
        Me.LabelPF.Name = "LabelPF"
        Me.LabelPF.Size = New System.Drawing.Size(67, 13)
        Me.LabelPF.TabIndex = 12
        Me.LabelPF.Text = "Power factor"
        '
        'TextBoxPF
        '
        Me.TextBoxPF.Location = New System.Drawing.Point(150, 192)
        Me.TextBoxPF.Name = "TextBoxPF"
        Me.TextBoxPF.Size = New System.Drawing.Size(68, 20)
        Me.TextBoxPF.TabIndex = 13
        '
        'CheckBoxVisible
        '
        Me.CheckBoxVisible.AutoSize = True
        Me.CheckBoxVisible.Location = New System.Drawing.Point(150, 224)
        Me.CheckBoxVisible.Name = "CheckBoxVisible"
        Me.CheckBoxVisible.Size = New System.Drawing.Size(56, 17)
        Me.CheckBoxVisible.TabIndex = 14
        Me.CheckBoxVisible.Text = "Visible"
        Me.CheckBoxVisible.UseVisualStyleBackColor = True
        '
        'ASNZSLoadTypesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 411)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TreeView1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.MinimizeBox = False
        Me.Name = "ASNZSLoadTypesEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AS/NZS 3000 load types"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.NumericUpDownSocketRating, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonSave As ToolStripButton
    Friend WithEvents TreeView1 As TreeView
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveUpToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Panel1 As Panel
    Friend WithEvents LabelID As Label
    Friend WithEvents TextBoxID As TextBox
    Friend WithEvents LabelDescription As Label
    Friend WithEvents TextBoxDescription As TextBox
    Friend WithEvents LabelKind As Label
    Friend WithEvents ComboBoxKind As ComboBox
    Friend WithEvents LabelSocketRating As Label
    Friend WithEvents NumericUpDownSocketRating As NumericUpDown
    Friend WithEvents LabelEOM As Label
    Friend WithEvents ComboBoxEOMKinds As ComboBox
    Friend WithEvents LabelWatts As Label
    Friend WithEvents TextBoxWatts As TextBox
    Friend WithEvents LabelPF As Label
    Friend WithEvents TextBoxPF As TextBox
    Friend WithEvents CheckBoxVisible As CheckBox
End Class
End Namespace
