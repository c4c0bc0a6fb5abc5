Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripBreakingCapacity As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSaveBrakingCapacity As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonCancelBreakingCapacity As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMinCurve As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSaveCurve As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonMinCurve As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLimitedCurrent As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSaveCurrentLimiting As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCancelCurrnetLimiting As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLTEnergy As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSaveLTEnergy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCancelLTEnergy As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripEarthCurve As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSaveEarthCurve As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCancelEarthCurve As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonGenerateMultiples As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonGenerateMultiplesEarth As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonCopyBreakingCapacityToAllDevices As System.Windows.Forms.ToolStripButton
    Friend WithEvents InsertToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManufactureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceFamelyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeviceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBoxFuse3036 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPageEditAttachments As System.Windows.Forms.TabPage
    Friend WithEvents GroupBoxEditInfo As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxChecked As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCheckedBy As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxAttachements As System.Windows.Forms.GroupBox
    Friend WithEvents ToolStripAttachments As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonAddAttacment As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
End Class
