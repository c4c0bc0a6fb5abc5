<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaletteOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PaletteOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.VdColorComboOsnap = New vdColorComboBox.vdColorCombo()
        Me.ButtonDefaults = New System.Windows.Forms.Button()
        Me.VdColorComboGridLine = New vdColorComboBox.vdColorCombo()
        Me.VdColorComboBackRound = New vdColorComboBox.vdColorCombo()
        Me.VdColorComboAxis = New vdColorComboBox.vdColorCombo()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.NumericUpDownPickSize = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownGridDistance = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ButtonDefaultsEnv = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumericObjectSnapSize = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.NumericZoomSpeed = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CheckHighQuality = New System.Windows.Forms.CheckBox()
        Me.NumericCursorSize = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.NumericUpDownPickSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownGridDistance, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericObjectSnapSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericZoomSpeed, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericCursorSize, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(303, 220)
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
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Location = New System.Drawing.Point(12, 12)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(437, 200)
        Me.TabControl2.TabIndex = 24
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.VdColorComboOsnap)
        Me.TabPage6.Controls.Add(Me.ButtonDefaults)
        Me.TabPage6.Controls.Add(Me.VdColorComboGridLine)
        Me.TabPage6.Controls.Add(Me.VdColorComboBackRound)
        Me.TabPage6.Controls.Add(Me.VdColorComboAxis)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.Label4)
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Controls.Add(Me.Label8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 24)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(429, 172)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Colours"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'VdColorComboOsnap
        '
        Me.VdColorComboOsnap.ApplicationsMainForm = Nothing
        Me.VdColorComboOsnap.BackColor = System.Drawing.Color.Transparent
        Me.VdColorComboOsnap.BackgroundColor = System.Drawing.Color.White
        Me.VdColorComboOsnap.ColorDocument = Nothing
        Me.VdColorComboOsnap.ColorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdColorComboOsnap.Location = New System.Drawing.Point(120, 124)
        Me.VdColorComboOsnap.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VdColorComboOsnap.MaximumSize = New System.Drawing.Size(300, 21)
        Me.VdColorComboOsnap.MinimumSize = New System.Drawing.Size(160, 21)
        Me.VdColorComboOsnap.Name = "VdColorComboOsnap"
        Me.VdColorComboOsnap.ShowIconImage = True
        Me.VdColorComboOsnap.Size = New System.Drawing.Size(167, 21)
        Me.VdColorComboOsnap.TabIndex = 22
        Me.VdColorComboOsnap.TextColor = System.Drawing.Color.Black
        Me.VdColorComboOsnap.UserColor = Nothing
        '
        'ButtonDefaults
        '
        Me.ButtonDefaults.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonDefaults.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonDefaults.Location = New System.Drawing.Point(356, 145)
        Me.ButtonDefaults.Name = "ButtonDefaults"
        Me.ButtonDefaults.Size = New System.Drawing.Size(67, 23)
        Me.ButtonDefaults.TabIndex = 25
        Me.ButtonDefaults.Text = "Defaults"
        '
        'VdColorComboGridLine
        '
        Me.VdColorComboGridLine.ApplicationsMainForm = Nothing
        Me.VdColorComboGridLine.BackColor = System.Drawing.Color.Transparent
        Me.VdColorComboGridLine.BackgroundColor = System.Drawing.Color.White
        Me.VdColorComboGridLine.ColorDocument = Nothing
        Me.VdColorComboGridLine.ColorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdColorComboGridLine.Location = New System.Drawing.Point(120, 89)
        Me.VdColorComboGridLine.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VdColorComboGridLine.MaximumSize = New System.Drawing.Size(300, 21)
        Me.VdColorComboGridLine.MinimumSize = New System.Drawing.Size(160, 21)
        Me.VdColorComboGridLine.Name = "VdColorComboGridLine"
        Me.VdColorComboGridLine.ShowIconImage = True
        Me.VdColorComboGridLine.Size = New System.Drawing.Size(167, 21)
        Me.VdColorComboGridLine.TabIndex = 21
        Me.VdColorComboGridLine.TextColor = System.Drawing.Color.Black
        Me.VdColorComboGridLine.UserColor = Nothing
        '
        'VdColorComboBackRound
        '
        Me.VdColorComboBackRound.ApplicationsMainForm = Nothing
        Me.VdColorComboBackRound.BackColor = System.Drawing.Color.Transparent
        Me.VdColorComboBackRound.BackgroundColor = System.Drawing.Color.White
        Me.VdColorComboBackRound.ColorDocument = Nothing
        Me.VdColorComboBackRound.ColorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdColorComboBackRound.Location = New System.Drawing.Point(120, 54)
        Me.VdColorComboBackRound.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VdColorComboBackRound.MaximumSize = New System.Drawing.Size(300, 21)
        Me.VdColorComboBackRound.MinimumSize = New System.Drawing.Size(160, 21)
        Me.VdColorComboBackRound.Name = "VdColorComboBackRound"
        Me.VdColorComboBackRound.ShowIconImage = True
        Me.VdColorComboBackRound.Size = New System.Drawing.Size(167, 21)
        Me.VdColorComboBackRound.TabIndex = 20
        Me.VdColorComboBackRound.TextColor = System.Drawing.Color.Black
        Me.VdColorComboBackRound.UserColor = Nothing
        '
        'VdColorComboAxis
        '
        Me.VdColorComboAxis.ApplicationsMainForm = Nothing
        Me.VdColorComboAxis.BackColor = System.Drawing.Color.Transparent
        Me.VdColorComboAxis.BackgroundColor = System.Drawing.Color.White
        Me.VdColorComboAxis.ColorDocument = Nothing
        Me.VdColorComboAxis.ColorFont = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.VdColorComboAxis.Location = New System.Drawing.Point(120, 15)
        Me.VdColorComboAxis.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VdColorComboAxis.MaximumSize = New System.Drawing.Size(300, 21)
        Me.VdColorComboAxis.MinimumSize = New System.Drawing.Size(160, 21)
        Me.VdColorComboAxis.Name = "VdColorComboAxis"
        Me.VdColorComboAxis.ShowIconImage = True
        Me.VdColorComboAxis.Size = New System.Drawing.Size(167, 21)
        Me.VdColorComboAxis.TabIndex = 19
        Me.VdColorComboAxis.TextColor = System.Drawing.Color.Black
        Me.VdColorComboAxis.UserColor = Nothing
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(101, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Cursor axis colour"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 60)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(108, 15)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Background colour"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 15)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Grid line colour"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 130)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(107, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Object snap colour"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label2)
        Me.TabPage7.Controls.Add(Me.NumericUpDownPickSize)
        Me.TabPage7.Controls.Add(Me.NumericUpDownGridDistance)
        Me.TabPage7.Controls.Add(Me.Label1)
        Me.TabPage7.Controls.Add(Me.ButtonDefaultsEnv)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Controls.Add(Me.NumericObjectSnapSize)
        Me.TabPage7.Controls.Add(Me.Label3)
        Me.TabPage7.Controls.Add(Me.NumericZoomSpeed)
        Me.TabPage7.Controls.Add(Me.Label10)
        Me.TabPage7.Controls.Add(Me.CheckHighQuality)
        Me.TabPage7.Controls.Add(Me.NumericCursorSize)
        Me.TabPage7.Location = New System.Drawing.Point(4, 24)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(429, 172)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Environment"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 15)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Cross pick size"
        '
        'NumericUpDownPickSize
        '
        Me.NumericUpDownPickSize.Location = New System.Drawing.Point(118, 42)
        Me.NumericUpDownPickSize.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericUpDownPickSize.Name = "NumericUpDownPickSize"
        Me.NumericUpDownPickSize.Size = New System.Drawing.Size(65, 23)
        Me.NumericUpDownPickSize.TabIndex = 6
        Me.NumericUpDownPickSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownPickSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'NumericUpDownGridDistance
        '
        Me.NumericUpDownGridDistance.DecimalPlaces = 2
        Me.NumericUpDownGridDistance.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownGridDistance.Location = New System.Drawing.Point(118, 128)
        Me.NumericUpDownGridDistance.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownGridDistance.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownGridDistance.Name = "NumericUpDownGridDistance"
        Me.NumericUpDownGridDistance.Size = New System.Drawing.Size(65, 23)
        Me.NumericUpDownGridDistance.TabIndex = 30
        Me.NumericUpDownGridDistance.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericUpDownGridDistance.Value = New Decimal(New Integer() {1, 0, 0, 65536})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 15)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Grid distance (m)"
        '
        'ButtonDefaultsEnv
        '
        Me.ButtonDefaultsEnv.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.ButtonDefaultsEnv.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonDefaultsEnv.Location = New System.Drawing.Point(356, 145)
        Me.ButtonDefaultsEnv.Name = "ButtonDefaultsEnv"
        Me.ButtonDefaultsEnv.Size = New System.Drawing.Size(67, 23)
        Me.ButtonDefaultsEnv.TabIndex = 100
        Me.ButtonDefaultsEnv.Text = "Defaults"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 15)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Object snap size"
        '
        'NumericObjectSnapSize
        '
        Me.NumericObjectSnapSize.Location = New System.Drawing.Point(118, 70)
        Me.NumericObjectSnapSize.Maximum = New Decimal(New Integer() {50, 0, 0, 0})
        Me.NumericObjectSnapSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericObjectSnapSize.Name = "NumericObjectSnapSize"
        Me.NumericObjectSnapSize.Size = New System.Drawing.Size(65, 23)
        Me.NumericObjectSnapSize.TabIndex = 28
        Me.NumericObjectSnapSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericObjectSnapSize.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Cursor axis size"
        '
        'NumericZoomSpeed
        '
        Me.NumericZoomSpeed.DecimalPlaces = 2
        Me.NumericZoomSpeed.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericZoomSpeed.Location = New System.Drawing.Point(118, 99)
        Me.NumericZoomSpeed.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericZoomSpeed.Minimum = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericZoomSpeed.Name = "NumericZoomSpeed"
        Me.NumericZoomSpeed.Size = New System.Drawing.Size(65, 23)
        Me.NumericZoomSpeed.TabIndex = 29
        Me.NumericZoomSpeed.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericZoomSpeed.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 101)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(73, 15)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Zoom speed"
        '
        'CheckHighQuality
        '
        Me.CheckHighQuality.AutoSize = True
        Me.CheckHighQuality.Location = New System.Drawing.Point(332, 20)
        Me.CheckHighQuality.Name = "CheckHighQuality"
        Me.CheckHighQuality.Size = New System.Drawing.Size(91, 19)
        Me.CheckHighQuality.TabIndex = 14
        Me.CheckHighQuality.Text = "High quality"
        Me.CheckHighQuality.UseVisualStyleBackColor = True
        Me.CheckHighQuality.Visible = False
        '
        'NumericCursorSize
        '
        Me.NumericCursorSize.Location = New System.Drawing.Point(118, 12)
        Me.NumericCursorSize.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericCursorSize.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericCursorSize.Name = "NumericCursorSize"
        Me.NumericCursorSize.Size = New System.Drawing.Size(65, 23)
        Me.NumericCursorSize.TabIndex = 5
        Me.NumericCursorSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.NumericCursorSize.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'PaletteOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(461, 261)
        Me.Controls.Add(Me.TabControl2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaletteOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Palette Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.NumericUpDownPickSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownGridDistance, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericObjectSnapSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericZoomSpeed, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericCursorSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents TabControl2 As TabControl
    Friend WithEvents TabPage6 As TabPage
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents TabPage7 As TabPage
    Friend WithEvents Label13 As Label
    Friend WithEvents NumericObjectSnapSize As NumericUpDown
    Friend WithEvents Label3 As Label
    Friend WithEvents NumericZoomSpeed As NumericUpDown
    Friend WithEvents Label10 As Label
    Friend WithEvents CheckHighQuality As CheckBox
    Friend WithEvents NumericCursorSize As NumericUpDown
    Friend WithEvents VdColorComboOsnap As vdColorComboBox.vdColorCombo
    Friend WithEvents VdColorComboGridLine As vdColorComboBox.vdColorCombo
    Friend WithEvents VdColorComboBackRound As vdColorComboBox.vdColorCombo
    Friend WithEvents VdColorComboAxis As vdColorComboBox.vdColorCombo
    Friend WithEvents ButtonDefaults As Button
    Friend WithEvents ButtonDefaultsEnv As Button
    Friend WithEvents NumericUpDownGridDistance As NumericUpDown
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents NumericUpDownPickSize As NumericUpDown
End Class
