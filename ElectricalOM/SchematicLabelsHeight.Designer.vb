<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SchematicLabelsHeight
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CheckBoxUseSymbols = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxdb = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSupply = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCable = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.NumericUpDownCables = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownSources = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownDBs = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownFC = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownSymbols = New ElectricalOM.NumericUpDownNoScroll()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownCables, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownSources, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownDBs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownFC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownSymbols, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(144, 308)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 12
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
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 154)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(106, 13)
        Me.Label13.TabIndex = 107
        Me.Label13.Text = "Περιγραφή αγωγών"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 123)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 13)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Περιγραφή πηγών"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(176, 13)
        Me.Label11.TabIndex = 99
        Me.Label11.Text = "Περιγραφή κυκλωμάτων διανομής"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 66)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(169, 13)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Περιγραφή τελικών κυκλωμάτων"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 39)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(178, 13)
        Me.Label6.TabIndex = 91
        Me.Label6.Text = "Περιγραφή σε συσκευές/σύμβολα"
        '
        'CheckBoxUseSymbols
        '
        Me.CheckBoxUseSymbols.AutoSize = True
        Me.CheckBoxUseSymbols.Location = New System.Drawing.Point(258, 39)
        Me.CheckBoxUseSymbols.Name = "CheckBoxUseSymbols"
        Me.CheckBoxUseSymbols.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxUseSymbols.TabIndex = 2
        Me.CheckBoxUseSymbols.Text = "Χρήση"
        Me.CheckBoxUseSymbols.UseVisualStyleBackColor = True
        '
        'CheckBoxFC
        '
        Me.CheckBoxFC.AutoSize = True
        Me.CheckBoxFC.Location = New System.Drawing.Point(258, 66)
        Me.CheckBoxFC.Name = "CheckBoxFC"
        Me.CheckBoxFC.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxFC.TabIndex = 4
        Me.CheckBoxFC.Text = "Χρήση"
        Me.CheckBoxFC.UseVisualStyleBackColor = True
        '
        'CheckBoxdb
        '
        Me.CheckBoxdb.AutoSize = True
        Me.CheckBoxdb.Location = New System.Drawing.Point(258, 95)
        Me.CheckBoxdb.Name = "CheckBoxdb"
        Me.CheckBoxdb.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxdb.TabIndex = 6
        Me.CheckBoxdb.Text = "Χρήση"
        Me.CheckBoxdb.UseVisualStyleBackColor = True
        '
        'CheckBoxSupply
        '
        Me.CheckBoxSupply.AutoSize = True
        Me.CheckBoxSupply.Location = New System.Drawing.Point(258, 122)
        Me.CheckBoxSupply.Name = "CheckBoxSupply"
        Me.CheckBoxSupply.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxSupply.TabIndex = 8
        Me.CheckBoxSupply.Text = "Χρήση"
        Me.CheckBoxSupply.UseVisualStyleBackColor = True
        '
        'CheckBoxCable
        '
        Me.CheckBoxCable.AutoSize = True
        Me.CheckBoxCable.Location = New System.Drawing.Point(258, 154)
        Me.CheckBoxCable.Name = "CheckBoxCable"
        Me.CheckBoxCable.Size = New System.Drawing.Size(58, 17)
        Me.CheckBoxCable.TabIndex = 10
        Me.CheckBoxCable.Text = "Χρήση"
        Me.CheckBoxCable.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 195)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 103)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Εφαρμογή"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(34, 51)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(173, 17)
        Me.RadioButton2.TabIndex = 2
        Me.RadioButton2.Text = "Στοιχεία στην ενεργή σελίδα"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(34, 74)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(192, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "Μόνο στα επιλεγμένα κυκλώματα"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Checked = True
        Me.RadioButton3.Location = New System.Drawing.Point(34, 27)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(171, 17)
        Me.RadioButton3.TabIndex = 1
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "Στοιχεία σε όλες τις σελίδες"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(362, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 108
        Me.Label1.Text = "2.0 mm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(362, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 109
        Me.Label2.Text = "2.0 mm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(362, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 110
        Me.Label3.Text = "2.0 mm"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(362, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "2.0 mm"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(362, 154)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 112
        Me.Label5.Text = "2.0 mm"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(351, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 113
        Me.Label8.Text = "Print size:"
        '
        'PictureBox1
        '
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Image = My.Resources.Resources.Info_16x16
        Me.PictureBox1.Location = New System.Drawing.Point(406, 14)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(21, 19)
        Me.PictureBox1.TabIndex = 114
        Me.PictureBox1.TabStop = False
        '
        'NumericUpDownCables
        '
        Me.NumericUpDownCables.DecimalPlaces = 2
        Me.NumericUpDownCables.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownCables.Location = New System.Drawing.Point(192, 152)
        Me.NumericUpDownCables.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownCables.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownCables.Name = "NumericUpDownCables"
        Me.NumericUpDownCables.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownCables.TabIndex = 9
        Me.NumericUpDownCables.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumericUpDownSources
        '
        Me.NumericUpDownSources.DecimalPlaces = 2
        Me.NumericUpDownSources.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownSources.Location = New System.Drawing.Point(192, 121)
        Me.NumericUpDownSources.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownSources.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownSources.Name = "NumericUpDownSources"
        Me.NumericUpDownSources.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownSources.TabIndex = 7
        Me.NumericUpDownSources.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumericUpDownDBs
        '
        Me.NumericUpDownDBs.DecimalPlaces = 2
        Me.NumericUpDownDBs.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownDBs.Location = New System.Drawing.Point(192, 92)
        Me.NumericUpDownDBs.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownDBs.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownDBs.Name = "NumericUpDownDBs"
        Me.NumericUpDownDBs.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownDBs.TabIndex = 5
        Me.NumericUpDownDBs.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumericUpDownFC
        '
        Me.NumericUpDownFC.DecimalPlaces = 2
        Me.NumericUpDownFC.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownFC.Location = New System.Drawing.Point(192, 64)
        Me.NumericUpDownFC.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownFC.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownFC.Name = "NumericUpDownFC"
        Me.NumericUpDownFC.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownFC.TabIndex = 3
        Me.NumericUpDownFC.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'NumericUpDownSymbols
        '
        Me.NumericUpDownSymbols.DecimalPlaces = 2
        Me.NumericUpDownSymbols.Increment = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownSymbols.Location = New System.Drawing.Point(192, 37)
        Me.NumericUpDownSymbols.Maximum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.NumericUpDownSymbols.Minimum = New Decimal(New Integer() {5, 0, 0, 131072})
        Me.NumericUpDownSymbols.Name = "NumericUpDownSymbols"
        Me.NumericUpDownSymbols.Size = New System.Drawing.Size(57, 20)
        Me.NumericUpDownSymbols.TabIndex = 1
        Me.NumericUpDownSymbols.Value = New Decimal(New Integer() {5, 0, 0, 65536})
        '
        'SchematicLabelsHeight
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(434, 352)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBoxCable)
        Me.Controls.Add(Me.CheckBoxSupply)
        Me.Controls.Add(Me.CheckBoxdb)
        Me.Controls.Add(Me.CheckBoxFC)
        Me.Controls.Add(Me.CheckBoxUseSymbols)
        Me.Controls.Add(Me.NumericUpDownCables)
        Me.Controls.Add(Me.NumericUpDownSources)
        Me.Controls.Add(Me.NumericUpDownDBs)
        Me.Controls.Add(Me.NumericUpDownFC)
        Me.Controls.Add(Me.NumericUpDownSymbols)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SchematicLabelsHeight"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Μέγεθος γραμμάτων"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownCables, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownSources, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownDBs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownFC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownSymbols, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownSymbols As NumericUpDownNoScroll
    Friend WithEvents NumericUpDownFC As NumericUpDownNoScroll
    Friend WithEvents NumericUpDownDBs As NumericUpDownNoScroll
    Friend WithEvents NumericUpDownSources As NumericUpDownNoScroll
    Friend WithEvents NumericUpDownCables As NumericUpDownNoScroll
    Friend WithEvents CheckBoxUseSymbols As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxdb As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSupply As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCable As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
