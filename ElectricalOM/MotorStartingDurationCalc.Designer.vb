<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MotorStartingDurationCalc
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxNr = New ElectricalOMCommon.TextBoxEx()
        Me.TextBoxCs = New ElectricalOMCommon.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxCmax = New ElectricalOMCommon.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxJl = New ElectricalOMCommon.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxCl = New ElectricalOMCommon.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxJm = New ElectricalOMCommon.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxT = New ElectricalOMCommon.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ComboBoxSaved = New System.Windows.Forms.ComboBox()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonCalc = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(21, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Motor load type"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"General - Fans", "Lift", "Piston - Pump", "Flywheel"})
        Me.ComboBox1.Location = New System.Drawing.Point(153, 28)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(178, 21)
        Me.ComboBox1.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(21, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(94, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Rated speed (rpm)"
        '
        'TextBoxNr
        '
        Me.TextBoxNr.Location = New System.Drawing.Point(153, 28)
        Me.TextBoxNr.Name = "TextBoxNr"
        Me.TextBoxNr.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxNr.TabIndex = 3
        '
        'TextBoxCs
        '
        Me.TextBoxCs.Location = New System.Drawing.Point(153, 54)
        Me.TextBoxCs.Name = "TextBoxCs"
        Me.TextBoxCs.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxCs.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 57)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Inrush Torque (Nm)"
        '
        'TextBoxCmax
        '
        Me.TextBoxCmax.Location = New System.Drawing.Point(153, 80)
        Me.TextBoxCmax.Name = "TextBoxCmax"
        Me.TextBoxCmax.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxCmax.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(21, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Maximum Torque (Nm)"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxJl)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.TextBoxCl)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 114)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Mechanical Load Details"
        '
        'TextBoxJl
        '
        Me.TextBoxJl.Location = New System.Drawing.Point(153, 81)
        Me.TextBoxJl.Name = "TextBoxJl"
        Me.TextBoxJl.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxJl.TabIndex = 9
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Load Inertial (kg.m²)"
        '
        'TextBoxCl
        '
        Me.TextBoxCl.Location = New System.Drawing.Point(153, 55)
        Me.TextBoxCl.Name = "TextBoxCl"
        Me.TextBoxCl.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxCl.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(21, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 13)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Load Torque (Nm)"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxJm)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TextBoxCmax)
        Me.GroupBox2.Controls.Add(Me.TextBoxNr)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.TextBoxCs)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(30, 181)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(352, 143)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Motor details"
        '
        'TextBoxJm
        '
        Me.TextBoxJm.Location = New System.Drawing.Point(153, 106)
        Me.TextBoxJm.Name = "TextBoxJm"
        Me.TextBoxJm.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxJm.TabIndex = 11
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Motor Inertial (kg.m²)"
        '
        'TextBoxT
        '
        Me.TextBoxT.Location = New System.Drawing.Point(183, 352)
        Me.TextBoxT.Name = "TextBoxT"
        Me.TextBoxT.ReadOnly = True
        Me.TextBoxT.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxT.TabIndex = 13
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(27, 355)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(138, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Approximate starting time (s)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(27, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(36, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Profile"
        '
        'ComboBoxSaved
        '
        Me.ComboBoxSaved.FormattingEnabled = True
        Me.ComboBoxSaved.Items.AddRange(New Object() {"General - Fans", "Lift", "Piston - Pump", "Flywheel"})
        Me.ComboBoxSaved.Location = New System.Drawing.Point(69, 19)
        Me.ComboBoxSaved.Name = "ComboBoxSaved"
        Me.ComboBoxSaved.Size = New System.Drawing.Size(199, 21)
        Me.ComboBoxSaved.TabIndex = 15
        '
        'ButtonSave
        '
        Me.ButtonSave.Location = New System.Drawing.Point(274, 17)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(53, 23)
        Me.ButtonSave.TabIndex = 16
        Me.ButtonSave.Text = "Save"
        Me.ButtonSave.UseVisualStyleBackColor = True
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Location = New System.Drawing.Point(333, 17)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(53, 23)
        Me.ButtonDelete.TabIndex = 17
        Me.ButtonDelete.Text = "Delete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonCalc
        '
        Me.ButtonCalc.Location = New System.Drawing.Point(289, 350)
        Me.ButtonCalc.Name = "ButtonCalc"
        Me.ButtonCalc.Size = New System.Drawing.Size(53, 23)
        Me.ButtonCalc.TabIndex = 18
        Me.ButtonCalc.Text = "Calc"
        Me.ButtonCalc.UseVisualStyleBackColor = True
        '
        'MotorStartingDurationCalc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.Controls.Add(Me.ButtonCalc)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ComboBoxSaved)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxT)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Name = "MotorStartingDurationCalc"
        Me.Size = New System.Drawing.Size(401, 394)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBoxNr As ElectricalOMCommon.TextBoxEx
    Friend WithEvents TextBoxCs As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxCmax As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxJl As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxCl As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents TextBoxJm As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents TextBoxT As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents ComboBoxSaved As ComboBox
    Friend WithEvents ButtonSave As Button
    Friend WithEvents ButtonDelete As Button
    Friend WithEvents ButtonCalc As Button
End Class
