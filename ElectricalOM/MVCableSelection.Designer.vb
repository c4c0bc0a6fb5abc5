<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MVCableSelection
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxCable = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ComboBoxInstallation = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ComboBoxSize = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxIsc = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxIt = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxZ = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxLength = New ElectricalOMCommon.TextBoxEx()
        Me.NumericUpDownParallelCables = New ElectricalOM.NumericUpDownNoScroll()
        CType(Me.NumericUpDownParallelCables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Cable"
        '
        'ComboBoxCable
        '
        Me.ComboBoxCable.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCable.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxCable.FormattingEnabled = True
        Me.ComboBoxCable.Location = New System.Drawing.Point(90, 3)
        Me.ComboBoxCable.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxCable.Name = "ComboBoxCable"
        Me.ComboBoxCable.Size = New System.Drawing.Size(702, 23)
        Me.ComboBoxCable.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 38)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Installation"
        '
        'ComboBoxInstallation
        '
        Me.ComboBoxInstallation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInstallation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxInstallation.FormattingEnabled = True
        Me.ComboBoxInstallation.Location = New System.Drawing.Point(90, 35)
        Me.ComboBoxInstallation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxInstallation.Name = "ComboBoxInstallation"
        Me.ComboBoxInstallation.Size = New System.Drawing.Size(412, 23)
        Me.ComboBoxInstallation.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 100)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Length (m)"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(553, 100)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Z (Ω)"
        '
        'ComboBoxSize
        '
        Me.ComboBoxSize.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSize.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxSize.FormattingEnabled = True
        Me.ComboBoxSize.Location = New System.Drawing.Point(90, 66)
        Me.ComboBoxSize.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxSize.Name = "ComboBoxSize"
        Me.ComboBoxSize.Size = New System.Drawing.Size(136, 24)
        Me.ComboBoxSize.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 69)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 15)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Size (mm²)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(169, 102)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(81, 15)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Parallel cables"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(338, 102)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(113, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Current capacity (A)"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(678, 100)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 15)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Isc (kA)"
        '
        'TextBoxIsc
        '
        Me.TextBoxIsc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIsc.Location = New System.Drawing.Point(735, 97)
        Me.TextBoxIsc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIsc.Name = "TextBoxIsc"
        Me.TextBoxIsc.ReadOnly = True
        Me.TextBoxIsc.Size = New System.Drawing.Size(58, 23)
        Me.TextBoxIsc.TabIndex = 17
        Me.TextBoxIsc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxIt
        '
        Me.TextBoxIt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIt.Location = New System.Drawing.Point(462, 98)
        Me.TextBoxIt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIt.Name = "TextBoxIt"
        Me.TextBoxIt.ReadOnly = True
        Me.TextBoxIt.Size = New System.Drawing.Size(58, 23)
        Me.TextBoxIt.TabIndex = 15
        Me.TextBoxIt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxZ
        '
        Me.TextBoxZ.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxZ.Location = New System.Drawing.Point(597, 97)
        Me.TextBoxZ.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxZ.Name = "TextBoxZ"
        Me.TextBoxZ.ReadOnly = True
        Me.TextBoxZ.Size = New System.Drawing.Size(58, 23)
        Me.TextBoxZ.TabIndex = 9
        Me.TextBoxZ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxLength
        '
        Me.TextBoxLength.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxLength.Location = New System.Drawing.Point(90, 97)
        Me.TextBoxLength.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLength.Name = "TextBoxLength"
        Me.TextBoxLength.Size = New System.Drawing.Size(66, 23)
        Me.TextBoxLength.TabIndex = 5
        '
        'NumericUpDownParallelCables
        '
        Me.NumericUpDownParallelCables.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownParallelCables.Location = New System.Drawing.Point(264, 97)
        Me.NumericUpDownParallelCables.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownParallelCables.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownParallelCables.Name = "NumericUpDownParallelCables"
        Me.NumericUpDownParallelCables.Size = New System.Drawing.Size(57, 23)
        Me.NumericUpDownParallelCables.TabIndex = 13
        Me.NumericUpDownParallelCables.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownParallelCables.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'MVCableSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.TextBoxIsc)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxIt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.NumericUpDownParallelCables)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxSize)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxZ)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TextBoxLength)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ComboBoxInstallation)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ComboBoxCable)
        Me.Controls.Add(Me.Label1)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "MVCableSelection"
        Me.Size = New System.Drawing.Size(798, 127)
        CType(Me.NumericUpDownParallelCables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxCable As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents ComboBoxInstallation As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxLength As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxZ As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents ComboBoxSize As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents NumericUpDownParallelCables As NumericUpDownNoScroll
    Friend WithEvents TextBoxIt As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TextBoxIsc As ElectricalOMCommon.TextBoxEx
End Class
