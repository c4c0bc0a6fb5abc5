Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button2 As Button
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents CreateGroupDiscrimintationTablesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents InsertRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonCopyGUID As ToolStripButton
    Friend WithEvents CreateGroupDiscrimintationTablesWithSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TextBoxManufactureVersion As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBoxDC As CheckBox
    Friend WithEvents ToolStripSeparator26 As ToolStripSeparator
    Friend WithEvents ClipCopySettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ClipPasteSettingsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComboBoxRelayType As ComboBox
    Friend WithEvents Label19 As Label
    Friend WithEvents PanelRelay As Panel
    Friend WithEvents CopySettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteSettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripButtonFixLimX1000 As ToolStripButton
    Friend WithEvents ToolStripButtonFixLimReverse As ToolStripButton
    Friend WithEvents DataGridViewTextBoxColumn12 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn35 As DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn36 As DataGridViewTextBoxColumn
    Friend WithEvents RMColumn As DataGridViewTextBoxColumn
    Friend WithEvents CheckBoxGFMultiplierToRaring As CheckBox
    Friend WithEvents CheckBoxHV As CheckBox
    Friend WithEvents PasteSettingsToAllDevicesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InsertTolleranceToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SCToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Friend WithEvents ToolStripButton2 As ToolStripButton
    Friend WithEvents ClipPasteCruvePointsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteCopySettingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Button1 As Button
    Friend WithEvents CheckBoxGFAbsoluteRaring As CheckBox
    Friend WithEvents InsertSettingTolerance10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GCToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonCopyGTs As Button
    Friend WithEvents CheckBoxUseDCBreakingCapacity As CheckBox
    Friend WithEvents GroupBoxBreakingCapacityDC As GroupBox
    Friend WithEvents ToolStrip1 As ToolStrip
End Class
