Option Explicit On
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports MiviTro.Geometry
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts
    ''' <summary>
    ''' Has the device as a one whole block, does ordering and reordering in terms of going to increase and decrease in terms of
    ''' orientation. Increase would happen from bottom to top which increased the index is. So, incoming increases from bottom to 
    ''' top. While outgoing will result in a increased in device index, which will be from top to bottom which order is reversed.
    ''' So sin12, is rst, yellow, red, blue. While sout 1 2 would be yellow red blue.
    ''' </summary>
    Partial Public MustInherit Class StandardLayout(Of SourceType As {Class, FeederOM, New})
        Inherits BasicLayout(Of SourceType)

        ''' <summary>
        ''' Creates
        ''' </summary>
        ''' <param name="_old_index">the index before</param>
        ''' <param name="_formerly_alternating"></param>
        ''' <param name="_old_half_length"></param>
        ''' <param name="_alternating"></param>
        ''' <param name="_new_half_length"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function _new_index_from_old(ByVal _old_index As Int32, ByVal _formerly_alternating As Boolean, ByVal _old_half_length As Int32, ByVal _alternating As Boolean, ByVal _new_half_length As Int32) As UInt32
            'determine the factor
            Dim _factor As UInt32 = If(Phase = ElectricalOMCommon.Elements.Phase.Three, 3, 1)
            ' When the arrangement kind is unchanged, the index is kept as is whatever the half
            ' lengths are.
            If _alternating = _formerly_alternating Then Return CUInt(_old_index)
            If Not _formerly_alternating Then
                'everything goes to the new next
                'define which row the index is in
                Dim _row_num As Double = Math.Floor(_old_index / _factor)
                ' Straight to alternating, three phase: old index 7 is row 2, so 1*3 + 7 Mod 3 =
                ' 4; an even row keeps 4, while old index 4 (row 1) gives 0*3 + 1 = 1 and lands at
                ' new half length + 1.
                Dim _row_count As Double = Math.Floor(_row_num / 2) * _factor + (_old_index Mod _factor)
                'since original design, the first row is always starting at zero.
                If _row_num Mod 2 = 0 Then Return CUInt(_row_count) Else Return CUInt(_new_half_length + _row_count)
            Else
                Dim _new_index As UInt32
                Dim _row_num As UInt32
                If _old_index >= _old_half_length Then
                    _row_num = CUInt(Math.Floor((_old_index - _old_half_length) / _factor))
                    ' Alternating to straight, three phase, old half length 6: old index 7 gives
                    ' row 0 and (2*0+1)*3 + 7 Mod 3 = 4, so the second half fills the odd rows.
                    _new_index = CUInt((2 * _row_num + 1) * _factor + (_old_index Mod _factor))
                Else
                    _row_num = CUInt(Math.Floor(_old_index / _factor))
                    ' The first half fills the even rows, e.g. old index 4 gives row 1 and 2*1*3 +
                    ' 4 Mod 3 = 7.
                    _new_index = CUInt(2 * _row_num * _factor + (_old_index Mod _factor))
                End If
                Return _new_index
            End If
        End Function

        ''' <summary>
        ''' Assumes that _old was already moved to new
        ''' </summary>
        ''' <param name="_old"></param>
        ''' <param name="_new"></param>
        ''' <remarks></remarks>
        Public Overrides Sub ReorderElements(ByVal _old As UInt32, ByVal _new As UInt32, Optional ByVal _retain_orientation As Boolean = False)
            _check_undo()
            'retains orientation
            'gets all innerdata information
            Dim _tlocs = Atoms.ShallowCopy
            ' Shallow copies keep the old slot contents while the transfers below overwrite the
            ' live containers.
            Dim _sbacklocs = ManagedSwitchboards.ShallowCopy
            Dim _allsbacklocs = AllSwitchboards.ShallowCopy
            Dim _is_alternating As Boolean = False
            Dim _result = TryCast(Atoms, ContainerPair(Of CircuitOM))
            Dim _result2 = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
            'get older alternatives
            Dim _group = Internal
            Dim _old_index As UInt32
            ' The clone must be taken before the devices are removed, since it is the only source
            ' the copies below read from.
            Dim _clone = _group._clone
            Dim _old_side As FeederSide
            Dim _old_alternating_status As Boolean
            Dim _old_half_length As Int32
            Dim _has_alternating_conductor As Boolean
            ' Positions are captured before anything is removed, so the loop still sees the old
            ' indexes and sides.
            Dim _tlocs2 = _position_information(False)
            If Not _result Is Nothing Then
                _has_alternating_conductor = True
                _old_half_length = _result.HalfLength
                _old_alternating_status = CBool(_group.Alternating)
                _group._devices_b._suppress_event = True
            ElseIf Not _result2 Is Nothing Then
                _has_alternating_conductor = True
                _old_half_length = _result2.HalfLength
                _old_alternating_status = CBool(_group.Alternating)
                _group._devices_b._suppress_event = True
            End If
            _group._devices._suppress_event = True
            ' Codes 1 and 3 reverse the block; codes 1 and 2 make it alternating; any other code
            ' gives a straight, non-reversed block.
            If _new = 1 Or _new = 3 Then
                _group.Reversed = True
            Else
                _group.Reversed = False
            End If
            ReapplyReceiver()
            If _new = 1 Or _new = 2 Then
                _group.Alternating = True
                _is_alternating = True
            ElseIf _has_alternating_conductor Then
                _group.Alternating = False
            End If
            Dim _root As RootContainer = _obtain_root_container()
            ' The group is taken off the root here and added back once coordinates are reset.
            _root._remove_group_all_below(Me)
            'Remove everything else
            Dim inner_func = Function(_from_index As UInt32) As UInt32
                                 ' HalfLength is read when the function is called, after
                                 ' Alternating was changed, so it is the new half length; the old
                                 ' one is kept only when Atoms is not a pair.
                                 Dim _new_half_length As Int32 = _old_half_length
                                 Dim _pair = TryCast(Atoms, ContainerPair(Of CircuitOM))
                                 Dim _ways_pair = TryCast(Atoms, WaysContainerPair(Of CircuitOM))
                                 If Not _pair Is Nothing Then
                                     _new_half_length = _pair.HalfLength
                                 ElseIf Not _ways_pair Is Nothing Then
                                     _new_half_length = _ways_pair.HalfLength
                                 End If
                                 Return _new_index_from_old(CInt(_from_index), _old_alternating_status, _old_half_length, _is_alternating, _new_half_length)
                             End Function
            _group._remove_all_devices()
            For Each _info In _tlocs2
                _old_index = _info._internal_index
                _old_side = _info._side
                'get the new index fro the old one
                Dim _mindex As UInt32 = inner_func(_info._index)
                Dim _mside As FeederSide = _side(_mindex)
                Dim _minternal As UInt32 = _internal_index(_mindex)
                'copy devices at from old to new.
                _group._copy_devices_at(_clone, _old_index, _minternal, _old_side, _mside, False)
                'Manage the boards removed
                List._transfer_from(_tlocs, _info._index, _mindex)
                ListSwitchboards._transfer_from(_sbacklocs, _info._index, _mindex) 'managedswitchboards
                ListAllSwitchboards._transfer_from(_allsbacklocs, _info._index, _mindex) 'allswitchboards
                'Perform a trim
                If Not _info._circuit Is Nothing Then
                    Dim _player As LayoutOM = TryCast(_info._circuit, LayoutOM)
                    Dim _sbackplayer As SwitchBoardOM = TryCast(_info._circuit, SwitchBoardOM)
                    If Not _sbackplayer Is Nothing Then
                        If _sbackplayer.LayoutManager Is Me Then
                            _info._circuit.IsManualMode = False
                            ' A board managed by this layout only drops its padding at the index
                            ' it is managed from.
                            If _info._index = _sbackplayer.LayoutManagerFromIndex Then
                                _player._remove_conductor_padding(Me, _info._index)
                            End If
                        Else
                            _info._circuit.IsManualMode = False
                            If Not _player Is Nothing Then _player._remove_conductor_padding(Me, _info._index)
                        End If
                    Else
                        _info._circuit.IsManualMode = False
                        If Not _player Is Nothing Then _player._remove_conductor_padding(Me, _info._index)
                    End If
                End If
            Next
            ' The same mapping is passed on so downstream indexes move exactly like the devices
            ' here.
            _downstream_change_of_index(inner_func)
            Atoms._reset_coords_no_order(0, Nothing)
            ManagedSwitchboards._reset_coords_no_order(0, Nothing)
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            _padding_adjustment_handler()
            ReorientateDependents(False)
            'Reposition the Origin
            Regrow()
            _recreate_db_labels()
            'move origin accordingly
            If Not Group Is Nothing Then
                ' An acting extension raises NeedLayout instead of handing itself to the group.
                If Not _acting_extension Then Group._SendForLayout(Me) Else RaiseNeedLayout()
            End If
            CType(TreeNode, ElectricalOMCommon.db)._FixDBWays(False)
        End Sub

        Protected Overridable Sub _move_board_to_location(ByVal _board As LayoutOM)
            ' Offset from the board to this layout's origin; it moves the board and is kept as its
            ' displacement.
            Dim res = Origin(False) - CType(_board, BaseOM)(False)
            Dim _circuit As CircuitOM = CType(_board, CircuitOM)
            _circuit(False) = _circuit(False) + res
            _circuit.Displacement(False) = res
        End Sub

    End Class

End Namespace
