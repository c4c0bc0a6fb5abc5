Partial Class PDEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents NumericUpDownNonTrippingTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownBreakingTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxUseBreakingTime As System.Windows.Forms.CheckBox
    Friend WithEvents PanelBreakingTime As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxMakeSC_I_ForTM As System.Windows.Forms.CheckBox
    Friend WithEvents CopyAllBelowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PasteAllBelowlToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator52 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveFromAllInFamilyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FunctionFixXT7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator53 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonIrAbsolute As System.Windows.Forms.ToolStripButton
    Friend WithEvents EnableI2tToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LSIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxTsdDefault As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButtonTsdDefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonFixDiscrTablesRemovingInTABLES As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator54 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonFixGenericFuses As System.Windows.Forms.ToolStripButton
    Friend WithEvents ButtonCheckCommonGUID As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator55 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveDiscriminationsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox5P As CheckBox
    Friend WithEvents SetMaxToAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxTsdMaxToAll As ToolStripTextBox
    Friend WithEvents SetMinToAllToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxTsdMinToAll As ToolStripTextBox
    Friend WithEvents STToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label25 As Label
    Friend WithEvents ComboBoxSpecificTripUnit As ComboBox
    Friend WithEvents CheckBoxReflex As CheckBox
    Friend WithEvents SetMaxToAllToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripTextBoxSetIiMaxToAll As ToolStripTextBox
    Friend WithEvents SetMinToAllToolStripMenuItem1 As ToolStripMenuItem
End Class
