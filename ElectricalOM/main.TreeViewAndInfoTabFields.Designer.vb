Partial Class main
    Inherits System.Windows.Forms.Form

    Public WithEvents _TreeView1 As ElectricalOMCommon.TreeViewEx
    Friend WithEvents ToolTip2 As ToolTip
    Friend WithEvents ToolStripButtonShowCritical As ToolStripButton
    Friend WithEvents ToolStripButton3 As ToolStripButton
    Friend WithEvents TabPageInfoLoad As TabPage
    Friend WithEvents TabPageInfoVD As TabPage
    Public WithEvents VoltageDropInfoPanel As VoltageDropInfoPanel
    Friend WithEvents ToolStripSeparator41 As ToolStripSeparator
    Friend WithEvents ToolStripButtonOnlySelectedElementWarning As ToolStripButton
    Friend WithEvents DataGridViewImageColumn1 As DataGridViewImageColumn
    Friend WithEvents SplitContainerPropertiesTab As SplitContainer
    Public WithEvents DbSettingsControl1 As DBSettingsControl
    Public WithEvents LayersComboBox As ElectricalOMCommon.ComboboxNoScrollToolStrip
    Friend WithEvents AutoSaveTimer As Timer
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ΠολλαπλήΕπικόλλησηToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ΠαράλληληΛειτουργίαΠηγώνToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator50 As ToolStripSeparator
End Class
