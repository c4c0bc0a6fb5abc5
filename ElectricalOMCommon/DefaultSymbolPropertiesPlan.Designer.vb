<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DefaultSymbolPropertiesPlan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DefaultSymbolPropertiesPlan))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CheckBoxPrintColor = New System.Windows.Forms.CheckBox()
        Me.GroupBoxUnits = New System.Windows.Forms.GroupBox()
        Me.LabelProjectUnits = New System.Windows.Forms.Label()
        Me.ComboBoxProjectUnits = New System.Windows.Forms.ComboBox()
        Me.LabelNewProjectUnits = New System.Windows.Forms.Label()
        Me.ComboBoxNewProjectUnits = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBoxUnits.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(320, 139)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'CheckBoxPrintColor
        '
        Me.CheckBoxPrintColor.AutoSize = True
        Me.CheckBoxPrintColor.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxPrintColor.Name = "CheckBoxPrintColor"
        Me.CheckBoxPrintColor.Size = New System.Drawing.Size(174, 17)
        Me.CheckBoxPrintColor.TabIndex = 1
        Me.CheckBoxPrintColor.Text = "Print with symbol/figure's colour"
        Me.CheckBoxPrintColor.UseVisualStyleBackColor = True
        '
        'GroupBoxUnits
        '
        Me.GroupBoxUnits.Controls.Add(Me.LabelProjectUnits)
        Me.GroupBoxUnits.Controls.Add(Me.ComboBoxProjectUnits)
        Me.GroupBoxUnits.Controls.Add(Me.LabelNewProjectUnits)
        Me.GroupBoxUnits.Controls.Add(Me.ComboBoxNewProjectUnits)
        Me.GroupBoxUnits.Location = New System.Drawing.Point(12, 40)
        Me.GroupBoxUnits.Name = "GroupBoxUnits"
        Me.GroupBoxUnits.Size = New System.Drawing.Size(240, 84)
        Me.GroupBoxUnits.TabIndex = 2
        Me.GroupBoxUnits.TabStop = False
        Me.GroupBoxUnits.Text = "Drawing units"
        '
        'LabelProjectUnits
        '
        Me.LabelProjectUnits.AutoSize = True
        Me.LabelProjectUnits.Location = New System.Drawing.Point(10, 25)
        Me.LabelProjectUnits.Name = "LabelProjectUnits"
        Me.LabelProjectUnits.Size = New System.Drawing.Size(66, 13)
        Me.LabelProjectUnits.TabIndex = 0
        Me.LabelProjectUnits.Text = "This project"
        '
        'ComboBoxProjectUnits
        '
        Me.ComboBoxProjectUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProjectUnits.Items.AddRange(New Object() {"m", "mm"})
        Me.ComboBoxProjectUnits.Location = New System.Drawing.Point(110, 21)
        Me.ComboBoxProjectUnits.Name = "ComboBoxProjectUnits"
        Me.ComboBoxProjectUnits.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxProjectUnits.TabIndex = 1
        '
        'LabelNewProjectUnits
        '
        Me.LabelNewProjectUnits.AutoSize = True
        Me.LabelNewProjectUnits.Location = New System.Drawing.Point(10, 54)
        Me.LabelNewProjectUnits.Name = "LabelNewProjectUnits"
        Me.LabelNewProjectUnits.Size = New System.Drawing.Size(73, 13)
        Me.LabelNewProjectUnits.TabIndex = 2
        Me.LabelNewProjectUnits.Text = "New projects"
        '
        'ComboBoxNewProjectUnits
        '
        Me.ComboBoxNewProjectUnits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxNewProjectUnits.Items.AddRange(New Object() {"m", "mm"})
        Me.ComboBoxNewProjectUnits.Location = New System.Drawing.Point(110, 50)
        Me.ComboBoxNewProjectUnits.Name = "ComboBoxNewProjectUnits"
        Me.ComboBoxNewProjectUnits.Size = New System.Drawing.Size(70, 21)
        Me.ComboBoxNewProjectUnits.TabIndex = 3
        '
        'DefaultSymbolPropertiesPlan
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(478, 180)
        Me.Controls.Add(Me.GroupBoxUnits)
        Me.Controls.Add(Me.CheckBoxPrintColor)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DefaultSymbolPropertiesPlan"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Default properties"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBoxUnits.ResumeLayout(False)
        Me.GroupBoxUnits.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents CheckBoxPrintColor As CheckBox
    Friend WithEvents GroupBoxUnits As GroupBox
    Friend WithEvents LabelProjectUnits As Label
    Friend WithEvents ComboBoxProjectUnits As ComboBox
    Friend WithEvents LabelNewProjectUnits As Label
    Friend WithEvents ComboBoxNewProjectUnits As ComboBox
End Class
