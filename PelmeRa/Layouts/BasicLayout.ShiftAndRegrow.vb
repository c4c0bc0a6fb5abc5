' Moves a circuit one slot up or down within a layout whose atoms, managed switchboards and all
' switchboards are kept as parallel containers indexed alike. It also gates regrowing, applies
' layout displacements to circuits, draws conductor groups for unmanaged switchboards and spreads
' UK forms test data across a switchboard's sources. Each shift runs `_pre_shift_op`, then
' `_shiftable_internal`, then `_pre_shift_check`; only if all pass does it mutate the containers
' inside an undo bracket raised on the tree view. The board-collection functions walk the atoms
' and descend into acting extension boards. Each is guarded by an instance flag, so a nested call
' on the same layout returns an empty list instead of recursing.
Imports MiviTro.Geometry
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Data.FinalCircuits
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM


#Region "Shift"


        ''' <summary>
        ''' Ignores `_atoms` and resolves the index through `_find_node_index_from_real_index` with
        ''' no extra argument. Both shifts call it with the unadjusted first free index before any
        ''' circuit moves, and the result is later handed to `_fix_nodes`.
        ''' </summary>
        Protected Overridable Function _find_node_index_for_shift(ByVal _free_index As Integer, ByVal _atoms As BasicContainer(Of CircuitOM)) As Object
            Return _find_node_index_from_real_index(_free_index, Nothing)

        End Function

        ''' <summary>
        ''' Returns False and changes nothing when `_shiftable_internal` or `_pre_shift_check`
        ''' rejects the move. Otherwise it mutates in a fixed order: regrow need is read, circuits
        ''' are moved, the vacated slot is cleared, nodes and devices follow, ways are reset, and
        ''' layout and groups are rebuilt. All of this sits between the begin-undo and end-undo
        ''' calls, so it is recorded as one undoable step.
        ''' </summary>
        Public Overridable Function _shift_up(ByVal _node As element) As Boolean Implements Primitives.LayoutOM._shift_up
            Dim _operation_valid As Boolean
            Dim _signed_step As Integer

            Dim _stop_index As Integer
            Dim _start_index As Integer
            Dim _pre_shift_validated As Boolean
            Dim _pre_shift_start_free_index As Integer
            Dim _internal_pre_shift_operation_result As Object
            Dim _from_function As Object
            Dim _object_canvas As Object
            Dim _object_feeder As Object

            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards As BasicContainer(Of CircuitOM)
            Dim _all_switchboards As BasicContainer(Of CircuitOM)

            _pre_shift_op(_from_function, _object_feeder, _object_canvas, _internal_pre_shift_operation_result, _atoms, _managed_switchboards, _all_switchboards)

            Dim ret As Boolean
            Dim _first_free_index As Integer
            ' `_start_index` has not been assigned yet at this point, so the forced stop index
            ' takes its default value of zero.
            Dim _forced_stop_index As Integer = _start_index
            Dim _forced_start_index As Integer = 0
            Dim _forced_step As Integer = -1
            _start_index = _forced_start_index
            _stop_index = _forced_stop_index
            _signed_step = _forced_step
            Dim _regrow_required As Boolean
            Dim _checked_stop_index As Integer
            Dim _children_count_restore As Integer
            Dim _tree_view As ElectricalOMCommon.Tree.TreeView

            ' `_shiftable_internal` receives the index, step and output variables and produces the
            ' first free index, the pre-shift start free index and a new `_start_index`, which the
            ' following lines read.
            _operation_valid = _shiftable_internal(_signed_step, _stop_index, _node, _first_free_index, _pre_shift_start_free_index, _start_index, _atoms, _managed_switchboards, _all_switchboards)
            ret = _operation_valid
            ' The step handed to the check, regrow, shift and node-fixing calls is the negation of
            ' the start index returned by `_shiftable_internal`. For example, a returned start
            ' index of 1 gives a step of -1.
            _checked_stop_index = -_start_index
            If ret Then
                _pre_shift_validated = _pre_shift_check(_object_feeder, _first_free_index, _pre_shift_start_free_index, _checked_stop_index, _all_switchboards, Nothing)
            End If

            If _pre_shift_validated Then
                Dim _node_index_restore As Integer = _node.Index
                _tree_view = _obtain_tree_view()
                Dim _shift_index As Integer = _first_free_index
                _tree_view._RaiseNeedsBeginUndo("Shift circuit up", True, _children_count_restore)
                _check_undo()
                ' Groups below are removed before any circuit moves and are re-added by
                ' `_add_group_coord_below` and `_add_group_all_below` only after layout, so they
                ' are rebuilt from the final positions.
                _remove_group_all_below()
                Dim _ok As Object = _find_node_index_for_shift(_first_free_index, _atoms)
                Dim _body_moved As Boolean

                ' Only a three-phase node, type `cnPh3`, sets the body-moved flag passed to
                ' `_shift_devices`. `_shift_down` always passes False.
                _body_moved = _node.type = element.cnPh3
                ' This runs before `_shift_circuits`, so it inspects the containers while the
                ' circuits are still at their pre-shift positions.
                _regrow_required = _require_regrow_for_shift(_first_free_index, _pre_shift_start_free_index, _checked_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_first_free_index, _pre_shift_start_free_index, _checked_stop_index, _atoms, _managed_switchboards, _all_switchboards, False)
                ' After the circuits are moved, the source slot is cleared in all three containers
                ' together, keeping them aligned by index.
                _clear_circuit_for_shift(_pre_shift_start_free_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_node_index_restore, _ok, _checked_stop_index)
                _shift_devices(_first_free_index, _pre_shift_start_free_index, _checked_stop_index, _object_canvas, _body_moved)
                ' Occupied ways are reset here on the containers from `_pre_shift_op`, and again
                ' after `_post_shift_op` on the layout's own `List`, `ListSwitchboards` and
                ' `ListAllSwitchboards`.
                _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
                _post_shift_op(_object_feeder, _object_canvas, _shift_index, _first_free_index, _pre_shift_start_free_index, _checked_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _UpdateAtomsAfterShiftAndDragDrop()
                _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
                _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)

                _post_shift_op_layout(_regrow_required, True)

                _add_group_coord_below(Nothing)
                _add_group_all_below()
                _tree_view._RaiseNeedsEndUndo(_children_count_restore)
            End If
            Return _pre_shift_validated
        End Function

        ''' <summary>
        ''' Flips the sign of `_c_tawosc` on every non-null atom whose `_legacy_valid_tawosc` flag
        ''' is set, so 5 becomes -5. Both shifts call it exactly once per completed move.
        ''' </summary>
        Sub _UpdateAtomsAfterShiftAndDragDrop()
            Dim c As CircuitOM
            For Each c In Me.Atoms
                If c IsNot Nothing Then
                    If c._legacy_valid_tawosc Then
                        c._c_tawosc = -c._c_tawosc
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Applies `NoQWithoutCount` to the same index in all three containers, so none of them is
        ''' left out of step with the others at that slot.
        ''' </summary>
        Public Sub _clear_circuit_for_shift(ByVal _index As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM))
            _atoms.NoQWithoutCount(_index)
            _managed_switchboards.NoQWithoutCount(_index)
            _all_switchboards.NoQWithoutCount(_index)
        End Sub
        ''' <summary>
        ''' Loops from `_start_index` to `_stop_index + _step`, moving by the sign of `-_step`, and
        ''' reads slot `ll - _step` each time. With start 2, stop 5 and step -1, ll runs 2, 3, 4 and
        ''' slots 3, 4, 5 are examined. It stops at the first acting extension board, or at a
        ''' non-group circuit whose type element is set to three-phase supply side.
        ''' </summary>
        Public Function _require_regrow_for_shift(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _managed_switchboards As BasicContainer(Of CircuitOM), ByVal _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            Dim _ret As Boolean = False
            Dim _extended As Object
            Dim lm As ExtensionBoardOM

            For ll = _start_index To _stop_index + _step Step Math.Sign(-_step)
                _extended = _circuit_extended_from_containers(ll - _step, _atoms, _managed_switchboards, _all_switchboards, False)
                lm = TryCast(_extended, ExtensionBoardOM)
                If lm IsNot Nothing AndAlso lm._acting_extension Then
                    _ret = True
                    Exit For
                End If
                If _extended IsNot Nothing Then
                    ' Groups are skipped without their tree node being read. Empty slots give a
                    ' null result and fall through both tests.
                    If TypeOf (_extended) Is GroupOM Then Continue For
                    Dim _tn As element = _extended.TreeNode
                    If _tn.TypeElement IsNot Nothing Then
                        If _tn.TypeElement.ThreePhaseSetting = FinalCircuitType.EnumThreePhaseSettings.three_phase_supply_side Then
                            _ret = True
                            Exit For
                        End If
                    End If
                End If
            Next
            ' `Or` is not short-circuiting, so `_has_hidden_final_circuit` is called on every
            ' invocation. A True from `CompactedMode` or a hidden final circuit forces a regrow
            ' even when no examined slot qualified.
            Return _ret Or CompactedMode Or _has_hidden_final_circuit()
        End Function

        ''' <summary>
        ''' Follows the same validate-then-mutate sequence as `_shift_up`, with step +1 and stop at
        ''' the last atom index. It returns False without touching the containers if validation
        ''' fails.
        ''' </summary>
        Public Overridable Function _shift_down(ByVal _node As element) As Boolean Implements Primitives.LayoutOM._shift_down
            Dim _operation_valid As Boolean
            Dim _start_index As Integer
            Dim _stop_index As Integer
            Dim _signed_step As Integer
            Dim _pre_shift_validated As Boolean
            Dim _pre_shift_start_free_index As Integer
            Dim ret As Boolean
            Dim _first_free_index As Integer
            Dim _from_function As Object
            Dim _object_feeder As Object
            Dim _object_canvas As Object
            Dim _pre_shift_operation_result As Object

            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards As BasicContainer(Of CircuitOM)
            Dim _all_switchboards As BasicContainer(Of CircuitOM)

            _pre_shift_op(_from_function, _object_feeder, _object_canvas, _pre_shift_operation_result, _atoms, _managed_switchboards, _all_switchboards)


            Dim _forced_stop_index As Integer = Atoms.Length - 1
            Dim _forced_start_index As Integer = 0
            Dim _forced_step As Integer = 1

            _start_index = _forced_start_index
            _stop_index = _forced_stop_index
            _signed_step = _forced_step
            Dim _regrow_required As Boolean
            Dim _shifted_index As Integer

            _operation_valid = _shiftable_internal(_signed_step, _stop_index, _node, _first_free_index, _pre_shift_start_free_index, _start_index, _atoms, _managed_switchboards, _all_switchboards)

            ret = _operation_valid
            Dim _start_index_shift_up As Integer = _start_index
            _shifted_index = _first_free_index
            ' When `_shiftable_internal` returns a start index of 3, the shift start moves two
            ' slots further. For example, a first free index of 4 becomes 6. The check, regrow
            ' test, circuit and device shifts use this adjusted index, while
            ' `_find_node_index_for_shift` still gets the unadjusted one.
            If _start_index_shift_up = 3 Then _shifted_index = _shifted_index + 2

            If ret Then
                _pre_shift_validated = _pre_shift_check(_object_feeder, _shifted_index, _pre_shift_start_free_index, _start_index_shift_up, _all_switchboards, Nothing)
            End If

            If _pre_shift_validated Then
                Dim _node_index_restore As Integer = _node.Index
                Dim _tree_view As ElectricalOMCommon.Tree.TreeView
                Dim _children_count_restore As Integer
                _tree_view = _obtain_tree_view()
                _tree_view._RaiseNeedsBeginUndo("Shift circuit down", True, _children_count_restore)
                _check_undo()
                _remove_group_all_below()
                Dim _ok As Object = _find_node_index_for_shift(_first_free_index, _atoms)

                _regrow_required = _require_regrow_for_shift(_shifted_index, _pre_shift_start_free_index, _start_index_shift_up, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_shifted_index, _pre_shift_start_free_index, _start_index_shift_up, _atoms, _managed_switchboards, _all_switchboards, False)
                _clear_circuit_for_shift(_pre_shift_start_free_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_node_index_restore, _ok, _start_index_shift_up)
                _shift_devices(_shifted_index, _pre_shift_start_free_index, _start_index_shift_up, _object_canvas, False)

                ' Unlike `_shift_up`, occupied ways on the `_pre_shift_op` containers are not
                ' reset before `_post_shift_op`. Only the layout's own lists are reset afterwards.
                _post_shift_op(_object_feeder, _object_canvas, _shifted_index, _first_free_index, _pre_shift_start_free_index, _start_index_shift_up, _atoms, _managed_switchboards, _all_switchboards)
                _UpdateAtomsAfterShiftAndDragDrop()
                _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
                _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
                _post_shift_op_layout(_regrow_required, True)

                _add_group_coord_below(Nothing)
                _add_group_all_below()
                _tree_view._RaiseNeedsEndUndo(_children_count_restore)

            End If

            Return _pre_shift_validated
        End Function

#End Region

#Region "Regrow Padding Distances"

        ''' <summary>
        ''' Regrowing is skipped while `_no_regrow` is set or while the root container is copying or
        ''' adding multiple sources. In every other case the work goes to `_Regrow`.
        ''' </summary>
        Public Overrides Sub Regrow() Implements Primitives.ExposedLayoutOM.Regrow
            If _no_regrow Then Exit Sub
            If RootContainer.CopyingAddingMultiSources Then Exit Sub
            _Regrow()
        End Sub


#End Region

#Region "Layout"

        ''' <summary>
        ''' Does nothing while displacement is disabled on this layout or globally on the root.
        ''' Otherwise it adds the offset to the circuit's origin and stores the offset itself in
        ''' `c_Origin`. For example, origin (10,0) with offset (5,5) becomes (15,5), and `c_Origin`
        ''' becomes (5,5).
        ''' </summary>
        Protected Sub _common_layout_internal(ByVal _circuit As CircuitOM, ByVal ff As gPoint)

            If _disableDisplacmentForReconnectinOrphan OrElse RootContainer._disableDisplacmentForReconnectinOrphanGlobal Then
                Exit Sub
            End If

            _circuit.Origin += ff
            _circuit.c_Origin = ff

        End Sub

        ''' <summary>
        ''' Acts only on circuits whose layer is the same object as this layout's layer.
        ''' `Displacement` is still recorded when the common step returns early because displacement
        ''' is disabled.
        ''' </summary>
        Protected Sub _layout_internal(ByVal _circuit As CircuitOM, ByVal ff As gPoint)

            If _circuit.Layer IsNot Me.Layer Then Exit Sub
            _common_layout_internal(_circuit, ff)
            _circuit.Displacement = ff

        End Sub
        ''' <summary>
        ''' Same layer test and the same early return as `_layout_internal`, but it records the
        ''' offset in `QuickDisplacement` instead of `Displacement`.
        ''' </summary>
        Protected Sub _quick_layout_internal(ByVal _circuit As CircuitOM, ByVal ff As gPoint)
            If _circuit.Layer IsNot Me.Layer Then Exit Sub
            _common_layout_internal(_circuit, ff)
            _circuit.QuickDisplacement = ff
        End Sub
        ''' <summary>
        ''' Draws conductor groups only for switchboards on this layer whose slot in
        ''' `ManagedSwitchboards` is empty at the same index. It also skips those whose active
        ''' switchboard appears in the root's displaced boards.
        ''' </summary>
        Private Sub _draw_conductors_switchboards_alt()
            Dim _sw As SwitchBoardOM
            Dim _root As RootContainer = _obtain_root_container()
            For ll As Integer = 0 To AllSwitchboards.Length - 1
                _sw = AllSwitchboards.Item(ll)
                If _sw IsNot Nothing Then
                    ' `And` evaluates both sides, so `ManagedSwitchboards` is indexed with every
                    ' index that has a non-null switchboard and must be at least as long as
                    ' `AllSwitchboards`.
                    If ManagedSwitchboards.Item(ll) Is Nothing And _sw.Layer Is Me.Layer Then
                        If _root._get_displaced_dbs.Contains(_sw.ActiveSwitchboard) Then Continue For

                        DrawConductorGroups(_sw)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Same selection as `_draw_conductors_switchboards_alt`, but without excluding the root's
        ''' displaced boards.
        ''' </summary>
        Private Sub _draw_conductors_switchboards()
            Dim _sw As SwitchBoardOM
            Dim _root As RootContainer = _obtain_root_container()
            For ll As Integer = 0 To AllSwitchboards.Length - 1
                _sw = AllSwitchboards.Item(ll)
                If _sw IsNot Nothing Then
                    If ManagedSwitchboards.Item(ll) Is Nothing And _sw.Layer Is Me.Layer Then
                        DrawConductorGroups(_sw)
                    End If
                End If
            Next

        End Sub

        ''' <summary>
        ''' Returns an empty list unless this layout is a `SwitchBoardOM`. Otherwise it gathers one
        ''' test per switchboard source, dropping sources for which `getUKFormsDBTestInternal`
        ''' yields Nothing.
        ''' </summary>
        Public Function GetUKFromsMultiSourcesDBtests(ByVal dbt As ElectricalOMCommon.DBTest) As List(Of ElectricalOMCommon.DBTest)
            Dim dbts As List(Of DBTest) = New List(Of DBTest)
            Dim sb As SwitchBoardOM = TryCast(Me, SwitchBoardOM)
            If sb IsNot Nothing Then
                For Each c As CircuitOM In sb.Switchboards
                    Dim uk_forms_dbt As ElectricalOMCommon.DBTest = getUKFormsDBTestInternal(c, dbt)
                    If uk_forms_dbt IsNot Nothing Then
                        dbts.Add(uk_forms_dbt)
                    End If
                Next
            End If
            Return dbts
        End Function

        ''' <summary>
        ''' Applies the test to every source in `Switchboards`, then to the next and previous
        ''' switchboards when they exist. Nothing happens unless this layout is a `SwitchBoardOM`.
        ''' </summary>
        Public Sub SetUKFromsDBRowsFromMultipleSources(ByVal dbt As ElectricalOMCommon.DBTest)
            Dim sb As SwitchBoardOM = TryCast(Me, SwitchBoardOM)
            If sb IsNot Nothing Then
                For Each c As CircuitOM In sb.Switchboards
                    SetUKFormsInternal(c, dbt)
                Next
                If sb.SwitchboardNext IsNot Nothing Then
                    SetUKFormsInternal(sb.SwitchboardNext, dbt)
                End If
                If sb.SwitchboardPrevious IsNot Nothing Then
                    SetUKFormsInternal(sb.SwitchboardPrevious, dbt)
                End If
            End If
        End Sub
#End Region

#Region "Managed Dbs"


        ''' <summary>
        ''' Asks the given layout for its managed boards from its own `List` and `ListSwitchboards`,
        ''' with offset zero. The boards and the triplets filled into `_ext_pairs` are appended to
        ''' the caller's `_list` and `_pairs`.
        ''' </summary>
        Public Shared Function _obtain_managed_dbs_from_extension(ByVal _grp As LayoutOM, ByVal _list As List(Of CircuitOM), ByVal _pairs As List(Of Algo.Triplet), ByVal _inclusive As Boolean) As Object
            Dim _ext_pairs As List(Of Algo.Triplet)
            For Each o As CircuitOM In _grp._obtain_managed_dbs(_grp.List, _grp.ListSwitchboards, _ext_pairs, _inclusive, 0)
                _list.Add(o)
            Next
            For Each t As Algo.Triplet In _ext_pairs
                _pairs.Add(t)
            Next
        End Function

        Public Overridable Function _obtain_managed_dbs(ByVal _atoms As BasicContainer(Of CircuitOM), ByVal _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), ByVal _inclusive As Boolean, ByVal _offset As UInteger) As IEnumerable(Of CircuitOM) Implements LayoutOM._obtain_managed_dbs
            Return _obtain_managed_dbs_internal(_atoms, _switchboards, _pairs, _inclusive, _offset)
        End Function

        ''' <summary>
        ''' Uses this layout's atoms and managed switchboards with offset zero, forwarding
        ''' `_inclusive` and the by-reference pairs list.
        ''' </summary>
        Public Overridable Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet), Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One, Optional ByVal _inclusive As Boolean = False) As IEnumerable(Of CircuitOM) Implements LayoutOM._obtain_managed_dbs
            Return _obtain_managed_dbs(Me.Atoms, Me.ManagedSwitchboards, _pairs, _inclusive, 0)
        End Function

#End Region

#Region "All Dbs"

        ''' <summary>
        ''' A switchboard contributes its active switchboard rather than itself, and any other
        ''' circuit is added as given.
        ''' </summary>
        Protected Sub _add_to_all_dbs(ByVal _circuit As CircuitOM, ByVal _list As List(Of CircuitOM))
            Dim s As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
            If s IsNot Nothing Then
                _list.Add(s.ActiveSwitchboard)
            Else
                _list.Add(_circuit)
            End If
        End Sub

        ''' <summary>
        ''' Covers indices from `_start_index` up to `_stop_index - 1`. The flag makes a re-entrant
        ''' call on this layout return an empty list, which stops cycles through extension boards
        ''' that lead back here.
        ''' </summary>
        Public Function _obtain_all_dbs_for_supply_side_padding_internal(ByVal _start_index As Integer, _stop_index As Integer) As List(Of CircuitOM)
            Dim _ret As List(Of CircuitOM)
            Dim l_atom As LayoutOM
            Dim _c As CircuitOM
            _ret = New List(Of CircuitOM)

            If _obtaining_all_dbs_for_supply_side_padding Then Return _ret
            _obtaining_all_dbs_for_supply_side_padding = True

            For _i As Integer = _start_index To _stop_index - 1
                _c = Atoms.Item(_i)
                ' An empty atom slot falls back to the switchboard at the same index in
                ' `AllSwitchboards`. A slot that is empty in both contributes nothing.
                If _c Is Nothing Then
                    _c = AllSwitchboards.Item(_i)
                    If _c IsNot Nothing Then
                        l_atom = DirectCast(TryCast(_c, ExtensionBoardOM), LayoutOM)
                        ' An acting extension board is replaced by the boards it collects itself
                        ' for side One. Any other entry is kept only if it is a `LayoutOM`.
                        If l_atom IsNot Nothing AndAlso l_atom._acting_extension Then
                            _ret.AddRange(l_atom._obtain_all_dbs_for_supply_side_padding(VDFTypes.FeederSide.One))
                        Else
                            If TypeOf (_c) Is LayoutOM Then
                                _ret.Add(_c)
                            End If
                        End If
                    End If
                Else
                    l_atom = DirectCast(TryCast(_c, ExtensionBoardOM), LayoutOM)
                    If l_atom IsNot Nothing AndAlso l_atom._acting_extension Then
                        _ret.AddRange(l_atom._obtain_all_dbs_for_supply_side_padding(VDFTypes.FeederSide.One))
                    Else
                        If TypeOf (_c) Is LayoutOM Then
                            _ret.Add(_c)
                        End If
                    End If
                End If
            Next

            _obtaining_all_dbs_for_supply_side_padding = False
            Return _ret
        End Function


        Public Overridable Function _obtain_all_dbs_for_supply_side_padding(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As List(Of CircuitOM) Implements LayoutOM._obtain_all_dbs_for_supply_side_padding
            ' Scans every atom index, 0 through `Atoms.Length - 1`.
            Return _obtain_all_dbs_for_supply_side_padding_internal(0, Atoms.Length)
        End Function

        ''' <summary>
        ''' Reads each slot through `_circuit_extended` and skips anything that is not a `LayoutOM`.
        ''' Acting extensions are expanded recursively. Every board goes through `_add_to_all_dbs`,
        ''' so switchboards appear as their active switchboard. The flag blocks re-entrant calls on
        ''' the same layout, which then return an empty list.
        ''' </summary>
        Public Overridable Function _obtain_all_dbs_internal(ByVal _start_index As UInteger, ByVal _stop_index As UInteger) As IEnumerable(Of CircuitOM)
            Dim _ret As New List(Of CircuitOM)
            Dim _t As Algo.Triplet
            Dim l_atom As LayoutOM
            If _obtaining_all_dbs Then Return _ret
            _obtaining_all_dbs = True

            For _i As Integer = _start_index To _stop_index - 1
                l_atom = TryCast(_circuit_extended(_i, False), LayoutOM)
                If l_atom IsNot Nothing Then
                    If l_atom._acting_extension Then
                        For Each c As CircuitOM In l_atom._obtain_all_dbs(VDFTypes.FeederSide.One)
                            _add_to_all_dbs(c, _ret)
                        Next
                    Else
                        _add_to_all_dbs(l_atom, _ret)
                    End If
                End If
            Next

            _obtaining_all_dbs = False
            Return _ret
        End Function


        Public Overridable Function _obtain_all_dbs(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As IEnumerable(Of CircuitOM) Implements LayoutOM._obtain_all_dbs
            Return _obtain_all_dbs_internal(0, Atoms.Length)
        End Function

#End Region


        ''' <summary>
        ''' Collapses both the atom container and the switchboard container at the same index, so
        ''' the two stay aligned after the collapse.
        ''' </summary>
        Public Overrides Sub CollapseContainer(ByVal idx As UInteger) Implements Primitives.GroupOM.CollapseContainer
            MyBase.CollapseContainer(idx)
            MyBase.CollapseContainerSwitchboard(idx)
        End Sub

    End Class
End Namespace
