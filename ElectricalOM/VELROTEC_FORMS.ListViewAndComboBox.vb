' Drives the print preview: ComboBox1 picks a form entry or a board from DBs, its handler rebuilds
' ListView1 with one item per printable page, and selecting an item shows and centers the matching
' panel inside SplitContainer1.Panel2. RadioButton1 switches between the 58.07-1 layout, whose
' board pages hold 21 or 24 slots, and a second layout with 9-slot pages. Both handlers must agree
' on how ComboBox1 indices map to fixed pages and DBs entries. Panels are painted lazily: a Tag of
' 0 marks a panel not yet painted, and its first selection sets Tag to 1 and runs its paint
' routine.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Public Class VELROTEC_FORMS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its SelectedIndex chooses fixed pages, a main page or a board. Every board mapping below
    ''' starts at DBs(1), so DBs(0) is never reached through a board index.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Holds one item per page of the current ComboBox1 entry. ListView1_SelectedIndexChanged picks
    ''' a panel from the selected item's position, not its text, so item order must match panel
    ''' order.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    ''' <summary>
    ''' Shown for position 0, page 1, of 58.07-1 entry 0.
    ''' </summary>
    Friend WithEvents Panel_3 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shown for position 0 of entry 0 when RadioButton1 is unchecked.
    ''' </summary>
    Friend WithEvents Panel_4 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shown for position 1 of entry 0 when RadioButton1 is unchecked.
    ''' </summary>
    Friend WithEvents Panel_5 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Shown for position 1, page 2, of 58.07-1 entry 0.
    ''' </summary>
    Friend WithEvents Panel_6 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Its Landscape setting is reset to portrait on each page selection and set to landscape for
    ''' some board pages.
    ''' </summary>
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    ''' <summary>
    ''' Enabled only by ListView1_rightClick, for a right-click while a page is selected.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Shown for position 2 of 58.07-1 entry 0, the item labeled page 4.
    ''' </summary>
    Friend WithEvents Panel_7 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Event: Mouse up to the list view
    ''' Action:  Enable the context menu 
    ''' </summary>
    Private Sub ListView1_rightClick(sender As Object, e As MouseEventArgs) Handles ListView1.MouseUp
        ' Disabled first, so any other button, or a right-click with nothing selected, leaves the
        ' menu unusable.
        ContextMenuStrip1.Enabled = False
        If e.Button = Windows.Forms.MouseButtons.Right Then
            If ListView1.SelectedItems.Count > 0 Then
                ContextMenuStrip1.Enabled = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Event: An item of the listview is slected
    ''' Action:  Find the page selected and show the associate printing panel
    ''' </summary>
    Private Sub ListView1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListView1.SelectedIndexChanged
        Dim panel As Panel
        Dim spare As Integer
        Dim xPoint As Integer
        Dim yPoint As Integer

        ' Count is an Integer used as a condition, so any nonzero count passes. The two checks
        ' below then guard the SelectedIndices read.
        If ListView1.SelectedItems.Count Then
            If ListView1.SelectedItems.Count = 0 Then Exit Sub
            If ListView1.SelectedIndices.Count = 0 Then Exit Sub

            ' panel stays Nothing when no branch below matches, which skips the positioning step.
            panel = Nothing
            GroupBox1.Visible = False
            GroupBox2.Visible = False
            ' Reset to portrait on every selection. Only some board branches switch it back to
            ' landscape, so fixed pages print portrait.
            PageSetupDialog1.PageSettings.Landscape = False
            ' spare is the zero-based position of the selected page item within the chosen
            ' ComboBox1 entry.
            spare = ListView1.SelectedIndices(0)

            ' RadioButton1 checked means the 58.07-1 layout: index 0 has three fixed pages,
            ' indices 1 to DBs.Count use the page-3 form, and higher indices use the page-5 form.
            If RadioButton1.Checked Then    '58.07-1
                If ComboBox1.SelectedIndex = 0 Then

                    ' The items for this entry are pages 1, 2 and 4 in that order, so positions 0,
                    ' 1 and 2 map to Panel_3, Panel_6 and Panel_7.
                    If spare = 0 Then
                        GroupBox2.Visible = True
                        panel = Panel_3
                    ElseIf spare = 1 Then
                        GroupBox2.Visible = True
                        panel = Panel_6
                    ElseIf spare = 2 Then
                        panel = Panel_7
                    End If
                ElseIf (ComboBox1.SelectedIndex >= 1 And ComboBox1.SelectedIndex <= DBs.Count + 0) Then
                    If spare = 0 Then
                        If ComboBox1.SelectedIndex = 1 Then
                            panel = Panel_99
                        Else
                            ' Board pages come from DynamicPanels by position: with two pages
                            ' listed, positions 0 and 1 read DynamicPanels(0) and
                            ' DynamicPanels(1).
                            panel = DynamicPanels(spare)
                        End If
                    ElseIf spare >= 1 Then
                        panel = DynamicPanels(spare)
                    End If
                    ' Tag acts as a painted flag. A value of 0 runs the paint routine and sets Tag
                    ' to 1, so later selections of the same page only show it while Tag stays 1.
                    If panel Is Panel_99 Then
                        If Panel_99.Tag = 0 Then
                            Panel_99.Tag = 1
                            Panel99_Paint()
                        End If
                    Else
                        If panel.Tag = 0 Then
                            panel.Tag = 1
                            Dynamic_panels_paint8()
                        End If
                    End If
                    PageSetupDialog1.PageSettings.Landscape = True
                ElseIf ComboBox1.SelectedIndex >= DBs.Count + 1 Then
                    If spare = 0 Then
                        If ComboBox1.SelectedIndex = DBs.Count + 1 Then
                            panel = Panel_9999
                        Else
                            panel = DynamicPanels(spare)
                        End If
                    ElseIf spare >= 1 Then
                        panel = DynamicPanels(spare)
                    End If
                    If panel Is Panel_9999 Then
                        If Panel_9999.Tag = 0 Then
                            Panel_9999.Tag = 1
                            Panel9999_Paint()
                        End If
                    Else
                        ' Each form has its own dynamic-panel paint routine: Dynamic_panels_paint8
                        ' for page 3, Dynamic_panels_paint10 for page 5, and
                        ' Dynamic_panels_paint11 for the unchecked mode.
                        If panel.Tag = 0 Then
                            panel.Tag = 1
                            Dynamic_panels_paint10()
                        End If
                    End If
                End If
            Else
                ' For VELROTEC, entry 0 has two fixed pages, entry 1 has one, and entries 2 to
                ' DBs.Count + 1 are boards.
                If ComboBox1.SelectedIndex = 0 Then
                    ' Both pages of entry 0 show GroupBox1, with a caption chosen by lang: English
                    ' when lang is "_en", Greek otherwise.
                    If spare = 0 Then
                        GroupBox2.Visible = True
                        If lang = "_en" Then
                            GroupBox1.Text = "Fill the total connected electric load"
                        Else
                            GroupBox1.Text = "Φόρτωση συνολικής εγκατεστημένης ισχύς"
                        End If
                        GroupBox1.Visible = True
                        panel = Panel_4
                    ElseIf spare = 1 Then
                        GroupBox2.Visible = True
                        If lang = "_en" Then
                            GroupBox1.Text = "Fill the electric load to the document"
                        Else
                            GroupBox1.Text = "Φόρτωση ηλεκτρικών φορτίων στο έντυπο"
                        End If
                        GroupBox1.Visible = True
                        panel = Panel_5
                    End If
                ElseIf ComboBox1.SelectedIndex = 1 Then
                    ' Entry 1 has one page, so Panel_8 is used whatever the position.
                    GroupBox2.Visible = True
                    panel = Panel_8
                ElseIf (ComboBox1.SelectedIndex >= 2 And ComboBox1.SelectedIndex <= DBs.Count + 1) Then
                    If spare = 0 Then
                        ' Index 2 lists only the check form's first page, which is shown on
                        ' Panel_999999. Indices 3 and up list board pages only.
                        If ComboBox1.SelectedIndex = 2 Then
                            GroupBox2.Visible = True
                            panel = Panel_999999
                        Else
                            panel = DynamicPanels(spare)
                        End If
                    ElseIf spare >= 1 Then
                        panel = DynamicPanels(spare)
                    End If
                    If panel Is Panel_999999 Then
                        If Panel_999999.Tag = 0 Then
                            Panel_999999.Tag = 1
                            Panel999999_Paint()
                        End If
                    Else
                        If panel.Tag = 0 Then
                            panel.Tag = 1
                            Dynamic_panels_paint11()
                        End If
                    End If
                    PageSetupDialog1.PageSettings.Landscape = True
                End If

            End If

            ' Centers the panel in SplitContainer1.Panel2, falling back to 1 on any axis where the
            ' panel is larger. Example: a Panel2 width of 1000 and a panel width of 600 give x =
            ' 500 - 300 = 200. A 1200-wide panel gives a negative value, so x = 1.
            If panel Is Nothing = False Then
                xPoint = 1
                yPoint = 1
                ' Scroll is reset first so the location is measured from the unscrolled top-left
                ' corner. A location set while scrolled would be offset by the scroll amount.
                SplitContainer1.Panel2.AutoScrollPosition = New Point(0, 0)
                If SplitContainer1.Panel2.Width / 2 - panel.Width / 2 > 0 Then
                    ' The division yields a Double, and assigning it to the Integer rounds it.
                    xPoint = SplitContainer1.Panel2.Width / 2 - panel.Width / 2
                Else
                    xPoint = 1
                End If
                If SplitContainer1.Panel2.Height / 2 - panel.Height / 2 > 0 Then
                    yPoint = SplitContainer1.Panel2.Height / 2 - panel.Height / 2
                Else
                    yPoint = 1
                End If
                panel.Location = New Point(xPoint, yPoint)
            End If

            Dim ctrl As Object
            ' Hides every other control in Panel2 whose ToString text contains "Panel". For Panel
            ' controls that text includes the type name, so only the chosen page stays visible.
            For Each ctrl In SplitContainer1.Panel2.Controls
                If ctrl.ToString.Contains("Panel") = True Then
                    If ctrl Is panel = False Then ctrl.Visible = False
                End If
            Next
            ' The panel is made visible last, after it has been positioned and the others hidden.
            If panel.Visible = False Then panel.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' 1. Find the maximum length of circuits for the database selected
    ''' 2. Create a page to the listview control to show it to the user and for the print 
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
    End Sub
    ''' <summary>
    ''' Rebuilds the page list for the chosen entry. A page holds 21 slots on the first 58.07-1
    ''' board form, 24 on the second and 9 on the VELROTEC check form. Selecting the first item at the
    ''' end raises ListView1.SelectedIndexChanged, which shows that page's panel.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim junction As String
        Dim page As Integer
        Dim cLoop As Integer
        Dim cPage As Integer
        Dim cSpare As Integer
        Dim nextpage As Integer
        Dim ItemValue As Integer
        Dim PanelValue As Integer

        ' Set to True while the list is cleared and refilled. Paths that finish a rebuild set it
        ' back to False, but the early exits taken under underMultiblePrint return before that.
        FlagListViewInternalClean = True
        ListView1.Items.Clear()
        GroupBox3.Visible = False
        ' An empty ComboBox1 leaves the list empty and GroupBox3 hidden.
        If ComboBox1.Items.Count = 0 Then Exit Sub
        junction = ""
        ' junction is the form name that prefixes every page item label.
        If RadioButton1.Checked Then
            junction = "H.M.Y. 58.07-1"
            If ComboBox1.SelectedIndex = 0 Then
                ListView1.Items.Add(junction & " / " & pageTxt & " 1")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items.Add(junction & " / " & pageTxt & " 2")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0

                ListView1.Items.Add(junction & " / " & pageTxt & " 4")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ' Item 0 is selected here while FlagListViewInternalClean is still True. It is
                ' reset only at the end of the handler.
                ListView1.Items(0).Selected = True
            ElseIf (ComboBox1.SelectedIndex >= 1 And ComboBox1.SelectedIndex <= DBs.Count + 0) Then
                GroupBox3.Visible = True
                If ComboBox1.SelectedIndex = 1 Then
                    ListView1.Items.Add(junction & " / " & pageTxt & " 3")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If
                ' cSpare first sums the slots the board fills, padding included, and is then
                ' replaced by the page count.
                cLoop = 0
                cSpare = 0
                If ComboBox1.SelectedIndex >= 2 Then
                    ' Index 2 maps to DBs(1), index 3 to DBs(2), and so on.
                    Dim itemDB As db = DBs(ComboBox1.SelectedIndex - 1)
                    ' ItemValue stays 0, so the first page item is numbered nextpage.
                    ItemValue = 0
                    ' nextpage comes from FindNextPage with the 21-slot capacity and becomes the
                    ' number shown on this board's first page item.
                    nextpage = FindNextPage(itemDB, 21)
                    If itemDB.isSwitchboard Then
                        PanelValue = 0
                        ' Counts slots node by node. PanelValue tracks the fill of the current
                        ' page and is cleared whenever it reaches 21.
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                ' type is added as the circuit's slot count. A three-slot element
                                ' whose ThreePhaseSetting is setting2ThreSingle counts as 1 slot.
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                ' Spare nodes count only when printSpare accepts them. Every other
                                ' counted node always adds its slots.
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                ' A three-slot circuit never straddles two pages. On overflow, the
                                ' slots left empty on the page are added as padding and the
                                ' circuit's 3 slots open the next page. Example: 20 slots filled,
                                ' then a 3-slot circuit gives PanelValue 23, padding 21 - 20 = 1,
                                ' cSpare 24 and PanelValue 3.
                                If page = 3 Then
                                    If PanelValue > 21 Then
                                        cSpare += 21 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            ' This check runs for every node, so a page filled to exactly 21 makes
                            ' the next node start a fresh page at 0.
                            If PanelValue >= 21 Then PanelValue = 0
                        Next
                        ' A switchboard with no slots at all: the user is told (unless
                        ' underMultiblePrint) and ComboBox1 jumps to index 1, which re-enters this
                        ' handler and lists the main page instead.
                        If cSpare = 0 Then
                            If underMultiblePrint Then Exit Sub
                            If lang = "_en" Then
                                MessageBox.Show(itemDB.Description + " has no circuits. Showing main supply", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Δεν υπάρχουν κυκλώματα στο " + itemDB.Description + ". Παρουσίαση κεντρικής παροχής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ComboBox1.SelectedIndex = 1
                            FlagListViewInternalClean = False
                            Exit Sub
                        End If
                        ' Converts slots to pages, rounding up: 24 slots give Ceiling(24 / 21) = 2
                        ' pages.
                        cSpare = Math.Ceiling(cSpare / 21)
                    Else
                        ' Non-switchboard boards use the same count but have no zero check. Zero
                        ' slots give zero pages and fall through to the empty-list message below.
                        PanelValue = 0
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                If page = 3 Then
                                    If PanelValue > 21 Then
                                        cSpare += 21 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            If PanelValue >= 21 Then PanelValue = 0
                        Next
                        cSpare = Math.Ceiling(cSpare / 21)
                    End If
                    ' Adds one item per page, labeled "page 3 / n" with n counting up from
                    ' nextpage. With nextpage 4 and 2 pages, the labels end in 4 and 5.
                    For cPage = ItemValue To cSpare - 1
                        ListView1.Items.Add(junction + " / " + pageTxt + " 3 / " & nextpage + cPage)
                        ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    Next
                    ' Runs after the page items exist and before item 0 is selected below, so the
                    ' selection handler's DynamicPanels lookups come after it.
                    CreateExtraPanels(itemDB, Panel_999)
                End If
                FlagListViewInternalClean = False
                ' Selecting item 0 raises ListView1.SelectedIndexChanged. The list can be empty
                ' here only for a board with no pages. The user is then told, and ComboBox1 falls
                ' back to a main entry, re-entering this handler.
                If ListView1.Items.Count > 0 Then
                    ListView1.Items(0).Selected = True
                Else
                    If underMultiblePrint Then Exit Sub
                    If lang = "_en" Then
                        MessageBox.Show("No circuits to show", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Δεν υπάρχουν κυκλώματα για παρουσίαση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If RadioButton1.Checked Then
                        ComboBox1.SelectedIndex = 1
                    Else
                        ComboBox1.SelectedIndex = 2
                    End If
                    Exit Sub
                End If
            ElseIf ComboBox1.SelectedIndex >= DBs.Count + 1 Then
                GroupBox3.Visible = True
                If ComboBox1.SelectedIndex = DBs.Count + 1 Then
                    ListView1.Items.Add(junction & " / " & pageTxt & " 5")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If
                cLoop = 0
                cSpare = 0
                If ComboBox1.SelectedIndex >= DBs.Count + 2 Then
                    ' Index DBs.Count + 2 maps to DBs(1). Example: with DBs.Count 4, indices 6 to
                    ' 8 read DBs(1) to DBs(3).
                    Dim itemDB As db = DBs(ComboBox1.SelectedIndex - (DBs.Count + 1))
                    ItemValue = 0
                    nextpage = FindNextPage(itemDB, 24)
                    If itemDB.isSwitchboard Then
                        PanelValue = 0
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                If page = 3 Then
                                    ' Same padding rule at 24: 22 slots filled plus a three-slot
                                    ' circuit gives 25, so padding is 24 - 22 = 2 and the circuit
                                    ' starts the next page.
                                    If PanelValue > 24 Then
                                        cSpare += 24 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            If PanelValue >= 24 Then PanelValue = 0
                        Next
                        If cSpare = 0 Then
                            If underMultiblePrint Then Exit Sub
                            If lang = "_en" Then
                                MessageBox.Show(itemDB.Description + " has no circuits. Showing main supply", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Δεν υπάρχουν κυκλώματα στο " + itemDB.Description + ". Παρουσίαση κεντρικής παροχής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ' Falls back to index 1, the page-3 main entry.
                            ComboBox1.SelectedIndex = 1
                            FlagListViewInternalClean = False
                            Exit Sub
                        End If
                        cSpare = Math.Ceiling(cSpare / 24)
                    Else
                        PanelValue = 0
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                If page = 3 Then
                                    If PanelValue > 24 Then
                                        cSpare += 24 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            If PanelValue >= 24 Then PanelValue = 0
                        Next
                        cSpare = Math.Ceiling(cSpare / 24)
                    End If
                    For cPage = ItemValue To cSpare - 1
                        ' Labels read "page 5 / n", counting up from nextpage.
                        ListView1.Items.Add(junction + " / " + pageTxt + " 5 / " & nextpage + cPage)
                        ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    Next
                    CreateExtraPanels(itemDB, Panel_99999)
                End If
                FlagListViewInternalClean = False
                If ListView1.Items.Count > 0 Then
                    ListView1.Items(0).Selected = True
                Else
                    If underMultiblePrint Then Exit Sub
                    If lang = "_en" Then
                        MessageBox.Show("No circuits to show", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Δεν υπάρχουν κυκλώματα για παρουσίαση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    ' This branch is reached only with RadioButton1 checked, so the fallback here
                    ' is index 1.
                    If RadioButton1.Checked Then
                        ComboBox1.SelectedIndex = 1
                    Else
                        ComboBox1.SelectedIndex = 2
                    End If
                    Exit Sub
                End If
            End If
        Else
            ' With RadioButton1 unchecked, index 0 lists two pages and index 1 one page, each
            ' under its own junction label.
            If ComboBox1.SelectedIndex = 0 Then
                junction = "VELROTEC Αρ. 63Κ"
                ListView1.Items.Add(junction & " / " & pageTxt & " 1")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items.Add(junction & " / " & pageTxt & " 2")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items(0).Selected = True
            ElseIf ComboBox1.SelectedIndex = 1 Then
                junction = "VELROTEC Αρ. 63ΓΚ"
                ListView1.Items.Add(junction & " / " & pageTxt & " 1")
                ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                ListView1.Items(0).Selected = True
            ElseIf (ComboBox1.SelectedIndex >= 2 And ComboBox1.SelectedIndex <= DBs.Count + 1) Then
                GroupBox3.Visible = True
                ' Board entries use the check form: index 2 shows its first page alone, and
                ' indices 3 and up list board pages only.
                junction = "VELROTEC Αρ. 63Α-Κ Έλεγχος"
                If ComboBox1.SelectedIndex = 2 Then
                    ListView1.Items.Add(junction & " / " & pageTxt & " 1")
                    ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                End If
                cLoop = 0
                cSpare = 0
                If ComboBox1.SelectedIndex >= 3 Then
                    ' Two fixed entries come first, so index 3 maps to DBs(1).
                    Dim itemDB As db = DBs(ComboBox1.SelectedIndex - 2)
                    ' The check form holds 9 slots per page.
                    nextpage = FindNextPage(itemDB, 9)
                    If itemDB.isSwitchboard Then
                        PanelValue = 0
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                If page = 3 Then
                                    ' Example: with 8 of 9 filled, PanelValue becomes 11, the padding is 1,
                                    ' and the moved circuit's 3 slots start the next page's fill.
                                    If PanelValue > 9 Then
                                        cSpare += 9 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            If PanelValue >= 9 Then PanelValue = 0
                        Next
                        If cSpare = 0 Then
                            If underMultiblePrint Then Exit Sub
                            If lang = "_en" Then
                                MessageBox.Show(itemDB.Description + " has no circuits. Showing main supply", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Else
                                MessageBox.Show("Δεν υπάρχουν κυκλώματα στο " + itemDB.Description + ". Παρουσίαση κεντρικής παροχής", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End If
                            ' Falls back to index 2, the check form's first page.
                            ComboBox1.SelectedIndex = 2
                            FlagListViewInternalClean = False
                            Exit Sub
                        End If
                        cSpare = Math.Ceiling(cSpare / 9)
                    Else
                        PanelValue = 0
                        For Each node As Tree.TreeNode In itemDB.Nodes
                            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.branch Or node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Or node.Name.StartsWith("Spare") Then
                                page = CType(node, element).type
                                If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element And page = 3 Then If CType(node, element).TypeElement.ThreePhaseSetting = FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.setting2ThreSingle Then page = 1
                                If node.Name.StartsWith("Spare") And printSpare(node) Then
                                    cSpare += page
                                    PanelValue += page
                                ElseIf node.Name.StartsWith("Spare") = False Then
                                    cSpare += page
                                    PanelValue += page
                                End If
                                ' This tests the element's own type, so a setting2ThreSingle
                                ' circuit also enters the check. Adding its 1 slot to a fill below
                                ' 9 can never exceed 9, so the result matches the switchboard
                                ' branch.
                                If CType(node, element).type = 3 Then
                                    If PanelValue > 9 Then
                                        cSpare += 9 - (PanelValue - 3)
                                        PanelValue = 3
                                    End If
                                End If
                            End If
                            If PanelValue >= 9 Then PanelValue = 0
                        Next
                        cSpare = Math.Ceiling(cSpare / 9)
                    End If
                    For cPage = 0 To cSpare - 1
                        ' The VELROTEC pages are numbered one past nextpage. Example: nextpage 2 and 2
                        ' pages give 3 and 4.
                        ListView1.Items.Add(junction + " / " + pageTxt + " " & nextpage + cPage + 1)
                        ListView1.Items(ListView1.Items.Count - 1).ImageIndex = 0
                    Next
                    ' Called before item 0 is selected below, as in the other board branches.
                    CreateExtraPanels(itemDB, Panel_9999999)
                End If
                FlagListViewInternalClean = False
                If ListView1.Items.Count > 0 Then
                    ListView1.Items(0).Selected = True
                Else
                    If underMultiblePrint Then Exit Sub
                    If lang = "_en" Then
                        MessageBox.Show("No circuits to show", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Δεν υπάρχουν κυκλώματα για παρουσίαση", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    If RadioButton1.Checked Then
                        ComboBox1.SelectedIndex = 1
                    Else
                        ComboBox1.SelectedIndex = 2
                    End If
                    Exit Sub
                End If
            End If
        End If
        ' Reached by the fixed-page entries, which selected their item 0 while the flag was still
        ' True.
        FlagListViewInternalClean = False
    End Sub

End Class
