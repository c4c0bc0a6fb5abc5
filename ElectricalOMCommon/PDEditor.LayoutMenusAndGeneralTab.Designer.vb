Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(PDEditor))
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FixAbbreviationsAsPerSchninderToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixAbbreviationsAsPerSchninderToolStripMenuItem.Text = "Fix abreviations as per schninder"
        Me.FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem.Name = "FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem"
        Me.FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem.Text = "Fix abreviation SC --> Im (Magnetic only devices)"
        Me.FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem.Name = "FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem"
        Me.FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem.Text = "Fix Discrimination after device type clip copy-paste"
        Me.FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem.Name = "FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem"
        Me.FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem.Text = "Fix Cascading after device type clip copy-paste"
        Me.FineTineWithStep1ToolStripMenuItem.Name = "FineTineWithStep1ToolStripMenuItem"
        Me.FineTineWithStep1ToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FineTineWithStep1ToolStripMenuItem.Text = "Fine tine with step 1"
        Me.FixAbreviationsAsPerABBToolStripMenuItem.Name = "FixAbreviationsAsPerABBToolStripMenuItem"
        Me.FixAbreviationsAsPerABBToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixAbreviationsAsPerABBToolStripMenuItem.Text = "Fix abreviations as per ABB"
        Me.SetSlopeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxSlope})
        Me.SetSlopeToolStripMenuItem.Name = "SetSlopeToolStripMenuItem"
        Me.SetSlopeToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.SetSlopeToolStripMenuItem.Text = "Set slope"
        Me.ToolStripTextBoxSlope.Name = "ToolStripTextBoxSlope"
        Me.ToolStripTextBoxSlope.Size = New System.Drawing.Size(100, 23)
        Me.FixRatingMultiplier6xToolStripMenuItem.Name = "FixRatingMultiplier6xToolStripMenuItem"
        Me.FixRatingMultiplier6xToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FixRatingMultiplier6xToolStripMenuItem.Text = "Fix Rating multiplier 6x"
        Me.MakeIsdIiToolStripMenuItem.Name = "MakeIsdIiToolStripMenuItem"
        Me.MakeIsdIiToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.MakeIsdIiToolStripMenuItem.Text = "Make Isd --> Ii for some TM MCCBs"
        Me.FunctionFixXT7ToolStripMenuItem.Name = "FunctionFixXT7ToolStripMenuItem"
        Me.FunctionFixXT7ToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.FunctionFixXT7ToolStripMenuItem.Text = "Copy discriminations and Cascadings from Original device"
        Me.EnableI2tToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LSIToolStripMenuItem})
        Me.EnableI2tToolStripMenuItem.Name = "EnableI2tToolStripMenuItem"
        Me.EnableI2tToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.EnableI2tToolStripMenuItem.Text = "Enable I2t"
        Me.LSIToolStripMenuItem.Name = "LSIToolStripMenuItem"
        Me.LSIToolStripMenuItem.Size = New System.Drawing.Size(89, 22)
        Me.LSIToolStripMenuItem.Text = "LSI"
        Me.ArmsAutoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ABBEkipToolStripMenuItem, Me.RemoveArmsToolStripMenuItem})
        Me.ArmsAutoToolStripMenuItem.Name = "ArmsAutoToolStripMenuItem"
        Me.ArmsAutoToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.ArmsAutoToolStripMenuItem.Text = "Arms auto"
        Me.ABBEkipToolStripMenuItem.Name = "ABBEkipToolStripMenuItem"
        Me.ABBEkipToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.ABBEkipToolStripMenuItem.Text = "ABB Ekip Touch"
        Me.RemoveArmsToolStripMenuItem.Name = "RemoveArmsToolStripMenuItem"
        Me.RemoveArmsToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
        Me.RemoveArmsToolStripMenuItem.Text = "Remove Arms"
        Me.CopyCascadingValuesFromDeviceToolStripMenuItem.Name = "CopyCascadingValuesFromDeviceToolStripMenuItem"
        Me.CopyCascadingValuesFromDeviceToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.CopyCascadingValuesFromDeviceToolStripMenuItem.Text = "Copy cascading values from device"
        Me.SetMinmaxToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IsdToolStripMenuItem, Me.IiToolStripMenuItem})
        Me.SetMinmaxToolStripMenuItem.Name = "SetMinmaxToolStripMenuItem"
        Me.SetMinmaxToolStripMenuItem.Size = New System.Drawing.Size(383, 22)
        Me.SetMinmaxToolStripMenuItem.Text = "Set min-max"
        Me.IsdToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxIsdMinMax})
        Me.IsdToolStripMenuItem.Name = "IsdToolStripMenuItem"
        Me.IsdToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.IsdToolStripMenuItem.Text = "Isd +- %"
        Me.ToolStripTextBoxIsdMinMax.Name = "ToolStripTextBoxIsdMinMax"
        Me.ToolStripTextBoxIsdMinMax.Size = New System.Drawing.Size(100, 23)
        Me.IiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxIiMinMax})
        Me.IiToolStripMenuItem.Name = "IiToolStripMenuItem"
        Me.IiToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.IiToolStripMenuItem.Text = "Ii +=%"
        Me.ToolStripTextBoxIiMinMax.Name = "ToolStripTextBoxIiMinMax"
        Me.ToolStripTextBoxIiMinMax.Size = New System.Drawing.Size(100, 23)
        Me.InsertToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ManufactureToolStripMenuItem, Me.DeviceTypeToolStripMenuItem, Me.DeviceFamelyToolStripMenuItem, Me.DeviceToolStripMenuItem})
        Me.InsertToolStripMenuItem.Image = CType(resources.GetObject("InsertToolStripMenuItem.Image"), System.Drawing.Image)
        Me.InsertToolStripMenuItem.Name = "InsertToolStripMenuItem"
        Me.InsertToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.InsertToolStripMenuItem.Text = "Insert"
        Me.ManufactureToolStripMenuItem.Name = "ManufactureToolStripMenuItem"
        Me.ManufactureToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.ManufactureToolStripMenuItem.Text = "Manufacture"
        Me.DeviceTypeToolStripMenuItem.Name = "DeviceTypeToolStripMenuItem"
        Me.DeviceTypeToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.DeviceTypeToolStripMenuItem.Text = "Device Type"
        Me.DeviceFamelyToolStripMenuItem.Name = "DeviceFamelyToolStripMenuItem"
        Me.DeviceFamelyToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.DeviceFamelyToolStripMenuItem.Text = "Device Famely"
        Me.DeviceToolStripMenuItem.Name = "DeviceToolStripMenuItem"
        Me.DeviceToolStripMenuItem.Size = New System.Drawing.Size(150, 22)
        Me.DeviceToolStripMenuItem.Text = "Device"
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(373, 6)
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CopyToolStripMenuItem.Text = "Copy"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(373, 6)
        Me.MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move up"
        Me.MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move down"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(373, 6)
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(373, 6)
        Me.PreviewCurveToolStripMenuItem.Image = CType(resources.GetObject("PreviewCurveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PreviewCurveToolStripMenuItem.Name = "PreviewCurveToolStripMenuItem"
        Me.PreviewCurveToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PreviewCurveToolStripMenuItem.Text = "Preview curve"
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(373, 6)
        Me.CopyCurvePointsToolStripMenuItem.Enabled = False
        Me.CopyCurvePointsToolStripMenuItem.Name = "CopyCurvePointsToolStripMenuItem"
        Me.CopyCurvePointsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CopyCurvePointsToolStripMenuItem.Text = "Copy curve points"
        Me.PasteCurvePointsToolStripMenuItem.Enabled = False
        Me.PasteCurvePointsToolStripMenuItem.Name = "PasteCurvePointsToolStripMenuItem"
        Me.PasteCurvePointsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PasteCurvePointsToolStripMenuItem.Text = "Paste curve points"
        Me.ClipCopyToolStripMenuItem.Name = "ClipCopyToolStripMenuItem"
        Me.ClipCopyToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.ClipCopyToolStripMenuItem.Text = "ClipCopy"
        Me.ClipPasteToolStripMenuItem.Name = "ClipPasteToolStripMenuItem"
        Me.ClipPasteToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.ClipPasteToolStripMenuItem.Text = "ClipPaste"
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(373, 6)
        Me.CreateGroupDiscrimintationTablesToolStripMenuItem.Name = "CreateGroupDiscrimintationTablesToolStripMenuItem"
        Me.CreateGroupDiscrimintationTablesToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CreateGroupDiscrimintationTablesToolStripMenuItem.Text = "Create group discrimintation tables..."
        Me.CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem.Name = "CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem"
        Me.CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem.Text = "Create group discrimintation tables with device settings..."
        Me.CascadingTablesToolStripMenuItem.Name = "CascadingTablesToolStripMenuItem"
        Me.CascadingTablesToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CascadingTablesToolStripMenuItem.Text = "Cascading tables..."
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(373, 6)
        Me.ClipCopySettingsToolStripMenuItem.Name = "ClipCopySettingsToolStripMenuItem"
        Me.ClipCopySettingsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.ClipCopySettingsToolStripMenuItem.Text = "ClipCopySettings"
        Me.ClipPasteSettingsToolStripMenuItem.Name = "ClipPasteSettingsToolStripMenuItem"
        Me.ClipPasteSettingsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.ClipPasteSettingsToolStripMenuItem.Text = "ClipPasteSettings"
        Me.PasteSettingsToAllDevicesToolStripMenuItem.Name = "PasteSettingsToAllDevicesToolStripMenuItem"
        Me.PasteSettingsToAllDevicesToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PasteSettingsToAllDevicesToolStripMenuItem.Text = "Clip Paste Settings to All devices"
        Me.CopySettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LCToolStripMenuItem, Me.SCToolStripMenuItem, Me.STToolStripMenuItem, Me.ICToolStripMenuItem, Me.GToolStripMenuItem, Me.ARMSToolStripMenuItem, Me.StepSettingsToolStripMenuItem})
        Me.CopySettingToolStripMenuItem.Name = "CopySettingToolStripMenuItem"
        Me.CopySettingToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CopySettingToolStripMenuItem.Text = "Copy Setting"
        Me.LCToolStripMenuItem.Name = "LCToolStripMenuItem"
        Me.LCToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.LCToolStripMenuItem.Text = "LC"
        Me.SCToolStripMenuItem.Name = "SCToolStripMenuItem"
        Me.SCToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.SCToolStripMenuItem.Text = "SC"
        Me.STToolStripMenuItem.Name = "STToolStripMenuItem"
        Me.STToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.STToolStripMenuItem.Text = "ST"
        Me.ICToolStripMenuItem.Name = "ICToolStripMenuItem"
        Me.ICToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ICToolStripMenuItem.Text = "IC"
        Me.GToolStripMenuItem.Name = "GToolStripMenuItem"
        Me.GToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.GToolStripMenuItem.Text = "G"
        Me.ARMSToolStripMenuItem.Name = "ARMSToolStripMenuItem"
        Me.ARMSToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.ARMSToolStripMenuItem.Text = "ARMS"
        Me.StepSettingsToolStripMenuItem.Name = "StepSettingsToolStripMenuItem"
        Me.StepSettingsToolStripMenuItem.Size = New System.Drawing.Size(142, 22)
        Me.StepSettingsToolStripMenuItem.Text = "Step Settings"
        Me.PasteSettingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteToDeviceOrAllInFamelyToolStripMenuItem, Me.PasteToAllFameliesBelowToolStripMenuItem, Me.PasteGSettingsToolStripMenuItem, Me.PasteStepSettingsToolStripMenuItem})
        Me.PasteSettingToolStripMenuItem.Name = "PasteSettingToolStripMenuItem"
        Me.PasteSettingToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PasteSettingToolStripMenuItem.Text = "Paste Setting"
        Me.PasteToDeviceOrAllInFamelyToolStripMenuItem.Name = "PasteToDeviceOrAllInFamelyToolStripMenuItem"
        Me.PasteToDeviceOrAllInFamelyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F12), System.Windows.Forms.Keys)
        Me.PasteToDeviceOrAllInFamelyToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.PasteToDeviceOrAllInFamelyToolStripMenuItem.Text = "Paste to device or all in famely"
        Me.PasteToAllFameliesBelowToolStripMenuItem.Name = "PasteToAllFameliesBelowToolStripMenuItem"
        Me.PasteToAllFameliesBelowToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.PasteToAllFameliesBelowToolStripMenuItem.Text = "Paste to all famelies below"
        Me.PasteGSettingsToolStripMenuItem.Name = "PasteGSettingsToolStripMenuItem"
        Me.PasteGSettingsToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.PasteGSettingsToolStripMenuItem.Text = "Paste G settings"
        Me.PasteStepSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxStepSettingKey})
        Me.PasteStepSettingsToolStripMenuItem.Name = "PasteStepSettingsToolStripMenuItem"
        Me.PasteStepSettingsToolStripMenuItem.Size = New System.Drawing.Size(291, 22)
        Me.PasteStepSettingsToolStripMenuItem.Text = "Paste StepSettings"
        Me.ToolStripTextBoxStepSettingKey.Name = "ToolStripTextBoxStepSettingKey"
        Me.ToolStripTextBoxStepSettingKey.Size = New System.Drawing.Size(100, 23)
        Me.InsertTolleranceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SCToolStripMenuItem1})
        Me.InsertTolleranceToolStripMenuItem.Name = "InsertTolleranceToolStripMenuItem"
        Me.InsertTolleranceToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.InsertTolleranceToolStripMenuItem.Text = "Insert setting tolerance (20%)"
        Me.SCToolStripMenuItem1.Name = "SCToolStripMenuItem1"
        Me.SCToolStripMenuItem1.Size = New System.Drawing.Size(88, 22)
        Me.SCToolStripMenuItem1.Text = "SC"
        Me.InsertSettingTolerance10ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GCToolStripMenuItem, Me.SCToolStripMenuItem10Per, Me.IiToolStripMenuItem10per})
        Me.InsertSettingTolerance10ToolStripMenuItem.Name = "InsertSettingTolerance10ToolStripMenuItem"
        Me.InsertSettingTolerance10ToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.InsertSettingTolerance10ToolStripMenuItem.Text = "Insert setting tolerance (10%)"
        Me.GCToolStripMenuItem.Name = "GCToolStripMenuItem"
        Me.GCToolStripMenuItem.Size = New System.Drawing.Size(90, 22)
        Me.GCToolStripMenuItem.Text = "GC"
        Me.SCToolStripMenuItem10Per.Name = "SCToolStripMenuItem10Per"
        Me.SCToolStripMenuItem10Per.Size = New System.Drawing.Size(90, 22)
        Me.SCToolStripMenuItem10Per.Text = "SC"
        Me.IiToolStripMenuItem10per.Name = "IiToolStripMenuItem10per"
        Me.IiToolStripMenuItem10per.Size = New System.Drawing.Size(90, 22)
        Me.IiToolStripMenuItem10per.Text = "Ii"
        Me.ClipPasteCruvePointsToolStripMenuItem.Name = "ClipPasteCruvePointsToolStripMenuItem"
        Me.ClipPasteCruvePointsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.ClipPasteCruvePointsToolStripMenuItem.Text = "ClipPasteCruvePoints"
        Me.PasteCopySettingToolStripMenuItem.Name = "PasteCopySettingToolStripMenuItem"
        Me.PasteCopySettingToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PasteCopySettingToolStripMenuItem.Text = "PasteCopySetting"
        Me.InsertDeviceRatingToAllFamiliesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxRatingToAll})
        Me.InsertDeviceRatingToAllFamiliesToolStripMenuItem.Name = "InsertDeviceRatingToAllFamiliesToolStripMenuItem"
        Me.InsertDeviceRatingToAllFamiliesToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.InsertDeviceRatingToAllFamiliesToolStripMenuItem.Text = "Insert device rating to all families"
        Me.ToolStripTextBoxRatingToAll.Name = "ToolStripTextBoxRatingToAll"
        Me.ToolStripTextBoxRatingToAll.Size = New System.Drawing.Size(100, 23)
        Me.CopyAllBelowToolStripMenuItem.Name = "CopyAllBelowToolStripMenuItem"
        Me.CopyAllBelowToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CopyAllBelowToolStripMenuItem.Text = "Copy all families below"
        Me.PasteAllBelowlToolStripMenuItem.Name = "PasteAllBelowlToolStripMenuItem"
        Me.PasteAllBelowlToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.PasteAllBelowlToolStripMenuItem.Text = "Paste all families below"
        Me.ToolStripSeparator55.Name = "ToolStripSeparator55"
        Me.ToolStripSeparator55.Size = New System.Drawing.Size(373, 6)
        Me.RemoveDiscriminationsToolStripMenuItem.Name = "RemoveDiscriminationsToolStripMenuItem"
        Me.RemoveDiscriminationsToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.RemoveDiscriminationsToolStripMenuItem.Text = "Remove discriminations"
        Me.CheckDiscriminationsForDuplicatesToolStripMenuItem.Name = "CheckDiscriminationsForDuplicatesToolStripMenuItem"
        Me.CheckDiscriminationsForDuplicatesToolStripMenuItem.Size = New System.Drawing.Size(376, 22)
        Me.CheckDiscriminationsForDuplicatesToolStripMenuItem.Text = "Check discriminations for duplicates"
        Me.TabControl1.Controls.Add(Me.TabPageGeneral)
        Me.TabControl1.Controls.Add(Me.TabPageCharacteristics)
        Me.TabControl1.Controls.Add(Me.TabPageSettings)
        Me.TabControl1.Controls.Add(Me.TabPageDiscriminationTables)
        Me.TabControl1.Controls.Add(Me.TabPageTempFactors)
        Me.TabControl1.Controls.Add(Me.TabPageEditAttachments)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(781, 690)
        Me.TabControl1.TabIndex = 1
        Me.TabPageGeneral.Controls.Add(Me.NumericUpDown_gM)
        Me.TabPageGeneral.Controls.Add(Me.Label26)
        Me.TabPageGeneral.Controls.Add(Me.Button11)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxEVRCD)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxBDirect)
        Me.TabPageGeneral.Controls.Add(Me.CheckBox3P)
        Me.TabPageGeneral.Controls.Add(Me.ButtonSeMainDeviceForCascading)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxReflex)
        Me.TabPageGeneral.Controls.Add(Me.Label25)
        Me.TabPageGeneral.Controls.Add(Me.ComboBoxSpecificTripUnit)
        Me.TabPageGeneral.Controls.Add(Me.CheckBox5P)
        Me.TabPageGeneral.Controls.Add(Me.ButtonCheckCommonGUID)
        Me.TabPageGeneral.Controls.Add(Me.Button4)
        Me.TabPageGeneral.Controls.Add(Me.Button3)
        Me.TabPageGeneral.Controls.Add(Me.PanelFineTune)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxAFD)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxUseDCBreakingCapacity)
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxBreakingCapacityDC)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxHV)
        Me.TabPageGeneral.Controls.Add(Me.PanelRelay)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxDC)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxManufactureVersion)
        Me.TabPageGeneral.Controls.Add(Me.Label18)
        Me.TabPageGeneral.Controls.Add(Me.Button2)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxHidden)
        Me.TabPageGeneral.Controls.Add(Me.ButtonGenerateId)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxFuse3036)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxCompliance)
        Me.TabPageGeneral.Controls.Add(Me.Label13)
        Me.TabPageGeneral.Controls.Add(Me.CheckBoxObsolete)
        Me.TabPageGeneral.Controls.Add(Me.PanelRCD)
        Me.TabPageGeneral.Controls.Add(Me.ComboBoxType)
        Me.TabPageGeneral.Controls.Add(Me.Label10)
        Me.TabPageGeneral.Controls.Add(Me.Label9)
        Me.TabPageGeneral.Controls.Add(Me.PictureBoxSymbol)
        Me.TabPageGeneral.Controls.Add(Me.NumericUpDownRating)
        Me.TabPageGeneral.Controls.Add(Me.LabelRating)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxDescription)
        Me.TabPageGeneral.Controls.Add(Me.LabelDescription)
        Me.TabPageGeneral.Controls.Add(Me.TextBoxId)
        Me.TabPageGeneral.Controls.Add(Me.LabelId)
        Me.TabPageGeneral.Controls.Add(Me.GroupBoxBreakingCapacity)
        Me.TabPageGeneral.Controls.Add(Me.PanelMCCB)
        Me.TabPageGeneral.Controls.Add(Me.PanelMCBCurve)
        Me.TabPageGeneral.Controls.Add(Me.PanelBreakingTime)
        Me.TabPageGeneral.Location = New System.Drawing.Point(4, 24)
        Me.TabPageGeneral.Name = "TabPageGeneral"
        Me.TabPageGeneral.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGeneral.Size = New System.Drawing.Size(773, 662)
        Me.TabPageGeneral.TabIndex = 0
        Me.TabPageGeneral.Text = "General"
        Me.TabPageGeneral.UseVisualStyleBackColor = True
        Me.NumericUpDown_gM.DecimalPlaces = 2
        Me.NumericUpDown_gM.Location = New System.Drawing.Point(589, 339)
        Me.NumericUpDown_gM.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDown_gM.Name = "NumericUpDown_gM"
        Me.NumericUpDown_gM.Size = New System.Drawing.Size(77, 23)
        Me.NumericUpDown_gM.TabIndex = 52
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(502, 341)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(81, 15)
        Me.Label26.TabIndex = 51
        Me.Label26.Text = "gM Rating (A)"
        Me.Button11.Location = New System.Drawing.Point(568, 397)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(114, 23)
        Me.Button11.TabIndex = 50
        Me.Button11.Text = "Check RCBO mA"
        Me.Button11.UseVisualStyleBackColor = True
        Me.CheckBoxEVRCD.AutoSize = True
        Me.CheckBoxEVRCD.Location = New System.Drawing.Point(672, 103)
        Me.CheckBoxEVRCD.Name = "CheckBoxEVRCD"
        Me.CheckBoxEVRCD.Size = New System.Drawing.Size(65, 19)
        Me.CheckBoxEVRCD.TabIndex = 49
        Me.CheckBoxEVRCD.Text = "EV RCD"
        Me.CheckBoxEVRCD.UseVisualStyleBackColor = True
        Me.CheckBoxEVRCD.Visible = False
        Me.CheckBoxBDirect.AutoSize = True
        Me.CheckBoxBDirect.Location = New System.Drawing.Point(568, 103)
        Me.CheckBoxBDirect.Name = "CheckBoxBDirect"
        Me.CheckBoxBDirect.Size = New System.Drawing.Size(98, 19)
        Me.CheckBoxBDirect.TabIndex = 48
        Me.CheckBoxBDirect.Text = "Bi-Directional"
        Me.CheckBoxBDirect.UseVisualStyleBackColor = True
        Me.CheckBoxBDirect.Visible = False
        Me.CheckBox3P.AutoSize = True
        Me.CheckBox3P.Location = New System.Drawing.Point(272, 102)
        Me.CheckBox3P.Name = "CheckBox3P"
        Me.CheckBox3P.Size = New System.Drawing.Size(39, 19)
        Me.CheckBox3P.TabIndex = 47
        Me.CheckBox3P.Text = "3P"
        Me.CheckBox3P.UseVisualStyleBackColor = True
        Me.ButtonSeMainDeviceForCascading.Location = New System.Drawing.Point(607, 63)
        Me.ButtonSeMainDeviceForCascading.Name = "ButtonSeMainDeviceForCascading"
        Me.ButtonSeMainDeviceForCascading.Size = New System.Drawing.Size(158, 23)
        Me.ButtonSeMainDeviceForCascading.TabIndex = 46
        Me.ButtonSeMainDeviceForCascading.Text = "Set main device for cascading"
        Me.ButtonSeMainDeviceForCascading.UseVisualStyleBackColor = True
        Me.CheckBoxReflex.AutoSize = True
        Me.CheckBoxReflex.Location = New System.Drawing.Point(487, 101)
        Me.CheckBoxReflex.Name = "CheckBoxReflex"
        Me.CheckBoxReflex.Size = New System.Drawing.Size(57, 19)
        Me.CheckBoxReflex.TabIndex = 45
        Me.CheckBoxReflex.Text = "Reflex"
        Me.CheckBoxReflex.UseVisualStyleBackColor = True
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(317, 103)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(90, 15)
        Me.Label25.TabIndex = 44
        Me.Label25.Text = "SpecificTripUnit"
        Me.ComboBoxSpecificTripUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSpecificTripUnit.FormattingEnabled = True
        Me.ComboBoxSpecificTripUnit.Items.AddRange(New Object() {"None", "Mlogic 2", "Mlogic 5-6-7", "GE_MPactPlus30-40", "vip300", "ABB_Ekip", "SIEMENS_ETU_VA", "SIEMENS_ETU_WA", "TERASAKI", "GE PremEon S"})
        Me.ComboBoxSpecificTripUnit.Location = New System.Drawing.Point(399, 98)
        Me.ComboBoxSpecificTripUnit.Name = "ComboBoxSpecificTripUnit"
        Me.ComboBoxSpecificTripUnit.Size = New System.Drawing.Size(82, 23)
        Me.ComboBoxSpecificTripUnit.TabIndex = 43
        Me.CheckBox5P.AutoSize = True
        Me.CheckBox5P.Location = New System.Drawing.Point(227, 102)
        Me.CheckBox5P.Name = "CheckBox5P"
        Me.CheckBox5P.Size = New System.Drawing.Size(39, 19)
        Me.CheckBox5P.TabIndex = 42
        Me.CheckBox5P.Text = "5P"
        Me.CheckBox5P.UseVisualStyleBackColor = True
        Me.ButtonCheckCommonGUID.Location = New System.Drawing.Point(636, 14)
        Me.ButtonCheckCommonGUID.Name = "ButtonCheckCommonGUID"
        Me.ButtonCheckCommonGUID.Size = New System.Drawing.Size(129, 23)
        Me.ButtonCheckCommonGUID.TabIndex = 41
        Me.ButtonCheckCommonGUID.Text = "Check Guid"
        Me.ButtonCheckCommonGUID.UseVisualStyleBackColor = True
        Me.Button4.Location = New System.Drawing.Point(636, 167)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(129, 23)
        Me.Button4.TabIndex = 40
        Me.Button4.Text = "Make all ETU Fine tune"
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button3.Location = New System.Drawing.Point(224, 392)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(135, 23)
        Me.Button3.TabIndex = 38
        Me.Button3.Text = "Fix compliace for MCCB"
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        Me.PanelFineTune.Controls.Add(Me.Label30)
        Me.PanelFineTune.Controls.Add(Me.NumericUpDownMinIrMultFineTune)
        Me.PanelFineTune.Controls.Add(Me.CheckBoxAllowFineTune)
        Me.PanelFineTune.Controls.Add(Me.Label20)
        Me.PanelFineTune.Controls.Add(Me.NumericUpDownFineTuneStep)
        Me.PanelFineTune.Location = New System.Drawing.Point(494, 196)
        Me.PanelFineTune.Name = "PanelFineTune"
        Me.PanelFineTune.Size = New System.Drawing.Size(273, 37)
        Me.PanelFineTune.TabIndex = 37
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(183, 10)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(42, 15)
        Me.Label30.TabIndex = 22
        Me.Label30.Text = "MinIrX"
        Me.NumericUpDownMinIrMultFineTune.DecimalPlaces = 2
        Me.NumericUpDownMinIrMultFineTune.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownMinIrMultFineTune.Location = New System.Drawing.Point(226, 7)
        Me.NumericUpDownMinIrMultFineTune.Maximum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownMinIrMultFineTune.Name = "NumericUpDownMinIrMultFineTune"
        Me.NumericUpDownMinIrMultFineTune.Size = New System.Drawing.Size(45, 23)
        Me.NumericUpDownMinIrMultFineTune.TabIndex = 23
        Me.CheckBoxAllowFineTune.AutoSize = True
        Me.CheckBoxAllowFineTune.Location = New System.Drawing.Point(82, 9)
        Me.CheckBoxAllowFineTune.Name = "CheckBoxAllowFineTune"
        Me.CheckBoxAllowFineTune.Size = New System.Drawing.Size(106, 19)
        Me.CheckBoxAllowFineTune.TabIndex = 21
        Me.CheckBoxAllowFineTune.Text = "Allow fine tune"
        Me.CheckBoxAllowFineTune.UseVisualStyleBackColor = True
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 9)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(30, 15)
        Me.Label20.TabIndex = 19
        Me.Label20.Text = "Step"
        Me.NumericUpDownFineTuneStep.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.NumericUpDownFineTuneStep.Location = New System.Drawing.Point(38, 7)
        Me.NumericUpDownFineTuneStep.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownFineTuneStep.Name = "NumericUpDownFineTuneStep"
        Me.NumericUpDownFineTuneStep.Size = New System.Drawing.Size(40, 23)
        Me.NumericUpDownFineTuneStep.TabIndex = 20
        Me.NumericUpDownFineTuneStep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CheckBoxAFD.AutoSize = True
        Me.CheckBoxAFD.Location = New System.Drawing.Point(177, 102)
        Me.CheckBoxAFD.Name = "CheckBoxAFD"
        Me.CheckBoxAFD.Size = New System.Drawing.Size(48, 19)
        Me.CheckBoxAFD.TabIndex = 26
        Me.CheckBoxAFD.Text = "AFD"
        Me.CheckBoxAFD.UseVisualStyleBackColor = True
        Me.CheckBoxAFD.Visible = False
        Me.CheckBoxUseDCBreakingCapacity.AutoSize = True
        Me.CheckBoxUseDCBreakingCapacity.Location = New System.Drawing.Point(406, 414)
        Me.CheckBoxUseDCBreakingCapacity.Name = "CheckBoxUseDCBreakingCapacity"
        Me.CheckBoxUseDCBreakingCapacity.Size = New System.Drawing.Size(160, 19)
        Me.CheckBoxUseDCBreakingCapacity.TabIndex = 36
        Me.CheckBoxUseDCBreakingCapacity.Text = "Use DC Breaking capacity"
        Me.CheckBoxUseDCBreakingCapacity.UseVisualStyleBackColor = True
        Me.GroupBoxBreakingCapacityDC.Controls.Add(Me.ToolStrip1)
        Me.GroupBoxBreakingCapacityDC.Controls.Add(Me.DataGridViewBreakingCapacitiesDC)
        Me.GroupBoxBreakingCapacityDC.Location = New System.Drawing.Point(403, 437)
        Me.GroupBoxBreakingCapacityDC.Name = "GroupBoxBreakingCapacityDC"
        Me.GroupBoxBreakingCapacityDC.Size = New System.Drawing.Size(373, 156)
        Me.GroupBoxBreakingCapacityDC.TabIndex = 35
        Me.GroupBoxBreakingCapacityDC.TabStop = False
        Me.GroupBoxBreakingCapacityDC.Text = "Breaking Capacity (dc)"
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonSaveBrakingCapacityDC, Me.ToolStripSeparator29, Me.ToolStripButtonCancelBreakingCapacityDC, Me.ToolStripSeparator30, Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 19)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(367, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip2"
        Me.ToolStripButtonSaveBrakingCapacityDC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonSaveBrakingCapacityDC.Image = CType(resources.GetObject("ToolStripButtonSaveBrakingCapacityDC.Image"), System.Drawing.Image)
        Me.ToolStripButtonSaveBrakingCapacityDC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonSaveBrakingCapacityDC.Name = "ToolStripButtonSaveBrakingCapacityDC"
        Me.ToolStripButtonSaveBrakingCapacityDC.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonSaveBrakingCapacityDC.Text = "Save"
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripButtonCancelBreakingCapacityDC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCancelBreakingCapacityDC.Image = CType(resources.GetObject("ToolStripButtonCancelBreakingCapacityDC.Image"), System.Drawing.Image)
        Me.ToolStripButtonCancelBreakingCapacityDC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCancelBreakingCapacityDC.Name = "ToolStripButtonCancelBreakingCapacityDC"
        Me.ToolStripButtonCancelBreakingCapacityDC.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCancelBreakingCapacityDC.Text = "Cancel"
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Image = CType(resources.GetObject("ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Image"), System.Drawing.Image)
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Name = "ToolStripButtonCopyBreakingCapacityToAllDevicesDC"
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButtonCopyBreakingCapacityToAllDevicesDC.Text = "Copy to all devices"
        Me.DataGridViewBreakingCapacitiesDC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewBreakingCapacitiesDC.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewBreakingCapacitiesDC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewBreakingCapacitiesDC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBreakingCapacitiesDC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewComboBoxColumn2, Me.DataGridViewTextBoxColumn49, Me.DataGridViewTextBoxColumn50})
        Me.DataGridViewBreakingCapacitiesDC.ContextMenuStrip = Me.ContextMenuStripTimeAmps
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(161, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewBreakingCapacitiesDC.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewBreakingCapacitiesDC.Location = New System.Drawing.Point(3, 44)
        Me.DataGridViewBreakingCapacitiesDC.Name = "DataGridViewBreakingCapacitiesDC"
        Me.DataGridViewBreakingCapacitiesDC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.DataGridViewBreakingCapacitiesDC.Size = New System.Drawing.Size(367, 109)
        Me.DataGridViewBreakingCapacitiesDC.TabIndex = 2
        Me.DataGridViewComboBoxColumn2.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.DataGridViewComboBoxColumn2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DataGridViewComboBoxColumn2.HeaderText = "Voltage (V)"
        Me.DataGridViewComboBoxColumn2.Items.AddRange(New Object() {"240", "415", "440", "500", "525", "690"})
        Me.DataGridViewComboBoxColumn2.Name = "DataGridViewComboBoxColumn2"
        Me.DataGridViewComboBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewComboBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewTextBoxColumn49.HeaderText = "Ultimate Icu (kA)"
        Me.DataGridViewTextBoxColumn49.Name = "DataGridViewTextBoxColumn49"
        Me.DataGridViewTextBoxColumn50.HeaderText = "Service Ics (kA)"
        Me.DataGridViewTextBoxColumn50.Name = "DataGridViewTextBoxColumn50"
    End Sub

End Class
