Imports UKForms

Partial Class main
    Inherits System.Windows.Forms.Form

    Friend WithEvents TRSWITCH_1PhNToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΜετασχηματιστήςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TRANSOFRMER_3PhNToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TRANSOFRMER_1PhNToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΕκκινητήςΚινητήραToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MOTORSTARTER_3PhNToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MOTORSTARTER_1PhNToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList5 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList6 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents ΑποθήκευσηΣτοιχείουToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΥπολογισμοίToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΑλλαγήΦάσηςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItemDeleteMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer2 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents _symbols_library_control As ElectricalOMCommon.SymbolsLibraryControl
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonSymbols As System.Windows.Forms.ToolStripButton
    Friend WithEvents LibrariesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ElementTypesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProdectiveDevicesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSchematic As System.Windows.Forms.TabPage
    Friend WithEvents TabPageCircuitEdit As TabPageScrolledOnVisible
    Friend WithEvents ConductorDesignColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ConductorTypeColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProtectiveDevicesColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TabPageCircuitsDetails As System.Windows.Forms.TabPage
    Friend WithEvents ToolStripLabelPageSize As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabelActivepage As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageSymbols As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDiscriminationStudy As System.Windows.Forms.TabPage
    Friend WithEvents TabPageReports As System.Windows.Forms.TabPage
    Public WithEvents Reportview1 As reportview
    Friend WithEvents ImageListError As System.Windows.Forms.ImageList
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
End Class
