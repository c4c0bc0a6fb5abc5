Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripButtonSaveBrakingCapacityDC As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCancelBreakingCapacityDC As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCopyBreakingCapacityToAllDevicesDC As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataGridViewBreakingCapacitiesDC As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewComboBoxColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn49 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn50 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxAFD As System.Windows.Forms.CheckBox
    Friend WithEvents CascadingTablesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonSaveDevsForPublsh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PanelFineTune As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxAllowFineTune As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownFineTuneStep As System.Windows.Forms.NumericUpDown
    Friend WithEvents ICToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToAllFameliesBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdjustSettingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SCToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents SCToolStripMenuItem10Per As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SCMultiplierValueToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents FixAbbreviationsAsPerSchninderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteToDeviceOrAllInFamelyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxDigitalRelay As System.Windows.Forms.CheckBox
    Friend WithEvents FixAbreviationSCImMagneticOnlyDevicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteGSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixDiscriminationAfterDeviceTypeClipCopypasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FixCascadingAfterDeviceTypeClipCopypasteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButtonMaxZs As System.Windows.Forms.ToolStripButton
    Friend WithEvents FineTineWithStep1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumnLCType As System.Windows.Forms.DataGridViewComboBoxColumn
End Class
