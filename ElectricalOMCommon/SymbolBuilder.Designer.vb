Partial Class SymbolBuilder
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SymbolBuilder))
        ToolStrip1 = New ToolStrip()
        ToolStripButtonNew = New ToolStripButton()
        ToolStripButtonLoad = New ToolStripButton()
        ToolStripSeparator2 = New ToolStripSeparator()
        ToolStripLabel2 = New ToolStripLabel()
        ToolStripComboBoxCategories = New ToolStripComboBox()
        ToolStripButtonShowPageFrameBox = New ToolStripButton()
        ToolStripSeparator1 = New ToolStripSeparator()
        ToolStripLabel1 = New ToolStripLabel()
        ToolStripTextBoxName = New ToolStripTextBox()
        ToolStripSeparator4 = New ToolStripSeparator()
        ToolStripButtonSave = New ToolStripButton()
        SplitContainer1 = New SplitContainer()
        SplitContainer2 = New SplitContainer()
        DrawingCommands1 = New DrawingCommands()
        BuilderDrawingControl1 = New BuilderDrawingControl()
        TabControl1 = New TabControl()
        TabPageGeneralProperties = New TabPage()
        CheckBoxUseInLegend = New CheckBox()
        TextBoxLegendDescriptionSchematic = New TextBox()
        Label4 = New Label()
        LabelPrice = New Label()
        NumericUpDownPrice = New NumericUpDown()
        TabPagePlanProperties = New TabPage()
        CheckBoxPrintSymbolColour = New CheckBox()
        CheckBoxMonochrome = New CheckBox()
        CheckBoxUsePlan = New CheckBox()
        GroupBox1 = New GroupBox()
        Label6 = New Label()
        Label5 = New Label()
        NumericUpDownWire_Elevation = New NumericUpDown()
        ComboBoxEndDir = New ComboBox()
        NumericUpDownEndExtraLength = New NumericUpDown()
        Label7 = New Label()
        ComboBoxStartDir = New ComboBox()
        NumericUpDownExtraLengthStart = New NumericUpDown()
        Label8 = New Label()
        CheckBoxDefaultSnapToWall = New CheckBox()
        TextBoxLegendDescription = New TextBox()
        Label3 = New Label()
        Label1 = New Label()
        NumericUpDownElevation = New NumericUpDown()
        NumericUpDownInstallationPoints = New NumericUpDown()
        Label2 = New Label()
        TabPageFrame = New TabPage()
        scCustomAttributes = New SplitContainer()
        btnLocalCustomAttributes = New Button()
        btnGlobalCustomAttributes = New Button()
        ButtonProjectDocNo = New Button()
        ButtonProjectNo = New Button()
        ButtonProjectStage = New Button()
        ButtonProjectStatus = New Button()
        ButtonLogo2 = New Button()
        CheckBoxHideFrameOutline = New CheckBox()
        Button14 = New Button()
        Button15 = New Button()
        Button20 = New Button()
        Button21 = New Button()
        Button16 = New Button()
        Button17 = New Button()
        Button18 = New Button()
        Button19 = New Button()
        Button12 = New Button()
        Button13 = New Button()
        Button10 = New Button()
        Button11 = New Button()
        Button8 = New Button()
        Button9 = New Button()
        Button6 = New Button()
        Button7 = New Button()
        Button1 = New Button()
        Button5 = New Button()
        Button4 = New Button()
        Button3 = New Button()
        Button2 = New Button()
        ButtonREVTable = New Button()
        ButtonREVStatic = New Button()
        NumericUpDownRevNo = New NumericUpDown()
        ToolStripContainer1 = New ToolStripContainer()
        ToolStrip1.SuspendLayout()
        CType(SplitContainer1, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer1.Panel1.SuspendLayout()
        SplitContainer1.Panel2.SuspendLayout()
        SplitContainer1.SuspendLayout()
        CType(SplitContainer2, ComponentModel.ISupportInitialize).BeginInit()
        SplitContainer2.Panel1.SuspendLayout()
        SplitContainer2.Panel2.SuspendLayout()
        SplitContainer2.SuspendLayout()
        TabControl1.SuspendLayout()
        TabPageGeneralProperties.SuspendLayout()
        CType(NumericUpDownPrice, ComponentModel.ISupportInitialize).BeginInit()
        TabPagePlanProperties.SuspendLayout()
        GroupBox1.SuspendLayout()
        CType(NumericUpDownWire_Elevation, ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownEndExtraLength, ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownExtraLengthStart, ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownElevation, ComponentModel.ISupportInitialize).BeginInit()
        CType(NumericUpDownInstallationPoints, ComponentModel.ISupportInitialize).BeginInit()
        TabPageFrame.SuspendLayout()
        CType(scCustomAttributes, ComponentModel.ISupportInitialize).BeginInit()
        scCustomAttributes.Panel2.SuspendLayout()
        scCustomAttributes.SuspendLayout()
        CType(NumericUpDownRevNo, ComponentModel.ISupportInitialize).BeginInit()
        ToolStripContainer1.ContentPanel.SuspendLayout()
        ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        ToolStripContainer1.SuspendLayout()
        SuspendLayout()
        ' ToolStrip1
        ToolStrip1.Dock = DockStyle.None
        ToolStrip1.GripStyle = ToolStripGripStyle.Hidden
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButtonNew, ToolStripButtonLoad, ToolStripSeparator2, ToolStripLabel2, ToolStripComboBoxCategories, ToolStripButtonShowPageFrameBox, ToolStripSeparator1, ToolStripLabel1, ToolStripTextBoxName, ToolStripSeparator4, ToolStripButtonSave})
        ToolStrip1.Location = New Point(0, 0)
        ToolStrip1.Name = "ToolStrip1"
        ToolStrip1.Size = New Size(1215, 27)
        ToolStrip1.Stretch = True
        ToolStrip1.TabIndex = 10
        ToolStrip1.Text = "ToolStrip1"
        ' ToolStripButtonNew
        ToolStripButtonNew.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonNew.Image = CType(resources.GetObject("ToolStripButtonNew.Image"), Image)
        ToolStripButtonNew.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButtonNew.ImageTransparentColor = Color.Magenta
        ToolStripButtonNew.Name = "ToolStripButtonNew"
        ToolStripButtonNew.Size = New Size(24, 24)
        ToolStripButtonNew.Text = "New symbol"
        ' ToolStripButtonLoad
        ToolStripButtonLoad.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonLoad.Image = CType(resources.GetObject("ToolStripButtonLoad.Image"), Image)
        ToolStripButtonLoad.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButtonLoad.ImageTransparentColor = Color.Magenta
        ToolStripButtonLoad.Name = "ToolStripButtonLoad"
        ToolStripButtonLoad.Size = New Size(24, 24)
        ToolStripButtonLoad.Text = "Create new from another symbol..."
        ' ToolStripSeparator2
        ToolStripSeparator2.Name = "ToolStripSeparator2"
        ToolStripSeparator2.Size = New Size(6, 27)
        ' ToolStripLabel2
        ToolStripLabel2.Name = "ToolStripLabel2"
        ToolStripLabel2.Size = New Size(55, 24)
        ToolStripLabel2.Text = "Category"
        ' ToolStripComboBoxCategories
        ToolStripComboBoxCategories.DropDownStyle = ComboBoxStyle.DropDownList
        ToolStripComboBoxCategories.Items.AddRange(New Object() {"Sources", "Distribution Circuits", "Final Circuits", "Circuit Protection", "Switching and Isolation", "Conductors", "Instrument", "Controls", "Other"})
        ToolStripComboBoxCategories.Name = "ToolStripComboBoxCategories"
        ToolStripComboBoxCategories.Size = New Size(150, 27)
        ' ToolStripButtonShowPageFrameBox
        ToolStripButtonShowPageFrameBox.CheckOnClick = True
        ToolStripButtonShowPageFrameBox.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonShowPageFrameBox.Image = CType(resources.GetObject("ToolStripButtonShowPageFrameBox.Image"), Image)
        ToolStripButtonShowPageFrameBox.ImageTransparentColor = Color.Magenta
        ToolStripButtonShowPageFrameBox.Name = "ToolStripButtonShowPageFrameBox"
        ToolStripButtonShowPageFrameBox.Size = New Size(23, 24)
        ToolStripButtonShowPageFrameBox.Text = "Include the page frame box when saving"
        ToolStripButtonShowPageFrameBox.Visible = False
        ' ToolStripSeparator1
        ToolStripSeparator1.Name = "ToolStripSeparator1"
        ToolStripSeparator1.Size = New Size(6, 27)
        ' ToolStripLabel1
        ToolStripLabel1.Name = "ToolStripLabel1"
        ToolStripLabel1.Size = New Size(80, 24)
        ToolStripLabel1.Text = "Symbol name"
        ' ToolStripTextBoxName
        ToolStripTextBoxName.Name = "ToolStripTextBoxName"
        ToolStripTextBoxName.Size = New Size(200, 27)
        ' ToolStripSeparator4
        ToolStripSeparator4.Name = "ToolStripSeparator4"
        ToolStripSeparator4.Size = New Size(6, 27)
        ' ToolStripButtonSave
        ToolStripButtonSave.DisplayStyle = ToolStripItemDisplayStyle.Image
        ToolStripButtonSave.Image = CType(resources.GetObject("ToolStripButtonSave.Image"), Image)
        ToolStripButtonSave.ImageScaling = ToolStripItemImageScaling.None
        ToolStripButtonSave.ImageTransparentColor = Color.Magenta
        ToolStripButtonSave.Name = "ToolStripButtonSave"
        ToolStripButtonSave.Size = New Size(24, 24)
        ToolStripButtonSave.Text = "Save symbol to library"
        ' SplitContainer1
        SplitContainer1.Dock = DockStyle.Fill
        SplitContainer1.FixedPanel = FixedPanel.Panel2
        SplitContainer1.Location = New Point(0, 0)
        SplitContainer1.Name = "SplitContainer1"
        ' SplitContainer1.Panel1
        SplitContainer1.Panel1.Controls.Add(SplitContainer2)
        ' SplitContainer1.Panel2
        SplitContainer1.Panel2.Controls.Add(TabControl1)
        SplitContainer1.Size = New Size(1215, 678)
        SplitContainer1.SplitterDistance = 931
        SplitContainer1.TabIndex = 11
        ' SplitContainer2
        SplitContainer2.Dock = DockStyle.Fill
        SplitContainer2.FixedPanel = FixedPanel.Panel1
        SplitContainer2.Location = New Point(0, 0)
        SplitContainer2.Name = "SplitContainer2"
        SplitContainer2.Orientation = Orientation.Horizontal
        ' SplitContainer2.Panel1
        SplitContainer2.Panel1.Controls.Add(DrawingCommands1)
        ' SplitContainer2.Panel2
        SplitContainer2.Panel2.Controls.Add(BuilderDrawingControl1)
        SplitContainer2.Size = New Size(931, 678)
        SplitContainer2.TabIndex = 5
        ' DrawingCommands1
        DrawingCommands1._base = Nothing
        DrawingCommands1.ActiveDoc = Nothing
        DrawingCommands1.CommandLine = Nothing
        DrawingCommands1.Dock = DockStyle.Fill
        DrawingCommands1.Grid = Nothing
        DrawingCommands1.Location = New Point(0, 0)
        DrawingCommands1.mColorComboBox = Nothing
        DrawingCommands1.mLayersComboBox = Nothing
        DrawingCommands1.mLinetypeComboBox = Nothing
        DrawingCommands1.mLineWeightComboBox = Nothing
        DrawingCommands1.Name = "DrawingCommands1"
        DrawingCommands1.Size = New Size(931, 50)
        DrawingCommands1.TabIndex = 4
        ' BuilderDrawingControl1
        BuilderDrawingControl1.AllowDrop = True
        BuilderDrawingControl1.Dock = DockStyle.Fill
        BuilderDrawingControl1.Location = New Point(0, 0)
        BuilderDrawingControl1.Name = "BuilderDrawingControl1"
        BuilderDrawingControl1.Size = New Size(931, 624)
        BuilderDrawingControl1.TabIndex = 0
        ' TabControl1
        TabControl1.Controls.Add(TabPageGeneralProperties)
        TabControl1.Controls.Add(TabPagePlanProperties)
        TabControl1.Controls.Add(TabPageFrame)
        TabControl1.Dock = DockStyle.Fill
        TabControl1.Location = New Point(0, 0)
        TabControl1.Name = "TabControl1"
        TabControl1.SelectedIndex = 0
        TabControl1.Size = New Size(280, 678)
        TabControl1.TabIndex = 6
        ' TabPageGeneralProperties
        TabPageGeneralProperties.Controls.Add(CheckBoxUseInLegend)
        TabPageGeneralProperties.Controls.Add(TextBoxLegendDescriptionSchematic)
        TabPageGeneralProperties.Controls.Add(Label4)
        TabPageGeneralProperties.Controls.Add(LabelPrice)
        TabPageGeneralProperties.Controls.Add(NumericUpDownPrice)
        TabPageGeneralProperties.Location = New Point(4, 24)
        TabPageGeneralProperties.Name = "TabPageGeneralProperties"
        TabPageGeneralProperties.Padding = New Padding(3)
        TabPageGeneralProperties.Size = New Size(272, 650)
        TabPageGeneralProperties.TabIndex = 0
        TabPageGeneralProperties.Text = "General Properties"
        TabPageGeneralProperties.UseVisualStyleBackColor = True
        ' CheckBoxUseInLegend
        CheckBoxUseInLegend.AutoSize = True
        CheckBoxUseInLegend.Checked = True
        CheckBoxUseInLegend.CheckState = CheckState.Checked
        CheckBoxUseInLegend.FlatStyle = FlatStyle.Flat
        CheckBoxUseInLegend.Location = New Point(36, 125)
        CheckBoxUseInLegend.Name = "CheckBoxUseInLegend"
        CheckBoxUseInLegend.Size = New Size(95, 19)
        CheckBoxUseInLegend.TabIndex = 10
        CheckBoxUseInLegend.Text = "Use in legend"
        CheckBoxUseInLegend.UseVisualStyleBackColor = True
        ' TextBoxLegendDescriptionSchematic
        TextBoxLegendDescriptionSchematic.BorderStyle = BorderStyle.FixedSingle
        TextBoxLegendDescriptionSchematic.Location = New Point(36, 64)
        TextBoxLegendDescriptionSchematic.Multiline = True
        TextBoxLegendDescriptionSchematic.Name = "TextBoxLegendDescriptionSchematic"
        TextBoxLegendDescriptionSchematic.ScrollBars = ScrollBars.Both
        TextBoxLegendDescriptionSchematic.Size = New Size(228, 44)
        TextBoxLegendDescriptionSchematic.TabIndex = 9
        ' Label4
        Label4.AutoSize = True
        Label4.Location = New Point(36, 46)
        Label4.Name = "Label4"
        Label4.Size = New Size(108, 15)
        Label4.TabIndex = 8
        Label4.Text = "Legend description"
        ' LabelPrice
        LabelPrice.AutoSize = True
        LabelPrice.Location = New Point(36, 15)
        LabelPrice.Name = "LabelPrice"
        LabelPrice.Size = New Size(74, 15)
        LabelPrice.TabIndex = 0
        LabelPrice.Text = "Default Price"
        ' NumericUpDownPrice
        NumericUpDownPrice.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownPrice.DecimalPlaces = 2
        NumericUpDownPrice.Location = New Point(128, 13)
        NumericUpDownPrice.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        NumericUpDownPrice.Name = "NumericUpDownPrice"
        NumericUpDownPrice.Size = New Size(67, 23)
        NumericUpDownPrice.TabIndex = 1
        ' TabPagePlanProperties
        TabPagePlanProperties.Controls.Add(CheckBoxPrintSymbolColour)
        TabPagePlanProperties.Controls.Add(CheckBoxMonochrome)
        TabPagePlanProperties.Controls.Add(CheckBoxUsePlan)
        TabPagePlanProperties.Controls.Add(GroupBox1)
        TabPagePlanProperties.Controls.Add(CheckBoxDefaultSnapToWall)
        TabPagePlanProperties.Controls.Add(TextBoxLegendDescription)
        TabPagePlanProperties.Controls.Add(Label3)
        TabPagePlanProperties.Controls.Add(Label1)
        TabPagePlanProperties.Controls.Add(NumericUpDownElevation)
        TabPagePlanProperties.Controls.Add(NumericUpDownInstallationPoints)
        TabPagePlanProperties.Controls.Add(Label2)
        TabPagePlanProperties.Location = New Point(4, 24)
        TabPagePlanProperties.Name = "TabPagePlanProperties"
        TabPagePlanProperties.Padding = New Padding(3)
        TabPagePlanProperties.Size = New Size(272, 650)
        TabPagePlanProperties.TabIndex = 1
        TabPagePlanProperties.Text = "Plan Design Properties"
        TabPagePlanProperties.UseVisualStyleBackColor = True
        ' CheckBoxPrintSymbolColour
        CheckBoxPrintSymbolColour.AutoSize = True
        CheckBoxPrintSymbolColour.FlatStyle = FlatStyle.Flat
        CheckBoxPrintSymbolColour.Location = New Point(26, 357)
        CheckBoxPrintSymbolColour.Name = "CheckBoxPrintSymbolColour"
        CheckBoxPrintSymbolColour.Size = New Size(128, 19)
        CheckBoxPrintSymbolColour.TabIndex = 14
        CheckBoxPrintSymbolColour.Text = "Print symbol colour"
        CheckBoxPrintSymbolColour.UseVisualStyleBackColor = True
        ' CheckBoxMonochrome
        CheckBoxMonochrome.AutoSize = True
        CheckBoxMonochrome.Checked = True
        CheckBoxMonochrome.CheckState = CheckState.Checked
        CheckBoxMonochrome.FlatStyle = FlatStyle.Flat
        CheckBoxMonochrome.Location = New Point(26, 310)
        CheckBoxMonochrome.Name = "CheckBoxMonochrome"
        CheckBoxMonochrome.Size = New Size(97, 19)
        CheckBoxMonochrome.TabIndex = 13
        CheckBoxMonochrome.Text = "Monochrome"
        CheckBoxMonochrome.UseVisualStyleBackColor = True
        ' CheckBoxUsePlan
        CheckBoxUsePlan.AutoSize = True
        CheckBoxUsePlan.Checked = True
        CheckBoxUsePlan.CheckState = CheckState.Checked
        CheckBoxUsePlan.FlatStyle = FlatStyle.Flat
        CheckBoxUsePlan.Location = New Point(27, 263)
        CheckBoxUsePlan.Name = "CheckBoxUsePlan"
        CheckBoxUsePlan.Size = New Size(95, 19)
        CheckBoxUsePlan.TabIndex = 12
        CheckBoxUsePlan.Text = "Use in legend"
        CheckBoxUsePlan.UseVisualStyleBackColor = True
        ' GroupBox1
        GroupBox1.Controls.Add(Label6)
        GroupBox1.Controls.Add(Label5)
        GroupBox1.Controls.Add(NumericUpDownWire_Elevation)
        GroupBox1.Controls.Add(ComboBoxEndDir)
        GroupBox1.Controls.Add(NumericUpDownEndExtraLength)
        GroupBox1.Controls.Add(Label7)
        GroupBox1.Controls.Add(ComboBoxStartDir)
        GroupBox1.Controls.Add(NumericUpDownExtraLengthStart)
        GroupBox1.Controls.Add(Label8)
        GroupBox1.Location = New Point(28, 182)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(236, 59)
        GroupBox1.TabIndex = 11
        GroupBox1.TabStop = False
        GroupBox1.Text = "Default wiring properties"
        ' Label6
        Label6.AutoSize = True
        Label6.Location = New Point(156, 32)
        Label6.Name = "Label6"
        Label6.Size = New Size(55, 15)
        Label6.TabIndex = 20
        Label6.Text = "Direction"
        Label6.Visible = False
        ' Label5
        Label5.AutoSize = True
        Label5.Location = New Point(2, 30)
        Label5.Name = "Label5"
        Label5.Size = New Size(77, 15)
        Label5.TabIndex = 19
        Label5.Text = "Elevation (m)"
        ' NumericUpDownWire_Elevation
        NumericUpDownWire_Elevation.DecimalPlaces = 2
        NumericUpDownWire_Elevation.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        NumericUpDownWire_Elevation.Location = New Point(88, 28)
        NumericUpDownWire_Elevation.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        NumericUpDownWire_Elevation.Minimum = New Decimal(New Integer() {1000, 0, 0, Integer.MinValue})
        NumericUpDownWire_Elevation.Name = "NumericUpDownWire_Elevation"
        NumericUpDownWire_Elevation.Size = New Size(55, 23)
        NumericUpDownWire_Elevation.TabIndex = 18
        NumericUpDownWire_Elevation.TextAlign = HorizontalAlignment.Center
        ' ComboBoxEndDir
        ComboBoxEndDir.FormattingEnabled = True
        ComboBoxEndDir.Items.AddRange(New Object() {"Up", "Down"})
        ComboBoxEndDir.Location = New Point(149, 75)
        ComboBoxEndDir.Name = "ComboBoxEndDir"
        ComboBoxEndDir.Size = New Size(65, 23)
        ComboBoxEndDir.TabIndex = 15
        ComboBoxEndDir.Visible = False
        ' NumericUpDownEndExtraLength
        NumericUpDownEndExtraLength.DecimalPlaces = 2
        NumericUpDownEndExtraLength.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        NumericUpDownEndExtraLength.Location = New Point(88, 76)
        NumericUpDownEndExtraLength.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        NumericUpDownEndExtraLength.Name = "NumericUpDownEndExtraLength"
        NumericUpDownEndExtraLength.Size = New Size(55, 23)
        NumericUpDownEndExtraLength.TabIndex = 16
        NumericUpDownEndExtraLength.TextAlign = HorizontalAlignment.Center
        NumericUpDownEndExtraLength.Visible = False
        ' Label7
        Label7.AutoSize = True
        Label7.Location = New Point(2, 78)
        Label7.Name = "Label7"
        Label7.Size = New Size(86, 15)
        Label7.TabIndex = 17
        Label7.Text = "End length (m)"
        Label7.Visible = False
        ' ComboBoxStartDir
        ComboBoxStartDir.FormattingEnabled = True
        ComboBoxStartDir.Items.AddRange(New Object() {"Up", "Down"})
        ComboBoxStartDir.Location = New Point(149, 51)
        ComboBoxStartDir.Name = "ComboBoxStartDir"
        ComboBoxStartDir.Size = New Size(65, 23)
        ComboBoxStartDir.TabIndex = 11
        ComboBoxStartDir.Visible = False
        ' NumericUpDownExtraLengthStart
        NumericUpDownExtraLengthStart.DecimalPlaces = 2
        NumericUpDownExtraLengthStart.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        NumericUpDownExtraLengthStart.Location = New Point(88, 52)
        NumericUpDownExtraLengthStart.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        NumericUpDownExtraLengthStart.Name = "NumericUpDownExtraLengthStart"
        NumericUpDownExtraLengthStart.Size = New Size(55, 23)
        NumericUpDownExtraLengthStart.TabIndex = 12
        NumericUpDownExtraLengthStart.TextAlign = HorizontalAlignment.Center
        NumericUpDownExtraLengthStart.Visible = False
        ' Label8
        Label8.AutoSize = True
        Label8.Location = New Point(2, 54)
        Label8.Name = "Label8"
        Label8.Size = New Size(90, 15)
        Label8.TabIndex = 13
        Label8.Text = "Start length (m)"
        Label8.Visible = False
        ' CheckBoxDefaultSnapToWall
        CheckBoxDefaultSnapToWall.AutoSize = True
        CheckBoxDefaultSnapToWall.FlatStyle = FlatStyle.Flat
        CheckBoxDefaultSnapToWall.Location = New Point(30, 81)
        CheckBoxDefaultSnapToWall.Name = "CheckBoxDefaultSnapToWall"
        CheckBoxDefaultSnapToWall.Size = New Size(128, 19)
        CheckBoxDefaultSnapToWall.TabIndex = 8
        CheckBoxDefaultSnapToWall.Text = "Default snap to wall"
        CheckBoxDefaultSnapToWall.UseVisualStyleBackColor = True
        ' TextBoxLegendDescription
        TextBoxLegendDescription.BorderStyle = BorderStyle.FixedSingle
        TextBoxLegendDescription.Location = New Point(30, 132)
        TextBoxLegendDescription.Multiline = True
        TextBoxLegendDescription.Name = "TextBoxLegendDescription"
        TextBoxLegendDescription.ScrollBars = ScrollBars.Both
        TextBoxLegendDescription.Size = New Size(234, 44)
        TextBoxLegendDescription.TabIndex = 9
        ' Label3
        Label3.AutoSize = True
        Label3.Location = New Point(27, 115)
        Label3.Name = "Label3"
        Label3.Size = New Size(108, 15)
        Label3.TabIndex = 6
        Label3.Text = "Legend description"
        ' Label1
        Label1.AutoSize = True
        Label1.Location = New Point(27, 11)
        Label1.Name = "Label1"
        Label1.Size = New Size(143, 15)
        Label1.TabIndex = 2
        Label1.Text = "Default final circuit points"
        ' NumericUpDownElevation
        NumericUpDownElevation.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownElevation.DecimalPlaces = 2
        NumericUpDownElevation.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        NumericUpDownElevation.Location = New Point(207, 44)
        NumericUpDownElevation.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        NumericUpDownElevation.Minimum = New Decimal(New Integer() {1000, 0, 0, Integer.MinValue})
        NumericUpDownElevation.Name = "NumericUpDownElevation"
        NumericUpDownElevation.Size = New Size(57, 23)
        NumericUpDownElevation.TabIndex = 5
        ' NumericUpDownInstallationPoints
        NumericUpDownInstallationPoints.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownInstallationPoints.Location = New Point(207, 9)
        NumericUpDownInstallationPoints.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        NumericUpDownInstallationPoints.Name = "NumericUpDownInstallationPoints"
        NumericUpDownInstallationPoints.Size = New Size(57, 23)
        NumericUpDownInstallationPoints.TabIndex = 3
        NumericUpDownInstallationPoints.Value = New Decimal(New Integer() {1, 0, 0, 0})
        ' Label2
        Label2.AutoSize = True
        Label2.Location = New Point(27, 46)
        Label2.Name = "Label2"
        Label2.Size = New Size(118, 15)
        Label2.TabIndex = 4
        Label2.Text = "Default elevation (m)"
        ' TabPageFrame
        TabPageFrame.AutoScroll = True
        TabPageFrame.Controls.Add(scCustomAttributes)
        TabPageFrame.Controls.Add(ButtonProjectDocNo)
        TabPageFrame.Controls.Add(ButtonProjectNo)
        TabPageFrame.Controls.Add(ButtonProjectStage)
        TabPageFrame.Controls.Add(ButtonProjectStatus)
        TabPageFrame.Controls.Add(ButtonLogo2)
        TabPageFrame.Controls.Add(CheckBoxHideFrameOutline)
        TabPageFrame.Controls.Add(Button14)
        TabPageFrame.Controls.Add(Button15)
        TabPageFrame.Controls.Add(Button20)
        TabPageFrame.Controls.Add(Button21)
        TabPageFrame.Controls.Add(Button16)
        TabPageFrame.Controls.Add(Button17)
        TabPageFrame.Controls.Add(Button18)
        TabPageFrame.Controls.Add(Button19)
        TabPageFrame.Controls.Add(Button12)
        TabPageFrame.Controls.Add(Button13)
        TabPageFrame.Controls.Add(Button10)
        TabPageFrame.Controls.Add(Button11)
        TabPageFrame.Controls.Add(Button8)
        TabPageFrame.Controls.Add(Button9)
        TabPageFrame.Controls.Add(Button6)
        TabPageFrame.Controls.Add(Button7)
        TabPageFrame.Controls.Add(Button1)
        TabPageFrame.Controls.Add(Button5)
        TabPageFrame.Controls.Add(Button4)
        TabPageFrame.Controls.Add(Button3)
        TabPageFrame.Controls.Add(Button2)
        TabPageFrame.Controls.Add(ButtonREVTable)
        TabPageFrame.Controls.Add(ButtonREVStatic)
        TabPageFrame.Controls.Add(NumericUpDownRevNo)
        TabPageFrame.Location = New Point(4, 24)
        TabPageFrame.Name = "TabPageFrame"
        TabPageFrame.Padding = New Padding(3)
        TabPageFrame.Size = New Size(272, 650)
        TabPageFrame.TabIndex = 2
        TabPageFrame.Text = "Frame"
        TabPageFrame.UseVisualStyleBackColor = True
        ' scCustomAttributes
        scCustomAttributes.Dock = DockStyle.Bottom
        scCustomAttributes.FixedPanel = FixedPanel.Panel2
        scCustomAttributes.Location = New Point(3, 563)
        scCustomAttributes.Name = "scCustomAttributes"
        scCustomAttributes.Orientation = Orientation.Horizontal
        scCustomAttributes.Panel1MinSize = 2
        ' scCustomAttributes.Panel2
        scCustomAttributes.Panel2.Controls.Add(btnLocalCustomAttributes)
        scCustomAttributes.Panel2.Controls.Add(btnGlobalCustomAttributes)
        scCustomAttributes.Panel2MinSize = 60
        scCustomAttributes.Size = New Size(266, 84)
        scCustomAttributes.SplitterDistance = 23
        scCustomAttributes.SplitterWidth = 1
        scCustomAttributes.TabIndex = 31
        ' btnLocalCustomAttributes
        btnLocalCustomAttributes.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnLocalCustomAttributes.FlatStyle = FlatStyle.Flat
        btnLocalCustomAttributes.Location = New Point(6, 3)
        btnLocalCustomAttributes.Name = "btnLocalCustomAttributes"
        btnLocalCustomAttributes.Size = New Size(255, 23)
        btnLocalCustomAttributes.TabIndex = 24
        btnLocalCustomAttributes.Tag = "LocalCustomAttributes"
        btnLocalCustomAttributes.Text = "Show Frame Custom Attributes..."
        btnLocalCustomAttributes.UseVisualStyleBackColor = True
        ' btnGlobalCustomAttributes
        btnGlobalCustomAttributes.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        btnGlobalCustomAttributes.FlatStyle = FlatStyle.Flat
        btnGlobalCustomAttributes.Location = New Point(6, 29)
        btnGlobalCustomAttributes.Name = "btnGlobalCustomAttributes"
        btnGlobalCustomAttributes.Size = New Size(255, 23)
        btnGlobalCustomAttributes.TabIndex = 25
        btnGlobalCustomAttributes.Tag = "GlobalCustomAttributes"
        btnGlobalCustomAttributes.Text = "Show Project Custom Attributes..."
        btnGlobalCustomAttributes.UseVisualStyleBackColor = True
        ' ButtonProjectDocNo
        ButtonProjectDocNo.FlatStyle = FlatStyle.Flat
        ButtonProjectDocNo.Location = New Point(6, 185)
        ButtonProjectDocNo.Name = "ButtonProjectDocNo"
        ButtonProjectDocNo.Size = New Size(123, 23)
        ButtonProjectDocNo.TabIndex = 29
        ButtonProjectDocNo.Tag = "PROJECT_DOC_NO:2.0"
        ButtonProjectDocNo.Text = "Project doc no."
        ButtonProjectDocNo.UseVisualStyleBackColor = True
        ' ButtonProjectNo
        ButtonProjectNo.FlatStyle = FlatStyle.Flat
        ButtonProjectNo.Location = New Point(135, 186)
        ButtonProjectNo.Name = "ButtonProjectNo"
        ButtonProjectNo.Size = New Size(130, 23)
        ButtonProjectNo.TabIndex = 30
        ButtonProjectNo.Tag = "PROJECT_NO:2"
        ButtonProjectNo.Text = "Project no."
        ButtonProjectNo.UseVisualStyleBackColor = True
        ' ButtonProjectStage
        ButtonProjectStage.FlatStyle = FlatStyle.Flat
        ButtonProjectStage.Location = New Point(6, 161)
        ButtonProjectStage.Name = "ButtonProjectStage"
        ButtonProjectStage.Size = New Size(123, 23)
        ButtonProjectStage.TabIndex = 27
        ButtonProjectStage.Tag = "PROJECT_STAGE:2.0"
        ButtonProjectStage.Text = "Project stage"
        ButtonProjectStage.UseVisualStyleBackColor = True
        ' ButtonProjectStatus
        ButtonProjectStatus.FlatStyle = FlatStyle.Flat
        ButtonProjectStatus.Location = New Point(135, 162)
        ButtonProjectStatus.Name = "ButtonProjectStatus"
        ButtonProjectStatus.Size = New Size(130, 23)
        ButtonProjectStatus.TabIndex = 28
        ButtonProjectStatus.Tag = "PROJECT_STATUS:2"
        ButtonProjectStatus.Text = "Project status"
        ButtonProjectStatus.UseVisualStyleBackColor = True
        ' ButtonLogo2
        ButtonLogo2.FlatStyle = FlatStyle.Flat
        ButtonLogo2.Location = New Point(137, 29)
        ButtonLogo2.Name = "ButtonLogo2"
        ButtonLogo2.Size = New Size(128, 23)
        ButtonLogo2.TabIndex = 26
        ButtonLogo2.Tag = "Logo2"
        ButtonLogo2.Text = "Logo 2"
        ButtonLogo2.UseVisualStyleBackColor = True
        ' CheckBoxHideFrameOutline
        CheckBoxHideFrameOutline.AutoSize = True
        CheckBoxHideFrameOutline.FlatStyle = FlatStyle.Flat
        CheckBoxHideFrameOutline.Location = New Point(7, 6)
        CheckBoxHideFrameOutline.Name = "CheckBoxHideFrameOutline"
        CheckBoxHideFrameOutline.Size = New Size(140, 19)
        CheckBoxHideFrameOutline.TabIndex = 23
        CheckBoxHideFrameOutline.Text = "Hide page outline box"
        CheckBoxHideFrameOutline.UseVisualStyleBackColor = True
        ' Button14
        Button14.FlatStyle = FlatStyle.Flat
        Button14.Location = New Point(135, 509)
        Button14.Name = "Button14"
        Button14.Size = New Size(127, 23)
        Button14.TabIndex = 21
        Button14.Tag = "SHEET_NO:1.75"
        Button14.Text = "Sheet no."
        Button14.UseVisualStyleBackColor = True
        ' Button15
        Button15.FlatStyle = FlatStyle.Flat
        Button15.Location = New Point(135, 534)
        Button15.Name = "Button15"
        Button15.Size = New Size(127, 23)
        Button15.TabIndex = 22
        Button15.Tag = "SHEET_NO_LABEL:1.5"
        Button15.Text = "Sheet no. label"
        Button15.UseVisualStyleBackColor = True
        ' Button20
        Button20.FlatStyle = FlatStyle.Flat
        Button20.Location = New Point(6, 509)
        Button20.Name = "Button20"
        Button20.Size = New Size(123, 23)
        Button20.TabIndex = 19
        Button20.Tag = "DOCUMENT_NO:1.75"
        Button20.Text = "Document no."
        Button20.UseVisualStyleBackColor = True
        ' Button21
        Button21.FlatStyle = FlatStyle.Flat
        Button21.Location = New Point(6, 534)
        Button21.Name = "Button21"
        Button21.Size = New Size(123, 23)
        Button21.TabIndex = 20
        Button21.Tag = "DOCUMENT_NO_LABEL:1.5"
        Button21.Text = "Doc. no. label"
        Button21.UseVisualStyleBackColor = True
        ' Button16
        Button16.FlatStyle = FlatStyle.Flat
        Button16.Location = New Point(134, 448)
        Button16.Name = "Button16"
        Button16.Size = New Size(130, 23)
        Button16.TabIndex = 17
        Button16.Tag = "REVISION_DATE:1.75"
        Button16.Text = "Last revision date"
        Button16.UseVisualStyleBackColor = True
        ' Button17
        Button17.FlatStyle = FlatStyle.Flat
        Button17.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Button17.Location = New Point(134, 473)
        Button17.Name = "Button17"
        Button17.Size = New Size(130, 23)
        Button17.TabIndex = 18
        Button17.Tag = "REVISION_DATE_LABEL:1.5"
        Button17.Text = "Last rev. date label"
        Button17.UseVisualStyleBackColor = True
        ' Button18
        Button18.FlatStyle = FlatStyle.Flat
        Button18.Location = New Point(6, 448)
        Button18.Name = "Button18"
        Button18.Size = New Size(123, 23)
        Button18.TabIndex = 15
        Button18.Tag = "DESIGN_DATE:1.75"
        Button18.Text = "Design date"
        Button18.UseVisualStyleBackColor = True
        ' Button19
        Button19.FlatStyle = FlatStyle.Flat
        Button19.Location = New Point(6, 473)
        Button19.Name = "Button19"
        Button19.Size = New Size(123, 23)
        Button19.TabIndex = 16
        Button19.Tag = "DESIGN_DATE_LABEL:1.5"
        Button19.Text = "Design date label"
        Button19.UseVisualStyleBackColor = True
        ' Button12
        Button12.FlatStyle = FlatStyle.Flat
        Button12.Location = New Point(135, 394)
        Button12.Name = "Button12"
        Button12.Size = New Size(130, 23)
        Button12.TabIndex = 11
        Button12.Tag = "REVISION_BY:2.0"
        Button12.Text = "Last revision by"
        Button12.UseVisualStyleBackColor = True
        ' Button13
        Button13.FlatStyle = FlatStyle.Flat
        Button13.Location = New Point(135, 418)
        Button13.Name = "Button13"
        Button13.Size = New Size(130, 23)
        Button13.TabIndex = 12
        Button13.Tag = "REVISION_BY_LABEL:1.5"
        Button13.Text = "Last revision by label"
        Button13.UseVisualStyleBackColor = True
        ' Button10
        Button10.FlatStyle = FlatStyle.Flat
        Button10.Location = New Point(6, 393)
        Button10.Name = "Button10"
        Button10.Size = New Size(123, 23)
        Button10.TabIndex = 9
        Button10.Tag = "DESIGN_BY:2.0"
        Button10.Text = "Design by"
        Button10.UseVisualStyleBackColor = True
        ' Button11
        Button11.FlatStyle = FlatStyle.Flat
        Button11.Location = New Point(6, 417)
        Button11.Name = "Button11"
        Button11.Size = New Size(123, 23)
        Button11.TabIndex = 10
        Button11.Tag = "DESIGN_BY_LABEL:1.5"
        Button11.Text = "Design by label"
        Button11.UseVisualStyleBackColor = True
        ' Button8
        Button8.FlatStyle = FlatStyle.Flat
        Button8.Location = New Point(7, 339)
        Button8.Name = "Button8"
        Button8.Size = New Size(258, 23)
        Button8.TabIndex = 7
        Button8.Tag = "PROJECT_SUBTITLE:2.0"
        Button8.Text = "Page details"
        Button8.UseVisualStyleBackColor = True
        ' Button9
        Button9.FlatStyle = FlatStyle.Flat
        Button9.Location = New Point(7, 363)
        Button9.Name = "Button9"
        Button9.Size = New Size(258, 23)
        Button9.TabIndex = 8
        Button9.Tag = "PROJECT_SUBTITLE_LABEL:1.5"
        Button9.Text = "Page details label"
        Button9.UseVisualStyleBackColor = True
        ' Button6
        Button6.FlatStyle = FlatStyle.Flat
        Button6.Location = New Point(7, 282)
        Button6.Name = "Button6"
        Button6.Size = New Size(258, 23)
        Button6.TabIndex = 5
        Button6.Tag = "PROJECT_CLIENT:2.0"
        Button6.Text = "Client"
        Button6.UseVisualStyleBackColor = True
        ' Button7
        Button7.FlatStyle = FlatStyle.Flat
        Button7.Location = New Point(7, 306)
        Button7.Name = "Button7"
        Button7.Size = New Size(258, 23)
        Button7.TabIndex = 6
        Button7.Tag = "PROJECT_CLIENT_LABEL:1.5"
        Button7.Text = "Client label"
        Button7.UseVisualStyleBackColor = True
        ' Button1
        Button1.FlatStyle = FlatStyle.Flat
        Button1.Location = New Point(7, 225)
        Button1.Name = "Button1"
        Button1.Size = New Size(258, 23)
        Button1.TabIndex = 3
        Button1.Tag = "DESIGN_OFFICE:2.0"
        Button1.Text = "Design office"
        Button1.UseVisualStyleBackColor = True
        ' Button5
        Button5.FlatStyle = FlatStyle.Flat
        Button5.Location = New Point(7, 249)
        Button5.Name = "Button5"
        Button5.Size = New Size(258, 23)
        Button5.TabIndex = 4
        Button5.Tag = "DESIGN_OFFICE_LABEL:1.5"
        Button5.Text = "Design office label"
        Button5.UseVisualStyleBackColor = True
        ' Button4
        Button4.FlatStyle = FlatStyle.Flat
        Button4.Location = New Point(7, 109)
        Button4.Name = "Button4"
        Button4.Size = New Size(258, 23)
        Button4.TabIndex = 1
        Button4.Tag = "PROJECT_NAME:2.0"
        Button4.Text = "Project name"
        Button4.UseVisualStyleBackColor = True
        ' Button3
        Button3.FlatStyle = FlatStyle.Flat
        Button3.Location = New Point(6, 29)
        Button3.Name = "Button3"
        Button3.Size = New Size(123, 23)
        Button3.TabIndex = 0
        Button3.Tag = "Logo"
        Button3.Text = "Logo 1"
        Button3.UseVisualStyleBackColor = True
        ' Button2
        Button2.FlatStyle = FlatStyle.Flat
        Button2.Location = New Point(7, 133)
        Button2.Name = "Button2"
        Button2.Size = New Size(258, 23)
        Button2.TabIndex = 2
        Button2.Tag = "PROJECT_NAME_LABEL:1.5"
        Button2.Text = "Project name label"
        Button2.UseVisualStyleBackColor = True
        ' ButtonREVTable
        ButtonREVTable.FlatStyle = FlatStyle.Flat
        ButtonREVTable.Location = New Point(7, 57)
        ButtonREVTable.Name = "ButtonREVTable"
        ButtonREVTable.Size = New Size(258, 23)
        ButtonREVTable.TabIndex = 2
        ButtonREVTable.Tag = "DYNAMIC_REVISIONS_TABLE:3.5"
        ButtonREVTable.Text = "Dynamic revisions table"
        ButtonREVTable.UseVisualStyleBackColor = True
        ' ButtonREVStatic
        ButtonREVStatic.FlatStyle = FlatStyle.Flat
        ButtonREVStatic.Location = New Point(6, 81)
        ButtonREVStatic.Name = "ButtonREVStatic"
        ButtonREVStatic.Size = New Size(203, 23)
        ButtonREVStatic.TabIndex = 2
        ButtonREVStatic.Tag = "STATIC_REVISIONS_TABLE:3.5"
        ButtonREVStatic.Text = "Static revisions"
        ButtonREVStatic.UseVisualStyleBackColor = True
        ' NumericUpDownRevNo
        NumericUpDownRevNo.BorderStyle = BorderStyle.FixedSingle
        NumericUpDownRevNo.Location = New Point(215, 81)
        NumericUpDownRevNo.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        NumericUpDownRevNo.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        NumericUpDownRevNo.Name = "NumericUpDownRevNo"
        NumericUpDownRevNo.Size = New Size(49, 23)
        NumericUpDownRevNo.TabIndex = 2
        NumericUpDownRevNo.Value = New Decimal(New Integer() {5, 0, 0, 0})
        ' ToolStripContainer1
        ToolStripContainer1.BottomToolStripPanelVisible = False
        ' ToolStripContainer1.ContentPanel
        ToolStripContainer1.ContentPanel.Controls.Add(SplitContainer1)
        ToolStripContainer1.ContentPanel.Size = New Size(1215, 678)
        ToolStripContainer1.Dock = DockStyle.Fill
        ToolStripContainer1.LeftToolStripPanelVisible = False
        ToolStripContainer1.Location = New Point(0, 0)
        ToolStripContainer1.Name = "ToolStripContainer1"
        ToolStripContainer1.RightToolStripPanelVisible = False
        ToolStripContainer1.Size = New Size(1215, 705)
        ToolStripContainer1.TabIndex = 1
        ToolStripContainer1.Text = "ToolStripContainer1"
        ' ToolStripContainer1.TopToolStripPanel
        ToolStripContainer1.TopToolStripPanel.Controls.Add(ToolStrip1)
        ' SymbolBuilder
        AutoScaleMode = AutoScaleMode.None
        ClientSize = New Size(1215, 705)
        Controls.Add(ToolStripContainer1)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Name = "SymbolBuilder"
        Text = "Symbol Builder - New"
        ToolStrip1.ResumeLayout(False)
        ToolStrip1.PerformLayout()
        SplitContainer1.Panel1.ResumeLayout(False)
        SplitContainer1.Panel2.ResumeLayout(False)
        CType(SplitContainer1, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer1.ResumeLayout(False)
        SplitContainer2.Panel1.ResumeLayout(False)
        SplitContainer2.Panel2.ResumeLayout(False)
        CType(SplitContainer2, ComponentModel.ISupportInitialize).EndInit()
        SplitContainer2.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPageGeneralProperties.ResumeLayout(False)
        TabPageGeneralProperties.PerformLayout()
        CType(NumericUpDownPrice, ComponentModel.ISupportInitialize).EndInit()
        TabPagePlanProperties.ResumeLayout(False)
        TabPagePlanProperties.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(NumericUpDownWire_Elevation, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownEndExtraLength, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownExtraLengthStart, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownElevation, ComponentModel.ISupportInitialize).EndInit()
        CType(NumericUpDownInstallationPoints, ComponentModel.ISupportInitialize).EndInit()
        TabPageFrame.ResumeLayout(False)
        TabPageFrame.PerformLayout()
        scCustomAttributes.Panel2.ResumeLayout(False)
        CType(scCustomAttributes, ComponentModel.ISupportInitialize).EndInit()
        scCustomAttributes.ResumeLayout(False)
        CType(NumericUpDownRevNo, ComponentModel.ISupportInitialize).EndInit()
        ToolStripContainer1.ContentPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        ToolStripContainer1.TopToolStripPanel.PerformLayout()
        ToolStripContainer1.ResumeLayout(False)
        ToolStripContainer1.PerformLayout()
        ResumeLayout(False)
    End Sub

End Class
