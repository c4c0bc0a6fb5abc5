<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PanelControl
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PanelControl))
        Me.vdfBaseControl = New MiviTro.Professional.Control.MiviTroBaseControl()
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonInsertPanel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'vdfBaseControl
        '
        Me.vdfBaseControl.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.vdfBaseControl.AllowDrop = true
        Me.vdfBaseControl.Cursor = System.Windows.Forms.Cursors.Default
        Me.vdfBaseControl.DisableVdrawDxf = false
        Me.vdfBaseControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.vdfBaseControl.EnableAutoGripOn = true
        Me.vdfBaseControl.Location = New System.Drawing.Point(0, 0)
        Me.vdfBaseControl.Name = "vdfBaseControl"
        Me.vdfBaseControl.Size = New System.Drawing.Size(876, 470)
        Me.vdfBaseControl.TabIndex = 0
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.vdfBaseControl)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(876, 470)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(876, 497)
        Me.ToolStripContainer1.TabIndex = 1
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.ToolStrip1)
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonInsertPanel})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(66, 27)
        Me.ToolStrip1.TabIndex = 0
        '
        'ToolStripButtonInsertPanel
        '
        Me.ToolStripButtonInsertPanel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonInsertPanel.Image = CType(resources.GetObject("ToolStripButtonInsertPanel.Image"),System.Drawing.Image)
        Me.ToolStripButtonInsertPanel.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonInsertPanel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonInsertPanel.Name = "ToolStripButtonInsertPanel"
        Me.ToolStripButtonInsertPanel.Size = New System.Drawing.Size(23, 24)
        Me.ToolStripButtonInsertPanel.Text = "Insert panel"
        '
        'PanelControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Name = "PanelControl"
        Me.Size = New System.Drawing.Size(876, 497)
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(false)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(false)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout
        Me.ToolStripContainer1.ResumeLayout(false)
        Me.ToolStripContainer1.PerformLayout
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Public WithEvents vdfBaseControl As MiviTro.Professional.Control.MiviTroBaseControl
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonInsertPanel As ToolStripButton
End Class
