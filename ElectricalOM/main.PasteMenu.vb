' Implements the paste command. It reads Functions._MainForm.paste(0) and, based on its runtime
' type and the node selected in TreeView1, either hands the work to another routine or runs a
' chain of refusal checks that ends in a copy-and-insert step. The other routines cover drawing
' mode, trunking targets, node lists, multi-selected spares and supplies. Each insert is wrapped
' in BeginUndo/EndUndo and RaiseStartPastingTree/RaiseStopPastingTree. It is then recalculated
' through updatecalcs, selected, and marked by is_save. The paths share the redraw Guid from
' DisableRedraw, which goes back through _finish_the_paste, and they set SkipTreeSelect,
' ZoomToNodeAllow and the cursor while pasting and put them back on the exit paths.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Streams
Imports ElectricalOMCommon.Tree
Imports JalnoRix
Imports JalnoRix.PlanDesignHandler
Imports PelmeRa
Imports PelmeRa.Actions
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Render

Partial Public Class main
    Inherits System.Windows.Forms.Form

    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "Paste Handlers"


    ''' <summary>
    ''' Wired to three sources (the main Paste menu item, the second paste menu item and the tree's
    ''' own paste event), so every paste request enters here. The clipboard is always read as
    ''' Functions._MainForm.paste(0), and the branch taken depends on what that first entry is. The
    ''' branch does not depend on which menu raised the event.
    ''' </summary>
    Sub PasteToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles PasteToolStripMenuItem.Click, ToolStripMenuItemPateMenu.Click, _TreeView1.PasteToolStripMenuItem

        ' Undo index kept at method scope. Whichever branch calls BeginUndo last leaves its index
        ' here, and the EndUndo calls on the refusal paths and the final EndUndo after the main
        ' Try all use this same variable.
        Dim idx As Integer

        ' Clears the orthogonal-move flag on the schematic root before any paste work, so a paste
        ' never starts with that flag still set on the root.
        If Not __schematics_control._ptr_root Is Nothing Then
            __schematics_control._ptr_root._UnderOrthogonalMove = False
        End If

        'draw copied symbol
        If DrawingModeEnabled = True Then
            ' In drawing mode the paste applies to the schematic, not the tree. The click is
            ' forwarded to the clip-paste button of the drawing commands, and the whole tree logic
            ' below is skipped.
            _schematics_control._DrawingCommands.ToolStripButtonClipPaste.PerformClick()
            Exit Sub
        End If

        'special handle of paste a db to busbartrunkings
        Dim db_check As ElectricalOMCommon.db = TryCast(Functions._MainForm.paste(0), ElectricalOMCommon.db)
        ' The selected node is read once and reused throughout. It is the paste target for the
        ' checks, the node whose supply must be active, and, after a successful insert, the
        ' variable is reassigned to the new node so that the final selection lands on the pasted
        ' copy.
        Dim selected_node_bbts As ElectricalOMCommon.Tree.TreeNode = TreeView1.SelectedNode
        If Not selected_node_bbts Is Nothing Then
            ' Only nodes whose ExtendedTag is a TrunkingOM enter this block. For any other
            ' selection, TryCast yields Nothing and the method goes straight on to the generic
            ' clipboard dispatch.
            Dim trunking As TrunkingOM = TryCast(selected_node_bbts.ExtendedTag, TrunkingOM)
            If Not trunking Is Nothing Then
                If Not db_check Is Nothing Then
                    ' A db flagged as a busbar trunking section is never inserted as an ordinary
                    ' node. It becomes a new section of the trunking through
                    ' _finalize_extension_alt, and only when the trunking still lists at least one
                    ' available trunk; with zero available trunks the user gets the refusal
                    ' message instead.
                    If db_check.BusBarTrunkingSection = True Then
                        'We do paste of db root to new section
                        If trunking._trunks_available.Count > 0 Then
                            Dim changes As Integer
                            ' The same changes variable goes to the begin and end undo requests of
                            ' the tree. This brackets the single extension call as one undoable
                            ' step, and that bracket comes from TreeView1, not from the form's
                            ' BeginUndo/EndUndo pair used by the other branches.
                            TreeView1._RaiseNeedsBeginUndo("Add new BTS section directly", True, changes)
                            ' The db's Tag is cast to CircuitOM and passed as the circuit to
                            ' extend from. The remaining arguments (Nothing, False, -1) are fixed
                            ' for this entry point.
                            trunking._finalize_extension_alt(DirectCast(db_check.Tag, CircuitOM), Nothing, False, -1)
                            TreeView1._RaiseNeedsEndUndo(changes)
                            updatecalcs()
                            ' This branch marks the document as changed by writing "*" into isSave
                            ' directly, whereas the tree-insert branches further down call
                            ' is_save() instead.
                            isSave = "*"
                        Else
                            MessageBox.Show("It is not possible to paste here.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Exit Sub
                    Else
                        ' Any other clipboard db pasted onto a trunking node is refused when the
                        ' node is a whole trunking system, or when it is a section whose
                        ' _can_accept_insertion returns False. A section that accepts insertion
                        ' falls through to the generic dispatch below.
                        Dim trunksystem As BusBarTrunkingSystemOM = TryCast(trunking, BusBarTrunkingSystemOM)
                        Dim bts As BusBarTrunkingSectionOM = TryCast(trunking, BusBarTrunkingSectionOM)
                        If Not trunksystem Is Nothing Or (Not bts Is Nothing AndAlso Not bts._can_accept_insertion()) Then
                            MessageBox.Show("It is not possible to paste here.", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If

        ' A List(Of TreeNode) on the clipboard means several nodes were copied together, and
        ' MultiPaste takes over. Both the thread-safe deserialization flag and
        ' TreeView._performing_paste are raised before the call and lowered after it, in mirrored
        ' order.
        If TypeOf Functions._MainForm.paste(0) Is List(Of TreeNode) Then
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            TreeView._performing_paste = True
            MultiPaste()
            TreeView._performing_paste = False
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
        ElseIf TreeView1.HasMultiSelections AndAlso TypeOf Functions._MainForm.paste(0) Is element AndAlso DirectCast(Functions._MainForm.paste(0), element).type = 1 AndAlso DirectCast(Functions._MainForm.paste(0), element).TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.entity AndAlso TypeOf TreeView1.SelectedNode Is spare Then
            TreeView._performing_paste = True
            multipasteEmpty(DirectCast(Functions._MainForm.paste(0), element))
            TreeView._performing_paste = False
        ElseIf TypeOf Functions._MainForm.paste(0) Is supply Then

            ' The supply branch clears SkipTreeSelect before it sets SelectedNode. The general
            ' tree branch further down is different: it holds SkipTreeSelect at True during
            ' insertion and clears it before selecting.
            SkipTreeSelect = False

            ' DisableRedraw returns a Guid that identifies this suspension of schematic redraws.
            ' Both the error exit and the normal end of this branch hand it back through
            ' _finish_the_paste.
            Dim id As Guid = __schematics_control._ptr_root.DisableRedraw
            Me.Cursor = Cursors.WaitCursor

            ' Automatic zooming to the selected node is switched off while the supply is built. At
            ' the end it is restored from the Follow Selection toolbar button rather than to its
            ' earlier value.
            TreeView1.ZoomToNodeAllow = False
            Try


                ' The new supply is created by the schematic root from the clipboard supply, not
                ' by copy_supply as in the tree paths. It becomes ActiveSupply immediately, so
                ' later pastes that check the active supply see this one.
                Dim new_supply As supply = _schematics_control._ptr_root._create_new_supply(Nothing, New ActionEventArg("Create new supply", 0, Nothing), Functions._MainForm.paste(0), True)
                ActiveSupply = new_supply
                ' The four special-device handlers on the source run in a fixed order, One to
                ' Four, before SourceKind is read. Whatever they change on the source is therefore
                ' settled before the symbol is chosen.
                new_supply.Tag.Source.HandleSpecialDeviceOne()
                new_supply.Tag.Source.HandleSpecialDeviceTwo()
                new_supply.Tag.Source.HandleSpecialDeviceThree()
                new_supply.Tag.Source.HandleSpecialDeviceFour()
                Dim kind As String = new_supply.ExtendedTag.SourceKind

                ' A default symbol is picked only when the active document has no block named
                ' after the source kind. A DC transformer comes first, then
                ' VELROTEC_supply_method_index 5, 4 or 3; any other index gets the same symbol as 4.
                If _schematics_control.ActiveDoc.Blocks.FindName(kind) Is Nothing Then
                    If new_supply._TransformerDC Then
                        new_supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000012)
                    Else
                        If new_supply.VELROTEC_supply_method_index = 5 Then
                            new_supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000010)
                        ElseIf new_supply.VELROTEC_supply_method_index = 4 Then
                            new_supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000008)
                        ElseIf new_supply.VELROTEC_supply_method_index = 3 Then
                            new_supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000009)
                        Else
                            new_supply.SupplySymbolName = ElectricalOMCommon.DefaultSymbols.GetDefaultSymbolName(100000008)
                        End If
                    End If
                End If
                ' SourceKind is overwritten with SupplySymbolName whether or not a default symbol
                ' was just assigned. When the document already has a block named after the kind,
                ' the kind becomes whatever symbol name the supply already carries.
                new_supply.ExtendedTag.SourceKind = new_supply.SupplySymbolName

                ' Selecting ActiveSupply in the tree happens inside the Try, so an exception
                ' raised by the selection handlers is reported as a paste error as well.
                TreeView1.SelectedNode = ActiveSupply

            Catch ex As Exception
                ' On any exception during supply creation, the user sees the message, and the
                ' cursor, zoom setting and redraw are restored. The method then returns without
                ' updatecalcs or is_save, so a failed supply paste triggers no recalculation and
                ' no change marker.
                MessageBox.Show("Error pasting: " & ex.Message, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                Me.Cursor = Cursors.Default
                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                _finish_the_paste(id)
                Exit Sub
            End Try

            ' Recalculation runs with _flag_thread_safe_prodectivedevice_deserialization raised
            ' and lowered right after. Every successful insert path in this method repeats this
            ' same three-step pattern.
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
            updatecalcs()
            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
            is_save()

            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
            ' The tree zooms to the new supply only when Follow Selection is checked and a node
            ' actually ended up selected.
            If Not TreeView1.SelectedNode Is Nothing AndAlso TreeView1.ZoomToNodeAllow Then
                TreeView1.ZoomToNode(TreeView1.SelectedNode)
            End If
            _finish_the_paste(id)
            Me.Cursor = Cursors.Default
        Else

            ' _paste_allowed gates everything that is not a node list, a multi-selected spare or a
            ' supply. The refusal text is chosen by lang: "_en" gives English, anything else gives
            ' Greek. It also depends on whether a node is selected: with no selection the user is
            ' asked to pick a target first, otherwise the action is simply refused.
            If Not _paste_allowed() Then
                If lang = "_en" Then
                    If selected_node_bbts Is Nothing Then
                        MessageBox.Show("First choose an item to paste to", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("This action cannot be allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                Else
                    If selected_node_bbts Is Nothing Then
                        MessageBox.Show("Παρακαλώ επιλέξτε πρώτα ένα στοιχείο για την επικόλληση", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Else
                        MessageBox.Show("Αυτή η ενέργεια δεν επιτρέπεται", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    End If
                End If
                Exit Sub
            End If
            ' The paste is silently ignored, with no message, when four conditions all hold:
            ' TabControl2 contains the schematic page, the tree does not have focus, another tab
            ' is selected, and MenuFromUKForms is False. For example, with the schematic page
            ' present but a report tab showing and focus elsewhere, nothing happens.
            If Not (((Me.TabControl2.TabPages.Contains(Me.TabPageSchematic) AndAlso Not Me._TreeView1.Focused) And Not Me.TabControl2.SelectedTab Is Me.TabPageSchematic) And Me.MenuFromUKForms = False) Then
                Try
                    ' A Nothing first entry ends the paste quietly. Any exception thrown while
                    ' reading that entry is caught and ignored, and execution carries on into the
                    ' insert logic.
                    If Functions._MainForm.paste(0) Is Nothing Then Exit Sub
                Catch ex As Exception
                End Try

                ' A second redraw suspension for the tree paths. Early refusals return its Guid
                ' themselves, while the fall-through paths reach the single _finish_the_paste call
                ' after the Try.
                Dim id As Guid = __schematics_control._ptr_root.DisableRedraw
                Try


                    ' Working locals shared by the branches below. work_node is the insertion
                    ' context, idx_para/node_index/temp_idx record a node's position or type
                    ' before it is removed, and str_error collects the reason text from
                    ' IsAllowInsert.
                    Dim work_node As TreeNode
                    Dim new_supply As ElectricalOMCommon.supply
                    Dim new_db, temp_db As ElectricalOMCommon.db
                    Dim new_element As ElectricalOMCommon.element
                    Dim idx_para, node_index, temp_idx As Integer
                    Dim temp_node As ElectricalOMCommon.Tree.TreeNode
                    Dim str_error As String


                    Me.Cursor = Cursors.WaitCursor

                    TreeView1.ZoomToNodeAllow = False

                    ' When the tree allows several source trees and the target is an element, that
                    ' element's supply is made active first (the False argument is passed through
                    ' as given). The active-supply check just below therefore accepts it instead
                    ' of refusing.
                    If _TreeView1.AllowMultiTreeSources AndAlso TypeOf selected_node_bbts Is element Then
                        setActiveSupply(selected_node_bbts, False)
                    End If


                    ' Walks up Parent links from the target until it reaches a node of type
                    ' supply, then requires that supply to be ActiveSupply. For example, pasting
                    ' onto a board under supply B while supply A is active is refused, unless the
                    ' multi-source step above had just activated B.
                    If TreeView1.Nodes.Count > 0 AndAlso Not selected_node_bbts Is Nothing Then
                        Dim supply_node As TreeNode = selected_node_bbts
                        Do Until supply_node.TreeNodeType = TreeNode.EnumTreeNodeType.supply
                            supply_node = supply_node.Parent
                        Loop
                        If supply_node IsNot ActiveSupply Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is allowed only to the activated supply. Please activate the supply and repeat", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Η επικόλληση δεν επιτρέπεται σε παροχή η οποία είναι εκτός λειτουργίας", "Μήνυμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = System.Windows.Forms.Cursors.Default

                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            _finish_the_paste(id)
                            Exit Sub
                        End If
                    End If

                    ' Leaving drawing mode here keeps later selection and zoom handling on the
                    ' tree rather than on the drawing commands.
                    If DrawingModeEnabled Then
                        DrawingModeEnabled = False
                    End If
                    Me.Cursor = Cursors.WaitCursor

                    ' SkipTreeSelect stays True for the whole insertion and is cleared on each way
                    ' out of this block, including the common tail after the Try.
                    SkipTreeSelect = True

                    ' With no target node, or an empty tree, only a supply can be pasted. The
                    ' original clipboard node is inserted into the tree, and a fresh copy from
                    ' copy_supply replaces it as paste(0). A repeated paste therefore inserts a
                    ' new object each time instead of the same node twice.
                    If selected_node_bbts Is Nothing Or TreeView1.Nodes.Count = 0 Then
                        If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                            Dim pastenode As TreeNode = Functions._MainForm.paste(0)
                            new_supply = New supply
                            new_supply = copy_supply(pastenode, True, True, Nothing, True)
                            Functions._MainForm.paste(0) = new_supply
                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            ' Order inside the undo bracket: start-pasting notice, insert,
                            ' reinstall the copied couplings on the inserted tree, refresh every
                            ' colour group, close the undo step, then the stop-pasting notice.
                            TreeView1.Nodes.Add(pastenode)
                            ReinstallCopiedCouplings(pastenode)
                            ElectricalOM.ColorGroupsEditor.RefreshAllColors(Me)
                            EndUndo(idx)
                            TreeView1.RaiseStopPastingTree()
                            SkipTreeSelect = False
                            If Not selected_node_bbts Is Nothing AndAlso Not selected_node_bbts.IsVisible Then
                                selected_node_bbts.EnsureVisible()
                            End If

                            _finish_the_paste(id)
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                            SkipTreeSelect = False
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                            is_save()
                            Me.Cursor = System.Windows.Forms.Cursors.Default
                            Exit Sub
                        End If
                        ' Any clipboard type other than supply with nothing selected is refused.
                        ' EndUndo is still called with whatever idx currently holds.
                        EndUndo(idx)
                        If lang = "_en" Then
                            System.Windows.Forms.MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            System.Windows.Forms.MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If

                        Me.Cursor = Cursors.Default

                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        _finish_the_paste(id)
                        SkipTreeSelect = False
                        Exit Sub
                    End If

                    ' A supply can only be pasted with another supply selected. Selecting a board
                    ' or element and pasting a supply is refused here.
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.supply And selected_node_bbts.TreeNodeType <> TreeNode.EnumTreeNodeType.supply Then
                        If lang = "_en" Then
                            MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        EndUndo(idx)

                        Me.Cursor = Cursors.Default
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        _finish_the_paste(id)
                        SkipTreeSelect = False
                        Exit Sub
                    Else
                        ' Picks the node that IsAllowInsert judges against. Normally this is the
                        ' target's parent; it is the target itself when the target sits directly
                        ' under a supply, has no parent, or is a switchboard db. For example, an
                        ' element inside a db is checked against that db, and a switchboard is
                        ' checked against itself.
                        work_node = selected_node_bbts.Parent
                        If TypeOf work_node Is supply OrElse work_node Is Nothing Then
                            work_node = selected_node_bbts
                        Else
                            'in case we have switchboard or busbar chosen we have to find the target supply for paste
                            If TypeOf selected_node_bbts Is db AndAlso DirectCast(selected_node_bbts, db).isSwitchboard Then
                                work_node = selected_node_bbts
                            End If
                        End If

                        str_error = ""
                        ' IsAllowInsert may fill str_error with a reason, and that reason is
                        ' appended on a new line under the refusal text in either language.
                        If Not IsAllowInsert(work_node, Functions._MainForm.paste(0), selected_node_bbts, str_error) Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!" & vbCrLf & str_error, "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!" & vbCrLf & str_error, "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            EndUndo(idx)

                            Me.Cursor = Cursors.Default

                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            _finish_the_paste(id)

                            SkipTreeSelect = False
                            Exit Sub
                        End If
                    End If

                    ' A db pasted onto a supply is accepted only while the supply has no children.
                    ' Its type must also equal the supply's type, and it must not be a split db. A
                    ' supply that already has one child, or a type mismatch, ends in a refusal.
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db And selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                        If selected_node_bbts.Nodes.Count > 0 Then
                            'the paste must be forbidden
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default

                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            Exit Sub
                        End If

                        If DirectCast(Functions._MainForm.paste(0), ElectricalOMCommon.element).type = DirectCast(selected_node_bbts, ElectricalOMCommon.supply).type And Not DirectCast(Functions._MainForm.paste(0), db).isSplitDB Then
                            ' The copy's first conductor is cleared so that the board placed at
                            ' the top of the supply starts without a feeding conductor. Any
                            ' exception from that step, such as a Tag that is not a CircuitOM, is
                            ' ignored.
                            temp_db = copy_db(DirectCast(Functions._MainForm.paste(0), db), True, True, , True)
                            Try
                                DirectCast(temp_db.Tag, CircuitOM).Conductor(0) = Nothing
                            Catch ex As Exception

                            End Try
                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            selected_node_bbts.Nodes.Add(temp_db)
                            ReinstallCopiedCouplings(temp_db)
                            EndUndo(idx)
                            ' _pasted_boards_kept_as_copied.Remove both tests and consumes the
                            ' mark. A board marked there is left exactly as copied. An unmarked
                            ' board has its child db nodes, and its floating entity nodes only,
                            ' switched to auto mode silently, and its layout is then regrown once
                            ' after the loop.
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, temp_db)

                            'if this new db is not meant to be kept as it is in the treeview then we need to prepare some things
                            If Not _pasted_boards_kept_as_copied.Remove(temp_db) Then
                                'shift elements in the new pasted db to auto mode in case is it not
                                For Each n As element In temp_db.Nodes
                                    If n.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                        DirectCast(n.Tag, CircuitOM).MakeAutoModeSilent()
                                    ElseIf n.TreeNodeType = TreeNode.EnumTreeNodeType.entity Then
                                        If n.Floating Then
                                            DirectCast(n.Tag, CircuitOM).MakeAutoModeSilent()
                                        End If
                                    End If
                                Next
                                temp_db.ExtendedTag.Regrow()
                            End If

                            selected_node_bbts.Expand()
                            TreeView1.RaiseStopPastingTree()
                            ' The target variable now points at the new board, so the selection,
                            ' visibility and zoom steps that follow act on the copy instead of the
                            ' supply.
                            selected_node_bbts = temp_db
                            _finish_the_paste(id)

                            SkipTreeSelect = False

                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False

                            If Not selected_node_bbts Is Nothing Then
                                TreeView1.ZoomToNodeAllow = False
                                TreeView1.SelectedNode = selected_node_bbts
                                If Not selected_node_bbts.IsVisible Then
                                    selected_node_bbts.EnsureVisible()
                                End If
                            End If

                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            is_save()
                            Me.Cursor = Cursors.Default
                            Exit Sub

                        Else
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)

                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            SkipTreeSelect = False
                            Exit Sub
                        End If
                    End If

                    ' A switchboard whose kind is "103" accepts only two things: an entity whose
                    ' TypeElement is a motor, or a db flagged IsJunctionBox. For example, pasting
                    ' a lighting entity or an ordinary db onto it fails both tests and is refused.
                    If selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        If DirectCast(selected_node_bbts, db).isSwitchboard = True _
                            AndAlso (DirectCast(selected_node_bbts, db).kind = "103") Then
                            If Not TypeOf Functions._MainForm.paste(0) Is element OrElse _
                                    Not DirectCast(Functions._MainForm.paste(0), element).TreeNodeType = TreeNode.EnumTreeNodeType.entity OrElse _
                                    Not DirectCast(Functions._MainForm.paste(0), element).TypeElement.IsMotor _
                                Then
                                If Not TypeOf Functions._MainForm.paste(0) Is element OrElse _
                                        Not DirectCast(Functions._MainForm.paste(0), element).TreeNodeType = TreeNode.EnumTreeNodeType.db OrElse _
                                        Not DirectCast(Functions._MainForm.paste(0), db).IsJunctionBox Then

                                    If lang = "_en" Then
                                        MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    Else
                                        MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    End If
                                    Me.Cursor = Cursors.Default

                                    _finish_the_paste(id)
                                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                                    SkipTreeSelect = False
                                    Exit Sub
                                End If
                            End If
                        End If

                    ElseIf selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.entity AndAlso Not selected_node_bbts.Parent Is Nothing Then

                        ' The same kind "103" rule applied when the target is an entity inside
                        ' such a switchboard. Here only motor entities pass; a junction-box db is
                        ' refused at this level.
                        temp_db = DirectCast(selected_node_bbts.Parent, db)
                        If temp_db.isSwitchboard = True _
                        AndAlso (temp_db.kind = "103") Then
                            If Not TypeOf Functions._MainForm.paste(0) Is element OrElse _
                                    Not DirectCast(Functions._MainForm.paste(0), element).TreeNodeType = TreeNode.EnumTreeNodeType.entity OrElse _
                                    Not DirectCast(Functions._MainForm.paste(0), element).TypeElement.IsMotor _
                                Then
                                If lang = "_en" Then
                                    MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                Me.Cursor = Cursors.Default

                                _finish_the_paste(id)
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked

                                SkipTreeSelect = False
                                Exit Sub
                            End If
                        End If

                    End If

                    'from a db to a db
                    If selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.db And Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        ' From here to the end of this block, pasting a db onto a db ends in one
                        ' of three inserts or a refusal. No path leaves this block to continue
                        ' below.
                        Dim paste_db As db = DirectCast(Functions._MainForm.paste(0), db)
                        Dim target_db As db = DirectCast(selected_node_bbts, db)

                        ' VB gives And priority over Or, so this reads as (paste split and target
                        ' not split) or (paste not split and target split). Any split mismatch is
                        ' refused; two split boards or two unsplit boards continue.
                        If paste_db.isSplitDB And Not target_db.isSplitDB Or Not paste_db.isSplitDB And target_db.isSplitDB Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            SkipTreeSelect = False
                            Exit Sub
                        End If

                        'from a switchboard to a switchboard
                        If paste_db.isSwitchboard AndAlso target_db.isSwitchboard Then
                            ' A switchboard pasted onto a switchboard is appended as its last
                            ' child. The copy takes the target's DC setting, and its InverterLoad
                            ' flag is True when the target is a rectifier-inverter or itself
                            ' carries an inverter load. FixColorForSwitchBoardInsetion runs before
                            ' the undo step opens.
                            new_db = copy_db(paste_db, True, True, , True)
                            FixColorForSwitchBoardInsetion(target_db, new_db)
                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            Dim exposed As ExposedOM = target_db.ExtendedTag
                            new_db.InverterLoad = target_db.IsRectifierInverter OrElse target_db.InverterLoad
                            new_db.DC = target_db.DC
                            target_db.Nodes.Add(new_db)
                            ReinstallCopiedCouplings(new_db)
                            EndUndo(idx)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db)
                            SkipTreeSelect = False
                            selected_node_bbts = new_db
                            TreeView1.RaiseStopPastingTree()
                            _finish_the_paste(id)

                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                            If Not selected_node_bbts Is Nothing Then
                                TreeView1.ZoomToNodeAllow = False
                                TreeView1.SelectedNode = selected_node_bbts

                                If Not selected_node_bbts.IsVisible Then
                                    selected_node_bbts.EnsureVisible()
                                End If
                            End If
                            is_save()
                            Me.Cursor = Cursors.Default
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                        'replace a db with the copied db
                        If Not paste_db.isSwitchboard And Not target_db.isSwitchboard Then
                            ' After the mismatch refusal above, the two boards here are either
                            ' both split or both unsplit, and in both cases this test passes. The
                            ' target board is then replaced in place by the copy.
                            If target_db.isSplitDB And paste_db.isSplitDB Or Not target_db.isSplitDB Then
                                ' A type 3 board may replace a type 1 board under an ordinary db
                                ' only when three things hold: the parent is not itself type 1,
                                ' the target is Sienna, and at least two siblings follow it. For
                                ' example, a target at index 4 among 6 children gives 4 + 2 = 6 >=
                                ' 6, which is refused; with 7 children it passes.
                                If target_db.type = 1 AndAlso paste_db.type = 3 AndAlso TypeOf target_db.Parent Is db AndAlso Not DirectCast(target_db.Parent, db).isSwitchboard AndAlso (DirectCast(target_db.Parent, db).type = 1 OrElse Not target_db.Color = Drawing.Color.Sienna OrElse target_db.Index + 2 >= target_db.Parent.Nodes.Count) Then
                                    If lang = "_en" Then
                                        MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    Else
                                        MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    End If
                                    Me.Cursor = Cursors.Default
                                    _finish_the_paste(id)
                                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                    SkipTreeSelect = False
                                    Exit Sub
                                End If
                                new_db = copy_db(paste_db, True, True, , True)
                                idx = BeginUndo("Paste", True)
                                TreeView1.RaiseStartPastingTree()
                                Dim insert_index As Integer = target_db.Index
                                Dim parent_node As TreeNode = target_db.Parent
                                Dim exposed As ExposedOM = target_db.ExtendedTag
                                ' Removing a child from a switchboard would fire its circuit
                                ' add/remove handler. The handler is muted only for the removal
                                ' and re-enabled before the insert, so the insertion of the copy
                                ' is still handled.
                                If TypeOf parent_node Is db AndAlso DirectCast(parent_node, db).isSwitchboard Then
                                    parent_node.ExtendedTag._disable_circuit_add_remove_handler = True
                                End If
                                Dim old_index As Integer = target_db.Index
                                Dim old_parent As TreeNode = target_db.Parent
                                target_db.Remove()
                                ' When a type 1 board is replaced by a type 3 one under an
                                ' ordinary db, the two siblings that followed it are removed as
                                ' well. For example, children [A, T, B, C, D] with T at index 1
                                ' become [A, B, C, D], then [A, D] after two RemoveAt(1) calls,
                                ' and [A, N, D] after the insert.
                                If old_parent.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso Not DirectCast(old_parent, db).isSwitchboard AndAlso target_db.type = 1 AndAlso paste_db.type = 3 AndAlso old_parent.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                                    old_parent.Nodes.RemoveAt(old_index)
                                    old_parent.Nodes.RemoveAt(old_index)
                                End If
                                If TypeOf parent_node Is db AndAlso DirectCast(parent_node, db).isSwitchboard Then
                                    parent_node.ExtendedTag._disable_circuit_add_remove_handler = False
                                End If
                                parent_node.Nodes.Insert(insert_index, new_db)
                                ' The copy takes the replaced board's colour after insertion, so
                                ' it keeps the place of the board it replaces in the colour
                                ' sequence of the parent.
                                new_db.Color = target_db.Color
                                ReinstallCopiedCouplings(new_db)
                                EndUndo(idx)
                                ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db)
                                SkipTreeSelect = False
                                selected_node_bbts = new_db
                                TreeView1.RaiseStopPastingTree()
                                _finish_the_paste(id)

                                GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                                updatecalcs()
                                GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                                If Not selected_node_bbts Is Nothing Then
                                    TreeView1.ZoomToNodeAllow = False
                                    TreeView1.SelectedNode = selected_node_bbts

                                    If Not selected_node_bbts.IsVisible Then
                                        selected_node_bbts.EnsureVisible()
                                    End If
                                End If
                                is_save()
                                Me.Cursor = Cursors.Default
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If

                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            SkipTreeSelect = False
                            Exit Sub
                        End If

                        'from a db to a switchboard
                        If target_db.isSwitchboard And Not paste_db.isSwitchboard AndAlso target_db.type >= paste_db.type Then
                            new_db = copy_db(paste_db, True, True, , True)
                            FixColorForSwitchBoardInsetion(target_db, new_db)
                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            target_db.Nodes.Add(new_db)
                            ReinstallCopiedCouplings(new_db)
                            EndUndo(idx)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db)
                            target_db.Expand()
                            SkipTreeSelect = False
                            selected_node_bbts = new_db
                            TreeView1.RaiseStopPastingTree()
                            _finish_the_paste(id)

                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                            If Not selected_node_bbts Is Nothing Then
                                TreeView1.ZoomToNodeAllow = False
                                TreeView1.SelectedNode = selected_node_bbts

                                If Not selected_node_bbts.IsVisible Then
                                    selected_node_bbts.EnsureVisible()
                                End If
                            End If
                            is_save()
                            Me.Cursor = Cursors.Default
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                        If lang = "_en" Then
                            MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Me.Cursor = Cursors.Default
                        _finish_the_paste(id)
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        SkipTreeSelect = False
                        Exit Sub
                    End If

                    ' An entity can never sit directly under a supply, so this combination is
                    ' refused before any of the element-to-db logic runs.
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.entity And selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                        If lang = "_en" Then
                            MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        Else
                            MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                        End If
                        Me.Cursor = Cursors.Default
                        _finish_the_paste(id)
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        SkipTreeSelect = False
                        Exit Sub
                    End If

                    'from an element to a db
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.entity And selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                        ' When the entity's type does not exceed the board's type, only
                        ' switchboards accept it, as a new last child, and an ordinary board
                        ' refuses. An entity with a higher type continues to the checks below and,
                        ' if it passes them, replaces the selected board in its parent further
                        ' down.
                        If DirectCast(Functions._MainForm.paste(0), element).type <= DirectCast(selected_node_bbts, db).type Then
                            ' Power factor correction entities must pass
                            ' ValitateCopyPowerFactorCorrection against the target board. On
                            ' failure this method shows no message of its own and only restores
                            ' state.
                            If DirectCast(Functions._MainForm.paste(0), element).TypeElement.IsPFC AndAlso Not ValitateCopyPowerFactorCorrection(DirectCast(selected_node_bbts, db)) Then
                                EndUndo(idx)

                                Me.Cursor = Cursors.Default
                                _finish_the_paste(id)

                                SkipTreeSelect = False
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If

                            If DirectCast(selected_node_bbts, db).isSwitchboard Then
                                ' The copy is coloured for the switchboard by
                                ' FixColorForSwitchBoardInsetion before the undo step opens. After
                                ' the insert, the new element itself, not the board, becomes the
                                ' selected node.
                                new_element = copy_element(DirectCast(Functions._MainForm.paste(0), element), True, True)
                                FixColorForSwitchBoardInsetion(DirectCast(selected_node_bbts, db), new_element)
                                idx = BeginUndo("Paste", True)
                                TreeView1.RaiseStartPastingTree()
                                selected_node_bbts.Nodes.Add(new_element)
                                EndUndo(idx)
                                ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_element)
                                selected_node_bbts.Expand()
                                SkipTreeSelect = False
                                TreeView1.RaiseStopPastingTree()
                                _finish_the_paste(id)

                                GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                                updatecalcs()
                                GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                                If Not new_element Is Nothing Then
                                    TreeView1.ZoomToNodeAllow = False
                                    TreeView1.SelectedNode = new_element

                                    If Not new_element.IsVisible Then
                                        new_element.EnsureVisible()
                                    End If
                                End If
                                is_save()
                                Me.Cursor = Cursors.Default
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If

                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            SkipTreeSelect = False
                            Exit Sub
                        End If

                        ' A higher-type entity cannot replace a board that hangs directly under a
                        ' supply, so this is refused. For example, a type 3 entity on the first
                        ' board of a supply stops here.
                        If selected_node_bbts.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                        ' A switchboard refuses a higher-type entity rather than having it replace
                        ' the switchboard. The next check refuses the same entity when the
                        ' selected board sits inside a switchboard.
                        If DirectCast(selected_node_bbts, db).isSwitchboard Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                        If selected_node_bbts.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso DirectCast(selected_node_bbts.Parent, db).isSwitchboard Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If
                    End If

                    ' A power factor correction entity pasted onto a node inside a db must match
                    ' that db's type exactly. It must then pass ValitateCopyPowerFactorCorrection
                    ' against the same parent db, or the paste stops without a message from this
                    ' method.
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.entity AndAlso (DirectCast(Functions._MainForm.paste(0), element).TypeElement.IsPFC = True _
                    And selected_node_bbts.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db) Then
                        If Not DirectCast(Functions._MainForm.paste(0), element).type = DirectCast(selected_node_bbts.Parent, db).type Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        Else
                            'Check if pasting on the device is allowed (PFC copy on maximized db only and current limiting device exists but no device selected before)
                            If Not ValitateCopyPowerFactorCorrection(DirectCast(selected_node_bbts.Parent, db)) Then
                                EndUndo(idx)

                                Me.Cursor = Cursors.Default
                                _finish_the_paste(id)

                                SkipTreeSelect = False
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            End If
                        End If
                    End If

                    ' A supply pasted onto a supply is copied and inserted at Nodes.Count - 1 of
                    ' the root. For example, with three root nodes it goes in at index 2, ahead of
                    ' the current last one.
                    If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.supply Then
                        idx = BeginUndo("Paste", True)
                        TreeView1.RaiseStartPastingTree()
                        new_supply = copy_supply(Functions._MainForm.paste(0), True, True, , True)
                        TreeView1.Nodes.Insert(TreeView1.Nodes.Count - 1, new_supply)
                        selected_node_bbts = new_supply
                        ElectricalOM.ColorGroupsEditor.RefreshAllColors(Me)
                        EndUndo(idx)
                        TreeView1.RaiseStopPastingTree()
                        _finish_the_paste(id)
                        SkipTreeSelect = False

                        GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                        updatecalcs()
                        GlobalData._flag_thread_safe_prodectivedevice_deserialization = False

                        TreeView1.ZoomToNodeAllow = False
                        TreeView1.SelectedNode = selected_node_bbts


                        If Not selected_node_bbts Is Nothing AndAlso Not selected_node_bbts.IsVisible Then
                            selected_node_bbts.EnsureVisible()
                        End If

                        is_save()
                        Me.Cursor = System.Windows.Forms.Cursors.Default

                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        Exit Sub
                    End If

                    ' When a supply is selected, a db of the supply's own type is inserted only
                    ' into an empty supply, at position 0. Every other case shows the refusal, and
                    ' autoexpand then stays False, so no recalculation, selection or save marker
                    ' follows.
                    If selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.supply Then

                        Dim autoexpand As Boolean = False

                        If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db And DirectCast(selected_node_bbts, supply).type = DirectCast(Functions._MainForm.paste(0), element).type _
                            And selected_node_bbts.Nodes.Count < 1 Then

                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            temp_db = copy_db(DirectCast(Functions._MainForm.paste(0), db), True, True, , True)

                            'copy into first entry
                            selected_node_bbts.Nodes.Insert(0, temp_db)
                            ReinstallCopiedCouplings(temp_db)

                            EndUndo(idx)

                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, temp_db)

                            ' The target becomes the supply's first child, which is the board just
                            ' inserted at index 0.
                            selected_node_bbts = selected_node_bbts.Nodes(0)
                            SkipTreeSelect = False
                            autoexpand = True

                            TreeView1.RaiseStopPastingTree()
                        Else
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If

                        End If

                        _finish_the_paste(id)
                        SkipTreeSelect = False
                        If autoexpand Then

                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                            If Not selected_node_bbts Is Nothing Then
                                TreeView1.ZoomToNodeAllow = False
                                TreeView1.SelectedNode = selected_node_bbts

                                If Not selected_node_bbts.IsVisible Then
                                    selected_node_bbts.EnsureVisible()
                                End If
                            End If

                            is_save()
                        End If
                        Me.Cursor = Cursors.Default
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        Exit Sub
                    End If

                    ' A db pasted onto an entity is checked against the entity's parent db. A
                    ' switchboard cannot go into a split board, and neither can a db that is not
                    ' itself split. A split db into a split board continues.
                    If selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.entity AndAlso Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                        'if pasting a exposed dont proceed
                        If DirectCast(Functions._MainForm.paste(0), db).isSwitchboard = True And DirectCast(selected_node_bbts.Parent, db).isSplitDB = True Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)

                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If


                        If DirectCast(Functions._MainForm.paste(0), db).isSplitDB = False And DirectCast(selected_node_bbts.Parent, db).isSplitDB = True Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default

                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                    End If



                    ' A non-switchboard db pasted onto a board inside a switchboard replaces that
                    ' board at the same index. The old node's index and parent are captured first,
                    ' because Remove detaches it and its Index no longer points at the slot.
                    If selected_node_bbts.TreeNodeType = TreeNode.EnumTreeNodeType.db AndAlso selected_node_bbts.Parent.TreeNodeType = TreeNode.EnumTreeNodeType.db _
                             AndAlso Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                        'in case the SelectNode is db and Parent is switchboard, paste should be handled as resize of splitted switchboard
                        'and paste must be allowed only if dbs are same type
                        If DirectCast(Functions._MainForm.paste(0), db).isSwitchboard = False And DirectCast(selected_node_bbts.Parent, db).isSwitchboard = True Then

                            idx = BeginUndo("Paste", True)
                            TreeView1.RaiseStartPastingTree()
                            temp_db = DirectCast(selected_node_bbts, db)
                            idx_para = temp_db.Index
                            work_node = temp_db.Parent
                            Dim exposed As ExposedOM = temp_db.ExtendedTag

                            new_db = New ElectricalOMCommon.db

                            new_db = copy_db(DirectCast(Functions._MainForm.paste(0), db), True, True, , True)

                            temp_db.Remove()
                            work_node.Nodes.Insert(idx_para, new_db)


                            ReinstallCopiedCouplings(new_db)

                            EndUndo(idx)

                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db)

                            ' The new node is read back from the parent at the recorded index,
                            ' which after Insert is the copy.
                            selected_node_bbts = work_node.Nodes(idx_para)

                            SkipTreeSelect = False
                            TreeView1.RaiseStopPastingTree()
                            _finish_the_paste(id)

                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                            updatecalcs()
                            GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                            If Not selected_node_bbts Is Nothing Then
                                TreeView1.ZoomToNodeAllow = False
                                TreeView1.SelectedNode = selected_node_bbts

                                If Not selected_node_bbts.IsVisible Then
                                    selected_node_bbts.EnsureVisible()
                                End If
                            End If
                            is_save()
                            Me.Cursor = Cursors.Default
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                    End If

                    'works only for DB to db
                    node_index = selected_node_bbts.Index
                    ' The target's index, parent and type are captured before any removal. The
                    ' replacement below needs the original slot and the original type even after
                    ' the target has been detached.
                    temp_node = selected_node_bbts.Parent
                    temp_idx = DirectCast(selected_node_bbts, element).type
                    ' An ordinary parent db means an in-place replacement. A switchboard parent
                    ' goes to the busbar branch instead.
                    If Not DirectCast(selected_node_bbts.Parent, db).isSwitchboard Then

                        ' A type 3 item replacing a type 1 node is refused when the parent is type
                        ' 1. Otherwise the target must be Sienna, which is the colour the prompt
                        ' calls Phase L1, because the next two siblings will be consumed as well.
                        If DirectCast(Functions._MainForm.paste(0), element).type = 3 And temp_idx = 1 Then
                            If DirectCast(selected_node_bbts.Parent, element).type = 1 Then
                                If lang = "_en" Then
                                    MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                Else
                                    MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                End If
                                Me.Cursor = Cursors.Default
                                _finish_the_paste(id)
                                SkipTreeSelect = False
                                TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                Exit Sub
                            Else

                                If Not (DirectCast(selected_node_bbts, ElectricalOMCommon.element).Color = Drawing.Color.Sienna) Then
                                    If lang = "_en" Then
                                        MessageBox.Show("Please choose Phase L1", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    Else
                                        MessageBox.Show("Παρακαλώ επιλέξτε Φάση L1", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                                    End If

                                    Me.Cursor = Cursors.Default
                                    _finish_the_paste(id)
                                    SkipTreeSelect = False
                                    TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                                    Exit Sub
                                End If

                            End If
                        ElseIf DirectCast(Functions._MainForm.paste(0), element).type = 1 And temp_idx = 3 Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If
                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False


                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If


                        idx = BeginUndo("Paste", True)
                        TreeView1.RaiseStartPastingTree()
                        'in case element is PhPh probably we are paste an element to a splitted db - object must be handled
                        Dim exposed As ExposedOM = selected_node_bbts.ExtendedTag
                        ' The target's colour is saved before Remove. A type 1 replacement
                        ' inherits it, and also gets the switchboard phase that
                        ' SwitchboardPhaseFromColor derives from it.
                        Dim apoti_color As System.Drawing.Color = DirectCast(selected_node_bbts, element).Color

                        selected_node_bbts.Remove()

                        ' A type 3 item replacing a type 1 node also removes the two siblings that
                        ' followed it. Each Remove at node_index shifts the next sibling into that
                        ' index, so the same index is removed twice.
                        If DirectCast(Functions._MainForm.paste(0), element).type = 3 And temp_idx = 1 Then
                            temp_node.Nodes(node_index).Remove()
                            temp_node.Nodes(node_index).Remove()
                        End If

                        If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then

                            new_db = copy_db(DirectCast(Functions._MainForm.paste(0), db), True, True, , True)
                            If DirectCast(new_db, element).type = 1 Then
                                DirectCast(new_db, element)._color = apoti_color
                                DirectCast(new_db, element)._phaseForSwitchBoard = element.SwitchboardPhaseFromColor(apoti_color)
                            End If
                            temp_node.Nodes.Insert(node_index, new_db)
                            ReinstallCopiedCouplings(new_db)
                            EndUndo(idx)
                            ' SetDefaultDevice runs after the undo step has closed, with the new
                            ' node, its index and its parent.
                            SetDefaultDevice(new_db, node_index, temp_node)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db)

                        ElseIf Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.entity Then
                            new_element = copy_element(DirectCast(Functions._MainForm.paste(0), element), True, True)
                            If new_element.type = 1 Then
                                new_element._color = apoti_color
                                new_element._phaseForSwitchBoard = element.SwitchboardPhaseFromColor(apoti_color)
                            End If
                            temp_node.Nodes.Insert(node_index, new_element)
                            EndUndo(idx)
                            SetDefaultDevice(new_element, node_index, temp_node)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_element)

                        End If
                        ' The target is re-read from the parent at the original index, which now
                        ' holds the inserted copy.
                        selected_node_bbts = temp_node.Nodes(node_index)

                    Else
                        'busbar paste

                        Dim par_node As Tree.TreeNode = selected_node_bbts.Parent
                        ' Busbar replacement. IsAllowInsert is asked with the switchboard as the
                        ' context and the clipboard node as the candidate; the third argument is
                        ' left out here.
                        Dim tl As Tree.TreeNode = Functions._MainForm.paste(0)

                        Dim msg As String = ""


                        If Not IsAllowInsert(par_node, tl, , msg) Then
                            If lang = "_en" Then
                                MessageBox.Show("Paste is not allowed!", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            Else
                                MessageBox.Show("Αδύνατη ενέργεια!", "Σφάλμα", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                            End If

                            Me.Cursor = Cursors.Default
                            _finish_the_paste(id)
                            SkipTreeSelect = False
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            Exit Sub
                        End If

                        idx = BeginUndo("Paste", True)
                        TreeView1.RaiseStartPastingTree()

                        Dim old_element As element = selected_node_bbts
                        Dim old_index As Integer = old_element.Index
                        Dim parent_node As Tree.TreeNode = old_element.Parent
                        Dim [set] As Object = Nothing
                        Dim ext As ExposedOM = old_element.ExtendedTag


                        ' With the switchboard handler muted, regrowth is also suspended when the
                        ' board's Tag is a SwitchBoardOM and either the group is Small3ph or the
                        ' pasted element has the same type as the one it replaces. DisableRegrow
                        ' returns a token that is kept in [set] for EnableRegrow after the insert.
                        If TypeOf parent_node Is db AndAlso DirectCast(parent_node, db).isSwitchboard Then

                            parent_node.ExtendedTag._disable_circuit_add_remove_handler = True
                            If TypeOf parent_node.Tag Is SwitchBoardOM Then
                                Dim sbom As SwitchBoardOM = parent_node.Tag
                                If TypeOf Functions._MainForm.paste(0) Is element Then
                                    If DirectCast(sbom, GroupOM).Small3ph OrElse (old_element.type = DirectCast(Functions._MainForm.paste(0), element).type) Then
                                        [set] = DirectCast(sbom, ExposedLayoutOM).DisableRegrow
                                    End If
                                End If
                            End If
                        End If

                        ' The old node is detached while its handler is muted. The handler is
                        ' switched back on before the copy goes in, so the switchboard sees the
                        ' insertion.
                        old_element.Remove()

                        'begin with cleaning conductors
                        Dim change_db As Boolean = False

                        If TypeOf parent_node Is db AndAlso DirectCast(parent_node, db).isSwitchboard Then
                            parent_node.ExtendedTag._disable_circuit_add_remove_handler = False
                        End If

                        If Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.db Then
                            Dim new_db1 As db = copy_db(DirectCast(Functions._MainForm.paste(0), db), True, True, , True)
                            parent_node.Nodes.Insert(old_index, new_db1)
                            ReinstallCopiedCouplings(new_db1)
                            EndUndo(idx)
                            ' When the new board's type differs from the old one, the layout is
                            ' regrown at once and change_db is set, which regrows it again at the
                            ' end. Unless the group is Small3ph, every db sibling after the slot
                            ' is also asked to redraw its conductor.
                            If DirectCast(new_db1, element).type <> old_element.type Then
                                change_db = True
                                DirectCast(parent_node.Tag, LayoutOM).Regrow()
                                If Not DirectCast(parent_node.Tag, LayoutOM).Small3ph Then
                                    For Each el As element In parent_node.Nodes
                                        If Not el Is new_db1 AndAlso el.Index > old_index AndAlso el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                            DirectCast(el.Tag, CircuitOM).RaiseDrawConductor()
                                        End If
                                    Next
                                End If
                            End If

                            ' Colour rule for type 1 results. If the old node was also type 1, the
                            ' new one takes its colour. Otherwise, when a previous sibling exists,
                            ' the colour follows the cycle Sienna, Black, Gray, Sienna after that
                            ' sibling. For example, a previous Black gives Gray; any other
                            ' previous colour is treated as Gray and gives Sienna.
                            If old_element.type = 1 AndAlso DirectCast(new_db1, element).type = 1 Then
                                DirectCast(new_db1, element).Color = old_element.Color
                            ElseIf DirectCast(new_db1, element).type = 1 AndAlso (old_index > 0) Then

                                Dim prev_color As System.Drawing.Color = DirectCast(parent_node.Nodes(old_index - 1), element).Color
                                Dim new_color As System.Drawing.Color = Drawing.Color.Sienna
                                If prev_color = Drawing.Color.Sienna Then
                                    new_color = Drawing.Color.Black
                                ElseIf prev_color = Drawing.Color.Black Then
                                    new_color = Drawing.Color.Gray
                                ElseIf prev_color = Drawing.Color.Gray Then
                                    new_color = Drawing.Color.Sienna
                                Else
                                    prev_color = Drawing.Color.Gray
                                    new_color = Drawing.Color.Sienna
                                End If

                                ' __color receives the previous sibling's colour, or Gray when
                                ' that colour was outside the cycle, and Color receives the next
                                ' colour in the cycle.
                                DirectCast(new_db1, element).__color = prev_color
                                DirectCast(new_db1, element).Color = new_color
                            End If

                            SetDefaultDevice(new_db1, old_index, parent_node)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_db1)

                        ElseIf Functions._MainForm.paste(0).TreeNodeType = TreeNode.EnumTreeNodeType.entity Then
                            ' The entity version of the busbar replacement. A type change sets
                            ' change_db and triggers conductor redraws on the later db siblings,
                            ' but no immediate Regrow; the single Regrow comes at the end through
                            ' change_db.
                            Dim new_element1 As element = copy_element(DirectCast(Functions._MainForm.paste(0), element), True, True)
                            parent_node.Nodes.Insert(old_index, new_element1)
                            If new_element1.type <> old_element.type Then
                                change_db = True
                                If Not DirectCast(parent_node.Tag, LayoutOM).Small3ph Then
                                    For Each el As element In parent_node.Nodes
                                        If el.Index > old_index AndAlso el.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
                                            DirectCast(el.Tag, CircuitOM).RaiseDrawConductor()
                                        End If
                                    Next
                                End If
                            End If

                            EndUndo(idx)
                            ' The same colour rule as for boards. For example, replacing a type 3
                            ' slot at index 0 with a type 1 element leaves its colour untouched,
                            ' because no previous sibling exists.
                            If old_element.type = 1 AndAlso new_element1.type = 1 Then
                                new_element1.Color = old_element.Color
                            ElseIf new_element1.type = 1 AndAlso (old_index > 0) Then
                                Dim prev_color As System.Drawing.Color = DirectCast(parent_node.Nodes(old_index - 1), element).Color
                                Dim new_color As System.Drawing.Color = Drawing.Color.Sienna
                                If prev_color = Drawing.Color.Sienna Then
                                    new_color = Drawing.Color.Black
                                ElseIf prev_color = Drawing.Color.Black Then
                                    new_color = Drawing.Color.Gray
                                ElseIf prev_color = Drawing.Color.Gray Then
                                    new_color = Drawing.Color.Sienna
                                Else
                                    prev_color = Drawing.Color.Gray
                                    new_color = Drawing.Color.Sienna
                                End If

                                new_element1.__color = prev_color
                                new_element1.Color = new_color
                            End If
                            SetDefaultDevice(new_element1, old_index, parent_node)
                            ElectricalOM.ColorGroupsEditor.RefreshNodesColors(Me, new_element1)

                        End If

                        ' Regrowth is resumed with the token from DisableRegrow only if it was
                        ' suspended. The change_db Regrow follows afterwards, so it runs with
                        ' regrowth already enabled.
                        If Not ([set] Is Nothing) Then
                            CType(parent_node.Tag, SwitchBoardOM).EnableRegrow(DirectCast([set], System.Guid))
                        End If
                        If change_db Then
                            DirectCast(parent_node.Tag, LayoutOM).Regrow()
                        End If

                        ' The target is re-read from the parent at the old index, which now holds
                        ' the copy.
                        selected_node_bbts = parent_node.Nodes(old_index)
                    End If


                    SkipTreeSelect = False
                    TreeView1.RaiseStopPastingTree()

                    ' Both fall-through paths, the ordinary-board replacement and the busbar
                    ' replacement, reach this point. The new node's parent, cast to db, then has
                    ' _FixDBWays(False) applied.
                    DirectCast(selected_node_bbts.Parent, db)._FixDBWays(False)

                    ' A PhPh node that lands under an ordinary type 3 db has its _PhPh reset to 0,
                    ' and the parent layout is regrown to reflect it.
                    If DirectCast(selected_node_bbts, element).IsPhPh AndAlso Not DirectCast(selected_node_bbts.Parent, db).isSwitchboard AndAlso DirectCast(selected_node_bbts.Parent, element).type = 3 Then
                        DirectCast(selected_node_bbts, element)._PhPh = 0
                        DirectCast(selected_node_bbts.Parent.ExtendedTag, LayoutOM).Regrow()
                    End If


                    ' While UnderMultiPaste is set, this method skips recalculation, is_save,
                    ' cursor reset, selection, zoom, error messages and FixPages. It does only the
                    ' insert itself.
                    If Not UnderMultiPaste Then
                        GlobalData._flag_thread_safe_prodectivedevice_deserialization = True
                        updatecalcs()
                        GlobalData._flag_thread_safe_prodectivedevice_deserialization = False
                        is_save()
                        Me.Cursor = Cursors.Default
                        If Not selected_node_bbts Is Nothing Then
                            TreeView1.ZoomToNodeAllow = False
                            TreeView1.SelectedNode = selected_node_bbts

                            If Not selected_node_bbts.IsVisible Then
                                selected_node_bbts.EnsureVisible()
                            End If
                            TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                            ' After the selection, the tree zooms only to boards and supplies. A
                            ' pasted entity is selected but not zoomed to.
                            If ToolStripButtonFollowSelection.Checked Then
                                If TypeOf selected_node_bbts Is db OrElse TypeOf selected_node_bbts Is supply Then
                                    TreeView1.ZoomToNode(selected_node_bbts)
                                End If
                            End If
                        End If
                    End If

                Catch ex As Exception
                    ' Any exception inside the tree paths still sends the stop-pasting notice. The
                    ' cursor, the zoom setting and a message box are handled only outside
                    ' multi-paste.
                    TreeView1.RaiseStopPastingTree()
                    If Not UnderMultiPaste Then
                        Me.Cursor = Cursors.Default
                        TreeView1.ZoomToNodeAllow = ToolStripButtonFollowSelection.Checked
                        MsgBox("Error:" & ex.Message)
                    End If
                End Try

                ' This common tail runs after the Try, whether it completed or raised. FixPages
                ' runs with SkipCircuitEditorLoad held True around it, so it does not trigger a
                ' circuit editor load.
                SkipTreeSelect = False
                If Not UnderMultiPaste Then
                    SkipCircuitEditorLoad = True
                    FixPages()
                    SkipCircuitEditorLoad = False
                End If
                ' The redraw suspension and the undo step are closed here. This is the only
                ' _finish_the_paste call for the paths that fall through the Try, and EndUndo uses
                ' the last index set by BeginUndo.
                _finish_the_paste(id)
                EndUndo(idx)


            End If

        End If
    End Sub
#End Region


End Class
