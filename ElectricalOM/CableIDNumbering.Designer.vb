<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CableIDNumbering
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCableIDDB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWayDB = New System.Windows.Forms.CheckBox()
        Me.LabelSampleDB = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CheckBoxCDB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFDB = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxDBPrefix = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.CheckBoxCableIDFC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxWayFC = New System.Windows.Forms.CheckBox()
        Me.LabelSampleFC = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CheckBoxFC = New System.Windows.Forms.CheckBox()
        Me.CheckBoxFCDB = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxPrefFC = New ElectricalOMCommon.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CheckBoxEnableDB = New System.Windows.Forms.CheckBox()
        Me.CheckBoxEnableFC = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.NumericUpDownNoScrollFC = New ElectricalOM.NumericUpDownNoScroll()
        Me.NumericUpDownNoScrollDB = New ElectricalOM.NumericUpDownNoScroll()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.NumericUpDownNoScrollFC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownNoScrollDB, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(142, 472)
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Prefix"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxCableIDDB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxWayDB)
        Me.GroupBox1.Controls.Add(Me.LabelSampleDB)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.CheckBoxCDB)
        Me.GroupBox1.Controls.Add(Me.CheckBoxFDB)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxDBPrefix)
        Me.GroupBox1.Controls.Add(Me.NumericUpDownNoScrollDB)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(12, 74)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(408, 183)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Distribution Cable ID"
        '
        'CheckBoxCableIDDB
        '
        Me.CheckBoxCableIDDB.AutoSize = True
        Me.CheckBoxCableIDDB.Location = New System.Drawing.Point(17, 154)
        Me.CheckBoxCableIDDB.Name = "CheckBoxCableIDDB"
        Me.CheckBoxCableIDDB.Size = New System.Drawing.Size(133, 17)
        Me.CheckBoxCableIDDB.TabIndex = 8
        Me.CheckBoxCableIDDB.Text = "Include Cable ID prefix"
        Me.CheckBoxCableIDDB.UseVisualStyleBackColor = True
        '
        'CheckBoxWayDB
        '
        Me.CheckBoxWayDB.AutoSize = True
        Me.CheckBoxWayDB.Location = New System.Drawing.Point(17, 105)
        Me.CheckBoxWayDB.Name = "CheckBoxWayDB"
        Me.CheckBoxWayDB.Size = New System.Drawing.Size(101, 17)
        Me.CheckBoxWayDB.TabIndex = 6
        Me.CheckBoxWayDB.Text = "Include way no."
        Me.CheckBoxWayDB.UseVisualStyleBackColor = True
        '
        'LabelSampleDB
        '
        Me.LabelSampleDB.AutoSize = True
        Me.LabelSampleDB.Location = New System.Drawing.Point(234, 54)
        Me.LabelSampleDB.Name = "LabelSampleDB"
        Me.LabelSampleDB.Size = New System.Drawing.Size(83, 13)
        Me.LabelSampleDB.TabIndex = 8
        Me.LabelSampleDB.Text = "DB1/DB2/c-d-1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(234, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(42, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Sample"
        '
        'CheckBoxCDB
        '
        Me.CheckBoxCDB.AutoSize = True
        Me.CheckBoxCDB.Location = New System.Drawing.Point(17, 130)
        Me.CheckBoxCDB.Name = "CheckBoxCDB"
        Me.CheckBoxCDB.Size = New System.Drawing.Size(120, 17)
        Me.CheckBoxCDB.TabIndex = 7
        Me.CheckBoxCDB.Text = "Include circuit prefix"
        Me.CheckBoxCDB.UseVisualStyleBackColor = True
        '
        'CheckBoxFDB
        '
        Me.CheckBoxFDB.AutoSize = True
        Me.CheckBoxFDB.Location = New System.Drawing.Point(17, 82)
        Me.CheckBoxFDB.Name = "CheckBoxFDB"
        Me.CheckBoxFDB.Size = New System.Drawing.Size(153, 17)
        Me.CheckBoxFDB.TabIndex = 5
        Me.CheckBoxFDB.Text = "Include feeder circuit prefix"
        Me.CheckBoxFDB.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Start count"
        '
        'TextBoxDBPrefix
        '
        Me.TextBoxDBPrefix.Location = New System.Drawing.Point(82, 28)
        Me.TextBoxDBPrefix.Name = "TextBoxDBPrefix"
        Me.TextBoxDBPrefix.Size = New System.Drawing.Size(67, 20)
        Me.TextBoxDBPrefix.TabIndex = 2
        Me.TextBoxDBPrefix.Text = "c-d-"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.CheckBoxCableIDFC)
        Me.GroupBox2.Controls.Add(Me.CheckBoxWayFC)
        Me.GroupBox2.Controls.Add(Me.LabelSampleFC)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.CheckBoxFC)
        Me.GroupBox2.Controls.Add(Me.CheckBoxFCDB)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.TextBoxPrefFC)
        Me.GroupBox2.Controls.Add(Me.NumericUpDownNoScrollFC)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Enabled = False
        Me.GroupBox2.Location = New System.Drawing.Point(12, 277)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 174)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Final Circuit Cable ID"
        '
        'CheckBoxCableIDFC
        '
        Me.CheckBoxCableIDFC.AutoSize = True
        Me.CheckBoxCableIDFC.Location = New System.Drawing.Point(17, 148)
        Me.CheckBoxCableIDFC.Name = "CheckBoxCableIDFC"
        Me.CheckBoxCableIDFC.Size = New System.Drawing.Size(133, 17)
        Me.CheckBoxCableIDFC.TabIndex = 10
        Me.CheckBoxCableIDFC.Text = "Include Cable ID prefix"
        Me.CheckBoxCableIDFC.UseVisualStyleBackColor = True
        '
        'CheckBoxWayFC
        '
        Me.CheckBoxWayFC.AutoSize = True
        Me.CheckBoxWayFC.Location = New System.Drawing.Point(17, 102)
        Me.CheckBoxWayFC.Name = "CheckBoxWayFC"
        Me.CheckBoxWayFC.Size = New System.Drawing.Size(101, 17)
        Me.CheckBoxWayFC.TabIndex = 6
        Me.CheckBoxWayFC.Text = "Include way no."
        Me.CheckBoxWayFC.UseVisualStyleBackColor = True
        '
        'LabelSampleFC
        '
        Me.LabelSampleFC.AutoSize = True
        Me.LabelSampleFC.Location = New System.Drawing.Point(234, 54)
        Me.LabelSampleFC.Name = "LabelSampleFC"
        Me.LabelSampleFC.Size = New System.Drawing.Size(78, 13)
        Me.LabelSampleFC.TabIndex = 8
        Me.LabelSampleFC.Text = "DB1/FC1/c-f-1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(234, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Sample"
        '
        'CheckBoxFC
        '
        Me.CheckBoxFC.AutoSize = True
        Me.CheckBoxFC.Location = New System.Drawing.Point(17, 125)
        Me.CheckBoxFC.Name = "CheckBoxFC"
        Me.CheckBoxFC.Size = New System.Drawing.Size(120, 17)
        Me.CheckBoxFC.TabIndex = 7
        Me.CheckBoxFC.Text = "Include circuit prefix"
        Me.CheckBoxFC.UseVisualStyleBackColor = True
        '
        'CheckBoxFCDB
        '
        Me.CheckBoxFCDB.AutoSize = True
        Me.CheckBoxFCDB.Location = New System.Drawing.Point(17, 80)
        Me.CheckBoxFCDB.Name = "CheckBoxFCDB"
        Me.CheckBoxFCDB.Size = New System.Drawing.Size(153, 17)
        Me.CheckBoxFCDB.TabIndex = 5
        Me.CheckBoxFCDB.Text = "Include feeder circuit prefix"
        Me.CheckBoxFCDB.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Start count"
        '
        'TextBoxPrefFC
        '
        Me.TextBoxPrefFC.Location = New System.Drawing.Point(82, 28)
        Me.TextBoxPrefFC.Name = "TextBoxPrefFC"
        Me.TextBoxPrefFC.Size = New System.Drawing.Size(67, 20)
        Me.TextBoxPrefFC.TabIndex = 2
        Me.TextBoxPrefFC.Text = "c-f-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Prefix"
        '
        'CheckBoxEnableDB
        '
        Me.CheckBoxEnableDB.AutoSize = True
        Me.CheckBoxEnableDB.Location = New System.Drawing.Point(323, 72)
        Me.CheckBoxEnableDB.Name = "CheckBoxEnableDB"
        Me.CheckBoxEnableDB.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxEnableDB.TabIndex = 6
        Me.CheckBoxEnableDB.Text = "Enable"
        Me.CheckBoxEnableDB.UseVisualStyleBackColor = True
        '
        'CheckBoxEnableFC
        '
        Me.CheckBoxEnableFC.AutoSize = True
        Me.CheckBoxEnableFC.Location = New System.Drawing.Point(320, 276)
        Me.CheckBoxEnableFC.Name = "CheckBoxEnableFC"
        Me.CheckBoxEnableFC.Size = New System.Drawing.Size(59, 17)
        Me.CheckBoxEnableFC.TabIndex = 7
        Me.CheckBoxEnableFC.Text = "Enable"
        Me.CheckBoxEnableFC.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(408, 51)
        Me.GroupBox3.TabIndex = 8
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Numbering option between distribution and final circuits"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(246, 24)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(52, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "Same"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(81, 24)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(68, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Separate"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'NumericUpDownNoScrollFC
        '
        Me.NumericUpDownNoScrollFC.Location = New System.Drawing.Point(82, 54)
        Me.NumericUpDownNoScrollFC.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.NumericUpDownNoScrollFC.Name = "NumericUpDownNoScrollFC"
        Me.NumericUpDownNoScrollFC.Size = New System.Drawing.Size(67, 20)
        Me.NumericUpDownNoScrollFC.TabIndex = 3
        Me.NumericUpDownNoScrollFC.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownNoScrollDB
        '
        Me.NumericUpDownNoScrollDB.Location = New System.Drawing.Point(82, 54)
        Me.NumericUpDownNoScrollDB.Maximum = New Decimal(New Integer() {100000000, 0, 0, 0})
        Me.NumericUpDownNoScrollDB.Name = "NumericUpDownNoScrollDB"
        Me.NumericUpDownNoScrollDB.Size = New System.Drawing.Size(67, 20)
        Me.NumericUpDownNoScrollDB.TabIndex = 3
        Me.NumericUpDownNoScrollDB.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CableIDNumbering
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(435, 513)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.CheckBoxEnableFC)
        Me.Controls.Add(Me.CheckBoxEnableDB)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CableIDNumbering"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Auto Cable ID numbering"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.NumericUpDownNoScrollFC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownNoScrollDB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxDBPrefix As ElectricalOMCommon.TextBoxEx
    Friend WithEvents NumericUpDownNoScrollDB As ElectricalOM.NumericUpDownNoScroll
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSampleDB As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCDB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFDB As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSampleFC As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxFC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFCDB As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPrefFC As ElectricalOMCommon.TextBoxEx
    Friend WithEvents NumericUpDownNoScrollFC As ElectricalOM.NumericUpDownNoScroll
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCableIDFC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWayFC As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCableIDDB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWayDB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEnableDB As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxEnableFC As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton

End Class
