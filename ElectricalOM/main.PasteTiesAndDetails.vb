' Copies tie records along with pasted switchboard nodes and rebuilds them after a paste. It also
' runs the paste-special command, which copies cable and/or protective device data from the first
' clipboard element onto the selected circuits and sections, and it holds a few small menu and
' toolbar handlers. For ties, _record_copied_ties stores a list of CopiedTie on a node, either by
' copying the list another node already carries or by reading the live ties in the schematic root.
' _install_copied_ties later gathers every node in the pasted subtree that carries such a list,
' clears it, and asks the schematic root to recreate each tie. Paste special gathers its targets,
' groups all edits into one undo step, mirrors the data onto each target, then re-runs each
' target's editor, recalculates and reports any busbar sections it skipped.
Imports System.Windows.Forms.ListView
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets to_node's tie list from from_node. If from_node already has a list, each entry is
    ''' rebuilt field by field, so the new list and its entries are separate objects, though Other,
    ''' EndHere and EndThere still point at the same nodes. Failing that, when from_node is a
    ''' switchboard that currently belongs to a tree view, the list is built from the live ties
    ''' instead.
    ''' </summary>
    Private Sub _record_copied_ties(to_node As ElectricalOMCommon.db, from_node As ElectricalOMCommon.db)
        ' Cleared first, so when neither branch applies to_node ends with Nothing rather than a
        ' stale list.
        to_node._copied_ties = Nothing
        If from_node._copied_ties IsNot Nothing Then
            to_node._copied_ties = New List(Of ElectricalOMCommon.db.CopiedTie)
            For Each tie In from_node._copied_ties
                to_node._copied_ties.Add(New ElectricalOMCommon.db.CopiedTie With {.Other = tie.Other,
                                                  .WayHere = tie.WayHere,
                                                  .WayThere = tie.WayThere,
                                                  .ClosedHere = tie.ClosedHere,
                                                  .ClosedThere = tie.ClosedThere,
                                                  .FedHere = tie.FedHere,
                                                  .FedThere = tie.FedThere,
                                                  .Ring = tie.Ring,
                                                  .CableHere = tie.CableHere,
                                                  .EndHere = tie.EndHere,
                                                  .EndThere = tie.EndThere,
                                                  .Placed = tie.Placed,
                                                  .OffsetX = tie.OffsetX,
                                                  .OffsetY = tie.OffsetY,
                                                  .Upright = tie.Upright,
                                                  .SwitchesHidden = tie.SwitchesHidden,
                                                  .CableShownHere = tie.CableShownHere})
            Next
        ElseIf from_node.TreeView IsNot Nothing AndAlso from_node.isSwitchboard Then
            ' If the node's ExtendedTag is not a SwitchBoardOM, no ties are recorded.
            Dim moving_sb As SwitchBoardOM = TryCast(from_node.ExtendedTag, SwitchBoardOM)
            If moving_sb IsNot Nothing Then
                For Each pasted_tie In _schematics_control._ptr_root._ties
                    ' Only valid ties whose EndA is one of the moving board's Switchboards are
                    ' recorded, so the moving board is always treated as the "here" side.
                    If pasted_tie.IsValid AndAlso moving_sb.Switchboards.Contains(pasted_tie.EndA) Then
                        ' other_board is the tree node of the far end's active switchboard.
                        ' here_end and there_end are the tree nodes of the exact circuits at each
                        ' end. If any of the three is not a db, the tie is skipped without a
                        ' message.
                        Dim other_board As ElectricalOMCommon.db = TryCast(DirectCast(pasted_tie.EndB.ActiveSwitchboard, CircuitOM).TreeNode, ElectricalOMCommon.db)
                        Dim here_end As ElectricalOMCommon.db = TryCast(DirectCast(pasted_tie.EndA, CircuitOM).TreeNode, ElectricalOMCommon.db)
                        Dim there_end As ElectricalOMCommon.db = TryCast(DirectCast(pasted_tie.EndB, CircuitOM).TreeNode, ElectricalOMCommon.db)
                        If other_board IsNot Nothing AndAlso here_end IsNot Nothing AndAlso there_end IsNot Nothing Then
                            Dim fed_end As SwitchBoardOM = pasted_tie.FedEnd
                            Dim upright As Boolean
                            ' upright starts as False. Whatever value it holds after this call is
                            ' stored in the snapshot with the offset.
                            Dim off As MiviTro.Geometry.gPoint = _schematics_control._ptr_root._tie_offset(pasted_tie, upright)
                            ' The list is created only when the first qualifying tie is found. A
                            ' board with no such ties keeps Nothing, and _collect_copied_ties
                            ' relies on this to pass it over.
                            to_node._copied_ties = If(to_node._copied_ties, New List(Of ElectricalOMCommon.db.CopiedTie))
                            ' WayHere is read from EndB's supplies index and WayThere from EndA's,
                            ' while ClosedHere, FedHere and CableHere treat EndA as "here".
                            ' CableShownHere stores 1 when the cable is shown at EndA and 2
                            ' otherwise.
                            to_node._copied_ties.Add(New ElectricalOMCommon.db.CopiedTie With {.Placed = True,
                                              .OffsetX = off.x,
                                              .OffsetY = off.y,
                                              .Upright = upright,
                                              .Other = other_board,
                                              .WayHere = pasted_tie.EndB.SuppliesIndexes(PelmeRa.TieConnection.SlotOf(pasted_tie.EndB)),
                                              .WayThere = pasted_tie.EndA.SuppliesIndexes(PelmeRa.TieConnection.SlotOf(pasted_tie.EndA)),
                                              .ClosedHere = pasted_tie.ClosedA,
                                              .ClosedThere = pasted_tie.ClosedB,
                                              .FedHere = fed_end Is pasted_tie.EndA,
                                              .FedThere = fed_end Is pasted_tie.EndB,
                                              .Ring = pasted_tie.Ring,
                                              .CableHere = pasted_tie.CableHolder Is pasted_tie.EndA,
                                              .SwitchesHidden = pasted_tie.SwitchesHidden,
                                              .CableShownHere = If(pasted_tie.CableEnd Is pasted_tie.EndA, 1, 2),
                                              .EndHere = _tie_end_as_copied(here_end),
                                              .EndThere = _tie_end_as_copied(there_end)})
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds a detached db node that mirrors the end circuit's conductor and device data, so the
    ''' snapshot carries that end's settings in a node of its own.
    ''' </summary>
    Private Shared Function _tie_end_as_copied(node As ElectricalOMCommon.db) As ElectricalOMCommon.db
        Dim end_copy As New ElectricalOMCommon.db
        end_copy._mirror_conductor(node, False, True, True)
        end_copy._mirror_devices(node, True, True, True, True, True, True)
        Return end_copy
    End Function

    ''' <summary>
    ''' Gathers every db node with a tie list in the pasted subtree, and in the subtree of its live
    ''' counterpart when that is a different node. The boards list keeps each node only once, so a
    ''' node reached both ways is handled once.
    ''' </summary>
    Private Sub _install_copied_ties(pasted As ElectricalOMCommon.Tree.TreeNode)
        Dim boards As New List(Of ElectricalOMCommon.db)
        _collect_copied_ties(pasted, boards)
        Dim live As ElectricalOMCommon.Tree.TreeNode = _live_node_of(pasted)
        If live IsNot Nothing AndAlso live IsNot pasted Then
            _collect_copied_ties(live, boards)
        End If
        For Each downstream In boards
            Dim copied_ties = downstream._copied_ties
            ' The list is detached before it is walked, so each snapshot is used once. A tie that
            ' fails the checks below is dropped, not kept for a later try.
            downstream._copied_ties = Nothing
            For Each tie In copied_ties
                Dim pasted1 As SwitchBoardOM = TryCast(DirectCast(downstream, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, SwitchBoardOM)
                ' A snapshot with no Other node gives Nothing here, and that tie is then skipped.
                Dim pasted_to As SwitchBoardOM = If(tie.Other Is Nothing,
                                                    Nothing,
                                                    TryCast(DirectCast(tie.Other, ElectricalOMCommon.Tree.TreeNode).ExtendedTag, SwitchBoardOM))
                ' A tie is recreated only when both boards have a SwitchBoardOM tag and the other
                ' board currently belongs to a tree view.
                If pasted1 IsNot Nothing _
                    AndAlso pasted_to IsNot Nothing _
                    AndAlso DirectCast(tie.Other, ElectricalOMCommon.Tree.TreeNode).TreeView IsNot Nothing Then
                    _schematics_control._ptr_root._tie_copied(pasted1, pasted_to, tie)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Depth-first walk that adds each tagged node's active switchboard once. A Nothing node is
    ''' allowed and simply ends that branch.
    ''' </summary>
    Private Sub _collect_pasted_switchboards(node As ElectricalOMCommon.Tree.TreeNode, boards As List(Of SwitchBoardOM))
        If node Is Nothing Then Exit Sub
        Dim cb = TryCast(node.Tag, SwitchBoardOM)
        If cb IsNot Nothing AndAlso Not boards.Contains(cb.ActiveSwitchboard) Then
            boards.Add(cb.ActiveSwitchboard)
        End If
        For Each ch As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            _collect_pasted_switchboards(ch, boards)
        Next
    End Sub

    ''' <summary>
    ''' Depth-first, pre-order walk that adds db nodes with a non-null tie list, without duplicates.
    ''' Unlike the walk above, node must not be Nothing.
    ''' </summary>
    Private Sub _collect_copied_ties(node As ElectricalOMCommon.Tree.TreeNode, boards As List(Of ElectricalOMCommon.db))
        Dim sb As ElectricalOMCommon.db = TryCast(node, ElectricalOMCommon.db)
        If sb IsNot Nothing AndAlso sb._copied_ties IsNot Nothing AndAlso Not boards.Contains(sb) Then boards.Add(sb)
        For Each ch As ElectricalOMCommon.Tree.TreeNode In node.Nodes
            _collect_copied_ties(ch, boards)
        Next
    End Sub

    ''' <summary>
    ''' When the pasted node sits under a switchboard whose ExtendedTag is set, hands it to that
    ''' board's _keep_pasted_before_sections. Any exception is caught and ignored, so the paste
    ''' carries on with the order left as it is.
    ''' </summary>
    Private Sub _keep_pasted_before_ties(pasted As ElectricalOMCommon.Tree.TreeNode)
        Try
            Dim parent = TryCast(pasted?.Parent, ElectricalOMCommon.db)
            If parent Is Nothing OrElse Not parent.isSwitchboard OrElse parent.ExtendedTag Is Nothing Then Exit Sub
            parent.ExtendedTag._keep_pasted_before_sections(pasted)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' One handler serves four menu items. The cable and device items set the copy flags directly
    ''' from sender. Paste Special instead asks a dialog, and stops on Cancel or when both boxes are
    ''' unchecked.
    ''' </summary>
    Private Sub PasteCableDetailsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteSpecialToolStripMenuItem.Click, PasteCableDetailsToolStripMenuItem.Click, PasteDeviceDetailsToolStripMenuItem.Click, PasteCableAndDeviceDetailsToolStripMenuItem.Click
        If UnderRevitSyncOrExternalImport Then Exit Sub
        ' Only the first clipboard item is used, and it must be an element. It is the one source
        ' copied onto every target.
        If Functions._MainForm.paste Is Nothing OrElse TypeOf Functions._MainForm.paste(0) IsNot element Then Exit Sub
        Dim aux_elm As element = DirectCast(Functions._MainForm.paste(0), element)
        Dim nodes As New List(Of Tree.TreeNode)
        Dim copy_cable As Boolean = (sender Is PasteCableAndDeviceDetailsToolStripMenuItem OrElse sender Is PasteCableDetailsToolStripMenuItem)
        Dim copy_bounces As Boolean = (sender Is PasteCableAndDeviceDetailsToolStripMenuItem OrElse sender Is PasteDeviceDetailsToolStripMenuItem)
        If sender Is PasteSpecialToolStripMenuItem Then
            Dim settingsForm As New PasteSpecialSettings
            If settingsForm.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If
            If ((settingsForm.CheckBoxIncludeCable.Checked = False) AndAlso (settingsForm.CheckBoxProtecticeDevices.Checked = False)) Then
                Exit Sub
            End If
            copy_cable = settingsForm.CheckBoxIncludeCable.Checked
            copy_bounces = settingsForm.CheckBoxProtecticeDevices.Checked
        End If
        ' A tree multi-selection takes precedence over a schematic selection. Schematic figures
        ' pass AllowInSelection and are mapped to their tree nodes without duplicates.
        If TreeView1.HasMultiSelections Then
            For Each i As Tree.TreeNode In TreeView1.SelectedNodes
                nodes.Add(i)
            Next
        ElseIf _schematics_control._multi_selections_for_copy_paste IsNot Nothing AndAlso _schematics_control._multi_selections_for_copy_paste.Count > 0 Then
            For Each i As MiviTro.Professional.vdPrimaries.vdFigure In _schematics_control._multi_selections_for_copy_paste
                If _schematics_control.AllowInSelection(i) Then
                    Dim i_node As ElectricalOMCommon.Tree.TreeNode = DirectCast(i, BaseShape).ref.TreeNode
                    If nodes.Contains(i_node) = False Then
                        nodes.Add(DirectCast(i, BaseShape).ref.TreeNode)
                    End If
                End If
            Next
        End If
        ' The tree's selected node is always added if it is missing, so one selected node alone is
        ' enough for a target.
        If TreeView1.SelectedNode IsNot Nothing AndAlso nodes.Contains(TreeView1.SelectedNode) = False Then
            nodes.Add(TreeView1.SelectedNode)
        End If
        If nodes.Count > 0 Then
            ' Any wait form already showing is closed before a fresh one is shown.
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            Functions._MainForm.SplashScreenManager1.ShowWaitForm()
            Me.Cursor = Cursors.WaitCursor
            Dim begin_actionIDX As Integer
            ' All edits below form one undo step named after the clicked item. begin_actionIDX
            ' ties this call to _RaiseNeedsEndUndo further down.
            TreeView1._RaiseNeedsBeginUndo(sender.Name, True, begin_actionIDX)
            Dim done As New List(Of ElectricalOMCommon.element)
            ' Cable can be pasted onto busbar sections only when the clipboard cable is in the
            ' cable catalogue and its entry has an "IsBusbar" key. Only the key's presence is
            ' checked, not its value.
            Dim cable_ok As Boolean = (ElectricalOMCommon.Electrical2OMeditionFunctions.cables.ContainsKey(aux_elm.cable) AndAlso ElectricalOMCommon.Electrical2OMeditionFunctions.cables(aux_elm.cable).ContainsKey("IsBusbar"))
            Dim busbar_section_skipped_for_cable As New List(Of String)
            Dim busbar_section_skipped_for_bounce As New List(Of String)
            For Each i As ElectricalOMCommon.Tree.TreeNode In nodes
                ' Only elements and switchboard sections are edited. Other node types are ignored
                ' without a message.
                If i.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.section_of_switchboard OrElse i.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                    Dim source As ElectricalOMCommon.element = i
                    ' The target must match the source's DC flag and type. Targets that don't
                    ' match are skipped without a message.
                    If aux_elm.DC = source.DC AndAlso aux_elm.type = source.type Then
                        Dim is_busbar_section As Boolean = source.IsBTSSection
                        ' Example: both flags on, the target is a busbar section and cable_ok is
                        ' False. Then done_cable and done_bounce are both False, the name goes
                        ' into both skipped lists, and the target is left untouched. With cable_ok
                        ' True, the cable is pasted but the name is still listed for devices.
                        Dim done_cable As Boolean = copy_cable AndAlso ((Not is_busbar_section) OrElse cable_ok)
                        Dim done_bounce As Boolean = copy_bounces AndAlso Not is_busbar_section
                        If is_busbar_section AndAlso copy_cable AndAlso Not done_cable Then
                            busbar_section_skipped_for_cable.Add(source.Text)
                        End If
                        If is_busbar_section AndAlso copy_bounces Then
                            busbar_section_skipped_for_bounce.Add(source.Text)
                        End If
                        If done_cable OrElse done_bounce Then
                            done.Add(source)
                            ' The undo snapshot is taken before any mirroring, so
                            ' ReplacePropertiesUndoAction holds the properties as they were before
                            ' the paste.
                            DirectCast(source.Tag, CircuitOM)._check_undo()
                            Dim old_undo As Tree.TreeNode = copy_any(source, True, False)
                            AddUndoItem(New main.ReplacePropertiesUndoAction(Me, old_undo, source))
                            If done_cable Then
                                ' The PasteSpecialCableLength and PasteSpecialCorrectionFactors
                                ' global settings decide whether the length and correction factors
                                ' are copied along with the conductor.
                                source._mirror_conductor(aux_elm, True,
                                                         ElectricalOMCommon.GlobalData.PasteSpecialCableLength,
                                                         ElectricalOMCommon.GlobalData.PasteSpecialCorrectionFactors)
                                ' A busbar section also has its parallel cables reset and is
                                ' linked to its undo snapshot through its busbar trunking system.
                                If is_busbar_section Then
                                    _section_busbar_pasted(source, old_undo)
                                End If
                                source.Tag.CableSymbolization()
                            End If

                            If done_bounce Then
                                ' Six global flags choose which device groups are mirrored. The
                                ' same flags then decide which follow-up handlers run.
                                source._mirror_devices(aux_elm,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceSC,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceEarthFault,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerSC,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerEarthFault,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIsolator,
                                                       ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerSPD)
                                If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceSC Then
                                    source.RaiseCPD()
                                End If
                                If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceEarthFault Then
                                    source.RaiseRCD()
                                End If
                                ' Incomer handlers run only when both the target and the clipboard
                                ' element are switchboard sections.
                                If source.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.section_of_switchboard AndAlso aux_elm.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.section_of_switchboard Then
                                    Dim db As ElectricalOMCommon.db = DirectCast(source, ElectricalOMCommon.db)
                                    If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerSC Then
                                        db.Tag.Source.IncomerSCHandler()
                                    End If
                                    If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerEarthFault Then
                                        db.Tag.Source.IncomerEarthHandler()
                                    End If
                                    If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIsolator Then
                                        db.Tag.Source.IncomerIsolatorHandler()
                                    End If
                                    If ElectricalOMCommon.GlobalData.PasteSpecialProtectiveDeviceIncomerSPD Then
                                        db.Tag.Source.IncomerSPDHandler()
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' After every target has been mirrored, each changed node is loaded into its editor
            ' and the editor's OK action is run with FromCableChange set. This reapplies the
            ' editor's own processing to the pasted values.
            For Each i As ElectricalOMCommon.Tree.TreeNode In done
                If i.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                    FinalCircuitEditorForGrid.FromCableChange = True
                    FinalCircuitEditorForGrid.this = i
                    FinalCircuitEditorForGrid.Dialog1_Load()
                    FinalCircuitEditorForGrid.Button1_Click(Nothing, Nothing)
                ElseIf i.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.section_of_switchboard Then
                    DBCircuitEditor1.FromCableChange = True
                    DBCircuitEditor1.this = i
                    DBCircuitEditor1.Dialog1_Load()
                    DBCircuitEditor1.Button1_Click(Nothing, Nothing)
                    DBCircuitEditor1.FromCableChange = False
                End If
            Next
            ' The undo step is closed before the redraw and recalculation.
            TreeView1._RaiseNeedsEndUndo(begin_actionIDX)
            If Functions._MainForm.SplashScreenManager1.IsSplashFormVisible Then
                Functions._MainForm.SplashScreenManager1.CloseWaitForm()
            End If
            ' Redraw, recalculation and is_save run once for the whole batch, not once per target.
            _schematics_control.ActiveDoc.Redraw(True)
            updatecalcs(False)
            is_save()
            Me.Cursor = Cursors.Default
            ' Each skipped list becomes one paragraph, with the paragraphs joined by a blank line.
            ' The message appears only if something was skipped.
            Dim skipped_reasons As New List(Of String)
            If busbar_section_skipped_for_cable.Count > 0 Then
                skipped_reasons.Add("The cable was not pasted onto these busbar sections, as it is not a busbar: " + String.Join(", ", busbar_section_skipped_for_cable) + ".")
            End If
            If busbar_section_skipped_for_bounce.Count > 0 Then
                skipped_reasons.Add("The protective devices were not pasted onto these busbar sections, as a busbar section has no protective devices: " + String.Join(", ", busbar_section_skipped_for_bounce) + ".")
            End If
            If skipped_reasons.Count > 0 Then
                MessageBox.Show(String.Join(Chr(13) & Chr(10) & Chr(13) & Chr(10), skipped_reasons), "Message", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Forces a single cable on the pasted section. It then climbs the ancestors to the nearest db
    ''' with BusBarTrunkingSystem set. If one is found, the old snapshot and the live section both
    ''' record that system and point at each other, and FixSections is set to the section. With no
    ''' such ancestor, only the parallel-cable reset applies.
    ''' </summary>
    Private Sub _section_busbar_pasted(section As ElectricalOMCommon.db, old_section As ElectricalOMCommon.db)
        section.useParallelCables = False
        section.ParallelCables = 1
        Dim moving_bts As ElectricalOMCommon.db = TryCast(section.Parent, ElectricalOMCommon.db)
        While (moving_bts IsNot Nothing AndAlso moving_bts.BusBarTrunkingSystem = False)
            moving_bts = TryCast(moving_bts.Parent, ElectricalOMCommon.db)
        End While
        If moving_bts IsNot Nothing Then
            old_section._bts_undo_bts = moving_bts
            old_section._bts_undo_section = section
            section._bts_undo_bts = moving_bts
            section._bts_undo_section = old_section
            section.FixSections = section
        End If
    End Sub

    ''' <summary>
    ''' For a db, conversion needs a connected board that passes _refused_for_ties and a
    ''' confirmation, then calls ConvertBoardType. For an element, after confirmation, it calls
    ''' MakeFloatingLoadFromNormalLoad. Any other selection, including none, gets an error message.
    ''' </summary>
    Private Sub ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ΜετατροπήΣεΠίνακαΔιανομήςToolStripMenuItem.Click
        If TypeOf TreeView1.SelectedNode Is ElectricalOMCommon.db Then
            Dim board As ElectricalOMCommon.db = DirectCast(TreeView1.SelectedNode, db)
            Try
                ' If reading Orphaned throws, the exception is ignored and conversion continues to
                ' the tie check.
                If board.Tag.Orphaned Then
                    MessageBox.Show("The circuit must be connected to proceed", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
                    Exit Sub
                End If
            Catch ex As Exception
            End Try
            If _refused_for_ties(board, "converted to a distribution board", False) Then Exit Sub
            If MessageBox.Show("Please confirm conversion", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.OK Then
                ConvertBoardType(board)
            End If
        ElseIf TypeOf TreeView1.SelectedNode Is element Then
            Dim aux_elm As ElectricalOMCommon.element = DirectCast(TreeView1.SelectedNode, element)
            If MessageBox.Show("Please confirm conversion", "Message", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions)) = DialogResult.OK Then
                MakeFloatingLoadFromNormalLoad(aux_elm, False)
            End If
        Else
            MessageBox.Show("The action is not allowed", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

    ''' <summary>
    ''' Shows both schematic menu items and clicks SchematicToolStripItem so its own handler runs.
    ''' It then recalculates and calls is_save.
    ''' </summary>
    Private Sub ToolStripMenuItemActivateCircuit_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemActivateCircuit.Click
        If SchematicToolStripItem IsNot Nothing Then
            ΣχηματικόToolStripMenuItem.Visible = True
            SchematicToolStripItem.Visible = True
            SchematicToolStripItem.PerformClick()
            updatecalcs(False)
            is_save()
        End If
    End Sub

    ''' <summary>
    ''' Moves the selection one level up. At a root node, or with nothing selected, nothing happens.
    ''' </summary>
    Private Sub ToolStripButtonUpstream_Click(sender As Object, e As EventArgs) Handles ToolStripButtonUpstream.Click
        If TreeView1.SelectedNode IsNot Nothing AndAlso TreeView1.SelectedNode.Parent IsNot Nothing Then
            TreeView1.SelectedNode = TreeView1.SelectedNode.Parent
        End If
    End Sub

    ''' <summary>
    ''' Needs at least two pages. The dialog is filled in the current order, with the current page
    ''' preselected.
    ''' </summary>
    Private Sub ToolStripButtonReorderPages_Click(sender As Object, e As EventArgs) Handles ToolStripButtonReorderPages.Click
        Dim reorderPages_ As New ReorderPages()
        If LayersComboBox.Items.Count > 1 Then
            For Each ly As PelmeRa.LayersItem In LayersComboBox.Items
                reorderPages_.ListBox1.Items.Add(ly)
            Next
            reorderPages_.ListBox1.SelectedItem = LayersComboBox.SelectedItem
            If reorderPages_.ShowDialog() = DialogResult.OK Then
                Dim idx_undo As Integer = BeginUndo("Pages reorder", False, False)
                Dim reselect As PelmeRa.LayersItem = LayersComboBox.SelectedItem
                ' _self_selection stays set while the combo box is cleared and refilled and
                ' ReorderPages runs. ReorderPages therefore sees the combo box already in the new
                ' order. The previous page is reselected only after the flag is cleared.
                Me.__schematics_control._ptr_root._self_selection = True
                LayersComboBox.Items.Clear()
                For Each ly As PelmeRa.LayersItem In reorderPages_.ListBox1.Items
                    LayersComboBox.Items.Add(ly)
                Next
                Me._schematics_control._ptr_root.ReorderPages()
                Me.__schematics_control._ptr_root._self_selection = False
                LayersComboBox.SelectedItem = reselect
                ' The undo step covers the whole reorder, closing before is_save.
                EndUndo(idx_undo)
                is_save()
            End If
        Else
            MessageBox.Show("No pages to reorder", "Message", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
        End If
    End Sub

End Class
