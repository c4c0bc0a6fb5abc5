' Restores the state of switchboards and coupled sections after a paste: it couples pasted
' sections to their boards, re-attaches layout managers, lays out turned or template-pasted
' circuits, and opens or closes couplers. To re-apply the source's placement it finds the node to
' read circuits from through the _copied_from_node chain, then records each circuit's position,
' conductor points, paged state and sources from that node. _restore_board_pasted_onto_a_supply
' records this data first, then forces manual mode, then restores the positions. For coupled
' pastes it keeps the recorded data in _pasted_board_conductors, which
' _realign_pasted_board_conductors uses later. Shared fields include
' _pasted_boards_kept_as_copied, _no_conductor_as_copied and _pasting_a_template, and most steps
' swallow their exceptions so a paste continues past a failing item.
Imports DevExpress.XtraEditors
Imports ExpandableGridView
Imports ElectricalOMCommon
Imports ElectricalOMCommon.db
Imports PelmeRa
Imports PelmeRa.Primitives
Imports JalnoRix
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports DevExpress.Utils
Imports ElectricalOMCommon.Undo
Imports MiviTro.Professional.vdObjects
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports Newtonsoft.Json
Imports System.Text.RegularExpressions
Imports ElectricalOMCommon.Chain.ChainElement
Imports DevExpress.XtraSpreadsheet.Commands
Imports GARVAVIKConnectionCore
Imports System.ComponentModel.Design.ObjectSelectorEditor

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements Undo.IUndoRedo, Undo.IUndoHistoryOwner

#Region "paste"

#Region "boards kept (making a sub-collection)"
    '/////////////////////////////////////////////
    '/////////////////////////////////////////////

    '/////////////////////////////////////////////
    '/////////////////////////////////////////////
#End Region


#Region "section coupled on its own supply"
    '/////////////////////////////////////////////
    '/////////////////////////////////////////////
    Private Sub _couple_section_on_its_own_supply(board As SwitchBoardOM, recorded As CopiedCoupledSection)
        ' Only sections that recorded a copied supply are coupled; any other record leaves both
        ' the board and the section unchanged.
        If recorded.Section._copied_supply_from IsNot Nothing Then
            ' ExtendedTag of the recorded section node holds its switchboard; if that is not a
            ' SwitchBoardOM, nothing at all is done.
            Dim section = TryCast(recorded.Section.ExtendedTag, SwitchBoardOM)
            If section IsNot Nothing Then
                ' A non-negative hidden supply way means a hidden source supply is still pending;
                ' it is reset to -1 before the install so a later call cannot install it again,
                ' even when the install throws and the exception is swallowed.
                If recorded.Section._copied_hidden_supply_way >= 0 Then
                    Dim _h_supply_way = recorded.Section._copied_hidden_supply_way
                    recorded.Section._copied_hidden_supply_way = -1
                    Try
                        _schematics_control._ptr_root._install_hidden_source_supply(section, _h_supply_way)
                    Catch ex As Exception

                    End Try
                End If
                ' The copied supplies are installed before the two switchboards are joined below.
                _install_copied_supplies(recorded.Section)
                'next bit to couple the board with its section
                'do not place the next overflown drawings
                Dim skip_raise_draw_conductor As Boolean = ElectricalOMCommon.Functions.SkipRaiseDrawConductor
                ElectricalOMCommon.Functions.SkipRaiseDrawConductor = True

                ' Root layout and the after-layout handlers of both switchboards are suspended;
                ' each Disable call returns a token that must be handed back to the matching
                ' Enable call in the Finally block.
                Dim disabled_layout = _schematics_control._ptr_root.DisableLayout()

                Dim section_layout As LayoutOM = section
                Dim board_layout As LayoutOM = board
                Dim section_layout_handler As Guid = Guid.Empty
                Dim board_layout_handler As Guid = Guid.Empty
                If section_layout IsNot Nothing Then
                    section_layout_handler = section_layout.DisableLayoutHandlerAfter()
                End If
                If board_layout IsNot Nothing Then
                    board_layout_handler = board_layout.DisableLayoutHandlerAfter()
                End If

                Try
                    ' InstallRight picks which switchboard gets the other as its next one: True
                    ' installs the section after the board, False installs the board after the
                    ' section.
                    If recorded.InstallRight Then
                        board._install_next_switchboard(section)
                    Else
                        section._install_next_switchboard(board)
                    End If
                Finally
                    ' Runs even when the install throws: the board handler is re-enabled first,
                    ' then the section handler, then root layout, and last the conductor-draw
                    ' flag.
                    If board_layout IsNot Nothing Then
                        board_layout.EnableLayoutHandlerAfter(board_layout_handler)
                    End If
                    If section_layout IsNot Nothing Then
                        section_layout.EnableLayoutHandlerAfter(section_layout_handler)
                    End If
                    _schematics_control._ptr_root.EnableLayout(disabled_layout)
                    ElectricalOMCommon.Functions.SkipRaiseDrawConductor = skip_raise_draw_conductor
                End Try

            End If
        End If
    End Sub

    '/////////////////////////////////////////////
#End Region

#Region "layout managers"

    ''' <summary>
    ''' Reads the layout manager, way and supply recorded on a copied db node and re-attaches the
    ''' section's board to the live node of that manager.
    ''' </summary>
    Private Sub _restore_layout_manager_of_section(section As Tree.TreeNode)
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        Dim ss = TryCast(section, db)
        ' A node that is not a db, or has no recorded manager, is skipped by the null-conditional
        ' check.
        If ss?._copied_layout_manager_from IsNot Nothing Then
            Dim layout_manager As db = ss._copied_layout_manager_from
            Dim way As Integer = ss._copied_layout_manager_way
            Dim supply As Integer = ss._copied_layout_manager_supply
            ' The record is cleared before the attempt, so a failed or skipped attempt is not
            ' repeated on a later call.
            ss._copied_layout_manager_from = Nothing
            Try
                Dim board = TryCast(section.ExtendedTag, SwitchBoardOM)
                Dim manager = TryCast(_live_node_of(layout_manager).ExtendedTag, GroupOM)
                ' A negative way or supply counts as not recorded; any missing piece ends the
                ' method without a change.
                If board Is Nothing OrElse
               manager Is Nothing OrElse
               way < 0 OrElse
               supply < 0 Then
                    Return
                End If
                ' This is a reference comparison, so the board is only re-attached when its
                ' current manager is a different object.
                If board.LayoutManager Is manager Then
                    'already set
                    Return
                End If
                board._change_layout_manager(manager, way, supply)
            Catch ex As Exception

            End Try
        End If

        '/////////////////////////////////////////////
    End Sub

#End Region

#Region "pasted as a template"

    ''' <summary>
    ''' Switches each pasted board out of manual mode, realigns it with its group's orientation when
    ''' turned, and hands it to the group for layout before its conductor is redrawn. ToList
    ''' iterates a snapshot, so changes to the source collection during the loop do not break the
    ''' enumeration.
    ''' </summary>
    Private Sub _make_paged_boards_automatic(boards As IEnumerable(Of CircuitOM), label As String, Optional turned As Boolean = False)
        If boards IsNot Nothing Then
            For Each pasted_board In boards.ToList
                Try
                    '####################
                    Dim board = pasted_board
                    Dim parent = board?.Group
                    ' A board without a group is skipped entirely and stays in its current mode.
                    If board Is Nothing OrElse parent Is Nothing Then Continue For
                    Dim node As Tree.TreeNode = board.TreeNode

                    Dim board_origin = board.Origin
                    board.IsManualMode = False
                    '####################
                    'check for conductor
                    Dim group As LayoutOM = board.Group


                    ' Orientation is realigned only for turned pastes; LayoutOrientation is
                    ' compared by reference against the group's.
                    If turned AndAlso node IsNot Nothing Then
                        'turned
                        'Because the board/section was turned around rearrange the grouping has the
                        'board and its section to be of the same orientation or not? if they are then do nothing, if they are
                        'different let's make them same.


                        Dim board_layout = TryCast(board, LayoutOM)

                        ' A board that is not a LayoutOM skips the orientation step but its
                        ' circuits are still laid out afresh.
                        If group IsNot Nothing AndAlso
                      board_layout IsNot Nothing AndAlso
                      board_layout.LayoutOrientation IsNot group.LayoutOrientation Then
                            'same
                            group._make_orientation_same(board, False, False)
                        End If

                        _lay_out_circuits_afresh(node)
                    End If

                    '####################
                    If group IsNot Nothing Then
                        ' The group lays out the board after it has been switched to automatic
                        ' mode, and only then is its conductor redrawn; an exception for one board
                        ' is swallowed so the rest are still processed.
                        group._SendForLayout(board)
                    End If
                    board.RaiseDrawConductor()
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks the _copied_from_node chain to its furthest ancestor and returns the live layout only
    ''' when its orientation differs from that ancestor's. Example: pasted -&gt; A -&gt; B gives
    ''' root B. When pasted has no ancestor, root stays Nothing and the function returns Nothing.
    ''' </summary>
    Private Function _arrangement_turned_to(pasted As Tree.TreeNode) As LayoutOM
        Try
            Dim live As LayoutOM = TryCast(_live_node_of(pasted).ExtendedTag, LayoutOM)
            Dim cur = TryCast(pasted, db)
            Dim root As db = Nothing
            ' The walk is capped at 50 steps, so a chain that loops back on itself still ends.
            For cc As Integer = 0 To 49
                If cur Is Nothing OrElse
                    cur._copied_from_node Is Nothing Then Exit For
                cur = cur._copied_from_node
                root = cur
            Next
            Dim copy As LayoutOM = If(root Is Nothing, Nothing, TryCast(root.ExtendedTag, LayoutOM))
            If live Is Nothing OrElse
                copy Is Nothing OrElse
                live.LayoutOrientation Is copy.LayoutOrientation Then
                Return Nothing
            End If
            Return live
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the live switchboard of the first pasted section that has one, walks back to the first
    ''' switchboard of its coupled set, and lets that switchboard place all of the next ones.
    ''' </summary>
    Private Sub _place_coupled_sections_again(sections As List(Of PastedCoupledSection))
        Try
            Dim board As SwitchBoardOM = Nothing
            For Each sec In sections
                board = TryCast(_live_node_of(sec.Record.Section).ExtendedTag, SwitchBoardOM)
                If board IsNot Nothing Then Exit For
            Next
            If board Is Nothing Then Return
            'Find the first board of this coupled set, then walk the whole
            Dim first As SwitchBoardOM = If(board.ActiveSwitchboard, board), prev As SwitchBoardOM
            Dim guard As New HashSet(Of Object)
            ' HashSet.Add returns False for a board already visited, so previous-switchboard links
            ' that form a cycle end the walk instead of looping forever.
            Do While guard.Add(first)
                prev = first._get_previous_switchboard()
                If prev Is Nothing Then Exit Do
                first = If(prev.ActiveSwitchboard, prev)
            Loop
            first._place_next_switchboards()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' A section counts as turned when its live layout's orientation is a different object from the
    ''' source board's; a missing live layout or source board gives False.
    ''' </summary>
    Private Function _section_is_turned(section As PastedCoupledSection) As Boolean
        Try
            Dim live = TryCast(_live_node_of(section.Record.Section).ExtendedTag, LayoutOM)
            If live Is Nothing OrElse
            section.SourceBoard Is Nothing Then Return False
            Return live.LayoutOrientation IsNot section.SourceBoard.LayoutOrientation
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Re-lays a turned pasted section. Paged circuits are set aside, untethered layouts are left
    ''' in place, and elements and floating busbars are made automatic. The section is then
    ''' reoriented and regrown, and the paged loads get their recorded points back.
    ''' </summary>
    Private Sub _lay_out_turned_section(section As PastedCoupledSection)
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        'when pasted as a template after cut it is result of the cut. When it is copy then not result of the move
        Try
            Dim pasted = _live_node_of(section.Record.Section)
            Dim _load = TryCast(pasted.ExtendedTag, LayoutOM)
            If _load Is Nothing Then Exit Sub

            ' DirectCast throws when the layout is not a CircuitOM; the Catch then ends the method
            ' silently.
            Dim board = DirectCast(_load, CircuitOM)
            Dim paged_loads As New List(Of Tree.TreeNode)
            For Each ch As Tree.TreeNode In pasted.Nodes
                Dim el = TryCast(ch, element)
                If el Is Nothing Then Continue For
                Dim circuit = TryCast(ch.Tag, CircuitOM)
                If circuit Is Nothing Then Continue For
                ' Paged circuits are tested before the untethered check, so a paged circuit is
                ' restored even when it is untethered.
                If section.Paged IsNot Nothing AndAlso section.Paged.Contains(circuit) Then
                    paged_loads.Add(ch)
                    'place automatically with conductor
                    Continue For
                ElseIf TypeOf circuit Is LayoutOM AndAlso DirectCast(circuit, LayoutOM).Untethered Then
                    Continue For
                End If
                ' Only element nodes and floating busbars are switched to automatic mode; other
                ' node types keep their current mode.
                If ch.TreeNodeType = Tree.TreeNode.enumTreeNodeType.element OrElse
                (ch.TreeNodeType = Tree.TreeNode.enumTreeNodeType.busbar AndAlso
                 el.Floating) Then
                    'this will be placed using arrangement
                    circuit.MakeAutoModeSilent()
                End If
            Next

            ' Dependents are reoriented before Regrow, preserving untethered ones.
            _load.ReorientateDependentsPreserveUntether()
            _load.Regrow()

            ' Runs after Regrow; each paged load is restored from the section's recorded
            ' positions, conductors, paged set and sources, starting from a new gPoint.
            For Each load_node In paged_loads
                ''restore conductor points
                _restore_positions_below(load_node, board, New gPoint, section.Positions, section.Conductors, section.Paged, section.Sources)
            Next
        Catch ex As Exception

        End Try

        '/////////////////////////////////////////////
    End Sub


    ''' <summary>
    ''' Does the same as _lay_out_turned_section without the paged handling: it makes elements and
    ''' floating busbars automatic, skipping untethered layouts, and then reorients and regrows the
    ''' board.
    ''' </summary>
    Private Sub _lay_out_circuits_afresh(board_node As Tree.TreeNode)
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        'when pasted as a template after cut it is result of the cut. When it is copy then not result of the move
        Try
            Dim board = TryCast(board_node.ExtendedTag, LayoutOM)
            If board Is Nothing Then Return
            Dim num_laid_out = 0
            'first; set all circuits for layout
            For Each child_node As Tree.TreeNode In board_node.Nodes
                Dim el = TryCast(child_node, element)
                Dim circuit = TryCast(child_node.Tag, CircuitOM)
                If el Is Nothing OrElse circuit Is Nothing Then Continue For
                Dim child_layout = TryCast(circuit, LayoutOM)
                If child_layout IsNot Nothing AndAlso
                    child_layout.Untethered Then Continue For
                If child_node.TreeNodeType = Tree.TreeNode.enumTreeNodeType.element OrElse
                (child_node.TreeNodeType = Tree.TreeNode.enumTreeNodeType.busbar AndAlso
                 el.Floating) Then
                    'this will be placed using arrangement
                    circuit.MakeAutoModeSilent()
                    num_laid_out += 1
                End If
            Next

            board.ReorientateDependentsPreserveUntether()
            board.Regrow()

        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "board pasted onto a supply"
    ''' <summary>
    ''' Uses the data stored by a coupled _restore_board_pasted_onto_a_supply; it does nothing when
    ''' no data is stored or when neither the pasted node nor its live node is attached to a tree
    ''' view.
    ''' </summary>
    Private Sub _realign_pasted_board_conductors()
        Dim pasted = _pasted_board_conductors
        If pasted Is Nothing OrElse
            (pasted.Node.TreeView Is Nothing AndAlso
           _live_node_of(pasted.Node).TreeView Is Nothing) Then
            Return
        End If
        _realign_section_conductors(pasted.Node, pasted.Positions, pasted.Conductors, pasted.Paged, pasted.Downstream, False)
    End Sub

    ''' <summary>
    ''' Keeps the conductor points a board had in its source when that board is pasted onto a
    ''' supply. It records them from the source, forces manual mode, and then restores them.
    ''' </summary>
    Private Sub _restore_board_pasted_onto_a_supply(pasted As Tree.TreeNode, Optional coupled As Boolean = False)
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        'if the board/section is in auto-mode and its origin changed on the supply it is on
        'then the conductor will follow the repositioning
        'keep the original conductor points
        Try
            Dim node = _live_node_of(pasted)
            ' Only a board whose live node sits directly under a supply node is handled.
            If node Is Nothing OrElse TypeOf node.Parent IsNot supply Then Return
            'the board pasted onto a supply
            Dim board = TryCast(node.ExtendedTag, CircuitOM)
            If board Is Nothing OrElse Not TypeOf board Is LayoutOM Then Return
            'we want to compare with the source board so we must go down 
            'to the topmost db(the original copy) of the template and then read the saved group
            'of the db.
            Dim _prev = TryCast(pasted, db)
            ' The walk starts one step above the pasted node and follows up to 50 further links;
            ' board_copied_from ends as the topmost ancestor reached.
            _prev = If(_prev Is Nothing, Nothing, _prev._copied_from_node)

            Dim board_copied_from As db = Nothing
            For cc As Integer = 0 To 49
                If _prev Is Nothing Then Exit For
                board_copied_from = _prev
                _prev = _prev._copied_from_node
            Next

            Dim _copied_from As LayoutOM = If(board_copied_from Is Nothing, Nothing, TryCast(board_copied_from.ExtendedTag, LayoutOM))
            If _copied_from Is Nothing Then Return
            'go on only if the board when copied was in manual mode or when its coupled we forced the manual mode
            If Not DirectCast(_copied_from, CircuitOM).IsManualMode AndAlso Not coupled Then Return
            ' A turned board keeps the layout the arrangement gives it, so no positions are
            ' restored.
            If DirectCast(board, LayoutOM).LayoutOrientation IsNot _copied_from.LayoutOrientation Then
                'it is turned; when we turned the copied sections the group manager made them turned
                'when we install the pasted arrangement we make the pasted arrangement in the same orientration
                'as the source arrangement
                Return
            End If


            Dim positions As New Dictionary(Of CircuitOM, gPoint)
            Dim conductors As New Dictionary(Of CircuitOM, List(Of gPoint))
            Dim paged As New HashSet(Of CircuitOM)
            Dim downstream As New Dictionary(Of CircuitOM, CircuitOM)
            Dim sources As New Dictionary(Of CircuitOM, CircuitOM)

            ' The positions and sources are recorded before manual mode is forced, and they are
            ' restored only afterwards.
            Me._record_section_positions(pasted, _copied_from, positions, conductors, paged, downstream)
            Me._record_sources(pasted, _copied_from, sources)

            board.IsManualMode = True

            Me._restore_section_positions(pasted, _copied_from, positions, conductors, paged, sources)

            ' Only a coupled paste keeps its recorded data for _realign_pasted_board_conductors; a
            ' later coupled paste overwrites the earlier one.
            If coupled Then
                _pasted_board_conductors = New PastedBoardConductors() With
                {
                    .Node = pasted,
                    .Positions = positions,
                    .Conductors = conductors,
                    .Paged = paged,
                    .Downstream = downstream
                }

            End If
            Me._keep_modes_to_restore(sources)

            ' Circuits on another layer than the board are switched back to automatic mode after
            ' the positions have been restored, with turned left at its False default.
            Me._make_paged_boards_automatic(paged, pasted.Text)

            Me._pasted_boards_kept_as_copied.Add(pasted)
        Catch ex As Exception

        End Try
        '/////////////////////////////////////////////
    End Sub
#End Region
#End Region


#Region "paste special special: duplicate current"
    ''' <summary>
    ''' Moves a switchboard by the difference between the target origin and its current origin.
    ''' Example: a board at (10,5) sent to (12,5) gets a delta of (2,0), so its origin becomes
    ''' (12,5) and its Displacement (2,0).
    ''' </summary>
    Private Sub _move_arrangement_to(board As SwitchBoardOM, origin As gPoint)
        Try
            If board Is Nothing OrElse origin Is Nothing Then Return
            Dim delta = origin - board.Origin
            ' A move smaller than 1e-6 on both axes is treated as no move, and nothing is changed
            ' or redrawn.
            If Math.Abs(delta.x) < 0.000001 AndAlso Math.Abs(delta.y) < 0.000001 Then Return
            Dim _board As SwitchBoardOM = board
            board.Movement = True
            ' Conductors are taken out of manual mode before the origin changes.
            RootContainer._make_conductors_non_manualmode(_board)
            board.Origin = _board.Origin + delta
            board.Displacement = delta
            ' The conductor is redrawn twice: once while Movement is True and once after it is
            ' reset; board and _board refer to the same object.
            _board.RaiseDrawConductor()
            board.Movement = False
            _board.RaiseDrawConductor()

            Dim group = _board.Group
            If group IsNot Nothing Then
                ' The group is notified only after the move and both redraws.
                group.AfterModification()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "Cutting coupled section and board"
    Private Sub _open_copied_coupler(section As PastedCoupledSection)
        ' When the record says the coupler was not closed, the switch is the one on the left
        ' switchboard of the pair: the board when InstallRight is set, otherwise the section.
        If Not section.Record.Closed Then
            'if the board is installed right of the section then
            'board is also the source
            Dim board As SwitchBoardOM = If(section.Record.InstallRight,
                                            section.Board,
                                            TryCast(section.Record.Section.ExtendedTag, SwitchBoardOM))
            ' The coupler action for the next coupled device runs only while _right_switch_open is
            ' False, so an already open switch is left alone.
            If board IsNot Nothing AndAlso
               board._right_switch_open = False Then
                'closed --> open
                _schematics_control._ptr_root._close_coupler_switch_action(board, {GripSelection.NextCoupledDevice})
            End If
        End If
    End Sub

    Private Sub _close_copied_coupler(section As PastedCoupledSection)
        ' Closing happens only for a recorded closed coupler whose section was coupled on its own
        ' supply.
        If section.Record.Closed AndAlso section.CoupledOnItsOwnSupply Then
            Dim s = TryCast(section.Record.Section.ExtendedTag, SwitchBoardOM)
            If s IsNot Nothing Then
                Try
                    ' SectionFeedsTheBoard is passed negated when closing from the board and
                    ' unchanged when closing from the section.
                    If section.Record.InstallRight Then
                        section.Board._close_next_switch(Not section.Record.SectionFeedsTheBoard)
                    Else
                        'it is acutally moved to be at the right side of the section
                        'on the supply on another board
                        s._close_next_switch(section.Record.SectionFeedsTheBoard)
                    End If
                Catch ex As Exception

                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills positions, conductors, paged and downstream, keyed by the circuits of the pasted
    ''' section. The values are read from the matching circuits of the node chosen by
    ''' _node_to_read_circuits_from.
    ''' </summary>
    Private Sub _record_section_positions(section As Tree.TreeNode, source_board As LayoutOM, positions As Dictionary(Of CircuitOM, gPoint), conductors As Dictionary(Of CircuitOM, List(Of gPoint)), paged As HashSet(Of CircuitOM), downstream As Dictionary(Of CircuitOM, CircuitOM))
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        'when cutting around
        Dim sect = TryCast(section.ExtendedTag, CircuitOM)
        If sect Is Nothing Then Return

        'determine the source board
        Dim source_board_acutal = CType(If(source_board Is Nothing, sect, source_board), CircuitOM)
        Dim source_board_node As Tree.TreeNode = Nothing
        ' Reading TreeNode may throw; a failure or Nothing falls back to the section node and its
        ' circuit.
        Try
            source_board_node = source_board_acutal.TreeNode
        Catch ex As Exception

        End Try

        'if the object is not builtin, get the builtin itself
        If source_board_node Is Nothing Then
            source_board_node = section
            source_board_acutal = sect
        End If

        Dim copy As Tree.TreeNode = _node_to_read_circuits_from(section, source_board_node)

        ' The paste is treated as a template when the chosen node is neither the source node nor
        ' the source's live node.
        Dim _is_template = copy IsNot source_board_node AndAlso
        copy IsNot _live_node_of(source_board_node)

        Dim target_board = source_board_acutal
        If copy IsNot source_board_node Then

            'on copy or a new template, the source_board_node gets changed to the copy
            source_board_node = copy
            Dim _bd = TryCast(copy.ExtendedTag, CircuitOM)
            If _bd IsNot Nothing Then
                source_board_acutal = _bd
            End If
            ''board pasted on a supply which is on a board
            If Not _is_template Then
                target_board = source_board_acutal
            End If
        End If

        ' For a template, positions are read from the circuit actually drawn for the copy, not
        ' from the copy's own circuit.
        If _is_template Then
            target_board = _drawn_circuit_of(copy, target_board)
        End If

        'record the section position
        positions(sect) = New gPoint(target_board.Origin)


        ''''''''''''''''''''''sibling circuits under section and copy
        Dim section_circuits_nodes = _positioned_circuit_nodes(section)
        Dim copy_circuits_nodes = _positioned_circuit_nodes(copy)

        'if the copy has got more nodes it means new conductor is added during copy to an object not belonging
        'to the section to be copied. Ignore those "newly" added objects

        Dim _till = Math.Min(section_circuits_nodes.Count, copy_circuits_nodes.Count) - 1
        For cc As Integer = 0 To _till
            Dim section_circuit = TryCast(section_circuits_nodes(cc).ExtendedTag, CircuitOM)
            Dim copy_circuit = TryCast(copy_circuits_nodes(cc).ExtendedTag, CircuitOM)
            ' The first position recorded for a circuit is kept; circuits already recorded,
            ' including those added by the downstream recursion, are skipped.
            If section_circuit IsNot Nothing AndAlso copy_circuit IsNot Nothing AndAlso
                Not positions.ContainsKey(section_circuit) Then
                If _is_template Then
                    copy_circuit = _drawn_circuit_of(copy_circuits_nodes(cc), copy_circuit)
                End If
                positions(section_circuit) = New gPoint(copy_circuit.Origin)
                ' A circuit on a different layer from the target board is marked as paged.
                If copy_circuit.Layer IsNot target_board.Layer Then
                    paged.Add(section_circuit)
                End If
                Dim conductor_points = RootContainer._incoming_conductor_points(copy_circuit, target_board)
                Dim _had_conductor_as_copied As Boolean = conductor_points IsNot Nothing
                ' Points are dropped when they no longer reach the copied circuit.
                If conductor_points IsNot Nothing AndAlso
                    Not _conductor_reaches(conductor_points, copy_circuit) Then
                    'In the copy this circuit is not originally connected to the board. Something has been changed
                    'e.g. their branching. Ignore the stored conductor points
                    conductor_points = Nothing
                End If
                ' The HashSet is created lazily and persists in the field across calls, collecting
                ' circuits whose copy had no conductor at all.
                If Not _had_conductor_as_copied AndAlso
                section_circuit IsNot copy_circuit AndAlso
                Not paged.Contains(section_circuit) AndAlso
                Not _pasting_a_template AndAlso
                Not _has_any_conductor_points(copy_circuit) Then
                    'in the copy this element has got no conductor attached to it and copy's auto_mode
                    'is toggled. toggle back the auto_mode
                    If _no_conductor_as_copied Is Nothing Then _no_conductor_as_copied = New HashSet(Of CircuitOM)
                    _no_conductor_as_copied.Add(section_circuit)
                End If
                If conductor_points IsNot Nothing Then
                    conductors(section_circuit) = conductor_points
                End If
                ' Recurses into the circuit's downstream nodes at depth 1, reading the copy side
                ' from its live node and passing on the template flag.
                _record_downstream(section_circuits_nodes(cc),
                                   _live_node_of(copy_circuits_nodes(cc)),
                                   positions,
                                   conductors,
                                   downstream,
                                   1,
                                   _is_template)
            End If
        Next
        Dim ___a_section_circuit = section_circuits_nodes.Count
        Dim ___b_copy_circuit As Integer = copy_circuits_nodes.Count


        '/////////////////////////////////////////////
    End Sub


    ''' <summary>
    ''' Chooses which node to read circuit positions from. The candidates are, in order: the source
    ''' node, its live node, and the live nodes of up to 10 ancestors of the section. The first
    ''' candidate with as many positioned circuits as the section wins. Example: the section has 4
    ''' circuits, the source 0, its live node 0 and an ancestor 4, so the ancestor is returned.
    ''' </summary>
    Private Function _node_to_read_circuits_from(section As Tree.TreeNode, source_node As Tree.TreeNode) As Tree.TreeNode
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        Try
            If section Is Nothing OrElse source_node Is Nothing Then Return source_node
            Dim section_count As Integer = _positioned_circuit_nodes(section).Count

            Dim candidates As New List(Of Tree.TreeNode)
            candidates.Add(source_node)
            candidates.Add(_live_node_of(source_node))

            Dim section_db = TryCast(section, db)
            Dim _prev As db = If(section_db Is Nothing, Nothing, section_db._copied_from_node)
            For cc As Integer = 0 To 9
                If _prev Is Nothing Then Exit For
                If _prev IsNot section Then
                    candidates.Add(_live_node_of(_prev))
                End If
                _prev = _prev._copied_from_node
            Next

            Dim first_with_circuits As Tree.TreeNode = Nothing
            For Each candidate In candidates
                If candidate Is Nothing Then Continue For
                Dim candidate_count As Integer = _positioned_circuit_nodes(candidate).Count
                ' A Nothing candidate has already been skipped; duplicate candidates only repeat
                ' the same count check.
                If candidate_count = section_count Then Return candidate
                If first_with_circuits Is Nothing AndAlso candidate_count > 0 Then
                    first_with_circuits = candidate
                End If
            Next

            ' With no exact match, the first candidate with circuits is used unless that is the
            ' source node itself. Example: the section has 4 circuits, the source 6 and an
            ' ancestor 3, so the source node is returned.
            If first_with_circuits IsNot Nothing AndAlso
                first_with_circuits IsNot source_node Then
                Return first_with_circuits
            End If
            Return source_node
        Catch ex As Exception
            Return source_node
        End Try
        '/////////////////////////////////////////////
    End Function


    ''' <summary>
    ''' Returns the live node of the first ancestor, within 10 steps, that has positioned circuits.
    ''' It does so only when the source's live node has none and the section has some; otherwise it
    ''' returns Nothing.
    ''' </summary>
    Private Function _copy_made_when_cut(section As Tree.TreeNode, source_node As Tree.TreeNode) As Tree.TreeNode
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        Try
            If section Is Nothing OrElse source_node Is Nothing Then Return Nothing
            If _positioned_circuit_nodes(_live_node_of(source_node)).Count > 0 Then Return Nothing
            If _positioned_circuit_nodes(section).Count = 0 Then Return Nothing

            Dim _prev = TryCast(section, db)
            _prev = If(_prev Is Nothing, Nothing, _prev._copied_from_node)
            For cc As Integer = 0 To 9
                If _prev Is Nothing Then Exit For
                Dim prev_count As Integer = _positioned_circuit_nodes(_live_node_of(_prev)).Count
                If _prev IsNot section AndAlso
                    _prev IsNot source_node AndAlso
                    prev_count > 0 Then
                    Return _live_node_of(_prev)
                End If
                _prev = _prev._copied_from_node
            Next
            Return Nothing
        Catch ex As Exception
            Return Nothing
        End Try
        '/////////////////////////////////////////////
    End Function


    ''' <summary>
    ''' Records the sources under the section, reading from the same node
    ''' _node_to_read_circuits_from chooses and applying the same template rule as
    ''' _record_section_positions; recursion starts at depth 0.
    ''' </summary>
    Private Sub _record_sources(section As Tree.TreeNode, source_board As LayoutOM, sources As Dictionary(Of CircuitOM, CircuitOM))
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        Try
            If source_board Is Nothing Then Exit Sub

            Dim root As Tree.TreeNode = DirectCast(source_board, CircuitOM).TreeNode
            If root Is Nothing Then Exit Sub

            Dim source_node As Tree.TreeNode = _node_to_read_circuits_from(section, root)
            Dim is_template As Boolean = source_node IsNot root AndAlso source_node IsNot _live_node_of(root)
            _record_sources_below(section, source_node, sources, 0, is_template)
        Catch ex As Exception

        End Try
        '/////////////////////////////////////////////
    End Sub


#End Region


End Class
