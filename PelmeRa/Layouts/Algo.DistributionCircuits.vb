' Positions a row of circuits relative to a group box by moving each circuit and recording its
' displacement. The multi-circuit routine makes two passes. The first measures each circuit
' against its pivots in the Primary and Secondary projections and totals the circuits' extents and
' the gaps between them. The second centres the row on the group box, stepping a running offset
' from circuit to circuit. Manual-mode circuits keep their place but still take up room, and moved
' circuits are pushed clear of manual circuits and standing tie boards; the section variant
' instead anchors each non-manual circuit to one feeder way point.
Imports PelmeRa.Primitives
Imports MiviTro.Geometry
Imports MiviTro.Professional

Namespace Layouts
    Partial Public Class Algo
        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})
            ''' <summary>Multi-DB version of <see cref="_LayoutDistributionCircuitsFromSection"/></summary>
            Public Shared Sub _LayoutDistributionCircuits(_all_dbs As IEnumerable(Of CircuitOM),
                                                          _source As Object, groupbox As Box, pX As Double, pY As Double,
                                                          Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

                ' total is the running step along the row in the second pass, relmid accumulates
                ' every circuit's extent in the first pass, and bmid starts as the group box
                ' midpoint and is later scaled by the diagonal lead factors.
                Dim total As New gPoint,
                    relmid As New gPoint,
                    bmid = Primary.MidPoint(groupbox),
                    pDS As New gPoint

                Dim tail, dyn As gPoint, n_pivot As gPoint
                Dim _new_way As gPoint
                Dim lsNewWay As New List(Of gPoint)
                Dim lsDyn As New List(Of gPoint)

                ' _source is typed Object, so members such as _determine_if_reversed_layout and
                ' Way are resolved at run time; the padding is recorded here only when the source
                ' is a LayoutOM.
                Dim sourceLayout As LayoutOM = TryCast(_source, LayoutOM)
                If sourceLayout IsNot Nothing Then
                    sourceLayout.LastLayoutPadding = pX
                End If

                ' Materialising the sequence lets both passes and the Count calls enumerate it
                ' repeatedly in the same order.
                _all_dbs = _all_dbs.ToList
                Dim _manual_dbs_list = (From circuit In _all_dbs Where circuit.IsManualMode).ToList

                Dim _standing_circuits As New List(Of CircuitOM)
                ' With an empty list FirstOrDefault gives Nothing, so there is no root container
                ' and the standing list stays empty.
                Dim _rootContainer As RootContainer = _all_dbs.FirstOrDefault?._obtain_root_container
                If _rootContainer IsNot Nothing Then   'we only have the tie boards outside of the must-reposition list
                    _standing_circuits = _rootContainer._tie_boards_but(_all_dbs)
                End If

                ' Reversal flips the order used by both passes, so the row is built from the other
                ' end; a RootContainer source is never reversed.
                If Not TypeOf _source Is RootContainer Then
                    If _source._determine_if_reversed_layout Then
                        _all_dbs = _all_dbs.Reverse
                    End If
                End If

                Dim _circuitsenum As IEnumerator(Of CircuitOM) = _all_dbs.GetEnumerator
                Dim mgl As New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY), 0)
                Dim mgl_cumulative As New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY), 0)

                While _circuitsenum.MoveNext
                    Dim _db = _circuitsenum.Current
                    Dim sb As SwitchBoardOM = TryCast(_db, SwitchBoardOM)

                    Dim _cumulative = TryCast(_db, LayoutOM)?.Cumulative
                    ' Uses the root container's row box without tie sections, falling back to the
                    ' circuit's own bounding box when that is Nothing or there is no root
                    ' container.
                    Dim _groupbox = If(_rootContainer?._row_box_without_tie_sections(_db),
                                       New Box(_db.BoundingBox))

                    _add_conductors_below(_db, _groupbox)

                    ' dyn is this circuit's extent along the row; it is stored in lsDyn and later
                    ' advances total in the second pass.
                    dyn = Secondary.DynamicPoint(_groupbox)

                    ' Offset from the Secondary pivot scaled by Secondary factors, then the
                    ' Primary part is added, e.g. position (10,4), Secondary pivot (6,4), factors
                    ' (1,0) give (4,0); Primary pivot (10,1), factors (0,1) give (0,3); _new_way
                    ' is (4,3).
                    n_pivot = Secondary._pivot(_groupbox, True)
                    tail = _db(False) - n_pivot
                    tail.x = tail.x
                    tail.y = tail.y
                    tail.x *= Secondary.ProjectionFactorX
                    tail.y *= Secondary.ProjectionFactorY

                    _new_way = tail

                    n_pivot = Primary._pivot(_groupbox)
                    tail = _db(False) - n_pivot
                    tail.x = tail.x
                    tail.y = tail.y
                    tail.x *= Primary.ProjectionFactorX
                    tail.y *= Primary.ProjectionFactorY

                    _new_way += tail

                    Dim _padding_perpendicular_to_terminal = _new_way
                    _padding_perpendicular_to_terminal.x += mgl.x : _padding_perpendicular_to_terminal.y += mgl.y

                    'extra padding off of switchboard
                    If _condition_for_extra_padding_off_of_switchboard(sb) Then
                        Dim _type = sb.Orientation.GetType
                        Dim _term_orientation = Primary._terminal_direction(_type)

                        ' The terminal direction decides where the extra padding pX goes: N adds
                        ' none, S widens both the previous circuit and this one, and E or any
                        ' other direction widens this circuit when ApplyEast/ApplyWest allows,
                        ' otherwise the previous one.
                        Select Case _term_orientation
                            Case Orientation.N

                            Case Orientation.S
                                ' Skipped for the first circuit, since lsDyn has no previous
                                ' entry; relmid is bumped directly because the previous dyn was
                                ' already added to it, while the current dyn is added below.
                                If lsNewWay.Count > 0 Then
                                    lsDyn.Last.x += Secondary.ProjectX(pX) : lsDyn.Last.y += Secondary.ProjectY(pX)
                                    relmid.x += Secondary.ProjectX(pX) : relmid.y += Secondary.ProjectY(pX)
                                    dyn.x += Secondary.ProjectX(pX) : dyn.y += Secondary.ProjectY(pX)
                                End If

                            Case Orientation.E
                                If Primary.ApplyEast(True) Then
                                    dyn.x += Secondary.ProjectX(pX) : dyn.y += Secondary.ProjectY(pX)
                                Else
                                    If lsNewWay.Count > 0 Then
                                        lsDyn.Last.x += Secondary.ProjectX(pX) : lsDyn.Last.y += Secondary.ProjectY(pX)
                                        relmid.x += Secondary.ProjectX(pX) : relmid.y += Secondary.ProjectY(pX)
                                    End If
                                End If

                            Case Else
                                If Primary.ApplyWest(True) Then
                                    dyn.x += Secondary.ProjectX(pX) : dyn.y += Secondary.ProjectY(pX)
                                Else
                                    If lsNewWay.Count > 0 Then
                                        lsDyn.Last.x += Secondary.ProjectX(pX) : lsDyn.Last.y += Secondary.ProjectY(pX)
                                        relmid.x += Secondary.ProjectX(pX) : relmid.y += Secondary.ProjectY(pX)
                                    End If
                                End If

                        End Select
                    End If

                    ' Adds this circuit's extent, including any padding applied to dyn above, to
                    ' the row length.
                    relmid.x += dyn.x : relmid.y += dyn.y

                    ' lsNewWay and lsDyn stay index-aligned with the circuit order, one entry per
                    ' circuit including manual ones, so the second pass can walk them in step.
                    lsNewWay.Add(_new_way)
                    lsDyn.Add(dyn)
                End While

                ' Adds the n-1 gaps between n circuits, e.g. three circuits each 10 long with a
                ' gap of 2 give 30 + 4 = 34 before projection.
                relmid.x += Secondary.ProjectX(_space_between_dbs * (_all_dbs.Count - 1))
                relmid.y += Secondary.ProjectY(_space_between_dbs * (_all_dbs.Count - 1))

                Dim offset As New gPoint _
            (Secondary.ProjectX(_space_between_dbs), Secondary.ProjectY(_space_between_dbs), 0)

                ' Both enumerators are moved onto their first element; each iteration below reads
                ' Current and then advances both, for manual and moved circuits alike, keeping
                ' them aligned.
                Dim enumw As List(Of gPoint).Enumerator = lsNewWay.GetEnumerator,
                    enumd As List(Of gPoint).Enumerator = lsDyn.GetEnumerator
                enumw.MoveNext() : enumd.MoveNext()

                ' pDS and bmid start from the same midpoint but take different lead factors; pDS
                ' is added directly to every new position.
                pDS = Primary.MidPoint(groupbox)
                pDS.x *= RouteLeadX : pDS.y *= RouteLeadY
                bmid.x *= DiagonalLeadX : bmid.y *= DiagonalLeadY

                Dim _sectionboards As New List(Of SwitchBoardOM)

                For Each _db In _all_dbs
                    If _db.IsManualMode Then
                        ' Manual circuits are not moved, but their extent and one gap still
                        ' advance total so later circuits leave room for them.
                        total += enumd.Current : total += offset
                        enumw.MoveNext() : enumd.MoveNext()
                    Else
                        Dim sb As SwitchBoardOM = TryCast(_db, SwitchBoardOM)
                        If sb IsNot Nothing Then
                            ' Conductor redrawing is held off while circuits are displaced and
                            ' restored after the loop.
                            sb.DisableConductorsRedrawingForDisplacement = True
                            _sectionboards.Add(sb)
                        End If

                        Dim _old_dyn = New gPoint(_db(False))
                        Dim _temp_circuits As List(Of CircuitOM) = _manual_dbs_list

                        ' bmid minus half the row length centres the row and total selects this
                        ' circuit's slot, e.g. bmid.x 50, relmid.x 34, total.x 12 give 50 - 17 +
                        ' 12 = 45 before Secondary scaling.
                        tail = enumw.Current : n_pivot = bmid - relmid / 2 + total
                        n_pivot.x *= Secondary.ProjectionFactorX : n_pivot.y *= Secondary.ProjectionFactorY
                        _new_way = pDS + tail + n_pivot

                        'stopping circuits from overlapping with standing ones
                        If _standing_circuits.Count > 0 Then
                            ' With standing circuits present, obstacles are the manual circuits
                            ' plus every standing one except this circuit; otherwise only the
                            ' manual circuits.
                            _temp_circuits = _manual_dbs_list.Concat(_standing_circuits.Where(Function(c) c IsNot _db)).ToList
                        End If

                        ' The figure box is taken relative to the old position so
                        ' _push_clear_of_standing can rebuild it at the new one; with no obstacles
                        ' or a non-figure Internal the push is skipped and counts as 0.
                        Dim _circle_boundings = If(_temp_circuits.Count = 0, Nothing, TryCast(_db.Internal, vdPrimaries.vdFigure)?.BoundingBox)
                        Dim _rel_min = If(_circle_boundings Is Nothing, Nothing, _circle_boundings.Min - _old_dyn)
                        Dim _rel_max = If(_circle_boundings Is Nothing, Nothing, _circle_boundings.Max - _old_dyn)

                        _db(False) = _new_way
                        Dim _stand_offset = If(_rel_min Is Nothing, 0.0,
                                               LayoutEngine(Of T1, T2)._push_clear_of_standing(_db, _rel_min, _rel_max, _temp_circuits, offset))

                        ' A push also moves total along the gap direction, so every later circuit
                        ' shifts by the same amount and keeps its spacing.
                        If _stand_offset > 0 Then
                            Dim _dir = offset / offset.Distance3D(New gPoint())
                            total += _dir * _stand_offset
                        End If

                        ' The displacement is taken from the final position, after any push.
                        Dim delta As gPoint = _db(False) - _old_dyn
                        _db.Displacement(False) = delta

                        ' Advance to the next slot: this circuit's extent plus one gap.
                        total += enumd.Current : total += offset

                        enumw.MoveNext() : enumd.MoveNext()
                    End If
                Next

                ' Redrawing is re-enabled only after every displacement is set, then paddings are
                ' recomputed and conductors redrawn once per switchboard.
                For Each sb In _sectionboards
                    sb.DisableConductorsRedrawingForDisplacement = False
                    sb._prepare_conductor_paddings()
                    sb._RaiseDrawConductorRestricted()
                Next
            End Sub

            ''' <summary>
            ''' Pushes _atom along the projected padding direction until its box, rebuilt from
            ''' _rel_min/_rel_max at its current position, keeps at least the padding length from
            ''' each obstacle on the same layer that overlaps it across the push axis; returns the
            ''' summed push distances.
            ''' </summary>
            Private Shared Function _push_clear_of_standing(_atom As CircuitOM, _rel_min As gPoint, _rel_max As gPoint,
                                                _standing As List(Of CircuitOM), _padding As gPoint) As Double

                If _standing.Count = 0 Then Return 0

                Dim _fig As vdPrimaries.vdFigure = TryCast(_atom.Internal, vdPrimaries.vdFigure)
                If _fig Is Nothing Then Return 0

                ' The padding length is the required clearance; a near-zero padding gives no
                ' direction to push in, so the result is 0.
                Dim minDist = _padding.Distance3D(New gPoint())
                If minDist < 0.000001 Then Return 0

                Dim moveDir = New gPoint(_padding.x * Secondary.ProjectionFactorX, _padding.y * Secondary.ProjectionFactorY, 0)
                moveDir /= moveDir.Distance3D(New gPoint())

                ' Only the dominant axis of the move direction is tested, with ties going to the
                ' horizontal.
                Dim _blocksHorizontally As Boolean = Math.Abs(moveDir.x) >= Math.Abs(moveDir.y)
                Dim _moveSign As Integer = If(_blocksHorizontally, Math.Sign(moveDir.x), Math.Sign(moveDir.y))

                Dim totalPush As Double = 0.0

                ' Each pass resolves at most one obstacle and then rescans from the start, since a
                ' push can create a new clash; 20 passes bound the loop.
                For pass As Integer = 1 To 20
                    Dim myBB = New Box(_atom(False) + _rel_min,
                                       _atom(False) + _rel_max)
                    Dim anyOverlap As Boolean = False

                    For Each other In _standing
                        If other Is _atom Then Continue For
                        Dim otherFig = TryCast(other.Internal, vdPrimaries.vdFigure)
                        If otherFig Is Nothing Then Continue For
                        If otherFig.Layer IsNot _fig.Layer Then Continue For

                        Dim ob = otherFig.BoundingBox

                        Dim perpOverlap As Boolean
                        If _blocksHorizontally Then
                            ' Strict comparisons mean boxes that only touch across the push axis
                            ' do not block.
                            perpOverlap = (myBB.Min.y < ob.Max.y) AndAlso (ob.Min.y < myBB.Max.y)
                        Else
                            perpOverlap = (myBB.Min.x < ob.Max.x) AndAlso (ob.Min.x < myBB.Max.x)
                        End If
                        If Not perpOverlap Then Continue For

                        Dim myMin, myMax, obMin, obMax As Double
                        If _blocksHorizontally Then
                            myMin = myBB.Min.x : myMax = myBB.Max.x
                            obMin = ob.Min.x : obMax = ob.Max.x
                        Else
                            myMin = myBB.Min.y : myMax = myBB.Max.y
                            obMin = ob.Min.y : obMax = ob.Max.y
                        End If

                        ' The intervals along the push axis clash when they are closer than
                        ' minDist.
                        If (myMin < obMax + minDist) AndAlso (obMin - minDist < myMax) Then
                            ' The distance that makes the gap exactly minDist, e.g. moving purely
                            ' +x with my box x 10..20, obstacle 15..30, minDist 2: 30 + 2 - 10 =
                            ' 22, leaving the box at 32..42.
                            Dim overlap = If(_moveSign >= 0, obMax + minDist - myMin,
                                             myMax - (obMin - minDist))

                            If Not (overlap <= 0.000001) Then
                                _atom(False) += moveDir * overlap
                                totalPush += overlap
                                anyOverlap = True
                                Exit For
                            End If
                        End If
                    Next

                    If Not anyOverlap Then Exit For
                Next

                Return totalPush
            End Function

            ''' <summary>Distributes circuits when called from the section</summary>
            Public Shared Sub _LayoutDistributionCircuitsFromSection(_all_dbs As IEnumerable(Of CircuitOM),
                                                          _source As Object, groupbox As Box, pX As Double, pY As Double,
                                                          Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

                Dim total As New gPoint, relmid As New gPoint, bmid = Primary.MidPoint(groupbox), pDS As New gPoint
                Dim lsNewWay As New List(Of gPoint), lsDyn As New List(Of gPoint)

                ' The section variant places each remaining circuit independently against one
                ' feeder point rather than building a centred row.
                If TypeOf _source Is LayoutOM Then
                    _source.LastLayoutPadding = pX
                End If

                ' Manual-mode circuits are dropped here, so they are neither moved nor given a
                ' displacement.
                _all_dbs = (From circuit In _all_dbs Where Not circuit.IsManualMode).ToList
                Dim enumc As IEnumerator(Of CircuitOM) = _all_dbs.GetEnumerator
                Dim mgl As New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY), 0)
                Dim mgl_cumulative As New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY), 0)
                Dim enumw As List(Of gPoint).Enumerator = lsNewWay.GetEnumerator
                enumw.MoveNext()

                ' The feeder way point for the requested side, read once and shared by every
                ' circuit.
                Dim _feeder_tail As gPoint = _source.Way(0, side)

                For Each _db In _all_dbs
                    Dim _old_dyn = New gPoint(_db(False))

                    Dim old_m = _feeder_tail, _db_u = _db,
                        src As LayoutOM = _source.ref.Group
                    ' The offset moves the circuit by the feeder point minus its terminal relative
                    ' to the source's group, plus twice the projected padding, e.g. feeder
                    ' (100,50), terminal (80,40), mgl (3,0) give (26,10).
                    Dim _newt = old_m - _db_u.Terminal(src) + mgl * 2
                    _db(False) += _newt
                    ' The displacement equals the offset just applied, since the position changed
                    ' by _newt alone.
                    _db.Displacement(False) = _newt

                    enumw.MoveNext()
                Next

            End Sub
        End Class
    End Class
End Namespace
