' Changes how a layout group's circuits show in the schematic: it forces ways hidden or shown,
' enters and leaves compacted mode, hides or restores single circuits, and forces or unforces
' their display. The instance methods wrap each change in one undo step. They pass the _id filled
' by TreeView._RaiseNeedsBeginUndo to _RaiseNeedsEndUndo, carry the change over to other feeder
' groups in the schematic multi-selection, and redraw the document once at the end. The shared
' *_internal methods do the work on one group. They clear Algo._possition_locked, set the group's
' flag, walk _position_information(False) to make circuits visible or invisible, and call Regrow.
' The showing paths also reset alternate ways and rerun layout before relocking. When showing,
' Functions._circuit_not_shown decides which circuits stay hidden.
Imports ElectricalOMCommon
Imports ElectricalOMCommon.CustomObject
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Circuits
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives
Imports PelmeRa.UI
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements


Imports MiviTro.Geometry
Imports MiviTro.Professional.ConstantCollection
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

Partial Public Class RootContainer
    Implements System.Runtime.Serialization.ISerializable, Undo.IUndoHistoryOwner, IUndoRedo


    ''' <summary>
    ''' Hides ways for _g and then for every other selected feeder group, all in one undo step. A
    ''' group is found from a CustomFeeder figure through ref.TreeNode.ExtendedTag. Figures of other
    ''' types, and tags that are not a LayoutOM, are skipped. _g is excluded because it was handled
    ''' first. Groups already flagged ForceHideWays are skipped, so none is processed twice.
    ''' </summary>
    Protected Sub _force_hide_ways(ByVal _g As Primitives.LayoutOM)
        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Force hide ways", False, _id)
        _force_hide_ways_internal(_g)
        ' The selection is walked only when MultiSelectionContainsCircuit(_g) is true; otherwise
        ' only _g changes.
        If MultiSelectionContainsCircuit(_g) Then
            For Each _figure As vdFigure In _schematics_control._multi_selections

                If _schematics_control.AllowInSelection(_figure) Then


                    If TypeOf _figure Is VDFTypes.CustomFeeder Then
                        Dim _group As Primitives.LayoutOM = TryCast(CType(_figure, VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag, Primitives.LayoutOM)
                        If _group IsNot Nothing Then
                            If _group IsNot _g Then
                                If Not _group.ForceHideWays Then _force_hide_ways_internal(_group)
                            End If
                        End If

                    End If


                End If

            Next
        End If

        TreeView._RaiseNeedsEndUndo(_id)
        ' Redraw runs once, after the undo step is closed and every affected group has been
        ' regrown.
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Unlocks Algo._possition_locked while it works and marks the group. It then makes every
    ''' circuit in the position list invisible without consulting _circuit_not_shown, skipping
    ''' entries that have no circuit. Unlike the show path, it only regrows and runs no layout or
    ''' way reset.
    ''' </summary>
    Public Shared Sub _force_hide_ways_internal(ByVal _g As Primitives.LayoutOM)
        Algo._possition_locked = False
        _g.ForceHideWays = True

        For Each _pos_info As Groups.PositionInformation In _g._position_information(False)
            If _pos_info._circuit IsNot Nothing Then

                _pos_info._circuit._make_invisible()

            End If
        Next

        _g.Regrow()
        Algo._possition_locked = True
    End Sub

    ''' <summary>
    ''' Mirrors _force_hide_ways, but other selected groups are touched only if they are currently
    ''' flagged ForceHideWays. Before each group is shown, its board symbol may be swapped.
    ''' </summary>
    Protected Sub _force_show_ways(ByVal _g As Primitives.LayoutOM)

        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Force show ways", False, _id)

        ' The symbol swaps only when all three tests hold. Example: a DistributionBoard node of
        ' kind "0" drawn with another block is switched to distribution_board_h15_. One already on
        ' that block, or of any other kind, is left as is.
        If _g.Internal._insert.Block.Name <> "distribution_board_h15_" AndAlso TypeOf _g.TreeNode Is DistributionBoard AndAlso CType(_g.TreeNode, DistributionBoard).kind = "0" Then
            _g.Internal._symbol_update("distribution_board_h15_")
        End If


        _force_show_ways_internal(_g)

        If MultiSelectionContainsCircuit(_g) Then

            For Each _figure As vdFigure In _schematics_control._multi_selections
                If _schematics_control.AllowInSelection(_figure) Then


                    If TypeOf _figure Is VDFTypes.CustomFeeder Then
                        Dim _group As Primitives.LayoutOM = TryCast(CType(_figure, VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag, Primitives.LayoutOM)
                        If _group IsNot Nothing Then
                            If _group IsNot _g Then
                                If _group.ForceHideWays Then
                                    If _group.Internal._insert.Block.Name <> "distribution_board_h15_" AndAlso TypeOf _group.TreeNode Is DistributionBoard AndAlso CType(_group.TreeNode, DistributionBoard).kind = "0" Then
                                        _group.Internal._symbol_update("distribution_board_h15_")
                                    End If
                                    _force_show_ways_internal(_group)
                                End If
                            End If
                        End If

                    End If


                End If
            Next

        End If
        TreeView._RaiseNeedsEndUndo(_id)
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Clears ForceHideWays and makes a circuit visible only when _circuit_not_shown(circuit,
    ''' False) is false, so circuits hidden for other reasons stay hidden. Regrow, _reset_ways_alt
    ''' and _RunLayout(True) then rebuild the group. The lock is set again only after layout has
    ''' finished.
    ''' </summary>
    Public Shared Sub _force_show_ways_internal(ByVal _g As Primitives.LayoutOM)
        Algo._possition_locked = False
        _g.ForceHideWays = False

        For Each pos_info As Groups.PositionInformation In _g._position_information(False)
            If pos_info._circuit IsNot Nothing Then
                If Not PelmeRa.Elements.Functions._circuit_not_shown(pos_info._circuit, False) Then
                    pos_info._circuit._make_visible()
                End If
            End If
        Next

        _g.Regrow()
        _g._reset_ways_alt()

        _g._RunLayout(True)
        Algo._possition_locked = True
    End Sub

    ''' <summary>
    ''' In compacted mode, hides each circuit for which _circuit_not_shown(circuit, True) is true.
    ''' Outside compacted mode, it only regrows. Neither the lock nor any flag is touched here.
    ''' </summary>
    Public Shared Sub _make_final_loads_invisible_and_regrow(ByVal _g As Primitives.LayoutOM)
        If _g.CompactedMode Then
            For Each pos_info As Groups.PositionInformation In _g._position_information(False)
                If pos_info._circuit IsNot Nothing Then
                    If PelmeRa.Elements.Functions._circuit_not_shown(pos_info._circuit, True) Then
                        pos_info._circuit._make_invisible()
                    End If
                End If
            Next
        End If

        _g.Regrow()
    End Sub

    ''' <summary>
    ''' Sets CompactedMode and hides circuits that _circuit_not_shown reports with True. Circuits
    ''' that pass the test keep their current visibility and are not made visible. Only Regrow
    ''' follows, with no way reset or layout, and the lock is restored at the end.
    ''' </summary>
    Public Shared Sub _enter_compacted_mode_internal(ByVal _g As Primitives.LayoutOM)
        Algo._possition_locked = False
        _g.CompactedMode = True

        For Each pos_info As Groups.PositionInformation In _g._position_information(False)
            If pos_info._circuit IsNot Nothing Then
                If PelmeRa.Elements.Functions._circuit_not_shown(pos_info._circuit, True) Then
                    pos_info._circuit._make_invisible()
                End If
            End If
        Next
        _g.Regrow()
        Algo._possition_locked = True
    End Sub
    ''' <summary>
    ''' Leaves compacted mode for _g as one undo step, after the same board symbol swap used when
    ''' showing ways. Other selected feeder groups get the swap and the leave only if they are still
    ''' in CompactedMode.
    ''' </summary>
    Protected Sub _leave_compacted_mode(ByVal _g As Primitives.LayoutOM)
        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Leave compacted mode", False, _id)

        If _g.Internal._insert.Block.Name <> "distribution_board_h15_" AndAlso TypeOf _g.TreeNode Is DistributionBoard AndAlso CType(_g.TreeNode, DistributionBoard).kind = "0" Then
            _g.Internal._symbol_update("distribution_board_h15_")
        End If

        _leave_compacted_mode_internal(_g)


        If MultiSelectionContainsCircuit(_g) Then

            For Each _figure As vdFigure In _schematics_control._multi_selections

                If _schematics_control.AllowInSelection(_figure) Then
                    If TypeOf _figure Is VDFTypes.CustomFeeder Then
                        Dim _group As Primitives.LayoutOM = TryCast(CType(_figure, VDFTypes.CustomFeeder).ref.TreeNode.ExtendedTag, Primitives.LayoutOM)
                        If _group IsNot Nothing Then
                            If _group IsNot _g Then
                                If _group.CompactedMode Then


                                    If _group.Internal._insert.Block.Name <> "distribution_board_h15_" AndAlso TypeOf _group.TreeNode Is DistributionBoard AndAlso CType(_group.TreeNode, DistributionBoard).kind = "0" Then
                                        _group.Internal._symbol_update("distribution_board_h15_")
                                    End If

                                    _leave_compacted_mode_internal(_group)
                                End If
                            End If
                        End If

                    End If

                End If
            Next
        End If

        TreeView._RaiseNeedsEndUndo(_id)
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Clears CompactedMode and shows each circuit that _circuit_not_shown(circuit, False) lets
    ''' through.
    ''' </summary>
    Public Shared Sub _leave_compacted_mode_internal(ByVal _g As Primitives.LayoutOM)
        Algo._possition_locked = False
        _g.CompactedMode = False

        For Each pos_info As Groups.PositionInformation In _g._position_information(False)
            If pos_info._circuit IsNot Nothing Then
                If Not PelmeRa.Elements.Functions._circuit_not_shown(pos_info._circuit, False) Then
                    ' A nested GroupOM is shown through _make_visible_respecting_final_circuits
                    ' rather than plain _make_visible, so its own contents are handled by that
                    ' method.
                    If TypeOf pos_info._circuit Is Primitives.GroupOM Then
                        CType(pos_info._circuit, Primitives.GroupOM)._make_visible_respecting_final_circuits()

                    Else
                        pos_info._circuit._make_visible()

                    End If

                End If
            End If
        Next
        ' As when showing ways, Regrow comes first, then the alternate-way reset, then layout, and
        ' only then the relock.
        _g.Regrow()
        _g._reset_ways_alt()

        _g._RunLayout(True)

        Algo._possition_locked = True
    End Sub

    ''' <summary>
    ''' Hides a circuit in normal mode and applies the same hiding to qualifying circuits in the
    ''' multi-selection. A Nothing circuit, or one with _forced_display set, returns before any undo
    ''' step opens. Each owning group is collected once and then regrown, laid out and given
    ''' conductors once.
    ''' </summary>
    Public Sub _remove_from_schematic(ByVal _circuit As Primitives.CircuitOM)
        If _circuit IsNot Nothing Then
            If _circuit._forced_display Then Exit Sub

            Dim _group As Primitives.LayoutOM = _circuit.Group

            Dim _general_id As Integer
            TreeView._RaiseNeedsBeginUndo("Hide from schematic", False, _general_id)

            ' _hidden_for_normal_mode is set before hiding, so the circuit stays flagged after the
            ' visible state changes.
            _circuit._hidden_for_normal_mode = True
            _circuit._make_invisible()
            Dim _groups As List(Of Primitives.LayoutOM) = New List(Of LayoutOM)
            _groups.Add(_group)

            For Each fig As vdFigure In _schematics_control._multi_selections

                If _schematics_control.AllowInSelection(fig) Then

                    Dim _tree_node As TreeNode = CType(fig, VDFTypes.BaseShape).ref.TreeNode
                    ' Only element nodes that are not DistributionBoards themselves are hidden
                    ' here. Boards in the selection are passed over.
                    If TypeOf _tree_node Is element AndAlso Not TypeOf _tree_node Is DistributionBoard Then
                        Dim _circuit_om As Primitives.CircuitOM = CType(_tree_node.ExtendedTag, Primitives.CircuitOM)
                        If _circuit IsNot _circuit_om Then

                            ' The element must sit directly under a DistributionBoard and not be
                            ' Floating.
                            If TypeOf _tree_node.Parent Is DistributionBoard AndAlso Not CType(_tree_node, element).Floating Then

                                ' Circuits already hidden are skipped, so they neither change
                                ' again nor add their group to _groups.
                                If Not _circuit_om._hidden_for_normal_mode Then

                                    Dim _group_om As Primitives.LayoutOM = _circuit_om.Group

                                    _circuit_om._hidden_for_normal_mode = True
                                    ' Hiding a selected circuit also clears its forced display.
                                    ' This differs from the main circuit, which is refused
                                    ' outright when forced.
                                    _circuit_om._forced_display = False

                                    _circuit_om._make_invisible()


                                    ' Contains keeps each group unique. Example: _circuit is in
                                    ' group A, and the selection holds two circuits in A and one
                                    ' in B. _groups ends as [A, B], and each group is regrown
                                    ' once.
                                    If Not _groups.Contains(_group_om) Then
                                        _groups.Add(_group_om)
                                    End If


                                End If

                            End If

                        End If

                    End If

                End If


            Next

            ' For each group, Regrow runs first so the layout and the manual conductors see the
            ' new visibility.
            For Each _g As Primitives.LayoutOM In _groups
                _g.Regrow()
                _g._RunLayout(True) 'ic 431
                _g._draw_conductors_manual_mode()
            Next
            TreeView._RaiseNeedsEndUndo(_general_id)
            Document.Redraw(True)


        End If
    End Sub

    ''' <summary>
    ''' Undoes a hide for one circuit in one undo step; Nothing does nothing. The circuit is made
    ''' visible directly, without consulting _circuit_not_shown or the group's compacted state.
    ''' </summary>
    Public Sub _restore_to_schematic(ByVal _circuit As Primitives.CircuitOM)
        If _circuit IsNot Nothing Then


            Dim _group As Primitives.LayoutOM = _circuit.Group
            Dim _id As Integer
            TreeView._RaiseNeedsBeginUndo("Restore to Schematic", False, _id)

            ' The index is captured before the flag changes and Regrow runs. It is then used to
            ' reset the group's connections from that position onward.
            Dim _index As Integer = _group._index_of(_circuit)

            _circuit._hidden_for_normal_mode = False
            _circuit._make_visible()
            _group.Regrow()
            _group._reset_connections_from_index(_index)
            _group._SendForLayout(_circuit)
            _group._RunLayout(True)
            _group._draw_conductors_manual_mode()

            TreeView._RaiseNeedsEndUndo(_id)
            Document.Redraw(True)
        End If
    End Sub

    ''' <summary>
    ''' Clears _forced_display. Only in compacted mode is the circuit hidden and its group regrown,
    ''' laid out and given conductors. Outside compacted mode it stays as it is. The hiding does not
    ''' consult _circuit_not_shown.
    ''' </summary>
    Public Sub _unforce_display_to_schematic(ByVal _circuit As Primitives.CircuitOM)
        Dim _group As Primitives.LayoutOM = _circuit.Group

        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Unforce Display", False, _id)

        Dim index As Integer = _group._index_of(_circuit)


        _circuit._forced_display = False


        If _group.CompactedMode Then


            _circuit._make_invisible()

            _group.Regrow()
            _group._RunLayout(True) 'ic 431

            _group._draw_conductors_manual_mode()
        End If

        TreeView._RaiseNeedsEndUndo(_id)
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Clears the normal-mode hide and sets forced display. The circuit is made visible only if
    ''' _circuit_not_shown still allows it under the group's current compacted state. The group is
    ''' regrown and laid out in every case.
    ''' </summary>
    Public Sub _force_display_to_schematic(ByVal _circuit As Primitives.CircuitOM)

        Dim _group As Primitives.LayoutOM = _circuit.Group

        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Force Display", False, _id)

        Dim index As Integer = _group._index_of(_circuit)

        _circuit._hidden_for_normal_mode = False

        _circuit._forced_display = True

        If Not PelmeRa.Elements.Functions._circuit_not_shown(_circuit, _group.CompactedMode) Then
            _circuit._make_visible() 'IC Re:431
        End If


        _group.Regrow()
        ' A negative index skips the connection reset. Example: an index of -1 skips it, while an
        ' index of 3 resets connections from position 3.
        If index >= 0 Then _group._reset_connections_from_index(index) 'if it's in schematic

        _group._SendForLayout(_circuit)
        _group._RunLayout(True)
        _group._draw_conductors_manual_mode()


        TreeView._RaiseNeedsEndUndo(_id)
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Applies the single-circuit force display to each circuit whose TreeNodeType is DB, inside
    ''' one shared undo step. Other circuits are skipped. Each qualifying circuit regrows and lays
    ''' out its own group, so a group holding several listed circuits is rebuilt once per circuit.
    ''' </summary>
    Public Sub _force_display_to_schematic_multi(ByVal _circuits As List(Of Primitives.CircuitOM))
        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Force Display", False, _id)

        For Each _circuit As Primitives.CircuitOM In _circuits


            If _circuit.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.DB Then


                Dim _group As Primitives.LayoutOM = _circuit.Group


                Dim index As Integer = _group._index_of(_circuit)

                _circuit._hidden_for_normal_mode = False

                _circuit._forced_display = True

                If Not PelmeRa.Elements.Functions._circuit_not_shown(_circuit, _group.CompactedMode) Then
                    _circuit._make_visible() 'IC Re:431
                End If

                _group.Regrow()
                If index >= 0 Then _group._reset_connections_from_index(index) 'if it's in schematic

                _group._SendForLayout(_circuit)
                _group._RunLayout(True)
                _group._draw_conductors_manual_mode()
            End If

        Next

        TreeView._RaiseNeedsEndUndo(_id)
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Unforces display for each listed circuit whose node is DB type and not Floating, in one undo
    ''' step. In compacted mode, each such circuit is hidden and its group rebuilt separately.
    ''' </summary>
    Public Sub _unforce_display_to_schematic_multi(ByVal _circuits As List(Of Primitives.CircuitOM))
        Dim _id As Integer
        TreeView._RaiseNeedsBeginUndo("Unforce Display", False, _id)


        For Each _circuit As Primitives.CircuitOM In _circuits
            If _circuit.TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.DB AndAlso Not CType(_circuit.TreeNode, element).Floating Then
                Dim _group As Primitives.LayoutOM = _circuit.Group

                Dim index As Integer = _group._index_of(_circuit)


                _circuit._forced_display = False


                If _group.CompactedMode Then


                    _circuit._make_invisible()

                    _group.Regrow()
                    _group._RunLayout(True) 'ic 431

                    _group._draw_conductors_manual_mode()
                End If
            End If

        Next
        TreeView._RaiseNeedsEndUndo(_id)

        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Picks which circuit an action applies to. A non-Nothing originating circuit wins, and a
    ''' FeederOM is replaced by its Group. Otherwise the actual selection is returned, which may
    ''' itself be Nothing. Example: a feeder f gives f.Group, and Nothing gives _actual_selection.
    ''' </summary>
    Public Function _treated_circuit(ByVal _originating_circuit As Primitives.CircuitOM,
                                     ByVal _actual_selection As Primitives.CircuitOM) As Primitives.CircuitOM


        If _originating_circuit IsNot Nothing Then

            If TypeOf _originating_circuit Is Primitives.FeederOM Then _originating_circuit = _originating_circuit.Group

            Return _originating_circuit
        End If

        Return _actual_selection
    End Function


    ''' <summary>
    ''' Reads and writes the backing field __from_right_click_to_tree with no other logic.
    ''' </summary>
    Public Property _from_right_click_to_tree As Boolean
        Get
            _from_right_click_to_tree = __from_right_click_to_tree

        End Get
        Set(ByVal value As Boolean)

            __from_right_click_to_tree = value
        End Set
    End Property

    ''' <summary>
    ''' Walks a group tree depth-first through gr.List, recursing into nested GroupOMs and, for
    ''' switchboards, into the next and previous switchboards. Only groups are added to visited. A
    ''' group reached a second time shows its ToString in a message box and ends that branch, so
    ''' links between switchboards cannot recurse forever.
    ''' </summary>
    Public Sub visitOMs(ByVal gr As Primitives.GroupOM, ByRef visited As List(Of Primitives.CircuitOM))
        If visited.Contains(gr) Then
            MessageBox.Show(gr.ToString())
            Exit Sub
        End If

        visited.Add(gr)
        For Each om As Primitives.CircuitOM In gr.List
            If TypeOf om Is Primitives.GroupOM Then
                visitOMs(om, visited)

                ' This test is reached only for items already known to be GroupOM, so the
                ' switchboard links are followed after that item's own contents.
                If TypeOf om Is Primitives.SwitchBoardOM Then
                    Dim swb As Primitives.SwitchBoardOM = CType(om, Primitives.SwitchBoardOM)
                    If swb._get_next_switchboard IsNot Nothing Then
                        visitOMs(swb._get_next_switchboard, visited)
                    End If

                    If swb._get_previous_switchboard IsNot Nothing Then
                        visitOMs(swb._get_previous_switchboard, visited)
                    End If
                End If
            End If
        Next
    End Sub

End Class
