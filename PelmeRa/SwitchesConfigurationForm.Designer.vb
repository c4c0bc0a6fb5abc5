<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SwitchesConfigurationForm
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
        SplitContainer1 = New SplitContainer()
        SplitContainer5 = New SplitContainer()
        ConfigurationsComboBox = New ComboBox()
        DeleteConfigurationButton = New Button()
        SplitContainer2 = New SplitContainer()
        ConfigurationDataGridView = New DataGridView()
        SplitContainer3 = New SplitContainer()
        ApplyConfigurationButton = New Button()
        SplitContainer4 = New SplitContainer()
        ExitButton = New Button()
        NewConfigurationButton = New Button()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        CType(SplitContainer5, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer5.Panel1.SuspendLayout()
        SplitContainer5.Panel2.SuspendLayout()
        SplitContainer5.SuspendLayout()
        CType(SplitContainer2, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer2.Panel1.SuspendLayout()
        SplitContainer2.Panel2.SuspendLayout()
        SplitContainer2.SuspendLayout()
        CType(ConfigurationDataGridView, ComponentModel.ISupportInitialize).BeginInit()
        CType(SplitContainer3, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer3.Panel1.SuspendLayout()
        SplitContainer3.Panel2.SuspendLayout()
        SplitContainer3.SuspendLayout()
        CType(SplitContainer4, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer4.Panel1.SuspendLayout()
        SplitContainer4.Panel2.SuspendLayout()
        SplitContainer4.SuspendLayout()
        SuspendLayout()
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.IsSplitterFixed = True
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(SplitContainer5)
        SplitContainer1.Panel1MinSize = 0
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(SplitContainer2)
        SplitContainer1.Size = New Size(484, 408)
        SplitContainer1.SplitterDistance = 25
        SplitContainer1.TabIndex = 0
        ' 
        ' SplitContainer5
        ' 
        SplitContainer5.Dock = DockStyle.Fill
        SplitContainer5.IsSplitterFixed = True
        SplitContainer5.Location = New Point(0, 0)
        SplitContainer5.Name = "SplitContainer5"
        ' 
        ' SplitContainer5.Panel1
        ' 
        SplitContainer5.Panel1.Controls.Add(ConfigurationsComboBox)
        ' 
        ' SplitContainer5.Panel2
        ' 
        SplitContainer5.Panel2.Controls.Add(DeleteConfigurationButton)
        SplitContainer5.Size = New Size(484, 25)
        SplitContainer5.SplitterDistance = 421
        SplitContainer5.TabIndex = 1
        ' 
        ' ConfigurationsComboBox
        ' 
        ConfigurationsComboBox.Dock = DockStyle.Fill
        ConfigurationsComboBox.FormattingEnabled = True
        ConfigurationsComboBox.Location = New Point(0, 0)
        ConfigurationsComboBox.Name = "ComboBox1"
        ConfigurationsComboBox.Size = New Size(421, 21)
        ConfigurationsComboBox.TabIndex = 0
        ' 
        ' DeleteConfigurationButton
        ' 
        DeleteConfigurationButton.AutoSize = True
        DeleteConfigurationButton.AutoSizeMode = AutoSizeMode.GrowAndShrink
        DeleteConfigurationButton.Dock = DockStyle.Fill
        DeleteConfigurationButton.Location = New Point(0, 0)
        DeleteConfigurationButton.Name = "DeleteConfigurationButton"
        DeleteConfigurationButton.Size = New Size(59, 25)
        DeleteConfigurationButton.TabIndex = 0
        DeleteConfigurationButton.Text = "Delete"
        DeleteConfigurationButton.UseVisualStyleBackColor = True
        ' 
        ' SplitContainer2
        ' 
        SplitContainer2.Dock = DockStyle.Fill
        SplitContainer2.IsSplitterFixed = True
        SplitContainer2.Location = New Point(0, 0)
        SplitContainer2.Name = "SplitContainer2"
        SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        ' 
        ' SplitContainer2.Panel1
        ' 
        SplitContainer2.Panel1.Controls.Add(ConfigurationDataGridView)
        ' 
        ' SplitContainer2.Panel2
        ' 
        SplitContainer2.Panel2.Controls.Add(SplitContainer3)
        SplitContainer2.Size = New Size(484, 379)
        SplitContainer2.SplitterDistance = 347
        SplitContainer2.TabIndex = 1
        ' 
        ' ConfigurationDataGridView
        ' 
        ConfigurationDataGridView.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        ConfigurationDataGridView.Dock = DockStyle.Fill
        ConfigurationDataGridView.Location = New Point(0, 0)
        ConfigurationDataGridView.Name = "DataGridView1"
        ConfigurationDataGridView.Size = New Size(484, 347)
        ConfigurationDataGridView.TabIndex = 0
        ' 
        ' SplitContainer3
        ' 
        SplitContainer3.Dock = DockStyle.Fill
        SplitContainer3.IsSplitterFixed = True
        SplitContainer3.Location = New Point(0, 0)
        SplitContainer3.MaximumSize = New Size(484, 0)
        SplitContainer3.MinimumSize = New Size(484, 0)
        SplitContainer3.Name = "SplitContainer3"
        ' 
        ' SplitContainer3.Panel1
        ' 
        SplitContainer3.Panel1.Controls.Add(ApplyConfigurationButton)
        ' 
        ' SplitContainer3.Panel2
        ' 
        SplitContainer3.Panel2.Controls.Add(SplitContainer4)
        SplitContainer3.Size = New Size(484, 28)
        SplitContainer3.SplitterDistance = 155
        SplitContainer3.TabIndex = 0
        ' 
        ' ApplyConfigurationButton
        ' 
        ApplyConfigurationButton.Dock = DockStyle.Fill
        ApplyConfigurationButton.Location = New Point(0, 0)
        ApplyConfigurationButton.Name = "ApplyConfigurationButton"
        ApplyConfigurationButton.Size = New Size(155, 28)
        ApplyConfigurationButton.TabIndex = 0
        ApplyConfigurationButton.Text = "Apply"
        ApplyConfigurationButton.UseVisualStyleBackColor = True
        ' 
        ' SplitContainer4
        ' 
        SplitContainer4.Dock = DockStyle.Fill
        SplitContainer4.IsSplitterFixed = True
        SplitContainer4.Location = New Point(0, 0)
        SplitContainer4.MaximumSize = New Size(322, 0)
        SplitContainer4.MinimumSize = New Size(322, 0)
        SplitContainer4.Name = "SplitContainer4"
        ' 
        ' SplitContainer4.Panel1
        ' 
        SplitContainer4.Panel1.Controls.Add(ExitButton)
        ' 
        ' SplitContainer4.Panel2
        ' 
        SplitContainer4.Panel2.Controls.Add(NewConfigurationButton)
        SplitContainer4.Size = New Size(322, 28)
        SplitContainer4.SplitterDistance = 154
        SplitContainer4.TabIndex = 0
        ' 
        ' ExitButton
        ' 
        ExitButton.Dock = DockStyle.Fill
        ExitButton.Location = New Point(0, 0)
        ExitButton.Name = "ExitButton"
        ExitButton.Size = New Size(154, 28)
        ExitButton.TabIndex = 1
        ExitButton.Text = "Cancel"
        ExitButton.UseVisualStyleBackColor = True
        ' 
        ' NewConfigurationButton
        ' 
        NewConfigurationButton.Dock = DockStyle.Fill
        NewConfigurationButton.Location = New Point(0, 0)
        NewConfigurationButton.Name = "NewConfigurationButton"
        NewConfigurationButton.Size = New Size(164, 28)
        NewConfigurationButton.TabIndex = 2
        NewConfigurationButton.Text = "New Configuration"
        NewConfigurationButton.UseVisualStyleBackColor = True
        ' 
        ' SwitchesConfigurationForm
        ' 
        AutoScaleDimensions = New SizeF(96F, 96F)
        AutoScaleMode = AutoScaleMode.Dpi
        ClientSize = New Size(484, 408)
        Controls.Add(SplitContainer1)
        MinimumSize = New Size(500, 39)
        Name = "SwitchesConfigurationForm"
        StartPosition = FormStartPosition.CenterParent
        Text = "Switches Configuration"
        TopMost = True
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        SplitContainer5.Panel1.ResumeLayout(False)
        SplitContainer5.Panel2.ResumeLayout(False)
        SplitContainer5.Panel2.PerformLayout()
        CType(SplitContainer5, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer5.ResumeLayout(False)
        SplitContainer2.Panel1.ResumeLayout(False)
        SplitContainer2.Panel2.ResumeLayout(False)
        CType(SplitContainer2, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer2.ResumeLayout(False)
        CType(ConfigurationDataGridView, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer3.Panel1.ResumeLayout(False)
        SplitContainer3.Panel2.ResumeLayout(False)
        CType(SplitContainer3, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer3.ResumeLayout(False)
        SplitContainer4.Panel1.ResumeLayout(False)
        SplitContainer4.Panel2.ResumeLayout(False)
        CType(SplitContainer4, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer4.ResumeLayout(False)
        ResumeLayout(False)
    End Sub

    Friend WithEvents SplitContainer1 As SplitContainer
    Public WithEvents ConfigurationDataGridView As DataGridView
    Friend WithEvents SplitContainer2 As SplitContainer
    Friend WithEvents SplitContainer3 As SplitContainer
    Friend WithEvents ApplyConfigurationButton As Button
    Friend WithEvents SplitContainer4 As SplitContainer
    Friend WithEvents ExitButton As Button
    Friend WithEvents NewConfigurationButton As Button
    Friend WithEvents SplitContainer5 As SplitContainer
    Public WithEvents ConfigurationsComboBox As ComboBox
    Friend WithEvents DeleteConfigurationButton As Button

End Class
