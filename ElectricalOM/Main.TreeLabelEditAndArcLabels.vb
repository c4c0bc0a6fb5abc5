' Part of the main form that handles circuit-tree editing: switching a circuit, board or supply
' between single and three phase, renaming nodes through in-place label edits with undo, a few
' tree keyboard shortcuts, and passing arc calculation labels to drawing objects. The phase change
' first runs a chain of refusal checks. It then disables redraw, opens an undo group and a tree
' update, and rebuilds or re-phases the node. It closes those steps in reverse order before
' recalculating and marking the project as changed. A rename starts in TreeLabelEdit or with the R
' key, records the old text for undo in BeforeLabelEdit, and stores the new text and refreshes the
' editor panels in AfterLabelEdit. The SetArcLabel methods all go through _set_arc_label, passing
' the target's SetCalcLabel as a delegate.
Imports Microsoft.Win32
Imports Microsoft
Imports MiviTro.Professional.ActionUtilities
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.ComparisonCriteria
Imports MiviTro.Professional.PrjMLSelectionCriterias
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.Memory
Imports MiviTro.Professional
Imports MiviTro.SpatialIndex
Imports MiviTro.Actions
Imports ElectricalOM.Tree
Imports System.Drawing.Printing
Imports DevExpress.XtraPrinting
Imports System.Math
Imports ElectricalOM.ejson
Imports DevExpress.XtraBars
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Present
Imports PelmeRa
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.TextLocking
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.schedule
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.ObjectsSkeleton
Imports ElectricalOMCommon.Devices
Imports ElectricalOMCommon.FormHelper
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.CorrectVectors
Imports MiviTro.Serialize
Imports MiviTro.Professional.Printing
Imports DevExpress.XtraReports.UI
Imports ElectricalOMCommon.Algorithms.PathFinding
Imports ElectricalOMCommon.Algorithms.Graph
Imports ElectricalOMCommon.Semantics
Imports ElectricalOMCommon.ArcCalculations
Imports ElectricalOM.FolderSearchForm


Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

    ' το undo redo

    Private Sub ΑλλαγήΦάσηςToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles ΑλλαγήΦάσηςToolStripMenuItem.Click

        ' Every refusal below exits before redraw is disabled or an undo group is opened, so a
        ' rejected request leaves nothing to restore.
        If TreeView1.SelectedNode IsNot Nothing Then

            ' Busbar trunking sections and busbar trunking systems are never re-phased from here.
            If TypeOf TreeView1.SelectedNode Is db Then
                If CType(TreeView1.SelectedNode, db).BusBarTrunkingSection OrElse
                   CType(TreeView1.SelectedNode, db).BusBarTrunkingSystem Then
                    MsgBox("This action cannot be allowed.")
                    Exit Sub
                End If
            End If

            If TypeOf TreeView1.SelectedNode Is db Then
                Dim linksB As Boolean = False
                ' HasBusbarDownstream reports through its first argument. A board with a busbar
                ' below it is refused, and so is a transformer that still has child circuits.
                HasBusbarDownstream(linksB, TreeView1.SelectedNode)
                If linksB Then
                    MsgBox("This action cannot be allowed.")
                    Exit Sub
                ElseIf CType(TreeView1.SelectedNode, db).IsTransformer AndAlso TreeView1.SelectedNode.Nodes.Count > 0 Then
                    MsgBox("This action cannot be allowed. Please disconnect any downstream circuits and try again.")
                    Exit Sub
                End If

            ElseIf TypeOf TreeView1.SelectedNode Is supply Then
                ' For a supply only its first child, the main board, is checked, and only when the
                ' supply has children and a MainDb.
                If TreeView1.SelectedNode.Nodes.Count > 0 AndAlso CType(TreeView1.SelectedNode, supply).MainDb IsNot Nothing Then
                    Dim linksB As Boolean = False
                    HasBusbarDownstream(linksB, TreeView1.SelectedNode.Nodes(0))
                    If linksB Then
                        MsgBox("This action cannot be allowed.")
                        Exit Sub
                    End If
                End If
            End If


            ' _refused_for_ties returns True when the node is blocked, and in that case nothing
            ' further happens in this routine.
            If _refused_for_ties(TreeView1.SelectedNode, "changed to another phase", True) = False Then

                Dim str As String = "Αλλαγή φάσης κυκλώματος;"
                If Electrical2OMeditionFunctions.lang = "_en" Then
                    str = "Change circuit phase?"
                End If


                ' The prompt shows the direction taken from the current _type. A value of 1 means
                ' the node is single phase now, so the change goes to three phase; any other value
                ' is shown as three phase to single phase.
                If TypeOf TreeView1.SelectedNode Is supply Then
                    If CType(TreeView1.SelectedNode, supply)._type = 1 Then
                        str = str & " ( 1Ph -> 3ph )"
                    Else
                        str = str & " ( 3Ph -> 1ph )"
                    End If
                ElseIf TypeOf TreeView1.SelectedNode Is element Then
                    If CType(TreeView1.SelectedNode, element)._type = 1 Then
                        str = str & " ( 1Ph -> 3ph )"
                    Else
                        str = str & " ( 3Ph -> 1ph )"
                    End If
                End If

                ' Boards and supplies carry their GroupOM in Tag, while other nodes skip these
                ' group checks. A board whose group is keyed in the root container is refused, as
                ' is any group with a downstream layer.
                Dim tempObj As Object = TryCast(TreeView1.SelectedNode, db)
                If tempObj Is Nothing Then tempObj = TryCast(TreeView1.SelectedNode, supply)
                If tempObj IsNot Nothing Then
                    Dim pdGroup As GroupOM = tempObj.Tag
                    If pdGroup._can_perform_phase_change() = False Then
                        MsgBox("This action cannot be allowed.")
                        Exit Sub
                    Else

                        If TypeOf tempObj Is db AndAlso __schematics_control._ptr_root._contains_key(pdGroup) Then
                            MsgBox("Cannot perform phase change with pages.")
                            Exit Sub
                        End If

                        If pdGroup._has_downstream_layer Then
                            MsgBox("Cannot perform phase change with downstream pages.")
                            Exit Sub
                        End If


                    End If

                End If

                ' Choosing Cancel on the confirmation stops here, still before any state has
                ' changed.
                If MessageBox.Show(str, "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = Windows.Forms.DialogResult.Cancel Then Exit Sub


                Dim oldparent As TreeNode = TreeView1.SelectedNode.Parent

                ' A single-phase circuit or board under a single-phase parent has no three-phase
                ' source, so it is refused. A parent that is neither a supply nor a board ends the
                ' routine silently.
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Or
                   TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                    Dim selectedelement As element = CType(TreeView1.SelectedNode, element)

                    If oldparent Is Nothing Then
                        Exit Sub
                    End If
                    Dim pparent_type As Integer = 1
                    If TypeOf oldparent Is supply Then
                        pparent_type = CType(oldparent, supply)._type
                    ElseIf TypeOf oldparent Is db Then
                        pparent_type = CType(oldparent, db)._type
                    Else
                        Exit Sub
                    End If

                    If selectedelement.type = 1 And pparent_type = 1 Then
                        If Electrical2OMeditionFunctions.lang = "_en" Then
                            MessageBox.Show("To convert from 1Ph to 3ph the supply should be a 3 phase circuit.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Για αλλαγή από 1Ph σε 3Ph κύκλωμα το κύκλωμα παροχής θα πρέπει να είναι τριφασικό.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))

                        End If
                        Exit Sub
                    ElseIf TypeOf selectedelement.Parent Is db Then
                        If CType(selectedelement.Parent, db).isSwitchboard = False Then
                            If selectedelement.type = 1 And selectedelement.Color <> Color.Sienna Then
                                If Electrical2OMeditionFunctions.lang = "_en" Then
                                    MessageBox.Show("Only circuits in L1 can be converted from single phase to 3 phase", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Δεν μπορεί να γίνει η αλλαγή από 1Ph σε 3Ph κύκλωμα! Μονο τα L1 κυκλώματα μπορεί να αλλαχθούν από μονοφασικά σε τριφασικά.", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                Exit Sub
                            ElseIf selectedelement.type = 1 And selectedelement.Color = Color.Sienna Then
                            Else
                            End If
                        End If
                    End If
                End If


                ' From here on the work is bracketed by a wait cursor, zoom-to-node turned off,
                ' redraw disabled with a token, an undo group and tree BeginUpdate. Each of these
                ' is released in reverse order near the end.
                Me.Cursor = Cursors.WaitCursor
                TreeView1.ZoomToNodeAllow = False
                Dim plan As RootContainer = _schematics_control._ptr_root


                Dim redrawToken As Guid = plan.DisableRedraw

                ' setph is the colour handed on as the new phase. It stays Sienna when the node
                ' goes to single phase and becomes White when a single-phase node goes to three
                ' phase.
                Dim setph As Color = Color.Sienna
                ' The old parent is laid out before any change. Without a parent, the first node
                ' of the active supply is laid out instead.
                If oldparent IsNot Nothing Then
                    LayoutNode(oldparent, Nothing)
                ElseIf ActiveSupply IsNot Nothing AndAlso ActiveSupply.Nodes.Count > 0 Then
                    LayoutNode(ActiveSupply.Nodes(0), Nothing)
                End If

                Dim undo = BeginUndo("Change of phase", True, False)
                TreeView1.BeginUpdate()

                ' The node's position among its siblings is captured before removal, so the
                ' rebuilt circuit can be reinserted at the same place.
                Dim ix As UInteger = CType(TreeView1.SelectedNode, TreeNode).Index

                Dim childnode As TreeNode = TreeView1.SelectedNode.Parent
                Dim disable_circuit_add_remove_handler As Boolean
                ' When the parent board's ExtendedTag is a DynamicOM, its circuit add/remove
                ' handler is suppressed while the old node is removed.
                Dim pd = TryCast(childnode, db)
                If pd IsNot Nothing Then
                    disable_circuit_add_remove_handler = TypeOf pd.ExtendedTag Is DynamicOM
                End If
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then

                    Dim pd_value = childnode.ExtendedTag
                    Dim selected As element = CType(TreeView1.SelectedNode, element)

                    ' Index, internal index, side and phase are read before ChangePhase and
                    ' removal, because RemoveAllDevices needs the old slot values to clear the old
                    ' devices.
                    Dim __index = pd_value._index_of(selected.ExtendedTag)
                    Dim l1_i_index = pd_value._internal_index(__index)
                    Dim _side = pd_value._side(__index)
                    Dim ph = selected.ExtendedTag.Phase
                    If selected.type = 1 Then setph = Color.White

                    ChangePhase(selected, True, setph, True, False)

                    ' The circuit is rebuilt as a copy after ChangePhase. The copy's devices are
                    ' prepared from the original before the original is removed from the tree.
                    Dim cd As element = copy_element(selected, False, True, Nothing, False)
                    _prepare_devices(cd, selected)

                    pd_value.RemoveAllDevices(l1_i_index, ph, _side)

                    If disable_circuit_add_remove_handler Then pd_value._disable_circuit_add_remove_handler = True
                    ' SkipTreeSelectEvent stays set across both the remove and the insert, so tree
                    ' selection handling does not run for the in-between states. It is cleared
                    ' just before the new node is selected.
                    TreeView1.SkipTreeSelectEvent = True
                    CType(selected, TreeNode).Remove()
                    If disable_circuit_add_remove_handler Then pd_value._disable_circuit_add_remove_handler = False

                    If pd IsNot Nothing Then
                        ' Under a motor starter, the copy's _kind is set from its new type.
                        If pd.IsMotorStarter Then
                            If cd.type = 1 Then
                                cd._kind = "16"
                            Else
                                cd._kind = "0"
                            End If
                        End If
                    End If

                    childnode.Nodes.Insert(ix, cd)
                    TreeView1.SkipTreeSelectEvent = False
                    TreeView1.SelectedNode = cd

                ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                    Dim cd As db = CType(TreeView1.SelectedNode, db)
                    ' The old phase is captured before changeDBPhase and ChangePhase alter the
                    ' board. pc starts as Nothing and, after _db_phase_change, is what the event
                    ' and undo-activation steps receive.
                    Dim old_ph As Elements.Phase = element._find_phase(cd)
                    If cd.type = 1 Then setph = Color.White
                    changeDBPhase(cd, setph, True)
                    ChangePhase(cd, True, setph, True, False)

                    Dim pc As db = Nothing
                    _db_phase_change(childnode, cd, old_ph, disable_circuit_add_remove_handler, False, pc)
                    _do_phase_change_events(pc)
                    _activate_for_undo(pc)

                ElseIf TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                    Dim cd As supply = TreeView1.SelectedNode
                    ' The replacement action is added before the type flips. The type then toggles
                    ' between 1 and 3 with the matching colour, and a main board below the supply
                    ' is re-phased with that same colour.
                    _add_fields_replacement_action(cd)
                    Dim old_phase As Elements.Phase = element._find_phase(cd)
                    If cd.type = 1 Then
                        setph = Color.White
                        cd.type = 3
                    Else
                        setph = Color.Sienna
                        cd.type = 1
                    End If
                    If cd.Nodes.Count > 0 AndAlso cd.MainDb IsNot Nothing Then
                        changeDBPhase(cd.Nodes(0), setph, True)
                        ChangePhase(cd.Nodes(0), True, setph, True, True)
                    End If

                    ' editsupply is shown modally but minimized, at zero size and off-screen, with
                    ' PhaseChange set. Its phase-change handling therefore runs for this supply
                    ' without a visible window.
                    Dim fr As New editsupply()
                    fr.supply = cd
                    fr.WindowState = Windows.Forms.FormWindowState.Minimized
                    fr.StartPosition = FormStartPosition.Manual
                    fr.Size = New System.Drawing.Size(0, 0)
                    fr.new_main = Me
                    fr.PhaseChange = True
                    fr.Location = New Point(-1000, -1000)
                    fr.ShowDialog(Me)
                    fr.Dispose()


                    ' After the editor closes, the main board gets the same post-change steps as
                    ' the board branch, using the phase captured before the type flip.
                    If cd.Nodes.Count > 0 AndAlso cd.MainDb IsNot Nothing Then
                        _db_phase_change(cd, cd.Nodes(0), old_phase, False, False, Nothing)
                        _do_phase_change_events(cd.Nodes(0))
                        _activate_for_undo(cd.Nodes(0))
                    End If

                    ActiveSupply.Expand()

                End If

                MyBase.Activate()

                ' Teardown mirrors the setup. The tree update ends, the undo group closes, and
                ' redraw is re-enabled with the same token. Zoom-to-node then follows the Follow
                ' Selection button again.
                TreeView1.EndUpdate()

                EndUndo(undo)

                plan.EnableRedraw(redrawToken, True)
                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                updatecalcs(False) '' διότι τότε ρυθμίζονται τα κυκλώματα πάνω από τον πίνακα

                is_save()
                Me.Cursor = Cursors.Default

            End If

        End If


    End Sub

    ''' <summary>
    ''' Only boards, circuits and supplies can be renamed; the edit is cancelled for every other
    ''' node type.
    ''' </summary>
    Private Sub _TreeView1_BeforeLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles _TreeView1.BeforeLabelEdit
        Dim selected = CType(e.Node, TreeNode)
        If selected.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
           selected.TreeNodeType = TreeNode.EnumTreeNodeType.element OrElse
           selected.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
            ' AndAlso binds tighter than OrElse here. Supplies always record undo, while boards
            ' and circuits record it only when PlanPrefix equals the node text, which
            ' TreeLabelEdit sets to Description first. The element cast is reached only for boards
            ' and circuits.
            If selected.TreeNodeType <> TreeNode.EnumTreeNodeType.db AndAlso
                selected.TreeNodeType <> TreeNode.EnumTreeNodeType.element OrElse
                CType(e.Node, element).PlanPrefix = CType(selected, TreeNode).Text Then
                ' The undo value is the old text for a supply and the PlanPrefix for a board or
                ' circuit. It is stored in its own undo group before the edit takes place.
                Dim undoValue = CType(selected, TreeNode).Text
                If selected.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
                     selected.TreeNodeType = TreeNode.EnumTreeNodeType.element Then undoValue = CType(e.Node, element).PlanPrefix
                Dim undo = BeginUndo("Circuit Description", False, False)
                AddUndoItem(New TreeNode.DescriptionUndoAction(e.Node, undoValue))
                EndUndo(undo)
            End If
        Else
            e.CancelEdit = True
        End If
    End Sub


    Private Sub TreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles _TreeView1.AfterLabelEdit
        ' Edits are ignored while the undo history is busy, so a label restored during undo or
        ' redo is not recorded again.
        If UndoObjectsHistory Is Nothing OrElse Not UndoObjectsHistory.Busy Then
            underLabelEdit = False 'δεν επεξεργαζόμαστε label
            If e.Node Is Nothing Then
                e.CancelEdit = True
                Exit Sub
            End If

            Dim selected = CType(e.Node, TreeNode)
            Dim undo = BeginUndo("Label edit", False, False)

            ' An empty or whitespace-only label is refused. For boards and circuits the node text
            ' is rebuilt from the stored values, so the typed text disappears.
            If e.Label Is Nothing OrElse e.Label.Trim().Length = 0 Then
                e.CancelEdit = True
                If selected.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
                  selected.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                    element.SetNodeText(e.Node, True, getTreeShowOptions(False), False)

                End If
                is_save()

            ElseIf selected.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
                  selected.TreeNodeType = TreeNode.EnumTreeNodeType.element Then


                ' The edit is cancelled so the tree keeps none of the typed text. Instead the
                ' whole label is stored as PlanPrefix, and SetNodeText rebuilds the displayed text
                ' from it.
                e.CancelEdit = True

                Dim myParts As String() = e.Label.Split("-")
                Dim newLabelNumberValue As String = e.Label

                If myParts.Length > 1 Then
                    Dim supplyLetterValue As String = myParts(0)
                    newLabelNumberValue = myParts(1)
                    Dim pc As Integer = myParts.Length - 1
                    For i As Integer = 2 To pc
                        newLabelNumberValue += "-" & myParts(i)
                    Next
                End If

                If CType(e.Node, element)._Description.Contains(vbCrLf) Then
                    Dim oldD = CType(e.Node, element)._Description.Split(vbCrLf)
                    If oldD.Length > 1 Then
                        Dim ccccc = vbCrLf + oldD(1)
                        Dim pc As Integer = oldD.Length - 1
                        For i As Integer = 2 To pc
                            ccccc = vbCrLf + oldD(i)
                        Next
                    End If

                End If


                CType(e.Node, element).PlanPrefix = e.Label
                ' ApplyCalcs receives the state of the Refresh Calcs button. The drawing is then
                ' redrawn so the new prefix shows on the plan.
                CType(e.Node, element).ApplyCalcs(ToolStripButtonRefreshCalcs.Checked)

                is_save()
                element.SetNodeText(e.Node, True, getTreeShowOptions(False), False)
                _schematics_control.ActiveDoc.Redraw(True)

                If selected.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                    ' Each editor's flag_load is saved and set to 0 while its text boxes are
                    ' filled, then restored to its earlier value.
                    Dim loadf As Integer = DBCircuitEditor1.flag_load
                    DBCircuitEditor1.flag_load = 0


                    DBCircuitEditor1.TextBox1.Text = CType(e.Node, db)._Description
                    DBCircuitEditor1.TextBoxPrefix.Text = CType(e.Node, db).PlanPrefix
                    dbloads.TextBox.Text = CType(e.Node, db).Description
                    VoltageDropInfoPanel.TextBox.Text = CType(e.Node, db).Description
                    DBCircuitEditor1.flag_load = loadf
                Else
                    Dim loadf As Integer = FinalCircuitEditor1.flag_load
                    FinalCircuitEditor1.flag_load = 0
                    FinalCircuitEditor1.TextBox1.Text = CType(e.Node, element)._Description
                    FinalCircuitEditor1.TextBoxPrefix.Text = CType(e.Node, element).PlanPrefix
                    FinalCircuitEditor1.flag_load = loadf
                    VoltageDropInfoPanel.TextBox.Text = CType(e.Node, element).Description
                End If

            ElseIf selected.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then

                ' A supply keeps the typed text as it is, and its Description takes the new label.
                CType(e.Node, supply).Description = e.Label
                _schematics_control.ActiveDoc.Redraw(True)
                is_save()
            ElseIf selected.TreeNodeType = TreeNode.EnumTreeNodeType.smalltext Then
                ' Small text nodes cannot be renamed, so their edit is cancelled.
                e.CancelEdit = True

            End If


            PropertyGrid.Refresh()

            EndUndo(undo)

        End If
    End Sub

    ''' <summary>
    ''' Starts an in-place rename of the selected node. Drawing mode is turned off and
    ''' underLabelEdit is set; AfterLabelEdit clears the flag when the edit ends.
    ''' </summary>
    Private Sub TreeLabelEdit()
        If TreeView1.SelectedNode IsNot Nothing Then
            If DrawingModeEnabled Then DrawingModeEnabled = False
            underLabelEdit = True 'επεξεργαζόμαστε label
            If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
             TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element OrElse TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                If TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse
                         TreeView1.SelectedNode.TreeNodeType = TreeNode.EnumTreeNodeType.element Then
                    ' While being edited, boards and circuits show their Description instead of
                    ' their composed tree text.
                    TreeView1.SelectedNode.Text = CType(TreeView1.SelectedNode, element).Description
                End If
                TreeView1.LabelEdit = True

                TreeView1.SelectedNode.BeginEdit()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Only one resize window exists at a time. Any open one is closed before a new, topmost one
    ''' opens 5 pixels below the cursor, owned by this form.
    ''' </summary>
    Public Sub ShowResize()
        If ResizeSymbol IsNot Nothing Then
            ResizeSymbol.Close()

        End If
        ResizeSymbol = New ResizeSymbol
        ResizeSymbol.StartPosition = FormStartPosition.Manual
        ResizeSymbol.Location = New Point(System.Windows.Forms.Cursor.Position.X, System.Windows.Forms.Cursor.Position.Y + 5)
        ResizeSymbol.TopMost = True
        ResizeSymbol.Show(Me)
    End Sub
    Private Sub TreeView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _TreeView1.KeyUp
        ' Every key release clears the root's multi-press shift flag, even when no node is
        ' selected.
        If _schematics_control IsNot Nothing AndAlso _schematics_control._ptr_root IsNot Nothing Then
            _schematics_control._ptr_root._shift_for_multi_press = False
        End If
        ' These shortcuts need a selected node. R starts a rename, L is consumed,
        ' Ctrl+Shift+Alt+F7 does nothing, and Ctrl+Shift+Alt+F12 reveals three menu items and a
        ' toolbar button.
        If TreeView1.SelectedNode IsNot Nothing Then
            If e.KeyCode = System.Windows.Forms.Keys.R Then
                TreeLabelEdit()
                Exit Sub
            ElseIf e.KeyCode = Keys.L Then
                Exit Sub
            ElseIf e.Control AndAlso e.Shift AndAlso e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.F7 Then

            ElseIf e.Control AndAlso e.Shift AndAlso e.Alt AndAlso e.KeyCode = System.Windows.Forms.Keys.F12 Then
                LibrariesToolStripMenuItem.Visible = True
                _MainForm.TrainingToolStripMenuItem.Visible = True
                EEOToolStripMenuItem.Visible = True
                ToolStripButtonNetworkOverview.Visible = True
                Exit Sub

            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears PlanPrefix on the given element and, recursively, on each child except spares; a
    ''' spare's whole subtree is left untouched.
    ''' </summary>
    Public Sub removePrefix(ByVal el As element)
        el.PlanPrefix = ""
        For Each chld As element In el.Nodes
            If TypeOf chld Is ElectricalOMCommon.spare Then
            Else
                removePrefix(chld)
            End If
        Next

    End Sub
    ''' <summary>
    ''' Each SetArcLabel overload applies the arc label through the given target's own
    ''' SetCalcLabel.
    ''' </summary>
    Public Sub SetArcLabelDB(ByVal pd As CustomFeeder, ByVal arc As ArcCalc)
        _set_arc_label(arc, AddressOf pd.SetCalcLabel)
    End Sub
    Public Sub SetArcLabelFinalLoadFloading(ByVal pd As FloatingLoad, ByVal arc As ArcCalc)
        _set_arc_label(arc, AddressOf pd.SetCalcLabel)
    End Sub
    Public Sub SetArcLabelFinalLoad(ByVal pd As FinalCircuit, ByVal arc As ArcCalc)
        _set_arc_label(arc, AddressOf pd.SetCalcLabel)
    End Sub
    Public Sub SetArcLabelSpareLoad(ByVal pd As PelmeRa.VDFTypes.Spare, ByVal arc As ArcCalc)
        _set_arc_label(arc, AddressOf pd.SetCalcLabel)
    End Sub
    ''' <summary>
    ''' Unlike the other overloads, this one ignores a Nothing arc. After the label is applied, a
    ''' copied placement is restored only once. With no applied schematic label, the kept flag is
    ''' simply cleared. Otherwise, if the flag is set, it is cleared and the copied moved, turned, X
    ''' and Y values go to SetCalcLabelPlacement.
    ''' </summary>
    Public Sub SetArcLabel(ByVal pd As Device, ByVal arc As ArcCalc)
        If arc IsNot Nothing Then
            _set_arc_label(arc, AddressOf pd.SetCalcLabel)
            If arc.SchematicLabelApplied = "" Then
                arc.CopiedLabelKept = False
            Else
                If arc.CopiedLabelKept Then
                    arc.CopiedLabelKept = False
                    pd.SetCalcLabelPlacement(arc.CopiedLabelMoved, arc.CopiedLabelTurned, arc.CopiedLabelX, arc.CopiedLabelY)
                End If
            End If
        End If
    End Sub


End Class
