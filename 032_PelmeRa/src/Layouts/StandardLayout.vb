Imports VDF = MiviTro.Professional.vdFigures
Imports VDPR = MiviTro.Professional.vdPrimaries
Imports VDAC = MiviTro.Professional.ActionCollection
Imports VDE = MiviTro.Professional.Constants
Imports VDG = MiviTro.Geometry
Imports VDH = MiviTro.Professional.Helpers
Imports VDCOL = MiviTro.Professional.vdCollections
Imports ElectricalComponents
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.GroupTypes
Imports PelmeRa.Groups
Imports ElectricalOM = ElectricalComponents.ElectricalOM
Imports DBS = MiviTro.Professional.vdObjects.vdDataBaseAttributesStyle
Imports DBW = MiviTro.Professional.vdObjects.vdDatabaseWay
Imports VDB = MiviTro.Professional.vdObjects.vdBlock
Imports VDBI = MiviTro.Professional.vdObjects.vdBlockInsert
Imports VD = MiviTro.Professional.vdObjects
Imports PelmeRa.Layouts
Imports COMDEV = ElectricalComponents.ElectricalOM.DEVICE
Imports ElectricalOMCommon.Tree

Namespace Layouts

<Serializable>
Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
    Inherits BasicLayout(Of SourceType)

    Public Overridable Sub Kind(_old As UInteger, _new As UInteger)
        If _old <> _new AndAlso Not Copying Then
            ' Straightened feeders are collected before reordering so they can be straightened
            ' again afterwards, once their conductors have moved.
            Dim _stretched = _circuits_straightened()

            ' A zero orientation on either side cannot be reordered, so the board is recreated
            ' instead.
            If _old > 0 AndAlso _new > 0 Then
                ReorderElements(_old, _new, True)
            Else
                RecreateDB(_new, False)
            End If

            For Each _node In _stretched
                ' A failure on one feeder is swallowed so the others are still straightened.
                Try
                    Dim _feed = TryCast(TryCast(_node.ExtendedTag, CircuitOM)?.Internal, CustomFeeder)
                    If _feed Is Nothing Then Continue For

                    _feed.MakeStraightConductor(Nothing, Nothing)
                Catch ex As Exception

                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Returns only direct children of the root node. Returns an empty list if there is no tree or
    ''' the scan fails.
    ''' </summary>
    Protected Function _circuits_straightened() As List(Of TreeNode)
        Dim _ret As New List(Of TreeNode)

        Try
            Dim _root = TreeNode
            If _root Is Nothing Then Return _ret

            For Each _node As TreeNode In _root.Nodes
                Dim _feed = TryCast(TryCast(_node.ExtendedTag, CircuitOM)?.Internal, CustomFeeder)
                If _feed Is Nothing OrElse Not _feed.ConductorStraightened Then Continue For
                _ret.Add(_node)
            Next
        Catch ex As Exception

        End Try

        Return _ret
    End Function

    Public Overridable Sub SetEmptyForNeutral()
        Internal._draw_ways()
        Document.Redraw(True)
    End Sub

    ''' <summary>
    ''' Maps a circuit index between single-row and alternating layouts. A unit of 3 for three-phase
    ''' keeps the three phase slots of one way together. An unchanged layout returns the index as
    ''' is.
    ''' </summary>
    Protected Function _new_index_from_old(_old_index As Integer, _formerly_alternating As Boolean, _old_half_length As Integer, _alternating As Boolean, _new_half_length As Integer) As UInteger
        Dim _unit As UInteger
        If Phase = ElectricalOMCommon.Elements.Phase.THREE_PHASE_POS Then
            _unit = 3
        Else
            _unit = 1
        End If

        'no movement necessary
        If _alternating = _formerly_alternating Then
            Return _old_index
        ElseIf Not _formerly_alternating Then
            ' Single row to alternating: even groups go to the first half, odd groups to the
            ' second. With unit 1, old index 5 gives pair 5 and row 2, so the result is half
            ' length + 2.
            Dim _pair_int As Double = Math.Floor(_old_index / _unit)
            Dim _row_int As Double = Math.Floor(_pair_int / 2) * _unit + _old_index Mod _unit
            If _pair_int Mod 2 = 0 Then
                Return _row_int
            Else
                Return _new_half_length + _row_int
            End If
        Else
            ' Alternating to single row: the second half fills the odd positions. With unit 1,
            ' half length 4 and old index 6, the row is 2 and the result is 5.
            If _old_index >= _old_half_length Then 'false spot
                Dim _row_int As UInteger = Math.Floor((_old_index - _old_half_length) / _unit)
                Return (2 * _row_int + 1) * _unit + _old_index Mod _unit
            Else 'true spot
                ' The first half fills the even positions. With unit 1, old index 2 gives 4.
                Dim _row_int As UInteger = Math.Floor(_old_index / _unit)
                Return 2 * _row_int * _unit + _old_index Mod _unit
            End If
        End If
    End Function

    Public Overrides Sub ReorderElements()
        _check_undo()

        Dim _i = Atoms
        Dim _m = Atoms

        With Internal
            ' The clone is taken before devices are removed, so the devices can be copied back
            ' from it.
            Dim _clone = ._clone
            ' Positions are read before Atoms is cleared, because they are the only record of the
            ' old order.
            Dim _pinfo = _position_information(False)
            Dim _groupContainer As RootContainer = _obtain_root_container()
            Dim _reor As New List(Of CircuitOM)

            _groupContainer._remove_group_all_below(Me)

            ._remove_all_devices()
            Atoms.Clear()
            ManagedSwitchboards.Clear()
            AllSwitchboards.Clear()

            For Each _p In _pinfo
                Dim _circuit = _p._circuit
                If _circuit Is Nothing Then Continue For

                _circuit.IsManualMode = False

                Dim _layout_feeder = TryCast(_circuit, LayoutOM)
                Dim _index = _p._index
                Dim _old_side = _p._side
                Dim _old_internal_index = _p._internal_index
                Dim _old_tree_node = _circuit.TreeNode


                Dim _new_real_index = _find_real_index_from_node_index(_old_tree_node, TreeNode)
                Dim _new_internal_index = _internal_index(_new_real_index)
                Dim _new_side = _side(_new_real_index)

                ' Only circuits that keep their side, or layout feeders whose orientation type no
                ' longer matches, are reoriented later.
                If _old_side = _new_side Then
                    _reor.Add(_circuit)
                ElseIf _layout_feeder IsNot Nothing AndAlso
                        Not _layout_feeder.Orientation.GetType = Orientation(_p._index).GetType Then
                    _reor.Add(_layout_feeder)
                End If

                Atoms.AddAt(_new_real_index, _circuit)

                ' Devices are copied once per phase slot, offset from the way's internal index.
                For Each _phase_index In _phase_indexes(_circuit.Phase)
                    Internal._copy_devices_at(_clone, _old_internal_index + _phase_index,
                                              _new_internal_index + _phase_index,
                                              _old_side, _new_side, False, False, True)
                Next

                Dim _composite = TryCast(_p._circuit, LayoutOM)

                _circuit.IsManualMode = False

                If _composite IsNot Nothing Then _composite._remove_conductor_padding(Me, _p._index)
            Next

            _padding_adjustment_handler()
            Atoms._reset_coords_no_order(0, Nothing)

            _add_group_coord_below(Nothing)
            _add_group_all_below()

            ReorientateDependentsRestricted(_reor)

            Regrow()

            If Group IsNot Nothing Then
                If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            End If

            'group does not fix the groups' order, which requires fixing of tree-node ways of datbasewise-dependents  
            'under this tree-node too
            CType(TreeNode, ElectricalOMCommon.DistributionBoard)._FixDBWays(False)
        End With
    End Sub

    Public Overrides Sub ReorderElements(_old As UInteger, _new As UInteger, Optional _retain_orientation As Boolean = False)
        Dim _formerly_alternating As Boolean
        Dim _old_half_length As Integer
        Dim _alternating As Boolean
        Dim _new_half_length As Integer

        _check_undo()

        ' Shallow copies are the source for the transfers, because the live lists are overwritten
        ' while the loop runs.
        Dim _at = Atoms.ShallowCopy
        Dim _ms = ManagedSwitchboards.ShallowCopy
        Dim _as = AllSwitchboards.ShallowCopy
        Dim _scp = TryCast(Atoms, ContainerPair(Of CircuitOM))
        Dim _swcp = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
        Dim _alt As Boolean

        With Internal
            Dim _clone = ._clone
            Dim _pinfo = _position_information(False)

            If _scp IsNot Nothing Then
                _alt = True

                _old_half_length = _scp.HalfLength
                _formerly_alternating = .Alternating

                ' Change events are suppressed during the bulk device copy.
                ._devices_b._suppress_event = True
            ElseIf _swcp IsNot Nothing Then
                _alt = True

                _old_half_length = _swcp.HalfLength
                _formerly_alternating = .Alternating

                ._devices_b._suppress_event = True
            End If

            ._devices._suppress_event = True

            ' Left and Top draw the board reversed. ReapplyReceiver then runs with the new
            ' direction.
            If _new = LayoutOrientation.Left OrElse _new = LayoutOrientation.Top Then
                .Reversed = True
            Else
                .Reversed = False
            End If

            ReapplyReceiver()

            ' Left and Right are alternating. Other orientations switch alternation off only for
            ' paired containers.
            If _new = LayoutOrientation.Left OrElse _new = LayoutOrientation.Right Then
                .Alternating = True
                _alternating = True
            ElseIf _alt Then
                .Alternating = False
            End If

            _obtain_root_container()._remove_group_all_below(Me)

            ' The lambda captures the layout state read before Alternating was changed, so each
            ' old index maps consistently.
            Dim _index_action = Function(_index As UInteger) _new_index_from_old(_index, _formerly_alternating, _old_half_length, _alternating, _new_half_length)

            ._remove_all_devices()

            For Each _p In _pinfo
                Dim _old_internal_index = _p._internal_index
                Dim _feed = _p._side
                Dim _new_real_index = _index_action.Invoke(_p._index)
                Dim _new_side = _side(_new_real_index)
                Dim _new_index = _internal_index(_new_real_index)
                ._copy_devices_at(_clone, _old_internal_index, _new_index, _feed, _new_side, False)


                List._transfer_from(_at, _p._index, _new_real_index)
                ListSwitchboards._transfer_from(_ms, _p._index, _new_real_index)
                ListAllSwitchboards._transfer_from(_as, _p._index, _new_real_index)

                If _p._circuit IsNot Nothing Then
                    Dim _composite = TryCast(_p._circuit, LayoutOM)
                    Dim _switchboard = TryCast(_p._circuit, SwitchBoardOM)
                    If _switchboard IsNot Nothing Then
                        If _switchboard.LayoutManager Is Me Then
                            _p._circuit.IsManualMode = False
                            ' A switchboard this layout manages may span several indices. Its
                            ' padding is removed only at its starting index, so this runs once per
                            ' board.
                            If _p._index = _switchboard.LayoutManagerFromIndex Then
                                _composite._remove_conductor_padding(Me, _p._index)
                            End If
                        Else
                            _p._circuit.IsManualMode = False
                            If _composite IsNot Nothing Then _composite._remove_conductor_padding(Me, _p._index)
                        End If
                    End If
                End If
            Next

            ' Downstream elements are renumbered with the same mapping so their references follow
            ' the moved circuits.
            _downstream_change_of_index(_index_action)

            Atoms._reset_coords_no_order(0, Nothing)
            ManagedSwitchboards._reset_coords_no_order(0, Nothing)

            _add_group_coord_below(Nothing)
            _add_group_all_below()

            _padding_adjustment_handler()
            ReorientateDependents(False)
            Regrow()

            _recreate_db_labels()

            If Group IsNot Nothing Then
                If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            End If

            'group does not fix the groups' order, which requires fixing of tree-node ways of datbasewise-dependents  
            'under this tree-node too
            CType(TreeNode, ElectricalOMCommon.DistributionBoard)._FixDBWays(False)
        End With
    End Sub

    Protected Shared Sub _copy_vdgroup_items_to(_from As VDPR.vdGroup, _to As VDPR.vdGroup, Optional _excluded As VDPR.vdFigure = Nothing)

    End Sub

    Protected Overridable Sub _prepare_for_recreation()

    End Sub

    Protected Overridable Sub _move_board_to_location(_board As LayoutOM)
        ' Offset from the board's position to this layout's origin. An origin of (0,0) and a board
        ' at (10,5) give (-10,-5).
        Dim _diff = Origin(False) - DirectCast(_board, BaseOM)(False)
        Dim _circuit = DirectCast(_board, CircuitOM)
        _circuit(False) += _diff
        ' The offset is stored as the displacement, as well as being applied to the position.
        _circuit.Displacement(False) = _diff
    End Sub

End Class

End Namespace
