' Turns each supply/circuit triplet into a Direction that records the supply's way point and the
' circuit's terminal. Oriented terminals also get a shifted effective terminal. Each Direction
' carries flags saying whether its terminal lies on the same side of the way as a reference
' projection sign. Neighbouring Directions whose flags agree, and whose terminal falls within a
' padding band of the neighbour's way, are grouped into Bounds runs inside a Partition, found by
' growing outward from the middle index. Each run then hands out stepped paddings, one step per
' member: _partition_conductors stores and draws them, while the switchboard path only stores them
' on the active switchboard. The Partition keeps the list object it was given, which may have been
' reversed in place, so Bounds indices refer to that reordered list.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    Partial Public Class Algo

        Partial Public Class LayoutEngine(Of T1 As {Relative, New}, T2 As {Cumulative, New})
            '' _way_terminal_directions
            Private Const _pad_partitions As Double = 0.3

            ''' <summary>
            ''' Builds one Direction per usable triplet, in input order. Triplets with no circuit or
            ''' no supply layout are skipped, so result positions need not match positions in
            ''' _groups. The triplets themselves are changed: a switchboard circuit is replaced by
            ''' the one found from the supply, and an out-of-range index is pulled down to the
            ''' supply's last entry.
            ''' </summary>
            Protected Shared Function _way_terminal_directions(_groups As List(Of Triplet)) As List(Of Direction)
                Dim _results As New List(Of Direction)
                Dim _direction As Direction
                '' extensions must have a special lookup, upstream of actual vdf db.
                Dim _supply As LayoutOM, _circuit As CircuitOM
                For Each _grp In _groups
                    _supply = _grp._supply
                    '' Handle STS
                    If TypeOf _grp._circuit Is SwitchBoardOM Then _grp._circuit = DirectCast(_grp._circuit, SwitchBoardOM)._find_switchboard_from_supply(_grp._supply, _grp._index)
                    _circuit = _grp._circuit
                    If _circuit IsNot Nothing Then
                        ' Reference sign for the whole call: a Direction's flag is True when its
                        ' own projected sign equals this one. For example, ProjectX(1)+ProjectY(1)
                        ' = 2 gives 1, so any terminal that projects positively matches. A zero
                        ' projection never matches a nonzero reference.
                        Dim _get_sign_y = Math.Sign(Secondary.ProjectX(1D) + Secondary.ProjectY(1D))
                        Dim _way, _terminal As gPoint
                        Dim _layout As LayoutOM = _supply
                        If _layout IsNot Nothing Then
                            ' Only the layout used for PositionX/PositionY below switches to the
                            ' upstream board; the way and index lookups still go through _supply.
                            If _layout._acting_extension Then _layout = DirectCast(_layout, ExtensionBoardOM)._obtain_upstream_db()
                            _direction = New Direction
                            ' The clamp keeps the Way lookup inside the supply list, e.g. index 7
                            ' with 5 entries becomes 4. It is written back to the triplet, so
                            ' _from_index and later passes see the clamped value.
                            If _grp._index >= _supply.List.Length Then
                                With _circuit.Phase
                                    _grp._index = _supply.List.Length - 1
                                End With
                            End If
                            Dim _i As UInteger
                            Dim _side As FeederSide
                            _i = _grp._index
                            ' The group index is split into a feeder side and an index internal to
                            ' that side before the supply is asked for its way point; the terminal
                            ' is taken from the circuit relative to the same supply.
                            _side = _supply._side(_i)
                            _i = _supply._internal_index(_i)
                            _way = _supply.Internal.Way(_i, _side)
                            _terminal = _circuit.Reterminal(_supply, 0)
                            Dim _nway As gPoint = _terminal - _way
                            ' Dot product of terminal minus way with the projection factors; its
                            ' sign tells which side of the way the terminal lies on along the
                            ' projected axis.
                            Dim _sign_x_y = Math.Sign(Secondary.ProjectionFactorX() * _nway.x + Secondary.ProjectionFactorY() * _nway.y)
                            Dim _sign As Boolean = _sign_x_y = _get_sign_y
                            Dim _o As Orientation = Primary._terminal_direction(_circuit._terminal_orientation())
                            _direction._triplet = _grp
                            _direction._same_direction = _sign
                            _direction._way = _way
                            _direction._terminal = _terminal
                            _direction._from_index = _grp._index
                            ' Only terminals whose orientation maps to something other than U get
                            ' an effective terminal. For U, _effective_terminal is left unset and
                            ' later code falls back to _terminal and _same_direction.
                            If _o <> Orientation.U Then
                                Dim _n = _terminal - _way
                                ' _r repeats the side test with the diagonal lead factors instead
                                ' of the projection factors; it picks the pivot and the sign of
                                ' the offset in both branches below.
                                Dim _sx_sy = Math.Sign(DiagonalLeadX * _n.x + DiagonalLeadY * _n.y)
                                Dim _r As Boolean = _sx_sy = _get_sign_y
                                Dim _p As New gPoint(Secondary.ProjectX(_layout.PositionX), Secondary.ProjectY(_layout.PositionY), 0)
                                Dim _bx = _compute_preferred_term(_circuit, _sx_sy)
                                Dim _off As gPoint
                                Dim _e_s_o As gPoint
                                Dim _s As Integer
                                ' For S, the two candidate origins of _bx are measured against the
                                ' way along the projected axis. The offset starts as the layout
                                ' position scaled by the diagonal lead factors and is then signed
                                ' by whichever case applies.
                                If _o = Orientation.S Then
                                    _off = New gPoint(DiagonalLeadX * _layout.PositionX, DiagonalLeadY * _layout.PositionY, 0)
                                    If TypeOf _circuit Is SwitchBoardOM Then _bx = _circuit.BoundingBox
                                    Dim _ori = Secondary._orig(_bx)
                                    Dim _oriAlt = Secondary._orig_alt(_bx)
                                    Dim _r3 = _ori - _way
                                    Dim _r4 = _oriAlt - _way
                                    Dim _s_o_d = Math.Abs(Secondary.ProjectX(_r3.x) + Secondary.ProjectY(_r3.y))
                                    Dim _s_o_d_a = Math.Abs(Secondary.ProjectX(_r4.x) + Secondary.ProjectY(_r4.y))
                                    ' Near-equal distances mean neither origin is clearly closer,
                                    ' so the pivot chosen by _r is used and _s sets the offset
                                    ' sign against _r. Convert.ToInt16(True) is 1, so _r True
                                    ' gives _s = -1 and _r False gives _s = 1.
                                    If Math.Abs(_s_o_d - _s_o_d_a) < _diff_threshold_for_orig_and_orig_alt Then
                                        '' merge
                                        _s = Convert.ToInt16(_r) * -1 + Convert.ToInt16(Not _r) * 1
                                        _e_s_o = Secondary._pivot(_bx, _r)
                                        _off.x *= _s * DiagonalPadX
                                        _off.y *= _s * DiagonalPadY
                                    Else
                                        ' Otherwise the closer origin wins: _orig gets the offset
                                        ' negated and _orig_alt keeps it positive. For example,
                                        ' distances 2.0 and 3.5 pick _orig with -DiagonalPad
                                        ' scaling.
                                        If Math.Abs(Secondary.ProjectX(_r3.x) + Secondary.ProjectY(_r3.y)) < Math.Abs(Secondary.ProjectX(_r4.x) + Secondary.ProjectY(_r4.y)) Then
                                            _e_s_o = _ori
                                            _off.x *= -DiagonalPadX
                                            _off.y *= -DiagonalPadY
                                        Else
                                            _e_s_o = _oriAlt
                                            _off.x *= DiagonalPadX
                                            _off.y *= DiagonalPadY
                                        End If
                                    End If
                                    _e_s_o += _off
                                    _direction._effective_terminal = _e_s_o
                                    Dim _n2 = _e_s_o - _way
                                    Dim _sx_sy_2 = Math.Sign(DiagonalLeadX * _n2.x + DiagonalLeadY * _n2.y)
                                    Dim _r2 As Boolean = _sx_sy_2 = _get_sign_y
                                    _direction._effective_same_direction = _r2
                                Else
                                    Dim _ret As Boolean
                                    ' _ret is the result of ApplyEast or ApplyWest called with
                                    ' True, read after the call with _r. It selects the pivot and,
                                    ' together with _r, the factor _s.
                                    If _o = Orientation.E Then
                                        Primary.ApplyEast(_r)
                                        _ret = Primary.ApplyEast(True)
                                    Else
                                        Primary.ApplyWest(_r)
                                        _ret = Primary.ApplyWest(True)
                                    End If
                                    ' Table for _s: _ret and _r both True or both False give 0, so
                                    ' _p is zeroed and the pivot is used unshifted. _ret True with
                                    ' _r False gives -1, and _ret False with _r True gives 1.
                                    If _ret Then
                                        If _r Then
                                            _s = 0
                                        Else
                                            _s = -1
                                        End If
                                    Else
                                        If _r Then
                                            _s = 1
                                        Else
                                            _s = 0
                                        End If
                                    End If
                                    _p.x *= _s * DiagonalPadX
                                    _p.y *= _s * DiagonalPadY
                                    _e_s_o = Secondary._pivot(_bx, _ret) + _p
                                End If
                                ' This assignment and the flag below apply to both the S and the
                                ' E/W branch. The flag uses the projection factors, the same test
                                ' as _same_direction, so _same_partition compares effective and
                                ' plain flags on one scale.
                                _direction._effective_terminal = _e_s_o
                                Dim _ns = _e_s_o - _way
                                Dim _sn_sn = Math.Sign(Secondary.ProjectionFactorX() * _ns.x + Secondary.ProjectionFactorY() * _ns.y)
                                _direction._effective_same_direction = _sn_sn = _get_sign_y
                            End If
                            ' The Direction is added only after all its fields are set; for U its
                            ' effective fields are left as they were created.
                            _results.Add(_direction)
                        End If
                    End If
                Next
                Return _results
            End Function
            '' _same_partition
            Private Shared Function _same_partition_internal(_terminal As gPoint, _way As gPoint, _sign As Integer, _same_direction As Boolean, _pad_partitions As Double, Optional _for_switchboards As Boolean = False) As Object
                If _for_switchboards Then
                    _pad_partitions = 0.3
                End If
                ' Way and terminal are reduced to scalar positions along the projection axis; only
                ' these two numbers, the pad and the flags decide the result.
                Dim _nway = Secondary.ProjectionFactorX() * _way.x + Secondary.ProjectionFactorY() * _way.y, _nterm = Secondary.ProjectionFactorX() * _terminal.x + Secondary.ProjectionFactorY() * _terminal.y
                ' The pad widens the band on the side the terminal faces. With the same direction,
                ' sign 1, way 5 and pad 0.3: terminal 4.8 gives 5.1 ≥ 5, the same partition;
                ' terminal 4.5 gives 4.8 < 5, a new partition. A sign other than 1, or a False
                ' flag, mirrors the test. Because Not (x < y) is True when either side is NaN, NaN
                ' positions keep neighbours together.
                If _same_direction Then
                    If _sign = 1 Then
                        Return Not _nterm + _pad_partitions < _nway
                    Else
                        Return Not _nterm - _pad_partitions > _nway
                    End If
                Else
                    If _sign = 1 Then
                        Return Not _nterm - _pad_partitions > _nway
                    Else
                        Return Not _nterm + _pad_partitions < _nway
                    End If
                End If
            End Function

            ''' <summary>
            ''' Decides whether two neighbouring Directions share a run. Their flags, taken from the
            ''' effective ones when an effective terminal exists, must match; then one Direction's
            ''' terminal is tested against the other's way. A mismatch returns False at once.
            ''' </summary>
            Protected Shared Function _same_partition(_lower As Direction, _upper As Direction, Optional _for_switchboards As Boolean = False) As Boolean
                Dim _sl = _lower._same_direction, _te As gPoint, _d1 As Direction, _d2 As Direction
                Dim _supply_lower = _lower._triplet._supply, _supply_upper = _upper._triplet._supply
                Dim _s_l As Boolean = If(_lower._effective_terminal IsNot Nothing, _lower._effective_same_direction, _lower._same_direction)
                Dim _s_u As Boolean = If(_upper._effective_terminal IsNot Nothing, _upper._effective_same_direction, _upper._same_direction)
                Dim _sign_x_y = Math.Sign(Secondary.ProjectX(1D))
                Dim _supply As LayoutOM = _supply_lower
                ' An extension board acting as an extension takes its padding from the upstream
                ' board, matching the lookup in _way_terminal_directions.
                If TypeOf _supply Is ExtensionBoardOM AndAlso _supply._acting_extension Then
                    _supply = DirectCast(DirectCast(_supply, ExtensionBoardOM)._obtain_upstream_db(), LayoutOM)
                End If
                ' The pad is the larger of the supply's two position values, e.g. 0.2 and 0.5 give
                ' 0.5. In switchboard mode _same_partition_internal replaces it with 0.3.
                Dim _pad_partitions As Double = Math.Max(_supply.PositionX, _supply.PositionY)
                ' With both flags True, the lower Direction's terminal is tested against the
                ' upper's way; with both False, the roles swap.
                If _s_l = _s_u Then
                    If _s_l Then
                        _d1 = _lower
                        _d2 = _upper
                    Else
                        _d1 = _upper
                        _d2 = _lower
                    End If
                    If _d1._effective_terminal IsNot Nothing Then
                        _te = _d1._effective_terminal
                        _sl = _d1._effective_same_direction
                    Else
                        _te = _d1._terminal
                        _sl = _d1._same_direction
                    End If
                    ' The Object returned holds a Boolean and is converted back on return.
                    Return _same_partition_internal(_te, _d2._way, _sign_x_y, _sl, _pad_partitions, _for_switchboards)
                End If
                Return False
            End Function

            ''' <summary>
            ''' Grows a run outward from _index and records it as a Bounds. It then recurses once
            ''' for the part above and once for the part below, and each of those calls grows in one
            ''' direction only. Every index from the first _bottom to _top ends up in one Bounds,
            ''' and the recursion depth grows with the number of runs.
            ''' </summary>
            Private Shared Sub _find_partition_boundaries(_partition As Partition,
                                                   _directions As List(Of Direction),
                                                   _index As Integer, _top As Integer, _bottom As Integer, Optional _for_switchboards As Boolean = False)
                Dim _sd As Boolean
                If _directions(_index)._effective_terminal Is Nothing Then
                    _sd = _directions(_index)._same_direction
                Else
                    _sd = _directions(_index)._effective_same_direction
                End If
                Dim _count = _directions.Count
                Dim _ip = _index
                Dim _con As Integer, _upp As Integer
                ' Walks down while each pair (_con - 1, _con) shares a partition; _con ends at the
                ' lowest index of the run, or at _bottom.
                For _con = _ip To _bottom Step -1
                    If _con = _bottom Then
                        Exit For
                    End If
                    If _same_partition(_directions(_con - 1), _directions(_con), _for_switchboards) Then
                    Else
                        Exit For
                    End If
                Next
                ' The same walk upward over pairs (_upp, _upp + 1); _upp ends at the highest index
                ' of the run, or at _top.
                For _upp = _index To _top
                    If _upp = _top Then
                        Exit For
                    End If
                    If _same_partition(_directions(_upp), _directions(_upp + 1), _for_switchboards) Then
                    Else
                        Exit For
                    End If
                Next
                ' The run's flag comes from its seed Direction. Since _same_partition rejects
                ' pairs with different flags, every member of a run shares it.
                _partition._bounds.Add(New Bounds(_con, _upp, _sd))
                ' Passing _upp + 1 as both start and bottom ends the downward walk at once, so
                ' this call only grows upward.
                If _upp + 1 <= _top Then
                    _find_partition_boundaries(_partition, _directions, _upp + 1, _top, _upp + 1, _for_switchboards)
                End If
                ' Here start and top are both _con - 1, so this call only grows downward. Example
                ' with five Directions, runs 0..1 and 2..4 and seed 3: the first Bounds is (2, 4),
                ' no upper call follows, and the lower call from 1 adds (0, 1).
                If _con - 1 >= _bottom Then
                    _find_partition_boundaries(_partition, _directions, _con - 1, _con - 1, _bottom, _for_switchboards)
                End If
            End Sub

            ''' <summary>
            ''' Seeds the search at the middle: 5 Directions start at index Ceiling(5/2) = 3, and 4
            ''' Directions start at 2. A single Direction starts at 0, and an empty list returns a
            ''' Partition with no Bounds.
            ''' </summary>
            Protected Shared Function _partition_groups_by_direction(_directions As List(Of Direction), Optional _for_switchboards As Boolean = False) As Partition
                Dim _result As New Partition
                _result._directions = _directions
                Dim _count As UInteger = _directions.Count
                Dim _index As Integer
                If _count > 0 Then
                    ' The reversal is done in place on the caller's list before partitioning, so
                    ' both the Bounds indices and the caller's later view of the list follow the
                    ' reversed order. Switchboard mode keeps the order.
                    If Not _for_switchboards AndAlso _directions.First._triplet._supply.Internal._determine_if_reversed_layout Then
                        _directions.Reverse()
                    End If
                    If _count > 1 Then
                        _index = Math.Ceiling(_count / 2)
                    Else
                        _index = 0
                    End If
                    _find_partition_boundaries(_result, _directions, _index, _directions.Count - 1, 0, _for_switchboards)
                End If
                Return _result
            End Function

            ''' <summary>
            ''' The same middle-seeded search, but without the emptiness check or reversal, and with
            ''' the supply-based pad instead of the fixed 0.3. It needs at least one Direction: with
            ''' none, _find_partition_boundaries reads _directions(0) and the list indexer throws
            ''' ArgumentOutOfRangeException.
            ''' </summary>
            Protected Shared Function _partition_groups_by_direction_for_switchboards(_directions As List(Of Direction)) As Partition
                Dim _result As New Partition With {._directions = _directions}
                Dim _count As UInteger = _directions.Count
                Dim _index As Integer
                If _count > 1 Then
                    _index = Math.Ceiling(_count / 2)
                Else
                    _index = 0
                End If
                _find_partition_boundaries(_result, _directions, _index, _directions.Count - 1, 0, False)
                Return _result
            End Function

            ''_prepare_switchboards_conductor_paddings
            Protected Shared Function _obtain_pad_from_supply(_padding_x As Double, _padding_y As Double, _switchboards_padding_x As Double, _switchboards_padding_y As Double, _modules_pX As Double, _modules_pY As Double, _margin As Double) As gPoint
                '' supply, this refefers to extension board layout
                '' 2025 11 02
                '' just return the _obtain_pad_from_db values
                Return New gPoint(Primary.ProjectX(_modules_pX), Primary.ProjectY(_modules_pY), 0)
            End Function

            ''' <summary>
            ''' Projects the distribution board's lower module padding through Primary;
            ''' _obtain_offset_to_switchboards_conductors returns this same point.
            ''' </summary>
            Protected Shared Function _obtain_pad_from_db(_lowerModules_pX As Double, _lowerModules_pY As Double) As gPoint
                '' db, this refefers to distribution board layout
                Return New gPoint(Primary.ProjectX(_lowerModules_pX), Primary.ProjectY(_lowerModules_pY), 0)
            End Function

            ''' <summary>
            ''' Projects the switchboard padding through Primary.
            ''' </summary>
            Protected Shared Function _obtain_pad_from_sb(_switchboards_padding_x As Double, _switchboards_padding_y As Double) As gPoint
                Return New gPoint(Primary.ProjectX(_switchboards_padding_x), Primary.ProjectY(_switchboards_padding_y), 0)
            End Function

            Protected Shared Function _obtain_offset_to_switchboards_conductors(_lowerModules_pX As Double, _lowerModules_pY As Double) As gPoint
                Return _obtain_pad_from_db(_lowerModules_pX, _lowerModules_pY)
            End Function

            ''' <summary>
            ''' Draws every Direction in the partition as a conductor. Each run spreads the negated
            ''' lower-module pad over its members in steps. Each conductor's route is shifted by a
            ''' lane offset chosen from its board's position in the source's list of boards. The
            ''' padding is stored on the circuit, or on its active switchboard, before drawing.
            ''' </summary>
            Protected Shared Sub _partition_conductors(_source As LayoutOM, _managed_dbs As IEnumerable(Of CircuitOM), _partition As Partition,
                                                      pX As Double, pY As Double, _switchboards_pX As Double, _switchboards_pY As Double,
                                                      Optional ByVal side As FeederSide = FeederSide.One)
                Dim _u As Relative = Primary
                Dim _o As gPoint = _u.OriginPoint(_source.Internal._BigBoxQ(side))
                Dim _op As gPoint = _source.Pivot(side)
                Dim _lpX = _source.ModulespX, _lpY = _source.ModulespY
                Dim _lowerModules_pX = _source.LowerModulespX, _lowerModules_pY = _source.LowerModulespY
                Dim _pad = _obtain_pad_from_db(_lowerModules_pX, _lowerModules_pY)
                ' Only the module padding arguments reach the result; _obtain_pad_from_supply
                ' ignores the rest.
                Dim _p_d = _obtain_pad_from_supply(_source.PositionX, _source.PositionY, _source.SwitchboardspX, _source.SwitchboardspY,
                                                    _source.ModulespX, _source.ModulespY, 1D)
                Dim _m = _source._obtain_all_dbs(side).ToArray
                Dim _m_c = _m.Count
                Dim _c_p As gPoint
                If _m_c > 0 Then
                    ' Splits the supply pad evenly among the source's boards, e.g. (0.9, 0) over 3
                    ' boards gives (0.3, 0) per lane. With no boards, the whole pad is copied.
                    _c_p = _p_d / _m_c
                Else
                    _c_p = New gPoint(_p_d)
                End If
                Dim _directions As List(Of Direction) = _partition._directions
                Dim _bounds As List(Of Bounds) = _partition._bounds
                Dim _info As _conductor_information
                Dim _s_d As Boolean
                Dim _l_b As Integer, _u_b As Integer, _length As UInteger, _f = 1
                Dim _from As Integer, _to As Integer
                Dim _pend As UInteger
                Dim _direction As Direction
                Dim _triplet As Triplet
                Dim _e_p, _p_0, _p_1 As gPoint
                Dim _core_index As UInteger, _cursor_index As UInteger
                Dim _s_b As SwitchBoardOM
                For Each _bp In _bounds
                    _s_d = _bp._same_direction
                    _l_b = _bp._lower_bound
                    _u_b = _bp._upper_bound
                    _length = _u_b - _l_b + 1
                    ' Per-step padding is the negated pad divided by the run length. For example,
                    ' pad (0.6, 0.3) over 3 members gives (-0.2, -0.1), so members receive (-0.2,
                    ' -0.1), (-0.4, -0.2) and (-0.6, -0.3).
                    _e_p = -1 * _pad.Clone
                    If _length > 0 Then
                        _e_p.x /= _length
                        _e_p.y /= _length
                    End If
                    ' Runs flagged True are numbered from lower to upper index, others from upper
                    ' to lower. The smallest step therefore goes to the lower end of a True run
                    ' and to the upper end of a False run.
                    If _s_d Then
                        _from = _l_b
                        _to = _u_b
                        _f = 1
                    Else
                        _from = _u_b
                        _to = _l_b
                        _f = -1
                    End If
                    ' _pend counts members within the current run, starting at 1, and is reset
                    ' after each run.
                    For _i = _from To _to Step _f
                        _info = New _conductor_information
                        _pend += 1
                        _direction = _directions(_i)
                        _triplet = _direction._triplet
                        _s_b = TryCast(_triplet._circuit, SwitchBoardOM)
                        If _s_b IsNot Nothing Then
                            ' For a switchboard, the active switchboard is looked up in the
                            ' source's boards; otherwise the circuit itself is. Its position plus
                            ' one picks the lane.
                            _core_index = Array.IndexOf(_m, _s_b.ActiveSwitchboard)
                        Else
                            _core_index = Array.IndexOf(_m, _triplet._circuit)
                        End If
                        ' The circuit must be a LayoutOM; otherwise DirectCast throws
                        ' InvalidCastException.
                        Dim _supply = DirectCast(_triplet._circuit, LayoutOM)
                        _info._element = _supply
                        _info._source = _triplet._supply.Internal
                        _info._source_group = _source
                        _info._pad_from_supply = _p_d
                        _p_0 = _direction._way
                        _p_1 = _o.Clone
                        ' The first bend mixes the way point and the origin of the source's big
                        ' box through the diagonal and route lead factors, then moves along the
                        ' lanes. For example, core index 1 with lane (0.3, 0) adds (0.6, 0).
                        _p_1.x = _p_0.x * DiagonalLeadX + _p_1.x * RouteLeadX
                        _p_1.y = _p_0.y * DiagonalLeadY + _p_1.y * RouteLeadY
                        _p_1 += _c_p * (_core_index + 1)
                        _info._p0 = _p_0
                        _info._p1 = _p_1
                        _info._pad = _e_p * _pend
                        _info._internal_source = _triplet._supply
                        _info._pivot = _op
                        _info._way = _p_0
                        _info._eff_pad = _pad.Clone
                        If TypeOf _supply Is SwitchBoardOM Then
                            ' Padding is keyed by the source and the Direction's from-index, which
                            ' is the triplet index after clamping.
                            DirectCast(_supply, SwitchBoardOM).ActiveSwitchboard.ConductorPadding(_source, _direction._from_index) = _info._pad
                        Else
                            _supply.ConductorPadding(_source, _direction._from_index) = _info._pad
                        End If
                        If _info._pad Is Nothing Then
                            _info._pad = New gPoint()
                        End If
                        ' The NaN fix-up runs on the finished info just before drawing.
                        FixNanInfo(_info)
                        _draw_conductor_auto_mode_internal(_info)
                    Next
                    _pend = 0
                Next
            End Sub

            ''' <summary>
            ''' Stores switchboard paddings without drawing. Each run spreads the negated
            ''' switchboard pad over its members in steps and adds a fixed offset, the negated
            ''' lower-module pad of the source. Every circuit in the partition must be a
            ''' SwitchBoardOM for the cast below.
            ''' </summary>
            Protected Shared Sub _prepare_switchboards_conductor_paddings_internal(_source As LayoutOM, _partition As Partition,
                                                                          pX As Double, pY As Double, _switchboards_pX As Double, _switchboards_pY As Double,
                                                                          _modules_pX As Double, _modules_pY As Double, _number_of_switches As Integer,
                                                                          Optional ByVal side As FeederSide = FeederSide.One)
                Dim _u As Relative = Primary
                Dim _o As gPoint = _u.OriginPoint(_source.Internal._BigBoxQ(side))
                Dim _op As gPoint = _source.Pivot(side)
                Dim _switches_padding = (-1D) * _obtain_pad_from_sb(_switchboards_pX, _switchboards_pY)
                Dim _offset_to_switches = (-1D) * _obtain_offset_to_switchboards_conductors(_source.LowerModulespX, _source.LowerModulespY)
                Dim _num_switches = CType(_number_of_switches, UInteger)
                Dim _directions As List(Of Direction) = _partition._directions
                Dim _bounds As List(Of Bounds) = _partition._bounds
                Dim _s_d As Boolean
                Dim _l_b As Integer, _u_b As Integer, _length As UInteger, _f = 1
                Dim _from As Integer, _to As Integer
                Dim _pend As UInteger
                Dim _direction As Direction
                Dim _triplet As Triplet
                Dim _e_p As gPoint
                For Each _bp In _bounds
                    _s_d = _bp._same_direction
                    _l_b = _bp._lower_bound
                    _u_b = _bp._upper_bound
                    _length = _u_b - _l_b + 1
                    _e_p = _switches_padding.Clone
                    _e_p.x /= _length
                    _e_p.y /= _length
                    If _s_d Then
                        _from = _l_b
                        _to = _u_b
                        _f = 1
                    Else
                        _from = _u_b
                        _to = _l_b
                        _f = -1
                    End If
                    For _i = _from To _to Step _f
                        _pend += 1
                        _direction = _directions(_i)
                        _triplet = _direction._triplet
                        ' Padding for the k-th member is step × k plus the offset. With projected
                        ' switchboard pad (0.4, 0), projected lower pad (0.1, 0) and a run of 2,
                        ' the step is (-0.2, 0) and the paddings are (-0.3, 0) and (-0.5, 0). They
                        ' are keyed by the triplet's supply, not by _source.
                        DirectCast(_triplet._circuit, SwitchBoardOM).ActiveSwitchboard.ConductorPadding(_triplet._supply, _direction._from_index) = _e_p * _pend + _offset_to_switches
                    Next
                    _pend = 0
                Next
            End Sub

            ''' <summary>
            ''' Entry point for switchboard paddings. Directions are built from the pairs, which can
            ''' change those triplets, and then partitioned in switchboard mode with the fixed 0.3
            ''' band and no reversal. Paddings are then stored run by run in that partition's order.
            ''' </summary>
            Public Shared Sub _prepare_switchboards_conductor_paddings(_source As LayoutOM, _pairs As List(Of Triplet), _pX As Double, _pY As Double,
                                                                       _switchboards_pX As Double, _switchboards_pY As Double, _modules_pX As Double, _modules_pY As Double,
                                                                       Optional ByVal _side As FeederSide = FeederSide.One)
                Dim _switches_find = _way_terminal_directions(_pairs)
                Dim _partition = _partition_groups_by_direction(_switches_find, True)
                _prepare_switchboards_conductor_paddings_internal(_source, _partition, _pX, _pY, _switchboards_pX, _switchboards_pY, _modules_pX, _modules_pY, _pairs.Count, _side)
            End Sub
        End Class
    End Class
End Namespace
