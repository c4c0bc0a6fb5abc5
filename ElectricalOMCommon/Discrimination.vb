''' <summary>
''' Pairs one downstream device with one upstream device; the pair is identified by Key.
''' </summary>
Public Class Discrimination

    Public DownStreamDevice As DeviceIn
    Public UpstreamDevice As DeviceIn

    ''' <summary>
    ''' Results of discrimination calcs downstream-upsteam. At this time only time/current implemented
    ''' </summary>
    ''' <remarks>Boolean.TrueString if dicrimination ok; see function <c>Discrimination.CheckDiscrimination</c></remarks>
    Public Results As New Dictionary(Of EnumDiscriminationType, Boolean)

    ''' <summary>
    ''' Tolerance used when intersecting curve segments (model units)
    ''' </summary>
    Private Const SegmentTolerance As Double = 0.000000001

    ''' <summary>
    ''' Cache dei polyline estesi verso top (key: curva originale; value: copia estesa).
    ''' ConditionalWeakTable rispetta l'immutabilit degli oggetti vd originali.
    ''' </summary>
    Private Shared ReadOnly _extendedToTop As New Runtime.CompilerServices.ConditionalWeakTable(Of MiviTro.Professional.vdFigures.vdPolyline, ExtendedToTopKept)

    Private Class ExtendedToTopKept
        Public Count As Integer
        Public FirstX As Double
        Public FirstY As Double
        Public LastX As Double
        Public LastY As Double
        Public Extended As MiviTro.Professional.vdFigures.vdPolyline
    End Class

    Public ReadOnly Property Key As String
        Get
            ' Order matters: downstream key first, then upstream, so swapping the devices gives a
            ' different key.
            Return DownStreamDevice.Key & "_" & UpstreamDevice.Key
        End Get
    End Property

    Sub New(ByVal down As DeviceIn, ByVal up As DeviceIn)
        DownStreamDevice = down
        UpstreamDevice = up
    End Sub

    Public ReadOnly Property MinIscValidCheck As Double
        Get

            Return DownStreamDevice.MaxCurrent

        End Get
    End Property

    Public Shared Function CheckDiscrimination(down As TimeAmparesCurve, up As TimeAmparesCurve, type As EnumDiscriminationType, ByVal maxIsc As Double) As DiscriminationResult
        If (up Is Nothing Or down Is Nothing) Then Return Nothing 'mancava una delle 2 curve

        Select Case type
            Case EnumDiscriminationType.TimeCurrent
                ' Starts as NoDiscrimination with no points; when the preliminary check on the
                ' next lines is false, this value is returned unchanged.
                Dim result As New DiscriminationResult(DiscriminationResult.EnumDiscriminationResult.NoDiscrimination, Nothing)
                'Condizione di ok totale a priori
                'Devo controllare:
                'TempoMin/Imed dellam acchina a monte minore anche della curva media della macchina a valle e anche la Imed minore
                'se valgono tutte significa che non c' possibilit di intersezione
                'non distinguo tra curva min e max, se il tempo minimo della macchina a monte  minore della curva corrispondente "inventata" della macchina a valle
                If up.TopTime > down.TopTime OrElse up.MinCurrent * up.ParallelSwitches > down.MaxCurrent * down.ParallelSwitches OrElse down.IsMotor Then
                    'Se dopo questi controlli preliminari le inseguono vuol dire che devo fare i confronti punto a punto e cercare l'intersezione
                    Dim downCurve As MiviTro.Professional.vdFigures.vdPolyline = down.getPolylineMaxCurveForSelectivity
                    Dim upCurve As MiviTro.Professional.vdFigures.vdPolyline
                    If up.PolylineMinCurve IsNot Nothing AndAlso up.PolylineMinCurve.VertexList.Count > 0 Then
                        upCurve = up.PolylineMinCurve
                    Else
                        upCurve = up.getPolylineMaxCurveForSelectivity
                    End If
                    ' fixCurvesForDiscriminationDueToParallel must run before the ParallelSwitched
                    ' curves are read; the min curve keeps priority over the max curve, as in the
                    ' non-parallel choice above.
                    If up.ParallelSwitches > 1 Then
                        up.fixCurvesForDiscriminationDueToParallel()
                        If up.PolylineMinCurve IsNot Nothing AndAlso up.PolylineMinCurve.VertexList.Count > 0 Then
                            If up.PolylineMinCurveParallelSwitched IsNot Nothing Then upCurve = up.PolylineMinCurveParallelSwitched
                        Else
                            If up.PolylineMaxCurveParallelSwitched IsNot Nothing Then upCurve = up.PolylineMaxCurveParallelSwitched
                        End If
                    End If
                    ' The motor curve replaces the downstream curve, and the upstream curve is
                    ' extended upward so a motor curve that lies above the upstream curve's top
                    ' end still yields an intersection.
                    If down.IsMotor Then
                        downCurve = down.PolylineMotorCurve
                        upCurve = ExtendedToTop(upCurve)
                    ElseIf down.ParallelSwitches > 1 Then
                        down.fixCurvesForDiscriminationDueToParallel()
                        If down.PolylineMaxCurveParallelSwitched IsNot Nothing Then downCurve = down.PolylineMaxCurveParallelSwitched
                    End If
                    ' A missing curve after substitution gives Nothing, the same as a missing
                    ' input curve.
                    If downCurve Is Nothing OrElse upCurve Is Nothing Then Return Nothing

                    Dim ints As New MiviTro.Geometry.gPoints
                    If downCurve.IntersectWith(upCurve, MiviTro.Professional.Constants.VdConstInters.VdIntOnBothOperands, ints) Then
                        'ho trovato intersezione
                        result.IntersectionPointValues = New List(Of CurvePoint)
                        Dim aboveConsidered As Boolean = False

                        For i As Integer = 0 To ints.Count - 1
                            ' Intersections come back in model coordinates and are converted to
                            ' current/time values before being stored.
                            Dim p As CurvePoint = TimeAmparesCurve.getCurvePointValuesFromGpoint(ints(i))
                            result.IntersectionPointValues.Add(p)
                            If p.y >= 0.05 Then aboveConsidered = True
                        Next

                        ' With a downstream fuse and an upstream breaker, only crossings all below
                        ' 50 ms give FullDiscrimination; any crossing at 0.05 s or more leaves
                        ' NoDiscrimination. Every other pairing with a crossing is
                        ' PartialDiscrimination.
                        If down.IsFuse AndAlso Not up.IsFuse Then
                            'Identificato come problema con fusibile a valle e interruttore a monte
                            If aboveConsidered = False Then
                                'se l'intersezione  a tempi superiori a 50 ms ok, se  sotto no.
                                result.Result = DiscriminationResult.EnumDiscriminationResult.FullDiscrimination
                            End If
                        Else
                            result.Result = DiscriminationResult.EnumDiscriminationResult.PartialDiscrimination
                        End If

                    Else
                        result.Result = DiscriminationResult.EnumDiscriminationResult.FullDiscrimination
                    End If
                End If
                Return result
        End Select

        ' Lethrough and EnergyTables are not handled and return Nothing.
        Return Nothing
    End Function

    ''' <summary>
    ''' Estende il polyline verso l'alto fino alla coordinata tempo massima in modo da evitare falsi negativi nei casi in cui la curva inferiore inizi prima della superiore "morendo" prima 
    ''' </summary>
    ''' <param name="p"></param>
    ''' <returns></returns>
    Friend Shared Function ExtendedToTop(p As MiviTro.Professional.vdFigures.vdPolyline) As MiviTro.Professional.vdFigures.vdPolyline
        If p Is Nothing OrElse p.VertexList Is Nothing OrElse p.VertexList.Count = 0 Then Return p
        ' Top of the time axis in model units; the current value 1 is only there to build the
        ' point.
        Dim maxY As Double = TimeAmparesCurve.GetGpointFromCurvePoint(1, TimeAmparesCurve.maxY).y
        Dim vertexes As MiviTro.Geometry.Vertexes = p.VertexList
        Dim first As MiviTro.Geometry.Vertex = vertexes(0)
        Dim last As MiviTro.Geometry.Vertex = vertexes(vertexes.Count - 1)
        ' The endpoint with the larger time is extended; on a tie the first vertex is used.
        Dim edge As MiviTro.Geometry.Vertex = If(first.y >= last.y, first, last)
        ' Already within 1e-6 of the top: the original polyline is returned, not a copy.
        If edge.y >= maxY - 0.000001 Then Return p

        Dim kept As ExtendedToTopKept = Nothing
        ' A cached copy is reused only if the vertex count and both endpoints still match; a
        ' change to interior vertices alone is not detected.
        If _extendedToTop.TryGetValue(p, kept) AndAlso
            kept.Count = vertexes.Count AndAlso
            kept.FirstX = first.x AndAlso kept.FirstY = first.y AndAlso
            kept.LastX = last.x AndAlso kept.LastY = last.y Then
            Return kept.Extended
        End If

        Dim vert As New MiviTro.Geometry.Vertexes
        For Each v As MiviTro.Geometry.Vertex In vertexes
            ' Vertices are copied so the original polyline is never modified; bulges are kept.
            Dim t As New MiviTro.Geometry.Vertex(v.AsgPoint) '! inverto la Vertex con la Point 
            t.Bulge = v.Bulge
            vert.Add(t)
        Next
        ' The vertical segment is added on the same side as the extended endpoint, so the vertex
        ' order stays continuous.
        If edge Is first Then
            vert.InsertAt(0, New MiviTro.Geometry.Vertex(New MiviTro.Geometry.gPoint(edge.x, maxY)))
        Else
            vert.Add(New MiviTro.Geometry.Vertex(New MiviTro.Geometry.gPoint(edge.x, maxY)))
        End If

        Dim result As New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vert)
        ' ConditionalWeakTable does not keep the source polyline alive; the entry goes away with
        ' it.
        _extendedToTop.Remove(p) : _extendedToTop.Add(p, New ExtendedToTopKept With {
            .Count = vertexes.Count,
            .FirstX = first.x, .FirstY = first.y,
            .LastX = last.x, .LastY = last.y,
            .Extended = result
        })
        Return result
    End Function

    ''' <summary>
    ''' Verifica che la curva d'inserzione non sposti la curva minima in corrispondenza del massimo corto circuito nella rete, ritorna false se non c' discriminazione
    ''' </summary>
    ''' <param name="inrush"></param>
    ''' <param name="device"></param>
    ''' <param name="maxIsc"></param>
    ''' <returns></returns>
    Public Shared Function InrushCurveClear(inrush As TimeAmparesCurve, device As TimeAmparesCurve, ByVal maxIsc As Double) As Boolean
        If device Is Nothing OrElse inrush Is Nothing Then Return False
        Dim curve As MiviTro.Professional.vdFigures.vdPolyline
        If device.PolylineMinCurve IsNot Nothing AndAlso device.PolylineMinCurve.VertexList.Count > 0 Then
            curve = device.PolylineMinCurve
        Else
            curve = device.getPolylineMaxCurveForSelectivity
        End If
        If device.ParallelSwitches > 1 Then
            device.fixCurvesForDiscriminationDueToParallel()
            If device.PolylineMinCurve IsNot Nothing AndAlso device.PolylineMinCurve.VertexList.Count > 0 Then
                If device.PolylineMinCurveParallelSwitched IsNot Nothing Then curve = device.PolylineMinCurveParallelSwitched
            Else
                If device.PolylineMaxCurveParallelSwitched IsNot Nothing Then curve = device.PolylineMaxCurveParallelSwitched
            End If
        End If

        'Rispetto al documento di selettivita' di residual current considero quella "minima" (=0.05secondi, la curva max nel nostro  lo stesso grafico) perch  anche i "max" in realt sono i Min
        curve = ExtendedToTop(curve)

        If curve Is Nothing OrElse inrush.MaxCurve Is Nothing OrElse inrush.MaxCurve.Count = 0 Then Return False

        Dim mc As List(Of CurvePoint) = inrush.MaxCurve

        'qui faccio il check di tutta la curva max dell'inserzione
        Dim curveDeviceTime As Double = Double.MinValue
        ' The last inrush point is excluded from the maximum time; with a single point, that
        ' point's time is used instead.
        For i As Integer = 0 To mc.Count - 2        'controllo tutta la curva dell'inserzione   = prendo le x da 0 a n-1
            If mc(i).y > curveDeviceTime Then curveDeviceTime = mc(i).y
        Next
        If mc.Count = 1 Then curveDeviceTime = mc(0).y

        'ora devo vedere se la curva interroutt taglia quella tempo inversa (controllo un pezzetto alla volta)
        Dim vX As New List(Of Double)(mc.Count)
        Dim vY As New List(Of Double)(mc.Count)

        Dim columnW As Double = TimeAmparesCurve.WidthP / TimeAmparesCurve.xFactor   'le colonne della scala logaritmica sull'asse X
        Dim columnH As Double = TimeAmparesCurve.HeightP / TimeAmparesCurve.yFactor  'le righe della scala logaritmica sull'asse Y

        For Each point As CurvePoint In mc
            ' Only points no slower than that maximum time are mapped, which skips the trailing
            ' points.
            If point.y <= curveDeviceTime Then     'prendo solo i punti minori di quella della curva da controllare, cosi non fa i check inutili.
                ' Log mapping to model units, for example a current of 100 × minX lands 2 ×
                ' columnW to the right.
                vX.Add(columnW * Math.Log10(point.x / TimeAmparesCurve.minX))
                vY.Add(columnH * Math.Log10(point.y / TimeAmparesCurve.minY))
            End If
        Next

        Dim vertexes As MiviTro.Geometry.Vertexes = curve.VertexList

        Dim hasIntersection As Boolean = False

        ' At least two points on each side are needed to form segments; otherwise the result
        ' depends only on the current comparison at the end.
        If vertexes IsNot Nothing AndAlso vertexes.Count > 1 AndAlso vX.Count > 1 Then
            For i As Integer = 0 To vX.Count - 2
                Dim ax = vX(i)
                Dim ay = vY(i)
                Dim bx = vX(i + 1)
                Dim by = vY(i + 1)
                Dim minX As Double = Math.Min(ax, bx) - SegmentTolerance
                Dim maxX As Double = Math.Max(ax, bx) + SegmentTolerance
                Dim minY As Double = Math.Min(ay, by) - SegmentTolerance
                Dim maxY As Double = Math.Max(ay, by) + SegmentTolerance

                For j As Integer = 0 To vertexes.Count - 2
                    Dim v1 As MiviTro.Geometry.Vertex = vertexes(j)
                    Dim v2 As MiviTro.Geometry.Vertex = vertexes(j + 1)
                    ' Bounding-box rejection, widened by the tolerance, before the exact test.
                    If Math.Max(v1.x, v2.x) < minX Then Continue For
                    If Math.Min(v1.x, v2.x) > maxX Then Continue For
                    If Math.Max(v1.y, v2.y) < minY Then Continue For
                    If Math.Min(v1.y, v2.y) > maxY Then Continue For

                    Dim intX As Double = 0
                    Dim intY As Double = 0
                    Dim ovX As Double = 0
                    Dim ovY As Double = 0
                    Dim res As Integer = SegmentsMeet(ax, ay, bx, by, v1.x, v1.y, v2.x, v2.y, intX, intY, ovX, ovY)
                    If res = 0 Then Continue For
                    hasIntersection = True
                    ' Inverse of the log mapping: back from model X to amperes.
                    Dim a As Double = Math.Pow(10, intX / columnW) * TimeAmparesCurve.minX
                    ' A crossing at or below the maximum short-circuit current means the inrush is
                    ' not clear.
                    If a <= maxIsc Then Return False
                    ' For an overlap, the far end is also checked, since either end may lie below
                    ' maxIsc.
                    If res = 2 Then
                        a = Math.Pow(10, ovX / columnW) * TimeAmparesCurve.minX
                        If a <= maxIsc Then Return False
                    End If
                Next
            Next
        End If
        ' Every crossing lies above maxIsc.
        If hasIntersection Then Return True
        ' With no crossing, the inrush is clear only when its maximum current is below the
        ' device's maximum current.
        Return Not (inrush.MaxCurrent >= device.MaxCurrent)
    End Function

    ''' <summary>
    ''' Computes the intersection between two segments starting from their endpoints.
    ''' Shared endpoints are treated as tangential touch and count as one shared point.
    ''' </summary>
    ''' <remarks>
    ''' Return values:
    ''' 0 = no intersection
    ''' 1 = single intersection point, stored in px/py
    ''' 2 = overlap between colinear segments, stored from px/py to qx/qy
    ''' </remarks>
    Private Shared Function SegmentsMeet(ax As Double, ay As Double, bx As Double, by As Double, cx As Double, cy As Double, dx As Double, dy As Double, ByRef px As Double, ByRef py As Double, ByRef qx As Double, ByRef qy As Double) As Integer
        Dim dxAB As Double = bx - ax
        Dim dyAB As Double = by - ay
        Dim dxCD As Double = dx - cx
        Dim dyCD As Double = dy - cy
        Dim cross As Double = dxAB * dyCD - dyAB * dxCD
        Dim dxAC As Double = cx - ax
        Dim dyAC As Double = cy - ay
        Dim ab2 As Double = dxAB * dxAB + dyAB * dyAB
        Dim cd2 As Double = dxCD * dxCD + dyCD * dyCD
        ' The parallel threshold scales with both segment lengths, so long segments are not
        ' wrongly treated as crossing.
        If Math.Abs(cross) > SegmentTolerance * Math.Max(1, Math.Sqrt(ab2 * cd2)) Then
            Dim t As Double = (dxAC * dyCD - dyAC * dxCD) / cross
            Dim u As Double = (dxAC * dyAB - dyAC * dxAB) / cross
            ' Converts the absolute tolerance into a fraction of each segment's length.
            Dim tTolerance As Double = SegmentTolerance / Math.Max(Math.Sqrt(ab2), SegmentTolerance)
            Dim uTolerance As Double = SegmentTolerance / Math.Max(Math.Sqrt(cd2), SegmentTolerance)
            ' Crossing points just past an endpoint, within tolerance, are accepted, so shared
            ' endpoints count.
            If t < -tTolerance OrElse t > 1 + tTolerance OrElse u < -uTolerance OrElse u > 1 + uTolerance Then Return 0
            px = ax + t * dxAB
            py = ay + t * dyAB
            Return 1
        End If
        ' AB has zero length; it is treated as a point.
        If ab2 <= 1E-18 Then
            If cd2 <= 1E-18 Then
                If Math.Abs(ax - cx) <= SegmentTolerance AndAlso Math.Abs(ay - cy) <= SegmentTolerance Then
                    px = ax
                    py = ay
                    Return 1
                End If
                Return 0
            End If
            ' Perpendicular distance of point A from line CD.
            Dim crossPoint As Double = (ax - cx) * dyCD - (ay - cy) * dxCD
            If Math.Abs(crossPoint) / Math.Sqrt(cd2) > SegmentTolerance Then Return 0
            Dim d As Double = ((ax - cx) * dxCD + (ay - cy) * dyCD) / cd2
            If d < -SegmentTolerance OrElse d > 1 + SegmentTolerance Then Return 0
            px = ax
            py = ay
            Return 1
        End If
        ' Parallel case: the segments overlap only if C lies on line AB.
        Dim crossDenominator As Double = dxAC * dyAB - dyAC * dxAB
        If Math.Abs(crossDenominator) / Math.Sqrt(ab2) > SegmentTolerance Then Return 0
        ' C and D projected onto AB as fractions of its length; clamping to 0..1 gives the shared
        ' part, for example -0.5 and 0.4 become 0 to 0.4.
        Dim dotStart As Double = (dxAC * dxAB + dyAC * dyAB) / ab2
        Dim dotEnd As Double = ((dx - ax) * dxAB + (dy - ay) * dyAB) / ab2
        Dim startOverlap As Double = Math.Max(0, Math.Min(dotStart, dotEnd))
        Dim endOverlap As Double = Math.Min(1, Math.Max(dotStart, dotEnd))
        Dim lengthTolerance As Double = SegmentTolerance / Math.Sqrt(ab2)
        If startOverlap > endOverlap + lengthTolerance Then Return 0
        px = ax + startOverlap * dxAB
        py = ay + startOverlap * dyAB
        ' An overlap shorter than the tolerance is reported as one point; qx and qy are then not
        ' written.
        If endOverlap - startOverlap <= lengthTolerance Then Return 1
        qx = ax + endOverlap * dxAB
        qy = ay + endOverlap * dyAB
        Return 2
    End Function

    Public Enum EnumDiscriminationType
        TimeCurrent
        Lethrough
        EnergyTables
    End Enum

    Public Class DiscriminationResult

        Public Result As EnumDiscriminationResult
        Public IntersectionPointValues As List(Of CurvePoint)

        Enum EnumDiscriminationResult
            NoDiscrimination 'difetto
            PartialDiscrimination
            FullDiscrimination
        End Enum

        Public Sub New(ByVal r As EnumDiscriminationResult, p As List(Of CurvePoint))
            Result = r
            IntersectionPointValues = p
        End Sub
    End Class

End Class
