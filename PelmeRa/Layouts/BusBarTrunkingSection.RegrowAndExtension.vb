' Keeps the circuits in a busbar trunking section's slots consistent when they are swapped,
' compacted or resized, and translates between tree-node positions and real slot indexes. A swap
' snapshots the slot lists and the internal device store first, copies devices and list entries
' from those snapshots in both directions, and tells any moved layouts about their new index. It
' then rebuilds the tree nodes, the group data below, orientation and phase connections, and
' finally reruns layout. Shift-down compaction can be suspended by whoever holds the GUID from
' _disable_shift_down. Until _enable_shift_down is called with that same GUID,
' _shift_down_for_sections does nothing.
#Region "Imports"

Imports System.Math
Imports System.Runtime
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry


#End Region

Namespace Layouts
Partial Public Class BusBarTrunkingSection(Of SourceType As {New, Class, FeederOM},
            ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM),
            PelmeRa.Groups._ContainerPair})
    Inherits ExtendedSourceToGroupPair(Of SourceType, ContainerType)
    Implements ISerializable, BusBarTrunkingSectionOM, TrunkingLayout
#Region "Protected Overridable Sub"

    ''' <summary>
    ''' Exchanges the contents of two slots, including devices, list entries, tree nodes and
    ''' orientation, then reruns layout. Either slot may be empty: device copying runs if at least
    ''' one is occupied, and tree nodes are swapped only when both are occupied. With _spare_pages
    ''' set, circuits that pass _condition_to_spare_orientation keep their orientation and manual
    ''' mode.
    ''' </summary>
    Protected Sub _swap_slots(_drop_slot%, _target_slot%,
                                      Optional _spare_pages As Boolean = False)
        Dim _ff = _circuit(_drop_slot)

        Dim _ft = _circuit(_target_slot)

        Dim _drop_node As element = Nothing
        If _ff IsNot Nothing Then _drop_node = _ff.TreeNode

        Dim _target_node As element = Nothing
        If _ft IsNot Nothing Then _target_node = _ft.TreeNode

        Dim _parent As DistributionBoard = TreeNode

        Dim _current_owner As LayoutOM = Me

        Dim _switchboard_target = TryCast(_ff, SwitchBoardOM)
        Dim _switchboard_current_owner = TryCast(_ft, SwitchBoardOM)
        Dim _target_index = _target_slot
        Dim _drop_index = _drop_slot

        ' The node positions are read only when both slots hold a circuit, because the node
        ' reinsertion further down needs both of them.
        Dim _drop_i As Object = Nothing
        Dim _target_i As Object = Nothing
        If _drop_node IsNot Nothing AndAlso _target_node IsNot Nothing Then
            _drop_i = _drop_node.Index
            _target_i = _target_node.Index
        End If

        'perform the backup of the current list
        'backup everything
        Dim _list = _current_owner.List.ShallowCopy

        ' All three lists are snapshotted before anything changes, so the two opposite
        ' _transfer_from calls read pre-swap entries rather than ones the first transfer has
        ' already overwritten.
        Dim _list_switchboards =
                _current_owner.ListSwitchboards.ShallowCopy

        Dim _all_list_switchboards =
                _current_owner.ListAllSwitchboards.ShallowCopy

        '------tree based clone
        Dim _clone = _current_owner.Internal._clone()


        ' Internal slot positions and sides are taken from the layout before the swap, so the
        ' phase-connection reset further down targets where each circuit now lands.
        Dim _drop_i_slot = _current_owner._internal_index(_drop_slot)

        Dim _target_i_slot = _current_owner._internal_index(_target_slot)

        Dim _drop_side = _side(_drop_slot)

        Dim _target_side = _side(_target_slot)

        _switchboard_target = TryCast(_ff, SwitchBoardOM)
        _switchboard_current_owner = TryCast(_ft, SwitchBoardOM)
        _current_owner._side(_drop_slot)

        '------iterative swap slots
        Dim _countr As Integer = _number()

        If _ff IsNot Nothing OrElse _ft IsNot Nothing Then

            ' Devices are copied from the clone, not the live store, so the second loop still sees
            ' the original contents of the drop slot's range.
            _current_owner._check_undo()
            Dim _f = 0

            ' Each slot spans _number() consecutive internal positions, and every one of them is
            ' copied. For example, with _number() = 3, drop slot at 6 and target at 0, positions
            ' 6,7,8 go to 0,1,2 and back.
            While _f <= _countr - 1
                Internal._copy_devices_at(_clone, _drop_i_slot + _f,
                                          _target_i_slot + _f,
                                          _drop_side, _target_side, True, False)
                _f += 1
            End While

            Dim _rr = 0
            While _rr <= _countr - 1
                Internal._copy_devices_at(_clone, _target_i_slot + _rr,
                                          _drop_i_slot + _rr,
                                          _target_side, _drop_side, True, False)
                _rr += 1
            End While
        End If


        ' These are captured so that both the index notification and the label rebuild can reach
        ' nested layouts that moved.
        Dim _layout_dropped = TryCast(_ff, LayoutOM)
        Dim _layout_target = TryCast(_ft, LayoutOM)

        'removing the group all begin
        Me._remove_group_all_below()
        'swapping guy
        Me.List._transfer_from(_list, _drop_slot, _target_slot)

        'swapping guy
        Me.ListSwitchboards._transfer_from(_list_switchboards, _drop_slot, _target_slot)
        Me.ListAllSwitchboards._transfer_from(_all_list_switchboards, _drop_slot,
                                              _target_slot)

        'last run
        'swapping guy
        Me.List._transfer_from(_list, _target_slot, _drop_slot)

        'swapping guy
        Me.ListSwitchboards._transfer_from(_list_switchboards, _target_slot, _drop_slot)
        Me.ListAllSwitchboards._transfer_from(_all_list_switchboards, _target_slot,
                                              _drop_slot)


        ' The dropped layout moves from _drop_slot to _target_slot, and the target layout moves
        ' the opposite way. The argument order is owner, old index, new index.
        If _layout_dropped IsNot Nothing Then
            'handling all below being inside this guy
            _layout_dropped._handle_change_of_index(Me, _drop_slot, _target_slot)
        End If

        If _layout_target IsNot Nothing Then
            _layout_target._handle_change_of_index(Me, _target_slot, _drop_slot)

        End If


        '###re-construct supplies reference array
        If _switchboard_current_owner IsNot Nothing Then _switchboard_current_owner._perform_supplies_reordering()
        ' Each switchboard involved rebuilds its supplies order after the lists are swapped.
        If _switchboard_target IsNot Nothing Then _switchboard_target._perform_supplies_reordering()


        '##swapping the nodes
        If _drop_node IsNot Nothing AndAlso _target_node IsNot Nothing Then
            ' Both nodes are removed before either is inserted. The lower position is filled first
            ' so that inserting there does not push the higher position along. For example, with
            ' drop at 2 and target at 5, the target node goes in at 2 and then the drop node at 5.
            _drop_node.RemoveWithCircuit()
            _target_node.RemoveWithCircuit()

            If _drop_i < _target_i Then
                _parent.Nodes.InsertWithCircuit(_drop_i, _target_node)
                _parent.Nodes.InsertWithCircuit(_target_i, _drop_node)
            Else
                _parent.Nodes.InsertWithCircuit(_target_i, _drop_node)
                _parent.Nodes.InsertWithCircuit(_drop_i, _target_node)
            End If


        End If

        ' Coordinates, switchboard indexes and the group data below are recomputed from the
        ' swapped lists before the orientation and connection steps use them.
        Me.List._reset_coords_no_order(0UI, Nothing)

        'reset indexes as needed by swicthes afterwards
        CType(Me, GroupOM)._reset_switchboards_indexes(True)
        CType(Me, LayoutOM)._add_group_coord_below(Nothing)
        'added to take case of appeareance problems, all below
        'now rebuild the supply array, very nasty
        Me._add_group_all_below()

        '######handle orientation
        If Me._side(_drop_slot) <> Me._side(_target_slot) Then
            ' Only a move between different sides triggers reorientation. A circuit that is not
            ' spared loses manual mode and retained orientation and is then reoriented for the
            ' slot it now occupies.
            If (_ff IsNot Nothing) AndAlso
                        (Me._condition_to_spare_orientation(_spare_pages, _ff, Me) = False) Then
                ' Switchboards are never reoriented here.
                If TypeOf _ff IsNot SwitchBoardOM Then
                    _ff.IsManualMode = False
                    _ff.RetainOrientation = False
                    Me._ReorientateDependent(_ff, _target_slot)
                End If


            End If

            If (_ft IsNot Nothing) AndAlso
                        (Me._condition_to_spare_orientation(_spare_pages, _ft, Me) = False) Then
                If TypeOf _ft IsNot SwitchBoardOM Then
                    _ft.RetainOrientation = False
                    _ft.IsManualMode = False

                    Me._ReorientateDependent(_ft, _drop_slot)
                End If
            End If
        End If


        ' Each circuit's connections are reset at the internal slot and side it moved into, using
        ' its own phase.
        If _ff IsNot Nothing Then Me._reset_all_connections_from_phase(_target_i_slot, _ff.Phase, _target_side)

        If _ft IsNot Nothing Then Me._reset_all_connections_from_phase(_drop_i_slot, _ft.Phase, _drop_side)


        'now i have to rebuild all the connexions
        Me._RunLayout(True)


        '###raise manuals if something
        If _ff IsNot Nothing AndAlso _ff.IsManualMode Then _ff.RaiseDrawConductor()

        ' Circuits still in manual mode after the orientation step redraw their conductors
        ' themselves once layout has run.
        If _ft IsNot Nothing AndAlso _ft.IsManualMode Then _ft.RaiseDrawConductor()


        ' Database labels are rebuilt only for circuits that are themselves layouts.
        If _layout_dropped IsNot Nothing Then
            _ff._recreate_db_labels()
        End If

        If _layout_target IsNot Nothing Then
            _ft._recreate_db_labels()
        End If


        ' Board colours are refreshed for the whole parent distribution board as the last step.
        FixDbColors(_parent, False)

    End Sub

#End Region

#Region "Protected Functions"

    ''' <summary>
    ''' Suspends shift-down and hands out a new GUID token. A new token is created only when
    ''' shift-down is not already suspended.
    ''' </summary>
    Public Function _disable_shift_down() As Guid
        If Me._disable_shift_down_guid Is Nothing Then
            _disable_shift_down_guid = Guid.NewGuid
            Return CType(_disable_shift_down_guid, Guid)
        End If
    End Function

    ''' <summary>
    ''' Re-enables shift-down only when the caller presents the token that suspended it. Any other
    ''' GUID leaves the suspension in place.
    ''' </summary>
    Public Sub _enable_shift_down(_guid As Guid)
        '##check guid is same in order to enable back
        If (Me._disable_shift_down_guid IsNot Nothing) AndAlso _guid.Equals(Me._disable_shift_down_guid) Then
            Me._disable_shift_down_guid = Nothing
        End If
    End Sub

    ''' <summary>
    ''' alternative devices that have reference to this guy via supplies
    ''' </summary>
    Protected Sub _handle_switchboards_change_of_index(_shift_index As UInteger,
                                                       _number As UInteger)
        ' Visits every _number-th entry starting at _shift_index. For example, with shift 0 and
        ' number 3, entries 0, 3, 6 and so on are visited, and the switchboard at 3 is told 6 and
        ' 3.
        Dim _i As Integer = _shift_index
        '#intentional
        For _u As Integer = _i To CInt(AllSwitchboards.Length) - 1 Step _number
            Dim _dev = CType(AllSwitchboards.Item(_u), SwitchBoardOM)
            If _dev IsNot Nothing Then
                Dim _index_original As UInteger = _u
                Dim _index_current = _index_original + _number
                _dev._handle_change_of_index(Me, _index_current, _index_original)
            End If
        Next
        ' Switchboard indexes are recomputed once after all the notifications have been sent.
        _reset_switchboards_indexes(True)
    End Sub

    ''' <summary>
    ''' returns if has bus bar trunking section node reference as tag
    ''' </summary>
    Public Function _has_already_a_node() As Boolean
        ' Returns True as soon as any atom carries a section as its Tag. An empty or all-null
        ' Atoms gives False.
        If Atoms.Length > 0 Then
            For Each _atom As CircuitOM In Atoms
                If _atom IsNot Nothing Then
                    If TypeOf _atom.Tag Is BusBarTrunkingSectionOM Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False
    End Function

    ''' <summary>
    ''' Maps a real slot index to a node position. Tap slots are checked first, and each tap side
    ''' maps to the number of occupied tap nodes before it, at 2*i for side One and 2*i+1 for side
    ''' Two. Indexes 0 and HalfLength are the two trunk ends: which of them may sit at node 1
    ''' depends on _force_side_two and on whether a section node already exists. Any other index is
    ''' delegated to _section_node_index_from_real_index.
    ''' </summary>
    Public Overrides Function _find_node_index_from_real_index(idx As UInteger,
                                                               Optional _object As CircuitOM = Nothing) As UInteger

        'tap detection support
        If _tap_pairs > 1 Then
            For _i03 As Integer = 0 To _tap_pairs - 1
                If idx = _tap_slot(_i03, FeederSide.One) Then
                    Return _occupied_tap_nodes_before(2 * _i03)
                ElseIf idx = _tap_slot(_i03, FeederSide.Two) Then
                    Return _occupied_tap_nodes_before(2 * _i03 + 1)
                End If
            Next
        End If

        If Me._force_side_two = False Then
            If idx = 0 Then
                'get first section begin
                Return 0
            ElseIf idx = (HalfLength) Then
                '##this is the node index of the trunk main busbar section
                'check if there's anyone
                If _has_already_a_node() Then
                    Return 1
                Else
                    Return 0
                End If
            Else
                Return _section_node_index_from_real_index(idx)
            End If

        Else
            ' With side two forced, the roles of index 0 and HalfLength are swapped compared with
            ' the branch above.
            If idx = 0 Then
                If _has_already_a_node() Then
                    Return 1
                Else
                    Return 0
                End If
            ElseIf idx = (HalfLength) Then
                Return 0
            Else
                Return _section_node_index_from_real_index(idx)
            End If


        End If
    End Function

    ''' <summary>
    ''' Tells each non-switchboard group after the shifted range that it has moved back by _number.
    ''' For example, with shift 2 and number 3, slots 5, 8 and so on are visited, and the group at 5
    ''' is told it moves from 5 to 2.
    ''' </summary>
    Protected Sub _correct_conductor_paddings(_shift_index As UInt32, _number As UInt32)
        Dim _i As Integer = _shift_index + _number

        For _u As Integer = _i To CInt(Atoms.Length) - 1 Step _number
            Dim _dev As LayoutOM = TryCast(_circuit(_u), GroupOM)
            If _dev IsNot Nothing AndAlso Not TypeOf _dev Is SwitchBoardOM Then

                Dim _index_original As UInteger = _u
                Dim _index_current = _index_original - _number
                _dev._handle_change_of_index(Me, _index_original, _index_current)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Compacts the section's slots past the trunk ends and tap slots, shifting down at each empty
    ''' slot. Nothing happens while shift-down is suspended by a token.
    ''' </summary>
    Public Overridable Sub _shift_down_for_sections()
        If _disable_shift_down_guid Is Nothing Then
            _check_undo()


            Dim _circuit_found_trigger = False

            Dim _empty_found_trigger = False

            'set the default step
            Dim _tn_start As UInteger

            ' The scan step is 3 when _find_phase returns 6, and 1 otherwise.
            If element._find_phase(Me.TreeNode) = 6 Then

                _tn_start = 3
            Else
                _tn_start = 1

            End If


            Dim _list_of_indexes_to_proceed As New System.Collections.Generic.List(Of Integer)

            ' The scan starts after HalfLength plus one step per tap pair. For example, with
            ' HalfLength 10, two tap pairs and step 3, it visits 16, 19, 22 and so on.
            Dim _ustart As UInteger = HalfLength + _tap_pairs * _tn_start

            For _u As UInteger = _ustart To Atoms.Length - 1 Step _tn_start
                Dim _object = _circuit_extended(_u, False)
                ' Despite their names, _circuit_found_trigger marks an empty slot and
                ' _empty_found_trigger marks an occupied one.
                If _object Is Nothing Then
                    _circuit_found_trigger = True
                    _list_of_indexes_to_proceed.Add(_u)
                Else
                    _empty_found_trigger = True
                End If

            Next

            ' Shifting happens only when the range has both empty and occupied slots. A fully
            ' empty or fully occupied range is left as is.
            If _circuit_found_trigger Then
                If _empty_found_trigger Then
                    'sorted list starting from end of stuff
                    _list_of_indexes_to_proceed.Reverse()


                    'removing the group all begin
                    Me._remove_group_all_below()

                    ' Empty indexes are processed from highest to lowest. Atoms and the managed
                    ' switchboards are shifted with True, while AllSwitchboards is shifted with
                    ' False.
                    For Each _u As UInteger In _list_of_indexes_to_proceed
                        Me.Atoms._shift_down(_u, True)
                        Me.ManagedSwitchboards._shift_down(_u, True)
                        Me.AllSwitchboards._shift_down(_u, False)
                    Next

                    ' The group data below was removed before shifting and is rebuilt here from
                    ' the shifted lists.
                    Me._add_group_coord_below(Nothing)

                    'add group all below
                    'now rebuild the supply array,  nasty
                    Me._add_group_all_below()
                End If
            End If

        End If
    End Sub

#End Region

#Region "Public Functions"


    ''' <summary>
    ''' Maps a tree node to a real slot index. Section nodes count from the first section node in
    ''' the parent. Tap nodes in the leading non-section block alternate between side one and side
    ''' two. Any other node maps to 0 or to the base index, depending on which trunk side is
    ''' occupied. Unless the section is single-phase, the result is multiplied by 3.
    ''' </summary>
    Public Overrides Function _find_real_index_from_node_index(node As ElectricalOMCommon.Tree.TreeNode,
                                                               parent As ElectricalOMCommon.Tree.TreeNode) As UInt32

        Dim _collec = parent.Nodes

        Dim _count_alt = _collec.Count

        Dim _is_single_phase = _single_ph()

        Dim _result As UInteger

        '## find the first index after which we count sections

        Dim _minus = 0UI
        ' _minus counts the leading child nodes that come before the first section node.
        For Each _d As ElectricalOMCommon.Tree.TreeNode In _collec
            Dim _c = TryCast(_d.ExtendedTag, BusBarTrunkingSectionOM)
            If _c Is Nothing Then
                _minus += 1UI
            Else
                Exit For
            End If
        Next


        ' The base index is the number of nodes from the first section on, plus the tap pairs. It
        ' is raised to Round(HalfLength / _number) when that value is larger.
        Dim _start_of_decks As UInteger = _count_alt - _minus

        Dim _realidx = _start_of_decks + _tap_pairs

        Dim _disp As Double = HalfLength / _number

        If _disp > _realidx Then
            _realidx = CLng(Round(_disp))
        End If

        Dim _loc_ret As UInteger = 0


        ' For example, take nodes [A, B, S1, S2] with no taps, HalfLength 6 and _number 1. Then
        ' _minus is 2 and the base is 6. S2 at position 3 gives 3 - 2 + 0 + 6 = 7, which becomes
        ' 21 for three-phase.
        If TypeOf node.ExtendedTag Is BusBarTrunkingSectionOM Then
            For _q As Integer = _minus To _count_alt - 1
                If _collec(_q) Is node Then
                    _loc_ret = _q
                    Exit For
                End If
            Next

            _loc_ret -= _count_alt - _start_of_decks

            _result = _loc_ret + _tap_pairs

            _result = _result + _realidx


            '##get location of tormatore node in term of the previous node
        ElseIf _tap_pairs > 1 Then
            'support for tap changes, just tap etc
            Dim _location = -1

            'scan for location
            For _i As Integer = 0 To _minus - 1
                If _collec(_i) Is node Then
                    _location = _i
                    Exit For
                End If
            Next

            ' Even positions map to side one as position \ 2, and odd positions map to the base
            ' plus position \ 2. For example, position 3 gives base + 1.
            Dim _location_half = _location \ 2

            If (_location Mod 2) = 0 Then
                _result = CUInt(_location_half)
            Else
                _result = _realidx + _location_half
            End If

        Else
            ' When no taps are involved, an occupied side one yields the base index, and an
            ' occupied side two yields 0. When neither side is occupied, the first child node
            ' decides which of the two it gets: without forced side two, the first child maps to 0
            ' and any other node to the base; with forced side two, it is the reverse.
            If Me._force_side_two = False Then
                'we look at the first node occupied by the trunk
                'after that if the trunk is empty we count tap pairs
                If Me._trunk_occupies_side_one Then
                    _result = _realidx
                Else
                    If Me._trunk_occupies_side_two Then
                        Return 0
                    Else
                        If _collec(0) Is node Then
                            Return 0UI
                        Else
                            _result = _realidx
                        End If
                    End If
                End If

            Else
                If Me._trunk_occupies_side_one Then
                    Dim _real_idx = _realidx

                    'ie the one after the first node in side two
                    'that block will never move

                    _result = _real_idx
                Else
                    If Me._trunk_occupies_side_two Then
                        Return 0
                    Else
                        Dim _real_idx = _realidx

                        If Not (_collec(0) Is node) Then
                            Return 0
                        Else
                            _result = _real_idx
                        End If

                    End If
                End If

            End If

        End If

        ' Early returns of 0 skip this multiplication, which makes no difference because 0 times 3
        ' is still 0.
        If Not _is_single_phase Then
            _result = _result * 3
        End If

        Return _result
    End Function


#Region "Layout Methods"

    ''' <summary>
    ''' Regrowth is left entirely to the base class.
    ''' </summary>
    Public Overrides Sub _Regrow()
        MyBase._Regrow()

    End Sub

#End Region


    ''' <summary>
    ''' True only for a circuit that is a layout and is marked Untethered. Null or non-layout
    ''' circuits give False.
    ''' </summary>
    Public Function _circuit_untethered(_circuit As CircuitOM) As Boolean
        Dim _layout = TryCast(_circuit, LayoutOM)
        If _layout IsNot Nothing AndAlso _layout.Untethered Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Both overloads ignore where and index and run a full layout.
    ''' </summary>
    Public Overrides Sub _SendForInitialLayout(where As CircuitOM, index As UInteger)
        Layout(True)
    End Sub

    Public Overrides Sub _SendForInitialLayout(where As CircuitOM)
        Layout(True)
    End Sub

#Region "Extension Methods"


    ''' <summary>
    ''' The four _extend_self variants share one pattern: the growth computed by
    ''' Internal._extend_self is added to _length, and the downstream content is moved by a vector
    ''' built from _vy. This one moves it by +_vy along Y, tb by -Y, lr by +X and rl by -X.
    ''' </summary>
    Public Sub _extend_self_bt(_dw As Double,
                               ByRef _change As Boolean) Implements Primitives.BusBarTrunkingSectionOM._extend_self_bt
        _check_undo()
        Dim _vx As Double
        Dim _vy As Double
        Internal._extend_self(_dw, _change, _vx, _vy)

        Dim _bar_displacement As gPoint

        ' _vx always goes to the length, whatever axis the displacement vector uses.
        _length += _vx

        'Init bar displacement
        _bar_displacement = New gPoint(0, _vy, 0)
        _downstream_displacement(_bar_displacement)
    End Sub

    Public Sub _extend_self_tb(_dw As Double,
                               ByRef _change As Boolean) Implements Primitives.BusBarTrunkingSectionOM._extend_self_tb
        _check_undo()
        Dim _vx As Double
        Dim _vy As Double
        Internal._extend_self(_dw, _change, _vx, _vy)

        Dim _bar_displacement As gPoint

        _length += _vx

        'Init bar displacement
        _bar_displacement = New gPoint(0, -_vy, 0)
        _downstream_displacement(_bar_displacement)
    End Sub

    Public Sub _extend_self_lr(_dw As Double,
                               ByRef _change As Boolean) Implements Primitives.BusBarTrunkingSectionOM._extend_self_lr


        Dim _vx As Double
        Dim _vy As Double
        _check_undo()
        Internal._extend_self(_dw, _change, _vx, _vy)

        Dim _bar_displacement As gPoint

        _length += _vx

        'Init bar displacement
        _bar_displacement = New gPoint(_vy, 0, 0)
        _downstream_displacement(_bar_displacement)
    End Sub


    Public Sub _extend_self_rl(_dw As Double,
                               ByRef _change As Boolean) Implements Primitives.BusBarTrunkingSectionOM._extend_self_rl

        Dim _vx As Double
        Dim _vy As Double

        _check_undo()

        Internal._extend_self(_dw, _change, _vx, _vy)

        Dim _bar_displacement As gPoint

        _length += _vx
        _bar_displacement = New gPoint(-_vy, 0, 0)
        _downstream_displacement(_bar_displacement)
    End Sub

    ''' <summary>
    ''' Standard regrowth is also deferred unchanged to the base class.
    ''' </summary>
    Protected Overrides Sub _standard_regrow(length As UInteger)
        MyBase._standard_regrow(length)

    End Sub

#End Region

#End Region
End Class

End Namespace
