<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DB_ExcludeSelection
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(DB_ExcludeSelection))
        ToolStripReportTree = New ToolStrip()
        ToolStripButtonSelectAll = New ToolStripButton()
        ToolStripSeparator3 = New ToolStripSeparator()
        ToolStripButton1 = New ToolStripButton()
        ToolStripContainer1 = New ToolStripContainer()
        CheckedListBoxBoards = New CheckedListBox()
        TabControl1 = New TabControl()
        TabPage1 = New TabPage()
        Button2 = New Button()
        Button1 = New Button()
        ToolStripReportTree.SuspendLayout()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPage1.SuspendLayout()
        SuspendLayout()
        ' 
        ' ToolStripReportTree
        ' 
        ToolStripReportTree.Dock = DockStyle.None
        ToolStripReportTree.GripStyle = ToolStripGripStyle.Hidden
        ToolStripReportTree.Items.AddRange(New ToolStripItem() {ToolStripButtonSelectAll, ToolStripSeparator3, ToolStripButton1})
        ToolStripReportTree.Location = New Point(0, 0)
        ToolStripReportTree.Name = "ToolStripReportTree"
        ToolStripReportTree.Size = New Size(337, 25)
        ToolStripReportTree.Stretch = True
        ToolStripReportTree.TabIndex = 1
        ' 
        ' ToolStripButtonSelectAll
        ' 
        ToolStripButtonSelectAll.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSelectAll.Image = CType(resources.GetObject("ToolStripButtonSelectAll.Image"), Image)
        ToolStripButtonSelectAll.ImageTransparentColor = Color.Magenta
        ToolStripButtonSelectAll.Name = "ToolStripButtonSelectAll"
        ToolStripButtonSelectAll.Size = New Size(61, 22)
        ToolStripButtonSelectAll.Text = "Check All"
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 25)
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(74, 22)
        ToolStripButton1.Text = "Uncheck All"
        ' 
        ' ToolStripContainer1
        ' 
        ' 
        ' ToolStripContainer1.ContentPanel
        ' 
        ToolStripContainer1.ContentPanel.Controls.Add(CheckedListBoxBoards)
        ToolStripContainer1.ContentPanel.Size = New Size(337, 383)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.Location = New Point(3, 3)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.Size = New Size(337, 408)
        ToolStripContainer1.TabIndex = 2
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStripReportTree)
        ' 
        ' CheckedListBoxBoards
        ' 
        CheckedListBoxBoards.CheckOnClick = True
        CheckedListBoxBoards.Dock = DockStyle.Fill
        CheckedListBoxBoards.FormattingEnabled = True
        CheckedListBoxBoards.Location = New Point(0, 0)
        CheckedListBoxBoards.Name = "CheckedListBoxBoards"
        CheckedListBoxBoards.Size = New Size(337, 383)
        CheckedListBoxBoards.TabIndex = 0
        ' 
        ' TabControl1
        ' 
        TabControl1.Controls.Add(TabPage1)
        TabControl1.Location = New Point(4, 3)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(351, 440)
        TabControl1.TabIndex = 3
        ' 
        ' TabPage1
        ' 
        TabPage1.Controls.Add(ToolStripContainer1)
        TabPage1.Location = New Point(4, 22)
        TabPage1.Name = "TabPage1"
        TabPage1.Padding = New Padding(3)
        TabPage1.Size = New Size(343, 414)
        TabPage1.TabIndex = 0
        TabPage1.Text = "Design Boards"
        TabPage1.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Location = New Point(176, 448)
        Button2.Name = "Button2"
        Button2.Size = New Size(75, 23)
        Button2.TabIndex = 2
        Button2.Text = "Cancel"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' Button1
        ' 
        Button1.Location = New Point(95, 448)
        Button1.Name = "Button1"
        Button1.Size = New Size(75, 23)
        Button1.TabIndex = 1
        Button1.Text = "OK"
        Button1.UseVisualStyleBackColor = True
        ' 
        ' DB_ExcludeSelection
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(359, 476)
        Controls.Add(Button2)
        Controls.Add(TabControl1)
        Controls.Add(Button1)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "DB_ExcludeSelection"
        ShowIcon = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
        Text = "Exclude Selected DB"
        ToolStripReportTree.ResumeLayout(False)
        ToolStripReportTree.PerformLayout()
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        TabControl1.ResumeLayout(False)
        TabPage1.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents ToolStripReportTree As ToolStrip
    Friend WithEvents ToolStripButtonSelectAll As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents CheckedListBoxBoards As CheckedListBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
End Class
