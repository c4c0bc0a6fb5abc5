' Routes the drawn conductor of a tie between two switchboard terminals as an orthogonal polyline.
' _draw_tie_line reterminates both ends and picks a route. When both terminals face the same way,
' _tie_level chooses one level past both terminals and the tie becomes a three-segment U.
' Otherwise _route_tie tests candidate bend routes against the obstacle boxes built by
' _tie_obstacles. If none fits, the code falls back to _route_round and then to a plain L.
' _tie_level calls itself on overlapping narrower ties, so stacked ties sit one _tie_step apart.
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Namespace Layouts

    Partial Public Class Algo
        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

#Region "Ties"

#Region "Routing"

            ''' <summary>
            ''' Half the clearance: the spacing between a tie's level and a conductor run or
            ''' narrower tie it has to clear.
            ''' </summary>
            Const _tie_step As Double = _tie_clearance / 2

            ''' <summary>
            ''' Draws or removes the graphic of one tie. If the two end switchboards are on
            ''' different layers, the conductor at end B's slot is deleted and nothing is drawn.
            ''' Otherwise both terminals are reterminated and a path is built. Same-facing terminals
            ''' get a U at the level from _tie_level; other cases try _route_tie, then _route_round,
            ''' then an L. The path replaces the Internal graphic of end B's conductor in slot _sb.
            ''' </summary>
            Public Shared Sub _draw_tie_line(_tie As TieConnection)

                Dim _end_a = _tie.EndA, _end_b = _tie.EndB

                ' Layers are compared by reference, so only the same layer object counts as the
                ' same layer.
                If _end_a.ActiveSwitchboard.Layer IsNot _end_b.ActiveSwitchboard.Layer Then
                    Call _end_b.ActiveSwitchboard.DeleteConductor(TieConnection.SlotOf(_end_b))
                    Exit Sub
                End If

                ' Reterminal fills these with the slot chosen at each end; only _sb is used below,
                ' to find the conductor that receives the graphic.
                Dim _sa, _sb As UInt32
                Dim _ea = _end_a.Reterminal(_end_b.ActiveSwitchboard, _sa),
                    _eb = _end_b.Reterminal(_end_a.ActiveSwitchboard, _sb)

                ' If either end has no terminal, nothing is drawn and the conductor keeps whatever
                ' graphic it already had.
                If _ea IsNot Nothing AndAlso _eb IsNot Nothing Then

                    Dim _da = _vector_of(_end_a._terminal_orientation),
                        _db = _vector_of(_end_b._terminal_orientation)

                    Dim _path As List(Of gPoint) = Nothing

                    ' Identical direction vectors mean both terminals open the same way, so a
                    ' U-shaped tie over both is possible.
                    If _da IsNot Nothing AndAlso _db IsNot Nothing AndAlso
                       _da.x = _db.x AndAlso
                       _da.y = _db.y Then

                        ' Positions of the two terminals along the shared facing direction (dot
                        ' products). Example: facing (0,1), _ea=(2,5), _eb=(8,3) gives _pa=5 and
                        ' _pb=3.
                        Dim _pa = _ea.x * _da.x + _ea.y * _da.y,
                            _pb = _eb.x * _da.x + _eb.y * _da.y

                        ' Each terminal is pushed along the facing direction to the common level.
                        ' In the example above, a level of 7 gives the points (2,7) and (8,7), so
                        ' the path is (2,5),(2,7),(8,7),(8,3).
                        Dim _level = _tie_level(_tie, _ea, _eb, _da, 0)

                        _path = New List(Of gPoint) From {
                            New gPoint(_ea),
                            _ea + _da * (_level - _pa),
                            _eb + _da * (_level - _pb),
                            New gPoint(_eb)
                        }
                    Else
                        ' General case: terminals face different directions.
                        ' Pick the shortest orthogonal route that avoids the obstacles at both ends.
                        _path = _route_tie(_ea, _da, _eb, _db, _tie_obstacles(_tie, _ea, _da, _eb, _db))

                        ' Fall back to a route around the end switchboard.
                        If _path Is Nothing Then
                            ' Second attempt: route around the conductor bounding box of end B's
                            ' switchboard.
                            _path = _route_round(_ea, _da, _eb, _db,
                                                 New Box(_end_b.ActiveSwitchboard.BoundingBoxForConductors))
                        End If

                    End If

                    ' Last resort: plain L-shape.
                    If _path Is Nothing Then
                        ' The corner sits at (_ea.x, _eb.y), and this path is not checked against
                        ' any obstacle.
                        _path = New List(Of gPoint) From {New gPoint(_ea), New gPoint(_ea.x, _eb.y, 0), New gPoint(_eb)}
                    End If

                    'Apply the computed path to a new graphic of the conductor.
                    Dim _ci = _end_b(_sb)
                    ' A fresh graphic is filled with the path vertices in order and only then
                    ' assigned. The conductor therefore switches to the complete new path in one
                    ' step.
                    Dim _obj = _ci.NewGraphic
                    For Each _p In _path
                        Call _obj.AppendVertex(New Vertex(_p))
                    Next
                    _ci.Internal = _obj
                End If

            End Sub

            ''' <summary>
            ''' Collects the obstacle boxes around both ends of a tie: the body of each
            ''' end switchboard, trimmed back to its terminal, and for every other
            ''' switchboard fed from an end, the joint of its supply column and the
            ''' figure of its supply.
            ''' </summary>
            Private Shared Function _tie_obstacles(_tie As TieConnection,
                                                   _start As gPoint, _facing_a As gPoint,
                                                   _end As gPoint, _facing_b As gPoint) As Box()
                ' One box per end-switchboard body, plus a column box and possibly a supply-figure
                ' box for each other fed switchboard.
                Dim _boxes As New List(Of Box)
                Dim _endpoints As Tuple(Of SwitchBoardOM, gPoint, gPoint)() = {
                    Tuple.Create(_tie.EndA, _start, _facing_a),
                    Tuple.Create(_tie.EndB, _end, _facing_b)
                }
                For Each _ep In _endpoints
                    Dim _board = _ep.Item1.ActiveSwitchboard
                    ' An end switchboard whose Internal is not a vdFigure contributes no boxes at
                    ' all, not even its fed switchboards.
                    Dim _fig = TryCast(_board.Internal, vdFigure)
                    If _fig IsNot Nothing Then

                        Dim _bb = _fig.BoundingBox
                        Dim _min_x = _bb.Min.x

                        Dim _max_x = _bb.Max.x
                        Dim _min_y = _bb.Min.y
                        Dim _max_y = _bb.Max.y
                        Dim _cp = _ep.Item2
                        Dim _facing = _ep.Item3

                        ' The body is trimmed 0.01 short of the terminal on the side it faces.
                        ' Example: facing (0,1), terminal y=5, body top y=8 gives a top of 4.99.
                        ' The stub leaving the terminal then does not start inside the body.
                        If _facing.y > 0 Then _max_y = Math.Min(_max_y, _cp.y - 0.01)
                        If _facing.y < 0 Then _min_y = Math.Max(_min_y, _cp.y + 0.01)
                        If _facing.x > 0 Then _max_x = Math.Min(_max_x, _cp.x - 0.01)
                        If _facing.x < 0 Then _min_x = Math.Max(_min_x, _cp.x + 0.01)

                        Dim _body As New Box
                        _body.AddPoint(New gPoint(_min_x, _min_y, 0))
                        _body.AddPoint(New gPoint(_max_x, _max_y, 0))
                        _boxes.Add(_body)

                        ' Switchboards and Supplies are read as parallel arrays sharing the index
                        ' _i.
                        For _i As Integer = 0 To _board.Switchboards.Length - 1
                            Dim _swb = TryCast(_board.Switchboards.Item(_i), SwitchBoardOM)
                            ' The tie's own end switchboards and slots without a supply are
                            ' skipped.
                            If _swb IsNot Nothing AndAlso Not _tie.IsEnd(_swb) AndAlso _board.Supplies.Item(_i) IsNot Nothing Then
                                Dim _joint = _board.Internal.Way(CUInt(_i), FeederSide.Two)
                                Dim _box As New Box
                                ' Column box: 0.3 either side of the joint across the facing
                                ' direction, stretched along it to the terminal's coordinate.
                                ' Example: facing (0,1), joint (4,9), terminal y=5 gives x
                                ' 3.7..4.3 and y 5..9.
                                _box.AddPoint(New gPoint(_joint.x - 0.3 * Math.Abs(_facing.y), _joint.y - 0.3 * Math.Abs(_facing.x), 0))
                                _box.AddPoint(New gPoint(_joint.x + 0.3 * Math.Abs(_facing.y), _joint.y + 0.3 * Math.Abs(_facing.x), 0))
                                _box.AddPoint(New gPoint(If(_facing.x = 0, _joint.x, _cp.x), If(_facing.y = 0, _joint.y, _cp.y), 0))
                                _boxes.Add(_box)

                                ' The supply figure is only found when the supply is a
                                ' SingleSourceOM whose Internal is a vdFigure; otherwise this
                                ' yields Nothing and no box is added.
                                Dim _supply_fig = TryCast(TryCast(_board.Supplies.Item(_i), SingleSourceOM)?.Internal, vdFigure)
                                If _supply_fig IsNot Nothing AndAlso
                                   Not _supply_fig.Deleted Then
                                    _boxes.Add(New Box(_supply_fig.BoundingBox))
                                End If
                            End If
                        Next

                    End If
                Next
                Return _boxes.ToArray
            End Function

            ''' <summary>
            ''' Finds the shortest orthogonal route between two terminals that leaves each
            ''' terminal straight out by _tie_clearance and crosses none of the given boxes.
            ''' Candidate bends lie on the terminal stubs, _tie_clearance outside each box
            ''' and halfway between boxes. Returns Nothing if every candidate collides.
            ''' </summary>
            Private Shared Function _route_tie(_start As gPoint, _facing_a As gPoint,
                                               _end As gPoint, _facing_b As gPoint,
                                               _boxes As Box()) As List(Of gPoint)

                ' Each route starts and ends at a point _tie_clearance straight out from its
                ' terminal. The terminals themselves are re-added when the result is cleaned up.
                Dim _stub_a = _start + _facing_a * _tie_clearance
                Dim _stub_b = _end + _facing_b * _tie_clearance

                ' Candidate x and y coordinates for bends; they start with the stub coordinates.
                Dim _xs As New List(Of Double) From {_stub_a.x, _stub_b.x}
                Dim _ys As New List(Of Double) From {_stub_a.y, _stub_b.y}

                ' Each box offers lines _tie_clearance beyond each of its four sides.
                For Each _box In _boxes
                    _xs.Add(_box.Min.x - _tie_clearance)
                    _xs.Add(_box.Max.x + _tie_clearance)
                    _ys.Add(_box.Min.y - _tie_clearance)
                    _ys.Add(_box.Max.y + _tie_clearance)
                Next

                ' For each ordered pair of boxes separated along an axis, the midline of the gap
                ' is added, so a route can pass between them.
                For Each _first In _boxes
                    For Each _second In _boxes
                        If _first IsNot _second Then
                            If _first.Max.x <= _second.Min.x Then
                                _xs.Add((_first.Max.x + _second.Min.x) / 2)
                            End If
                            If _first.Max.y <= _second.Min.y Then
                                _ys.Add((_first.Max.y + _second.Min.y) / 2)
                            End If
                        End If
                    Next
                Next

                ' The two L-shapes between the stubs, differing only in which axis is walked
                ' first.
                Dim _candidates As New List(Of List(Of gPoint)) From {
                    New List(Of gPoint) From {_stub_a, New gPoint(_stub_b.x, _stub_a.y, 0), _stub_b},
                    New List(Of gPoint) From {_stub_a, New gPoint(_stub_a.x, _stub_b.y, 0), _stub_b}
                }

                ' Z-routes with one free coordinate: a crossing line at each candidate y or x.
                For Each _y In _ys
                    _candidates.Add(New List(Of gPoint) From {_stub_a, New gPoint(_stub_a.x, _y, 0), New gPoint(_stub_b.x, _y, 0), _stub_b})
                Next

                For Each _x In _xs
                    _candidates.Add(New List(Of gPoint) From {_stub_a, New gPoint(_x, _stub_a.y, 0), New gPoint(_x, _stub_b.y, 0), _stub_b})
                Next

                ' Routes with two free coordinates, in both axis orders. This adds 2·|xs|·|ys|
                ' candidates, so the count grows quickly with the number of boxes.
                For Each _y In _ys
                    For Each _x In _xs
                        _candidates.Add(New List(Of gPoint) From {_stub_a, New gPoint(_stub_a.x, _y, 0), New gPoint(_x, _y, 0), New gPoint(_x, _stub_b.y, 0), _stub_b})
                        _candidates.Add(New List(Of gPoint) From {_stub_a, New gPoint(_x, _stub_a.y, 0), New gPoint(_x, _y, 0), New gPoint(_stub_b.x, _y, 0), _stub_b})
                    Next
                Next

                ' Shortest candidate without collisions; every vertex adds a small penalty.
                Dim _best As List(Of gPoint) = Nothing
                ' Tracks the lowest penalised length among collision-free candidates.
                Dim _best_length = Double.MaxValue

                For Each _candidate In _candidates
                    Dim _clear = True
                    Dim _length = 0.0
                    ' Zero-length segments, where a candidate point coincides with its neighbour,
                    ' are neither tested nor measured.
                    For _j = 0 To _candidate.Count - 2
                        If Not (_candidate(_j).Distance2D(_candidate(_j + 1)) < 0.000001) Then
                            For Each _box In _boxes
                                ' _crosses is called with a margin of 0; any crossed box
                                ' disqualifies the candidate.
                                If _crosses(_candidate(_j), _candidate(_j + 1), _box, 0) Then
                                    _clear = False
                                End If
                            Next
                            _length += _candidate(_j).Distance2D(_candidate(_j + 1))
                        End If
                    Next
                    ' Each point adds 0.01. Example: two clear routes of length 10 score 10.03
                    ' with 3 points and 10.05 with 5 points, so the one with fewer bends wins.
                    _length += _candidate.Count * 0.01
                    ' With strict <, an equal score keeps the earlier candidate, so the L-shapes
                    ' are preferred over equal Z or five-point routes.
                    If _clear AndAlso _length < _best_length Then
                        _best = _candidate
                        _best_length = _length
                    End If
                Next

                If _best Is Nothing Then
                    Return Nothing
                End If

                ' Drop duplicate points and merge collinear segments.
                Dim _final As New List(Of gPoint) From {New gPoint(_start)}

                For Each _pnt In _best
                    Dim _recent = _final(_final.Count - 1)
                    ' Points that coincide with the previous kept point are dropped.
                    If Not (_recent.Distance2D(_pnt) < 0.000001) Then
                        If _final.Count >= 2 Then
                            Dim _oldest = _final(_final.Count - 2)
                            ' VB binds AndAlso tighter than OrElse, so this asks whether both
                            ' segments are vertical or both horizontal. If so, the middle point is
                            ' replaced: (0,0),(0,1),(0,3) becomes (0,0),(0,3).
                            If Math.Abs(_oldest.x - _recent.x) < 0.000001 AndAlso
                               Math.Abs(_recent.x - _pnt.x) < 0.000001 OrElse
                               Math.Abs(_oldest.y - _recent.y) < 0.000001 AndAlso
                               Math.Abs(_recent.y - _pnt.y) < 0.000001 Then
                                _final(_final.Count - 1) = _pnt
                                Continue For
                            End If
                        End If
                        _final.Add(_pnt)
                    End If
                Next

                ' Closes the path at the terminal, so its last segment runs from stub B to end B.
                If _final(_final.Count - 1).Distance2D(_end) > 0.000001 Then
                    _final.Add(New gPoint(_end))
                End If

                Return _final

            End Function

            ''' <summary>
            ''' Computes the level, measured along _facing, at which a tie between two
            ''' terminals facing the same way runs. It starts _tie_clearance beyond the
            ''' farther terminal and moves past supply columns, other visible figures on
            ''' the layer and existing conductor runs that overlap the tie's span, then
            ''' above narrower ties that share an end switchboard.
            ''' </summary>
            Private Shared Function _tie_level(_tie As TieConnection,
                                               _start As gPoint, _end As gPoint,
                                               _facing As gPoint, Optional _depth As Integer = 0) As Double

                ' _proj is the coordinate along _facing, and _prp the coordinate across it. For
                ' facing (0,1), _proj is y and _prp is x; for facing (1,0), _proj is x and _prp is
                ' -y.
                Dim _proj As Projection(Of gPoint, Double) = Function(_pt) _pt.x * _facing.x + _pt.y * _facing.y
                Dim _prp As Projection(Of gPoint, Double) = Function(_pt) _pt.x * _facing.y - _pt.y * _facing.x

                ' The tie's span across the facing direction; only obstacles overlapping this open
                ' interval can push the level.
                Dim _tx1 As Double = Math.Min(_prp(_start), _prp(_end))
                Dim _tx2 As Double = Math.Max(_prp(_start), _prp(_end))

                ' Starting level: _tie_clearance past whichever terminal lies farther along
                ' _facing.
                Dim _level = Math.Max(_proj(_start), _proj(_end)) + _tie_clearance

                ' Each obstacle: level range (0, 1) and span range (2, 3).
                Dim _obstacles As New List(Of Double())
                Dim _labels As New List(Of String)
                ' Stores a box as its level range and span range in the projected coordinates, so
                ' boxes of any orientation compare the same way.
                Dim _register As NamedValueAction(Of Box, String) =
                    Sub(_bx As Box, _name As String)
                        Dim _p1 = _proj(_bx.Min), _p2 = _proj(_bx.Max)
                        Dim _q1 = _prp(_bx.Min), _q2 = _prp(_bx.Max)
                        _obstacles.Add({Math.Min(_p1, _p2), Math.Max(_p1, _p2), Math.Min(_q1, _q2), Math.Max(_q1, _q2)})
                        _labels.Add(_name)
                    End Sub

                Dim _end_boards As SwitchBoardOM() = {_tie.EndA.ActiveSwitchboard, _tie.EndB.ActiveSwitchboard}
                Dim _layer = _end_boards(0).Layer

                For Each _board In _end_boards
                    For _i As Integer = 0 To _board.Switchboards.Length - 1
                        Dim _swb = TryCast(_board.Switchboards.Item(_i), SwitchBoardOM)
                        If _swb IsNot Nothing AndAlso Not _tie.IsEnd(_swb) AndAlso _board.Supplies.Item(_i) IsNot Nothing Then
                            Dim _joint = _board.Internal.Way(CUInt(_i), FeederSide.Two)
                            Dim _box As New Box
                            _box.AddPoint(CType(_joint, gPoint))
                            ' The column runs from the joint back along _facing to the nearer
                            ' terminal's level. Example: facing (0,1), terminals at y 3 and 5,
                            ' joint (4,9) give a box from (4,3) to (4,9).
                            _box.AddPoint(CType(_joint, gPoint) - _facing * (_proj(CType(_joint, gPoint)) - Math.Min(_proj(_start), _proj(_end))))
                            _register.Invoke(_box, "supply column " & _i & " of " & If(_board.TreeNode Is Nothing, "?", DirectCast(_board.TreeNode, TreeNode).Text))
                        End If
                    Next
                Next

                ' Other visible figures on the same layer.
                Dim _root = _end_boards(0)._obtain_root_container

                ' Without a root container, both the figure scan and the check against other ties
                ' are skipped.
                If _root IsNot Nothing Then
                    ' The atoms are copied into a list first, and the scan runs over that
                    ' snapshot.
                    Dim _atoms As New List(Of Object)
                    For Each _atom As Object In _root.Atoms
                        _atoms.Add(_atom)
                    Next
                    For Each _item In _atoms
                        Dim _circuit = TryCast(_item, CircuitOM)
                        If _circuit IsNot Nothing Then
                            Dim _other_board = TryCast(_circuit, SwitchBoardOM)
                            ' Non-switchboard circuits and switchboards other than the two ends
                            ' are included; the end switchboards are excluded by reference.
                            If _other_board Is Nothing OrElse Not _end_boards.Any(Function(_x) _x Is _other_board) Then
                                Dim _fig = TryCast(_circuit.Internal, vdFigure)
                                ' Only visible, not deleted figures on the tie's own layer count
                                ' as obstacles.
                                If _fig IsNot Nothing AndAlso Not _fig.Deleted AndAlso _fig.Layer Is _layer AndAlso
                                   _fig.visibility = vdFigure.VisibilityEnum.Visible Then
                                    _register.Invoke(_fig.BoundingBox, _circuit.GetType.Name & " " & If(_circuit.TreeNode Is Nothing, "?", DirectCast(_circuit.TreeNode, TreeNode).Text))
                                End If
                            End If
                        End If
                    Next
                End If

                ' Existing conductor runs at a constant level: level, span start, span end.
                Dim _runs As New List(Of Double())

                ' Segments of supply conductors that keep a constant level. Their vertices go
                ' through the ECS matrix into world coordinates before projection.
                For Each _board In _end_boards
                    For _i As Integer = 0 To _board.Switchboards.Length - 1
                        Dim _swb = TryCast(_board.Switchboards.Item(_i), SwitchBoardOM)
                        If _swb IsNot Nothing AndAlso Not _tie.IsEnd(_swb) AndAlso _board.Supplies.Item(_i) IsNot Nothing Then
                            Try
                                Dim _line = TryCast(_board(CUInt(_i)).Internal, PolyLine)
                                If _line Is Nothing Then
                                    Continue For
                                End If
                                Dim _pts = _line.Vertexes.Cast(Of Vertex).Select(Function(_v) _line.ECSMatrix.Transform(_v)).ToList
                                For _j = 0 To _pts.Count - 2
                                    If Math.Abs(_proj(_pts(_j)) - _proj(_pts(_j + 1))) < 0.000001 Then
                                        _runs.Add({_proj(_pts(_j)), Math.Min(_prp(_pts(_j)), _prp(_pts(_j + 1))), Math.Max(_prp(_pts(_j)), _prp(_pts(_j + 1)))})
                                    End If
                                Next
                            Catch _ex As Exception
                            End Try
                        End If
                    Next
                Next

                ' A new obstacle can shift _level up; iterate until no collision occurs.
                ' Capped at 20 passes to guard against pathological inputs.
                Dim _moved As Boolean
                ' Each pass applies every run and obstacle rule. Because moving past one obstacle
                ' may reach another, the passes repeat until one changes nothing, or until 20
                ' passes have run.
                For _pass = 1 To 20
                    _moved = False
                    For Each _run In _runs
                        ' The run must overlap the span by more than the tolerance and lie within
                        ' 0.75 of the current level. The level is then set to _tie_step beyond
                        ' that run.
                        If Not (_run(2) <= _tx1 + 0.000001) AndAlso Not (_run(1) >= _tx2 - 0.000001) AndAlso
                           Math.Abs(_run(0) - _level) < 0.75 Then
                            _level = _run(0) + _tie_step
                            _moved = True
                        End If
                    Next
                    For _k = 0 To _obstacles.Count - 1
                        Dim _obstacle = _obstacles(_k)
                        ' Hits when the obstacle overlaps the span and the level lies strictly
                        ' inside the obstacle's level range extended by _tie_clearance. Example:
                        ' obstacle levels 4..9, level 7 gives 9 + _tie_clearance.
                        If Not (_obstacle(3) <= _tx1 + 0.000001) AndAlso Not (_obstacle(2) >= _tx2 - 0.000001) AndAlso
                           Not (_obstacle(1) + _tie_clearance <= _level + 0.000001) AndAlso Not (_obstacle(0) >= _level - 0.000001) Then
                            _level = _obstacle(1) + _tie_clearance
                            _moved = True
                        End If
                    Next
                    If Not _moved Then
                        Exit For
                    End If
                Next

                ' Stay above narrower overlapping ties that share an end switchboard.
                If _root IsNot Nothing AndAlso _depth < 8 Then
                    Dim _span = _tx2 - _tx1
                    ' A tie's position in _ties decides the order between ties of equal width.
                    Dim _index = _root._ties.IndexOf(_tie)
                    Dim _sa, _sb As UInt32
                    For Each _other In _root._ties.ToList
                        ' Only other valid ties that touch one of this tie's end switchboards,
                        ' with both ends on the same layer, are considered.
                        If _other IsNot _tie AndAlso _other.IsValid AndAlso
                           _end_boards.Any(Function(_x) _other.IsEnd(_x)) AndAlso
                           _other.EndA.ActiveSwitchboard.Layer Is _layer AndAlso
                           _other.EndB.ActiveSwitchboard.Layer Is _layer Then
                            Dim _dir_a = _vector_of(_other.EndA._terminal_orientation),
                                _dir_b = _vector_of(_other.EndB._terminal_orientation)
                            ' Both ends of the other tie must face exactly this tie's direction,
                            ' so both ties form U-shapes on the same side.
                            If _dir_a IsNot Nothing AndAlso _dir_b IsNot Nothing AndAlso
                               _dir_a.x = _facing.x AndAlso _dir_a.y = _facing.y AndAlso
                               _dir_b.x = _facing.x AndAlso _dir_b.y = _facing.y Then
                                Dim _other_a = _other.EndA.Reterminal(_other.EndB.ActiveSwitchboard, _sa)
                                Dim _other_b = _other.EndB.Reterminal(_other.EndA.ActiveSwitchboard, _sb)
                                If _other_a IsNot Nothing AndAlso _other_b IsNot Nothing Then
                                    Dim _lo = Math.Min(_prp(_other_a), _prp(_other_b))
                                    Dim _hi = Math.Max(_prp(_other_a), _prp(_other_b))
                                    ' The spans must overlap by more than the tolerance; ties side
                                    ' by side do not affect each other.
                                    If Not (_hi <= _tx1 + 0.000001) AndAlso Not (_lo >= _tx2 - 0.000001) Then
                                        Dim _other_span = _hi - _lo
                                        ' The narrower tie goes inside. For equal widths, the tie
                                        ' earlier in _ties goes inside and the later one above it,
                                        ' so of two equal ties only the later waits on the
                                        ' earlier.
                                        If _other_span < _span - 0.000001 OrElse
                                           Math.Abs(_other_span - _span) <= 0.000001 AndAlso _root._ties.IndexOf(_other) < _index Then
                                            ' The inner tie's level is computed fresh and
                                            ' recursively. Example: this span 0..10, other span
                                            ' 2..6 at level 12 makes this level at least 12 +
                                            ' _tie_step.
                                            Dim _other_level = _tie_level(_other, _other_a, _other_b, _facing, _depth + 1)
                                            If _level < _other_level + _tie_step - 0.000001 Then
                                                _level = _other_level + _tie_step
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                ' The level is an absolute coordinate along _facing, in the same units as the
                ' terminal projections used by the caller.
                Return _level

            End Function

#End Region

#End Region

        End Class

    End Class

End Namespace
