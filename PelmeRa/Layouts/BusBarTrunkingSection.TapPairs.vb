' Manages the trunking section's two-sided tap pairs, where each pair is a block of _number() atom
' slots on side one that is mirrored at offset HalfLength on side two, and changes the trunking
' length by one pair pitch at a time. _ensure_tap_capacity acts only once every declared slot is
' occupied. It then either reuses empty side-two slots or enlarges the atom and switchboard
' containers and shifts circuits upward, remaps downstream indexes, and finally calls
' _change_length_by_tap_pair. _shrink_tap_capacity drops trailing empty pairs, shortening by one
' pitch for each. Property setters take an undo snapshot through _check_undo before changing
' anything. Serialization, the constructors, the clones and _mirror carry the section settings,
' and _tap_pairs defaults to 1.
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports System.Runtime.Serialization
Imports MiviTro.Geometry

Namespace Layouts
    <Serializable>
    Public Partial Class BusBarTrunkingSection(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), _ContainerPair, New})
        Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
        Implements ISerializable
        Implements BusBarTrunkingSectionOM
        Implements TrunkingLayout
        ' State used across this class's files and declared in none of them.
        Private _suspend_tap_compaction As Boolean
        ''' <summary>
        ''' Count of declared tap pairs. Every constructor starts it at 1, _shrink_tap_capacity
        ''' never lowers it below 1, and it drives the slot arithmetic in _tap_slot and
        ''' _ensure_tap_capacity.
        ''' </summary>
        Private _tap_pairs As Integer
        Private _tentative_placement_pending As Boolean
        Private _tentative_trunk_transformation As Matrix
        Private allow_calcs As Boolean

        Public Property HasOccupiedSupplyBySwitchboard As Boolean Implements BusBarTrunkingSectionOM.HasOccupiedSupplyBySwitchboard
            Get
                Return _has_occupied_supply_by_switchboard
            End Get
            Set(value As Boolean)
                ' Only a real change records undo and refreshes the taps, so assigning the same
                ' value leaves the undo history untouched.
                If value <> _has_occupied_supply_by_switchboard Then
                    _check_undo()
                    _has_occupied_supply_by_switchboard = value
                    _check_taps_appearance()
                End If
            End Set
        End Property
        Public Sub RemoveHasOccupiedSupplyBySwitchboardForCopy() Implements Primitives.BusBarTrunkingSectionOM.RemoveHasOccupiedSupplyBySwitchboardForCopy
            ' Writes the field directly, skipping both the undo snapshot and
            ' _check_taps_appearance that the property setter performs.
            _has_occupied_supply_by_switchboard = False
        End Sub
        ''' <summary>
        ''' Returns True only when TreeNode exists and has at most one child, and that child (if
        ''' present) is a DistributionBoard whose BusBarTrunkingSection flag is set. A node with no
        ''' children passes, while a missing TreeNode fails.
        ''' </summary>
        Public Function CheckToAllowAvailableSupply() As Boolean Implements Primitives.BusBarTrunkingSectionOM.CheckToAllowAvailableSupply
            Dim bln As Boolean = True
            If TreeNode IsNot Nothing Then
                ' Two or more children always rule out an available supply, whatever their types.
                If TreeNode.Nodes.Count > 1 Then
                    bln = False
                Else
                    For Each t As ElectricalOMCommon.Tree.TreeNode In TreeNode.Nodes
                        If TypeOf t IsNot DistributionBoard Then
                            bln = False
                            Exit For
                        End If
                        If TypeOf t Is DistributionBoard AndAlso Not CType(t, DistributionBoard).BusBarTrunkingSection Then
                            bln = False
                            Exit For
                        End If
                    Next
                End If
            Else
                bln = False
            End If
            Return bln
        End Function

#Region "Two-sided tap pairs"
        'Number of dual tap pair slots placed along the trunking
        Public ReadOnly Property TapPairCount As Integer
            Get
                Return _tap_pairs
            End Get
        End Property

        'Physical atom slot index for the tap pair's given side
        Protected Function _tap_slot(_pair_index As Integer, _side As FeederSide) As UInt32
            ' Side-one slot is the pair index times the pair width. For example, with _number() =
            ' 3 and HalfLength = 12, pair 2 on side one is slot 6 and on side two is slot 18. The
            ' index is converted to UInt32, so it must be non-negative.
            Dim _slot As UInt32 = CType(_pair_index, UInt32) * _number()
            If _side = FeederSide.Two Then _slot += Me.HalfLength
            Return _slot
        End Function

        'Nearest tap pair index that owns the given absolute atom slot
        'Plain inverse of _tap_slot: accounts for half-length side-2 offset and pair spacing
        Public Function _tap_pair_index_for_slot(_slot As Integer) As Integer
            Dim _n As Integer = CType(Me._number(), Integer)
            ' Guards the divisions below against a zero pair width by treating every slot as pair
            ' 0.
            If _n <= 0 Then Return 0
            Dim _half As Integer = CType(Me.HalfLength(), Integer)
            ' Slots at or past HalfLength belong to side two, so the side-two offset is removed
            ' first. With HalfLength = 12 and a width of 3, slot 18 gives (18 - 12) \ 3 = 2, and
            ' slot 7 gives 7 \ 3 = 2, because integer division maps any slot inside a pair's span
            ' to that pair.
            If _slot >= _half Then
                Return (_slot - _half) \ _n
            End If
            Return _slot \ _n
        End Function

        'Circuit at the given side of the given pair index, Nothing if slot empty or out of range
        Protected Function _tap_circuit(_pair_index As Integer, _side As FeederSide) As CircuitOM
            Dim _slot As UInt32 = Me._tap_slot(_pair_index, _side)
            ' A pair whose computed slot lies past the end of Atoms counts as empty rather than
            ' raising an index error. _all_tap_slots_full and _shrink_tap_capacity both depend on
            ' this.
            If _slot >= Me.Atoms.Length Then Return Nothing
            Return Me._circuit(_slot)
        End Function

        'True when every slot of every declared tap pair carries a circuit on each side
        Protected Function _all_tap_slots_full() As Boolean
            ' With zero declared pairs the loop does not run and the result is True.
            For _p As Integer = 0 To _tap_pairs - 1
                If Me._tap_circuit(_p, FeederSide.One) Is Nothing Then Return False
                If Me._tap_circuit(_p, FeederSide.Two) Is Nothing Then Return False
            Next
            Return True
        End Function

        'Total occupied tap node slots (side 1 and 2 of every tap pair) strictly before _rank
        Protected Function _occupied_tap_nodes_before(_rank As Integer) As UInt32
            Dim _sum As UInt32 = 0
            ' Ranks interleave sides: pair p side one has rank 2p and side two has rank 2p+1. For
            ' example, _rank = 3 counts pair 0 side one, pair 0 side two and pair 1 side one if
            ' they are occupied.
            For _p As Integer = 0 To _tap_pairs - 1
                If 2 * _p < _rank AndAlso Me._tap_circuit(_p, FeederSide.One) IsNot Nothing Then _sum += 1
                If 2 * _p + 1 < _rank AndAlso Me._tap_circuit(_p, FeederSide.Two) IsNot Nothing Then _sum += 1
            Next
            Return _sum
        End Function

        'When every declared tap pair is fully occupied, grows the atom/switchboard
        'containers by one tap pair and moves the existing circuits to their new slots
        Protected Sub _ensure_tap_capacity()
            ' Nothing changes while any declared slot is free, so callers can invoke this before
            ' every insertion.
            If _all_tap_slots_full() Then
                _check_undo()
                ' Groups are detached before indexes shift and are re-attached by
                ' _add_group_coord_below and _add_group_all_below at the end, once every slot has
                ' its final position.
                _remove_group_all_below()
                Dim _half_length As UInt32 = HalfLength()
                Dim _old_atoms_length As UInt32 = Me.Atoms.Length
                Dim _n As UInt32 = _number()
                Dim _old_pairs_span As UInt32 = CType(_tap_pairs, UInt32) * _n
                ' First slot after the existing side-two pairs, where the new pair's side-two
                ' slots go when no regrowth is needed.
                Dim _old_s2_base As UInt32 = _half_length + CType(_tap_pairs, UInt32) * _n
                ' Preserving needs room for one more pair below HalfLength on side one and n more
                ' existing slots after the old side-two pairs.
                Dim _can_preserve As Boolean = ((_old_pairs_span + _n) <= _half_length) AndAlso ((_old_s2_base + _n) <= _old_atoms_length)
                If _can_preserve Then
                    For _i As UInt32 = _old_s2_base To _old_s2_base + _n - 1
                        ' Any occupant in Atoms, ManagedSwitchboards or AllSwitchboards at the
                        ' candidate side-two slots forces the regrow path.
                        If Me.Atoms(_i) IsNot Nothing OrElse Me.ManagedSwitchboards(_i) IsNot Nothing OrElse Me.AllSwitchboards(_i) IsNot Nothing Then
                            _can_preserve = False
                            Exit For
                        End If
                    Next
                End If
                Dim _resize_length As Integer = _old_atoms_length
                Dim _loop_end As Integer = _old_s2_base
                If Not _can_preserve Then
                    ' On regrow, every slot from HalfLength upward moves. On preserve,
                    ' _resize_length equals the old length, so the move loop below has an empty
                    ' range and no circuit moves.
                    _resize_length = _half_length
                    ' Two pair widths are added: one for the new side-one pair and one for the new
                    ' side-two pair.
                    Dim _new_atoms_length As UInt32 = _old_atoms_length + 2 * _n
                    Dim _historic_switchboards As Boolean = _old_half_length IsNot Nothing
                    'Expand atom/switchboard containers to fit the new tap pair
                    For Each _container As BasicContainer(Of CircuitOM) In New BasicContainer(Of CircuitOM)() {Me.Atoms, Me.ManagedSwitchboards, Me.AllSwitchboards}
                        If _container.Length < _new_atoms_length Then
                            Dim _ss = _container._suppress_event
                            ' Resizing runs with container events suppressed, and afterwards the
                            ' caller's previous suppression flag is restored instead of forced
                            ' back to False.
                            _container._suppress_event = True
                            _container._resize(_new_atoms_length)
                            _container._suppress_event = _ss
                        End If
                    Next
                    ' Device and container information is cleared only when _old_half_length is
                    ' Nothing.
                    If Not _historic_switchboards Then
                        _clear_devices_information()
                        _clear_containers_information()
                    End If
                End If
                'Bottom-up move of circuits: S2 upshift itself for preserve, S1 + S2 upshift for regrow
                For _x As Integer = _old_atoms_length - 1 To _resize_length Step -1
                    ' Slots between HalfLength and the old side-two base shift by n because side
                    ' two now starts n later, and slots at or above the base shift by 2n to also
                    ' clear the new side-two pair. Example with n = 2, HalfLength = 4, two pairs,
                    ' eight slots: base 8, so slots 4..7 go to 6..9, leaving 4..5 for the new
                    ' side-one pair and 10..11 for the new side-two pair.
                    Dim _target As Integer = _x + If(_x >= _loop_end, 2 * _n, _n)
                    Dim _atom As CircuitOM = Me.Atoms(_x)
                    ' Walking from the top down, with the source cleared before the target is
                    ' written, means no target above is overwritten before its own occupant has
                    ' moved.
                    Atoms.NoQ(_x)
                    If _atom IsNot Nothing Then Me.Atoms.Q(_target, _atom)
                    Dim _msw As CircuitOM = Me.ManagedSwitchboards(_x)
                    ManagedSwitchboards.NoQ(_x)
                    If _msw IsNot Nothing Then Me.ManagedSwitchboards.Q(_target, _msw)
                    Dim _asw As CircuitOM = Me.AllSwitchboards(_x)
                    AllSwitchboards.NoQ(_x)
                    If _asw IsNot Nothing Then Me.AllSwitchboards.Q(_target, _asw)
                Next
                ' AllSwitchboards is not given a coordinate reset here, unlike the other two
                ' containers.
                Me.Atoms._reset_coords(_half_length, Nothing)
                Me.ManagedSwitchboards._reset_coords(_half_length, Nothing)
                If Not _can_preserve Then
                    'Regrow path: shift the downstream indexes at or above the old side-2 base
                    Dim _cb_min As UInt32 = _half_length
                    Dim _cb_threshold As UInt32 = _loop_end
                    Dim _cb_step As UInt32 = _n
                    ' Applies to downstream indexes the same mapping as the move loop, so
                    ' references follow their circuits: unchanged below HalfLength, +n up to the
                    ' old side-two base, +2n from there on.
                    _downstream_change_of_index(Function(_i As UInt32) If(_i >= _cb_threshold, _i + 2UI * _cb_step, If(_i >= _cb_min, _i + _cb_step, _i)))
                End If
                'Grow the device containers of both sides to the new tap pair count
                _tap_pairs += 1
                ' HalfLength is read again after the move, and the larger of the pair span and the
                ' half length becomes the device capacity for both sides.
                Dim _capacity As UInt32 = System.Math.Max(CType(_tap_pairs, UInt32) * _number(), HalfLength())
                Internal._grow_device_capacity(_capacity, FeederSide.One)
                Internal._grow_device_capacity(_capacity, FeederSide.Two)
                _add_group_coord_below()
                _add_group_all_below()
                _change_length_by_tap_pair(1)
            End If
        End Sub

        'Shrinks tap pair capacity when the last declared pair's side-1 and side-2 are both empty;
        'mirrors _ensure_tap_capacity for the reverse direction
        Protected Function _shrink_tap_capacity() As Boolean
            Dim _changed As Boolean = False
            'Cascading shrink: each iteration checks only the last declared pair,
            'so the guard re-evaluates tap_pairs after the decrement.
            While _tap_pairs > 1 AndAlso Me._tap_circuit(_tap_pairs - 1, FeederSide.One) Is Nothing AndAlso Me._tap_circuit(_tap_pairs - 1, FeederSide.Two) Is Nothing
                ' One undo snapshot is taken per removed pair.
                _check_undo()
                _tap_pairs -= 1
                _change_length_by_tap_pair(-1)
                _changed = True
            End While
            ' True when at least one pair was removed, so callers can tell whether the layout
            ' changed.
            Return _changed
        End Function

        'Positive _sign : grow the trunking by ΔL = _tap_pair_pitch (one additional tap pair)
        'Negative _sign : shrink the trunking by the same amount
        Protected Sub _change_length_by_tap_pair(_sign As Integer)
            ' The step is one tap pair pitch, signed. For a pitch of 0.5 and a positive sign on a
            ' LeftToRight trunk, the section extends by 0.5, its origin moves +0.25 in x, and
            ' devices move -0.5 along the trunk.
            Dim _delta = _sign * Internal._tap_pair_pitch
            Dim _sperse As Boolean
            Dim _displacement As New gPoint
            Dim _managed_dbs As New List(Of KeyValuePair(Of CircuitOM, gPoint))
            ' Origins of tethered, manageable downstream groups (other than trunking sections) are
            ' recorded before any movement so they can be returned to place afterwards.
            For _i As Integer = 0 To Atoms.Length - 1
                Dim _c = _circuit(_i)
                If _c IsNot Nothing AndAlso TypeOf _c Is GroupOM AndAlso Not TypeOf _c Is BusBarTrunkingSectionOM AndAlso _switchboard_manageable_alt(_c) AndAlso Not _circuit_untethered(_c) Then
                    _managed_dbs.Add(New KeyValuePair(Of CircuitOM, gPoint)(_c, New gPoint(_c.Origin)))
                End If
            Next
            ' The origin moves by half the length change, in the direction the trunk runs. An
            ' orientation outside the four cases extends nothing and leaves the displacement at
            ' zero.
            Dim _progression = _delta / 2
            Select Case Me.TrunkOrientation
                Case TrunkOrientation.BottomToTop
                    _extend_self_bt(_delta, _sperse)
                    _displacement = New gPoint(0, _progression, 0)
                Case TrunkOrientation.TopToBottom
                    _extend_self_tb(_delta, _sperse)
                    _displacement = New gPoint(0, -_progression, 0)
                Case TrunkOrientation.LeftToRight
                    _extend_self_lr(_delta, _sperse)
                    _displacement = New gPoint(_progression, 0, 0)
                Case TrunkOrientation.RightToLeft
                    _extend_self_rl(_delta, _sperse)
                    _displacement = New gPoint(-_progression, 0, 0)
            End Select
            Origin += _displacement
            Displacement = _displacement
            Internal._move_devices_along_trunk(-_delta)
            ' Downstream elements get the opposite of the section's own displacement.
            _downstream_displacement(New gPoint(-_displacement.x, -_displacement.y, -_displacement.z))
            For Each item In _managed_dbs
                Dim _c = item.Key
                Dim _origin = _c.Origin
                ' Any recorded group that the moves above shifted is moved back to its recorded
                ' origin. The Movement flag is raised on switchboards only for the duration of
                ' that correction.
                If Not RootContainer.PointsEqual(item.Value, _origin, 6) Then
                    Dim _displacement_ = New gPoint(item.Value.x - _origin.x, item.Value.y - _origin.y, item.Value.z - _origin.z)
                    Dim _sb = TryCast(_c, SwitchBoardOM)
                    If _sb IsNot Nothing Then _sb.Movement = True
                    _c.Origin += _displacement_
                    _c.Displacement = _displacement_
                    _c.c_Origin = _displacement_
                    If _sb IsNot Nothing Then _sb.Movement = False
                End If
            Next
            ' Ways are redrawn and extra tap pairs rebuilt only after every position has settled.
            Internal._draw_ways()
            Internal._rebuild_extra_tap_pairs()
        End Sub
#End Region

        Protected Overrides Sub _do_the_add_switchboard(_switchboard As SwitchBoardOM, _index As UInt32)
            ' The given _index is not used; the switchboard is always installed at supply index 0
            ' with its former index from the supply.
            _switchboard.InstallPowerSupplyAt(Me, 0UI, Me._obtain_root_container(), _switchboard.FormerIndexFromSupply)
        End Sub

        Protected Overrides Sub _added_post_op_finally(node As ElectricalOMCommon.Tree.TreeNode)
            ' Outside a copy, a trunking section added below inherits this section's ForceSideTwo,
            ' so a chain of sections shares one side preference.
            If Not Copying Then
                Dim _section = TryCast(node.ExtendedTag, BusBarTrunkingSectionOM)
                If _section IsNot Nothing Then _section.ForceSideTwo = ForceSideTwo
            End If
            MyBase._added_post_op_finally(node)
        End Sub
        Public Property ForceSideTwo As Boolean Implements BusBarTrunkingSectionOM.ForceSideTwo
            Get
                Return _force_side_two
            End Get
            Set(value As Boolean)
                ' A changed value records undo first, then node indexes are recomputed for the new
                ' side preference.
                If value <> _force_side_two Then
                    _check_undo()
                    _force_side_two = value
                    _correct_node_indexes()
                End If
            End Set
        End Property
        Public Sub _deserialize_section(entry As SerializationEntry, info As SerializationInfo)
            ' Each serialization entry is matched by name. Names not listed here are ignored, so
            ' base-class entries can pass through the same enumeration.
            If entry.Name = "_length" Then
                _length = info.GetValue(entry.Name, GetType(Double))
            ElseIf entry.Name = "_orientation" Then
                _orientation = info.GetValue(entry.Name, GetType(TrunkOrientation))
            ElseIf entry.Name = "_original_orientation" Then
                _original_orientation = info.GetValue(entry.Name, GetType(TrunkOrientation))
            ElseIf entry.Name = "_force_side_two" Then
                _force_side_two = info.GetValue(entry.Name, GetType(Boolean))
            ElseIf entry.Name = "_hiding_section_length" Then
                _hiding_section_length = info.GetValue(entry.Name, GetType(Boolean))
            ElseIf entry.Name = "_has_occupied_supply_by_switchboard" Then
                _has_occupied_supply_by_switchboard = info.GetValue(entry.Name, GetType(Boolean))
            ElseIf entry.Name = "_tap_pairs" Then
                _tap_pairs = info.GetValue(entry.Name, GetType(Integer))
            End If
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
            MyBase.GetObjectData(info, context)
            info.AddValue("_length", _length)
            info.AddValue("_orientation", _orientation, GetType(TrunkOrientation))
            info.AddValue("_original_orientation", _original_orientation, GetType(TrunkOrientation))
            info.AddValue("_force_side_two", _force_side_two)
            info.AddValue("_hiding_section_length", _hiding_section_length)
            info.AddValue("_has_occupied_supply_by_switchboard", _has_occupied_supply_by_switchboard)
            ' _tap_pairs is written only when it differs from 1. Readers fall back to the
            ' constructor default of 1, so the value round-trips either way.
            If _tap_pairs <> 1 Then info.AddValue("_tap_pairs", _tap_pairs)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            ' Defaults come first and are overwritten by whichever entries the stream contains.
            _length = 10
            _orientation = TrunkOrientation.LeftToRight
            _original_orientation = TrunkOrientation.LeftToRight
            _func = Nothing
            _tap_pairs = 1
            _hiding_section_length = True
            allow_calcs = True
            Dim _enum As SerializationInfoEnumerator = info.GetEnumerator()
            While _enum.MoveNext()
                _deserialize_section(_enum.Current, info)
            End While
            ' The orientation function is applied only after every entry has been read, so it uses
            ' the deserialized original orientation.
            _apply_orientation_function(_original_orientation)
        End Sub
        Public Sub New(cp As BusBarTrunkingSection(Of SourceType, ContainerType))
            MyBase.New(CType(cp, ExtendedSourceToGroupPair(Of SourceType, ContainerType)))
            _length = 10
            _orientation = TrunkOrientation.LeftToRight
            _original_orientation = TrunkOrientation.LeftToRight
            _func = Nothing
            _tap_pairs = 1
            _hiding_section_length = True
            allow_calcs = True
            Me._length = cp._length
            Me._orientation = cp._orientation
            Me._original_orientation = cp._original_orientation
            ' Called after both orientations are copied. _has_occupied_supply_by_switchboard is
            ' not copied by this constructor, unlike in _mirror.
            _apply_orientation_function(_original_orientation)
            Me._force_side_two = cp._force_side_two
            Me._hiding_section_length = cp._hiding_section_length
            Me._tap_pairs = cp._tap_pairs
        End Sub
        Public Sub New(cp As BusBarTrunkingSection(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            ' Same state transfer as the copy constructor above, with the initialization method
            ' passed to the base. clone_no_children uses this constructor with
            ' InitializationMethod.Normal.
            MyBase.New(CType(cp, ExtendedSourceToGroupPair(Of SourceType, ContainerType)), _initialization_method)
            _length = 10
            _orientation = TrunkOrientation.LeftToRight
            _original_orientation = TrunkOrientation.LeftToRight
            _func = Nothing
            _tap_pairs = 1
            _hiding_section_length = True
            allow_calcs = True
            Me._length = cp._length
            Me._orientation = cp._orientation
            Me._original_orientation = cp._original_orientation
            _apply_orientation_function(_original_orientation)
            Me._force_side_two = cp._force_side_two
            Me._hiding_section_length = cp._hiding_section_length
            Me._tap_pairs = cp._tap_pairs
        End Sub
        Public Sub New(source_kind As String)
            ' A new section starts with length 10, LeftToRight orientation, a hidden section
            ' length and one tap pair.
            MyBase.New(source_kind)
            _length = 10
            _orientation = TrunkOrientation.LeftToRight
            _original_orientation = TrunkOrientation.LeftToRight
            _func = Nothing
            _tap_pairs = 1
            _hiding_section_length = True
            allow_calcs = True
        End Sub

        Public Overrides Function clone() As ExposedOM
            ' Full copy goes through the single-argument copy constructor.
            Dim new_element As New BusBarTrunkingSection(Of SourceType, ContainerType)(Me)
            Return CType(new_element, ExposedOM)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Dim new_element As New BusBarTrunkingSection(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
            Return CType(new_element, ExposedLayoutOM)
        End Function
        ''' <summary>
        ''' Unlike the copy constructors, also carries the occupied-supply flag. The orientation
        ''' function is reapplied after the orientation fields are overwritten.
        ''' </summary>
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim _section As BusBarTrunkingSection(Of SourceType, ContainerType) = CType(_cp, BusBarTrunkingSection(Of SourceType, ContainerType))
            _orientation = _section._orientation
            _original_orientation = _section._original_orientation
            _length = _section._length
            _apply_orientation_function(_original_orientation)
            _force_side_two = _section._force_side_two
            _hiding_section_length = _section._hiding_section_length
            _tap_pairs = _section._tap_pairs
            _has_occupied_supply_by_switchboard = _section._has_occupied_supply_by_switchboard
        End Sub
        Public Property HidingSectionLength As Boolean Implements BusBarTrunkingSectionOM.HidingSectionLength
            Get
                Return _hiding_section_length
            End Get
            Set(value As Boolean)
                ' Hiding removes the alternate label. Showing requires TreeNode to be a
                ' DistributionBoard, since CType is applied before refreshing the diagram.
                If value <> _hiding_section_length Then
                    _check_undo()
                    _hiding_section_length = value
                    If _hiding_section_length Then
                        _hide_alternate_label()
                    Else
                        CType(TreeNode, DistributionBoard)._refresh_diagram_for_section_length()
                    End If
                End If
            End Set
        End Property
    End Class
End Namespace
