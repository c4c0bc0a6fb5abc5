Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts

  
  Partial Public Class BusBarTrunkingSection(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
    Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
    Implements ISerializable, BusBarTrunkingSectionOM, TrunkingLayout

    Protected Overrides Sub _playout_distribution_circuits_auto_mode_extension_board_b(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As MiviTro.Geometry.Box, pX As Double, pY As Double)
      ' Left and Right lay out along the vertical axis, Top and Bottom along the horizontal one,
      ' always on side Two. Any other orientation type lays out nothing.
      Select Case MirroredOrientation.GetType()
        Case GetType(Algo.Left)
          Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
        Case GetType(Algo.Right)
          Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
        Case GetType(Algo.Bottom)
          Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
        Case GetType(Algo.Top)
          Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuitsFromSection(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.Two)
      End Select
    End Sub

    ''' <summary>
    ''' Determine the appearance of the B side taps, after the taps are set (made to disappear or appear), based on current occupancy
    ''' </summary>
    Protected Sub _check_taps_appearance_internal_b()
      If _taps_should_appear_b() Then
        _make_taps_appear_b()
      Else
        _make_taps_disappear_b()
      End If
    End Sub

    ''' <summary>
    ''' Determine the appearance of the A side taps, after the taps are set (made to disappear or appear), based on current occupancy
    ''' </summary>
    Protected Sub _check_taps_appearance_internal()
      If _taps_should_appear() Then
        _make_taps_appear()
      Else
        _make_taps_disappear()
      End If
    End Sub

    ''' <summary>
    ''' Determine the appearance of the taps, after the taps are set (made to disappear or appear), based on current occupancy
    ''' </summary>
    Protected Sub _check_taps_appearance()
      ' Side A, then side B, then the extra taps, so the extra visibility is applied over both
      ' sides.
      _check_taps_appearance_internal()
      _check_taps_appearance_internal_b()
      Internal._apply_extra_taps_visibility()
    End Sub

    ''' <summary>
    ''' Checks if the specified tap slot is occupied by a tap.
    ''' </summary>
    ''' <param name="_pair_index">The index in the taps list of the circuit to be inserted.</param>
    ''' <param name="_side">The tap side.</param>
    ''' <returns>True if the specified tap slot is occupied by a tap, false otherwise.</returns>
    Public Function _tap_occupied(_pair_index As Integer, _side As VDFTypes.FeederSide) As Boolean
      Return _tap_circuit(_pair_index, _side) IsNot Nothing
    End Function

    ''' <summary>
    ''' Treats the layout bypass. It applies the normal layout.
    ''' </summary>
    ''' <param name="_extension">The extension to be treated.</param>
    Protected Overrides Sub _treat_layout_bypass(_extension As ExtensionBoardOM)
      _extension._apply_fields_normal_layout()
    End Sub

    ''' <summary>
    ''' Obtains a list with all the positions that are available for insertion
    ''' from the sides that are not occupied.
    ''' </summary>
    ''' <returns>The list.</returns>
    Protected Function _positions_available() As List(Of Integer)
      ' Side One inserts at 0 and side Two at HalfLength. With HalfLength 4 both free gives {0,
      ' 4}, and neither gives an empty list.
      Dim _retained_positions As New List(Of Integer)()
      Dim _first_part_available As Boolean = _can_accept_insertion_side_one()
      Dim _second_part_available As Boolean = _can_accept_insertion_side_two()
      If _first_part_available Then _retained_positions.Add(0)
      If _second_part_available Then _retained_positions.Add(CInt(HalfLength()))
      Return _retained_positions
    End Function

    ''' <summary>
    ''' Determines the index at which the node should be placed.
    ''' </summary>
    Protected Function _determine_where_node_should_go(node As ElectricalOMCommon.Tree.TreeNode) As UInteger
      ' The busbar trunking can have taps. In this case, the first line should still be busbar trunking, unless... the user decides differently, lol.
      If TypeOf TreeNode.Nodes(0).ExtendedTag Is BusBarTrunkingSectionOM Then
        Return 0 ' Do not allow the adding of a tap at this position!
      End If
      ' With at most one pair, the choice is between index 0 and 1 depending on whether Atoms(0)
      ' is empty, reversed when _force_side_two is set.
      If _tap_pairs <= 1 Then
        If Not _force_side_two Then
          If Atoms(0) Is Nothing Then
            Return 0
          Else
            Return 1
          End If
        Else
          If Atoms(0) Is Nothing Then
            Return 1
          Else
            Return 0
          End If
        End If
      End If
      ' The result is capped at the start of the sections, so a tap never goes after a nested
      ' section. Pair 2, side One gives 4, but if sections start at 3 the result is 3.
      Dim _sections_idx As UInteger = _sections_start_index()
      ' Look for the first empty tap slot, walking the pairs in order.
      For i As Integer = 0 To _tap_pairs - 1
        If _tap_circuit(i, VDFTypes.FeederSide.One) Is Nothing Then
          Return CUInt(Math.Min(2 * i, CInt(_sections_idx)))
        End If
        If _tap_circuit(i, VDFTypes.FeederSide.Two) Is Nothing Then
          Return CUInt(Math.Min(2 * i + 1, CInt(_sections_idx)))
        End If
      Next
      ' With no free tap slot the node goes at the start of the sections.
      Return _sections_idx
    End Function

    ''' <summary>
    ''' Given the node, it checks if it is in place and if not, fixes it.
    ''' </summary>
    ''' <param name="node">The node.</param>
    Protected Sub _fix_node_position(node As ElectricalOMCommon.Tree.TreeNode)
      If TreeNode.Nodes.Count > 1 Then
        ' The node is removed before its index is computed, so the computation sees the list
        ' without it. With one node or none nothing is moved.
        TreeNode.Nodes.RemoveWithCircuit(node)
        TreeNode.Nodes.InsertWithCircuit(CInt(_determine_where_node_should_go(node)), node)
      End If
    End Sub

    ''' <summary>
    ''' If the circuit is a switchboard, set the necessary settings.
    ''' </summary>
    ''' <param name="_circuit">The circuit.</param>
    Protected Sub _check_for_switchboard(_circuit As CircuitOM)
      Dim _switchboard As SwitchBoardOM = TryCast(_circuit, SwitchBoardOM)
      If _switchboard IsNot Nothing Then
        ' Both flags are cleared on every switchboard added as a tap; other circuits pass
        ' unchanged.
        _switchboard.RetainOrientation = False
        _switchboard.IsManualMode = False
      End If
    End Sub

    Public Overrides Sub _AddNode(node As ElectricalOMCommon.Tree.TreeNode)
      _check_undo()
      Dim _db As DistributionBoard = TryCast(node, DistributionBoard)
      ' While copying, only the base add and the extra tap pair check run. There is no redraw
      ' suspension, relayout, renumbering or calculation.
      If Not Copying Then
        _shift_down_for_sections()
        Dim _redraw As Guid
        Dim _root_container As RootContainer = _obtain_root_container()
        ' The token from DisableRedraw must be handed back to EnableRedraw at the end of this
        ' branch.
        _redraw = _root_container.DisableRedraw()
        ' A nested section is added without layout at its real index, and then laid out once.
        If _db IsNot Nothing AndAlso _db.BusBarTrunkingSection Then
          Dim index As UInteger = _find_real_index_from_node_index(node, TreeNode)
          DirectCast(Me, ExtendedSourceToGroup(Of SourceType, ContainerType))._AddNoLayout(DirectCast(_db.ExtendedTag, CircuitOM), index)
          Me.Layout(True)
          If DirectCast(TreeNode, DistributionBoard).PlanPrefix IsNot Nothing AndAlso DirectCast(TreeNode, DistributionBoard).PlanPrefix.Length > 0 Then
            _db.PlanPrefix = DirectCast(TreeNode, DistributionBoard).PlanPrefix
          End If
          Dim _desc As String = DirectCast(TreeNode, DistributionBoard).DescriptionNoPrefix
          If _desc IsNot Nothing AndAlso _desc.Length > 0 AndAlso IsNumeric(_desc) Then
            Dim _begins_with_zero As Boolean = _desc.StartsWith("0")
            Dim _zero_prefix As String = ""
            If _begins_with_zero Then
              _zero_prefix = "0"
            End If
            ' A numeric description is incremented and at most one leading zero is kept: "07"
            ' gives "08", "09" gives "010", "007" gives "08", "3" gives "4".
            _db.DescriptionNoPrefix = _zero_prefix & CStr(CInt(_desc) + 1)
          ElseIf _db.Description.Length = 0 OrElse _db.Description.StartsWith("Section") Then
            _retrieve_trunking_system_origin()._label_section(DirectCast(_db.Tag, BusBarTrunkingSectionOM))
          End If
        Else
          _check_for_switchboard(DirectCast(node.Tag, CircuitOM))
          ' Capacity is ensured before the position is computed, because _fix_node_position walks
          ' _tap_pairs to find the first free slot.
          _ensure_tap_capacity()
          ' The node is positioned before the base add.
          _fix_node_position(node)
          MyBase._AddNode(node)
          Dim _tap_circuit As CircuitOM = TryCast(node.Tag, CircuitOM)
          If _tap_circuit IsNot Nothing Then
            Dim _tap_slot As Integer = Atoms.IndexOf(_tap_circuit)
            ' Connections are reset only for taps beyond pair 0. IndexOf returns -1 when the
            ' circuit is not among Atoms.
            If _tap_slot >= 0 AndAlso _tap_pair_index_for_slot(_tap_slot) > 0 Then
              DirectCast(Me, SourceToGroup(Of SourceType, ContainerType)).ResetConnectionsHandler(CUInt(_tap_slot), _tap_circuit)
            End If
          End If
        End If
        ' To allow the best performance option, we set as false to avoid
        ' time-consuming calculations.
        If _db Is Nothing OrElse _db.kind <> "103" OrElse DirectCast(_db.Tag, GroupOM).List.Count() > 0 Then
          If allow_calcs Then
            _post_add_calculations(_db)
          End If
        End If
        _check_taps_appearance()
        ' Mantis request 232. Set for Busbar Section always VD checked.
        If _db IsNot Nothing AndAlso _db.BusBarTrunkingSection Then
          ' A failure in these section settings is swallowed, so the ways, the extra tap pairs and
          ' the redraw below still run.
          Try
            _db._ShowLength = GlobalData.Options_DefaultShowLength
            _db._refresh_diagram_for_section_length()
            _db.VoltDropSetting = 1 ' VD = True
            _db.BusbarSectionDivLocal = True
          Catch _ex As Exception

          End Try
          Internal._draw_ways()
          Internal._rebuild_extra_tap_pairs()
          Internal.Update()
        End If
        _root_container.EnableRedraw(_redraw, True)
      Else
        MyBase._AddNode(node)
        Internal._ensure_extra_tap_pairs()
      End If
    End Sub

    Public Overrides Sub _NodeRemoved(node As ElectricalOMCommon.Tree.TreeNode)
      _check_undo()
      Dim _redraw As Guid
      Dim _root_container As RootContainer = _obtain_root_container()
      _redraw = _root_container.DisableRedraw()
      MyBase._NodeRemoved(node)
      Dim _shrinked As Boolean = False
      Dim _compacted As Boolean = False
      If Not _disable_circuit_add_remove_handler Then
        If Not _suspend_tap_compaction Then
          ' Compaction runs before shrinking, so the occupied pairs sit lowest when capacity is
          ' reduced. Layout is rerun only when either of them changed something.
          _compacted = _compact_taps()
          _shrinked = _shrink_tap_capacity()
        End If
        _shift_down_for_sections()
        If _shrinked OrElse _compacted Then
          Me.Layout(True)
        End If
      End If
      ' Tap visibility is rechecked even when the add/remove handler is disabled.
      _check_taps_appearance()
      _root_container.EnableRedraw(_redraw, True)
    End Sub

    Public Overrides Sub _NodeRemovedAt(idx As Integer)
      _check_undo()
      Dim _redraw As Guid
      Dim _root_container As RootContainer = _obtain_root_container()
      _redraw = _root_container.DisableRedraw()
      MyBase._NodeRemovedAt(idx)
      Dim _shrinked As Boolean = False
      Dim _compacted As Boolean = False
      If Not _disable_circuit_add_remove_handler Then
        If Not _suspend_tap_compaction Then
          ' Same sequence as _NodeRemoved: compact, shrink, shift, relayout only on change, then
          ' recheck visibility.
          _compacted = _compact_taps()
          _shrinked = _shrink_tap_capacity()
        End If
        _shift_down_for_sections()
        If _shrinked OrElse _compacted Then
          Me.Layout(True)
        End If
      End If
      _check_taps_appearance()
      _root_container.EnableRedraw(_redraw, True)
    End Sub

    Public Overrides Sub _NodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode)
      _check_undo()
      Dim _redraw As Guid
      Dim _root_container As RootContainer = _obtain_root_container()
      _redraw = _root_container.DisableRedraw()
      MyBase._NodeRemovedNoDisposal(node)
      Dim _shrinked As Boolean = False
      Dim _compacted As Boolean = False
      If Not _disable_circuit_add_remove_handler Then
        If Not _suspend_tap_compaction Then
          ' Same sequence as _NodeRemoved: compact, shrink, shift, relayout only on change, then
          ' recheck visibility.
          _compacted = _compact_taps()
          _shrinked = _shrink_tap_capacity()
        End If
        _shift_down_for_sections()
        If _shrinked OrElse _compacted Then
          Me.Layout(True)
        End If
      End If
      _check_taps_appearance()
      _root_container.EnableRedraw(_redraw, True)
    End Sub

    ''' <summary>
    ''' Returns the reorientation matrix from modification kind.
    ''' </summary>
    ''' <returns>Matrix.</returns>
    Public Function _matrix_from_modification_kind(_modification_kind As LayoutModificationKind) As MiviTro.Geometry.Matrix
      Return TrunkingHelpers._reorientation_matrix_from_modification_kind(_modification_kind, TrunkOrientation)
    End Function

    ''' <summary>
    ''' Reorientates a section of the bus bar trunking system, then places the whole trunking system.
    ''' </summary>
    Public Sub _reorientate_section(_kind As LayoutModificationKind) Implements Primitives.BusBarTrunkingSectionOM._reorientate_section
      ' The matrix comes from TrunkOrientation as it stands before this section is reoriented.
      Dim _matrix As MiviTro.Geometry.Matrix = _matrix_from_modification_kind(_kind)
      Dim _tlayout As TrunkingLayout = DirectCast(_effective_group(), TrunkingLayout)
      ' Reorientate this section
      Reorientate(_matrix, False, False, False)
      ' The whole trunking is placed after this section turns. _effective_group must implement
      ' TrunkingLayout, or DirectCast throws.
      _tlayout._place_trunk(Me)
    End Sub

    ''' <summary>
    ''' Asks whether a section can alternate sides: any tap holds a circuit, or the supplies
    ''' allow the circuits to change sides. No limitations are set.
    ''' </summary>
    ''' <returns>boolean.</returns>
    Public Function _can_alternate() As Boolean Implements Primitives.BusBarTrunkingSectionOM._can_alternate
      ' Check whether any tap has a circuit.
      For _pair_idx As Integer = 1 To _tap_pairs - 1
        ' Pair 0 is skipped here; the supply slots 0 and HalfLength are judged by the final check.
        If _tap_circuit(_pair_idx, VDFTypes.FeederSide.One) IsNot Nothing OrElse _tap_circuit(_pair_idx, VDFTypes.FeederSide.Two) IsNot Nothing Then
          Return True
        End If
      Next
      ' Check the bus bar has both circuits. If not, it is from one side.
      Return ((_circuit(0) IsNot Nothing AndAlso _circuit(HalfLength()) IsNot Nothing) OrElse (_circuit(0) IsNot Nothing AndAlso _can_accept_insertion_side_two()) OrElse (_circuit(HalfLength()) IsNot Nothing AndAlso _can_accept_insertion_side_one()))
    End Function

    Protected Overridable Sub _alternate_sides_post_op(_layout_guid As Guid)
      Dim _node1 As ElectricalOMCommon.Tree.TreeNode = TreeNode.Nodes(0)
      Dim _node2 As ElectricalOMCommon.Tree.TreeNode = Nothing
      If TreeNode.Nodes.Count > 1 Then
        _node2 = TreeNode.Nodes(1)
      End If
      Dim _tag As Object = _node1.ExtendedTag
      Dim _parent_container As RootContainer = _obtain_root_container()
      ' We only re-produce if the circuit is legit.
      If CBool(_parent_container._contains_key(DirectCast(_tag, CircuitOM))) Then
        Dim index As Integer = _index_of(DirectCast(_tag, CircuitOM))
        Dim _side As VDFTypes.FeederSide = DirectCast(Me, ExtendedSourceToGroupPair(Of SourceType, ContainerType))._side(CUInt(index))
        Dim _position As UInteger = 0
        ' Side Two pages at HalfLength, side One at 0.
        If _side = VDFTypes.FeederSide.Two Then
          _position = HalfLength()
        End If
        _PageInternal(0, DirectCast(_tag, CircuitOM), _position, _side)
      End If
      ' Do that only if we actually changed the circuit. We need to revert, but not to disturb the diagram, as if alternating.
      If _node2 IsNot Nothing AndAlso Not TypeOf _node2.ExtendedTag Is BusBarTrunkingSectionOM Then
        _tag = _node2.ExtendedTag
        If CBool(_parent_container._contains_key(DirectCast(_tag, CircuitOM))) Then
          Dim index As Integer = _index_of(DirectCast(_tag, CircuitOM))
          Dim _side As VDFTypes.FeederSide = DirectCast(Me, ExtendedSourceToGroupPair(Of SourceType, ContainerType))._side(CUInt(index))
          Dim _position As UInteger = 0
          If _side = VDFTypes.FeederSide.Two Then
            _position = HalfLength()
          End If
          _PageInternal(0, DirectCast(_tag, CircuitOM), _position, _side)
        End If
      End If
      ' Layout is re-enabled with the caller's guid and run once for both nodes.
      EnableLayout(_layout_guid)
      _RunLayout(True)
    End Sub

    ''' <summary>
    ''' Both supplies occupied.
    ''' </summary>
    ''' <returns>boolean.</returns>
    Public Function _section_fully_occupied() As Object
      Return _circuit(0) IsNot Nothing AndAlso _circuit(HalfLength()) IsNot Nothing
    End Function

    ''' <summary>
    ''' Alternates sides, no limitations are set
    ''' </summary>
    Public Overridable Sub _alternate_sides() Implements Primitives.BusBarTrunkingSectionOM._alternate_sides
      _check_undo()
      ' First swap the pairs.
      For _pair_idx As Integer = 0 To _tap_pairs - 1
        ' Pairs with both slots empty are skipped. Unlike _can_alternate, pair 0 is included here.
        If _tap_circuit(_pair_idx, VDFTypes.FeederSide.One) IsNot Nothing OrElse _tap_circuit(_pair_idx, VDFTypes.FeederSide.Two) IsNot Nothing Then
          _swap_slots(CInt(_tap_slot(_pair_idx, VDFTypes.FeederSide.One)), CInt(_tap_slot(_pair_idx, VDFTypes.FeederSide.Two)), True)
        End If
      Next
      ' Nodes are reordered once, after all swaps.
      _order_tap_nodes()
      ' Show taps if appropriate
      _check_taps_appearance()
    End Sub

    ''' <summary>
    ''' Determines the spare condition.
    ''' </summary>
    ''' <returns>boolean.</returns>
    Protected Function _condition_to_spare_orientation(_spare_pages As Boolean, _circuit As CircuitOM, _parent_circuit As CircuitOM) As Boolean
      Dim _layout As LayoutOM = TryCast(_circuit, LayoutOM)
      ' _parent_circuit is read only when _spare_pages is True. An untethered layout qualifies
      ' regardless of layers.
      Return (_spare_pages AndAlso _parent_circuit.Layer(False) IsNot _circuit.Layer(False)) OrElse (_layout IsNot Nothing AndAlso _layout.Untethered)
    End Function

    ''' <summary>
    ''' When changing sides, the trunking sets the busbar trunking below, inconsistently. This is why we do it here.
    ''' </summary>
    Protected Sub _fix_nodes_for_swap()
      Dim node1 As ElectricalOMCommon.Tree.TreeNode = Nothing, node2 As ElectricalOMCommon.Tree.TreeNode = Nothing
      Dim _nodes_no As Integer = TreeNode.Nodes.Count
      If _nodes_no > 0 Then
        node1 = TreeNode.Nodes(0)
        If _nodes_no > 1 Then
          node2 = TreeNode.Nodes(1)
          ' When the second node is a section, both are reinserted at 0 with node2 last. [tap,
          ' section, ...] becomes [section, tap, ...].
          Dim _is_bt As Boolean = TypeOf node2.Tag Is BusBarTrunkingSectionOM
          If _is_bt Then
            TreeNode.Nodes.RemoveWithCircuit(node1)
            TreeNode.Nodes.RemoveWithCircuit(node2)
            TreeNode.Nodes.InsertWithCircuit(0, node1)
            TreeNode.Nodes.InsertWithCircuit(0, node2)
          End If
        End If
      End If
    End Sub

    ' For the busbar trunking system, this should move all the taps to the bottom or to the left.
    Protected Function _compact_taps() As Boolean
      Dim _compacted As Boolean = False ' did we move any tap?
      Dim _sides As VDFTypes.FeederSide() = {VDFTypes.FeederSide.One, VDFTypes.FeederSide.Two}
      For Each _s As VDFTypes.FeederSide In _sides
        Dim _target As Integer = 0
        ' Each side is compacted on its own, and _target counts the occupied pairs seen so far.
        ' Every slot between _target and _pair_index is empty, so each swap moves a tap into an
        ' empty slot. Occupied pairs 1 and 3 on side One end up in pairs 0 and 1.
        For _pair_index As Integer = 0 To _tap_pairs - 1
          If _tap_circuit(_pair_index, _s) IsNot Nothing Then
            If _pair_index <> _target Then
              _swap_slots(CInt(_tap_slot(_pair_index, _s)), CInt(_tap_slot(_target, _s)), False)
              _compacted = True
            End If
            _target += 1
          End If
        Next
      Next
      ' Tree nodes are reordered only if a slot actually moved.
      If _compacted Then
        _order_tap_nodes()
      End If
      Return _compacted
    End Function

    ''' <summary>
    ''' Checks whether the circuit is among the tap circuits.
    ''' </summary>
    ''' <param name="_kc">The circuit.</param>
    ''' <returns>True or False.</returns>
    Public Function _is_tap_circuit(_kc As CircuitOM) As Boolean
      If _kc Is Nothing Then
        Return False
      End If
      Return _is_tap_slot(_index_of(_kc))
    End Function

    ''' <summary>
    ''' Checks whether the slot is a tap slot.
    ''' </summary>
    ''' <param name="_slot">The slot.</param>
    ''' <returns>True or False.</returns>
    Protected Function _is_tap_slot(_slot As Integer) As Boolean
      ' _index_of gives a negative value for a circuit not held here.
      If _slot < 0 Then
        Return False
      End If
      For _pair_index As Integer = 0 To _tap_pairs - 1
        If _slot = _tap_slot(_pair_index, VDFTypes.FeederSide.One) OrElse _slot = _tap_slot(_pair_index, VDFTypes.FeederSide.Two) Then
          Return True
        End If
      Next
      Return False
    End Function

    ''' <summary>
    ''' Swaps the slots of the tap circuits a and b.
    ''' </summary>
    ''' <param name="_a">The first tap circuit.</param>
    ''' <param name="_b">The second tap circuit.</param>
    Public Sub _swap_tap_circuits(_a As CircuitOM, _b As CircuitOM)
      Dim _slot_a As Integer = _index_of(_a)
      Dim _slot_b As Integer = _index_of(_b)
      ' Undo is recorded only when a real swap between two distinct tap slots happens.
      If _is_tap_slot(_slot_a) AndAlso _is_tap_slot(_slot_b) AndAlso _slot_a <> _slot_b Then
        _check_undo()
        _swap_slots(_slot_a, _slot_b, False)
        _order_tap_nodes()
        ' show taps if pertinent after the swap.
        _check_taps_appearance()
      End If
    End Sub

    ''' <summary>
    ''' Moves the _drop tap so that it is below the _target, the sides are reassigned so that
    ''' no crossover lines appear.
    ''' </summary>
    ''' <param name="_drop">The tap</param>
    ''' <param name="_target">The target tap.</param>
    ''' <param name="_below">Move below if true and above otherwise.</param>
    Public Sub _move_tap_circuit(_drop As CircuitOM, _target As CircuitOM, _below As Boolean)
      Dim _slot_drop As Integer = _index_of(_drop)
      Dim _slot_target As Integer = _index_of(_target)
      If _is_tap_slot(_slot_drop) AndAlso _is_tap_slot(_slot_target) AndAlso _slot_drop <> _slot_target Then
        Dim _side As VDFTypes.FeederSide = DirectCast(Me, ExtendedSourceToGroupPair(Of SourceType, ContainerType))._side(CUInt(_slot_drop))
        ' When the two taps are on different sides they are swapped directly instead of
        ' reinserted.
        If _side <> DirectCast(Me, ExtendedSourceToGroupPair(Of SourceType, ContainerType))._side(CUInt(_slot_target)) Then
          _swap_tap_circuits(_drop, _target)
          Return
        End If
        ' assemble all the circuits on the side, drop omitted, inserting it after the target when found,
        ' then re-seat the slots in list order.
        Dim _circuits As New List(Of CircuitOM)()
        For _pair_index As Integer = 0 To _tap_pairs - 1
          Dim _tap As CircuitOM = _tap_circuit(_pair_index, _side)
          If _tap Is Nothing OrElse _tap Is _drop Then
            Continue For
          End If
          _circuits.Add(_tap)
        Next
        ' With side taps A, B, C, dropping C on A with _below True gives A, C, B. If the target is
        ' not on this side the method returns without recording undo.
        Dim _insertion_index As Integer = _circuits.IndexOf(_target)
        If _insertion_index >= 0 Then
          If _below Then
            _insertion_index += 1
          End If
          _circuits.Insert(_insertion_index, _drop)
          _check_undo()
          ' Walk the reassembled list and seat the i-th circuit in pair i of this side. The slot
          ' is looked up again on each pass because earlier swaps move the circuits they displace.
          ' The side ends compacted into pairs 0 to Count-1.
          For i As Integer = 0 To _circuits.Count - 1
            Dim _index As Integer = _index_of(_circuits(i))
            Dim _slot As Integer = CInt(_tap_slot(i, _side))
            If _index <> _slot Then
              _swap_slots(_index, _slot, False)
            End If
          Next
          _order_tap_nodes()
          _check_taps_appearance()
        End If
      End If
    End Sub

    ''' <summary>
    ''' Places the circuit into the given tap slot and finally arrange taps.
    ''' </summary>
    ''' <param name="_kc">The circuit.</param>
    ''' <param name="_slot">The slot.</param>
    Public Sub _place_tap_circuit_at_slot(_kc As CircuitOM, _slot As Integer)
      ' _settle_taps compacts afterwards, so a tap placed above empty pairs on its side moves
      ' down.
      _move_tap_circuit_to_slot(_kc, _slot)
      _settle_taps()
    End Sub

    ''' <summary>
    ''' Moves the circuit into the given tap slot. Will return without doing anything
    ''' if the slot is not a tap slot or the source is already at the destination slot.
    ''' </summary>
    ''' <param name="_kc">The circuit.</param>
    ''' <param name="_slot">The slot.</param>
    Public Sub _move_tap_circuit_to_slot(_kc As CircuitOM, _slot As Integer)
      Dim _from As Integer = _index_of(_kc)
      ' An absent circuit, a non-tap slot or the same slot leaves everything untouched, with no
      ' undo recorded.
      If _from >= 0 AndAlso _is_tap_slot(_slot) AndAlso _from <> _slot Then
        _check_undo()
        _swap_slots(_from, _slot, False)
        _order_tap_nodes()
      End If
    End Sub

    ''' <summary>
    ''' Settle taps: compact to the extremes the taps, shrink if needed, relayout.
    ''' </summary>
    Public Sub _settle_taps()
      ' Compaction runs before shrinking, so empty pairs are at the end when capacity is reduced.
      Dim _compacted As Boolean = _compact_taps()
      Dim _shrinked As Boolean = _shrink_tap_capacity()
      If _shrinked OrElse _compacted Then
        Me.Layout(True)
      End If
      _check_taps_appearance()
    End Sub

    ''' <summary>
    ''' Places the tap nodes in the proper order if any.
    ''' </summary>
    Protected Sub _order_tap_nodes()
      ' Tap nodes take the first child positions, pair by pair with side One before side Two. Taps
      ' without a tree node are skipped. If pair 0 has only side Two X and pair 1 has side One Y,
      ' X goes to 0 and Y to 1.
      Dim _position As Integer = 0
      For _pair_index As Integer = 0 To _tap_pairs - 1
        For Each _side As VDFTypes.FeederSide In New VDFTypes.FeederSide() {VDFTypes.FeederSide.One, VDFTypes.FeederSide.Two}
          Dim _tap As CircuitOM = _tap_circuit(_pair_index, _side)
          If _tap IsNot Nothing AndAlso _tap.TreeNode IsNot Nothing Then
            Dim _node As ElectricalOMCommon.Tree.TreeNode = _tap.TreeNode
            If TreeNode.Nodes.IndexOf(_node) <> _position Then
              _node.RemoveWithCircuit()
              TreeNode.Nodes.InsertWithCircuit(_position, _node)
            End If
            _position += 1
          End If
        Next
      Next
    End Sub

  End Class

End Namespace
