<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ArcFlashDC_StrokeMethod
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ArcFlashDC_StrokeMethod))
    Me.GroupBox3 = New System.Windows.Forms.GroupBox()
    Me.PictureBox4 = New System.Windows.Forms.PictureBox()
    Me.TextBoxExMaxReactionTime = New ElectricalOMCommon.TextBoxEx()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.TextBoxExD = New ElectricalOMCommon.TextBoxEx()
    Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
    Me.GroupBoxSize = New System.Windows.Forms.GroupBox()
    Me.TextBoxExG = New ElectricalOMCommon.TextBoxEx()
    Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
    Me.PictureBox1 = New System.Windows.Forms.PictureBox()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.ComboBoxEnclosureType = New System.Windows.Forms.ComboBox()
    Me.GroupBox5 = New System.Windows.Forms.GroupBox()
    Me.TextBoxIarc = New ElectricalOMCommon.TextBoxEx()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.CheckBoxShowEnergy = New System.Windows.Forms.CheckBox()
    Me.Label13 = New System.Windows.Forms.Label()
    Me.TextBoxWorstCal = New ElectricalOMCommon.TextBoxEx()
    Me.Label12 = New System.Windows.Forms.Label()
    Me.TextBoxExCB = New ElectricalOMCommon.TextBoxEx()
    Me.PictureBox2 = New System.Windows.Forms.PictureBox()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.TextBoxLevel = New ElectricalOMCommon.TextBoxEx()
    Me.Label11 = New System.Windows.Forms.Label()
    Me.GroupBox3.SuspendLayout()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBoxSize.SuspendLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.GroupBox5.SuspendLayout()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'GroupBox3
    '
    Me.GroupBox3.Controls.Add(Me.PictureBox4)
    Me.GroupBox3.Controls.Add(Me.TextBoxExMaxReactionTime)
    Me.GroupBox3.Controls.Add(Me.Label10)
    Me.GroupBox3.Controls.Add(Me.TextBoxExD)
    Me.GroupBox3.Controls.Add(Me.LinkLabel1)
    Me.GroupBox3.Location = New System.Drawing.Point(31, 115)
    Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBox3.Name = "GroupBox3"
    Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBox3.Size = New System.Drawing.Size(358, 99)
    Me.GroupBox3.TabIndex = 3
    Me.GroupBox3.TabStop = False
    Me.GroupBox3.Text = "Arc Flash Study Details"
    '
    'PictureBox4
    '
    Me.PictureBox4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.PictureBox4.Cursor = System.Windows.Forms.Cursors.Hand
    Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
    Me.PictureBox4.Location = New System.Drawing.Point(280, 62)
    Me.PictureBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PictureBox4.Name = "PictureBox4"
    Me.PictureBox4.Size = New System.Drawing.Size(23, 23)
    Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox4.TabIndex = 104
    Me.PictureBox4.TabStop = False
    '
    'TextBoxExMaxReactionTime
    '
    Me.TextBoxExMaxReactionTime.Location = New System.Drawing.Point(226, 62)
    Me.TextBoxExMaxReactionTime.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxExMaxReactionTime.Name = "TextBoxExMaxReactionTime"
    Me.TextBoxExMaxReactionTime.Size = New System.Drawing.Size(46, 23)
    Me.TextBoxExMaxReactionTime.TabIndex = 2
    Me.TextBoxExMaxReactionTime.Text = "2"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(9, 66)
    Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(168, 15)
    Me.Label10.TabIndex = 103
    Me.Label10.Text = "Person's max. reaction time (s)"
    '
    'TextBoxExD
    '
    Me.TextBoxExD.Location = New System.Drawing.Point(226, 30)
    Me.TextBoxExD.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxExD.Name = "TextBoxExD"
    Me.TextBoxExD.Size = New System.Drawing.Size(46, 23)
    Me.TextBoxExD.TabIndex = 1
    Me.TextBoxExD.Text = "910"
    '
    'LinkLabel1
    '
    Me.LinkLabel1.AutoSize = True
    Me.LinkLabel1.Location = New System.Drawing.Point(9, 33)
    Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.LinkLabel1.Name = "LinkLabel1"
    Me.LinkLabel1.Size = New System.Drawing.Size(177, 15)
    Me.LinkLabel1.TabIndex = 105
    Me.LinkLabel1.TabStop = True
    Me.LinkLabel1.Text = "Person's working distance (mm)"
    '
    'GroupBoxSize
    '
    Me.GroupBoxSize.Controls.Add(Me.TextBoxExG)
    Me.GroupBoxSize.Controls.Add(Me.LinkLabel2)
    Me.GroupBoxSize.Controls.Add(Me.PictureBox1)
    Me.GroupBoxSize.Controls.Add(Me.Label7)
    Me.GroupBoxSize.Controls.Add(Me.ComboBoxEnclosureType)
    Me.GroupBoxSize.Location = New System.Drawing.Point(31, 15)
    Me.GroupBoxSize.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBoxSize.Name = "GroupBoxSize"
    Me.GroupBoxSize.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBoxSize.Size = New System.Drawing.Size(358, 90)
    Me.GroupBoxSize.TabIndex = 4
    Me.GroupBoxSize.TabStop = False
    Me.GroupBoxSize.Text = "Equipment details"
    '
    'TextBoxExG
    '
    Me.TextBoxExG.Location = New System.Drawing.Point(200, 52)
    Me.TextBoxExG.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxExG.Name = "TextBoxExG"
    Me.TextBoxExG.Size = New System.Drawing.Size(72, 23)
    Me.TextBoxExG.TabIndex = 104
    Me.TextBoxExG.Text = "32"
    '
    'LinkLabel2
    '
    Me.LinkLabel2.AutoSize = True
    Me.LinkLabel2.Location = New System.Drawing.Point(10, 55)
    Me.LinkLabel2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.LinkLabel2.Name = "LinkLabel2"
    Me.LinkLabel2.Size = New System.Drawing.Size(172, 15)
    Me.LinkLabel2.TabIndex = 105
    Me.LinkLabel2.TabStop = True
    Me.LinkLabel2.Text = "Gap between conductors (mm)"
    '
    'PictureBox1
    '
    Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(281, 22)
    Me.PictureBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(23, 23)
    Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox1.TabIndex = 103
    Me.PictureBox1.TabStop = False
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(10, 26)
    Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(32, 15)
    Me.Label7.TabIndex = 101
    Me.Label7.Text = "Type"
    '
    'ComboBoxEnclosureType
    '
    Me.ComboBoxEnclosureType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboBoxEnclosureType.FormattingEnabled = True
    Me.ComboBoxEnclosureType.Items.AddRange(New Object() {"Panelboard", "LV Switchgear", "MV Switchgear", "Open air (no enclosure)"})
    Me.ComboBoxEnclosureType.Location = New System.Drawing.Point(53, 22)
    Me.ComboBoxEnclosureType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.ComboBoxEnclosureType.Name = "ComboBoxEnclosureType"
    Me.ComboBoxEnclosureType.Size = New System.Drawing.Size(219, 23)
    Me.ComboBoxEnclosureType.TabIndex = 100
    '
    'GroupBox5
    '
    Me.GroupBox5.Controls.Add(Me.TextBoxIarc)
    Me.GroupBox5.Controls.Add(Me.Label1)
    Me.GroupBox5.Controls.Add(Me.CheckBoxShowEnergy)
    Me.GroupBox5.Controls.Add(Me.Label13)
    Me.GroupBox5.Controls.Add(Me.TextBoxWorstCal)
    Me.GroupBox5.Controls.Add(Me.Label12)
    Me.GroupBox5.Controls.Add(Me.TextBoxExCB)
    Me.GroupBox5.Controls.Add(Me.PictureBox2)
    Me.GroupBox5.Controls.Add(Me.Label9)
    Me.GroupBox5.Controls.Add(Me.TextBoxLevel)
    Me.GroupBox5.Controls.Add(Me.Label11)
    Me.GroupBox5.Location = New System.Drawing.Point(31, 230)
    Me.GroupBox5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBox5.Name = "GroupBox5"
    Me.GroupBox5.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.GroupBox5.Size = New System.Drawing.Size(358, 172)
    Me.GroupBox5.TabIndex = 105
    Me.GroupBox5.TabStop = False
    Me.GroupBox5.Text = "Results"
    '
    'TextBoxIarc
    '
    Me.TextBoxIarc.Location = New System.Drawing.Point(281, 18)
    Me.TextBoxIarc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxIarc.Name = "TextBoxIarc"
    Me.TextBoxIarc.ReadOnly = True
    Me.TextBoxIarc.Size = New System.Drawing.Size(69, 23)
    Me.TextBoxIarc.TabIndex = 112
    Me.TextBoxIarc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(9, 21)
    Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(108, 15)
    Me.Label1.TabIndex = 113
    Me.Label1.Text = "Arcing current (kA)"
    '
    'CheckBoxShowEnergy
    '
    Me.CheckBoxShowEnergy.AutoSize = True
    Me.CheckBoxShowEnergy.Location = New System.Drawing.Point(150, 146)
    Me.CheckBoxShowEnergy.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.CheckBoxShowEnergy.Name = "CheckBoxShowEnergy"
    Me.CheckBoxShowEnergy.Size = New System.Drawing.Size(100, 19)
    Me.CheckBoxShowEnergy.TabIndex = 111
    Me.CheckBoxShowEnergy.Text = "Show on label"
    Me.CheckBoxShowEnergy.UseVisualStyleBackColor = True
    '
    'Label13
    '
    Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.Label13.Location = New System.Drawing.Point(7, 102)
    Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(345, 2)
    Me.Label13.TabIndex = 107
    Me.Label13.Text = " "
    '
    'TextBoxWorstCal
    '
    Me.TextBoxWorstCal.Location = New System.Drawing.Point(281, 74)
    Me.TextBoxWorstCal.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxWorstCal.Name = "TextBoxWorstCal"
    Me.TextBoxWorstCal.ReadOnly = True
    Me.TextBoxWorstCal.Size = New System.Drawing.Size(69, 23)
    Me.TextBoxWorstCal.TabIndex = 105
    Me.TextBoxWorstCal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(8, 82)
    Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(141, 15)
    Me.Label12.TabIndex = 106
    Me.Label12.Text = "Incident Energy (cal/cm²)"
    '
    'TextBoxExCB
    '
    Me.TextBoxExCB.Location = New System.Drawing.Point(280, 46)
    Me.TextBoxExCB.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxExCB.Name = "TextBoxExCB"
    Me.TextBoxExCB.ReadOnly = True
    Me.TextBoxExCB.Size = New System.Drawing.Size(69, 23)
    Me.TextBoxExCB.TabIndex = 2
    Me.TextBoxExCB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'PictureBox2
    '
    Me.PictureBox2.Anchor = System.Windows.Forms.AnchorStyles.Top
    Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
    Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
    Me.PictureBox2.Location = New System.Drawing.Point(277, 116)
    Me.PictureBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PictureBox2.Name = "PictureBox2"
    Me.PictureBox2.Size = New System.Drawing.Size(23, 23)
    Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
    Me.PictureBox2.TabIndex = 97
    Me.PictureBox2.TabStop = False
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(8, 49)
    Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(224, 15)
    Me.Label9.TabIndex = 16
    Me.Label9.Text = "Arc Boundary. PPE Required within (mm)"
    '
    'TextBoxLevel
    '
    Me.TextBoxLevel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
    Me.TextBoxLevel.Location = New System.Drawing.Point(149, 116)
    Me.TextBoxLevel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TextBoxLevel.Name = "TextBoxLevel"
    Me.TextBoxLevel.ReadOnly = True
    Me.TextBoxLevel.Size = New System.Drawing.Size(100, 20)
    Me.TextBoxLevel.TabIndex = 4
    Me.TextBoxLevel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(14, 118)
    Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(70, 15)
    Me.Label11.TabIndex = 18
    Me.Label11.Text = "Energy level"
    '
    'ArcFlashDC_StrokeMethod
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.GroupBox5)
    Me.Controls.Add(Me.GroupBoxSize)
    Me.Controls.Add(Me.GroupBox3)
    Me.Name = "ArcFlashDC_StrokeMethod"
    Me.Size = New System.Drawing.Size(713, 413)
    Me.GroupBox3.ResumeLayout(False)
    Me.GroupBox3.PerformLayout()
    CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBoxSize.ResumeLayout(False)
    Me.GroupBoxSize.PerformLayout()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.GroupBox5.ResumeLayout(False)
    Me.GroupBox5.PerformLayout()
    CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

  Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
  Friend WithEvents PictureBox4 As PictureBox
  Friend WithEvents TextBoxExMaxReactionTime As ElectricalOMCommon.TextBoxEx
  Friend WithEvents Label10 As Label
  Friend WithEvents TextBoxExD As ElectricalOMCommon.TextBoxEx
  Friend WithEvents LinkLabel1 As LinkLabel
  Friend WithEvents GroupBoxSize As System.Windows.Forms.GroupBox
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents ComboBoxEnclosureType As System.Windows.Forms.ComboBox
  Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
  Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
  Friend WithEvents CheckBoxShowEnergy As System.Windows.Forms.CheckBox
  Friend WithEvents Label13 As System.Windows.Forms.Label
  Friend WithEvents TextBoxWorstCal As ElectricalOMCommon.TextBoxEx
  Friend WithEvents Label12 As System.Windows.Forms.Label
  Friend WithEvents TextBoxExCB As ElectricalOMCommon.TextBoxEx
  Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents TextBoxLevel As ElectricalOMCommon.TextBoxEx
  Friend WithEvents Label11 As System.Windows.Forms.Label
  Friend WithEvents TextBoxExG As ElectricalOMCommon.TextBoxEx
  Friend WithEvents LinkLabel2 As LinkLabel
  Friend WithEvents TextBoxIarc As ElectricalOMCommon.TextBoxEx
  Friend WithEvents Label1 As Label
End Class
