' Handles the main form's commands for inserting and removing a junction box between a board and
' one of its ways, along with guards for tied boards and several smaller dialogs and checks.
' Insert and remove follow the same sequence. The layout object on the parent is asked whether the
' change is allowed. Schematic redraw and tree painting are then suspended, and the model change
' runs inside one undo transaction. Finally the resulting node is selected, calculations are rerun
' and the document is marked unsaved, with redraw restored in Finally blocks. Parents that are not
' layouts, or are trunking, fall back to the older tree-based cut-and-paste insertion.
Imports System.Text.RegularExpressions
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

    ''' <summary>
    ''' Returns early while a file is opening, before the form has loaded, or while options are
    ''' being set in code, so only a user's toggle records an undo step and refreshes multiple
    ''' sources.
    ''' </summary>
    Private Sub AllowMultisourcesToolStripMenuItem_CheckedChanged(sender As Object, e As EventArgs) Handles AllowMultisourcesToolStripMenuItem.CheckedChanged
        If FromOpen OrElse Not flag_load OrElse SettingMainOptions Then Return
        Dim tr = BeginUndo(NameOf(AllowMultisourcesToolStripMenuItem), False, False)
        ' CheckedChanged fires after the box has flipped, so the negated value is the state before
        ' the toggle.
        AddUndoItem(New MultiSourcesUndoAction(Me, Not AllowMultisourcesToolStripMenuItem.Checked))
        EndUndo(tr)
        RefreshMultiSources()
    End Sub

    ''' <summary>
    ''' Returns True and shows a warning when the node, or with _below any node under it, is one end
    ''' of a tie. _what completes the sentence "cannot be ...". Returns False without a message when
    ''' there is no node or no schematic root.
    ''' </summary>
    Private Function _refused_for_ties(_node As ElectricalOMCommon.Tree.TreeNode, _what As String, Optional _below As Boolean = False) As Boolean
        If _node Is Nothing OrElse __schematics_control Is Nothing OrElse __schematics_control._ptr_root Is Nothing Then Return False
        Dim _root = __schematics_control._ptr_root
        Dim _tied As ElectricalOMCommon.Tree.TreeNode = Nothing
        Dim _name = ""
        Dim _done As Action(Of ElectricalOMCommon.Tree.TreeNode) = Nothing
        ' The lambda is declared as Nothing first so that it can call itself recursively.
        _done = Sub(_current As ElectricalOMCommon.Tree.TreeNode)
                    If _current Is Nothing Then Return
                    If _below Then
                        For Each _child In _current.Nodes
                            _done(CType(_child, ElectricalOMCommon.Tree.TreeNode))
                            ' The search stops at the first match, so only one tied node is ever
                            ' reported.
                            If _tied IsNot Nothing Then Exit For
                        Next
                    End If
                    ' Children are searched before the node itself, so a tied descendant wins. For
                    ' example, if both A and its child B are tied and _below is True, the message
                    ' names B.
                    If _tied IsNot Nothing Then Return
                    ' The node counts as tied when its board is an end of a tie; the name shown lists the
                    ' boards at the other ends.
                    Dim _tied_to As String = _root._tied_to_text(TryCast(_current.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM))
                    If _tied_to <> "" Then
                        _tied = _current
                        _name = _tied_to
                    End If
                End Sub
        _done(_node)
        If _tied Is Nothing Then Return False
        MessageBox.Show(_without_way(_tied) & " is tied to " & _name & ", so it cannot be " & _what & "." & ControlChars.NewLine & "Remove its tie connections first.",
                        "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                        MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Return True
    End Function
    ''' <summary>
    ''' Refuses a drag when either the dropped node or the target is an element fed through a tie. A
    ''' node that is not an element gives Nothing from the null-conditional, which counts as not
    ''' tied.
    ''' </summary>
    Private Function _refused_tie_move(_drop As ElectricalOMCommon.Tree.TreeNode, _target As ElectricalOMCommon.Tree.TreeNode) As Boolean
        Dim _drop_tie As Boolean = If(TryCast(_drop, ElectricalOMCommon.element)?.isFedThroughTie, False)
        Dim _target_tie As Boolean = If(TryCast(_target, ElectricalOMCommon.element)?.isFedThroughTie, False)
        If Not _drop_tie AndAlso Not _target_tie Then Return False
        ' When both nodes are tie-fed, the dropped node is the one named in the message.
        Dim _way = _without_way(If(_drop_tie, _drop, _target))
        MessageBox.Show(If(_drop_tie, _way & " is fed through a tie: it cannot be moved.", "A circuit cannot be moved past " & _way & ", which is fed through a tie.") &
                        ControlChars.NewLine & "Boards fed through ties stay after the ways.",
                        "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                        MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        Return True
    End Function
    Private Shared Function _without_way(_node As ElectricalOMCommon.Tree.TreeNode) As String
        ' The text is trimmed first so that leading spaces do not block the match, then one
        ' leading bracketed group and the whitespace after it are removed. "[3] Lighting" becomes
        ' "Lighting", "[1][2] X" becomes "[2] X", and text without a leading bracket comes back
        ' unchanged apart from the trim.
        Return Regex.Replace(_node.Text.Trim, "^\[[^\]]*\]\s*", "")
    End Function

    ''' <summary>
    ''' Only element nodes are handled. Any other selection is ignored without a message.
    ''' </summary>
    Private Sub InsertJBInbetweenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertJBInbetweenToolStripMenuItem.Click
        If TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.element Then
            InsertJBInBetween(CType(TreeView1.SelectedNode, ElectricalOMCommon.element), sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Returns the new junction box node, or Nothing when refused. There are three routes: a
    ''' tie-fed element gets a board installed on its tie; a trunking or non-layout parent uses the
    ''' tree-based path, which still returns Nothing even when it inserts; any other parent lets its
    ''' layout object do the insertion.
    ''' </summary>
    Public Function InsertJBInBetween(_element As ElectricalOMCommon.element, Optional sender As Object = Nothing, Optional e As EventArgs = Nothing) As ElectricalOMCommon.db
        Dim _circuit = _element.Parent
        ' A missing parent, or a missing model object on either node, ends the call silently.
        If _circuit Is Nothing OrElse _circuit.ExtendedTag Is Nothing OrElse _element.ExtendedTag Is Nothing Then
            Return Nothing
        End If
        If _element.isFedThroughTie Then
            Dim _tie = __schematics_control._ptr_root._tie_feeding(TryCast(_element.ExtendedTag, PelmeRa.Primitives.SwitchBoardOM))
            If _tie Is Nothing Then Return Nothing
            __schematics_control._ptr_root._install_tie_board_between(_tie, True)
            ' On the tie route the result is whatever db node is selected after the installation,
            ' or Nothing if the selection is not a db.
            Return TryCast(TreeView1.SelectedNode, ElectricalOMCommon.db)
        End If
        Dim _layout = TryCast(_circuit.ExtendedTag, PelmeRa.Primitives.LayoutOM)
        If _layout Is Nothing OrElse TypeOf _layout Is PelmeRa.Primitives.TrunkingOM Then
            ' sender and e are passed on because the older path calls the cut and paste menu
            ' handlers directly.
            InsertJBInbetweenObsolete(sender, e)
            Return Nothing
        End If
        If Not _circuit.ExtendedTag._can_insert_jb_between(_element) Then
            MessageBox.Show("Action cannot be completed. The junction box can be inserted only on the active supply of a switchboard, and not on a section of a closed coupling. Please make sure the coupling switch is open.",
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                            MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Return Nothing
        End If
        Dim _newCircuit As ElectricalOMCommon.db = Nothing
        Cursor = Cursors.WaitCursor
        ' The token from DisableRedraw must be handed back to EnableRedraw. The outer Finally
        ' returns it and resets the cursor even when the insertion throws.
        Dim _oldCursor = __schematics_control._ptr_root.DisableRedraw()
        Try
            TreeView1.BeginUpdate()
            Try
                ' EndUndo runs in a Finally so the transaction closes on an exception too.
                ' Selecting and expanding the new node happen after the transaction has closed.
                Dim _tr = BeginUndo("In-between JB", True, False)
                Try
                    Dim _creator = _circuit.ExtendedTag._insert_jb_between(_element)
                    If _creator IsNot Nothing Then
                        _newCircuit = CType(CType(_creator, PelmeRa.Primitives.CircuitOM).TreeNode, ElectricalOMCommon.db)
                    End If
                Finally
                    EndUndo(_tr)
                End Try
                If _newCircuit IsNot Nothing Then
                    TreeView1.SelectedNode = _newCircuit
                    _newCircuit.Expand()
                    _newCircuit.EnsureVisible()
                End If
            Finally
                TreeView1.EndUpdate()
            End Try
            ' Recalculation and the unsaved marker run only when no exception escaped the tree
            ' update.
            updatecalcs(False)
            isSave = "*"
        Finally
            __schematics_control._ptr_root.EnableRedraw(_oldCursor, True)
            Cursor = Cursors.Default
        End Try
        Return _newCircuit
    End Function

    ''' <summary>
    ''' Accepts either the junction box itself or a node directly under it, and looks only one level
    ''' up. A junction box is a switchboard db with kind "100", the same values the tree-based
    ''' insertion assigns to the box it creates.
    ''' </summary>
    Private Function _jb_for_removal(_node As ElectricalOMCommon.Tree.TreeNode) As ElectricalOMCommon.db
        Dim _jb = TryCast(_node, ElectricalOMCommon.db)
        If _jb IsNot Nothing AndAlso _jb.isSwitchboard AndAlso _jb.kind = "100" Then Return _jb
        If _node IsNot Nothing Then
            _jb = TryCast(_node.Parent, ElectricalOMCommon.db)
            If _jb IsNot Nothing AndAlso _jb.isSwitchboard AndAlso _jb.kind = "100" Then Return _jb
        End If
        Return Nothing
    End Function

    Private Sub RemoveJBInbetweenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveJBInbetweenToolStripMenuItem.Click
        Dim _jb = _jb_for_removal(TreeView1.SelectedNode)
        If _jb IsNot Nothing Then
            RemoveJBInBetween(_jb)
        End If
    End Sub

    ''' <summary>
    ''' Mirrors InsertJBInBetween and returns the element that now takes the box's place, or Nothing
    ''' when refused. It has no tree-based fallback.
    ''' </summary>
    Public Function RemoveJBInBetween(_jb As ElectricalOMCommon.db) As ElectricalOMCommon.element
        Dim _circuit = _jb.Parent
        If _circuit Is Nothing OrElse _circuit.ExtendedTag Is Nothing OrElse _jb.ExtendedTag Is Nothing Then
            Return Nothing
        End If
        ' Any parent whose model object is not a LayoutOM gets the same warning as a layout that
        ' refuses the removal.
        If Not TypeOf _circuit.ExtendedTag Is PelmeRa.Primitives.LayoutOM OrElse
                Not _circuit.ExtendedTag._can_remove_jb_between(_jb) Then
            MessageBox.Show("Action cannot be completed. The junction box can be removed in-between only when it has a single supply and feeds a single circuit of the same phase, and it is not untethered or on its own page while the circuit is on another page.",
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                            MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Return Nothing
        End If
        Dim _newCircuit As ElectricalOMCommon.element = Nothing
        Cursor = Cursors.WaitCursor
        Dim _oldCursor = __schematics_control._ptr_root.DisableRedraw()
        Try
            TreeView1.BeginUpdate()
            Try
                Dim _tr = BeginUndo("Remove in-between JB", True, False)
                Try
                    Dim _creator = _circuit.ExtendedTag._remove_jb_between(_jb)
                    If _creator IsNot Nothing Then
                        _newCircuit = CType(CType(_creator, PelmeRa.Primitives.CircuitOM).TreeNode, ElectricalOMCommon.element)
                    End If
                Finally
                    EndUndo(_tr)
                End Try
                ' The result is an element, so unlike the insert path it is only selected and
                ' scrolled into view, not expanded.
                If _newCircuit IsNot Nothing Then
                    TreeView1.SelectedNode = _newCircuit
                    _newCircuit.EnsureVisible()
                End If
            Finally
                TreeView1.EndUpdate()
            End Try
            updatecalcs(False)
            isSave = "*"
        Finally
            __schematics_control._ptr_root.EnableRedraw(_oldCursor, True)
            Cursor = Cursors.Default
        End Try
        Return _newCircuit
    End Function

    ''' <summary>
    ''' Builds a new switchboard db marked as a junction box with kind "100" and prefix "JB". It
    ''' copies the element's type, colour, DC flag, poles, conductor, devices and rated current,
    ''' then moves the element under the box using tree operations only.
    ''' </summary>
    <Obsolete(
        "Tree based (cut / paste or copy): loses the circuit's page, drawing entities and supplies. Use InsertJBInBetween.")>
    Private Sub InsertJBInbetweenObsolete(sender As Object, e As EventArgs)
        Dim _circuit As ElectricalOMCommon.Tree.TreeNode
        If TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.element Then
            _circuit = TreeView1.SelectedNode.Parent
            If _circuit Is Nothing Then Return
            Dim jbRedrawToken As Guid = __schematics_control._ptr_root.DisableRedraw
            Dim _element As ElectricalOMCommon.element = CType(TreeView1.SelectedNode, ElectricalOMCommon.element)
            Dim _new_circuit As New ElectricalOMCommon.db
            _new_circuit.type = _element.type
            _new_circuit.Color = _element.Color
            _new_circuit.DC = _element.DC
            _new_circuit.CPDPoles = _element.CPDPoles
            _new_circuit.kind = "100"
            _new_circuit._mirror_conductor(_element, False, True, True)
            _new_circuit._allow_ac_rcd = _element._allow_ac_rcd
            _new_circuit.rcbo_type = _element.rcbo_type
            _new_circuit.isSwitchboard = True
            _new_circuit._PlanPrefix = "JB"
            _new_circuit._mirror_devices(_element, True, True, False, False, False, False)
            _new_circuit.use_isolating_switch = False
            _new_circuit.Inn = _element.Inn

            ' The index is taken before anything is removed, so the box lands in the element's old
            ' position.
            Dim _index = _circuit.Nodes.IndexOf(_element)
            Dim tr = BeginUndo("In-between JB", True, False)
            ' Protection and RCD are switched off on the element after its devices have been
            ' mirrored onto the new box above.
            _element.useCPD = False
            _element.use_rcd = False
            ' Tree select events are skipped and a macro action is flagged while nodes are cut and
            ' pasted. Both flags are cleared again at the end.
            TreeView1.ForceSkipTreeSelectEvent = True
            TreeView1.UnderMacroAction = True
            ' The cut-and-paste route is taken when the parent is a supply or a group that is not
            ' a switchboard. The cut handler takes the selected element out, the box is inserted
            ' at its index and selected, and the paste handler places the element inside it.
            If _circuit.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply OrElse (_circuit.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Group AndAlso Not CType(_circuit, ElectricalOMCommon.db).isSwitchboard) Then
                'Easy way
                CutToolStripMenuItem_Click(sender, e)
                _circuit.Nodes.Insert(_index, _new_circuit)
                Dim cx = CType(_new_circuit.Tag, PelmeRa.Primitives.CircuitOM)
                ' _undo_active is cleared around the update and paste and set again once the paste
                ' is done.
                cx._undo_active = False
                cx.Update()
                TreeView1.SelectedNode = _new_circuit
                CType(cx, PelmeRa.Primitives.GroupOM).Small3ph = ElectricalOMCommon.GlobalData.UseSmall3ph
                PasteToolStripMenuItem_Click(sender, e)
                TreeView1.ForceSkipTreeSelectEvent = False
                TreeView1.SelectedNode = _new_circuit
                cx._undo_active = True
                ' Under a group parent, nodes that follow the box are removed as well: one, or
                ' three when the element's type is 3. For example, with the box at index 4, the
                ' node at 5 is removed, then for type 3 the next two, each of which shifts into
                ' index 5.
                If _circuit.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Group Then
                    _circuit.Nodes.RemoveAt(_index + 1)
                    If _element.type = 3 Then
                        _circuit.Nodes.RemoveAt(_index + 1)
                        _circuit.Nodes.RemoveAt(_index + 1)
                    End If
                End If
            Else 'Hard way
                ' The add/remove handler is disabled only while the element is copied and removed.
                ' It is switched back on before the box is inserted, so only the removal bypasses
                ' it. The copy is taken before Remove so that it can be inserted under the box.
                _circuit.Tag._disable_circuit_add_remove_handler = True
                Dim _cut_n_paste = copy_any(_element, True, True)
                _element.Remove()
                _circuit.Tag._disable_circuit_add_remove_handler = False
                _circuit.Nodes.Insert(_index, _new_circuit)
                _new_circuit.Tag._undo_active = False
                Dim newCircuitGroup As PelmeRa.Primitives.GroupOM = _new_circuit.Tag
                newCircuitGroup.Small3ph = ElectricalOMCommon.GlobalData.UseSmall3ph
                _new_circuit.Nodes.Insert(0, _cut_n_paste)
                _new_circuit.Tag._undo_active = True
                _new_circuit.Expand()
            End If
            ' Both routes end here. When the box's parent is a group whose kind is not "0" and is
            ' numerically below 100, its type is 3 and Small3ph is set, its bridges are fixed and
            ' its breadth is reset. A parent of kind "100", such as another junction box, is left
            ' alone.
            If _new_circuit.Parent IsNot Nothing AndAlso _new_circuit.Parent.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Group Then
                Dim _c = CType(_new_circuit.Parent, ElectricalOMCommon.db)
                If _c.kind <> "0" AndAlso CDbl(_c.kind) < 100 Then
                    If CType(_c, ElectricalOMCommon.element).type = 3 Then
                        Dim cx = CType(_c.ExtendedTag, PelmeRa.Primitives.GroupOM)
                        If cx.Small3ph Then
                            _new_circuit.Tag._undo_active = False
                            _c.ExtendedTag.FixBridges()
                            _c.ExtendedTag.SetBreadth(0, True)
                            _new_circuit.Tag._undo_active = True
                        End If
                    End If
                End If
            End If
            TreeView1.ForceSkipTreeSelectEvent = False
            TreeView1.UnderMacroAction = False
            EndUndo(tr)
            updatecalcs(False)
            isSave = "*"
            __schematics_control._ptr_root.EnableRedraw(jbRedrawToken, True)
        End If
    End Sub

    ''' <summary>
    ''' Opens the ways editor on the selected group, or on the parent of any other selected element.
    ''' </summary>
    Private Sub BoardWaysLabelEditorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BoardWaysLabelEditorToolStripMenuItem.Click
        Dim _circuit As ElectricalOMCommon.db
        If TreeView1.SelectedNodes IsNot Nothing AndAlso TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.element Then
            If TreeView1.SelectedNode.TreeNodeType <> ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Group Then
                _circuit = TreeView1.SelectedNode.Parent
            Else
                _circuit = TreeView1.SelectedNode
            End If
            ' The editor needs at least one way on the chosen board.
            If _circuit.Nodes.Count = 0 Then
                MessageBox.Show("Please select a distribution circuit first with one or more ways!",
                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                                MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Else
                Dim f As New PanelWaysEditor With {._main = Me, .db = _circuit}
                ' The property grid is refreshed only when the editor closes with OK.
                If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    PropertyGrid.Refresh()
                End If
            End If
        Else
            MessageBox.Show("Please select a distribution circuit first!",
                                "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                                MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If

    End Sub

    Private Sub CableDescriptionToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CableDescriptionToolStripMenuItem.Click
        Dim d As New CableDescriptions With {._main = Me}
        d.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Stores the symbol on the schematic control even when it is Nothing. Only a non-null symbol
    ''' is also assigned, late bound, to the object behind the property grid's selection, and the
    ''' schematic is redrawn either way.
    ''' </summary>
    Public Sub AfterDeviceIDChanges(_tmp_device_symbol_for_propery As Object)
        _schematics_control.SymbolPropertyShape = _tmp_device_symbol_for_propery
        If _tmp_device_symbol_for_propery IsNot Nothing Then
            PropertyGrid.SelectedObject.OriginalObject._Shape = _tmp_device_symbol_for_propery
        End If
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub

    Public Sub RedrawSchematic()
        _schematics_control.ActiveDoc.Redraw(True)
    End Sub
    ''' <summary>
    ''' Runs the cable tests on the selected final circuit or group twice, first with copper and
    ''' then with aluminium, with a message box between the runs. Both editors follow the same
    ''' sequence.
    ''' </summary>
    Private Sub TestCableFinalCircuitEditorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TestCableFinalCircuitEditorToolStripMenuItem.Click
        If _TreeView1.SelectedNode IsNot Nothing AndAlso _TreeView1.SelectedNode.TreeNodeType =
                ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Circuit Then
            FinalCircuitEditorForGrid.this = CType(_TreeView1.SelectedNode, ElectricalOMCommon.element)
            ' FromCableChange and the target node are set before Dialog1_Load, which runs before
            ' the radio buttons are set.
            FinalCircuitEditorForGrid.FromCableChange = True
            FinalCircuitEditorForGrid.Dialog1_Load()
            MessageBox.Show("Testing Cu")
            FinalCircuitEditorForGrid.RadioButtonCu.Checked = True
            FinalCircuitEditorForGrid.TestCables(False)
            MessageBox.Show("Testing Al")
            FinalCircuitEditorForGrid.RadioButtonAl.Checked = True
            FinalCircuitEditorForGrid.TestCables(False)
        ElseIf _TreeView1.SelectedNode IsNot Nothing AndAlso _TreeView1.SelectedNode.TreeNodeType =
               ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Group Then
            DBCircuitEditorForGrid.this = CType(_TreeView1.SelectedNode, ElectricalOMCommon.db)
            DBCircuitEditorForGrid.FromCableChange = True
            DBCircuitEditorForGrid.Dialog1_Load()
            MessageBox.Show("Testing Cu")
            DBCircuitEditorForGrid.RadioButtonCu.Checked = True
            DBCircuitEditorForGrid.TestCables(False)
            MessageBox.Show("Testing Al")
            DBCircuitEditorForGrid.RadioButtonAl.Checked = True
            DBCircuitEditorForGrid.TestCables(False)
        Else
            MessageBox.Show("Select a final load!!")
        End If
    End Sub

    Private Sub ExpandAllElementsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExpandAllElementsToolStripMenuItem.Click
        _TreeView1.BeginUpdate()
        ' Every root's subtree is expanded inside a single BeginUpdate/EndUpdate, then the
        ' selection is scrolled back into view.
        For Each node As ElectricalOMCommon.Tree.TreeNode In _TreeView1.Nodes
            node.ExpandAll()
        Next
        If _TreeView1.SelectedNode IsNot Nothing Then
            _TreeView1.SelectedNode.EnsureVisible()
        End If
        _TreeView1.EndUpdate()
    End Sub

    Private Sub ShortCircuitScenariosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ShortCircuitScenariosToolStripMenuItem.Click
        ' The dialog opens only when an active supply exists and has at least one child circuit.
        If ActiveSupply IsNot Nothing AndAlso ActiveSupply.Nodes.Count > 0 Then
            Dim f As New ShortCircuitScenariosForm With {._main = Me}
            f.ShowDialog(Me)
        Else
            MessageBox.Show("No circuits found in the model!",
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                            MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub
    'check way rule for given db
    Public Function CheckWayRule(ByVal this As ElectricalOMCommon.db, ByVal el As ElectricalOMCommon.element) As Boolean
        ' The check fails only when rules are enabled on both the board and its predefined ways
        ' and a rule exists at the element's index. For example, with 3 rules, an element at index
        ' 5 has no rule and passes.
        If this.EnableWayRules AndAlso this.PredefWays._enable_way_rules AndAlso
                this.PredefWays._way_rules IsNot Nothing AndAlso this.PredefWays._way_rules.Count > el.Index Then
            Dim r = this.PredefWays._way_rules(el.Index)
            ' Checks run in order: protection on or off, device id only when protection is
            ' required, RCD on or off, then RCD id only when the rule names one. A rule with RCDId
            ' Nothing accepts any RCD.
            If r.Protect <> el.useCPD Then
                Return False
            ElseIf r.Protect AndAlso r.DeviceId <> el.PDSCID Then
                Return False
            ElseIf r.HasRCD <> el.use_rcd Then
                Return False
            ElseIf r.HasRCD AndAlso r.RCDId IsNot Nothing AndAlso r.RCDId <> el.RCDId Then
                Return False
            End If
        End If
        Return True
    End Function


    Private Sub CopyRevitIDToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyRevitIDToolStripMenuItem.Click
        If TreeView1.SelectedNode Is Nothing OrElse
            TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Supply OrElse
            TreeView1.SelectedNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Visual Then
            MessageBox.Show("Please select a circuit first",
                            "Message", MessageBoxButtons.OK, MessageBoxIcon.Warning,
                            MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            Exit Sub
        End If
        ' An empty selection, a supply node or a visual node is rejected. Any other selected node
        ' is stored on the main form's rvt_paste field.
        _MainForm.rvt_paste = TreeView1.SelectedNode
    End Sub

End Class
