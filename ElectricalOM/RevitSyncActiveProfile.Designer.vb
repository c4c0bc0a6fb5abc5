<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RevitSyncActiveProfile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RevitSyncActiveProfile))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ListBox2 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.WiringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinalCircuitKindToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FinalCircuitLoadToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProtectiveDeviceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BoardRatingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.Location = New System.Drawing.Point(12, 44)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(400, 472)
        Me.ListBox1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Families in active profile"
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.Location = New System.Drawing.Point(417, 44)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ListBox2.Size = New System.Drawing.Size(400, 472)
        Me.ListBox2.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(414, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(207, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Circuits associated with the selected family"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(829, 25)
        Me.ToolStrip1.TabIndex = 5
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.refresh_22_NEW
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(139, 22)
        Me.ToolStripButton1.Text = "Sync selected circuits"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripButton2.Text = "Select all circuits"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WiringToolStripMenuItem, Me.ProtectiveDeviceToolStripMenuItem, Me.BoardRatingsToolStripMenuItem, Me.FinalCircuitKindToolStripMenuItem, Me.FinalCircuitLoadToolStripMenuItem})
        Me.ToolStripDropDownButton1.Image = CType(resources.GetObject("ToolStripDropDownButton1.Image"), System.Drawing.Image)
        Me.ToolStripDropDownButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(88, 22)
        Me.ToolStripDropDownButton1.Text = "Sync options"
        '
        'WiringToolStripMenuItem
        '
        Me.WiringToolStripMenuItem.Checked = True
        Me.WiringToolStripMenuItem.CheckOnClick = True
        Me.WiringToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.WiringToolStripMenuItem.Name = "WiringToolStripMenuItem"
        Me.WiringToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.WiringToolStripMenuItem.Text = "Wiring"
        '
        'FinalCircuitKindToolStripMenuItem
        '
        Me.FinalCircuitKindToolStripMenuItem.Checked = True
        Me.FinalCircuitKindToolStripMenuItem.CheckOnClick = True
        Me.FinalCircuitKindToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FinalCircuitKindToolStripMenuItem.Name = "FinalCircuitKindToolStripMenuItem"
        Me.FinalCircuitKindToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FinalCircuitKindToolStripMenuItem.Text = "Final circuit kind"
        '
        'FinalCircuitLoadToolStripMenuItem
        '
        Me.FinalCircuitLoadToolStripMenuItem.Checked = True
        Me.FinalCircuitLoadToolStripMenuItem.CheckOnClick = True
        Me.FinalCircuitLoadToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.FinalCircuitLoadToolStripMenuItem.Name = "FinalCircuitLoadToolStripMenuItem"
        Me.FinalCircuitLoadToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FinalCircuitLoadToolStripMenuItem.Text = "Final circuit load"
        '
        'ProtectiveDeviceToolStripMenuItem
        '
        Me.ProtectiveDeviceToolStripMenuItem.Checked = True
        Me.ProtectiveDeviceToolStripMenuItem.CheckOnClick = True
        Me.ProtectiveDeviceToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ProtectiveDeviceToolStripMenuItem.Name = "ProtectiveDeviceToolStripMenuItem"
        Me.ProtectiveDeviceToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ProtectiveDeviceToolStripMenuItem.Text = "Protective device"
        '
        'BoardRatingsToolStripMenuItem
        '
        Me.BoardRatingsToolStripMenuItem.Checked = True
        Me.BoardRatingsToolStripMenuItem.CheckOnClick = True
        Me.BoardRatingsToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BoardRatingsToolStripMenuItem.Name = "BoardRatingsToolStripMenuItem"
        Me.BoardRatingsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.BoardRatingsToolStripMenuItem.Text = "Board ratings"
        '
        'RevitSyncActiveProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(829, 530)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ListBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ListBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RevitSyncActiveProfile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Revit Sync Active Family Profile"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ListBox2 As ListBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStrip1 As ToolStrip
    Friend WithEvents ToolStripButton1 As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton
    Friend WithEvents WiringToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinalCircuitKindToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FinalCircuitLoadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ProtectiveDeviceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BoardRatingsToolStripMenuItem As ToolStripMenuItem
End Class
