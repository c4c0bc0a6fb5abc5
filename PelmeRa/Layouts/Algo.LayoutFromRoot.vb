' Computes positions for circuit atoms along two projected axes, Primary and Secondary. Each
' result is written back through atom(False), and the move (new position minus old) is stored in
' atom.Displacement(False). The container form of _Layout stacks atoms one after another on the
' secondary axis and centres the stack on the source box. The single-atom layouts instead build a
' position from a group box midpoint, a route point from the source's Way, and offsets taken from
' the atom's own boxes. _Resize measures secondary extents, _StacksOutline draws a group outline,
' and CompareExtreme with _alignment track an extreme anchor point and the offset to it; _source
' is typed Object, so its members are resolved at run time.
Option Explicit On

Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts
    Partial Public Class Algo

        ''' <summary>The layouts reach the engine's shared layout steps under this short name.</summary>
        Public Class _mgl(Of T1 As {New, Relative}, T2 As {New, Cumulative}) : Inherits LayoutEngine(Of T1, T2)
        End Class

        Partial Public Class LayoutEngine(Of T1 As {New, Relative}, T2 As {New, Cumulative})

            ''' <summary>
            ''' Builds a four-vertex outline that starts at the source box's primary origin plus its
            ''' secondary origin. It runs one group width/height along the primary unit direction,
            ''' then along the secondary direction, then back along the primary one. For example,
            ''' with a primary unit of (1,0), a secondary unit of (0,1) and a 10 by 4 group box
            ''' starting at (0,0), the vertices are (0,0), (10,0), (10,4) and (0,4).
            ''' </summary>
            Public Shared Function _StacksOutline(sourcebox As Box, groupbox As Box) As PolyLine
                Dim p000 = Primary.OriginPoint(sourcebox) + Secondary._orig(sourcebox)

                Dim p001 = p000 + New gPoint(Primary.ProjectX(1) * groupbox.Width, Primary.ProjectY(1) * groupbox.Height, 0)

                Dim p101 = p001 + New gPoint(Secondary.ProjectX(1) * groupbox.Width, Secondary.ProjectY(1) * groupbox.Height, 0)

                Dim p100 = p101 + New gPoint(-Primary.ProjectX(1) * groupbox.Width, -Primary.ProjectY(1) * groupbox.Height, 0)

                Dim innerBox As New PolyLine
                innerBox.AppendVertex(New Vertex(p000))
                innerBox.AppendVertex(New Vertex(p001))
                innerBox.AppendVertex(New Vertex(p101))
                innerBox.AppendVertex(New Vertex(p100))
                Return innerBox
            End Function

            ''' <summary>
            ''' Returns the largest secondary extent of the atoms as a scalar, or 0 when
            ''' _ModulesCount is 0. With stacks set, every atom is measured and the plain maximum is
            ''' kept; otherwise LayoutOM atoms are skipped and each new maximum gets one absolute
            ''' secondary unit added as padding.
            ''' </summary>
            Public Shared Function _Resize(_atoms As Container(Of CircuitOM), pX As Double, pY As Double, Optional stacks As Boolean = False) As Double

                Dim i = 0

                Dim max As Double = 0

                Dim atom As CircuitOM

                Dim mx As Double

                Dim n(_atoms.Length - 1) As gPoint

                Dim p As New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY), 0)

                Dim x As gPoint

                With _atoms.GetEnumerator
                    If _atoms._ModulesCount > 0 Then
                        ' The first element is taken here, before either loop, so both measuring
                        ' loops start from the second element.
                        .MoveNext()
                        atom = .Current
                        If stacks Then GoTo x
                        While .MoveNext
                            atom = .Current
                            If Not TypeOf atom Is LayoutOM Then
                                x = Secondary.DynamicPoint(atom.BoundingBox)
                                ' Collapses the dynamic point onto the secondary axis as one
                                ' number: if ProjectX returns its argument and ProjectY returns 0,
                                ' a point (5,3) gives |5 + 0| = 5.
                                mx = Math.Abs(Secondary.ProjectX(x.x) + Secondary.ProjectY(x.y))
                                ' The padding goes into the stored maximum, so later extents are
                                ' compared against the padded value: with a unit step of 1,
                                ' extents 5 then 5.5 leave max at 6, not 6.5.
                                If max < mx Then max = mx + Math.Abs(Secondary.ProjectX(1) + Secondary.ProjectY(1))
                            End If
                            i += 1
                        End While
                        Return max
' Stacks branch: every atom counts, LayoutOM included, and no padding is added.
x:
                        While .MoveNext
                            atom = .Current
                            x = Secondary.DynamicPoint(atom.BoundingBox)
                            mx = Math.Abs(Secondary.ProjectX(x.x) + Secondary.ProjectY(x.y))
                            If max < mx Then max = mx
                            i += 1
                        End While

                        Return max
                    End If
                End With

                Return 0

            End Function

            ''' <summary>
            ''' Lays out a whole container as a row along the secondary axis, centred on the primary
            ''' midpoint of the source box. A first pass gathers four per-atom vectors into parallel
            ''' lists and sums the extents into max. A second pass walks the atoms again and
            ''' advances the four list enumerators in lockstep, so both passes must see the atoms in
            ''' the same order.
            ''' </summary>
            Public Shared Sub _Layout(_atoms As Container(Of CircuitOM), _source As Object, pX As Double, pY As Double)

                Dim max As New gPoint

                Dim p000 As New gPoint

                Dim p010 As New gPoint

                Dim p001, p011, p101 As gPoint

                Dim dim1s As New List(Of gPoint)

                Dim dim2s As New List(Of gPoint)

                Dim dim3s As New List(Of gPoint)

                Dim dim4s As New List(Of gPoint)

                With _atoms.GetEnumerator

                    Dim r As New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY), 0)

                    Dim Q As New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY), 0)

                    Dim box As Box

                    ' A CircuitOM source whose Internal is a CustomFeeder is centred on its
                    ' internal _Box; any other source uses its BoundingBox.
                    If TypeOf _source Is CircuitOM Then

                        If TypeOf _source.Internal Is CustomFeeder Then
                            box = _source.Internal._Box
                        Else
                            box = _source.BoundingBox
                        End If

                    Else
                        box = _source.BoundingBox
                    End If

                    Dim l = _source.Origin

                    Dim dx, dy, cx3, cx4 As gPoint

                    While .MoveNext

                        Dim atom = .Current

                        Dim bx = atom.BoundingBox

                        Dim kx As Box = atom.Internal._bounding_box

                        ' The atom's own offset inside its internal bounding box on both axes,
                        ' shifted by the primary projection of (pX, pY).
                        dx = Primary.RelativePoint(kx) + Secondary._rel(kx)

                        dx += r

                        ' The atom's extent along the secondary axis; it grows the total length
                        ' here and advances the running offset in the second pass.
                        dy = Secondary.DynamicPoint(bx)

                        cx3 = atom._off_d(bx, kx)

                        cx3.x = Primary.ProjectX(cx3.x) + Secondary.ProjectX(cx3.x)

                        cx3.y = Primary.ProjectY(cx3.y) + Secondary.ProjectY(cx3.y)

                        cx4 = atom._off_r(Of T1, T2)()

                        cx4 = New gPoint(Secondary.ProjectX(cx4.x) + Primary.ProjectX(cx4.x), Secondary.ProjectY(cx4.y) + Primary.ProjectY(cx4.y), 0)

                        max.x += dy.x

                        max.y += dy.y

                        dim1s.Add(dx)

                        dim2s.Add(dy)

                        dim3s.Add(cx3)

                        dim4s.Add(cx4)

                    End While

                    ' Adds one gap Q between each pair of neighbours, counted from _ModulesCount.
                    ' For example, with a secondary unit of (1,0), extents 4, 6 and 2 and Q.x 1,
                    ' max.x = 12 + 2 = 14.
                    max.x += Q.x * (_atoms._ModulesCount - 1)

                    max.y += Q.y * (_atoms._ModulesCount - 1)

                    Dim it1 As List(Of gPoint).Enumerator = dim1s.GetEnumerator

                    Dim it2 As List(Of gPoint).Enumerator = dim2s.GetEnumerator

                    Dim it3 As List(Of gPoint).Enumerator = dim3s.GetEnumerator

                    Dim it4 As List(Of gPoint).Enumerator = dim4s.GetEnumerator

                    it1.MoveNext()

                    it2.MoveNext()

                    it3.MoveNext()

                    it4.MoveNext()

                    ' The stack starts at p000 - max/2, so it is centred on this midpoint.
                    p000 = Primary.MidPoint(box)

                    For Each atom As CircuitOM In _atoms

                        Dim po As New gPoint(atom(False))

                        p001 = it1.Current

                        p011 = it3.Current

                        p101 = it4.Current

                        ' p010 is the running sum of the earlier atoms' extents plus one Q each.
                        ' In the example above it is 0, 5 and 12, which puts the atoms at mid - 7,
                        ' mid - 2 and mid + 5 before their own offsets.
                        Dim e = p000 - max / 2 + p001 + p010 + p011 + p101

                        ' po was copied before atom(False) is overwritten, so d is the full move.
                        Dim d = e - po

                        atom(False) = e

                        atom.Displacement(False) = d

                        ' Advances only after placing, so an atom's extent shifts the atoms that
                        ' follow it and not the atom itself.
                        p010 += it2.Current

                        p010 += Q

                        it1.MoveNext()

                        it2.MoveNext()

                        it3.MoveNext()

                        it4.MoveNext()

                    Next

                End With

            End Sub

            ''' <summary>
            ''' Places one atom inside a group box. The Primary-scaled parts come from the group
            ''' midpoint, the atom's offset from its primary pivot and one primary unit step. The
            ''' Secondary-scaled parts come from the source's Way(0) and the atom's offset from its
            ''' reterminal point, and all four are summed into the new position.
            ''' </summary>
            Public Shared Sub _Layout(atom As CircuitOM, _source As Object, _groupbox As Box, pX As Double, pY As Double)

                Dim oldPosition As New gPoint(atom(False))

                Dim primaryStep As New gPoint(Primary.ProjectX(1), Primary.ProjectY(1), 0)

                Dim p000, p001, p101 As gPoint

                Dim db As gPoint = Primary.MidPoint(_groupbox)

                db.x *= Primary.ProjectionFactorX

                db.y *= Primary.ProjectionFactorY

                Dim atomBox = atom.BoundingBox

                p000 = Primary._pivot(atomBox)

                p001 = atom(False) - p000

                p001.x *= Primary.ProjectionFactorX

                p001.y *= Primary.ProjectionFactorY

                p000 = p001

                p000.x += primaryStep.x

                p000.y += primaryStep.y

                p101 = _source.Way(0)

                p101.x *= Secondary.ProjectionFactorX

                p101.y *= Secondary.ProjectionFactorY

                Dim p111 = atom(False) - CType(atom.Internal._reterminal, gPoint)

                p111.x *= Secondary.ProjectionFactorX

                p111.y *= Secondary.ProjectionFactorY

                Dim p110 = db + p101 + p000 + p111

                Dim dopos = p110 - oldPosition

                atom(False) = p110

                atom.Displacement(False) = dopos

            End Sub

            ''' <summary>
            ''' Moves the atom by Way(0) minus its reterminal point, so the reterminal lands on
            ''' Way(0). For example, Way(0) at (10,5) and a reterminal at (7,5) give a shift of
            ''' (3,0), which is added to the position and stored as the displacement.
            ''' </summary>
            Public Shared Sub _LayoutPowerSource(atom As CircuitOM, _source As Object, _groupbox As Box, pX As Double, pY As Double)

                Dim reterminalShift = CType(_source.Way(0), gPoint) - CType(atom.Internal._reterminal, gPoint)

                atom(False) += reterminalShift

                atom.Displacement(False) = reterminalShift

            End Sub

            ''' <summary>
            ''' Places a single atom centred on a blend of the source's offset-box midpoint and the
            ''' group midpoint. It then shifts the atom by its symbol offset, the primary projection
            ''' of (pX, pY), and its _off_d and _off_r offsets, the same kinds of terms the
            ''' container _Layout sums.
            ''' </summary>
            Public Shared Sub _LayoutFromRoot(atom As CircuitOM, _source As Object, groupbox As Box, pX As Double, pY As Double)

                Dim p0_, p00, p01, p10, ior As New gPoint

                Dim p_b = Primary.MidPoint(_source._Off_Box)

                Dim p08 = New gPoint(Primary.ProjectX(pX), Primary.ProjectY(pY), 0)

                Dim r08 = New gPoint(Secondary.ProjectX(pX), Secondary.ProjectY(pY), 0)

                ' Updates first so BoundingBox reflects the atom's current state before it is
                ' measured.
                atom.Update()

                Dim t0_ = atom.BoundingBox

                Dim t0 = New Box(atom.BoundingBox)

                Dim ec0 = New Box(CType(atom.Internal._Off_Box, Box))

                p00 = Primary._rel_symbol(t0, atom)

                p00 += p08

                p01 = Secondary.DynamicPoint(t0_)

                p10 = atom._off_d(t0_, ec0)

                p10.x = Primary.ProjectX(p10.x) + Secondary.ProjectX(p10.x)

                p10.y = Primary.ProjectY(p10.y) + Secondary.ProjectY(p10.y)

                Dim p11 = atom._off_r(Of T1, T2)()

                p11 = New gPoint(Secondary.ProjectX(p11.x) + Primary.ProjectX(p11.x), Secondary.ProjectY(p11.y) + Primary.ProjectY(p11.y), 0)

                ior = Primary.MidPoint(groupbox)

                ' Per component, DiagonalLead weights the source's offset-box midpoint and
                ' RouteLead weights the group midpoint. With DiagonalLeadX 0 and RouteLeadX 1, the
                ' x value comes from the group box alone.
                ior = New gPoint(DiagonalLeadX * p_b.x + RouteLeadX * ior.x, DiagonalLeadY * p_b.y + RouteLeadY * ior.y, 0)

                Dim po_ = New gPoint(atom(False))

                ' Subtracting half the secondary extent centres the atom on ior along that axis.
                Dim p_ = ior - p01 / 2 + p00 + p11 + p10

                atom(False) = p_

                Dim z = atom(False) - po_

                atom.Displacement(False) = z

                ' Updates again so the atom's boxes match the new position.
                atom.Update()

            End Sub

            ''' <summary>
            ''' Returns the internal bounding box mapped through a clone of the internal ECS matrix,
            ''' giving the box in the space that matrix describes.
            ''' </summary>
            Public Shared Function _actual_insert_box(_circuit As CircuitOM) As Box

                Dim m = _circuit.Internal.ECSMatrix.Clone

                Dim b = New Box(CType(_circuit.Internal._bounding_box, Box))

                b.TransformBy(CType(m, Matrix))

                Return b

            End Function

            ''' <summary>
            ''' Tracks an extreme anchor in _max. When _max is Nothing, it is seeded with the box's
            ''' primary origin point (or terminal point when _term is set) and the function returns
            ''' False. Otherwise, the box's matching anchor replaces _max, and True is returned only
            ''' if the chosen comparison accepts it.
            ''' </summary>
            Public Shared Function CompareExtreme(ByRef _max As gPoint, _box As Box, Optional _term As Boolean = False) As Boolean

                If _max Is Nothing Then

                    If Not _term Then

                        _max = Primary.OriginPoint(_box)

                    Else

                        _max = Primary.TerminalPoint(_box)

                    End If

                Else

                    Dim cp As gPoint

                    Dim stepX = Primary.ProjectX(1), stepY = Primary.ProjectY(1)

                    Dim stepSum = stepX + stepY

                    Dim fun As Func(Of gPoint, gPoint, Boolean)

                    ' The comparison follows the primary direction: a negative unit-step sum, such
                    ' as from (-1,0), selects GreateDesc, while zero or positive selects
                    ' GreateInc.
                    If stepSum < 0 Then
                        fun = AddressOf GreateDesc
                    Else
                        fun = AddressOf GreateInc
                    End If

                    If Not _term Then

                        cp = Primary.OriginPoint(_box)

                    Else

                        cp = Primary.TerminalPoint(_box)

                    End If

                    If fun(cp, _max) Then
                        _max = cp
                        Return True
                    Else
                        Return False
                    End If

                End If

            End Function

            ''' <summary>
            ''' Uses the same origin-or-terminal choice as CompareExtreme, so the offset is measured
            ''' between anchors of the same kind.
            ''' </summary>
            Public Shared Function _alignment(_box As Box, max As gPoint, Optional term As Boolean = False) As gPoint

                Dim boxAnchor

                If Not term Then
                    boxAnchor = Primary.OriginPoint(_box)
                Else
                    boxAnchor = Primary.TerminalPoint(_box)
                End If

                ' Offset from the box's origin or terminal to the extreme, weighted by RouteLead.
                ' With max.x 100, boxAnchor.x 80 and RouteLeadX 1, the x offset is 20.
                Return New gPoint(RouteLeadX * (max.x - boxAnchor.x), RouteLeadY * (max.y - boxAnchor.y), 0)

            End Function

            ''' <summary>
            ''' Places an atom on the route point Way(_index, side) in the same way the single-atom
            ''' _Layout uses Way(0). Here the Primary-scaled route point stands in for the group
            ''' midpoint, and _pr replaces the primary unit step.
            ''' </summary>
            Private Shared Sub _LayoutFinalCircuitInternal(atom As CircuitOM, _index As UInteger, _source As Object, _pr As gPoint, Optional side As FeederSide = FeederSide.One)

                Dim po = New gPoint(atom(False))

                Dim p06 As gPoint = _source.Way(_index, side), p_resize As gPoint

                ' The clone keeps p_resize apart from the in-place secondary scaling of p101,
                ' which starts from p06.
                p_resize = p06.Clone

                p_resize.x = Primary.ProjectionFactorX * p_resize.x

                p_resize.y = Primary.ProjectionFactorY * p_resize.y

                Dim tp_ = atom.BoundingBox

                Dim p000 = Primary._pivot(tp_)

                Dim p990 = atom(False) - p000

                p990.x = Primary.ProjectionFactorX * p990.x

                p990.y = Primary.ProjectionFactorY * p990.y

                Dim p001 = p990

                p001.x += _pr.x

                p001.y += _pr.y

                Dim p101 = p06

                p101.x = Secondary.ProjectionFactorX * p101.x
                p101.y = Secondary.ProjectionFactorY * p101.y

                Dim p11 = atom(False) - CType(atom.Internal._reterminal, gPoint)

                p11.x = Secondary.ProjectionFactorX * p11.x
                p11.y = Secondary.ProjectionFactorY * p11.y

                ' Sums the primary route part, the secondary route part, the pivot offset plus
                ' _pr, and the reterminal offset; dp_ is measured from po, which was copied before
                ' the write.
                Dim p110 = p_resize + p101 + p001 + p11

                Dim dp_ = p110 - po

                atom(False) = p110

                atom.Displacement(False) = dp_

            End Sub

        End Class

    End Class
End Namespace
