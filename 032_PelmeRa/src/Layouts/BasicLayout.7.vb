Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts
    <Serializable> Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements Primitives.LayoutOM
#Region "Common"
        Protected Sub _ways_visibility_from_container(_Atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            Dim w As Integer
            Dim ph As Boolean
            _number_and_phase(w, ph)
            Dim actype As String
            _position_information(False)
            Dim treated_multiphase As Boolean = False
            Dim hide_daisy As Boolean
            Dim treated As Boolean = False
            Dim use_two_phase As Boolean = False
            For q As Integer = 0 To _Atoms.Length - 1
                ' While a multiphase group is open, hide_daisy and use_two_phase carry over to the
                ' later ways of the group. They are reset only at the group's last way.
                If treated_multiphase = False Then
                    hide_daisy = False
                    use_two_phase = False
                End If
                Dim fc As CircuitOM = _circuit_extended_from_containers(q, _Atoms, _managed_switchboards, _all_switchboards, False)
                Dim ii As Integer = _internal_index(q)
                Dim dbside = Me._side(q)
                ' Each way is restored first, so visibility is rebuilt from scratch on every pass
                ' rather than building on an earlier hide.
                Me._restore_way_alternate(q)
                If fc IsNot Nothing Then
                    treated = True
                    Dim nohide_daisy As Boolean =
                    Not TypeOf fc Is GroupOM OrElse TypeOf fc.TreeNode Is element AndAlso DirectCast(fc.TreeNode, element).Floating
                    If Elements.Functions._single_phase(fc.Phase) Then
                        ' With ph set, a single-phase circuit also opens a multiphase group
                        ' spanning w ways.
                        If ph Then
                            treated_multiphase = True
                        End If
                    Else
                        treated_multiphase = True
                        If Not TypeOf fc Is GroupOM OrElse TypeOf fc.TreeNode Is element AndAlso DirectCast(fc.TreeNode, element).Floating Then
                            Dim db As element = fc.TreeNode
                            If db.TypeElement IsNot Nothing AndAlso db.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhaseTwoPhase Then
                                use_two_phase = True
                                actype = db.TwoPhaseType
                            End If
                        End If

                    End If
                    If nohide_daisy Then
                        hide_daisy = _condition_to_hide_final_circuit(fc)
                    End If
                End If
                If treated OrElse treated_multiphase Then
                    If hide_daisy Then
                        Me._clear_way_alternate(q, False)
                        ' A hidden final circuit skips the empty-way and exceptional checks but
                        ' still reaches the group bookkeeping at final.
                        GoTo final
                    End If
                End If
                If Not treated And Not treated_multiphase Then
                    ' An empty way that belongs to no multiphase group is hidden unless empty ways
                    ' are set visible.
                    If _empty_ways_visible() = False Then Me._clear_way_alternate(q, False)
                Else
                    If treated_multiphase Then
                        ' q - q Mod w is the first way of the current group. For example, with w=3
                        ' and q=7 it is 6, so every way of the group is tested against the group's
                        ' first circuit.
                        If _exceptional_treatment_for_way(_circuit_extended_from_containers(q - q Mod w, _Atoms, _managed_switchboards, _all_switchboards, False)) OrElse _tie_way(q - q Mod w, _all_switchboards) Then
                            Me._clear_way_alternate(q, False)
                        End If
                    End If
                End If
final:
                ' This is the last way of a group of w ways. For example, with w=3 and q=5, the
                ' group is ways 3..5. Group state is applied here and then reset, so it must run
                ' even after the GoTo above.
                If q Mod w = w - 1 Then
                    If use_two_phase And Not hide_daisy Then

                        ' For two-phase circuits, only the 1-based positions listed in actype stay
                        ' visible in the group. The others are cleared. For example, with q=5 and
                        ' w=3, i=1 maps to way 3.
                        For i = 1 To w
                            If Not actype.Contains(i) Then
                                Me._clear_way_alternate(q - (w - 1) + i - 1, i = 1)
                            Else
                                Me._restore_way_alternate(q - (w - 1) + i - 1)
                            End If
                        Next
                    End If
                    treated_multiphase = False
                    use_two_phase = False
                    hide_daisy = False
                End If
                treated = False
            Next
        End Sub
        Protected Function _pre_shift_check(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As BasicContainer(Of CircuitOM), Optional _treated_circuit As CircuitOM = Nothing) As Boolean Implements LayoutOM._pre_shift_check
            Try
                Dim _remember_sides As New Dictionary(Of SwitchBoardOM, FeederSide)
                Dim j As Integer
                Dim sw As SwitchBoardOM
                Dim newside As FeederSide
                ' Every switchboard way is checked against the side it will sit on after the
                ' shift. The ways are read in three ranges: those before the moved range, the
                ' moved range and those after it. Keys are ActiveSwitchboard, so all ways of one
                ' board must land on one side, or the shift is refused.
                For j = 0 To Math.Min(_start_index - _step - 1, _stop_index - 1)
                    sw = _all_switchboards(j)

                    If sw Is Nothing Then Continue For
                    If sw Is _treated_circuit Then Continue For
                    sw = sw.ActiveSwitchboard
                    newside = Me._side(_f.Invoke(j))
                    If _remember_sides.ContainsKey(sw) Then
                        If _remember_sides.Item(sw) = newside Then Continue For
                        Return False
                    Else
                        _remember_sides.Item(sw) = newside
                    End If
                Next
                ' In the moved range, index j receives the circuit now at j - _step. For example,
                ' with _step -1, start 2 and stop 5, ways 2..4 take the circuits now at 3..5.
                For j = _start_index To _stop_index + _step Step -_step
                    sw = _all_switchboards(j - _step)

                    If sw Is Nothing Then Continue For
                    If sw Is _treated_circuit Then Continue For
                    sw = sw.ActiveSwitchboard
                    newside = Me._side(_f.Invoke(j))
                    If _remember_sides.ContainsKey(sw) Then
                        If _remember_sides.Item(sw) = newside Then Continue For
                        Return False
                    Else
                        _remember_sides.Item(sw) = newside
                    End If
                Next
                For j = Math.Max(_start_index - _step + 1, _stop_index + 1) To Atoms.Length - 1
                    sw = _all_switchboards(j)

                    If sw Is Nothing Then Continue For
                    If sw Is _treated_circuit Then Continue For
                    sw = sw.ActiveSwitchboard
                    newside = Me._side(_f.Invoke(j))
                    If _remember_sides.ContainsKey(sw) Then
                        If _remember_sides.Item(sw) = newside Then Continue For
                        Return False
                    Else
                        _remember_sides.Item(sw) = newside
                    End If
                Next
                ' The treated circuit is skipped in the loops above and checked here at its
                ' destination, _stop_index.
                sw = TryCast(_treated_circuit, SwitchBoardOM)
                If sw IsNot Nothing Then
                    newside = Me._side(_f.Invoke(_stop_index))
                    If _remember_sides.ContainsKey(sw) AndAlso _remember_sides.Item(sw) <> newside Then Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        Public Sub _post_rearrangement_ways_handler(_atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            _ways_visibility_from_container(_atoms, _managed_switchboards, _all_switchboards)
        End Sub
        ''' <summary>
        ''' Base method that prepares variables for the comming call of _switchboards_indexes &  _fast_add_switchboards
        ''' </summary>
        Protected Overridable Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As BasicContainer(Of CircuitOM), ByRef _managed_switchboards As BasicContainer(Of CircuitOM), ByRef _all_switchboards As BasicContainer(Of CircuitOM)) Implements LayoutOM._pre_shift_op
            ' By default the to and from index maps are identity functions, and the working
            ' containers are this layout's own lists. Overrides can supply other maps and
            ' containers.
            _to_function = Function(_u As Integer) _u
            _from_function = Function(_u As Integer) _u
            _feeder = Internal
            _feeder_clone = Internal._clone
            _atoms = List
            _managed_switchboards = ListSwitchboards
            _all_switchboards = ListAllSwitchboards
        End Sub

        Protected Overridable Sub _post_shift_op(_from_function As Object, _feeder As Object, _shift_index As Integer, _free_index As Integer, _real_index As Integer, _effective_shift_step As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            Me._post_shift_op_indexes(_free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards, True)
            Me._post_shift_op_orientation(_free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
        End Sub
        Protected Overridable Sub _post_move_op(_from_function As Object, _feeder As Object, _shift_index As Integer, _free_index As Integer, _real_index As Integer, _effective_shift_step As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            Me._post_shift_op(_from_function, _feeder, _shift_index, _free_index, _real_index, _effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
            List._reset_coords_no_order(0UI, Nothing)
            _reset_switchboards_indexes(True)
        End Sub
        ''' <summary>
        ''' 'format a node index suitable for Function _process of _switchboards_indexes called by Function _change_index_items
        ''' </summary>
        Protected Overridable Function _find_node_index_for_shift(ByVal _free_index As Integer, ByVal _atoms As BasicContainer(Of CircuitOM))
            ' _atoms is not used here; the node index comes only from the free index.
            Return _find_node_index_from_real_index(_free_index, Nothing)
        End Function
        Public Overridable Function _shift_up(_node As element) As Boolean
            Dim _free_index, _real_index, _stop_index As Integer
            Dim _f, _from_function, _feeder, _feeder_clone As Object
            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards, _all_switchboards As BasicContainer(Of CircuitOM)
            _pre_shift_op(_f, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            Dim valid As Boolean = _shiftable_internal(-1, 0, _node, _free_index, _stop_index, _real_index, _atoms, _managed_switchboards, _all_switchboards)
            ' The shift step is the negative of the index found by _shiftable_internal, so an up
            ' shift moves circuits towards lower indexes.
            Dim effective_shift_step As Integer = -_real_index
            Dim _pre_shift_check_flag As Boolean = False
            If valid Then _pre_shift_check_flag = _pre_shift_check(_from_function, _free_index, _stop_index, effective_shift_step, _all_switchboards)

            If _pre_shift_check_flag Then
                Dim _ind = _node.Index
                Dim _tv = _obtain_tree_view()
                Dim _shift_index As Integer = _free_index
                Dim __u As Integer
                ' Everything up to _RaiseNeedsEndUndo is one undo step. The group below is removed
                ' before the shift and re-added at the end.
                _tv._RaiseNeedsBeginUndo("Shift circuit up", True, __u)
                _check_undo()
                _remove_group_all_below()
                Dim _node_index As Object = _find_node_index_for_shift(_free_index, _atoms)
                Dim is_sw = _node.type = 3
                ' This must run before _shift_circuits, because it reads the circuits at their
                ' pre-shift positions, j - _step.
                Dim _post_shift_layout_needs_regrow As Boolean = _require_regrow_for_shift(_free_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_free_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards, False)
                ' The way the shift left behind at _stop_index is emptied in all three containers.
                _clear_circuit_for_shift(_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_ind, _node_index, effective_shift_step)
                _shift_devices(_free_index, _stop_index, effective_shift_step, _feeder, is_sw)
                _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
                _post_shift_op(_from_function, _feeder, _shift_index, _free_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                Me._UpdateAtomsAfterShiftAndDragDrop()
                _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
                _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
                _post_shift_op_layout(_post_shift_layout_needs_regrow, True)
                _add_group_coord_below(Nothing)
                _add_group_all_below()
                _tv._RaiseNeedsEndUndo(__u)
            End If
            Return _pre_shift_check_flag
        End Function
        ''' <summary>
        ''' This is left empty, so the calls after a shift do nothing here.
        ''' </summary>
        Public Sub _UpdateAtomsAfterShiftAndDragDrop()
        End Sub
        ''' <summary>
        ''' Clears the circuit at required index without changing 
        ''' </summary>
        Public Sub _clear_circuit_for_shift(_index As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            _atoms.NoQWithoutCount(_index)
            _managed_switchboards.NoQWithoutCount(_index)
            _all_switchboards.NoQWithoutCount(_index)
        End Sub
        ''' <summary>
        ''' A regrow is needed when a moved circuit is an extension board acting as extension, or a
        ''' final circuit set as ThreePhaseTwoPhase. It is also needed in CompactedMode or when any
        ''' final circuit is hidden.
        ''' </summary>
        Public Function _require_regrow_for_shift(_start_index As Integer, _stop_index As Integer, _step As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            Dim eb As ExtensionBoardOM
            Dim needs_regrow As Boolean = False
            For j As Integer = _start_index To _stop_index + _step Step -_step
                Dim c As Object = _circuit_extended_from_containers(j - _step, _atoms, _managed_switchboards, _all_switchboards, False)
                eb = TryCast(c, ExtensionBoardOM)
                If eb IsNot Nothing AndAlso DirectCast(eb, LayoutOM)._acting_extension Then
                    needs_regrow = True
                    Exit For
                End If
                If c IsNot Nothing AndAlso Not TypeOf c Is GroupOM Then
                    Dim fc As element = c.TreeNode
                    If fc.TypeElement IsNot Nothing AndAlso fc.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.ThreePhaseTwoPhase Then
                        needs_regrow = True
                        Exit For
                    End If
                End If
            Next
            Return needs_regrow OrElse CompactedMode OrElse _has_hidden_final_circuit()
        End Function
        Public Overridable Function _shift_down(_node As element) As Boolean
            Dim _free_index, _real_index, _stop_index As Integer
            Dim _f, _from_function, _feeder, _feeder_clone As Object
            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards, _all_switchboards As BasicContainer(Of CircuitOM)
            _pre_shift_op(_f, _from_function, _feeder, _feeder_clone, _atoms, _managed_switchboards, _all_switchboards)
            Dim valid As Boolean = _shiftable_internal(1, Atoms.Length - 1, _node, _free_index, _stop_index, _real_index, _atoms, _managed_switchboards, _all_switchboards)
            Dim effective_shift_step As Integer = _real_index
            Dim _start_index As Integer = _free_index
            ' _start_index is used for both the check and the shift. _free_index is still used to
            ' find the node index.
            If effective_shift_step = 3 Then _start_index += 2
            Dim _pre_shift_check_flag As Boolean = False
            If valid Then _pre_shift_check_flag = _pre_shift_check(_from_function, _start_index, _stop_index, effective_shift_step, _all_switchboards)

            If _pre_shift_check_flag Then
                Dim _ind = _node.Index
                Dim _tv = _obtain_tree_view()
                Dim __u As Integer
                _tv._RaiseNeedsBeginUndo("Shift circuit down", True, __u)
                _check_undo()
                _remove_group_all_below()
                Dim _node_index As Object = _find_node_index_for_shift(_free_index, _atoms)
                Dim _post_shift_layout_needs_regrow As Boolean = _require_regrow_for_shift(_start_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_start_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards, False)
                _clear_circuit_for_shift(_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_ind, _node_index, effective_shift_step)
                _shift_devices(_start_index, _stop_index, effective_shift_step, _feeder, False)
                _post_shift_op(_from_function, _feeder, _start_index, _free_index, _stop_index, effective_shift_step, _atoms, _managed_switchboards, _all_switchboards)
                Me._UpdateAtomsAfterShiftAndDragDrop()
                _reset_occupied_ways(List, ListSwitchboards, ListAllSwitchboards)
                _post_rearrangement_ways_handler(List, ListSwitchboards, ListAllSwitchboards)
                _post_shift_op_layout(_post_shift_layout_needs_regrow, True)
                _add_group_coord_below(Nothing)
                _add_group_all_below()
                _tv._RaiseNeedsEndUndo(__u)
            End If
            Return _pre_shift_check_flag
        End Function
        Public Overridable Function _add_jb_between(element As element) As Boolean
            _check_undo()
            Dim ind = element.Index
            Dim _real_index As Integer = _find_real_index_from_node_index_for_shift(element, TreeNode, False)
            Dim jb As New DistributionBoard
            jb.type = element.type
            jb.Color = element.Color
            jb.DC = element.DC
            jb.CPDPoles = element.CPDPoles
            jb.kind = "100"
            jb._mirror_conductor(element, False, True, True)
            jb._allow_ac_rcd = element._allow_ac_rcd
            jb.rcbo_type = element.rcbo_type
            jb.isSwitchboard = True
            jb._PlanPrefix = "JB"
            jb.useCPD = element.useCPD
            jb.PDSCID = element.PDSCID
            jb.use_rcd = element.use_rcd
            jb.RCDId = element.RCDId
            jb.rcd_classification_type = element.rcd_classification_type
            jb.use_isolating_switch = False
            jb.BiDir = element.BiDir
            ' The junction box has taken over the element's CPD and RCD settings, so the element
            ' itself no longer uses them.
            element.useCPD = False
            element.use_rcd = False
            ' The element is removed first so the junction box can be inserted at the element's
            ' old index and then take the element as its child.
            element.RemoveWithCircuit()
            ' The insert runs with _undo_active off, which is switched back on right after.
            _undo_active = False
            Me.TreeNode.Nodes.Insert(ind, jb) 'Nodes index for element will be reset
            _undo_active = True
            jb.Nodes.AddWithCircuit(element)
            Dim sw = DirectCast(jb.Tag, LayoutOM)
            sw.Add(element.Tag)
            ' Both this layout and the new junction-box layout are rearranged and regrown, because
            ' the circuit moved from one to the other.
            NeedsRearrangement()
            sw.NeedsRearrangement()
            Regrow()
            sw.Regrow()
            ' Always True; there is no failure path.
            Return True
        End Function
        Public Overridable Sub Regrow()
            ' No regrow while _no_regrow is set or while the root container is copying or adding
            ' multi sources.
            If _no_regrow OrElse RootContainer.CopyingAddingMultiSources Then Return
            _Regrow()
        End Sub
    
#End Region

#Region "DrawConductor"
        Protected Sub _common_layout_internal(_circuit As CircuitOM, ff As MiviTro.Geometry.gPoint)
            ' Displacement is left unchanged while reconnecting an orphan, whether the flag is set
            ' locally or globally.
            If _disableDisplacmentForReconnectinOrphan OrElse RootContainer._disableDisplacmentForReconnectinOrphanGlobal Then Return
            _circuit.Displacement += ff
            _circuit.c_Origin = ff
        End Sub
        ''' <summary>
        ''' Use this to draw a switchboard manages by another
        ''' </summary>
        Protected Sub _layout_internal(_circuit As CircuitOM, ff As MiviTro.Geometry.gPoint)
            ' Only circuits on this layout's layer are moved.
            If _circuit.Layer IsNot Layer Then Return
            _common_layout_internal(_circuit, ff)
            _circuit.Displacement = ff
        End Sub
        ''' <summary>
        ''' Use this one for layout a circuit like a daisychain normally drawn in reserved area coordinates (daisy_first & daisy_second)
        ''' </summary>
        Protected Sub _quick_layout_internal(_circuit As CircuitOM, ff As MiviTro.Geometry.gPoint)
            If _circuit.Layer IsNot Layer Then Return
            _common_layout_internal(_circuit, ff)
            _circuit.QuickDisplacement = ff
        End Sub
        Private Sub _draw_conductors_switchboards_alt()
            Dim sw As SwitchBoardOM
            Dim m = _obtain_root_container()
            For i As Integer = 0 To AllSwitchboards.Length - 1
                sw = AllSwitchboards(i)
                ' Managed switchboards and boards on another layer are skipped.
                If sw Is Nothing OrElse ManagedSwitchboards(i) IsNot Nothing OrElse sw.Layer IsNot Layer Then Continue For
                ' Boards whose active switchboard the root container lists as displaced get no
                ' conductor groups drawn here.
                If Not m._get_displaced_dbs.Contains(sw.ActiveSwitchboard) Then DrawConductorGroups(sw)
            Next
        End Sub
        Private Sub _draw_conductors_switchboards()
            Dim sw As SwitchBoardOM
            Dim m = _obtain_root_container()
            For i As Integer = 0 To AllSwitchboards.Length - 1
                sw = AllSwitchboards(i)
                If sw Is Nothing OrElse ManagedSwitchboards(i) IsNot Nothing OrElse sw.Layer IsNot Layer Then Continue For
                DrawConductorGroups(sw)
            Next
        End Sub
        ''' <summary>
        ''' This only applies when Me is a SwitchBoardOM; otherwise an empty list is returned.
        ''' Sub-boards with no matching test are left out.
        ''' </summary>
        Function GetUKFromsMultiSourcesDBtests(dbt As DBTest) As List(Of DBTest)
            Dim dbts As New List(Of DBTest)
            Dim sw = TryCast(Me, SwitchBoardOM)
            If sw IsNot Nothing Then
                For Each element In sw.Switchboards
                    Dim _dbt = getUKFormsDBTestInternal(element, dbt)
                    If _dbt IsNot Nothing Then dbts.Add(_dbt)
                Next

            End If
            Return dbts
        End Function

        Public Function getUKFormsDBTestInternal(s As CircuitOM, dbt As DBTest) As DBTest
            ' Without a certificate nothing is searched, and the function also returns Nothing.
            If dbt.Certificate IsNot Nothing Then
                For Each dbt0 In dbt.Certificate.DBTests
                    ' The first test in the same certificate that is not dbt, is not deleted and
                    ' whose board name matches the circuit's node name.
                    If dbt0 IsNot dbt AndAlso dbt0.db IsNot Nothing AndAlso dbt0.Deleted = False AndAlso dbt0.db.Name = s.TreeNode.Name Then Return dbt0
                Next
                Return Nothing
            End If
        End Function
#End Region
    End Class
End Namespace
