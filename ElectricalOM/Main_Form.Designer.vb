Partial Public Class main
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(main))
        '
        'ActivateSupplyToolStripMenuItem
        '
        Me.ActivateSupplyToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.ActivateSupplyToolStripMenuItem.Text = "Να τεθεί σε λειτουργία"
        Me.ActivateSupplyToolStripMenuItem.ToolTipText = "Θέστε την παροχή/γεννήτρια σε λειτουργία" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "γ" &
    "ια υπολογισμό και διαμόρφωση των κυκλωμάτων της"
        Me.ActivateSupplyToolStripMenuItem.Visible = False
        '
        'ActivateSupplyToolStripSeparator
        '
        Me.ActivateSupplyToolStripSeparator.Name = "ActivateSupplyToolStripSeparator"
        Me.ActivateSupplyToolStripSeparator.Size = New System.Drawing.Size(262, 6)
        Me.ActivateSupplyToolStripSeparator.Visible = False
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupplyToolStripMenuItem, Me.GeneratorToolStripMenuItem, Me.ToolStripSeparator12, Me.SwitchBoardToolStripMenuItem, Me.ToolStripSeparator19, Me.DBToolStripMenuItem, Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem, Me.ToolStripSeparator14, Me.BusbarTrunkingSystemToolStripMenuItem, Me.ToolStripSeparator50, Me.ThreePhElementToolStripMenuItem, Me.SinglePhElementToolStripMenuItem, Me.ToolStripSeparator89, Me.FCFloatingToolStripMenuItem, Me.ToolStripSeparator17, Me.PFCorrectionToolStripMenuItem, Me.ToolStripSeparator61, Me.ToolStripMenuItemSPD, Me.ToolStripSeparator20, Me.ΣύνδεσηToolStripMenuItem})
        Me.ToolStripMenuItem1.Image = CType(resources.GetObject("ToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(265, 30)
        Me.ToolStripMenuItem1.Text = "Εισαγωγή"
        '
        'SupplyToolStripMenuItem
        '
        Me.SupplyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TPNToolStripMenuItem1, Me.ToolStripSeparator3, Me.SPNToolStripMenuItem1, Me.ToolStripSeparator56, Me.DCSourceToolStripMenuItem})
        Me.SupplyToolStripMenuItem.Image = CType(resources.GetObject("SupplyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SupplyToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SupplyToolStripMenuItem.Name = "SupplyToolStripMenuItem"
        Me.SupplyToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.SupplyToolStripMenuItem.Text = "Παροχή"
        '
        'TPNToolStripMenuItem1
        '
        Me.TPNToolStripMenuItem1.Image = CType(resources.GetObject("TPNToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.TPNToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TPNToolStripMenuItem1.Name = "TPNToolStripMenuItem1"
        Me.TPNToolStripMenuItem1.Size = New System.Drawing.Size(148, 30)
        Me.TPNToolStripMenuItem1.Text = "3Ph"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(145, 6)
        '
        'SPNToolStripMenuItem1
        '
        Me.SPNToolStripMenuItem1.Image = CType(resources.GetObject("SPNToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.SPNToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SPNToolStripMenuItem1.Name = "SPNToolStripMenuItem1"
        Me.SPNToolStripMenuItem1.Size = New System.Drawing.Size(148, 30)
        Me.SPNToolStripMenuItem1.Text = "1Ph"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New System.Drawing.Size(145, 6)
        '
        'DCSourceToolStripMenuItem
        '
        Me.DCSourceToolStripMenuItem.Image = CType(resources.GetObject("DCSourceToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DCSourceToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DCSourceToolStripMenuItem.Name = "DCSourceToolStripMenuItem"
        Me.DCSourceToolStripMenuItem.Size = New System.Drawing.Size(148, 30)
        Me.DCSourceToolStripMenuItem.Text = "DC source"
        '
        'GeneratorToolStripMenuItem
        '
        Me.GeneratorToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PhNToolStripMenuItem2, Me.PhNToolStripMenuItem3})
        Me.GeneratorToolStripMenuItem.Image = CType(resources.GetObject("GeneratorToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GeneratorToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.GeneratorToolStripMenuItem.Name = "GeneratorToolStripMenuItem"
        Me.GeneratorToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.GeneratorToolStripMenuItem.Text = "Γεννήτρια"
        '
        'PhNToolStripMenuItem2
        '
        Me.PhNToolStripMenuItem2.Image = CType(resources.GetObject("PhNToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.PhNToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PhNToolStripMenuItem2.Name = "PhNToolStripMenuItem2"
        Me.PhNToolStripMenuItem2.Size = New System.Drawing.Size(114, 30)
        Me.PhNToolStripMenuItem2.Text = "3Ph"
        '
        'PhNToolStripMenuItem3
        '
        Me.PhNToolStripMenuItem3.Image = CType(resources.GetObject("PhNToolStripMenuItem3.Image"), System.Drawing.Image)
        Me.PhNToolStripMenuItem3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PhNToolStripMenuItem3.Name = "PhNToolStripMenuItem3"
        Me.PhNToolStripMenuItem3.Size = New System.Drawing.Size(114, 30)
        Me.PhNToolStripMenuItem3.Text = "1Ph"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(263, 6)
        '
        'SwitchBoardToolStripMenuItem
        '
        Me.SwitchBoardToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SB3PhNToolStripMenuItem, Me.SB1PhNToolStripMenuItem1})
        Me.SwitchBoardToolStripMenuItem.Image = CType(resources.GetObject("SwitchBoardToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SwitchBoardToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SwitchBoardToolStripMenuItem.Name = "SwitchBoardToolStripMenuItem"
        Me.SwitchBoardToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.SwitchBoardToolStripMenuItem.Text = "Switchboard"
        '
        'SB3PhNToolStripMenuItem
        '
        Me.SB3PhNToolStripMenuItem.Image = CType(resources.GetObject("SB3PhNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SB3PhNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SB3PhNToolStripMenuItem.Name = "SB3PhNToolStripMenuItem"
        Me.SB3PhNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.SB3PhNToolStripMenuItem.Text = "3Ph"
        '
        'SB1PhNToolStripMenuItem1
        '
        Me.SB1PhNToolStripMenuItem1.Image = CType(resources.GetObject("SB1PhNToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.SB1PhNToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SB1PhNToolStripMenuItem1.Name = "SB1PhNToolStripMenuItem1"
        Me.SB1PhNToolStripMenuItem1.Size = New System.Drawing.Size(114, 30)
        Me.SB1PhNToolStripMenuItem1.Text = "1Ph"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(263, 6)
        '
        'DBToolStripMenuItem
        '
        Me.DBToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TPNToolStripMenuItem, Me.ToolStripSeparator2, Me.SPNToolStripMenuItem})
        Me.DBToolStripMenuItem.Image = CType(resources.GetObject("DBToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DBToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DBToolStripMenuItem.Name = "DBToolStripMenuItem"
        Me.DBToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.DBToolStripMenuItem.Text = "Πίνακας διανομής"
        '
        'TPNToolStripMenuItem
        '
        Me.TPNToolStripMenuItem.Image = CType(resources.GetObject("TPNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TPNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TPNToolStripMenuItem.Name = "TPNToolStripMenuItem"
        Me.TPNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.TPNToolStripMenuItem.Text = "3Ph"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(111, 6)
        '
        'SPNToolStripMenuItem
        '
        Me.SPNToolStripMenuItem.Image = CType(resources.GetObject("SPNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SPNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SPNToolStripMenuItem.Name = "SPNToolStripMenuItem"
        Me.SPNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.SPNToolStripMenuItem.Text = "1Ph"
        '
        'ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem
        '
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EM3PhNToolStripMenuItem, Me.EM1PhNToolStripMenuItem})
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Image = CType(resources.GetObject("ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Name = "ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem"
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.Text = "Επέκταση πίνακα"
        Me.ΕπιμέρουςΠίνακαςΔιανομήςToolStripMenuItem.ToolTipText = "Επέκταση κάποιου πίνακα" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "γ" &
    "ια περισσότερες θέσεις"
        '
        'EM3PhNToolStripMenuItem
        '
        Me.EM3PhNToolStripMenuItem.Image = CType(resources.GetObject("EM3PhNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EM3PhNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EM3PhNToolStripMenuItem.Name = "EM3PhNToolStripMenuItem"
        Me.EM3PhNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.EM3PhNToolStripMenuItem.Text = "3Ph"
        '
        'EM1PhNToolStripMenuItem
        '
        Me.EM1PhNToolStripMenuItem.Image = CType(resources.GetObject("EM1PhNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EM1PhNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EM1PhNToolStripMenuItem.Name = "EM1PhNToolStripMenuItem"
        Me.EM1PhNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.EM1PhNToolStripMenuItem.Text = "1Ph"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(263, 6)
        '
        'BusbarTrunkingSystemToolStripMenuItem
        '
        Me.BusbarTrunkingSystemToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BTS3phToolStripMenuItem, Me.BTS1phToolStripMenuItem})
        Me.BusbarTrunkingSystemToolStripMenuItem.Image = CType(resources.GetObject("BusbarTrunkingSystemToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BusbarTrunkingSystemToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BusbarTrunkingSystemToolStripMenuItem.Name = "BusbarTrunkingSystemToolStripMenuItem"
        Me.BusbarTrunkingSystemToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.BusbarTrunkingSystemToolStripMenuItem.Text = "Busbar Trunking System"
        '
        'BTS3phToolStripMenuItem
        '
        Me.BTS3phToolStripMenuItem.Image = CType(resources.GetObject("BTS3phToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BTS3phToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BTS3phToolStripMenuItem.Name = "BTS3phToolStripMenuItem"
        Me.BTS3phToolStripMenuItem.Size = New System.Drawing.Size(117, 30)
        Me.BTS3phToolStripMenuItem.Text = "3Ph "
        '
        'BTS1phToolStripMenuItem
        '
        Me.BTS1phToolStripMenuItem.Image = CType(resources.GetObject("BTS1phToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BTS1phToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.BTS1phToolStripMenuItem.Name = "BTS1phToolStripMenuItem"
        Me.BTS1phToolStripMenuItem.Size = New System.Drawing.Size(117, 30)
        Me.BTS1phToolStripMenuItem.Text = "1Ph "
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(263, 6)
        '
        'ThreePhElementToolStripMenuItem
        '
        Me.ThreePhElementToolStripMenuItem.Enabled = False
        Me.ThreePhElementToolStripMenuItem.Image = CType(resources.GetObject("ThreePhElementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ThreePhElementToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ThreePhElementToolStripMenuItem.Name = "ThreePhElementToolStripMenuItem"
        Me.ThreePhElementToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.ThreePhElementToolStripMenuItem.Text = "Τελικό κύκλωμα 3Ph"
        '
        'SinglePhElementToolStripMenuItem
        '
        Me.SinglePhElementToolStripMenuItem.Enabled = False
        Me.SinglePhElementToolStripMenuItem.Image = CType(resources.GetObject("SinglePhElementToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SinglePhElementToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SinglePhElementToolStripMenuItem.Name = "SinglePhElementToolStripMenuItem"
        Me.SinglePhElementToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.SinglePhElementToolStripMenuItem.Text = "Τελικό κύκλωμα 1Ph"
        '
        'ToolStripSeparator89
        '
        Me.ToolStripSeparator89.Name = "ToolStripSeparator89"
        Me.ToolStripSeparator89.Size = New System.Drawing.Size(263, 6)
        '
        'FCFloatingToolStripMenuItem
        '
        Me.FCFloatingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TPNPhToolStripMenuItemFloating, Me.SPhToolStripMenuItemFloaring})
        Me.FCFloatingToolStripMenuItem.Image = CType(resources.GetObject("FCFloatingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FCFloatingToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FCFloatingToolStripMenuItem.Name = "FCFloatingToolStripMenuItem"
        Me.FCFloatingToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.FCFloatingToolStripMenuItem.Text = "Μετακινούμενο τελικό κύκλωμα"
        '
        'TPNPhToolStripMenuItemFloating
        '
        Me.TPNPhToolStripMenuItemFloating.Image = CType(resources.GetObject("TPNPhToolStripMenuItemFloating.Image"), System.Drawing.Image)
        Me.TPNPhToolStripMenuItemFloating.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TPNPhToolStripMenuItemFloating.Name = "TPNPhToolStripMenuItemFloating"
        Me.TPNPhToolStripMenuItemFloating.Size = New System.Drawing.Size(110, 30)
        Me.TPNPhToolStripMenuItemFloating.Text = "3Ph"
        '
        'SPhToolStripMenuItemFloaring
        '
        Me.SPhToolStripMenuItemFloaring.Image = CType(resources.GetObject("SPhToolStripMenuItemFloaring.Image"), System.Drawing.Image)
        Me.SPhToolStripMenuItemFloaring.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SPhToolStripMenuItemFloaring.Name = "SPhToolStripMenuItemFloaring"
        Me.SPhToolStripMenuItemFloaring.Size = New System.Drawing.Size(110, 30)
        Me.SPhToolStripMenuItemFloaring.Text = "1Ph"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(263, 6)
        '
        'PFCorrectionToolStripMenuItem
        '
        Me.PFCorrectionToolStripMenuItem.Enabled = False
        Me.PFCorrectionToolStripMenuItem.Image = CType(resources.GetObject("PFCorrectionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PFCorrectionToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PFCorrectionToolStripMenuItem.Name = "PFCorrectionToolStripMenuItem"
        Me.PFCorrectionToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.PFCorrectionToolStripMenuItem.Text = "Πυκνωτής διόρθωσης cosφ"
        Me.PFCorrectionToolStripMenuItem.ToolTipText = "Μονάδα διόρθωσης συντελεστή ισχύος"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        Me.ToolStripSeparator61.Size = New System.Drawing.Size(263, 6)
        '
        'ToolStripMenuItemSPD
        '
        Me.ToolStripMenuItemSPD.Image = CType(resources.GetObject("ToolStripMenuItemSPD.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemSPD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemSPD.Name = "ToolStripMenuItemSPD"
        Me.ToolStripMenuItemSPD.Size = New System.Drawing.Size(266, 30)
        Me.ToolStripMenuItemSPD.Text = "Προστασία από υπέρταση"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(263, 6)
        '
        'ΣύνδεσηToolStripMenuItem
        '
        Me.ΣύνδεσηToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ΚουτίΣύνδεσηςToolStripMenuItem, Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem, Me.ΕκκινητήςΚινητήραToolStripMenuItem, Me.ΜετασχηματιστήςToolStripMenuItem, Me.UPSToolStripMenuItem, Me.ConverterToolStripMenuItem, Me.StreetlightingToolStripMenuItem, Me.UnknownNetworkToolStripMenuItem})
        Me.ΣύνδεσηToolStripMenuItem.Image = CType(resources.GetObject("ΣύνδεσηToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΣύνδεσηToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΣύνδεσηToolStripMenuItem.Name = "ΣύνδεσηToolStripMenuItem"
        Me.ΣύνδεσηToolStripMenuItem.Size = New System.Drawing.Size(266, 30)
        Me.ΣύνδεσηToolStripMenuItem.Text = "Σύνδεση"
        '
        'ΚουτίΣύνδεσηςToolStripMenuItem
        '
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JB_3PhNToolStripMenuItem, Me.JB_1PhNToolStripMenuItem1})
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.Image = CType(resources.GetObject("ΚουτίΣύνδεσηςToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.Name = "ΚουτίΣύνδεσηςToolStripMenuItem"
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.ΚουτίΣύνδεσηςToolStripMenuItem.Text = "Κουτί σύνδεσης"
        '
        'JB_3PhNToolStripMenuItem
        '
        Me.JB_3PhNToolStripMenuItem.Enabled = False
        Me.JB_3PhNToolStripMenuItem.Image = CType(resources.GetObject("JB_3PhNToolStripMenuItem.Image"), System.Drawing.Image)
        Me.JB_3PhNToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.JB_3PhNToolStripMenuItem.Name = "JB_3PhNToolStripMenuItem"
        Me.JB_3PhNToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.JB_3PhNToolStripMenuItem.Text = "3Ph"
        '
        'JB_1PhNToolStripMenuItem1
        '
        Me.JB_1PhNToolStripMenuItem1.Enabled = False
        Me.JB_1PhNToolStripMenuItem1.Image = CType(resources.GetObject("JB_1PhNToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.JB_1PhNToolStripMenuItem1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.JB_1PhNToolStripMenuItem1.Name = "JB_1PhNToolStripMenuItem1"
        Me.JB_1PhNToolStripMenuItem1.Size = New System.Drawing.Size(114, 30)
        Me.JB_1PhNToolStripMenuItem1.Text = "1Ph"
        '
        'ΜεταγωγικόςΔιακόπτηςToolStripMenuItem
        '
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TRSWITCH_3PhNToolStripMenuItem4, Me.TRSWITCH_1PhNToolStripMenuItem5})
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Image = CType(resources.GetObject("ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Name = "ΜεταγωγικόςΔιακόπτηςToolStripMenuItem"
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.ΜεταγωγικόςΔιακόπτηςToolStripMenuItem.Text = "Μεταγωγικός διακόπτης"
        '
        'TRSWITCH_3PhNToolStripMenuItem4
        '
        Me.TRSWITCH_3PhNToolStripMenuItem4.Enabled = False
        Me.TRSWITCH_3PhNToolStripMenuItem4.Image = CType(resources.GetObject("TRSWITCH_3PhNToolStripMenuItem4.Image"), System.Drawing.Image)
        Me.TRSWITCH_3PhNToolStripMenuItem4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TRSWITCH_3PhNToolStripMenuItem4.Name = "TRSWITCH_3PhNToolStripMenuItem4"
        Me.TRSWITCH_3PhNToolStripMenuItem4.Size = New System.Drawing.Size(114, 30)
        Me.TRSWITCH_3PhNToolStripMenuItem4.Text = "3Ph"
        '
        'TRSWITCH_1PhNToolStripMenuItem5
        '
        Me.TRSWITCH_1PhNToolStripMenuItem5.Enabled = False
        Me.TRSWITCH_1PhNToolStripMenuItem5.Image = CType(resources.GetObject("TRSWITCH_1PhNToolStripMenuItem5.Image"), System.Drawing.Image)
        Me.TRSWITCH_1PhNToolStripMenuItem5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TRSWITCH_1PhNToolStripMenuItem5.Name = "TRSWITCH_1PhNToolStripMenuItem5"
        Me.TRSWITCH_1PhNToolStripMenuItem5.Size = New System.Drawing.Size(114, 30)
        Me.TRSWITCH_1PhNToolStripMenuItem5.Text = "1Ph"
        '
        'ΕκκινητήςΚινητήραToolStripMenuItem
        '
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MOTORSTARTER_3PhNToolStripMenuItem8, Me.MOTORSTARTER_1PhNToolStripMenuItem9})
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.Image = CType(resources.GetObject("ΕκκινητήςΚινητήραToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.Name = "ΕκκινητήςΚινητήραToolStripMenuItem"
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.ΕκκινητήςΚινητήραToolStripMenuItem.Text = "Εκκινητής κινητήρα"
        '
        'MOTORSTARTER_3PhNToolStripMenuItem8
        '
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.Enabled = False
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.Image = CType(resources.GetObject("MOTORSTARTER_3PhNToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.Name = "MOTORSTARTER_3PhNToolStripMenuItem8"
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.Size = New System.Drawing.Size(114, 30)
        Me.MOTORSTARTER_3PhNToolStripMenuItem8.Text = "3Ph"
        '
        'MOTORSTARTER_1PhNToolStripMenuItem9
        '
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.Enabled = False
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.Image = CType(resources.GetObject("MOTORSTARTER_1PhNToolStripMenuItem9.Image"), System.Drawing.Image)
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.Name = "MOTORSTARTER_1PhNToolStripMenuItem9"
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.Size = New System.Drawing.Size(114, 30)
        Me.MOTORSTARTER_1PhNToolStripMenuItem9.Text = "1Ph"
        '
        'ΜετασχηματιστήςToolStripMenuItem
        '
        Me.ΜετασχηματιστήςToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TRANSOFRMER_3PhNToolStripMenuItem6, Me.TRANSOFRMER_1PhNToolStripMenuItem7})
        Me.ΜετασχηματιστήςToolStripMenuItem.Image = CType(resources.GetObject("ΜετασχηματιστήςToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΜετασχηματιστήςToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΜετασχηματιστήςToolStripMenuItem.Name = "ΜετασχηματιστήςToolStripMenuItem"
        Me.ΜετασχηματιστήςToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.ΜετασχηματιστήςToolStripMenuItem.Text = "Μετασχηματιστής"
        '
        'TRANSOFRMER_3PhNToolStripMenuItem6
        '
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.Enabled = False
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.Image = CType(resources.GetObject("TRANSOFRMER_3PhNToolStripMenuItem6.Image"), System.Drawing.Image)
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.Name = "TRANSOFRMER_3PhNToolStripMenuItem6"
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.Size = New System.Drawing.Size(114, 30)
        Me.TRANSOFRMER_3PhNToolStripMenuItem6.Text = "3Ph"
        '
        'TRANSOFRMER_1PhNToolStripMenuItem7
        '
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.Enabled = False
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.Image = CType(resources.GetObject("TRANSOFRMER_1PhNToolStripMenuItem7.Image"), System.Drawing.Image)
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.Name = "TRANSOFRMER_1PhNToolStripMenuItem7"
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.Size = New System.Drawing.Size(114, 30)
        Me.TRANSOFRMER_1PhNToolStripMenuItem7.Text = "1Ph"
        '
        'UPSToolStripMenuItem
        '
        Me.UPSToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UPS3PhToolStripMenuItem, Me.UPS1PhToolStripMenuItem})
        Me.UPSToolStripMenuItem.Image = CType(resources.GetObject("UPSToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UPSToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UPSToolStripMenuItem.Name = "UPSToolStripMenuItem"
        Me.UPSToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.UPSToolStripMenuItem.Text = "UPS"
        '
        'UPS3PhToolStripMenuItem
        '
        Me.UPS3PhToolStripMenuItem.Image = CType(resources.GetObject("UPS3PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UPS3PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UPS3PhToolStripMenuItem.Name = "UPS3PhToolStripMenuItem"
        Me.UPS3PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.UPS3PhToolStripMenuItem.Text = "3Ph"
        '
        'UPS1PhToolStripMenuItem
        '
        Me.UPS1PhToolStripMenuItem.Image = CType(resources.GetObject("UPS1PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UPS1PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UPS1PhToolStripMenuItem.Name = "UPS1PhToolStripMenuItem"
        Me.UPS1PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.UPS1PhToolStripMenuItem.Text = "1Ph"
        '
        'ConverterToolStripMenuItem
        '
        Me.ConverterToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ACToDC3PHToolStripMenuItem, Me.PhACToDC1PhToolStripMenuItem, Me.ToolStripSeparator57, Me.ToolStripMenuItemACDCInverterTP, Me.ToolStripMenuItemACDCInverterSP, Me.ToolStripSeparator98, Me.DCtoDCToolStripMenuItem, Me.Inverter1PhToolStripMenuItem})
        Me.ConverterToolStripMenuItem.Image = CType(resources.GetObject("ConverterToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConverterToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ConverterToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ConverterToolStripMenuItem.Name = "ConverterToolStripMenuItem"
        Me.ConverterToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.ConverterToolStripMenuItem.Text = "Converters"
        '
        'ACToDC3PHToolStripMenuItem
        '
        Me.ACToDC3PHToolStripMenuItem.Image = CType(resources.GetObject("ACToDC3PHToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ACToDC3PHToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ACToDC3PHToolStripMenuItem.Name = "ACToDC3PHToolStripMenuItem"
        Me.ACToDC3PHToolStripMenuItem.Size = New System.Drawing.Size(206, 30)
        Me.ACToDC3PHToolStripMenuItem.Text = "3Ph AC / DC Rectifier"
        '
        'PhACToDC1PhToolStripMenuItem
        '
        Me.PhACToDC1PhToolStripMenuItem.Image = CType(resources.GetObject("PhACToDC1PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PhACToDC1PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PhACToDC1PhToolStripMenuItem.Name = "PhACToDC1PhToolStripMenuItem"
        Me.PhACToDC1PhToolStripMenuItem.Size = New System.Drawing.Size(206, 30)
        Me.PhACToDC1PhToolStripMenuItem.Text = "1Ph AC / DC Rectifier"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(203, 6)
        '
        'ToolStripMenuItemACDCInverterTP
        '
        Me.ToolStripMenuItemACDCInverterTP.Image = CType(resources.GetObject("ToolStripMenuItemACDCInverterTP.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemACDCInverterTP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemACDCInverterTP.Name = "ToolStripMenuItemACDCInverterTP"
        Me.ToolStripMenuItemACDCInverterTP.Size = New System.Drawing.Size(206, 30)
        Me.ToolStripMenuItemACDCInverterTP.Text = "3Ph Solar PV Inverter"
        '
        'ToolStripMenuItemACDCInverterSP
        '
        Me.ToolStripMenuItemACDCInverterSP.Image = CType(resources.GetObject("ToolStripMenuItemACDCInverterSP.Image"), System.Drawing.Image)
        Me.ToolStripMenuItemACDCInverterSP.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItemACDCInverterSP.Name = "ToolStripMenuItemACDCInverterSP"
        Me.ToolStripMenuItemACDCInverterSP.Size = New System.Drawing.Size(206, 30)
        Me.ToolStripMenuItemACDCInverterSP.Text = "1Ph Solar PV Inverter"
        '
        'ToolStripSeparator98
        '
        Me.ToolStripSeparator98.Name = "ToolStripSeparator98"
        Me.ToolStripSeparator98.Size = New System.Drawing.Size(203, 6)
        '
        'DCtoDCToolStripMenuItem
        '
        Me.DCtoDCToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DCtoDCToolStripMenuItem.Name = "DCtoDCToolStripMenuItem"
        Me.DCtoDCToolStripMenuItem.Size = New System.Drawing.Size(206, 30)
        Me.DCtoDCToolStripMenuItem.Text = "DC / DC Converter"
        '
        'Inverter1PhToolStripMenuItem
        '
        Me.Inverter1PhToolStripMenuItem.Image = CType(resources.GetObject("Inverter1PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Inverter1PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Inverter1PhToolStripMenuItem.Name = "Inverter1PhToolStripMenuItem"
        Me.Inverter1PhToolStripMenuItem.Size = New System.Drawing.Size(206, 30)
        Me.Inverter1PhToolStripMenuItem.Text = "DC / AC Inverter"
        '
        'StreetlightingToolStripMenuItem
        '
        Me.StreetlightingToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StreetLighting_3PhToolStripMenuItem, Me.StreetLighting_1PhToolStripMenuItem})
        Me.StreetlightingToolStripMenuItem.Image = CType(resources.GetObject("StreetlightingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StreetlightingToolStripMenuItem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.StreetlightingToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StreetlightingToolStripMenuItem.Name = "StreetlightingToolStripMenuItem"
        Me.StreetlightingToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.StreetlightingToolStripMenuItem.Text = "Στήλη φωτισμού"
        '
        'StreetLighting_3PhToolStripMenuItem
        '
        Me.StreetLighting_3PhToolStripMenuItem.Image = CType(resources.GetObject("StreetLighting_3PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StreetLighting_3PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StreetLighting_3PhToolStripMenuItem.Name = "StreetLighting_3PhToolStripMenuItem"
        Me.StreetLighting_3PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.StreetLighting_3PhToolStripMenuItem.Text = "3Ph"
        '
        'StreetLighting_1PhToolStripMenuItem
        '
        Me.StreetLighting_1PhToolStripMenuItem.Image = CType(resources.GetObject("StreetLighting_1PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.StreetLighting_1PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.StreetLighting_1PhToolStripMenuItem.Name = "StreetLighting_1PhToolStripMenuItem"
        Me.StreetLighting_1PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.StreetLighting_1PhToolStripMenuItem.Text = "1Ph"
        '
        'UnknownNetworkToolStripMenuItem
        '
        Me.UnknownNetworkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Unknown3PhToolStripMenuItem, Me.Unknown1PhToolStripMenuItem})
        Me.UnknownNetworkToolStripMenuItem.Image = CType(resources.GetObject("UnknownNetworkToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnknownNetworkToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.UnknownNetworkToolStripMenuItem.Name = "UnknownNetworkToolStripMenuItem"
        Me.UnknownNetworkToolStripMenuItem.Size = New System.Drawing.Size(228, 30)
        Me.UnknownNetworkToolStripMenuItem.Text = "Unknown network"
        '
        'Unknown3PhToolStripMenuItem
        '
        Me.Unknown3PhToolStripMenuItem.Image = CType(resources.GetObject("Unknown3PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Unknown3PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Unknown3PhToolStripMenuItem.Name = "Unknown3PhToolStripMenuItem"
        Me.Unknown3PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.Unknown3PhToolStripMenuItem.Text = "3Ph"
        '
        'Unknown1PhToolStripMenuItem
        '
        Me.Unknown1PhToolStripMenuItem.Image = CType(resources.GetObject("Unknown1PhToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Unknown1PhToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Unknown1PhToolStripMenuItem.Name = "Unknown1PhToolStripMenuItem"
        Me.Unknown1PhToolStripMenuItem.Size = New System.Drawing.Size(114, 30)
        Me.Unknown1PhToolStripMenuItem.Text = "1Ph"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = CType(resources.GetObject("ToolStripMenuItem2.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(265, 30)
        Me.ToolStripMenuItem2.Text = "Διαμόρφωση..."
        '
        'ToolStripSeparator76
        '
        Me.ToolStripSeparator76.Name = "ToolStripSeparator76"
        Me.ToolStripSeparator76.Size = New System.Drawing.Size(262, 6)
        '
        'ΑποθήκευσηΣτοιχείουToolStripMenuItem
        '
        Me.ΑποθήκευσηΣτοιχείουToolStripMenuItem.Image = CType(resources.GetObject("ΑποθήκευσηΣτοιχείουToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ΑποθήκευσηΣτοιχείουToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ΑποθήκευσηΣτοιχείουToolStripMenuItem.Name = "ΑποθήκευσηΣτοιχείουToolStripMenuItem"
        Me.ΑποθήκευσηΣτοιχείουToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.ΑποθήκευσηΣτοιχείουToolStripMenuItem.Text = "Αποθήκευση στοιχείου (Template)"
        '
        'ToolStripSeparatorEdit
        '
        Me.ToolStripSeparatorEdit.Name = "ToolStripSeparatorEdit"
        Me.ToolStripSeparatorEdit.Size = New System.Drawing.Size(262, 6)
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = CType(resources.GetObject("CutToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CutToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.CutToolStripMenuItem.Text = "Αποκοπή"
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.CopyToolStripMenuItem.Text = "Αντιγραφή"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.PasteToolStripMenuItem.Text = "Επικόλληση"
        '
        'PasteSpecialToolStripMenuItem
        '
        Me.PasteSpecialToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteCableDetailsToolStripMenuItem, Me.PasteDeviceDetailsToolStripMenuItem, Me.PasteCableAndDeviceDetailsToolStripMenuItem})
        Me.PasteSpecialToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.PasteSpecialToolStripMenuItem.Name = "PasteSpecialToolStripMenuItem"
        Me.PasteSpecialToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.PasteSpecialToolStripMenuItem.Text = "Paste special..."
        '
        'PasteCableDetailsToolStripMenuItem
        '
        Me.PasteCableDetailsToolStripMenuItem.Name = "PasteCableDetailsToolStripMenuItem"
        Me.PasteCableDetailsToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.PasteCableDetailsToolStripMenuItem.Text = "Cable properties"
        '
        'PasteDeviceDetailsToolStripMenuItem
        '
        Me.PasteDeviceDetailsToolStripMenuItem.Name = "PasteDeviceDetailsToolStripMenuItem"
        Me.PasteDeviceDetailsToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.PasteDeviceDetailsToolStripMenuItem.Text = "Protective devices properties"
        '
        'PasteCableAndDeviceDetailsToolStripMenuItem
        '
        Me.PasteCableAndDeviceDetailsToolStripMenuItem.Name = "PasteCableAndDeviceDetailsToolStripMenuItem"
        Me.PasteCableAndDeviceDetailsToolStripMenuItem.Size = New System.Drawing.Size(281, 22)
        Me.PasteCableAndDeviceDetailsToolStripMenuItem.Text = "Cable and Protective devices properties"
        '
        'ToolStripSeparatorDel
        '
        Me.ToolStripSeparatorDel.Name = "ToolStripSeparatorDel"
        Me.ToolStripSeparatorDel.Size = New System.Drawing.Size(262, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.DeleteToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(265, 30)
        Me.DeleteToolStripMenuItem.Text = "Διαγραφή"
        '
        'ToolStripSeparator73
        '
        Me.ToolStripSeparator73.Name = "ToolStripSeparator73"
        Me.ToolStripSeparator73.Size = New System.Drawing.Size(262, 6)
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem9, Me.ToolStripMenuItem10})
        Me.ToolStripMenuItem8.Image = CType(resources.GetObject("ToolStripMenuItem8.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(265, 30)
        Me.ToolStripMenuItem8.Text = "Μετακίνηση στοιχείων"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Image = CType(resources.GetObject("ToolStripMenuItem9.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem9.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.Up), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(206, 26)
        Me.ToolStripMenuItem9.Text = "Πάνω"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Image = CType(resources.GetObject("ToolStripMenuItem10.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem10.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) Or System.Windows.Forms.Keys.Down), System.Windows.Forms.Keys)
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(206, 26)
        Me.ToolStripMenuItem10.Text = "Κάτω"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(262, 6)
        '
        'ΥπολογισμοίToolStripMenuItem1
        '
        Me.ΥπολογισμοίToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertJBInbetweenToolStripMenuItem, Me.RemoveJBInbetweenToolStripMenuItem, Me.ToolStripSeparator96, Me.AddSpareWaysToolStripMenuItem, Me.ToolStripSeparator95, Me.ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem, Me.ToolStripSeparator31, Me.ΑλλαγήΦάσηςToolStripMenuItem, Me.ToolStripSeparator1, Me.ΠολλαπλήΕπικόλλησηToolStripMenuItem, Me.ToolStripSeparator72, Me.ΕπικόλησηΜεΑντικατάστασηToolStripMenuItem, Me.ToolStripSeparator68, Me.ΕίδοςΕξοπλυσμούToolStripMenuItem, Me.ToolStripSeparator85, Me.ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem, Me.ToolStripSeparator15, Me.FloatingToolStripMenuItem, Me.ToolStripSeparator94})
        Me.ΥπολογισμοίToolStripMenuItem1.Name = "ΥπολογισμοίToolStripMenuItem1"
        Me.ΥπολογισμοίToolStripMenuItem1.Size = New System.Drawing.Size(265, 30)
        Me.ΥπολογισμοίToolStripMenuItem1.Text = "Λειτουργίες κυκλωμάτων"
        '
        'InsertJBInbetweenToolStripMenuItem
        '
        Me.InsertJBInbetweenToolStripMenuItem.Name = "InsertJBInbetweenToolStripMenuItem"
        Me.InsertJBInbetweenToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.InsertJBInbetweenToolStripMenuItem.Text = "Εισαγωγή κουτιού σύνδεσης ανάμεσα"
        '
        'RemoveJBInbetweenToolStripMenuItem
        '
        Me.RemoveJBInbetweenToolStripMenuItem.Name = "RemoveJBInbetweenToolStripMenuItem"
        Me.RemoveJBInbetweenToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.RemoveJBInbetweenToolStripMenuItem.Text = "Remove JB in-between"
        '
        'ToolStripSeparator96
        '
        Me.ToolStripSeparator96.Name = "ToolStripSeparator96"
        Me.ToolStripSeparator96.Size = New System.Drawing.Size(348, 6)
        '
        'AddSpareWaysToolStripMenuItem
        '
        Me.AddSpareWaysToolStripMenuItem.Name = "AddSpareWaysToolStripMenuItem"
        Me.AddSpareWaysToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
        Me.AddSpareWaysToolStripMenuItem.Text = "Εισαγωγή εφεδρικών θέσεων..."
        '
        'ToolStripSeparator95
        '
        Me.ToolStripSeparator95.Name = "ToolStripSeparator95"
        Me.ToolStripSeparator95.Size = New System.Drawing.Size(348, 6)
        '
        'ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem
        '
        Me.ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Name = "ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem"
        Me.ΣυντελεστέςΕτεροχρονισμούToolStripMenuItem.Size = New System.Drawing.Size(351, 22)
    End Sub

End Class
