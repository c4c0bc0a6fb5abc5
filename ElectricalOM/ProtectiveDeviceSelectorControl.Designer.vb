<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ProtectiveDeviceSelectorControl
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
        Me.ComboBoxPoles = New System.Windows.Forms.ComboBox()
        Me.Label254 = New System.Windows.Forms.Label()
        Me.TextBoxIr = New System.Windows.Forms.TextBox()
        Me.pdIn = New System.Windows.Forms.TextBox()
        Me.pdFamely = New System.Windows.Forms.TextBox()
        Me.pdType = New System.Windows.Forms.TextBox()
        Me.pdManuf = New System.Windows.Forms.TextBox()
        Me.pdBtnChange = New System.Windows.Forms.Button()
        Me.LabelIr = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CheckBoxCurrentLimiting = New System.Windows.Forms.CheckBox()
        Me.ComboBoxRCD_TYPE = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.NumericUpDownRCDAdjIn = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownRCDAdj_Sec = New System.Windows.Forms.NumericUpDown()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.NumericUpDownRCDAdjIDn = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Comboboxrcbotype = New ComboboxNoScroll()
        Me.LabelRCBOType = New System.Windows.Forms.Label()
        Me.Panel12.SuspendLayout()
        CType(Me.NumericUpDownRCDAdjIn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRCDAdj_Sec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownRCDAdjIDn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxPoles
        '
        Me.ComboBoxPoles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPoles.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxPoles.FormattingEnabled = True
        Me.ComboBoxPoles.Items.AddRange(New Object() {"1", "2"})
        Me.ComboBoxPoles.Location = New System.Drawing.Point(259, 84)
        Me.ComboBoxPoles.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxPoles.Name = "ComboBoxPoles"
        Me.ComboBoxPoles.Size = New System.Drawing.Size(58, 23)
        Me.ComboBoxPoles.TabIndex = 76
        '
        'Label254
        '
        Me.Label254.AutoSize = True
        Me.Label254.Location = New System.Drawing.Point(205, 85)
        Me.Label254.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label254.Name = "Label254"
        Me.Label254.Size = New System.Drawing.Size(39, 15)
        Me.Label254.TabIndex = 75
        Me.Label254.Text = "Πόλοι"
        '
        'TextBoxIr
        '
        Me.TextBoxIr.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxIr.Location = New System.Drawing.Point(111, 111)
        Me.TextBoxIr.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxIr.Name = "TextBoxIr"
        Me.TextBoxIr.ReadOnly = True
        Me.TextBoxIr.Size = New System.Drawing.Size(79, 23)
        Me.TextBoxIr.TabIndex = 67
        Me.TextBoxIr.TabStop = False
        Me.TextBoxIr.Visible = False
        '
        'pdIn
        '
        Me.pdIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pdIn.Location = New System.Drawing.Point(111, 83)
        Me.pdIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pdIn.Name = "pdIn"
        Me.pdIn.ReadOnly = True
        Me.pdIn.Size = New System.Drawing.Size(79, 23)
        Me.pdIn.TabIndex = 34
        Me.pdIn.TabStop = False
        '
        'pdFamely
        '
        Me.pdFamely.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pdFamely.Location = New System.Drawing.Point(111, 57)
        Me.pdFamely.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pdFamely.Name = "pdFamely"
        Me.pdFamely.ReadOnly = True
        Me.pdFamely.Size = New System.Drawing.Size(319, 23)
        Me.pdFamely.TabIndex = 33
        Me.pdFamely.TabStop = False
        '
        'pdType
        '
        Me.pdType.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pdType.Location = New System.Drawing.Point(111, 30)
        Me.pdType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pdType.Name = "pdType"
        Me.pdType.ReadOnly = True
        Me.pdType.Size = New System.Drawing.Size(319, 23)
        Me.pdType.TabIndex = 32
        Me.pdType.TabStop = False
        '
        'pdManuf
        '
        Me.pdManuf.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pdManuf.Location = New System.Drawing.Point(111, 3)
        Me.pdManuf.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pdManuf.Name = "pdManuf"
        Me.pdManuf.ReadOnly = True
        Me.pdManuf.Size = New System.Drawing.Size(319, 23)
        Me.pdManuf.TabIndex = 31
        Me.pdManuf.TabStop = False
        '
        'pdBtnChange
        '
        Me.pdBtnChange.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.pdBtnChange.Location = New System.Drawing.Point(354, 83)
        Me.pdBtnChange.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.pdBtnChange.Name = "pdBtnChange"
        Me.pdBtnChange.Size = New System.Drawing.Size(77, 27)
        Me.pdBtnChange.TabIndex = 30
        Me.pdBtnChange.TabStop = False
        Me.pdBtnChange.Text = "Αλλαγή..."
        Me.pdBtnChange.UseVisualStyleBackColor = True
        '
        'LabelIr
        '
        Me.LabelIr.Location = New System.Drawing.Point(6, 114)
        Me.LabelIr.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelIr.Name = "LabelIr"
        Me.LabelIr.Size = New System.Drawing.Size(102, 15)
        Me.LabelIr.TabIndex = 66
        Me.LabelIr.Text = "Ρύθμιση στα (A)"
        Me.LabelIr.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LabelIr.Visible = False
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(6, 57)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(52, 15)
        Me.Label32.TabIndex = 6
        Me.Label32.Text = "Συσκευή"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(4, 32)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(36, 15)
        Me.Label31.TabIndex = 5
        Me.Label31.Text = "Είδος"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(4, 7)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(92, 15)
        Me.Label30.TabIndex = 4
        Me.Label30.Text = "Κατασκευαστής"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'CheckBoxCurrentLimiting
        '
        Me.CheckBoxCurrentLimiting.Checked = True
        Me.CheckBoxCurrentLimiting.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCurrentLimiting.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCurrentLimiting.Location = New System.Drawing.Point(219, 112)
        Me.CheckBoxCurrentLimiting.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxCurrentLimiting.Name = "CheckBoxCurrentLimiting"
        Me.CheckBoxCurrentLimiting.Size = New System.Drawing.Size(211, 35)
        Me.CheckBoxCurrentLimiting.TabIndex = 77
        Me.CheckBoxCurrentLimiting.Text = "Περιορισμός ρεύματος" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "βλάβης (Back-up/Cascading)"
        Me.CheckBoxCurrentLimiting.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.CheckBoxCurrentLimiting.UseVisualStyleBackColor = True
        Me.CheckBoxCurrentLimiting.Visible = False
        '
        'ComboBoxRCD_TYPE
        '
        Me.ComboBoxRCD_TYPE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRCD_TYPE.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxRCD_TYPE.FormattingEnabled = True
        Me.ComboBoxRCD_TYPE.Items.AddRange(New Object() {"AC", "A", "B", "F", "B+"})
        Me.ComboBoxRCD_TYPE.Location = New System.Drawing.Point(259, 84)
        Me.ComboBoxRCD_TYPE.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxRCD_TYPE.Name = "ComboBoxRCD_TYPE"
        Me.ComboBoxRCD_TYPE.Size = New System.Drawing.Size(72, 23)
        Me.ComboBoxRCD_TYPE.TabIndex = 117
        Me.ComboBoxRCD_TYPE.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(205, 88)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 15)
        Me.Label4.TabIndex = 116
        Me.Label4.Text = "Class"
        Me.Label4.Visible = False
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.Label165)
        Me.Panel12.Controls.Add(Me.Label164)
        Me.Panel12.Controls.Add(Me.NumericUpDownRCDAdjIn)
        Me.Panel12.Controls.Add(Me.NumericUpDownRCDAdj_Sec)
        Me.Panel12.Controls.Add(Me.Label137)
        Me.Panel12.Controls.Add(Me.NumericUpDownRCDAdjIDn)
        Me.Panel12.Location = New System.Drawing.Point(9, 83)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(340, 55)
        Me.Panel12.TabIndex = 115
        Me.Panel12.Visible = False
        '
        'Label165
        '
        Me.Label165.AutoSize = True
        Me.Label165.Location = New System.Drawing.Point(216, 33)
        Me.Label165.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label165.Name = "Label165"
        Me.Label165.Size = New System.Drawing.Size(27, 15)
        Me.Label165.TabIndex = 45
        Me.Label165.Text = "t (s)"
        '
        'Label164
        '
        Me.Label164.AutoSize = True
        Me.Label164.Location = New System.Drawing.Point(26, 33)
        Me.Label164.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label164.Name = "Label164"
        Me.Label164.Size = New System.Drawing.Size(55, 15)
        Me.Label164.TabIndex = 44
        Me.Label164.Text = "IΔn (mA)"
        '
        'NumericUpDownRCDAdjIn
        '
        Me.NumericUpDownRCDAdjIn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRCDAdjIn.Location = New System.Drawing.Point(100, 3)
        Me.NumericUpDownRCDAdjIn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownRCDAdjIn.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownRCDAdjIn.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownRCDAdjIn.Name = "NumericUpDownRCDAdjIn"
        Me.NumericUpDownRCDAdjIn.Size = New System.Drawing.Size(74, 23)
        Me.NumericUpDownRCDAdjIn.TabIndex = 41
        Me.NumericUpDownRCDAdjIn.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownRCDAdj_Sec
        '
        Me.NumericUpDownRCDAdj_Sec.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRCDAdj_Sec.DecimalPlaces = 2
        Me.NumericUpDownRCDAdj_Sec.Increment = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownRCDAdj_Sec.Location = New System.Drawing.Point(252, 30)
        Me.NumericUpDownRCDAdj_Sec.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownRCDAdj_Sec.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownRCDAdj_Sec.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.NumericUpDownRCDAdj_Sec.Name = "NumericUpDownRCDAdj_Sec"
        Me.NumericUpDownRCDAdj_Sec.Size = New System.Drawing.Size(72, 23)
        Me.NumericUpDownRCDAdj_Sec.TabIndex = 40
        Me.NumericUpDownRCDAdj_Sec.Value = New Decimal(New Integer() {4, 0, 0, 131072})
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Location = New System.Drawing.Point(267, 31)
        Me.Label137.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(24, 15)
        Me.Label137.TabIndex = 39
        Me.Label137.Text = "sec"
        '
        'NumericUpDownRCDAdjIDn
        '
        Me.NumericUpDownRCDAdjIDn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumericUpDownRCDAdjIDn.Location = New System.Drawing.Point(100, 30)
        Me.NumericUpDownRCDAdjIDn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NumericUpDownRCDAdjIDn.Maximum = New Decimal(New Integer() {9000000, 0, 0, 0})
        Me.NumericUpDownRCDAdjIDn.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownRCDAdjIDn.Name = "NumericUpDownRCDAdjIDn"
        Me.NumericUpDownRCDAdjIDn.Size = New System.Drawing.Size(74, 23)
        Me.NumericUpDownRCDAdjIDn.TabIndex = 38
        Me.NumericUpDownRCDAdjIDn.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(9, 85)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(33, 15)
        Me.Label33.TabIndex = 118
        Me.Label33.Text = "In(A)"
        '
        'Comboboxrcbotype
        '
        Me.Comboboxrcbotype.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Comboboxrcbotype.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Comboboxrcbotype.FormattingEnabled = True
        Me.Comboboxrcbotype.Items.AddRange(New Object() {"AC", "A", "B", "F", "B+", "Bfq", "EV"})
        Me.Comboboxrcbotype.Location = New System.Drawing.Point(110, 110)
        Me.Comboboxrcbotype.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Comboboxrcbotype.Name = "Comboboxrcbotype"
        Me.Comboboxrcbotype.Size = New System.Drawing.Size(80, 23)
        Me.Comboboxrcbotype.TabIndex = 119
        '
        'LabelRCBOType
        '
        Me.LabelRCBOType.AutoSize = True
        Me.LabelRCBOType.Location = New System.Drawing.Point(34, 115)
        Me.LabelRCBOType.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelRCBOType.Name = "LabelRCBOType"
        Me.LabelRCBOType.Size = New System.Drawing.Size(60, 15)
        Me.LabelRCBOType.TabIndex = 120
        Me.LabelRCBOType.Text = "RCD Class"
        '
        'ProtectiveDeviceSelectorControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.Comboboxrcbotype)
        Me.Controls.Add(Me.LabelRCBOType)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.ComboBoxRCD_TYPE)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.ComboBoxPoles)
        Me.Controls.Add(Me.Label254)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.pdFamely)
        Me.Controls.Add(Me.pdType)
        Me.Controls.Add(Me.pdManuf)
        Me.Controls.Add(Me.LabelIr)
        Me.Controls.Add(Me.pdBtnChange)
        Me.Controls.Add(Me.pdIn)
        Me.Controls.Add(Me.TextBoxIr)
        Me.Controls.Add(Me.CheckBoxCurrentLimiting)
        Me.Controls.Add(Me.Panel12)
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Name = "ProtectiveDeviceSelectorControl"
        Me.Size = New System.Drawing.Size(438, 149)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        CType(Me.NumericUpDownRCDAdjIn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRCDAdj_Sec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownRCDAdjIDn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ComboBoxPoles As System.Windows.Forms.ComboBox
    Friend WithEvents Label254 As System.Windows.Forms.Label
    Friend WithEvents TextBoxIr As System.Windows.Forms.TextBox
    Friend WithEvents pdIn As System.Windows.Forms.TextBox
    Friend WithEvents pdFamely As System.Windows.Forms.TextBox
    Friend WithEvents pdType As System.Windows.Forms.TextBox
    Friend WithEvents pdManuf As System.Windows.Forms.TextBox
    Friend WithEvents pdBtnChange As System.Windows.Forms.Button
    Friend WithEvents LabelIr As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCurrentLimiting As System.Windows.Forms.CheckBox
    Friend WithEvents ComboBoxRCD_TYPE As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Label165 As System.Windows.Forms.Label
    Friend WithEvents Label164 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownRCDAdjIn As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownRCDAdj_Sec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label137 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownRCDAdjIDn As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Comboboxrcbotype As ComboboxNoScroll
    Friend WithEvents LabelRCBOType As System.Windows.Forms.Label
End Class
