<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LimitationsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LimitationsForm))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparatorRemove = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonRemove = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonExportExcel = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonLoadFromMobileEOM = New System.Windows.Forms.ToolStripButton()
        Me.LimitationsGrid1 = New WelneZo.LimitationsGrid()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonAdd, Me.ToolStripSeparator1, Me.ToolStripButton1, Me.ToolStripSeparatorRemove, Me.ToolStripButtonRemove, Me.ToolStripSeparator2, Me.ToolStripButton3, Me.ToolStripSeparator3, Me.ToolStripButtonExportExcel, Me.ToolStripButtonLoadFromMobileEOM})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(844, 25)
        Me.ToolStrip1.Stretch = True
        Me.ToolStrip1.TabIndex = 7
        '
        'ToolStripButtonAdd
        '
        Me.ToolStripButtonAdd.Image = CType(resources.GetObject("ToolStripButtonAdd.Image"), System.Drawing.Image)
        Me.ToolStripButtonAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonAdd.Name = "ToolStripButtonAdd"
        Me.ToolStripButtonAdd.Size = New System.Drawing.Size(106, 22)
        Me.ToolStripButtonAdd.Text = "Add LIMitation"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(128, 22)
        Me.ToolStripButton1.Text = "Add from template"
        '
        'ToolStripSeparatorRemove
        '
        Me.ToolStripSeparatorRemove.Name = "ToolStripSeparatorRemove"
        Me.ToolStripSeparatorRemove.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonRemove
        '
        Me.ToolStripButtonRemove.Image = CType(resources.GetObject("ToolStripButtonRemove.Image"), System.Drawing.Image)
        Me.ToolStripButtonRemove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonRemove.Name = "ToolStripButtonRemove"
        Me.ToolStripButtonRemove.Size = New System.Drawing.Size(116, 22)
        Me.ToolStripButtonRemove.Text = "Remove selected"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(85, 22)
        Me.ToolStripButton3.Text = "Remove all"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButtonExportExcel
        '
        Me.ToolStripButtonExportExcel.Image = CType(resources.GetObject("ToolStripButtonExportExcel.Image"), System.Drawing.Image)
        Me.ToolStripButtonExportExcel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonExportExcel.Name = "ToolStripButtonExportExcel"
        Me.ToolStripButtonExportExcel.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButtonExportExcel.Text = "Export"
        '
        'ToolStripButtonLoadFromMobileEOM
        '
        Me.ToolStripButtonLoadFromMobileEOM.Image = CType(resources.GetObject("ToolStripButtonLoadFromMobileEOM.Image"), System.Drawing.Image)
        Me.ToolStripButtonLoadFromMobileEOM.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonLoadFromMobileEOM.Name = "ToolStripButtonLoadFromMobileEOM"
        Me.ToolStripButtonLoadFromMobileEOM.Size = New System.Drawing.Size(148, 22)
        Me.ToolStripButtonLoadFromMobileEOM.Text = "Load from MobileEOM"
        Me.ToolStripButtonLoadFromMobileEOM.Visible = False
        '
        'LimitationsGrid1
        '
        Me.LimitationsGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.LimitationsGrid1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        Me.LimitationsGrid1.Location = New System.Drawing.Point(7, 29)
        Me.LimitationsGrid1.Margin = New System.Windows.Forms.Padding(4)
        Me.LimitationsGrid1.Name = "LimitationsGrid1"
        Me.LimitationsGrid1.Size = New System.Drawing.Size(831, 514)
        Me.LimitationsGrid1.TabIndex = 8
        '
        'LimitationsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(844, 556)
        Me.Controls.Add(Me.LimitationsGrid1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LimitationsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "LIMitations"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButtonAdd As ToolStripButton
    Friend WithEvents ToolStripSeparatorRemove As ToolStripSeparator
    Friend WithEvents ToolStripButtonRemove As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents LimitationsGrid1 As LimitationsGrid
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripButtonLoadFromMobileEOM As ToolStripButton
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripButtonExportExcel As ToolStripButton
End Class
