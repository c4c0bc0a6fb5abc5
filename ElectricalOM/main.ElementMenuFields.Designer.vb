Partial Class main
    Inherits System.Windows.Forms.Form

    Public WithEvents ToolStripMenuItemCopyMenu As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItemPateMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents ΆκυροToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΡυθμίσειςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList3 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SwitchBoardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GeneratorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList4 As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PFCorrectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SinglePhElementToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EM3PhNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EM1PhNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhNToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PhNToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateSupplyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivateSupplyToolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents SB3PhNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SB1PhNToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ΣύνδεσηToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΚουτίΣύνδεσηςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JB_3PhNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JB_1PhNToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ΜεταγωγικόςΔιακόπτηςToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TRSWITCH_3PhNToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
End Class
