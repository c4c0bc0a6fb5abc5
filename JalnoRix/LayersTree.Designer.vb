Partial Class LayersTree
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripButtonDeleteLayer As ToolStripButton
    Friend WithEvents ToolStripButtonAddElectricalDesignLayer As ToolStripButton
    Friend WithEvents ToolStripButtonAddFloorLayer As ToolStripButton
    Public WithEvents ToolStripButtonRefreshTree As ToolStripButton
    Friend WithEvents VdLineWeightCombo2 As vdLineWeightComboBox.vdLineWeightCombo
    Friend WithEvents ButtonPrintColor As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents ToolStrip3 As ToolStrip
    Friend WithEvents VdLineWeightCombo1 As vdLineWeightComboBox.vdLineWeightCombo
    Friend WithEvents Label1 As Label
    Friend WithEvents ComboBoxPageSize As ComboBox
    Friend WithEvents LabelPageSize As Label
    Friend WithEvents TextBoxName As ElectricalOMCommon.TextBoxEx
    Friend WithEvents LabelName As Label
    Friend WithEvents ButtonColor As Button
    Friend WithEvents LabelColor As Label
    Public WithEvents TreeView1 As TreeView
    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents ButtonInsertFrame As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents TextBoxDocNo As ElectricalOMCommon.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents TextBoxSheetNo As ElectricalOMCommon.TextBoxEx
    Friend WithEvents CheckBoxDontPrint As CheckBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents GroupBoxFrameScale As GroupBox
    Friend WithEvents Label8 As Label
    Friend WithEvents NumericUpDownScaleInReal As NumericUpDown
    Friend WithEvents NumericUpDownScaleInPaper As NumericUpDown
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents AddFloorPageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NewElectricalPageToolStripMenuItem As ToolStripMenuItem

    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents DeletePageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
End Class
