<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InstallationMethodSelector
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
        Me.Label260 = New System.Windows.Forms.Label()
        Me.Label259 = New System.Windows.Forms.Label()
        Me.ComboBoxMethodCategory = New System.Windows.Forms.ComboBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.InstallationSettingsCombo = New ElectricalOM.ComboboxNoScroll()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.InstallationSettingsLabel = New System.Windows.Forms.Label()
        Me.ComboBox18 = New ElectricalOM.ComboboxNoScroll()
        Me.PanelConduit = New System.Windows.Forms.Panel()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.ComboboxBends = New ElectricalOM.ComboboxNoScroll()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboboxLightHeavy = New ElectricalOM.ComboboxNoScroll()
        Me.ComboBox16 = New ElectricalOM.ComboboxNoScroll()
        Me.CheckBoxDefineDetails = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.PanelConduit.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label260
        '
        Me.Label260.Location = New System.Drawing.Point(3, 37)
        Me.Label260.Name = "Label260"
        Me.Label260.Size = New System.Drawing.Size(66, 13)
        Me.Label260.TabIndex = 110
        Me.Label260.Text = "Μέθοδος"
        '
        'Label259
        '
        Me.Label259.Location = New System.Drawing.Point(3, 9)
        Me.Label259.Name = "Label259"
        Me.Label259.Size = New System.Drawing.Size(66, 13)
        Me.Label259.TabIndex = 109
        Me.Label259.Text = "Κατηγορία"
        '
        'ComboBoxMethodCategory
        '
        Me.ComboBoxMethodCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMethodCategory.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMethodCategory.FormattingEnabled = True
        Me.ComboBoxMethodCategory.Location = New System.Drawing.Point(84, 5)
        Me.ComboBoxMethodCategory.Name = "ComboBoxMethodCategory"
        Me.ComboBoxMethodCategory.Size = New System.Drawing.Size(461, 21)
        Me.ComboBoxMethodCategory.TabIndex = 108
        '
        'ComboBox2
        '
        Me.ComboBox2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(84, 34)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(461, 21)
        Me.ComboBox2.TabIndex = 106
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.InstallationSettingsCombo)
        Me.GroupBox1.Controls.Add(Me.Label154)
        Me.GroupBox1.Controls.Add(Me.InstallationSettingsLabel)
        Me.GroupBox1.Controls.Add(Me.ComboBox18)
        Me.GroupBox1.Controls.Add(Me.PanelConduit)
        Me.GroupBox1.Controls.Add(Me.ComboBox16)
        Me.GroupBox1.Location = New System.Drawing.Point(84, 67)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(461, 80)
        Me.GroupBox1.TabIndex = 111
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Details"
        '
        'InstallationSettingsCombo
        '
        Me.InstallationSettingsCombo.BackColor = System.Drawing.Color.White
        Me.InstallationSettingsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InstallationSettingsCombo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.InstallationSettingsCombo.FormattingEnabled = True
        Me.InstallationSettingsCombo.Items.AddRange(New Object() {"Plastic", "Metallic"})
        Me.InstallationSettingsCombo.Location = New System.Drawing.Point(72, 24)
        Me.InstallationSettingsCombo.Name = "InstallationSettingsCombo"
        Me.InstallationSettingsCombo.Size = New System.Drawing.Size(121, 21)
        Me.InstallationSettingsCombo.TabIndex = 112
        '
        'Label154
        '
        Me.Label154.AutoSize = True
        Me.Label154.Location = New System.Drawing.Point(262, 27)
        Me.Label154.Name = "Label154"
        Me.Label154.Size = New System.Drawing.Size(79, 13)
        Me.Label154.TabIndex = 120
        Me.Label154.Text = "Size (mm x mm)"
        '
        'InstallationSettingsLabel
        '
        Me.InstallationSettingsLabel.AutoSize = True
        Me.InstallationSettingsLabel.Location = New System.Drawing.Point(7, 27)
        Me.InstallationSettingsLabel.Name = "InstallationSettingsLabel"
        Me.InstallationSettingsLabel.Size = New System.Drawing.Size(44, 13)
        Me.InstallationSettingsLabel.TabIndex = 113
        Me.InstallationSettingsLabel.Text = "Material"
        '
        'ComboBox18
        '
        Me.ComboBox18.BackColor = System.Drawing.Color.White
        Me.ComboBox18.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox18.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox18.FormattingEnabled = True
        Me.ComboBox18.Items.AddRange(New Object() {"16x16", "25x16", "25x25", "38x16", "38x25", "38x38", "50x25", "50x38", "50x50", "75x50", "75x75", "100x50", "100x75", "100x100", "150x50", "150x75", "150x100", "150x150", "200x100", "200x150", "200x200", "225x100", "225x150", "225x200", "225x225", "250x100", "250x150", "250x200", "300x100", "300x150", "300x225", "300x250"})
        Me.ComboBox18.Location = New System.Drawing.Point(349, 24)
        Me.ComboBox18.Name = "ComboBox18"
        Me.ComboBox18.Size = New System.Drawing.Size(102, 21)
        Me.ComboBox18.TabIndex = 116
        Me.ComboBox18.Visible = False
        '
        'PanelConduit
        '
        Me.PanelConduit.Controls.Add(Me.LinkLabel1)
        Me.PanelConduit.Controls.Add(Me.ComboboxBends)
        Me.PanelConduit.Controls.Add(Me.Label1)
        Me.PanelConduit.Controls.Add(Me.ComboboxLightHeavy)
        Me.PanelConduit.Location = New System.Drawing.Point(10, 49)
        Me.PanelConduit.Name = "PanelConduit"
        Me.PanelConduit.Size = New System.Drawing.Size(454, 24)
        Me.PanelConduit.TabIndex = 125
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(252, 5)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(49, 13)
        Me.LinkLabel1.TabIndex = 125
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Bend set"
        '
        'ComboboxBends
        '
        Me.ComboboxBends.BackColor = System.Drawing.Color.White
        Me.ComboboxBends.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboboxBends.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboboxBends.FormattingEnabled = True
        Me.ComboboxBends.Items.AddRange(New Object() {"0", "1", "2", "3", "4"})
        Me.ComboboxBends.Location = New System.Drawing.Point(339, 1)
        Me.ComboboxBends.Name = "ComboboxBends"
        Me.ComboboxBends.Size = New System.Drawing.Size(102, 21)
        Me.ComboboxBends.TabIndex = 124
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 121
        Me.Label1.Text = "Type"
        '
        'ComboboxLightHeavy
        '
        Me.ComboboxLightHeavy.BackColor = System.Drawing.Color.White
        Me.ComboboxLightHeavy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboboxLightHeavy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboboxLightHeavy.FormattingEnabled = True
        Me.ComboboxLightHeavy.Items.AddRange(New Object() {"Heavy", "Light"})
        Me.ComboboxLightHeavy.Location = New System.Drawing.Point(62, 1)
        Me.ComboboxLightHeavy.Name = "ComboboxLightHeavy"
        Me.ComboboxLightHeavy.Size = New System.Drawing.Size(121, 21)
        Me.ComboboxLightHeavy.TabIndex = 122
        '
        'ComboBox16
        '
        Me.ComboBox16.BackColor = System.Drawing.Color.White
        Me.ComboBox16.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox16.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBox16.FormattingEnabled = True
        Me.ComboBox16.Items.AddRange(New Object() {"16", "20", "25", "32", "38", "50", "63", "68", "75", "94", "100", "110", "125", "150", "225", "300"})
        Me.ComboBox16.Location = New System.Drawing.Point(349, 24)
        Me.ComboBox16.Name = "ComboBox16"
        Me.ComboBox16.Size = New System.Drawing.Size(102, 21)
        Me.ComboBox16.TabIndex = 117
        '
        'CheckBoxDefineDetails
        '
        Me.CheckBoxDefineDetails.AutoSize = True
        Me.CheckBoxDefineDetails.Location = New System.Drawing.Point(3, 70)
        Me.CheckBoxDefineDetails.Name = "CheckBoxDefineDetails"
        Me.CheckBoxDefineDetails.Size = New System.Drawing.Size(75, 17)
        Me.CheckBoxDefineDetails.TabIndex = 112
        Me.CheckBoxDefineDetails.Text = "Set details"
        Me.CheckBoxDefineDetails.UseVisualStyleBackColor = True
        '
        'InstallationMethodSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.CheckBoxDefineDetails)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label260)
        Me.Controls.Add(Me.Label259)
        Me.Controls.Add(Me.ComboBoxMethodCategory)
        Me.Controls.Add(Me.ComboBox2)
        Me.Name = "InstallationMethodSelector"
        Me.Size = New System.Drawing.Size(553, 151)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelConduit.ResumeLayout(False)
        Me.PanelConduit.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label260 As Label
    Friend WithEvents Label259 As Label
    Friend WithEvents ComboBoxMethodCategory As ComboBox
    Friend WithEvents ComboBox2 As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents InstallationSettingsCombo As ComboboxNoScroll
    Friend WithEvents Label154 As Label
    Friend WithEvents InstallationSettingsLabel As Label
    Friend WithEvents ComboBox16 As ComboboxNoScroll
    Friend WithEvents ComboBox18 As ComboboxNoScroll
    Friend WithEvents CheckBoxDefineDetails As CheckBox
    Friend WithEvents ComboboxBends As ComboboxNoScroll
    Friend WithEvents ComboboxLightHeavy As ComboboxNoScroll
    Friend WithEvents Label1 As Label
    Friend WithEvents PanelConduit As Panel
    Friend WithEvents LinkLabel1 As LinkLabel
End Class
