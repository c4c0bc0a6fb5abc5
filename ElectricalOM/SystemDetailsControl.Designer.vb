<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SystemDetailsControl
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
        Me.RadioButton50V = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton25V = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxInstallationType = New System.Windows.Forms.ComboBox()
        Me.TextBoxDescription = New ElectricalOMCommon.TextBoxEx()
        Me.GroupBoxDescription = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxAreaDescription = New ElectricalOMCommon.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.GroupBoxLevel = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.NumericUpDownLevel = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxDescription.SuspendLayout()
        Me.GroupBoxLevel.SuspendLayout()
        CType(Me.NumericUpDownLevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'RadioButton50V
        '
        Me.RadioButton50V.AutoSize = True
        Me.RadioButton50V.Checked = True
        Me.RadioButton50V.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton50V.Location = New System.Drawing.Point(12, 30)
        Me.RadioButton50V.Name = "RadioButton50V"
        Me.RadioButton50V.Size = New System.Drawing.Size(46, 19)
        Me.RadioButton50V.TabIndex = 1
        Me.RadioButton50V.TabStop = True
        Me.RadioButton50V.Text = "50 V"
        Me.RadioButton50V.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton25V)
        Me.GroupBox2.Controls.Add(Me.RadioButton50V)
        Me.GroupBox2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox2.Location = New System.Drawing.Point(9, 174)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 59)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Μέγιστη τάση επαφής"
        '
        'RadioButton25V
        '
        Me.RadioButton25V.AutoSize = True
        Me.RadioButton25V.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.RadioButton25V.Location = New System.Drawing.Point(92, 30)
        Me.RadioButton25V.Name = "RadioButton25V"
        Me.RadioButton25V.Size = New System.Drawing.Size(46, 19)
        Me.RadioButton25V.TabIndex = 2
        Me.RadioButton25V.TabStop = True
        Me.RadioButton25V.Text = "25 V"
        Me.RadioButton25V.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Location = New System.Drawing.Point(191, 174)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(391, 59)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Μέθοδος υπολογισμού ετεροχρονισμού"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(351, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(34, 23)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(6, 27)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(342, 23)
        Me.ComboBox1.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxInstallationType)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.GroupBox1.Location = New System.Drawing.Point(9, 93)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(573, 71)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Είδος υποστατικού/εγκατάστασης"
        '
        'ComboBoxInstallationType
        '
        Me.ComboBoxInstallationType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxInstallationType.FormattingEnabled = True
        Me.ComboBoxInstallationType.Location = New System.Drawing.Point(6, 30)
        Me.ComboBoxInstallationType.Name = "ComboBoxInstallationType"
        Me.ComboBoxInstallationType.Size = New System.Drawing.Size(561, 23)
        Me.ComboBoxInstallationType.TabIndex = 32
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxDescription.Location = New System.Drawing.Point(82, 21)
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.Size = New System.Drawing.Size(303, 23)
        Me.TextBoxDescription.TabIndex = 1
        '
        'GroupBoxDescription
        '
        Me.GroupBoxDescription.Controls.Add(Me.Label3)
        Me.GroupBoxDescription.Controls.Add(Me.TextBoxAreaDescription)
        Me.GroupBoxDescription.Controls.Add(Me.Label2)
        Me.GroupBoxDescription.Controls.Add(Me.Button4)
        Me.GroupBoxDescription.Controls.Add(Me.TextBoxDescription)
        Me.GroupBoxDescription.Location = New System.Drawing.Point(9, 3)
        Me.GroupBoxDescription.Name = "GroupBoxDescription"
        Me.GroupBoxDescription.Size = New System.Drawing.Size(432, 79)
        Me.GroupBoxDescription.TabIndex = 0
        Me.GroupBoxDescription.TabStop = False
        Me.GroupBoxDescription.Text = "Τοποθεσία / περιγραφή εγκατάστασης"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Περιγραφή"
        '
        'TextBoxAreaDescription
        '
        Me.TextBoxAreaDescription.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxAreaDescription.Location = New System.Drawing.Point(82, 49)
        Me.TextBoxAreaDescription.Name = "TextBoxAreaDescription"
        Me.TextBoxAreaDescription.Size = New System.Drawing.Size(303, 23)
        Me.TextBoxAreaDescription.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Τοποθεσία"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(391, 46)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(34, 23)
        Me.Button4.TabIndex = 2
        Me.Button4.Text = "..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBoxLevel
        '
        Me.GroupBoxLevel.Controls.Add(Me.Label1)
        Me.GroupBoxLevel.Controls.Add(Me.NumericUpDownLevel)
        Me.GroupBoxLevel.Location = New System.Drawing.Point(450, 3)
        Me.GroupBoxLevel.Name = "GroupBoxLevel"
        Me.GroupBoxLevel.Size = New System.Drawing.Size(132, 52)
        Me.GroupBoxLevel.TabIndex = 1
        Me.GroupBoxLevel.TabStop = False
        Me.GroupBoxLevel.Text = "Επίπεδο"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(109, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "m"
        '
        'NumericUpDownLevel
        '
        Me.NumericUpDownLevel.DecimalPlaces = 2
        Me.NumericUpDownLevel.Location = New System.Drawing.Point(19, 19)
        Me.NumericUpDownLevel.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.NumericUpDownLevel.Minimum = New Decimal(New Integer() {10000, 0, 0, -2147483648})
        Me.NumericUpDownLevel.Name = "NumericUpDownLevel"
        Me.NumericUpDownLevel.Size = New System.Drawing.Size(84, 23)
        Me.NumericUpDownLevel.TabIndex = 0
        Me.NumericUpDownLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SystemDetailsControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.GroupBoxLevel)
        Me.Controls.Add(Me.GroupBoxDescription)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "SystemDetailsControl"
        Me.Size = New System.Drawing.Size(589, 240)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBoxDescription.ResumeLayout(False)
        Me.GroupBoxDescription.PerformLayout()
        Me.GroupBoxLevel.ResumeLayout(False)
        Me.GroupBoxLevel.PerformLayout()
        CType(Me.NumericUpDownLevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents RadioButton50V As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton25V As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxDescription As ElectricalOMCommon.TextBoxEx
    Friend WithEvents GroupBoxDescription As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ComboBoxInstallationType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBoxLevel As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownLevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxAreaDescription As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
