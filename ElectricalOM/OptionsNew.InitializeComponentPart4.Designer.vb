Partial Class OptionsNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptionsNew))
        Me.CheckBoxTreeMultiSources.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxTreeMultiSources.Name = "CheckBoxTreeMultiSources"
        Me.CheckBoxTreeMultiSources.Size = New System.Drawing.Size(166, 19)
        Me.CheckBoxTreeMultiSources.TabIndex = 90
        Me.CheckBoxTreeMultiSources.Text = "Tree network multi sources"
        Me.CheckBoxTreeMultiSources.UseVisualStyleBackColor = True
        '
        'CheckBoxTreeMultiSelections
        '
        Me.CheckBoxTreeMultiSelections.AutoSize = True
        Me.CheckBoxTreeMultiSelections.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxTreeMultiSelections.Location = New System.Drawing.Point(7, 130)
        Me.CheckBoxTreeMultiSelections.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxTreeMultiSelections.Name = "CheckBoxTreeMultiSelections"
        Me.CheckBoxTreeMultiSelections.Size = New System.Drawing.Size(178, 19)
        Me.CheckBoxTreeMultiSelections.TabIndex = 89
        Me.CheckBoxTreeMultiSelections.Text = "Tree network multi selections"
        Me.CheckBoxTreeMultiSelections.UseVisualStyleBackColor = True
        Me.CheckBoxTreeMultiSelections.Visible = False
        '
        'CheckBoxShowLength
        '
        Me.CheckBoxShowLength.AutoSize = True
        Me.CheckBoxShowLength.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxShowLength.Location = New System.Drawing.Point(7, 30)
        Me.CheckBoxShowLength.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxShowLength.Name = "CheckBoxShowLength"
        Me.CheckBoxShowLength.Size = New System.Drawing.Size(176, 19)
        Me.CheckBoxShowLength.TabIndex = 86
        Me.CheckBoxShowLength.Text = "Εμφάνιση μήκους καλωδίου"
        Me.CheckBoxShowLength.UseVisualStyleBackColor = True
        '
        'CheckBoxCompactedMode
        '
        Me.CheckBoxCompactedMode.AutoSize = True
        Me.CheckBoxCompactedMode.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxCompactedMode.Location = New System.Drawing.Point(7, 63)
        Me.CheckBoxCompactedMode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxCompactedMode.Name = "CheckBoxCompactedMode"
        Me.CheckBoxCompactedMode.Size = New System.Drawing.Size(218, 19)
        Me.CheckBoxCompactedMode.TabIndex = 88
        Me.CheckBoxCompactedMode.Text = "Compacted mode Πίνακες διανομής"
        Me.CheckBoxCompactedMode.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button10)
        Me.GroupBox4.Controls.Add(Me.Button11)
        Me.GroupBox4.Controls.Add(Me.PictureBoxFrame)
        Me.GroupBox4.Location = New System.Drawing.Point(21, 461)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(785, 216)
        Me.GroupBox4.TabIndex = 101
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Προκαθορισμένο πλαίσιο"
        '
        'Button10
        '
        Me.Button10.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button10.Location = New System.Drawing.Point(686, 175)
        Me.Button10.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(88, 27)
        Me.Button10.TabIndex = 13
        Me.Button10.Text = "Custom..."
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button11.Location = New System.Drawing.Point(686, 33)
        Me.Button11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(88, 27)
        Me.Button11.TabIndex = 12
        Me.Button11.Text = "Default"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'PictureBoxFrame
        '
        Me.PictureBoxFrame.Location = New System.Drawing.Point(18, 20)
        Me.PictureBoxFrame.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBoxFrame.Name = "PictureBoxFrame"
        Me.PictureBoxFrame.Size = New System.Drawing.Size(388, 187)
        Me.PictureBoxFrame.TabIndex = 11
        Me.PictureBoxFrame.TabStop = False
        '
        'ButtonUpdateDescription
        '
        Me.ButtonUpdateDescription.BackgroundImage = CType(resources.GetObject("ButtonUpdateDescription.BackgroundImage"), System.Drawing.Image)
        Me.ButtonUpdateDescription.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonUpdateDescription.Location = New System.Drawing.Point(348, 170)
        Me.ButtonUpdateDescription.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonUpdateDescription.Name = "ButtonUpdateDescription"
        Me.ButtonUpdateDescription.Size = New System.Drawing.Size(27, 27)
        Me.ButtonUpdateDescription.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateDescription, "Update circuit labels in schematic ")
        Me.ButtonUpdateDescription.UseVisualStyleBackColor = True
        '
        'CheckBoxPrefixDescriptionLine
        '
        Me.CheckBoxPrefixDescriptionLine.AutoSize = True
        Me.CheckBoxPrefixDescriptionLine.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxPrefixDescriptionLine.Location = New System.Drawing.Point(21, 174)
        Me.CheckBoxPrefixDescriptionLine.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxPrefixDescriptionLine.Name = "CheckBoxPrefixDescriptionLine"
        Me.CheckBoxPrefixDescriptionLine.Size = New System.Drawing.Size(273, 19)
        Me.CheckBoxPrefixDescriptionLine.TabIndex = 99
        Me.CheckBoxPrefixDescriptionLine.Text = "Πρόθεμα και περιγραφή σε ξεχωριστή γραμμή"
        Me.CheckBoxPrefixDescriptionLine.UseVisualStyleBackColor = True
        '
        'PictureBox6
        '
        Me.PictureBox6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox6.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(429, 129)
        Me.PictureBox6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox6.TabIndex = 98
        Me.PictureBox6.TabStop = False
        '
        'ComboBoxCableDisplayScheme
        '
        Me.ComboBoxCableDisplayScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCableDisplayScheme.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxCableDisplayScheme.FormattingEnabled = True
        Me.ComboBoxCableDisplayScheme.Items.AddRange(New Object() {"Make-up", "Cable ID", "Make-up and Cable ID", "Cable ID and Make-up"})
        Me.ComboBoxCableDisplayScheme.Location = New System.Drawing.Point(257, 128)
        Me.ComboBoxCableDisplayScheme.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxCableDisplayScheme.Name = "ComboBoxCableDisplayScheme"
        Me.ComboBoxCableDisplayScheme.Size = New System.Drawing.Size(162, 23)
        Me.ComboBoxCableDisplayScheme.TabIndex = 89
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 132)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(213, 15)
        Me.Label16.TabIndex = 89
        Me.Label16.Text = "Προκαθορισμένη εμφάνιση καλωδίων"
        '
        'CheckBoxUseCableID
        '
        Me.CheckBoxUseCableID.AutoSize = True
        Me.CheckBoxUseCableID.Location = New System.Drawing.Point(635, 385)
        Me.CheckBoxUseCableID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseCableID.Name = "CheckBoxUseCableID"
        Me.CheckBoxUseCableID.Size = New System.Drawing.Size(250, 19)
        Me.CheckBoxUseCableID.TabIndex = 87
        Me.CheckBoxUseCableID.Text = "Χρήση κωδικού καλωδίου στα σχηματικά"
        Me.CheckBoxUseCableID.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.TextBox4)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.TextBox3)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.TextBox2)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.ButtonUpdateLabelHeight)
        Me.GroupBox3.Controls.Add(Me.TextBoxLabelHeight)
        Me.GroupBox3.Controls.Add(Me.ButtonPredefinedLabelHeight)
        Me.GroupBox3.Location = New System.Drawing.Point(635, 412)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(451, 193)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Μέγεθος γραμμάτων"
        Me.GroupBox3.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(9, 163)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 15)
        Me.Label13.TabIndex = 107
        Me.Label13.Text = "Αγωγοί"
        '
        'Button8
        '
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.Location = New System.Drawing.Point(410, 159)
        Me.Button8.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(27, 27)
        Me.Button8.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.Button8, "Update way labels in schematic ")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(236, 163)
        Me.TextBox4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox4.MaxLength = 2
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(41, 23)
        Me.TextBox4.TabIndex = 108
        Me.TextBox4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(285, 160)
        Me.Button9.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(118, 27)
        Me.Button9.TabIndex = 109
        Me.Button9.Text = "Προκαθορισμένα"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 132)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 15)
        Me.Label12.TabIndex = 103
        Me.Label12.Text = "Πηγές"
        '
        'Button6
        '
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Location = New System.Drawing.Point(410, 128)
        Me.Button6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(27, 27)
        Me.Button6.TabIndex = 106
        Me.ToolTip1.SetToolTip(Me.Button6, "Update way labels in schematic ")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(236, 132)
        Me.TextBox3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox3.MaxLength = 2
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(41, 23)
        Me.TextBox3.TabIndex = 104
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(285, 129)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(118, 27)
        Me.Button7.TabIndex = 105
        Me.Button7.Text = "Προκαθορισμένα"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 98)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(124, 15)
        Me.Label11.TabIndex = 99
        Me.Label11.Text = "Κυκλώματα διανομής"
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Location = New System.Drawing.Point(410, 95)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(27, 27)
        Me.Button3.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.Button3, "Update way labels in schematic ")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(236, 98)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox2.MaxLength = 2
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(41, 23)
        Me.TextBox2.TabIndex = 100
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(285, 96)
        Me.Button4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(118, 27)
        Me.Button4.TabIndex = 101
        Me.Button4.Text = "Προκαθορισμένα"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 65)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(107, 15)
        Me.Label7.TabIndex = 95
        Me.Label7.Text = "Τελικά κυκλώματα"
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(410, 61)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 27)
        Me.Button1.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.Button1, "Update way labels in schematic ")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(236, 65)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBox1.MaxLength = 2
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(41, 23)
        Me.TextBox1.TabIndex = 96
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(285, 62)
        Me.Button2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(118, 27)
        Me.Button2.TabIndex = 97
        Me.Button2.Text = "Προκαθορισμένα"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 31)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 15)
        Me.Label6.TabIndex = 91
        Me.Label6.Text = "Σύμβολα"
        '
        'ButtonUpdateLabelHeight
        '
        Me.ButtonUpdateLabelHeight.BackgroundImage = CType(resources.GetObject("ButtonUpdateLabelHeight.BackgroundImage"), System.Drawing.Image)
        Me.ButtonUpdateLabelHeight.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonUpdateLabelHeight.Location = New System.Drawing.Point(410, 28)
        Me.ButtonUpdateLabelHeight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonUpdateLabelHeight.Name = "ButtonUpdateLabelHeight"
        Me.ButtonUpdateLabelHeight.Size = New System.Drawing.Size(27, 27)
        Me.ButtonUpdateLabelHeight.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateLabelHeight, "Update way labels in schematic ")
        Me.ButtonUpdateLabelHeight.UseVisualStyleBackColor = True
        '
        'TextBoxLabelHeight
        '
        Me.TextBoxLabelHeight.Location = New System.Drawing.Point(236, 31)
        Me.TextBoxLabelHeight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxLabelHeight.MaxLength = 2
        Me.TextBoxLabelHeight.Name = "TextBoxLabelHeight"
        Me.TextBoxLabelHeight.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxLabelHeight.TabIndex = 1
        Me.TextBoxLabelHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonPredefinedLabelHeight
        '
        Me.ButtonPredefinedLabelHeight.Location = New System.Drawing.Point(285, 29)
        Me.ButtonPredefinedLabelHeight.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonPredefinedLabelHeight.Name = "ButtonPredefinedLabelHeight"
        Me.ButtonPredefinedLabelHeight.Size = New System.Drawing.Size(118, 27)
        Me.ButtonPredefinedLabelHeight.TabIndex = 2
        Me.ButtonPredefinedLabelHeight.Text = "Προκαθορισμένα"
        Me.ButtonPredefinedLabelHeight.UseVisualStyleBackColor = True
        '
        'ComboBoxColorScheme
        '
        Me.ComboBoxColorScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColorScheme.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxColorScheme.FormattingEnabled = True
        Me.ComboBoxColorScheme.Items.AddRange(New Object() {"Brown Black Grey", "Red Yellow Blue"})
        Me.ComboBoxColorScheme.Location = New System.Drawing.Point(257, 93)
        Me.ComboBoxColorScheme.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxColorScheme.Name = "ComboBoxColorScheme"
        Me.ComboBoxColorScheme.Size = New System.Drawing.Size(162, 23)
        Me.ComboBoxColorScheme.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 97)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 15)
        Me.Label4.TabIndex = 75
        Me.Label4.Text = "Χρωματισμοί φάσεων"
        '
        'ButtonUpdateWayLabels
        '
        Me.ButtonUpdateWayLabels.BackgroundImage = CType(resources.GetObject("ButtonUpdateWayLabels.BackgroundImage"), System.Drawing.Image)
        Me.ButtonUpdateWayLabels.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ButtonUpdateWayLabels.Location = New System.Drawing.Point(565, 21)
        Me.ButtonUpdateWayLabels.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonUpdateWayLabels.Name = "ButtonUpdateWayLabels"
        Me.ButtonUpdateWayLabels.Size = New System.Drawing.Size(27, 27)
        Me.ButtonUpdateWayLabels.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.ButtonUpdateWayLabels, "Update way labels in schematic ")
        Me.ButtonUpdateWayLabels.UseVisualStyleBackColor = True
        '
        'ComboBoxMainSupplyOrientation
        '
        Me.ComboBoxMainSupplyOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxMainSupplyOrientation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxMainSupplyOrientation.FormattingEnabled = True
        Me.ComboBoxMainSupplyOrientation.Items.AddRange(New Object() {"Up", "Down", "Left", "Right"})
        Me.ComboBoxMainSupplyOrientation.Location = New System.Drawing.Point(257, 58)
        Me.ComboBoxMainSupplyOrientation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxMainSupplyOrientation.Name = "ComboBoxMainSupplyOrientation"
        Me.ComboBoxMainSupplyOrientation.Size = New System.Drawing.Size(116, 23)
        Me.ComboBoxMainSupplyOrientation.TabIndex = 5
        '
        'LabelOrientation
        '
        Me.LabelOrientation.AutoSize = True
        Me.LabelOrientation.Location = New System.Drawing.Point(18, 61)
        Me.LabelOrientation.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelOrientation.Name = "LabelOrientation"
        Me.LabelOrientation.Size = New System.Drawing.Size(206, 15)
        Me.LabelOrientation.TabIndex = 17
        Me.LabelOrientation.Text = "Προσανατολισμός κεντρική παροχής"
        '
        'ButtonPredefinedPhaseTxt
        '
        Me.ButtonPredefinedPhaseTxt.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonPredefinedPhaseTxt.Location = New System.Drawing.Point(440, 22)
        Me.ButtonPredefinedPhaseTxt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonPredefinedPhaseTxt.Name = "ButtonPredefinedPhaseTxt"
        Me.ButtonPredefinedPhaseTxt.Size = New System.Drawing.Size(118, 27)
        Me.ButtonPredefinedPhaseTxt.TabIndex = 3
        Me.ButtonPredefinedPhaseTxt.Text = "Προκαθορισμένα"
        Me.ButtonPredefinedPhaseTxt.UseVisualStyleBackColor = True
        '
        'LabelPhasePrefix
        '
        Me.LabelPhasePrefix.AutoSize = True
        Me.LabelPhasePrefix.Location = New System.Drawing.Point(18, 28)
        Me.LabelPhasePrefix.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.LabelPhasePrefix.Name = "LabelPhasePrefix"
        Me.LabelPhasePrefix.Size = New System.Drawing.Size(104, 15)
        Me.LabelPhasePrefix.TabIndex = 79
        Me.LabelPhasePrefix.Text = "Πρόθεμα φάσεων"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(328, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(19, 15)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "L2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(388, 6)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(19, 15)
        Me.Label10.TabIndex = 85
        Me.Label10.Text = "L3"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(267, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 15)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "L1"
        '
        'TextBoxL2txt
        '
        Me.TextBoxL2txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxL2txt.Location = New System.Drawing.Point(317, 24)
        Me.TextBoxL2txt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxL2txt.MaxLength = 2
        Me.TextBoxL2txt.Name = "TextBoxL2txt"
        Me.TextBoxL2txt.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxL2txt.TabIndex = 1
        Me.TextBoxL2txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxL3txt
        '
        Me.TextBoxL3txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxL3txt.Location = New System.Drawing.Point(377, 24)
        Me.TextBoxL3txt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxL3txt.MaxLength = 2
        Me.TextBoxL3txt.Name = "TextBoxL3txt"
        Me.TextBoxL3txt.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxL3txt.TabIndex = 2
        Me.TextBoxL3txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxL1txt
        '
        Me.TextBoxL1txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextBoxL1txt.Location = New System.Drawing.Point(257, 24)
        Me.TextBoxL1txt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextBoxL1txt.MaxLength = 2
        Me.TextBoxL1txt.Name = "TextBoxL1txt"
        Me.TextBoxL1txt.Size = New System.Drawing.Size(41, 23)
        Me.TextBoxL1txt.TabIndex = 0
        Me.TextBoxL1txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxSpecialText
        '
        Me.CheckBoxSpecialText.AutoSize = True
        Me.CheckBoxSpecialText.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxSpecialText.Location = New System.Drawing.Point(21, 250)
        Me.CheckBoxSpecialText.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxSpecialText.Name = "CheckBoxSpecialText"
        Me.CheckBoxSpecialText.Size = New System.Drawing.Size(355, 19)
        Me.CheckBoxSpecialText.TabIndex = 77
        Me.CheckBoxSpecialText.Text = "Support for special language text (Arabic, Korean, Chinese, etc)"
        Me.CheckBoxSpecialText.UseVisualStyleBackColor = True
        '
        'TabPageProgramOptions
        '
        Me.TabPageProgramOptions.Controls.Add(Me.GroupBox11)
        Me.TabPageProgramOptions.Controls.Add(Me.ButtonSetAutoSaveFolder)
        Me.TabPageProgramOptions.Controls.Add(Me.CheckBoxAutoSaveAll)
        Me.TabPageProgramOptions.Controls.Add(Me.CheckBoxForceDeactivate)
        Me.TabPageProgramOptions.Controls.Add(Me.GroupBoxLocalRegs)
        Me.TabPageProgramOptions.Controls.Add(Me.GroupBoxRegulation)
        Me.TabPageProgramOptions.Controls.Add(Me.CheckBoxAutoSaveCircuitEditor)
        Me.TabPageProgramOptions.Controls.Add(Me.CheckBoxDeactivateOnExit)
        Me.TabPageProgramOptions.Controls.Add(Me.ComboBoxLanguage)
        Me.TabPageProgramOptions.Controls.Add(Me.Label3)
        Me.TabPageProgramOptions.Controls.Add(Me.Button5)
        Me.TabPageProgramOptions.Controls.Add(Me.NumericUpDownAutoSaveTime)
        Me.TabPageProgramOptions.Controls.Add(Me.CheckBoxAutoSave)
        Me.TabPageProgramOptions.Controls.Add(Me.Label71)
        Me.TabPageProgramOptions.Location = New System.Drawing.Point(4, 24)
        Me.TabPageProgramOptions.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProgramOptions.Name = "TabPageProgramOptions"
        Me.TabPageProgramOptions.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TabPageProgramOptions.Size = New System.Drawing.Size(814, 685)
        Me.TabPageProgramOptions.TabIndex = 2
        Me.TabPageProgramOptions.Text = "Προεπιλογές προγράμματος"
        Me.TabPageProgramOptions.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.btnImportSettings)
        Me.GroupBox11.Controls.Add(Me.btnExportSettings)
        Me.GroupBox11.Location = New System.Drawing.Point(21, 595)
        Me.GroupBox11.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox11.Size = New System.Drawing.Size(615, 74)
        Me.GroupBox11.TabIndex = 101
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Export/Import computer settings (Beta)"
        '
        'btnImportSettings
        '
        Me.btnImportSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnImportSettings.Location = New System.Drawing.Point(357, 33)
        Me.btnImportSettings.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnImportSettings.Name = "btnImportSettings"
        Me.btnImportSettings.Size = New System.Drawing.Size(168, 27)
        Me.btnImportSettings.TabIndex = 101
        Me.btnImportSettings.Text = "Import computer settings..."
        '
        'btnExportSettings
        '
        Me.btnExportSettings.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnExportSettings.Location = New System.Drawing.Point(103, 33)
        Me.btnExportSettings.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.btnExportSettings.Name = "btnExportSettings"
        Me.btnExportSettings.Size = New System.Drawing.Size(168, 27)
        Me.btnExportSettings.TabIndex = 100
        Me.btnExportSettings.Text = "Export computer settings..."
        '
        'ButtonSetAutoSaveFolder
        '
        Me.ButtonSetAutoSaveFolder.BackgroundImage = CType(resources.GetObject("ButtonSetAutoSaveFolder.BackgroundImage"), System.Drawing.Image)
        Me.ButtonSetAutoSaveFolder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ButtonSetAutoSaveFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ButtonSetAutoSaveFolder.Location = New System.Drawing.Point(698, 20)
        Me.ButtonSetAutoSaveFolder.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ButtonSetAutoSaveFolder.Name = "ButtonSetAutoSaveFolder"
        Me.ButtonSetAutoSaveFolder.Size = New System.Drawing.Size(46, 27)
        Me.ButtonSetAutoSaveFolder.TabIndex = 99
        Me.ToolTip1.SetToolTip(Me.ButtonSetAutoSaveFolder, "Change the auto save folder")
        Me.ButtonSetAutoSaveFolder.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoSaveAll
        '
        Me.CheckBoxAutoSaveAll.AutoSize = True
        Me.CheckBoxAutoSaveAll.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxAutoSaveAll.Location = New System.Drawing.Point(21, 49)
        Me.CheckBoxAutoSaveAll.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxAutoSaveAll.Name = "CheckBoxAutoSaveAll"
        Me.CheckBoxAutoSaveAll.Size = New System.Drawing.Size(316, 19)
        Me.CheckBoxAutoSaveAll.TabIndex = 3
        Me.CheckBoxAutoSaveAll.Text = "Αποθήκευση αντιγράφων όλων των ανοιχτών έργων"
        Me.CheckBoxAutoSaveAll.UseVisualStyleBackColor = True
        Me.CheckBoxAutoSaveAll.Visible = False
        '
        'CheckBoxForceDeactivate
        '
        Me.CheckBoxForceDeactivate.AutoSize = True
        Me.CheckBoxForceDeactivate.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxForceDeactivate.Location = New System.Drawing.Point(377, 154)
        Me.CheckBoxForceDeactivate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxForceDeactivate.Name = "CheckBoxForceDeactivate"
        Me.CheckBoxForceDeactivate.Size = New System.Drawing.Size(259, 19)
        Me.CheckBoxForceDeactivate.TabIndex = 6
        Me.CheckBoxForceDeactivate.Text = "Αυτόματη απενεργοποίηση άδειας με έξοδο"
        Me.CheckBoxForceDeactivate.UseVisualStyleBackColor = True
        Me.CheckBoxForceDeactivate.Visible = False
        '
        'GroupBoxLocalRegs
        '
        Me.GroupBoxLocalRegs.Controls.Add(Me.GroupBoxVALVANIX)
        Me.GroupBoxLocalRegs.Controls.Add(Me.CheckBoxUseLocalRequlations)
        Me.GroupBoxLocalRegs.Controls.Add(Me.ComboBoxLocalRequlations)
        Me.GroupBoxLocalRegs.Location = New System.Drawing.Point(21, 331)
        Me.GroupBoxLocalRegs.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxLocalRegs.Name = "GroupBoxLocalRegs"
        Me.GroupBoxLocalRegs.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxLocalRegs.Size = New System.Drawing.Size(615, 182)
        Me.GroupBoxLocalRegs.TabIndex = 76
        Me.GroupBoxLocalRegs.TabStop = False
        Me.GroupBoxLocalRegs.Text = "Τοπικοί Κανονισμοί"
        Me.GroupBoxLocalRegs.Visible = False
        '
        'GroupBoxVALVANIX
        '
        Me.GroupBoxVALVANIX.Controls.Add(Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL)
        Me.GroupBoxVALVANIX.Controls.Add(Me.CheckBoxVALVANIXSpareLoadsToTCL)
        Me.GroupBoxVALVANIX.Location = New System.Drawing.Point(8, 90)
        Me.GroupBoxVALVANIX.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxVALVANIX.Name = "GroupBoxVALVANIX"
        Me.GroupBoxVALVANIX.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxVALVANIX.Size = New System.Drawing.Size(586, 85)
        Me.GroupBoxVALVANIX.TabIndex = 79
        Me.GroupBoxVALVANIX.TabStop = False
        Me.GroupBoxVALVANIX.Text = "VALVANIX"
        Me.GroupBoxVALVANIX.Visible = False
        '
        'CheckBoxVALVANIXCheckCableSizeBasedOnTCL
        '
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.AutoSize = True
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.Location = New System.Drawing.Point(12, 57)
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.Name = "CheckBoxVALVANIXCheckCableSizeBasedOnTCL"
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.Size = New System.Drawing.Size(365, 19)
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.TabIndex = 79
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.Text = "Protective device selection based on Total Connected Load (TCL)"
        Me.CheckBoxVALVANIXCheckCableSizeBasedOnTCL.UseVisualStyleBackColor = True
        '
        'CheckBoxVALVANIXSpareLoadsToTCL
        '
        Me.CheckBoxVALVANIXSpareLoadsToTCL.AutoSize = True
        Me.CheckBoxVALVANIXSpareLoadsToTCL.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxVALVANIXSpareLoadsToTCL.Location = New System.Drawing.Point(12, 28)
        Me.CheckBoxVALVANIXSpareLoadsToTCL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxVALVANIXSpareLoadsToTCL.Name = "CheckBoxVALVANIXSpareLoadsToTCL"
        Me.CheckBoxVALVANIXSpareLoadsToTCL.Size = New System.Drawing.Size(445, 19)
        Me.CheckBoxVALVANIXSpareLoadsToTCL.TabIndex = 78
        Me.CheckBoxVALVANIXSpareLoadsToTCL.Text = "Include standby (non-active) and spare loads to the Total Connected Load (TCL)"
        Me.CheckBoxVALVANIXSpareLoadsToTCL.UseVisualStyleBackColor = True
        '
        'CheckBoxUseLocalRequlations
        '
        Me.CheckBoxUseLocalRequlations.AutoSize = True
        Me.CheckBoxUseLocalRequlations.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxUseLocalRequlations.Location = New System.Drawing.Point(20, 28)
        Me.CheckBoxUseLocalRequlations.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxUseLocalRequlations.Name = "CheckBoxUseLocalRequlations"
        Me.CheckBoxUseLocalRequlations.Size = New System.Drawing.Size(59, 19)
        Me.CheckBoxUseLocalRequlations.TabIndex = 75
        Me.CheckBoxUseLocalRequlations.Text = "Χρήση"
        Me.CheckBoxUseLocalRequlations.UseVisualStyleBackColor = True
        '
        'ComboBoxLocalRequlations
        '
        Me.ComboBoxLocalRequlations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxLocalRequlations.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxLocalRequlations.FormattingEnabled = True
        Me.ComboBoxLocalRequlations.Items.AddRange(New Object() {"ADDC - Abu Dhabi", "VALVANIX - Dubai"})
        Me.ComboBoxLocalRequlations.Location = New System.Drawing.Point(20, 53)
        Me.ComboBoxLocalRequlations.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxLocalRequlations.Name = "ComboBoxLocalRequlations"
        Me.ComboBoxLocalRequlations.Size = New System.Drawing.Size(378, 23)
        Me.ComboBoxLocalRequlations.TabIndex = 0
        Me.ComboBoxLocalRequlations.Tag = "1"
        Me.ComboBoxLocalRequlations.Visible = False
        '
        'GroupBoxRegulation
        '
        Me.GroupBoxRegulation.Controls.Add(Me.CheckBoxIN_INT)
        Me.GroupBoxRegulation.Controls.Add(Me.LabelIndiaNEC)
        Me.GroupBoxRegulation.Controls.Add(Me.ComboBoxCoreReg)
        Me.GroupBoxRegulation.Controls.Add(Me.ComboBoxRegulation)
        Me.GroupBoxRegulation.Controls.Add(Me.ComboBoxASNZSCountry)
        Me.GroupBoxRegulation.Location = New System.Drawing.Point(21, 249)
        Me.GroupBoxRegulation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxRegulation.Name = "GroupBoxRegulation"
        Me.GroupBoxRegulation.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBoxRegulation.Size = New System.Drawing.Size(615, 67)
        Me.GroupBoxRegulation.TabIndex = 75
        Me.GroupBoxRegulation.TabStop = False
        Me.GroupBoxRegulation.Text = "Κανονισμός"
        '
        'CheckBoxIN_INT
        '
        Me.CheckBoxIN_INT.AutoSize = True
        Me.CheckBoxIN_INT.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxIN_INT.Location = New System.Drawing.Point(503, 24)
        Me.CheckBoxIN_INT.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxIN_INT.Name = "CheckBoxIN_INT"
        Me.CheckBoxIN_INT.Size = New System.Drawing.Size(91, 19)
        Me.CheckBoxIN_INT.TabIndex = 5
        Me.CheckBoxIN_INT.Text = "International"
        Me.CheckBoxIN_INT.UseVisualStyleBackColor = True
        Me.CheckBoxIN_INT.Visible = False
        '
        'LabelIndiaNEC
        '
        Me.LabelIndiaNEC.AutoSize = True
        Me.LabelIndiaNEC.Location = New System.Drawing.Point(415, 26)
        Me.LabelIndiaNEC.Name = "LabelIndiaNEC"
        Me.LabelIndiaNEC.Size = New System.Drawing.Size(59, 15)
        Me.LabelIndiaNEC.TabIndex = 2
        Me.LabelIndiaNEC.Text = "India NEC"
        Me.LabelIndiaNEC.Visible = False
        '
        'ComboBoxCoreReg
        '
        Me.ComboBoxCoreReg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCoreReg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxCoreReg.FormattingEnabled = True
        Me.ComboBoxCoreReg.Items.AddRange(New Object() {"BS 7671", "IEC 60364", "NEC USA", "AS/NZS 3000"})
        Me.ComboBoxCoreReg.Location = New System.Drawing.Point(20, 22)
        Me.ComboBoxCoreReg.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxCoreReg.Name = "ComboBoxCoreReg"
        Me.ComboBoxCoreReg.Size = New System.Drawing.Size(185, 23)
        Me.ComboBoxCoreReg.TabIndex = 1
        Me.ComboBoxCoreReg.Tag = "1"
        '
        'ComboBoxRegulation
        '
        Me.ComboBoxRegulation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRegulation.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxRegulation.FormattingEnabled = True
        Me.ComboBoxRegulation.Items.AddRange(New Object() {"16th Edition", "17th Edition", "18th Edition A3:2024", "18th Edition A4:2026"})
        Me.ComboBoxRegulation.Location = New System.Drawing.Point(214, 22)
        Me.ComboBoxRegulation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxRegulation.Name = "ComboBoxRegulation"
        Me.ComboBoxRegulation.Size = New System.Drawing.Size(184, 23)
        Me.ComboBoxRegulation.TabIndex = 0
        Me.ComboBoxRegulation.Tag = "1"
        '
        'ComboBoxASNZSCountry
        '
        Me.ComboBoxASNZSCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxASNZSCountry.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.ComboBoxASNZSCountry.FormattingEnabled = True
        Me.ComboBoxASNZSCountry.Items.AddRange(New Object() {"Australia (AS/NZS 3008.1.1)", "New Zealand (AS/NZS 3008.1.2)"})
        Me.ComboBoxASNZSCountry.Location = New System.Drawing.Point(214, 22)
        Me.ComboBoxASNZSCountry.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ComboBoxASNZSCountry.Name = "ComboBoxASNZSCountry"
        Me.ComboBoxASNZSCountry.Size = New System.Drawing.Size(230, 23)
        Me.ComboBoxASNZSCountry.TabIndex = 6
        Me.ComboBoxASNZSCountry.Tag = "1"
        Me.ComboBoxASNZSCountry.Visible = False
        '
        'CheckBoxAutoSaveCircuitEditor
        '
        Me.CheckBoxAutoSaveCircuitEditor.AutoSize = True
        Me.CheckBoxAutoSaveCircuitEditor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CheckBoxAutoSaveCircuitEditor.Location = New System.Drawing.Point(21, 200)
        Me.CheckBoxAutoSaveCircuitEditor.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CheckBoxAutoSaveCircuitEditor.Name = "CheckBoxAutoSaveCircuitEditor"
        Me.CheckBoxAutoSaveCircuitEditor.Size = New System.Drawing.Size(341, 19)
    End Sub

End Class
