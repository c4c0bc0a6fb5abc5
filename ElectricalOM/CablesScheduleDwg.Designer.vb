Partial Class CablesScheduleDwg
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CablesScheduleDwg))
        GroupBox1 = New GroupBox()
        CheckedListBoxBoQ = New CheckedListBox()
        Button3 = New Button()
        Button2 = New Button()
        ButtonDown = New Button()
        ButtonUp = New Button()
        CheckedListBox1 = New CheckedListBox()
        Label2 = New Label()
        ComboBoxPanels = New ComboBox()
        MiviTroBaseControl1 = New MiviTro.Professional.Control.MiviTroBaseControl()
        ToolStripContainer1 = New ToolStripContainer()
        SplitContainer1 = New SplitContainer()
        GroupBox2 = New GroupBox()
        ButtonDefault = New Button()
        ButtonLoad = New Button()
        TextBoxEx1 = New ElectricalOMCommon.TextBoxEx()
        ButtonNew = New Button()
        ButtonDelete = New Button()
        ComboBox1 = New ComboBox()
        CheckBoxPanelDetails = New CheckBox()
        GroupBoxPanelDetails = New GroupBox()
        CheckedListBox2 = New CheckedListBox()
        ButtonRefresh = New Button()
        ToolStrip1 = New ToolStrip()
        ToolStripLabel1 = New ToolStripLabel()
        ToolStripComboBoxMode = New ToolStripComboBox()
        ToolStripSeparator5 = New ToolStripSeparator()
        ToolStripButton4 = New ToolStripButton()
        ToolStripSeparator3 = New ToolStripSeparator()
        ToolStripButton3 = New ToolStripButton()
        ToolStripButton2 = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripButton1 = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripButtonExcel = New ToolStripButton()
        ToolStripSeparator4 = New ToolStripSeparator()
        ToolStripButtonReplaceExisting = New ToolStripButton()
        ToolStripButtonUpdateInSchematic = New ToolStripButton()
        ToolStripSeparator6 = New ToolStripSeparator()
        ToolStripButtonCircuitSelections = New ToolStripButton()
        GroupBox1.SuspendLayout()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        GroupBox2.SuspendLayout()
        GroupBoxPanelDetails.SuspendLayout()
        ToolStrip1.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GroupBox1.Controls.Add(CheckedListBoxBoQ)
        GroupBox1.Controls.Add(Button3)
        GroupBox1.Controls.Add(Button2)
        GroupBox1.Controls.Add(ButtonDown)
        GroupBox1.Controls.Add(ButtonUp)
        GroupBox1.Controls.Add(CheckedListBox1)
        GroupBox1.Location = New Point(12, 342)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(378, 359)
        GroupBox1.TabIndex = 0
        GroupBox1.TabStop = False
        GroupBox1.Text = "Columns"
        ' 
        ' CheckedListBoxBoQ
        ' 
        CheckedListBoxBoQ.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CheckedListBoxBoQ.BorderStyle = BorderStyle.FixedSingle
        CheckedListBoxBoQ.CheckOnClick = True
        CheckedListBoxBoQ.FormattingEnabled = True
        CheckedListBoxBoQ.Location = New Point(7, 61)
        CheckedListBoxBoQ.Name = "CheckedListBoxBoQ"
        CheckedListBoxBoQ.Size = New Size(329, 236)
        CheckedListBoxBoQ.TabIndex = 8
        ' 
        ' Button3
        ' 
        Button3.Location = New Point(101, 25)
        Button3.Name = "Button3"
        Button3.Size = New Size(75, 23)
        Button3.TabIndex = 7
        Button3.Text = "Uncheck all"
        Button3.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Location = New Point(7, 25)
        Button2.Name = "Button2"
        Button2.Size = New Size(75, 23)
        Button2.TabIndex = 6
        Button2.Text = "Check all"
        Button2.UseVisualStyleBackColor = True
        ' 
        ' ButtonDown
        ' 
        ButtonDown.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonDown.Image = CType(resources.GetObject("ButtonDown.Image"), Image)
        ButtonDown.Location = New Point(341, 90)
        ButtonDown.Name = "ButtonDown"
        ButtonDown.Size = New Size(31, 29)
        ButtonDown.TabIndex = 5
        ButtonDown.UseVisualStyleBackColor = True
        ' 
        ' ButtonUp
        ' 
        ButtonUp.Anchor = AnchorStyles.Top Or AnchorStyles.Right
        ButtonUp.Image = CType(resources.GetObject("ButtonUp.Image"), Image)
        ButtonUp.Location = New Point(341, 61)
        ButtonUp.Name = "ButtonUp"
        ButtonUp.Size = New Size(31, 29)
        ButtonUp.TabIndex = 4
        ButtonUp.UseVisualStyleBackColor = True
        ' 
        ' CheckedListBox1
        ' 
        CheckedListBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CheckedListBox1.BorderStyle = BorderStyle.FixedSingle
        CheckedListBox1.CheckOnClick = True
        CheckedListBox1.FormattingEnabled = True
        CheckedListBox1.Location = New Point(6, 61)
        CheckedListBox1.Name = "CheckedListBox1"
        CheckedListBox1.Size = New Size(329, 236)
        CheckedListBox1.TabIndex = 0
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(9, 17)
        Label2.Name = "Label2"
        Label2.Size = New Size(55, 15)
        Label2.TabIndex = 3
        Label2.Text = "Selection"
        ' 
        ' ComboBoxPanels
        ' 
        ComboBoxPanels.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBoxPanels.FormattingEnabled = True
        ComboBoxPanels.Location = New Point(77, 14)
        ComboBoxPanels.Name = "ComboBoxPanels"
        ComboBoxPanels.Size = New Size(270, 23)
        ComboBoxPanels.TabIndex = 4
        ' 
        ' MiviTroBaseControl1
        ' 
        MiviTroBaseControl1.AccessibleRole = AccessibleRole.Window
        MiviTroBaseControl1.AllowDrop = True
        MiviTroBaseControl1.Dock = DockStyle.Fill
        MiviTroBaseControl1.Location = New Point(0, 0)
        MiviTroBaseControl1.Name = "MiviTroBaseControl1"
        MiviTroBaseControl1.Size = New Size(605, 704)
        MiviTroBaseControl1.TabIndex = 5
        ' 
        ' ToolStripContainer1
        ' 
        ' 
        ' ToolStripContainer1.ContentPanel
        ' 
        ToolStripContainer1.ContentPanel.Controls.Add(SplitContainer1)
        ToolStripContainer1.ContentPanel.Size = New Size(1008, 704)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.Size = New Size(1008, 729)
        ToolStripContainer1.TabIndex = 6
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' 
        ' ToolStripContainer1.TopToolStripPanel
        ' 
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' 
        ' SplitContainer1
        ' 
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel1
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        ' 
        ' SplitContainer1.Panel1
        ' 
        SplitContainer1.Panel1.Controls.Add(GroupBox2)
        SplitContainer1.Panel1.Controls.Add(CheckBoxPanelDetails)
        SplitContainer1.Panel1.Controls.Add(GroupBoxPanelDetails)
        SplitContainer1.Panel1.Controls.Add(ButtonRefresh)
        SplitContainer1.Panel1.Controls.Add(GroupBox1)
        SplitContainer1.Panel1.Controls.Add(ComboBoxPanels)
        SplitContainer1.Panel1.Controls.Add(Label2)
        ' 
        ' SplitContainer1.Panel2
        ' 
        SplitContainer1.Panel2.Controls.Add(MiviTroBaseControl1)
        SplitContainer1.Size = New Size(1008, 704)
        SplitContainer1.SplitterDistance = 399
        SplitContainer1.TabIndex = 0
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(ButtonDefault)
        GroupBox2.Controls.Add(ButtonLoad)
        GroupBox2.Controls.Add(TextBoxEx1)
        GroupBox2.Controls.Add(ButtonNew)
        GroupBox2.Controls.Add(ButtonDelete)
        GroupBox2.Controls.Add(ComboBox1)
        GroupBox2.Location = New Point(12, 47)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(378, 73)
        GroupBox2.TabIndex = 8
        GroupBox2.TabStop = False
        GroupBox2.Text = "Templates"
        ' 
        ' ButtonDefault
        ' 
        ButtonDefault.Location = New Point(256, 43)
        ButtonDefault.Name = "ButtonDefault"
        ButtonDefault.Size = New Size(66, 23)
        ButtonDefault.TabIndex = 10
        ButtonDefault.Text = "Def."
        ButtonDefault.UseVisualStyleBackColor = True
        ' 
        ' ButtonLoad
        ' 
        ButtonLoad.Location = New Point(202, 43)
        ButtonLoad.Name = "ButtonLoad"
        ButtonLoad.Size = New Size(51, 23)
        ButtonLoad.TabIndex = 9
        ButtonLoad.Text = "Load"
        ButtonLoad.UseVisualStyleBackColor = True
        ' 
        ' TextBoxEx1
        ' 
        TextBoxEx1.Location = New Point(7, 20)
        TextBoxEx1.Name = "TextBoxEx1"
        TextBoxEx1.Size = New Size(189, 23)
        TextBoxEx1.TabIndex = 8
        ' 
        ' ButtonNew
        ' 
        ButtonNew.Location = New Point(202, 19)
        ButtonNew.Name = "ButtonNew"
        ButtonNew.Size = New Size(51, 23)
        ButtonNew.TabIndex = 7
        ButtonNew.Text = "New"
        ButtonNew.UseVisualStyleBackColor = True
        ' 
        ' ButtonDelete
        ' 
        ButtonDelete.Location = New Point(325, 43)
        ButtonDelete.Name = "ButtonDelete"
        ButtonDelete.Size = New Size(47, 23)
        ButtonDelete.TabIndex = 6
        ButtonDelete.Text = "Del."
        ButtonDelete.UseVisualStyleBackColor = True
        ' 
        ' ComboBox1
        ' 
        ComboBox1.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        ComboBox1.FormattingEnabled = True
        ComboBox1.Location = New Point(6, 45)
        ComboBox1.Name = "ComboBox1"
        ComboBox1.Size = New Size(190, 23)
        ComboBox1.TabIndex = 5
        ' 
        ' CheckBoxPanelDetails
        ' 
        CheckBoxPanelDetails.AutoSize = True
        CheckBoxPanelDetails.FlatStyle = FlatStyle.Popup
        CheckBoxPanelDetails.Location = New Point(202, 129)
        CheckBoxPanelDetails.Name = "CheckBoxPanelDetails"
        CheckBoxPanelDetails.Size = New Size(132, 19)
        CheckBoxPanelDetails.TabIndex = 6
        CheckBoxPanelDetails.Text = "Include panel details"
        CheckBoxPanelDetails.UseVisualStyleBackColor = True
        ' 
        ' GroupBoxPanelDetails
        ' 
        GroupBoxPanelDetails.Controls.Add(CheckedListBox2)
        GroupBoxPanelDetails.Location = New Point(12, 130)
        GroupBoxPanelDetails.Name = "GroupBoxPanelDetails"
        GroupBoxPanelDetails.Size = New Size(378, 206)
        GroupBoxPanelDetails.TabIndex = 7
        GroupBoxPanelDetails.TabStop = False
        GroupBoxPanelDetails.Text = "Panel details"
        ' 
        ' CheckedListBox2
        ' 
        CheckedListBox2.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CheckedListBox2.BorderStyle = BorderStyle.FixedSingle
        CheckedListBox2.CheckOnClick = True
        CheckedListBox2.FormattingEnabled = True
        CheckedListBox2.Location = New Point(6, 23)
        CheckedListBox2.Name = "CheckedListBox2"
        CheckedListBox2.Size = New Size(366, 164)
        CheckedListBox2.TabIndex = 1
        ' 
        ' ButtonRefresh
        ' 
        ButtonRefresh.Image = CType(resources.GetObject("ButtonRefresh.Image"), Image)
        ButtonRefresh.Location = New Point(359, 9)
        ButtonRefresh.Name = "ButtonRefresh"
        ButtonRefresh.Size = New Size(31, 29)
        ButtonRefresh.TabIndex = 5
        ButtonRefresh.UseVisualStyleBackColor = True
        ' 
        ' ToolStrip1
        ' 
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripLabel1, ToolStripComboBoxMode, ToolStripSeparator5, ToolStripButton4, ToolStripSeparator3, ToolStripButton3, ToolStripButton2, ToolStripSeparator1, ToolStripButton1, ToolStripSeparator2, ToolStripButtonExcel, ToolStripSeparator4, ToolStripButtonReplaceExisting, ToolStripButtonUpdateInSchematic, ToolStripSeparator6, ToolStripButtonCircuitSelections})
        ToolStrip1.Location = New Point(3, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1005, 25)
        ToolStrip1.TabIndex = 2
        ToolStrip1.Text = "ToolStrip1"
        ' 
        ' ToolStripLabel1
        ' 
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(38, 22)
        ToolStripLabel1.Text = "Mode"
        ' 
        ' ToolStripComboBoxMode
        ' 
        ToolStripComboBoxMode.DropDownStyle = ComboBoxStyle.DropDownList
        ToolStripComboBoxMode.Items.AddRange(New Object() {"Circuit schedule", "Bill of Quantities"})
        ToolStripComboBoxMode.Name = "ToolStripComboBoxMode"
        ToolStripComboBoxMode.Size = New Size(150, 25)
        ' 
        ' ToolStripSeparator5
        ' 
        ToolStripSeparator5.Name = "ToolStripSeparator5"
        ToolStripSeparator5.Size = New Size(6, 25)
        ' 
        ' ToolStripButton4
        ' 
        ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), Image)
        ToolStripButton4.ImageTransparentColor = Color.Magenta
        ToolStripButton4.Name = "ToolStripButton4"
        ToolStripButton4.Size = New Size(52, 22)
        ToolStripButton4.Text = "Print"
        ToolStripButton4.Visible = False
        ' 
        ' ToolStripSeparator3
        ' 
        ToolStripSeparator3.Name = "ToolStripSeparator3"
        ToolStripSeparator3.Size = New Size(6, 25)
        ' 
        ' ToolStripButton3
        ' 
        ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), Image)
        ToolStripButton3.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButton3.ImageTransparentColor = Color.Magenta
        ToolStripButton3.Name = "ToolStripButton3"
        ToolStripButton3.Size = New Size(62, 22)
        ToolStripButton3.Text = "Export"
        ToolStripButton3.ToolTipText = "Export page"
        ' 
        ' ToolStripButton2
        ' 
        ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), Image)
        ToolStripButton2.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButton2.ImageTransparentColor = Color.Magenta
        ToolStripButton2.Name = "ToolStripButton2"
        ToolStripButton2.Size = New Size(117, 22)
        ToolStripButton2.Text = "Export selected..."
        ToolStripButton2.ToolTipText = "Export page"
        ' 
        ' ToolStripSeparator1
        ' 
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 25)
        ' 
        ' ToolStripButton1
        ' 
        ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), Image)
        ToolStripButton1.ImageTransparentColor = Color.Magenta
        ToolStripButton1.Name = "ToolStripButton1"
        ToolStripButton1.Size = New Size(128, 22)
        ToolStripButton1.Text = "Insert to Schematic"
        ' 
        ' ToolStripSeparator2
        ' 
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonExcel
        ' 
        ToolStripButtonExcel.Image = CType(resources.GetObject("ToolStripButtonExcel.Image"), Image)
        ToolStripButtonExcel.ImageTransparentColor = Color.Magenta
        ToolStripButtonExcel.Name = "ToolStripButtonExcel"
        ToolStripButtonExcel.Size = New Size(89, 22)
        ToolStripButtonExcel.Text = "Export Excel"
        ' 
        ' ToolStripSeparator4
        ' 
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonReplaceExisting
        ' 
        ToolStripButtonReplaceExisting.Image = CType(resources.GetObject("ToolStripButtonReplaceExisting.Image"), Image)
        ToolStripButtonReplaceExisting.ImageTransparentColor = Color.Magenta
        ToolStripButtonReplaceExisting.Name = "ToolStripButtonReplaceExisting"
        ToolStripButtonReplaceExisting.Size = New Size(111, 22)
        ToolStripButtonReplaceExisting.Text = "Replace Existing"
        ' 
        ' ToolStripButtonUpdateInSchematic
        ' 
        ToolStripButtonUpdateInSchematic.Image = CType(resources.GetObject("ToolStripButtonUpdateInSchematic.Image"), Image)
        ToolStripButtonUpdateInSchematic.ImageTransparentColor = Color.Magenta
        ToolStripButtonUpdateInSchematic.Name = "ToolStripButtonUpdateInSchematic"
        ToolStripButtonUpdateInSchematic.Size = New Size(108, 22)
        ToolStripButtonUpdateInSchematic.Text = "Update Existing"
        ToolStripButtonUpdateInSchematic.Visible = False
        ' 
        ' ToolStripSeparator6
        ' 
        ToolStripSeparator6.Name = "ToolStripSeparator6"
        ToolStripSeparator6.Size = New Size(6, 25)
        ' 
        ' ToolStripButtonCircuitSelections
        ' 
        ToolStripButtonCircuitSelections.DisplayStyle = ToolStripItemDisplayStyle.Text
        ToolStripButtonCircuitSelections.Image = CType(resources.GetObject("ToolStripButtonCircuitSelections.Image"), Image)
        ToolStripButtonCircuitSelections.ImageTransparentColor = Color.Magenta
        ToolStripButtonCircuitSelections.Name = "ToolStripButtonCircuitSelections"
        ToolStripButtonCircuitSelections.Size = New Size(110, 19)
        ToolStripButtonCircuitSelections.Text = "Circuit selections..."
        ' 
        ' CablesScheduleDwg
        ' 
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(1008, 729)
        Controls.Add(ToolStripContainer1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MinimizeBox = False
        Name = "CablesScheduleDwg"
        ShowInTaskbar = False
        Text = "Cables Schedule"
        WindowState = FormWindowState.Maximized
        GroupBox1.ResumeLayout(False)
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel1.PerformLayout()
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBoxPanelDetails.ResumeLayout(False)
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
