Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents AutoGetToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator67 As ToolStripSeparator
    Friend WithEvents ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteCableDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteDeviceDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PasteCableAndDeviceDetailsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemActivateCircuit As ToolStripMenuItem
    Friend WithEvents ToolStripButtonUpstream As ToolStripButton
    Friend WithEvents ToolStripButtonReorderPages As ToolStripButton
    Friend WithEvents LabelsOrientationToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenCablesListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents ToolStripButtonFindNext As ToolStripButton
    Friend WithEvents ToolStripButtonFind As ToolStripButton
    Friend WithEvents ToolStripTextBox1 As ToolStripTextBox
    Friend WithEvents ToolStripStatusLabel1 As ToolStripLabel
    Friend WithEvents ToolStripSeparator69 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As ToolStripSeparator
    Public WithEvents ToolStrip4 As ToolStrip
    Public WithEvents StatusStrip1 As ToolStrip
    Friend WithEvents Revit2020ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator68 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator71 As ToolStripSeparator
    Friend WithEvents ToolStripSeparatorDel As ToolStripSeparator
    Friend WithEvents ToolStripSeparator73 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator72 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As ToolStripSeparator
    Friend WithEvents FloatingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRecconectOrph As ToolStripMenuItem
    Friend WithEvents LockProjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ColumnTreeImage As DataGridViewImageColumn
    Friend WithEvents ColumnElement As DataGridViewTextBoxColumn
    Friend WithEvents ColumnType As DataGridViewTextBoxColumn
    Friend WithEvents ColumnErrorMessage As DataGridViewTextBoxColumn
    Friend WithEvents ColumnElementName As DataGridViewTextBoxColumn
    Friend WithEvents GenCablesListMinToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripButtonTestResults As ToolStripButton
    Friend WithEvents ΑυτόματηΑρίθμισηΚαλωδίωνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents Revit2021ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenCablesListDescriptionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButton1 As ToolStripDropDownButton

End Class
