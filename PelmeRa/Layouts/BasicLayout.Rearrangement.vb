' Rearranges a distribution board's row of slots while keeping three-phase circuits on phase
' boundaries, meaning slot offsets that are multiples of three. Each public operation works the
' same way. It reads the row from the tree and checks it against the atoms list with
' _nodes_and_slots. It then builds a sequence in which Nothing entries mark holes, and asks
' _plan_insertion for the new row. A failure returns False with a reason code: "tree", "switch",
' "space" or "l1". Only when _apply is true does _apply_rearrangement rewrite the tree, move
' circuits and devices in the three parallel lists, and recompute indexes and layout; otherwise
' the call only reports feasibility.
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "Shift keeping phases and free way substrate"

        ''' <summary>
        ''' Copies the board's tree nodes into _nodes in order and maps each circuit to its atoms
        ''' index. A circuit that is missing from atoms, or whose atoms index differs from the real
        ''' index computed from its tree node, stops the scan. This lets later planning rely on tree
        ''' order and list indexes agreeing. Nodes without a circuit stay in _nodes but get no entry
        ''' in _old_index.
        ''' </summary>
        Private Function _nodes_and_slots(_atoms As BasicContainer(Of CircuitOM),
                                          ByRef _nodes As List(Of Object),
                                          ByRef _old_index As Dictionary(Of CircuitOM, Integer),
                                          ByRef _reason As String) As Boolean
            '*** Fila actual con el slot de cada nodo. Comprueba sincronía tree↔atoms.
            '*** Si falla, _reason = "tree".
            Dim __db As DistributionBoard = TreeNode
            _nodes = New List(Of Object)
            ' Copying the nodes into a separate list lets the planners reorder it freely before
            ' the tree itself is edited.
            For Each _node In __db.Nodes
                _nodes.Add(_node)
            Next
            _old_index = New Dictionary(Of CircuitOM, Integer)
            For Each _node In _nodes
                Dim _c As CircuitOM = _circuit_of_node(_node)
                If _c Is Nothing Then Continue For
                Dim _ai As Integer = _atoms.IndexOf(_c)
                Dim _tj As Integer = _find_real_index_from_node_index(_node, __db)
                If _ai < 0 OrElse _ai <> _tj Then
                    _reason = "tree"
                    Return False
                End If
                _old_index(_c) = _ai
            Next
            Return True
        End Function

        ''' <summary>
        ''' Works only on the sequence and never touches the tree. _total is the row's length in
        ''' slots, _slot is the slot offset of _insertion, and _tail is the running slot offset of
        ''' _new as it is built. The row never grows: the plan succeeds only if the displaced tail
        ''' fits within _total, and any shortfall is filled with Nothing at the end.
        ''' </summary>
        Private Shared Function _plan_insertion(_sequence As List(Of Object),
                                                _insertion As Integer,
                                                _block As List(Of Object),
                                                ByRef _new As List(Of Object),
                                                ByRef _consumed As List(Of Object),
                                                ByRef _reason As String) As Boolean
            '*** Inserta _block en _sequence por la posición _insertion sin mover
            '*** slots posteriores. _new = fila con huecos; _consumed = nodos libres
            '*** absorbidos por la cascada. False => reason "switch" o "space".
            Dim _total As Integer = 0
            For Each _o In _sequence
                _total += _slots_of_node(_o)
            Next

            Dim _slot As Integer = 0
            ' _slot is the sum of the slots before the insertion index; for example, a one-slot
            ' node followed by a three-slot node gives _slot = 4.
            For _y As Integer = 0 To _insertion - 1
                _slot += _slots_of_node(_sequence(_y))
            Next

            _new = New List(Of Object)
            _consumed = New List(Of Object)
            For _y As Integer = 0 To _insertion - 1
                _new.Add(_sequence(_y))
            Next

            '*** Inserción del bloque alineando los trifásicos a fase.
            Dim _tail As Integer = _slot
            For Each _b In _block
                ' A three-phase block must start on a multiple of three. With _tail = 4, _pad = 1:
                ' if the last entry of _new is free, it is dropped and the block starts at 3.
                ' Otherwise two Nothing entries push the block to 6.
                If _slots_of_node(_b) = 3 AndAlso _tail Mod 3 <> 0 Then
                    Dim _pad As Integer = _tail Mod 3
                    '*** El ancla son los últimos _pad nodos; absorbibles solo si todos son libres.
                    Dim _all_free As Boolean = (_new.Count >= _pad)
                    For _y As Integer = _new.Count - _pad To _new.Count - 1
                        If _y < 0 OrElse Not _free_slot_node(_new(_y)) Then _all_free = False
                    Next
                    If _all_free Then
                        For _g As Integer = 1 To _pad
                            Dim _removed As Object = _new(_new.Count - 1)
                            _new.RemoveAt(_new.Count - 1)
                            ' Only real nodes are recorded as consumed; the caller removes those
                            ' from the tree.
                            If _removed IsNot Nothing Then _consumed.Add(_removed)
                        Next
                        _tail -= _pad
                        ' Removing the free entries already reached alignment, so the Nothing
                        ' padding below is skipped.
                        GoTo _pad_resolved
                    End If
                    While _tail Mod 3 <> 0
                        _new.Add(Nothing)
                        _tail += 1
                    End While
                End If
_pad_resolved:
                _new.Add(_b)
                _tail += _slots_of_node(_b)
            Next

            '*** La cola se recoloca: los nodos libres se absorben, un spare impide el
            '*** desplazamiento (switch), un unifásico se desplaza sin más y un trifásico
            '*** se realinea a fase.
            Dim _orig As Integer = _slot
            ' Each remaining node is compared at its original offset _orig with the new offset
            ' _tail. Once _tail has fallen back to or behind _orig, the displacement has been
            ' fully absorbed.
            For _y As Integer = _insertion To _sequence.Count - 1
                Dim _o As Object = _sequence(_y)
                ' Example: a one-slot block inserted at slot 5 leaves _tail = 6 and _orig = 5. If
                ' the next node is a free one-slot node, it is absorbed and _orig becomes 6. On
                ' the following node _tail <= _orig holds, no Nothing is added, and the rest of
                ' the row is copied unchanged. When _tail ends below _orig, Nothing entries fill
                ' the gap so the untouched nodes keep their slots.
                If _tail <= _orig Then
                    For _g As Integer = 1 To _orig - _tail
                        _new.Add(Nothing)
                    Next
                    For _x As Integer = _y To _sequence.Count - 1
                        _new.Add(_sequence(_x))
                    Next
                    Return True
                End If
                If _free_slot_node(_o) Then
                    If _o IsNot Nothing Then _consumed.Add(_o)
                ElseIf TypeOf _o Is spare Then
                    _reason = "switch"
                    Return False
                ElseIf _slots_of_node(_o) = 1 Then
                    _new.Add(_o)
                    _tail += 1
                Else
                    While _tail Mod 3 <> 0
                        _new.Add(Nothing)
                        _tail += 1
                    End While
                    _new.Add(_o)
                    _tail += 3
                End If
                ' _orig advances by each original node's slots whether the node was kept or
                ' absorbed, so each absorption narrows the gap between _tail and _orig.
                _orig += _slots_of_node(_o)
            Next

            ' If displacement remains at the end, the shifted nodes overrun the row; for example,
            ' _total = 12 with _tail = 13 fails with "space".
            If _tail > _total Then
                _reason = "space"
                Return False
            End If
            ' Trailing Nothing entries keep the planned row exactly _total slots long.
            For _g As Integer = 1 To _total - _tail
                _new.Add(Nothing)
            Next
            Return True
        End Function

        ''' <summary>
        ''' Commits a plan in several stages. First the tree is edited in place to match _new. Then
        ''' each circuit whose real index changed is moved in atoms and in both switchboard lists,
        ''' and its devices are copied from _feeder_clone to the new internal indexes. Last,
        ''' indexes, ways, layout, groups and colours are recalculated. _old_index must come from
        ''' _nodes_and_slots on the same row, because it decides which circuits count as moved.
        ''' </summary>
        Private Sub _apply_rearrangement(_new As List(Of Object),
                                         _taken_out As List(Of Object),
                                         _old_index As Dictionary(Of CircuitOM, Integer),
                                         _feeder As Object,
                                         _feeder_clone As Object,
                                         _atoms As BasicContainer(Of CircuitOM),
                                         _managed_switchboards As BasicContainer(Of CircuitOM),
                                         _all_switchboards As BasicContainer(Of CircuitOM))
            '*** Reorganiza el tree con la secuencia _new y traslada los circuitos que
            '*** cambian de índice.

            Dim _clone As DistributionBoard = TreeNode

            ' The undo check and group removal come before any tree edit; groups are rebuilt near
            ' the end by _add_group_coord_below and _add_group_all_below.
            _check_undo()

            _remove_group_all_below()

            '*** Retira del tree a los que lo van a abandonar.
            For Each _taken As Object In _taken_out
                ' Spares leave with Nodes.Remove, and other nodes with RemoveWithCircuit so their
                ' circuit goes with them. The moved node is in this list and returns through the
                ' placement loop.
                If TypeOf _taken Is spare Then
                    _clone.Nodes.Remove(_taken)
                Else
                    _clone.Nodes.RemoveWithCircuit(_taken)
                End If
            Next

            '*** Coloca las posiciones nuevas en el tree.
            For _z As Integer = 0 To _new.Count - 1
                Dim _m_node As Object = _new(_z)

                ' A Nothing in the plan becomes a new spare at that index. A real node is moved
                ' only when the tree does not already hold it at index _z, so nodes that kept
                ' their place are left alone.
                If _m_node Is Nothing Then
                    _clone.Nodes.Insert(_z, New spare)
                ElseIf _z >= _clone.Nodes.Count OrElse _clone.Nodes(_z) IsNot _m_node Then
                    If TypeOf _m_node Is spare Then
                        _clone.Nodes.Remove(_m_node)
                        _clone.Nodes.Insert(_z, _m_node)
                    Else
                        _clone.Nodes.RemoveWithCircuit(_m_node)
                        _clone.Nodes.InsertWithCircuit(_z, _m_node)
                    End If
                End If
            Next


            '*** Bloques libres sobrantes por el final.
            Do While _clone.Nodes.Count > _new.Count
                ' Placement can leave the tree longer than the plan. Trailing free nodes are
                ' removed until the lengths match, stopping at the first node that is not free.
                Dim _r As ElectricalOMCommon.Tree.TreeNode = _clone.Nodes(_clone.Nodes.Count - 1)
                If Not _free_slot_node(_r) Then Exit Do
                _clone.Nodes.Remove(_r)
            Loop

            '*** Circuitos que cambian de índice interno. Estado corriente y futuro.
            Dim _pairs As New List(Of Tuple(Of CircuitOM, Integer, Integer, Integer))
            ' Each tuple holds the circuit, its old index, its new real index in the edited tree,
            ' and its slot count.
            For Each _m_node In _new
                Dim _c As CircuitOM = _circuit_of_node(_m_node)
                If _c Is Nothing OrElse Not _old_index.ContainsKey(_c) Then Continue For
                Dim _new_i As Integer = _find_real_index_from_node_index(_m_node, _clone)
                If _new_i <> _old_index(_c) Then
                    _pairs.Add(Tuple.Create(_c, _old_index(_c), _new_i, _slots_of_node(_m_node)))
                End If
            Next

            '*** Estado previo de las listas, para desplazar los tramos sin corromperlos.
            Dim _old_atoms As BasicContainer(Of CircuitOM) = _atoms.ShallowCopy
            ' These snapshots let each transfer read its source from the state before any move.
            ' Reading the live lists could pick up a circuit that an earlier pair had already
            ' moved into that source index.
            Dim _old_managed_switchboards As BasicContainer(Of CircuitOM) = _managed_switchboards.ShallowCopy
            Dim _old_all_switchboards As BasicContainer(Of CircuitOM) = _all_switchboards.ShallowCopy

            '*** Limpia cada tramo de origen y retira sus dispositivos.
            For Each _packed In _pairs
                ' Every origin is cleared, and its devices removed slot by slot, before any
                ' transfer. Clearing inside the transfer loop could erase a circuit that another
                ' pair had just moved into that index.
                _clear_circuit_for_shift(_packed.Item2, _atoms, _managed_switchboards, _all_switchboards)
                For _a As Integer = 0 To _packed.Item4 - 1
                    _feeder._remove_all_devices(_internal_index(_packed.Item2) + _a, _side(_packed.Item2))
                Next
            Next

            '*** Desplaza las piezas de _atoms, _managed_switchboards y _all_switchboards
            '*** y copia sus dispositivos. De uno en uno, sin tocar el resto.
            For Each _packed In _pairs
                _atoms._transfer_from(_old_atoms, _packed.Item2, _packed.Item3)
                _managed_switchboards._transfer_from(_old_managed_switchboards, _packed.Item2, _packed.Item3)
                _all_switchboards._transfer_from(_old_all_switchboards, _packed.Item2, _packed.Item3)

                For _a As Integer = 0 To _packed.Item4 - 1
                    ' Devices are copied slot by slot from the old internal index plus offset to
                    ' the new internal index plus offset, using each index's side.
                    _feeder._copy_devices_at(_feeder_clone, _internal_index(_packed.Item2) + _a, _internal_index(_packed.Item3) + _a, _side(_packed.Item2), _side(_packed.Item3), True, False)
                Next
            Next

            ' _hide_changes starts true in compacted mode or when a final circuit is hidden. The
            ' loop below also sets it for a moved acting extension board or a non-group circuit
            ' whose element is set to ThreePhases. The value is passed to _post_shift_op_layout.
            Dim _hide_changes As Boolean = CompactedMode OrElse _has_hidden_final_circuit()
            '*** Los circuitos que cambian de lado dejan el modo manual y se reorientan.
            Dim _need_complete_reorient As New List(Of CircuitOM)


            For Each _packed In _pairs
                Dim _moved As CircuitOM = _packed.Item1
                Dim _fm As LayoutOM = TryCast(_moved, LayoutOM)
                ' Layout circuits other than switchboards are told of their index change directly.
                ' A switchboard is reached through whatever entry now sits at the new index in
                ' _all_switchboards.
                If _fm IsNot Nothing AndAlso Not TypeOf _fm Is SwitchBoardOM Then
                    _fm._handle_change_of_index(Me, _packed.Item2, _packed.Item3)
                End If
                Dim _sb_moved As SwitchBoardOM = TryCast(_all_switchboards(_packed.Item3), SwitchBoardOM)
                If _sb_moved IsNot Nothing Then
                    CType(_sb_moved, LayoutOM)._handle_change_of_index(Me, _packed.Item2, _packed.Item3)
                End If

                ' When the old and new indexes lie on different sides, a layout circuit leaves
                ' manual mode. It is queued for reorientation only if its orientation type matches
                ' this layout's orientation at the old index. Circuits that are not layouts are
                ' always queued.
                If _side(_packed.Item2) <> _side(_packed.Item3) Then
                    If _fm IsNot Nothing Then
                        _moved.IsManualMode = False
                        If _fm.Orientation.GetType Is Me.Orientation(_packed.Item2).GetType Then
                            _need_complete_reorient.Add(_moved)
                        End If
                    Else
                        _need_complete_reorient.Add(_moved)
                    End If
                End If

                Dim _ext_m As ExtensionBoardOM = TryCast(_moved, ExtensionBoardOM)
                If _ext_m IsNot Nothing AndAlso CType(_ext_m, LayoutOM)._acting_extension Then
                    _hide_changes = True
                ElseIf Not TypeOf _moved Is GroupOM Then
                    Dim _ne As element = TryCast(_moved.TreeNode, element)
                    If _ne IsNot Nothing AndAlso _ne.TypeElement IsNot Nothing _
                      AndAlso _ne.TypeElement.ThreePhaseSetting =
                             ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhases Then _hide_changes = True
                End If
            Next
            '*** Reorientación de los circuitos que cambian de lado.
            If _need_complete_reorient.Count > 0 Then _
              ReorientateDependentsInclusive(_need_complete_reorient)

            '*** Se reemplazan los índices de las listas con los reales sin reordenar.
            _atoms._reset_coords_no_order(0, Nothing)
            ' Indexes are reset without reordering, first on the working lists and then on List
            ' and this layout's switchboard lists. Only after that are occupied ways recounted and
            ' the post-rearrangement handler and layout run.
            _reset_switchboards_indexes_internal(_atoms, _managed_switchboards, _all_switchboards, True)
            List._reset_coords_no_order(0, Nothing)
            _reset_switchboards_indexes(True)
            _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
            _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
            _post_shift_op_layout(_hide_changes, True)
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            ' Colours are fixed on the edited tree, and other pages are notified last, once
            ' indexes and groups are final.
            EOMFunctions.FixDbColors(_clone, False)

            _notify_other_pages()
        End Sub

        ''' <summary>
        ''' Moves _drop_node above or below _target_node. "tree" is returned for a missing node, a
        ''' node dropped on itself, or a node not in the row. The node's slot count is turned into
        ''' Nothing entries, placed either beside the target or at the node's old position. The node
        ''' is then planned back in at the target.
        ''' </summary>
        Public Function _move_keeping_phases(_drop_node As element,
                                             _target_node As element,
                                             _above As Boolean,
                                             _apply As Boolean,
                                             ByRef _reason As String) As Boolean Implements LayoutOM._move_keeping_phases
            _reason = Nothing

            If _drop_node Is Nothing OrElse _target_node Is Nothing OrElse _drop_node Is _target_node Then
                _reason = "tree"
                Return False
            End If

            Dim _prev_index As Object, _prev_slot As Object, _clone_feeder As Object, _clone_managed As Object
            Dim _atoms_list As BasicContainer(Of CircuitOM), _managed_switchboards_list As BasicContainer(Of CircuitOM)
            Dim _all_switchboards_list As BasicContainer(Of CircuitOM)
            ' _pre_shift_op supplies the feeder and managed clones and the three working lists
            ' used both for planning and by _apply_rearrangement.
            Call _pre_shift_op(_prev_index, _prev_slot, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            '*** Fila actual con el slot de cada nodo. La reconstrucción se planea con
            '*** _plan_insertion.
            Dim _old_nodes As List(Of Object) = Nothing
            Dim _old_index As Dictionary(Of CircuitOM, Integer) = Nothing
            If Not _nodes_and_slots(_atoms_list, _old_nodes, _old_index, _reason) Then
                Return False
            End If

            If Not _old_nodes.Contains(_drop_node) OrElse Not _old_nodes.Contains(_target_node) Then
                _reason = "tree"
                Return False
            End If

            '*** Tramo de la fila entre la posición actual del nodo soltado y la posición destino.
            Dim _moved_slots As Integer = _slots_of_node(_drop_node)
            Dim _old_pos As Integer = _old_nodes.IndexOf(_drop_node)
            ' Example: dropping index 1 below index 4 gives _insertion = 5, _head = 2 and _tail =
            ' 4. Dropping index 6 above index 2 gives _head = 2 and _tail = 5. Only the nodes
            ' strictly between are scanned for three-phase ones.
            Dim _insertion As Integer = _old_nodes.IndexOf(_target_node) + If(_above, 0, 1)
            Dim _head As Integer = If(_old_pos < _insertion, _old_pos + 1, _insertion)
            Dim _tail As Integer = If(_old_pos < _insertion, _insertion - 1, _old_pos - 1)

            Dim _span_trifase As Boolean = False
            For _d As Integer = _head To _tail
                If _slots_of_node(_old_nodes(_d)) = 3 Then _span_trifase = True
            Next
            '*** Si el nodo es trifásico o el tramo no contiene trifásicos, el hueco se abre
            '*** junto al destino; si no, el nodo deja su hueco en su posición.
            Dim _head_stays As Boolean = _moved_slots = 3 OrElse Not _span_trifase

            Dim _new_sequence As New List(Of Object)
            Dim _insertion_pos As Integer
            ' When a one-slot node moves down past a three-phase node, its hole stays at the old
            ' position, before the nodes in between, so those nodes keep their slots.
            If _head_stays Then
                For Each _o As Object In _old_nodes
                    If _o IsNot _drop_node Then _new_sequence.Add(_o)
                Next
                ' The index is looked up again because removing the node and adding placeholders
                ' shifts the target's position.
                _insertion_pos = _new_sequence.IndexOf(_target_node) + If(_above, 0, 1)
                For _i As Integer = 1 To _moved_slots
                    _new_sequence.Insert(_insertion_pos, Nothing)
                Next
            Else
                For Each _o As Object In _old_nodes
                    If _o Is _drop_node Then
                        For _i As Integer = 1 To _moved_slots
                            _new_sequence.Add(Nothing)
                        Next
                    Else
                        _new_sequence.Add(_o)
                    End If
                Next
                _insertion_pos = _new_sequence.IndexOf(_target_node) + If(_above, 0, 1)
            End If

            '*** Se trata la inserción como un bloque. _plan_insertion inserta _drop_node en la
            '*** secuencia por la posición _insertion_pos y rechaza el desplazamiento si hay que
            '*** saltar un switch o no cabe la fila. _taken_out = lo que sale de la
            '*** fila, _new = la fila nueva.
            Dim _new_nodes As List(Of Object) = Nothing
            Dim _taken_out As List(Of Object) = Nothing
            If Not _plan_insertion(_new_sequence, _insertion_pos, New List(Of Object) From {_drop_node}, _new_nodes, _taken_out, _reason) Then Return False

            If Not _apply Then Return True

            '*** Junta _drop_node a los nodos libres absorbidos para retirarlos del tree.
            Dim _to_remove As New List(Of Object)(_taken_out)
            ' _drop_node heads the removal list so it leaves the tree along with the absorbed free
            ' nodes; it is then put back at its planned place from _new_nodes.
            _to_remove.Insert(0, _drop_node)

            _apply_rearrangement(_new_nodes, _to_remove, _old_index, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            Return True
        End Function

        ''' <summary>
        ''' Shifts _node along the row. Its slots become Nothing entries, and the node is reinserted
        ''' right after them, so the following nodes are pushed by the planner's cascade. The row
        ''' must contain the node and have a slot total that is a multiple of three, or the result
        ''' is "tree".
        ''' </summary>
        Public Function _shift_keeping_phases(_node As element,
                                              _up As Boolean,
                                              _apply As Boolean,
                                              ByRef _reason As String) As Boolean Implements LayoutOM._shift_keeping_phases
            _reason = Nothing

            Dim _prev_index As Object, _prev_slot As Object, _clone_feeder As Object, _clone_managed As Object
            Dim _atoms_list As BasicContainer(Of CircuitOM), _managed_switchboards_list As BasicContainer(Of CircuitOM)
            Dim _all_switchboards_list As BasicContainer(Of CircuitOM)
            Call _pre_shift_op(_prev_index, _prev_slot, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            '*** Fila actual con el slot de cada nodo y comprobación de sincronía tree↔atoms.
            Dim _old_nodes As List(Of Object) = Nothing
            Dim _old_index As Dictionary(Of CircuitOM, Integer) = Nothing
            If Not _nodes_and_slots(_atoms_list, _old_nodes, _old_index, _reason) Then
                Return False
            End If

            Dim _total As Integer = 0
            For Each _o As Object In _old_nodes
                _total += _slots_of_node(_o)
            Next
            '*** El nodo debe estar en la fila y la fila debe completar sus fases.
            If Not _old_nodes.Contains(_node) OrElse _total Mod 3 <> 0 Then
                _reason = "tree"
                Return False
            End If

            '*** Secuencia con el hueco que deja el nodo.
            Dim _new_sequence As New List(Of Object)(_old_nodes)
            ' Reversing turns an upward shift into a downward one, so _plan_insertion only ever
            ' cascades toward the end of the sequence.
            If _up Then _new_sequence.Reverse()
            Dim _old_pos As Integer = _new_sequence.IndexOf(_node)
            Dim _moved_slots As Integer = _slots_of_node(_node)
            _new_sequence.RemoveAt(_old_pos)
            For _i As Integer = 1 To _moved_slots
                _new_sequence.Insert(_old_pos, Nothing)
            Next

            Dim _new_nodes As List(Of Object) = Nothing
            Dim _taken_out As List(Of Object) = Nothing
            ' Example: if the node sits at index 2 with one slot, its placeholder takes index 2
            ' and the node is inserted at index 3.
            If Not _plan_insertion(_new_sequence, _old_pos + _moved_slots, New List(Of Object) From {_node}, _new_nodes, _taken_out, _reason) Then Return False
            '*** Si la fila se recorrió al revés, se vuelve a leer al derecho.
            If _up Then _new_nodes.Reverse()

            '*** Se aplica o solo se simula.
            If Not _apply Then Return True

            Dim _to_remove As New List(Of Object)(_taken_out)
            _to_remove.Insert(0, _node)
            _apply_rearrangement(_new_nodes, _to_remove, _old_index, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            Return True
        End Function

        ''' <summary>
        ''' Replaces a one-slot block with an empty three-slot block. "tree" is returned when the
        ''' node is not in the row, or when _apply is true and the node is not free; a simulation
        ''' accepts any node in the row. "l1" is returned when the block does not start on a
        ''' multiple of three or is not one slot wide.
        ''' </summary>
        Public Function _free_way_at(_node As element,
                                     _apply As Boolean,
                                     ByRef _reason As String) As Boolean Implements LayoutOM._free_way_at
            _reason = Nothing

            Dim _prev_index As Object, _prev_slot As Object, _clone_feeder As Object, _clone_managed As Object
            Dim _atoms_list As BasicContainer(Of CircuitOM), _managed_switchboards_list As BasicContainer(Of CircuitOM)
            Dim _all_switchboards_list As BasicContainer(Of CircuitOM)
            Call _pre_shift_op(_prev_index, _prev_slot, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            '*** Fila actual y sincronía tree↔atoms.
            Dim _nodes As List(Of Object) = Nothing
            Dim _old_index As Dictionary(Of CircuitOM, Integer) = Nothing
            If Not _nodes_and_slots(_atoms_list, _nodes, _old_index, _reason) Then
                Return False
            End If

            '*** Bloque que se vacía.
            Dim _m As Integer = _nodes.IndexOf(_node)
            If _m < 0 OrElse (_apply AndAlso Not _free_slot_node(_node)) Then
                _reason = "tree"
                Return False
            End If

            '*** El bloque debe empezar en una frontera de fase y ocupar un solo slot.
            Dim _slot As Integer = 0
            For _x As Integer = 0 To _m - 1
                _slot += _slots_of_node(_nodes(_x))
            Next
            If _slot Mod 3 <> 0 OrElse _slots_of_node(_node) <> 1 Then
                _reason = "l1"
                Return False
            End If

            '*** Secuencia: fila actual con el bloque vaciado y la inserción de un bloque vacío
            '*** de tres slots en su lugar. Se planea con _plan_insertion.
            Dim _emptied As New List(Of Object)(_nodes)
            ' The block's entry becomes Nothing, and three Nothing entries are planned in front of
            ' it, so the later nodes cascade down until free nodes absorb the growth.
            _emptied(_m) = Nothing
            Dim _new_nodes As List(Of Object) = Nothing
            Dim _taken_out As List(Of Object) = Nothing
            If Not _plan_insertion(_emptied, _m,
              New List(Of Object) From {Nothing, Nothing, Nothing}, _new_nodes, _taken_out, _reason) Then Return False

            If Not _apply Then Return True

            Dim _to_remove As New List(Of Object)(_taken_out)
            _to_remove.Insert(0, _node)
            _apply_rearrangement(_new_nodes, _to_remove, _old_index, _clone_feeder, _clone_managed, _atoms_list, _managed_switchboards_list, _all_switchboards_list)

            Return True
        End Function

#End Region

#Region "Hidden circuits"

        ''' <summary>
        ''' True when the circuit is not forced to display, and either the layout is compacted or
        ''' the circuit is hidden for normal mode, and its tree node, cast to element, is not
        ''' floating.
        ''' </summary>
        Protected Function _condition_to_hide_final_circuit(_circuit As CircuitOM)
            Return Not _circuit._forced_display AndAlso (CompactedMode OrElse _circuit._hidden_for_normal_mode) AndAlso Not CType(_circuit.TreeNode, element).Floating
        End Function

        ''' <summary>
        ''' Base hook: no circuit gets exceptional way treatment unless a derived layout overrides
        ''' this.
        ''' </summary>
        Protected Overridable Function _exceptional_treatment_for_way(_circuit As CircuitOM)
            Return False
        End Function

#End Region


#Region "Extended zone"

        ''' <summary>
        ''' Base hook: no index counts as a tie way unless a derived layout overrides this.
        ''' </summary>
        Protected Overridable Function _tie_way(_index As Integer, _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            Return False
        End Function

#End Region

    End Class
End Namespace
