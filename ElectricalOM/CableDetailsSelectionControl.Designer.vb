<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CableDetailsSelectionControl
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ComboBoxArmourKind = New System.Windows.Forms.ComboBox()
        Me.ComboBoxInsulation = New System.Windows.Forms.ComboBox()
        Me.RadioButtonAl = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCu = New System.Windows.Forms.RadioButton()
        Me.ComboBoxStandard = New System.Windows.Forms.ComboBox()
        Me.ComboBox3 = New System.Windows.Forms.ComboBox()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label11)
        Me.GroupBox11.Controls.Add(Me.ComboBoxArmourKind)
        Me.GroupBox11.Controls.Add(Me.ComboBoxInsulation)
        Me.GroupBox11.Controls.Add(Me.RadioButtonAl)
        Me.GroupBox11.Controls.Add(Me.RadioButtonCu)
        Me.GroupBox11.Location = New System.Drawing.Point(4, 35)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Size = New System.Drawing.Size(218, 77)
        Me.GroupBox11.TabIndex = 27
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Φιλτράρισμα λίστας"
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label11.Location = New System.Drawing.Point(57, 20)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(2, 52)
        Me.Label11.TabIndex = 20
        Me.Label11.Text = "Label11"
        '
        'ComboBoxArmourKind
        '
        Me.ComboBoxArmourKind.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxArmourKind.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxArmourKind.FormattingEnabled = True
        Me.ComboBoxArmourKind.Items.AddRange(New Object() {"Όλα τα είδη", "Με θωράκιση", "Χωρίς θωράκιση", "Busbar", "Flexible"})
        Me.ComboBoxArmourKind.Location = New System.Drawing.Point(75, 48)
        Me.ComboBoxArmourKind.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxArmourKind.Name = "ComboBoxArmourKind"
        Me.ComboBoxArmourKind.Size = New System.Drawing.Size(136, 23)
        Me.ComboBoxArmourKind.TabIndex = 19
        '
        'ComboBoxInsulation
        '
        Me.ComboBoxInsulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInsulation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxInsulation.FormattingEnabled = True
        Me.ComboBoxInsulation.Items.AddRange(New Object() {"Όλες οι μονώσεις", "PVC", "XLPE", "Mineral"})
        Me.ComboBoxInsulation.Location = New System.Drawing.Point(75, 21)
        Me.ComboBoxInsulation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxInsulation.Name = "ComboBoxInsulation"
        Me.ComboBoxInsulation.Size = New System.Drawing.Size(136, 23)
        Me.ComboBoxInsulation.TabIndex = 18
        '
        'RadioButtonAl
        '
        Me.RadioButtonAl.AutoSize = True
        Me.RadioButtonAl.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonAl.Location = New System.Drawing.Point(7, 50)
        Me.RadioButtonAl.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonAl.Name = "RadioButtonAl"
        Me.RadioButtonAl.Size = New System.Drawing.Size(35, 19)
        Me.RadioButtonAl.TabIndex = 1
        Me.RadioButtonAl.TabStop = True
        Me.RadioButtonAl.Text = "Al"
        Me.RadioButtonAl.UseVisualStyleBackColor = True
        '
        'RadioButtonCu
        '
        Me.RadioButtonCu.AutoSize = True
        Me.RadioButtonCu.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButtonCu.Location = New System.Drawing.Point(7, 22)
        Me.RadioButtonCu.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RadioButtonCu.Name = "RadioButtonCu"
        Me.RadioButtonCu.Size = New System.Drawing.Size(39, 19)
        Me.RadioButtonCu.TabIndex = 0
        Me.RadioButtonCu.TabStop = True
        Me.RadioButtonCu.Text = "Cu"
        Me.RadioButtonCu.UseVisualStyleBackColor = True
        '
        'ComboBoxStandard
        '
        Me.ComboBoxStandard.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxStandard.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStandard.DropDownWidth = 300
        Me.ComboBoxStandard.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxStandard.FormattingEnabled = True
        Me.ComboBoxStandard.Items.AddRange(New Object() {"BS", "EN", "IS", "ET", "SANS", "NR", "NEC US", "AS/NZS (AU)", "AS/NZS (NZ)", "BTS", "--Suppliers--", "Eland", "Doncaster", "TFKable", "Vodafone", "FlexiShield", "Cleveland", "FleXbus", "Oblatra"})
        Me.ComboBoxStandard.Location = New System.Drawing.Point(6, 5)
        Me.ComboBoxStandard.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxStandard.Name = "ComboBoxStandard"
        Me.ComboBoxStandard.Size = New System.Drawing.Size(110, 24)
        Me.ComboBoxStandard.TabIndex = 28
        '
        'ComboBox3
        '
        Me.ComboBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBox3.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBox3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox3.DropDownWidth = 600
        Me.ComboBox3.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBox3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(124, 5)
        Me.ComboBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(778, 23)
        Me.ComboBox3.TabIndex = 29
        '
        'CableDetailsSelectionControl
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ComboBox3)
        Me.Controls.Add(Me.ComboBoxStandard)
        Me.Controls.Add(Me.GroupBox11)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "CableDetailsSelectionControl"
        Me.Size = New System.Drawing.Size(905, 118)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox11 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents ComboBoxArmourKind As ComboBox
    Friend WithEvents ComboBoxInsulation As ComboBox
    Friend WithEvents RadioButtonAl As RadioButton
    Friend WithEvents RadioButtonCu As RadioButton
    Friend WithEvents ComboBoxStandard As ComboBox
    Friend WithEvents ComboBox3 As ComboBox
End Class
