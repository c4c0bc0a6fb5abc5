<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BS7909_6kVA_Part2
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
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbFinalN = New System.Windows.Forms.RadioButton()
        Me.rbFinalY = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.rbVisualN = New System.Windows.Forms.RadioButton()
        Me.rbVisualY = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.rbSupplyN = New System.Windows.Forms.RadioButton()
        Me.rbSupplyY = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbPrN = New System.Windows.Forms.RadioButton()
        Me.rbPrY = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.rbRcdN = New System.Windows.Forms.RadioButton()
        Me.rbRcdY = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDeviations = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtOther = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbOther = New System.Windows.Forms.CheckBox()
        Me.cbMobile = New System.Windows.Forms.CheckBox()
        Me.cbCables = New System.Windows.Forms.CheckBox()
        Me.cbPortableEquipment = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.GroupBox5)
        Me.GroupControl1.Controls.Add(Me.GroupBox4)
        Me.GroupControl1.Controls.Add(Me.GroupBox3)
        Me.GroupControl1.Controls.Add(Me.GroupBox2)
        Me.GroupControl1.Controls.Add(Me.GroupBox1)
        Me.GroupControl1.Controls.Add(Me.txtDeviations)
        Me.GroupControl1.Controls.Add(Me.Label10)
        Me.GroupControl1.Controls.Add(Me.txtOther)
        Me.GroupControl1.Controls.Add(Me.Label8)
        Me.GroupControl1.Controls.Add(Me.cbOther)
        Me.GroupControl1.Controls.Add(Me.cbMobile)
        Me.GroupControl1.Controls.Add(Me.cbCables)
        Me.GroupControl1.Controls.Add(Me.cbPortableEquipment)
        Me.GroupControl1.Controls.Add(Me.Label1)
        Me.GroupControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupControl1.Location = New System.Drawing.Point(0, 0)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(916, 368)
        Me.GroupControl1.TabIndex = 0
        Me.GroupControl1.Text = "Part 2: System details and checks "
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbFinalN)
        Me.GroupBox5.Controls.Add(Me.rbFinalY)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 287)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(896, 36)
        Me.GroupBox5.TabIndex = 43
        Me.GroupBox5.TabStop = False
        '
        'rbFinalN
        '
        Me.rbFinalN.AutoSize = True
        Me.rbFinalN.Location = New System.Drawing.Point(815, 13)
        Me.rbFinalN.Name = "rbFinalN"
        Me.rbFinalN.Size = New System.Drawing.Size(38, 17)
        Me.rbFinalN.TabIndex = 41
        Me.rbFinalN.TabStop = True
        Me.rbFinalN.Text = "No"
        Me.rbFinalN.UseVisualStyleBackColor = True
        '
        'rbFinalY
        '
        Me.rbFinalY.AutoSize = True
        Me.rbFinalY.Location = New System.Drawing.Point(749, 13)
        Me.rbFinalY.Name = "rbFinalY"
        Me.rbFinalY.Size = New System.Drawing.Size(42, 17)
        Me.rbFinalY.TabIndex = 40
        Me.rbFinalY.TabStop = True
        Me.rbFinalY.Text = "Yes"
        Me.rbFinalY.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(-2, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(406, 13)
        Me.Label9.TabIndex = 39
        Me.Label9.Text = "10. Has a selection of final circuits been checked for polarity and earth continui" & _
    "ty?  "
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.rbVisualN)
        Me.GroupBox4.Controls.Add(Me.rbVisualY)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(3, 240)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(898, 41)
        Me.GroupBox4.TabIndex = 42
        Me.GroupBox4.TabStop = False
        '
        'rbVisualN
        '
        Me.rbVisualN.AutoSize = True
        Me.rbVisualN.Location = New System.Drawing.Point(816, 11)
        Me.rbVisualN.Name = "rbVisualN"
        Me.rbVisualN.Size = New System.Drawing.Size(38, 17)
        Me.rbVisualN.TabIndex = 39
        Me.rbVisualN.TabStop = True
        Me.rbVisualN.Text = "No"
        Me.rbVisualN.UseVisualStyleBackColor = True
        '
        'rbVisualY
        '
        Me.rbVisualY.AutoSize = True
        Me.rbVisualY.Location = New System.Drawing.Point(750, 11)
        Me.rbVisualY.Name = "rbVisualY"
        Me.rbVisualY.Size = New System.Drawing.Size(42, 17)
        Me.rbVisualY.TabIndex = 38
        Me.rbVisualY.TabStop = True
        Me.rbVisualY.Text = "Yes"
        Me.rbVisualY.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(711, 26)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "9. Has the visual inspection been carried out to check that equipment and cables " & _
    "are secure and safely positioned, connectors are fully mated and " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "nothing has been" & _
    " damaged during the fit-up? "
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.rbSupplyN)
        Me.GroupBox3.Controls.Add(Me.rbSupplyY)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Location = New System.Drawing.Point(5, 203)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(896, 31)
        Me.GroupBox3.TabIndex = 41
        Me.GroupBox3.TabStop = False
        '
        'rbSupplyN
        '
        Me.rbSupplyN.AutoSize = True
        Me.rbSupplyN.Location = New System.Drawing.Point(814, 7)
        Me.rbSupplyN.Name = "rbSupplyN"
        Me.rbSupplyN.Size = New System.Drawing.Size(38, 17)
        Me.rbSupplyN.TabIndex = 37
        Me.rbSupplyN.TabStop = True
        Me.rbSupplyN.Text = "No"
        Me.rbSupplyN.UseVisualStyleBackColor = True
        '
        'rbSupplyY
        '
        Me.rbSupplyY.AutoSize = True
        Me.rbSupplyY.Location = New System.Drawing.Point(748, 9)
        Me.rbSupplyY.Name = "rbSupplyY"
        Me.rbSupplyY.Size = New System.Drawing.Size(42, 17)
        Me.rbSupplyY.TabIndex = 36
        Me.rbSupplyY.TabStop = True
        Me.rbSupplyY.Text = "Yes"
        Me.rbSupplyY.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(-1, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(393, 13)
        Me.Label4.TabIndex = 35
        Me.Label4.Text = "8. Has the supply been checked to ensure correct polarity and earth continuity? "
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbPrN)
        Me.GroupBox2.Controls.Add(Me.rbPrY)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(4, 157)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(896, 40)
        Me.GroupBox2.TabIndex = 40
        Me.GroupBox2.TabStop = False
        '
        'rbPrN
        '
        Me.rbPrN.AutoSize = True
        Me.rbPrN.Location = New System.Drawing.Point(815, 9)
        Me.rbPrN.Name = "rbPrN"
        Me.rbPrN.Size = New System.Drawing.Size(38, 17)
        Me.rbPrN.TabIndex = 35
        Me.rbPrN.TabStop = True
        Me.rbPrN.Text = "No"
        Me.rbPrN.UseVisualStyleBackColor = True
        '
        'rbPrY
        '
        Me.rbPrY.AutoSize = True
        Me.rbPrY.Location = New System.Drawing.Point(749, 11)
        Me.rbPrY.Name = "rbPrY"
        Me.rbPrY.Size = New System.Drawing.Size(42, 17)
        Me.rbPrY.TabIndex = 34
        Me.rbPrY.TabStop = True
        Me.rbPrY.Text = "Yes"
        Me.rbPrY.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(612, 13)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "7. Are all final circuits protected by an RCD with an operating current (marked a" & _
    "s I∆n on the RCD itself) of 30 mA (or 0.03 A)? "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.rbRcdN)
        Me.GroupBox1.Controls.Add(Me.rbRcdY)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(4, 113)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(896, 38)
        Me.GroupBox1.TabIndex = 39
        Me.GroupBox1.TabStop = False
        '
        'rbRcdN
        '
        Me.rbRcdN.AutoSize = True
        Me.rbRcdN.Location = New System.Drawing.Point(815, 15)
        Me.rbRcdN.Name = "rbRcdN"
        Me.rbRcdN.Size = New System.Drawing.Size(38, 17)
        Me.rbRcdN.TabIndex = 33
        Me.rbRcdN.TabStop = True
        Me.rbRcdN.Text = "No"
        Me.rbRcdN.UseVisualStyleBackColor = True
        '
        'rbRcdY
        '
        Me.rbRcdY.AutoSize = True
        Me.rbRcdY.Location = New System.Drawing.Point(749, 15)
        Me.rbRcdY.Name = "rbRcdY"
        Me.rbRcdY.Size = New System.Drawing.Size(42, 17)
        Me.rbRcdY.TabIndex = 32
        Me.rbRcdY.TabStop = True
        Me.rbRcdY.Text = "Yes"
        Me.rbRcdY.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(366, 13)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "6. Have RCDs in distribution equipment been checked using the ‘T’ button? "
        '
        'txtDeviations
        '
        Me.txtDeviations.Location = New System.Drawing.Point(428, 336)
        Me.txtDeviations.Name = "txtDeviations"
        Me.txtDeviations.Size = New System.Drawing.Size(473, 21)
        Me.txtDeviations.TabIndex = 28
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 339)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(428, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "11. Specify any deviations from BS 7909 or the design, or other significant infor" & _
    "mation: "
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(428, 77)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(472, 21)
        Me.txtOther.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(343, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "(Describe):"
        '
        'cbOther
        '
        Me.cbOther.AutoSize = True
        Me.cbOther.Location = New System.Drawing.Point(276, 79)
        Me.cbOther.Name = "cbOther"
        Me.cbOther.Size = New System.Drawing.Size(54, 17)
        Me.cbOther.TabIndex = 4
        Me.cbOther.Text = "Other"
        Me.cbOther.UseVisualStyleBackColor = True
        '
        'cbMobile
        '
        Me.cbMobile.AutoSize = True
        Me.cbMobile.Location = New System.Drawing.Point(183, 79)
        Me.cbMobile.Name = "cbMobile"
        Me.cbMobile.Size = New System.Drawing.Size(82, 17)
        Me.cbMobile.TabIndex = 3
        Me.cbMobile.Text = "Mobile units"
        Me.cbMobile.UseVisualStyleBackColor = True
        '
        'cbCables
        '
        Me.cbCables.AutoSize = True
        Me.cbCables.Location = New System.Drawing.Point(119, 79)
        Me.cbCables.Name = "cbCables"
        Me.cbCables.Size = New System.Drawing.Size(58, 17)
        Me.cbCables.TabIndex = 2
        Me.cbCables.Text = "Cables"
        Me.cbCables.UseVisualStyleBackColor = True
        '
        'cbPortableEquipment
        '
        Me.cbPortableEquipment.AutoSize = True
        Me.cbPortableEquipment.Location = New System.Drawing.Point(3, 80)
        Me.cbPortableEquipment.Name = "cbPortableEquipment"
        Me.cbPortableEquipment.Size = New System.Drawing.Size(119, 17)
        Me.cbPortableEquipment.TabIndex = 1
        Me.cbPortableEquipment.Text = "Portable Equipment"
        Me.cbPortableEquipment.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(853, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "5. Has all the equipment supplied been checked to ensure it is within a valid tes" & _
    "t period? (Select appropriate boxes by double clicking on square and selecting ‘c" & _
    "hecked’) "
        '
        'BS7909_6kVA_Part2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupControl1)
        Me.Name = "BS7909_6kVA_Part2"
        Me.Size = New System.Drawing.Size(916, 368)
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents cbOther As CheckBox
    Friend WithEvents cbMobile As CheckBox
    Friend WithEvents cbCables As CheckBox
    Friend WithEvents cbPortableEquipment As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtOther As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtDeviations As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents rbPrN As RadioButton
    Friend WithEvents rbPrY As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents rbRcdN As RadioButton
    Friend WithEvents rbRcdY As RadioButton
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents rbFinalN As RadioButton
    Friend WithEvents rbFinalY As RadioButton
    Friend WithEvents Label9 As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents rbVisualN As RadioButton
    Friend WithEvents rbVisualY As RadioButton
    Friend WithEvents Label5 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents rbSupplyN As RadioButton
    Friend WithEvents rbSupplyY As RadioButton
    Friend WithEvents Label4 As Label
End Class
