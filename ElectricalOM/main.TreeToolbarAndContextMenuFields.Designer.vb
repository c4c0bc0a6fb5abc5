Partial Class main
    Inherits Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    Friend WithEvents ToolStripButtonPrintTree As ToolStripButton
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents ToolStripButtonZoomInTree As ToolStripButton
    Friend WithEvents ToolStripButtonZoomOutTree As ToolStripButton
    Friend WithEvents ToolStripButtonCollapseTree As ToolStripButton
    Public WithEvents ToolStripComboBoxPaperSize As ElectricalOMCommon.ComboboxNoScrollToolStrip
    Friend WithEvents ΕστίασηΣτοΚύκλωμαToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents ToolStripButtonFollowSelection As ToolStripButton
    Public WithEvents TabPageProperties As TabPage
    Public WithEvents PropertyGrid As PropertyGrid
    Public WithEvents dbloads As DBLoadControl
    Friend WithEvents ImageListTabs As ImageList
    Friend WithEvents ImageListErrorTab As ImageList
    Friend WithEvents ΓρήγορηΕκτύπωσηΑναφοράςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator18 As ToolStripSeparator
    Friend WithEvents ΛειτουργείεςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As ToolStripSeparator
    Friend WithEvents ΣενάριαΛειτουργίαςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents ΕύρεσηΚυκλώματοςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As ToolStripSeparator
    Friend WithEvents ΣημειώσειςToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSupplyMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSupplyMenu3PH As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSupplyMenu1ph As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSBMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSBMenu3H As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSBMenu1PH As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator27 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemDBMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDBMenu3PH As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator29 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemDBMenu1PH As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEDBMenu As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEDBMenu3PH As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEDBMenu1PH As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator30 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFCMenu3PH As ToolStripMenuItem
End Class
