Partial Class main
    Inherits System.Windows.Forms.Form

    Public WithEvents DeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ImageList1 As ImageList
    Public WithEvents ToolStripMenuItem2 As ToolStripMenuItem
    Friend WithEvents SPNToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents SupplyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TPNToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents SPNToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents DBToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TPNToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparatorEdit As ToolStripSeparator
    Friend WithEvents InsertToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuStrip1 As MenuStrip
    Public WithEvents CopyToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PasteToolStripMenuItem As ToolStripMenuItem
    Public WithEvents PasteSpecialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Public WithEvents CutToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents CopyToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents MoveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AboveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BelowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SwapToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AndKeepToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AndDeleteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolTipTree As ToolTip
    Friend WithEvents ThreePhElementToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents EditMenu As ToolStripMenuItem
    Friend WithEvents UndoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RedoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Public WithEvents ToolStripMenuItemCutMenu As ToolStripMenuItem
End Class
