Option Explicit On

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Threading
Imports System.Linq
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    ''' <summary>
    ''' Base for branch layouts. Slot indexes are shared across Atoms, ManagedSwitchboards and
    ''' AllSwitchboards.
    ''' </summary>
    <Serializable()>
    Public MustInherit Class BasicLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicGroup(Of SourceType)
        Implements LayoutOM

#Region "while _lp_Shift"

        Public Overridable Function _shift_up(_node As ElectricalOMCommon.element) As Boolean
            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards As BasicContainer(Of CircuitOM)
            Dim _all_switchboards As BasicContainer(Of CircuitOM)
            Dim _circuit As Object
            Dim _type As Object
            Dim _start_index As Integer
            Dim _pre_shift_op_data As Object
            Dim _stop_index As Integer
            Dim _require_regrow As Boolean
            Dim _shift_height As Integer
            Dim _shiftable As Boolean
            Dim _shift_index As Integer
            Dim tr As Object
            _pre_shift_op(tr, _pre_shift_op_data, _type, _circuit, _atoms, _managed_switchboards, _all_switchboards)
            _shiftable = _shiftable_internal(-1, 0, _node, _start_index, _stop_index, _shift_index, _atoms, _managed_switchboards, _all_switchboards)
            ' An upward shift uses a negative height. The shiftable search runs toward index 0
            ' here and toward the last atom in _shift_down.
            _shift_height = -_shift_index
            If _shiftable Then
                _shiftable = _pre_shift_check(_pre_shift_op_data, _start_index, _stop_index, _shift_height, _all_switchboards, Nothing)
            End If
            If _shiftable Then
                Dim _node_index = CType(_node, System.Windows.Forms.TreeNode).Index
                Dim _tree = _obtain_tree_view()
                Dim undoHandle As Integer
                ' Keeps the start index as it stood before the shift steps, for _post_shift_op.
                Dim sic = _start_index
                ' Everything up to _RaiseNeedsEndUndo is one undo step. The groups below are
                ' removed before the move and re-added only after the layout pass.
                _tree._RaiseNeedsBeginUndo("Shift circuit up", True, undoHandle)
                _check_undo()
                _remove_group_all_below()
                ' Looked up before any circuit moves, using the pre-shift start index and
                ' containers.
                Dim node_index = _find_node_index_for_shift(_start_index, _atoms)
                ' Only a final-circuit node passes its selection on to the shifted devices;
                ' _shift_down never does.
                Dim select_transfer As Boolean = _node.type = ElectricalOMCommon.Tree.ElementType.FinalCircuit
                ' Called before _shift_circuits, so it sees the containers as they are before the
                ' move.
                _require_regrow = _require_regrow_for_shift(_start_index, _stop_index, _shift_height, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_start_index, _stop_index, _shift_height, _atoms, _managed_switchboards, _all_switchboards, False)
                ' The slot at _stop_index is cleared in all three containers alike, keeping them
                ' aligned by index.
                _clear_circuit_for_shift(_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_node_index, node_index, _shift_height)
                _shift_devices(_start_index, _stop_index, _shift_height, _type, select_transfer)
                _reset_occupied_ways(_atoms, _managed_switchboards, _all_switchboards)
                _post_shift_op(_pre_shift_op_data, _type, sic, _start_index, _stop_index, _shift_height, _atoms, _managed_switchboards, _all_switchboards)
                _UpdateAtomsAfterShiftAndDragDrop()
                ' Ways are reset on this layout's own lists after _post_shift_op and before the
                ' ways handler and the layout run.
                _reset_occupied_ways(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
                _post_rearrangement_ways_handler(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
                _post_shift_op_layout(_require_regrow, True)
                _add_group_coord_below()
                _add_group_all_below()
                _tree._RaiseNeedsEndUndo(undoHandle)
            End If
            Return _shiftable
        End Function

        Public Sub _UpdateAtomsAfterShiftAndDragDrop()
        End Sub

        Public Sub _clear_circuit_for_shift(_index As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM))
            _atoms.NoQWithoutCount(_index)
            _managed_switchboards.NoQWithoutCount(_index)
            _all_switchboards.NoQWithoutCount(_index)
        End Sub

        Public Function _require_regrow_for_shift(_start_index As Integer, _stop_index As Integer, _step As Integer, _atoms As BasicContainer(Of CircuitOM), _managed_switchboards As BasicContainer(Of CircuitOM), _all_switchboards As BasicContainer(Of CircuitOM)) As Boolean
            Dim _extension As ExtensionBoardOM
            Dim _result As Boolean = False
            ' Runs opposite to the shift and reads each slot at _counter - _step. Example: _step
            ' 2, start 7 and stop 3 give counters 7, 6 and 5, which read slots 5, 4 and 3.
            For _counter = _start_index To _stop_index + _step Step Math.Sign(-_step)
                Dim _circ = _circuit_extended_from_containers(_counter - _step, _atoms, _managed_switchboards, _all_switchboards, False)
                _extension = TryCast(_circ, ExtensionBoardOM)
                ' An acting extension board in the range forces a regrow. For other circuits that
                ' are not groups, only a Wye three-phase setting on the tree node's type does.
                If _extension IsNot Nothing AndAlso TryCast(_extension, LayoutOM)._acting_extension Then
                    _result = True
                    Exit For
                ElseIf _circ IsNot Nothing AndAlso TypeOf _circ IsNot GroupOM Then
                    Dim _node = CType(_circ.TreeNode, ElectricalOMCommon.element)
                    If _node.TypeElement IsNot Nothing AndAlso _node.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.Wye Then
                        _result = True
                        Exit For
                    End If
                End If
            Next
            ' A regrow is also forced whenever the layout is compacted or has a hidden final
            ' circuit, whatever the range holds.
            Return _result Or CompactedMode Or _has_hidden_final_circuit()
        End Function

        Public Overridable Function _shift_down(_node As ElectricalOMCommon.element) As Boolean
            Dim _atoms As BasicContainer(Of CircuitOM)
            Dim _managed_switchboards As BasicContainer(Of CircuitOM)
            Dim _all_switchboards As BasicContainer(Of CircuitOM)
            Dim _circuit As Object
            Dim _type As Object
            Dim _start_index As Integer
            Dim _pre_shift_op_data As Object
            Dim _stop_index As Integer
            Dim _require_regrow As Boolean
            Dim _shift_height As Integer
            Dim _shift_index As Integer
            Dim _shiftable As Boolean
            Dim _shift_start_index As Integer
            Dim tr As Object
            _pre_shift_op(tr, _pre_shift_op_data, _type, _circuit, _atoms, _managed_switchboards, _all_switchboards)
            _shiftable = _shiftable_internal(1, CInt(Atoms.Length) - 1, _node, _start_index, _stop_index, _shift_index, _atoms, _managed_switchboards, _all_switchboards)
            _shift_height = _shift_index
            _shift_start_index = _start_index
            ' When the shift height is 3, the moved range starts two slots past the node's start
            ' index. The check, the regrow test and the circuit and device shifts use this
            ' adjusted start. The node-index lookup still uses _start_index, and _post_shift_op
            ' receives both values.
            If _shift_height = 3 Then
                _shift_start_index += 2
            End If
            If _shiftable Then
                _shiftable = _pre_shift_check(_pre_shift_op_data, _shift_start_index, _stop_index, _shift_height, _all_switchboards, Nothing)
            End If
            If _shiftable Then
                Dim _node_index = CType(_node, System.Windows.Forms.TreeNode).Index
                Dim _tree = _obtain_tree_view()
                Dim undoHandle As Integer
                _tree._RaiseNeedsBeginUndo("Shift circuit down", True, undoHandle)
                _check_undo()
                _remove_group_all_below()
                Dim node_index = _find_node_index_for_shift(_start_index, _atoms)
                _require_regrow = _require_regrow_for_shift(_shift_start_index, _stop_index, _shift_height, _atoms, _managed_switchboards, _all_switchboards)
                _shift_circuits(_shift_start_index, _stop_index, _shift_height, _atoms, _managed_switchboards, _all_switchboards, False)
                _clear_circuit_for_shift(_stop_index, _atoms, _managed_switchboards, _all_switchboards)
                _fix_nodes(_node_index, node_index, _shift_height)
                _shift_devices(_shift_start_index, _stop_index, _shift_height, _type, False)
                _post_shift_op(_pre_shift_op_data, _type, _shift_start_index, _start_index, _stop_index, _shift_index, _atoms, _managed_switchboards, _all_switchboards)
                _UpdateAtomsAfterShiftAndDragDrop()
                _reset_occupied_ways(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
                _post_rearrangement_ways_handler(Me.List, Me.ListSwitchboards, Me.ListAllSwitchboards)
                _post_shift_op_layout(_require_regrow, True)
                _add_group_coord_below()
                _add_group_all_below()
                _tree._RaiseNeedsEndUndo(undoHandle)
            End If
            Return _shiftable
        End Function
#End Region


        ''' <summary>
        ''' Skipped when regrowth is disabled or the root is copying or adding multiple sources.
        ''' </summary>
        Public Overridable Sub Regrow()
            If Not _no_regrow AndAlso Not RootContainer.CopyingAddingMultiSources Then _Regrow()
        End Sub

#Region "Layout"

        Protected Sub _common_layout_internal(_circuit As CircuitOM, ff As gPoint)
            ' With this flag set, neither Displacement nor c_Origin is changed here, though the
            ' callers still assign their own displacement afterward.
            If Not _disableDisplacmentForReconnectinOrphan Then
                _circuit.Displacement += ff
                _circuit.c_Origin = ff
            End If
        End Sub

        Protected Sub _layout_internal(_circuit As CircuitOM, ff As gPoint)
            ' Circuits paged onto another layer are not moved by this layout.
            If _circuit.Layer Is Me.Layer Then
                _common_layout_internal(_circuit, ff)
                _circuit.Displacement = ff
            End If
        End Sub

        Protected Sub _quick_layout_internal(_circuit As CircuitOM, ff As gPoint)
            If _circuit.Layer Is Me.Layer Then
                _common_layout_internal(_circuit, ff)
                _circuit.QuickDisplacement = ff
            End If
        End Sub

        Private Sub _draw_conductors_switchboards_alt()
            Dim _root = Me._obtain_root_container
            For _index As Integer = 0 To AllSwitchboards.Length - 1
                Dim _swb = CType(AllSwitchboards(_index), SwitchBoardOM)
                ' Same as _draw_conductors_switchboards, but also skips switchboards whose active
                ' switchboard the root lists as displaced.
                If _swb IsNot Nothing AndAlso (ManagedSwitchboards(_index) Is Nothing And _swb.Layer Is Me.Layer) AndAlso Not _root._get_displaced_dbs.Contains(_swb.ActiveSwitchboard) Then
                    DrawConductorGroups(_swb)
                End If
            Next
        End Sub

        Private Sub _draw_conductors_switchboards()
            Dim _root = Me._obtain_root_container
            For _index As Integer = 0 To AllSwitchboards.Length - 1
                Dim _swb = CType(AllSwitchboards(_index), SwitchBoardOM)
                ' Conductors are drawn only for boards on this layer that are not managed at the
                ' same slot.
                If _swb IsNot Nothing AndAlso (ManagedSwitchboards(_index) Is Nothing And _swb.Layer Is Me.Layer) Then
                    DrawConductorGroups(_swb)
                End If
            Next
        End Sub

        Public Sub Layout(x As Double, y As Double) Implements LayoutOM.Layout
            Dim ff As New gPoint(x, y)
            ' Locked atoms and untethered managed switchboards keep their position. Layout uses
            ' the drawer that skips displaced boards; QuickLayout draws every unmanaged one.
            For Each circuit As CircuitOM In Atoms.
                      Where(Function(_atom) Not _atom.Locked)
                _layout_internal(circuit, ff)
            Next
            For Each _circuit As LayoutOM In ManagedSwitchboards
                If Not _circuit.Untethered Then _layout_internal(_circuit, ff)
            Next
            _draw_conductors_switchboards_alt()
        End Sub

        Public Sub QuickLayout(x As Double, y As Double) Implements LayoutOM.QuickLayout
            Dim ff As New gPoint(x, y)
            For Each circuit As CircuitOM In Atoms.
                     Where(Function(_atom) Not _atom.Locked)
                _quick_layout_internal(circuit, ff)
            Next
            For Each _circuit As LayoutOM In ManagedSwitchboards
                If Not _circuit.Untethered Then _quick_layout_internal(_circuit, ff)
            Next
            Me._draw_conductors_switchboards()
        End Sub


#End Region

        ''' <summary>
        ''' One point gives the point itself with zero extent. Two give their average, with extent
        ''' first minus second: (0,0) and (4,2) give (2,1) and (-4,-2). Three give the centroid,
        ''' with extent first minus third. Any other count sets _mid to zero and leaves extent as
        ''' passed.
        ''' </summary>
        Protected Sub _midpoint(ByRef extent As gPoint, ByRef _mid As gPoint, _pts As gPoint())
            Select Case (_pts.Length)
                Case 1
                    _mid = _pts(0)
                    extent = New gPoint
                Case 2
                    _mid = (_pts(0) + _pts(1)) / 2
                    extent = _pts(0) - _pts(1)
                Case 3
                    _mid = (_pts(0) + _pts(1) + _pts(2)) / 3
                    extent = _pts(0) - _pts(2)
                Case Else
                    _mid = New gPoint
            End Select
        End Sub

#Region "Container Layer"

        Protected Function _condition_for_management(_circuit As LayoutOM) As Boolean Implements Primitives.LayoutOM._condition_for_management
            ' Only circuits on this layout's layer that are not untethered are managed; circuits
            ' paged onto other layers are excluded.
            If _circuit.Layer IsNot Me.Layer OrElse _circuit.Untethered Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Appends the extension's managed boards and pairs, collected with offset 0, to the
        ''' caller's lists.
        ''' </summary>
        Public Shared Function _obtain_managed_dbs_from_extension(_grp As LayoutOM, _list As List(Of CircuitOM), _pairs As List(Of Algo.Triplet), _inclusive As Boolean)
            Dim _additional_pairs As List(Of Algo.Triplet)
            For Each _db In _grp._obtain_managed_dbs(_grp.List, _grp.ListSwitchboards, _additional_pairs, _inclusive, 0)
                _list.Add(_db)
            Next
            For Each _pair In _additional_pairs
                _pairs.Add(_pair)
            Next
        End Function

        Public Overridable Function _obtain_managed_dbs_internal(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            ' _pairs is always replaced, so any list passed in is discarded.
            _pairs = New List(Of Algo.Triplet)
            For _acounter As Integer = 0 To _atoms.Length - 1
                Dim _cct = TryCast(_atoms.ActualModules(_acounter), LayoutOM)
                ' For each slot, a qualifying atom that is not a switchboard takes precedence.
                ' Otherwise the switchboard container is read at the same slot, if it is long
                ' enough.
                If _cct IsNot Nothing And TryCast(_cct, SwitchBoardOM) Is Nothing AndAlso _condition_for_management(_cct) Then
                    If _cct._acting_extension Then
                        _obtain_managed_dbs_from_extension(_cct, _list, _pairs, _inclusive)
                    Else
                        ' The triplet index is the slot plus _offset. Boards gathered through an
                        ' extension carry indexes relative to that extension, which is walked with
                        ' offset 0.
                        _pairs.Add(New Algo.Triplet(Me, _cct, _acounter + _offset))
                        _list.Add(_cct)
                    End If
                ElseIf _switchboards.ActualModules.Length > _acounter Then
                    _cct = CType(_switchboards.ActualModules(_acounter), LayoutOM)
                    If _cct IsNot Nothing AndAlso _condition_for_management(_cct) Then
                        If _cct._acting_extension Then
                            _obtain_managed_dbs_from_extension(_cct, _list, _pairs, _inclusive)
                        Else
                            Dim _swb = CType(_cct, SwitchBoardOM)
                            _list.Add(_cct)
                            ' Non-inclusive collection takes the switchboard's own managed pairs.
                            ' Inclusive collection records the switchboard itself at its slot,
                            ' then its coupled boards to the left and right.
                            If Not _inclusive Then
                                _pairs.AddRange(_swb._obtain_managed_pairs(Me, False))
                            Else
                                _pairs.Add(New Algo.Triplet(Me, _swb, _acounter + _offset))
                                _swb._add_from_coupled_switchboards_left(_pairs, _list, Me, False)
                                _swb._add_from_coupled_switchboards_right(_pairs, _list, Me, False)
                            End If
                        End If
                    End If
                End If
            Next
            Return _list
        End Function

        Public Overridable Function _obtain_managed_dbs(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), ByRef _pairs As List(Of Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
            Return _obtain_managed_dbs_internal(_atoms, _switchboards, _pairs, _inclusive, _offset)
        End Function

        Public Overridable Function _obtain_managed_dbs(ByRef _pairs As List(Of Algo.Triplet), Optional _side As VDFTypes.FeederSide = FeederSide.One, Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM) Implements Primitives.LayoutOM._obtain_managed_dbs
            Return _obtain_managed_dbs(Me.Atoms, Me.ManagedSwitchboards, _pairs, _inclusive, 0)
        End Function
#End Region

#Region "All Dbs"
        Protected Sub _add_to_all_dbs(_circuit As CircuitOM, _list As List(Of CircuitOM))
            Dim switchboard = TryCast(_circuit, SwitchBoardOM)
            If switchboard IsNot Nothing Then
                _list.Add(switchboard.ActiveSwitchboard)
            Else
                _list.Add(_circuit)
            End If
        End Sub

        Public Function _obtain_all_dbs_for_supply_side_padding_internal(_start_index As Integer, _stop_index As Integer) As List(Of CircuitOM)
            Dim _circuit As CircuitOM, _layout_circuit As LayoutOM
            Dim _results As New List(Of CircuitOM)
            ' Re-entry guard: a nested call on this layout during the walk returns an empty list
            ' instead of recursing.
            If _obtaining_all_dbs_for_supply_side_padding Then Return _results
            _obtaining_all_dbs_for_supply_side_padding = True
            ' _stop_index is exclusive. An atom in a slot wins over the switchboard in the same
            ' slot. Acting extensions are replaced by their own boards, and entries that are not
            ' LayoutOM are dropped.
            For _index = _start_index To _stop_index - 1
                _circuit = Atoms(_index)
                If _circuit IsNot Nothing Then
                    _layout_circuit = TryCast(_circuit, ExtensionBoardOM)
                    If _layout_circuit IsNot Nothing AndAlso _layout_circuit._acting_extension Then
                        _results.AddRange(_layout_circuit._obtain_all_dbs_for_supply_side_padding(FeederSide.One))
                    ElseIf TypeOf _circuit Is LayoutOM Then
                        _results.Add(_circuit)
                    End If
                Else
                    _circuit = AllSwitchboards(_index)
                    If _circuit IsNot Nothing Then
                        _layout_circuit = TryCast(_circuit, ExtensionBoardOM)
                        If _layout_circuit IsNot Nothing AndAlso _layout_circuit._acting_extension Then
                            _results.AddRange(_layout_circuit._obtain_all_dbs_for_supply_side_padding(FeederSide.One))
                        ElseIf TypeOf _circuit Is LayoutOM Then
                            _results.Add(_circuit)
                        End If
                    End If
                End If
            Next
            _obtaining_all_dbs_for_supply_side_padding = False
            Return _results
        End Function

        Public Overridable Function _obtain_all_dbs_for_supply_side_padding(Optional _side As VDFTypes.FeederSide = FeederSide.One) As List(Of CircuitOM)
            Return Me._obtain_all_dbs_for_supply_side_padding_internal(0, CInt(Atoms.Length))
        End Function

        Public Overridable Function _obtain_all_dbs_internal(_start_index As UInteger, _stop_index As UInteger) As IEnumerable(Of CircuitOM)
            Dim _list As New List(Of CircuitOM)
            Dim circuit As LayoutOM, idx As Integer, _cct As CircuitOM
            ' Same re-entry guard as the padding walk: a nested call returns an empty list.
            If _obtaining_all_dbs Then Return _list
            _obtaining_all_dbs = True
            For idx = _start_index To _stop_index - 1
                circuit = TryCast(_circuit_extended(idx, False), LayoutOM)
                If circuit IsNot Nothing Then
                    ' An acting extension is flattened into its boards. Every switchboard, direct
                    ' or reached through an extension, is listed as its ActiveSwitchboard.
                    If circuit._acting_extension Then
                        For Each _cct In circuit._obtain_all_dbs(FeederSide.One)
                            _add_to_all_dbs(_cct, _list)
                        Next
                    Else
                        _add_to_all_dbs(circuit, _list)
                    End If
                End If
            Next
            _obtaining_all_dbs = False
            Return _list
        End Function

        Public Overridable Function _obtain_all_dbs(Optional _side As FeederSide = FeederSide.One) As IEnumerable(Of CircuitOM) Implements LayoutOM._obtain_all_dbs
            Return _obtain_all_dbs_internal(0, Me.Atoms.Length)
        End Function
#End Region


#Region "Container Collapse & Expand"
        Public Overrides Sub Collapse(idx As UInteger)
            ' Collapsing or expanding a slot also acts on the switchboard at the same index.
            MyBase.Collapse(idx)
            Me.CollapseSwitchboard(idx)
        End Sub

        Public Overrides Sub Expand(idx As UInteger)
            MyBase.Expand(idx)
            Me.ExpandSwitchboard(idx)
        End Sub

        Public Overrides Sub CollapseContainer(idx As UInteger)
            MyBase.CollapseContainer(idx)
            MyBase.CollapseContainerSwitchboard(idx)
        End Sub

        Public Overrides Sub ExpandContainer(idx As UInteger)
            MyBase.ExpandContainer(idx)
            MyBase.ExpandContainerSwitchboard(idx)
        End Sub

#End Region

#Region "Paging"
        Public Overridable Sub _PageExistingLayerInternal(circuit As CircuitOM, index As UInteger, layer As vdLayer)
            Dim _root = Me._obtain_root_container
            ' The container is collapsed before the circuit changes layer. circuit must be a
            ' GroupOM, or the DirectCast throws.
            Me.CollapseContainer(index)

            circuit.Layer(True) = layer

            DirectCast(circuit, GroupOM)._add_group_coord_below()
            _root._add_group_below(circuit)
        End Sub

        Public Overridable Sub Page(circuit As CircuitOM, idx As UInteger, Optional force_layer As vdLayer = Nothing)
            ' circuit must be a GroupOM, or the DirectCast below throws.
            Me.CollapseContainer(idx)
            Dim _root = Me._obtain_root_container
            If force_layer Is Nothing Then
                _root._create_layer(circuit, True)
            Else
                _root._add_to_layer(circuit, force_layer)
            End If
            DirectCast(circuit, GroupOM)._page_post_op()
            Me.AfterModification()
        End Sub

        Public Overridable Sub Restore(circuit As CircuitOM, idx As UInteger)
            Dim _lcircuit As LayoutOM
            Dim _root = Me._obtain_root_container
            Me.ExpandContainer(idx)
            ' The layer is transferred only when no other circuits remain on it, and this runs
            ' before _remove_layer.
            If Not _root._other_circuits_remaining(circuit) Then _root._transfer_layer(circuit)
            _root._remove_layer(circuit)
            _root._make_active_layer(Me.Layer)
            DirectCast(circuit, GroupOM)._add_coords_to_page()
            _lcircuit = CType(circuit, LayoutOM)
            ' Untethered circuits return to this layer but get no manual-mode reset, receiver
            ' reapplication or layout pass.
            If Not _lcircuit.Untethered Then
                circuit.IsManualMode = False
                circuit.ReapplyReceiver()
                Me._padding_adjustment_handler()
                Me._RunLayout(True)
                Me.RaiseNeedLayout()
            End If
        End Sub

        Public Overridable Sub _restore_all()
            For Each _position In Me._position_information(False)
                ' A position is expanded only when Internal exists and reports that the external
                ' devices for that position's internal index and side were restored.
                If Me.Internal IsNot Nothing AndAlso _position IsNot Nothing AndAlso
                       Me.Internal._restore_external_devices(Me._internal_index(_position._index), Me._side(_position._index)) Then
                    Me.ExpandContainer(_position._index)
                    If _position._circuit IsNot Nothing Then
                        _position._circuit._recreate_db_labels()
                        _position._circuit.ReapplyReceiver()
                    End If
                End If
            Next
        End Sub

#End Region

#Region "Reorientation"
        ''' <summary>
        ''' Hook that runs after the figures turn and the receiver is reapplied, before any layout
        ''' is requested.
        ''' </summary>
        Protected Overridable Sub _reorientation_before_layout_operation()
        End Sub

        Public Overridable Overloads Sub Reorientate(_matrix As Matrix, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) Implements Primitives.LayoutOM.Reorientate
            Try
                _undergoing_reorientation = True
                Dim _root = Me._obtain_root_container
                Dim _doc As vdDocument = Me.Document
                ' Cloned before the figures turn, so an untethered layout can be put back at its
                ' origin and the movement kept as displacement. Example: origin (10,0) turned to
                ' (0,10) gives displacement (10,-10), and the origin returns to (10,0).
                Dim ori = CType(Me.Origin.Clone(), gPoint)
                ' A non-switchboard layout inside a SingleSourceOM group, reoriented upstream,
                ' only turns the group's figures and returns. The Finally block still clears the
                ' flag.
                If TypeOf Me IsNot SwitchBoardOM And TypeOf Me.Group Is SingleSourceOM And _upstream Then
                    Me.Group.ReorientateFigures(_matrix)
                    Return
                End If
                Me.ReorientateFigures(_matrix)
                If _reapply_receiver Then
                    Me.ReapplyReceiver()
                    Me._recreate_db_labels()
                End If
                Me.IsManualMode = False
                Me._reorientation_before_layout_operation()

                If _layout Then
                    If Not Me.Untethered Then
                        Me.RaiseNeedLayout()
                        If TypeOf Me Is SwitchBoardOM Then Me.RaiseDrawConductorAbove(False)
                    Else
                        Dim dif = ori - Me.Origin
                        Me.Origin = ori
                        Me.Displacement = dif
                    End If
                End If
            Catch ex As Exception
            Finally
                _undergoing_reorientation = False
            End Try
        End Sub

        Public Overridable Overloads Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _reapply_receiver As Boolean = True) Implements Primitives.LayoutOM.Reorientate
            ' The receiver is always reapplied on this path, whatever _reapply_receiver holds.
            Me.Reorientate(Me.Orientation._matrix_from_modification_kind(modification_kind), _upstream, _layout, True)
        End Sub
#End Region

        Public Sub _handle_change_of_index_post_op()
            Me._reset_conductor_padding_with_reorientation_alt()
        End Sub
    End Class
End Namespace
