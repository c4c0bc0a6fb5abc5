Imports DevExpress.XtraBars
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.Primitives
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner


    Private Sub _redraw_conductors_not_starting_on_their_board(node As Tree.TreeNode, depth As Integer)
        ' Re-draws the conductors TERMINATING on `node`'s board from their source when the source
        ' is NOT another arrangement section of that board (feeder / destination-level coupling). Needed
        ' when such a board is moved: the conductor's shape (end key-point) can stay unchanged while
        ' its attach direction differs, so automatic modification detection misses it and the
        ' conductor is never re-drawn with its new direction.
        If node Is Nothing OrElse depth > 20 OrElse (node.TreeView Is Nothing AndAlso _live_node_of(node).TreeView Is Nothing) Then Return
        ' Any exception ends the walk of this level and its remaining siblings without notice.
        Try
            ' Children are taken from the live node, so a board merged into its arrangement is
            ' handled through its head board's node.
            Dim live_node As Tree.TreeNode = _live_node_of(node)
            Dim board As CircuitOM = TryCast(live_node.ExtendedTag, CircuitOM)
            If board Is Nothing Then Return
            ' the box may not be resolvable while a board is being moved -> guard the access
            Dim board_box As MiviTro.Geometry.Box = Nothing
            ' When the box can't be read it stays Nothing, which skips the start-point test for
            ' every child. The recursion further down still runs.
            Try : board_box = board.BoundingBox : Catch : End Try
            For Each child As Tree.TreeNode In live_node.Nodes
                If _is_positioned_circuit(child) Then
                    Dim circuit As CircuitOM = TryCast(child.ExtendedTag, CircuitOM)
                    If circuit IsNot Nothing Then
                        ' Only children drawn on the board's own layer are tested against its box.
                        If board_box IsNot Nothing AndAlso Not board_box.IsEmpty AndAlso circuit.Layer Is board.Layer Then
                            Dim points = RootContainer._incoming_conductor_points(circuit, board)
                            If points IsNot Nothing AndAlso points.Count > 0 Then
                                ' The incoming conductor starts at points(0) and must fall inside
                                ' the board's box widened by 2 on every side. With Min.x = 100 and
                                ' Max.x = 200, a start at x = 98 to 202 counts as on the board; x
                                ' = 97 triggers the re-page or re-draw.
                                Dim start_point = points(0)
                                ' incoming conductor does not start on the supply board
                                If Not (start_point.x >= board_box.Min.x - 2 AndAlso start_point.x <= board_box.Max.x + 2 AndAlso
                                        start_point.y >= board_box.Min.y - 2 AndAlso start_point.y <= board_box.Max.y + 2) Then
                                    ' an untethered switchboard -> push it to its proper page
                                    Dim lay As LayoutOM = TryCast(circuit, LayoutOM)
                                    Dim swb As SwitchBoardOM = TryCast(circuit, SwitchBoardOM)
                                    ' An untethered switchboard is re-paged instead of having its
                                    ' conductor re-drawn.
                                    If lay IsNot Nothing AndAlso lay.Untethered AndAlso swb IsNot Nothing Then
                                        swb._HandlePage(False)
                                    Else
                                        circuit.RaiseDrawConductor()
                                        points = RootContainer._incoming_conductor_points(circuit, board) 'test for if disconnected, need to re-draw the conductor
                                    End If
                                End If
                            End If
                        End If
                        ' Descends into every circuit child whether or not it was re-drawn. Depth
                        ' + 1 keeps the walk within the 20-level guard at the top.
                        _redraw_conductors_not_starting_on_their_board(child, depth + 1)
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Returns 0 when the circuit has no incoming conductor points from `supply`.
    ''' </summary>
    Private Function _conductor_point_count(circuit As CircuitOM, supply As CircuitOM) As Integer
        Dim points = RootContainer._incoming_conductor_points(circuit, supply)
        If points IsNot Nothing Then Return points.Count
        Return 0
    End Function
    ''' <summary>
    ''' Depth-first over the whole subtree. Contains keeps each board listed once.
    ''' </summary>
    Private Sub _collect_copied_couplings(node As ElectricalOMCommon.Tree.TreeNode, boards As List(Of db))
        Dim board As db = TryCast(node, db)
        If board IsNot Nothing AndAlso board._copied_coupled_sections IsNot Nothing AndAlso Not boards.Contains(board) Then boards.Add(board)
        For Each child As Tree.TreeNode In node.Nodes
            _collect_copied_couplings(child, boards)
        Next
    End Sub
    ''' <summary>
    ''' The node must not be Nothing: its tag is read before the Try.
    ''' </summary>
    Private Function _live_node_of(node As ElectricalOMCommon.Tree.TreeNode) As ElectricalOMCommon.Tree.TreeNode
        ' When a board was merged into its own arrangement its node is gone from the tree (maybe hidden) and
        ' can no longer take children. The arrangement re-adopts the current active switchboard as its head,
        ' so a node is represented (in the tree) by the current head board's node. Continue any work meant for
        ' a lost node on that head board's node.
        Dim board As SwitchBoardOM = TryCast(node.ExtendedTag, SwitchBoardOM)
        ' Nodes that don't hold a switchboard are their own live node.
        If board Is Nothing Then Return node
        Try
            Dim head As SwitchBoardOM = board.ActiveSwitchboard
            If head Is Nothing Then Return node
            Dim head_node = head.TreeNode
            ' The node stays its own live node when the head has no tree node or is this very
            ' node.
            If head_node Is Nothing OrElse head_node Is node Then Return node
            Return head_node
        Catch ex As Exception
            Return node
        End Try
    End Function
    Private Sub _put_section_supply_in_tree(installed_node As Tree.TreeNode)
        ' Re-install the supply of a node that is out of the tree
        If installed_node Is Nothing Then Return
        Dim node As ElectricalOMCommon.Tree.TreeNode = installed_node
        If node.TreeView Is Nothing Then
            Dim sup As ElectricalOMCommon.supply = TryCast(TryCast(node, ElectricalOMCommon.Tree.TreeNode).Parent, ElectricalOMCommon.supply)
            ' Only a detached supply is added back, as a root node of TreeView1.
            If sup IsNot Nothing AndAlso sup.TreeView Is Nothing Then
                TreeView1.Nodes.AddWithCircuit(sup)
            End If
        End If
    End Sub
    Private Function _coupling_consistent(board As SwitchBoardOM) As Boolean
        ' True when the board's coupled arrangement resolves locally to its central board ->
        ' safe for an untether re-link to snapshot the coupling.
        If board Is Nothing Then Return False
        Try
            Dim cs As SwitchBoardOM = board._obtain_central_switchboard()
            Return cs IsNot Nothing AndAlso cs._is_central
        Catch ex As Exception
            ' A failure counts as inconsistent.
            Return False
        End Try
    End Function
    Private Sub _put_supply_switchboard_in_tree(board As SwitchBoardOM, supply As CircuitOM, supplying_node As db)
        ' Re-install the copied supply's switchboard in the tree under the paste's (live) supplying node.
        ' Only done when the board's switchboard actually exists and is out of the tree; aborts when the
        ' switchboard was dropped.
        Try
            If board Is Nothing OrElse supply Is Nothing OrElse supplying_node Is Nothing Then Return
            ' Supplies and Switchboards are parallel by index. Only the first way fed by `supply`
            ' is handled: every path after a match returns or exits.
            For i As Integer = 0 To CInt(board.Supplies.Length - 1)
                If board.Supplies(i) IsNot supply Then Continue For
                ' no switchboard for this way -> nothing to install
                If board.Switchboards Is Nothing OrElse i >= board.Switchboards.Length Then Return
                Dim supply_switchboard As PelmeRa.Primitives.CircuitOM = board.Switchboards(i)
                If supply_switchboard Is Nothing Then Return
                Dim node As Tree.TreeNode = supply_switchboard.TreeNode
                If node Is Nothing OrElse node.TreeView IsNot Nothing Then Return ' not copied / already handled
                ' the supplying node may have changed meanwhile (re-acquired into an arrangement) -> use its live node
                Dim live_supplying As ElectricalOMCommon.Tree.TreeNode = _live_node_of(supplying_node)
                ' The tag's circuit add/remove handler is suppressed while the node is moved under
                ' it. The Finally clears the flag even when Add throws, and only when it was set
                ' here.
                Dim suppressed As Boolean = False
                Try
                    If live_supplying.Tag IsNot Nothing Then
                        live_supplying.Tag._disable_circuit_add_remove_handler = True
                        suppressed = True
                    End If
                    live_supplying.Nodes.Add(node)
                Finally
                    If suppressed Then live_supplying.Tag._disable_circuit_add_remove_handler = False
                End Try
                Exit For
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub _untether_coupled_arrangement_as_copied(pasted As Tree.TreeNode, sections As List(Of main.PastedCoupledSection))
        ' A coupled arrangement copied as regularly untethered cannot stay coupled in the copy: stand every
        ' pasted board of the arrangement untethered and lift the coupling.
        Try
            Dim pasted_head As db = TryCast(_live_node_of(pasted), db)
            Dim pasted_section As db = TryCast(pasted, db)
            If pasted_head Is Nothing OrElse pasted_section Is Nothing Then Return
            Dim head As SwitchBoardOM = TryCast(TryCast(pasted_head.ExtendedTag, CircuitOM), SwitchBoardOM)
            ' Only a coupled head is handled.
            If head Is Nothing OrElse Not head.IsCoupled() Then Return
            ' board nodes of the pasted arrangement: its head + every pasted section's board
            Dim arrangement_nodes As New List(Of Tree.TreeNode) From {pasted_head}
            For Each pair In sections
                ' A section may have been merged too, so its live node stands for it.
                arrangement_nodes.Add(_live_node_of(pair.Record.Section))
            Next
            ' copied as regularly untethered = any pasted board (or the pasted head root) carries the copied flag
            Dim regularly_untethered As Boolean = (pasted_section._copied_untethered OrElse pasted_head._copied_untethered)
            For Each arrangement_node As Tree.TreeNode In arrangement_nodes
                Dim n As db = TryCast(arrangement_node, db)
                If n IsNot Nothing AndAlso n._copied_untethered Then regularly_untethered = True
            Next
            For Each pair In sections
                Dim pasted_supply As db = pair.Record.Section
                If pasted_supply IsNot Nothing AndAlso pasted_supply._copied_untethered Then regularly_untethered = True
            Next
            If Not regularly_untethered Then Return
            ' stand every pasted arrangement board untethered (head + each pasted section's board)
            For Each n As Tree.TreeNode In arrangement_nodes
                Dim sb As SwitchBoardOM = TryCast(TryCast(n, Tree.TreeNode)?.ExtendedTag, SwitchBoardOM)
                ' False keeps each board from being re-paged on its own. The coupling is lifted
                ' once, afterwards, on the active board. A node with empty text gets a generic
                ' label.
                If sb IsNot Nothing Then _stand_untethered(sb, If(n.Text = "", "a board of the arrangement", n.Text), False)
            Next
            ' lift the coupling
            Dim active_board As SwitchBoardOM = If(head.ActiveSwitchboard, head)
            active_board._handle_untether_internal()
        Catch ex As Exception
        End Try
    End Sub
    Private Function _pasted_from_a_template(pasted As Tree.TreeNode) As Boolean
        Try
            ' template membership travels with the copy it was copied FROM (the live originator link is
            ' lost once all its copies are removed) -> follow the originator chain
            Dim from_db As db = TryCast(pasted, db)
            Dim hops As Integer = 0
            ' Capped at 50 hops so a cyclic _copied_from_node chain cannot loop forever.
            While from_db IsNot Nothing AndAlso hops < 50
                If from_db._from_a_template Then Return True
                from_db = from_db._copied_from_node
                hops += 1
            End While
            ' fallback: main's current paste reference
            If Functions._MainForm Is Nothing OrElse Functions._MainForm.paste Is Nothing Then Return False
            ' Only the first element of the current paste is consulted.
            Dim paste0 As db = TryCast(Functions._MainForm.paste(0), db)
            Return paste0 IsNot Nothing AndAlso paste0._from_a_template
        Catch ex As Exception
            Return False
        End Try
    End Function
    Private Sub _take_off_conductors_not_drawn_as_copied(label As String)
        ' Circuits recorded in _no_conductor_as_copied must carry no conductor in the copy. Once every
        ' sibling finished cloning, the clone graph is final: those that still draw a conductor in the
        ' cloned document have their conductors removed again.
        If _no_conductor_as_copied Is Nothing Then Return
        Dim reduced As Integer = 0
        For Each circuit In _no_conductor_as_copied
            Try
                ' Circuits that no longer draw a conductor are left alone. A failure on one
                ' circuit does not stop the rest. The set is not cleared, so a repeated call only
                ' touches circuits that still draw.
                If circuit Is Nothing OrElse Not _draws_a_conductor(circuit) Then Continue For
                circuit.RemoveConductors()
                reduced += 1
            Catch ex As Exception
                'ignore
            End Try
        Next
    End Sub
    Private Function _has_any_conductor_points(circuit As CircuitOM) As Boolean
        ' true when the circuit has an internal conductor carrying points
        Try
            If circuit Is Nothing OrElse circuit.ConductorArray Is Nothing Then Return False
            For Each cd In circuit.ConductorArray
                If cd Is Nothing OrElse cd.Internal Is Nothing Then Continue For
                Dim poly As PolyOM = TryCast(cd.Internal, PolyOM)
                If poly Is Nothing Then Continue For
                Dim vs = poly.Vertexes()
                If vs IsNot Nothing AndAlso vs.Count > 0 Then Return True
            Next
            Return False
        Catch ex As Exception
            ' On failure the circuit is assumed to carry points.
            Return True
        End Try
    End Function
    Private Function _draws_a_conductor(circuit As CircuitOM) As Boolean
        ' True when the circuit still holds an attached (not deleted) internal VDF conductor
        ' in the entities of its clone document.
        Try
            If circuit Is Nothing OrElse circuit.ConductorArray Is Nothing OrElse circuit.Document Is Nothing Then Return False
            For Each cd In circuit.ConductorArray
                If cd Is Nothing OrElse cd.Internal Is Nothing Then Continue For
                Dim f As MiviTro.Professional.vdPrimaries.vdFigure = TryCast(cd.Internal, MiviTro.Professional.vdPrimaries.vdFigure)
                If f Is Nothing OrElse f.Deleted Then Continue For
                ' A figure counts only when it is found among the model entities or the active
                ' layout entities. A figure missing from both is ignored even when it is not
                ' Deleted.
                If circuit.Document.Model.Entities.FindItem(f) OrElse circuit.Document.ActiveLayOut.Entities.FindItem(f) Then Return True
            Next
            Return False
        Catch ex As Exception
            ' On failure the circuit is assumed to still draw, so
            ' _take_off_conductors_not_drawn_as_copied goes on to remove its conductors.
            Return True
        End Try
    End Function
    Private Sub _keep_modes_to_restore(sources As Dictionary(Of CircuitOM, CircuitOM))
        ' Remember the extension board -> source link so the source's mode is put back on the
        ' extension board once the full clone has been made.
        If sources Is Nothing Then Return
        ' Created on first use. Repeated calls accumulate, and a later source replaces an earlier
        ' one for the same extension board.
        If _extension_boards_as_copied Is Nothing Then _extension_boards_as_copied = New Dictionary(Of CircuitOM, CircuitOM)
        For Each kvp In sources
            If kvp.Key IsNot Nothing AndAlso kvp.Value IsNot Nothing AndAlso TypeOf kvp.Key Is ExtensionBoardOM Then
                _extension_boards_as_copied(kvp.Key) = kvp.Value
            End If
        Next
    End Sub
    Private Sub _restore_extension_boards_as_copied()
        'restore the mode of the extension boards once the full clone has been made
        If _extension_boards_as_copied Is Nothing Then Return
        For Each kvp In _extension_boards_as_copied
            Try
                Dim exbo As CircuitOM = kvp.Key
                Dim source As CircuitOM = kvp.Value
                If exbo Is Nothing OrElse source Is Nothing Then Continue For
                ' Nothing is changed when the copy already has its source's mode.
                If exbo.IsManualMode = source.IsManualMode Then Continue For
                Dim v As MiviTro.Geometry.gPoint = exbo.Origin
                exbo.IsManualMode = source.IsManualMode
                ' Only a return to automatic mode lays the copy out again in its group and
                ' re-draws its conductor. A switch to manual changes the flag only.
                If Not source.IsManualMode Then
                    Dim lay As LayoutOM = exbo.Group
                    If lay IsNot Nothing Then lay._SendForLayout(exbo)
                    exbo.RaiseDrawConductor()
                End If
            Catch ex As Exception
            End Try
        Next
        ' Cleared after one pass, so modes are restored once per recorded batch.
        _extension_boards_as_copied = Nothing
    End Sub
    Private Sub _stand_untethered(board As SwitchBoardOM, label As String, Optional stand_at_its_supply As Boolean = True)
        ' Makes an arrangement untethered (independent, coupling released, its sections put back at their
        ' own pages) BEFORE an internal copy/paste, so the untethered state is kept in the transition clone.
        ' The board is handled first, then its active switchboard, until one of them stands untethered.
        If board Is Nothing Then Return
        ' Falls back to the board itself when it has no active switchboard.
        Dim active_board As SwitchBoardOM = If(board.ActiveSwitchboard, board)
        For Each target In {CType(board, CircuitOM), CType(active_board, CircuitOM)}
            Dim lay As LayoutOM = TryCast(target, LayoutOM)
            ' Targets that are not layouts, or are orphaned, are skipped.
            If target Is Nothing OrElse lay Is Nothing OrElse lay.Orphaned Then Continue For
            ' Stops at the first target that already stands untethered.
            If lay.Untethered Then Exit For
            Dim circuit As CircuitOM = TryCast(target, CircuitOM)
            circuit.IsManualMode = True
            RootContainer._make_conductors_non_manualmode(circuit)
            lay.Untethered = True
            If lay.Untethered Then Exit For
        Next
        ' Runs on the active board even when the loop found a target already untethered.
        If stand_at_its_supply Then active_board._handle_untether_internal()
    End Sub
    Private Sub _page_section_at_supply(board As SwitchBoardOM, supply As CircuitOM)
        ' An untethered board must stand at its own supply (same as the untether re-link). Page the
        ' section of its way that is supplied by `supply` at `supply`: the way's own switchboard when
        ' `supply` holds it, otherwise the board itself.
        Try
            ' Only an untethered board is paged at its supply.
            If board Is Nothing OrElse supply Is Nothing OrElse Not board.Untethered Then Return
            Dim head As LayoutOM = TryCast(supply, LayoutOM)
            If head Is Nothing Then Return
            For i As Integer = 0 To CInt(board.Supplies.Length - 1)
                If board.Supplies(i) IsNot supply Then Continue For
                Dim ways_board As CircuitOM = Nothing
                If board.Switchboards IsNot Nothing AndAlso i < board.Switchboards.Length Then ways_board = board.Switchboards(i)
                Dim target As CircuitOM = Nothing
                ' Prefers the way's own switchboard when `supply` holds it, then the board itself.
                ' When `supply` holds neither, nothing is paged.
                Dim ihead As Integer = _index_in(head, ways_board)
                Dim iboard As Integer = _index_in(head, board)
                If ihead >= 0 Then target = ways_board
                If target Is Nothing AndAlso iboard >= 0 Then target = board
                If target Is Nothing Then Exit For
                head._PageCircuitInternal(target)
                Exit For
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub _let_go_of_hidden_supplies_not_fed_from(section_node As Tree.TreeNode)
        ' A board copied along with its coupled arrangement can contain a HIDDEN supply whose way's switchboard
        ' is not the active switchboard. When that switchboard is only related to the supply as a feeder (held
        ' by it or riding under its node), let go of it: take it out of the tree/supply, remove its figure,
        ' the board's conductors for that supply and the supply's empty node.
        Try
            Dim board As SwitchBoardOM = TryCast(TryCast(section_node, Tree.TreeNode)?.ExtendedTag, SwitchBoardOM)
            If board Is Nothing OrElse board.Supplies Is Nothing OrElse board.Switchboards Is Nothing Then Return
            Dim active_board As SwitchBoardOM = If(board.ActiveSwitchboard, board)
            ' Math.Min bounds the loop by the shorter of the two parallel arrays.
            For i As Integer = 0 To CInt(Math.Min(board.Supplies.Length, board.Switchboards.Length) - 1)
                Dim supply As SingleSourceOM = TryCast(board.Supplies(i), SingleSourceOM)
                If supply Is Nothing Then Continue For
                Dim supply_node As VDFTypes.PowerSource = TryCast(supply.Internal, VDFTypes.PowerSource)
                ' Only invisible supplies are considered.
                If supply_node Is Nothing OrElse supply_node.visibility <> MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then Continue For
                Dim ways_board As SwitchBoardOM = TryCast(board.Switchboards(i), SwitchBoardOM)
                ' The active switchboard is never let go.
                If ways_board Is Nothing OrElse ways_board Is active_board Then Continue For
                ' only a switchboard related to the supply as a feeder is superfluous
                Dim lay As LayoutOM = TryCast(supply, LayoutOM)
                Dim feeder As CircuitOM = ways_board
                Dim coupled_as_feeder As Boolean = _index_in(lay, feeder) >= 0
                Dim supply_node_db As Tree.TreeNode = supply.TreeNode
                Dim rides_in_arrangement As Boolean = feeder.TreeNode IsNot Nothing AndAlso supply_node_db IsNot Nothing AndAlso feeder.TreeNode.Parent Is supply_node_db
                ' A switchboard related to the supply neither as a held circuit nor as a child of
                ' its node is kept.
                If Not (coupled_as_feeder OrElse rides_in_arrangement) Then Continue For
                ' take the feeder out of the tree/arrangement and remove its supply for good
                If rides_in_arrangement Then TreeView1.RaiseNeedsRemoval(feeder.TreeNode)
                ' The removal from the supply's layout is followed by AfterModification.
                If coupled_as_feeder Then lay.Remove(feeder, False, False) : lay.AfterModification()
                ways_board._RemoveFigure()
                board.RemoveConductorsForSupply(supply)
                ' The supply's node is removed only when it has no children left and is a root
                ' node of TreeView1.
                If supply_node_db IsNot Nothing AndAlso supply_node_db.Nodes.Count = 0 AndAlso TreeView1.Nodes.Contains(supply_node_db) Then TreeView1.Nodes.RemoveWithCircuit(supply_node_db)
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Function _index_in(board As LayoutOM, circuit As CircuitOM) As Integer
        ' index of the circuit in the board, -1 when missing or not resolvable
        If board Is Nothing OrElse circuit Is Nothing Then Return -1
        Try
            Return board._index_of(circuit)
        Catch ex As Exception
            Return -1
        End Try
    End Function
    Private Sub _record_hidden_supply_of(section_copy As db, board As SwitchBoardOM)
        ' Record on the section's copy the way of the board that is fed from a HIDDEN supply
        If section_copy Is Nothing OrElse board Is Nothing Then Return
        Try
            For i As Integer = 0 To CInt(board.Supplies.Length - 1)
                Dim supply_pn As CircuitOM = board.Supplies(i)
                If supply_pn IsNot Nothing AndAlso TypeOf supply_pn.Internal Is VDFTypes.PowerSource AndAlso
                CType(supply_pn.Internal, VDFTypes.PowerSource).visibility = MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible Then
                    ' Stores the board's SuppliesIndexes entry for the way, not the array
                    ' position. Only the first hidden supply is recorded.
                    section_copy._copied_hidden_supply_way = board.SuppliesIndexes(i)
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    Private Sub _record_supply_link_of(section_copy As db, board As SwitchBoardOM)
        ' The section's feeder is a regular feeding circuit -> re-link the replica to the
        ' live counterpart so the feeding rule still applies (own conductor, taken off when disconnected)
        If section_copy Is Nothing OrElse board Is Nothing Then Return
        Try
            For i As Integer = 0 To CInt(board.Supplies.Length - 1)
                Dim supply_pn As CircuitOM = board.Supplies(i)
                ' Single-source supplies and supplies without a db tree node are skipped. The
                ' first remaining supply is recorded and the method returns.
                If supply_pn Is Nothing OrElse TypeOf supply_pn Is SingleSourceOM Then Continue For
                Dim supply_node As db = TryCast(supply_pn.TreeNode, db)
                If supply_node Is Nothing Then Continue For
                section_copy._copied_supply_from = supply_node
                section_copy._copied_supply_index = board.SuppliesIndexes(i)
                ' mirror the conductor of the board's way supplied by this supply to the replica
                Dim active_sb As SwitchBoardOM = If(board.ActiveSwitchboard, board)
                ' A failed mirror does not stop the active flag from being recorded.
                Try
                    ' The conductor is mirrored only when this supply feeds the board or its
                    ' active switchboard.
                    If active_sb.ActiveSupply Is supply_pn OrElse board.ActiveSupply Is supply_pn Then
                        If board.Switchboards IsNot Nothing AndAlso i < board.Switchboards.Length AndAlso board.Switchboards(i) IsNot Nothing Then
                            Dim way_node As element = TryCast(board.Switchboards(i).TreeNode, element)
                            ' A node is never mirrored onto itself.
                            If way_node IsNot Nothing AndAlso way_node IsNot section_copy Then
                                Dim hidden_in_schematics = section_copy.HideConductor
                                section_copy._mirror_conductor(way_node, False, True, True)
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                ' whether the board is currently fed from this supply
                Dim current = active_sb
                ' Active when either the board or its active switchboard is fed from this supply.
                section_copy._copied_supply_active = current.ActiveSupply Is supply_pn OrElse board.ActiveSupply Is supply_pn
                Dim activenode As Tree.TreeNode = board.TreeNode
                Return
            Next
        Catch ex As Exception
        End Try
    End Sub
End Class
