Partial Class BusbarsEditor
    Inherits System.Windows.Forms.Form

    Friend WithEvents SplitContainer1 As Windows.Forms.SplitContainer
    Friend WithEvents TreeView1 As Windows.Forms.TreeView
    Friend WithEvents ToolStripContainer1 As Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStrip1 As Windows.Forms.ToolStrip
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents NumericUpDownRating As Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxModel As Windows.Forms.TextBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents NumericUpDownRLive20 As Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents NumericUpDownRCPC20 As Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents NumericUpDownRVoltageDrop As Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents NumericUpDownI2t As Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents NumericUpDownPeakkA As Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCh33 As Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCh15 As Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCh100 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa20 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa15 As Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCa10 As Windows.Forms.NumericUpDown
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents Label33 As Windows.Forms.Label
    Friend WithEvents Label34 As Windows.Forms.Label
    Friend WithEvents Label27 As Windows.Forms.Label
    Friend WithEvents Label28 As Windows.Forms.Label
    Friend WithEvents Label29 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCa95 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa90 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa85 As Windows.Forms.NumericUpDown
    Friend WithEvents Label30 As Windows.Forms.Label
    Friend WithEvents Label31 As Windows.Forms.Label
    Friend WithEvents Label32 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCa80 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa75 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa70 As Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As Windows.Forms.Label
    Friend WithEvents Label22 As Windows.Forms.Label
    Friend WithEvents Label23 As Windows.Forms.Label
    Friend WithEvents NumericUpDownCa65 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa60 As Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownCa55 As Windows.Forms.NumericUpDown
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents Label25 As Windows.Forms.Label
    Friend WithEvents Label26 As Windows.Forms.Label

End Class
