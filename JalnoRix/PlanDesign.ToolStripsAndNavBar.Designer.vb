Partial Class PlanDesign
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripButtonExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrintWindow As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonPrintVDF As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonPaletteOptions As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As Windows.Forms.ToolStripSeparator
    Friend WithEvents NavBarControlDesign As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroupElectricalDesign As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainerSymbolProperties As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupArcTools As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupControlContainer4 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer2 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupControlContainer3 As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupSymbolsLabelFunctions As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarGroupLegendFunctions As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents NavBarControlSymbolWireProperties As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarGroupSymbolProperties As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents TabPageSymbolProperties As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Friend WithEvents NavBarGroupWireProperites As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents TabPageWiringProperties As DevExpress.XtraNavBar.NavBarGroupControlContainer
    Public WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents ToolStripSeparator11 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator21 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButtonImportFromProject As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator22 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCopyToPage As Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripComboBoxCopyToLayer As Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButtonExportSelected As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBuildingTools2 As Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonFont As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonBack As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonItemsReport As Windows.Forms.ToolStripButton
    Friend WithEvents ButtonSpacesLegend As Windows.Forms.Button
    Friend WithEvents ToolStripSeparator23 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonFixConnections As Windows.Forms.Button
End Class
