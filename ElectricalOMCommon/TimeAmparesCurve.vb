' Builds and holds the time-current curve of a protective device, a motor start or a transformer
' inrush as lists of (current, tripping time) points. There is a max curve and, optionally, a min
' curve, and each list is turned into a polyline on a log-log plot through
' GetGpointFromCurvePoint. Curves come either from the constructors or from shared builders. The
' constructors read a DeviceIn and its settings, scale currents by parallel protection and voltage
' step, and may merge extra final points. The shared builders make stepped earth-fault curves from
' a trip current and a delay. The point lists hold the data and the polylines are derived from
' them, so any change to MaxCurve, MinCurve or MaxCurveSelectivity must be followed by rebuilding
' the matching polyline. Values such as MaxCurrent, TopTime and the mean curve are computed lazily
' from the lists, and min curves are skipped or dropped when GlobalData.ExcludeTolerance is set.
Imports System.Drawing
Imports System.Threading
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Public Class TimeAmparesCurve


    ''' <summary>
    ''' Plot area size in drawing units: the whole current decade range is mapped onto WidthP and
    ''' the whole time range onto HeightP. These fields are Shared, so changing one rescales every
    ''' point converted afterwards.
    ''' </summary>
    Public Shared HeightP As Double = 100
    Public Shared WidthP As Double = 100
    ''' <summary>
    ''' Bounds of the log-log plot: 0.01 to 10000 s on y and 0.01 to 1000000 A on x, which gives the
    ''' 6 and 8 decades used by yFactor and xFactor. Many builders below use 10000 and 1000000 as
    ''' the top and right-hand ends of stepped curves.
    ''' </summary>
    Public Shared minY As Double = 0.01
    Public Shared minX As Double = 0.01
    Public Shared maxY As Double = 10000
    Public Shared maxX As Double = 1000000

    ''' <summary>
    ''' In each list x is the current and y the tripping time. Both top-first and bottom-first order
    ''' occur, so readers compare the end points to find out which one they have.
    ''' </summary>
    Public MaxCurve As List(Of CurvePoint)
    Public MaxCurveSelectivity As List(Of CurvePoint)
    ''' <summary>
    ''' if selectivity the selectivity is returned, else normal
    ''' </summary>
    Public Function getPolylineMaxCurveForSelectivity() As MiviTro.Professional.vdFigures.vdPolyline
        ' Prefers the selectivity polyline, which exists only when the settings constructor found
        ' final points. Otherwise it falls back to the plain max polyline, which may itself be
        ' Nothing.
        If PolylineMaxCurveSelectivity IsNot Nothing Then
            Return PolylineMaxCurveSelectivity
        Else
            Return PolylineMaxCurve
        End If
    End Function
    ReadOnly Property ParallelSwitches() As Integer
        Get
            ' Only a db owner supplies a switch count. Any other owner, or no owner, counts as one
            ' switch, which leaves currents unscaled.
            If (TypeOf (_owner) Is db) Then
                Return DirectCast(_owner, db).ParallelSwitchesCountForSelectivity
            End If
            Return 1
        End Get
    End Property
    ''' <summary>
    ''' in case of parallel switches, fix the curves 
    ''' </summary>
    Public Sub fixCurvesForDiscriminationDueToParallel()
        ' Rebuilds only when the owner's switch count differs from the count used last time or no
        ' scaled max polyline exists yet. fixedWithParallel starts at -1 so that it differs from
        ' an ordinary switch count.
        If fixedWithParallel <> ParallelSwitches OrElse PolylineMaxCurveParallelSwitched Is Nothing Then
            Dim Switches As Integer = ParallelSwitches
            If MaxCurveSelectivity IsNot Nothing Then
                Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
                For Each points As CurvePoint In MaxCurveSelectivity
                    ' Parallel switches share the current, so each point's current is multiplied
                    ' by the switch count while its time is kept. With 2 switches, a point at 100
                    ' A, 0.5 s becomes 200 A, 0.5 s. The selectivity list is used in preference to
                    ' the plain max list.
                    maxVerts.Add(GetGpointFromCurvePoint(points.x * Switches, points.y))
                Next
                PolylineMaxCurveParallelSwitched = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
            ElseIf MaxCurve IsNot Nothing Then
                Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
                For Each points As CurvePoint In MaxCurve
                    maxVerts.Add(GetGpointFromCurvePoint(points.x * Switches, points.y))
                Next
                PolylineMaxCurveParallelSwitched = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
            End If
            ' The min polyline is rebuilt independently of the max one. When MinCurve is Nothing,
            ' the previously scaled min polyline is left in place.
            If MinCurve IsNot Nothing Then
                Dim minVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
                For Each points As CurvePoint In MinCurve
                    minVerts.Add(GetGpointFromCurvePoint(points.x * Switches, points.y))
                Next
                PolylineMinCurveParallelSwitched = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, minVerts)
            End If
        End If
        ' The count is recorded even when no list existed; the Is Nothing test above still forces
        ' another attempt in that case.
        fixedWithParallel = ParallelSwitches
    End Sub
    Private fixedWithParallel As Integer = -1

    Public PolylineMaxCurveParallelSwitched As MiviTro.Professional.vdFigures.vdPolyline
    Public PolylineMinCurveParallelSwitched As MiviTro.Professional.vdFigures.vdPolyline

    Private _MaxCurrent As Double
    Public Key As String
    Public ReadOnly Property MaxCurrent() As Double
        Get
            ' Lazily cached, with zero meaning not yet computed. Taking the smaller of the two end
            ' currents works whichever order the list is stored in. The cached value is not
            ' cleared when MaxCurve is replaced afterwards.
            If _MaxCurrent > 0 Then Return _MaxCurrent
            If MaxCurve IsNot Nothing AndAlso MaxCurve.Count > 1 Then
                _MaxCurrent = Math.Min(MaxCurve(0).x, MaxCurve(MaxCurve.Count - 1).x)
            End If
            Return _MaxCurrent
        End Get
    End Property
    Private _MinCurrent As Double
    Public ReadOnly Property MinCurrent() As Double
        Get
            ' Uses the smaller end current of the min curve, or of the max curve when no min curve
            ' with at least two points exists. It is cached the same way as MaxCurrent.
            If _MinCurrent > 0 Then Return _MinCurrent
            If MinCurve IsNot Nothing AndAlso MinCurve.Count > 1 Then
                _MinCurrent = Math.Min(MinCurve(0).x, MinCurve(MinCurve.Count - 1).x)
            ElseIf MaxCurve IsNot Nothing AndAlso MaxCurve.Count > 1 Then
                _MinCurrent = Math.Min(MaxCurve(0).x, MaxCurve(MaxCurve.Count - 1).x)
            End If
            Return _MinCurrent
        End Get
    End Property
    Private _TopTime As Double
    Public ReadOnly Property TopTime() As Double
        Get
            If _TopTime > 0 Then Return _TopTime
            If MaxCurve IsNot Nothing AndAlso MaxCurve.Count > 1 Then
                ' The larger end time is the top of the curve. It is capped at 10000 s, the plot's
                ' upper time bound, and cached once it is positive.
                _TopTime = Math.Min(Math.Max(MaxCurve(0).y, MaxCurve(MaxCurve.Count - 1).y), 10000)
            End If
            Return _TopTime
        End Get
    End Property
    Public ReadOnly Property MaxInstantenousPoint() As Double
        Get
            ' The larger end current of the max curve. It is not cached and is 0 when there is no
            ' max curve with at least two points.
            If MaxCurve IsNot Nothing AndAlso MaxCurve.Count > 1 Then
                Return Math.Max(MaxCurve(0).x, MaxCurve(MaxCurve.Count - 1).x)

            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property MinInstantenousPoint() As Double
        Get
            ' Falls back to the max curve's value when the min curve is missing or has fewer than
            ' two points.
            If MinCurve IsNot Nothing AndAlso MinCurve.Count > 1 Then
                Return Math.Max(MinCurve(0).x, MinCurve(MinCurve.Count - 1).x)
            Else
                Return MaxInstantenousPoint
            End If
        End Get
    End Property

#Region "Max Curve Key"
    ''' <summary>
    ''' The underscore-prefixed values are the inputs stored by the device constructor, so that
    ''' Clone can rebuild the curve from the same device. _owner is read by ParallelSwitches.
    ''' </summary>
    Public MinCurve As List(Of CurvePoint)
    Public HasSettings As Boolean
    Public DeviceKey As String
    Public Earth As Boolean
    Public _DC_IKM As Double
    Public _ParallelProtection As Double
    Public _VoltageStep As Double
    Public _HasLastPoints As Boolean
    Public IsFuse As Boolean
    Public Description As String
    Public PolylineMaxCurve As MiviTro.Professional.vdFigures.vdPolyline
    Public PolylineMaxCurveSelectivity As MiviTro.Professional.vdFigures.vdPolyline
    Public PolylineMinCurve As MiviTro.Professional.vdFigures.vdPolyline
    Public PolylineMotorCurve As MiviTro.Professional.vdFigures.vdPolyline
    Public RCDAadjustable As Boolean
    Public IsMotor As Boolean
    Public IsTx As Boolean
    Public TxInrushCurrent As Double
    Public TxInrushDuration As Double
    Public IsRelay As Boolean
    Public IsHV As Boolean
    Public _owner As ElectricalOMCommon.Tree.TreeNode = Nothing
#End Region

    ''' <summary>
    ''' Mean curve between Min and Max Curve.
    '''
    ''' Cached per (Max, Min) pair. The cache is keyed by reference equality
    ''' on the backing lists, so a new list instance invalidates the cache.
    '''
    ''' For plain (non-settings) device curves <see cref="_MeanCurveDevice"/>
    ''' holds the underlying DeviceIn. When it is set and still references the
    ''' same list pair as <see cref="MaxCurve"/>/<see cref="MinCurve"/>,
    ''' <see cref="getMeanCurve"/> takes the mean from DeviceIn.getMeanCurve,
    ''' scaled by <see cref="_MeanCurveDeviceMultiplier"/> (the parallel-switches
    ''' and voltage-step scaling applied in the constructor).
    ''' </summary>
    Private NotInheritable Class MeanCurveCache
        ''' <summary>
        ''' The identity of the lists the mean was built from. getMeanCurve compares them with Is,
        ''' not by content.
        ''' </summary>
        Public ReadOnly OfMax As List(Of CurvePoint)
        Public ReadOnly OfMin As List(Of CurvePoint)
        Public ReadOnly Mean As List(Of CurvePoint)
        Public Sub New(ofMax As List(Of CurvePoint), ofMin As List(Of CurvePoint), mean As List(Of CurvePoint))
            Me.OfMax = ofMax
            Me.OfMin = ofMin
            Me.Mean = mean
        End Sub
    End Class
    ''' <summary>
    ''' Replaced as a whole object through Volatile reads and writes, so a reader sees the three
    ''' fields of a single cache entry together.
    ''' </summary>
    Private _MeanCurveCache As MeanCurveCache

    ''' <summary>
    ''' Set only by the constructor's branch for plain devices (not a relay, no settings, not
    ''' earth). It is stored with the exact list instances assigned to MaxCurve and MinCurve and the
    ''' current multiplier applied to them.
    ''' </summary>
    Private _MeanCurveDevice As DeviceIn
    Private _MeanCurveDeviceMax As List(Of CurvePoint)
    Private _MeanCurveDeviceMin As List(Of CurvePoint)
    Private _MeanCurveDeviceMultiplier As Double = 1.0
    ''' <summary>
    ''' In the motor constructor this value is the bulge of the fourth polyline vertex.
    ''' </summary>
    Private Const MeanCurveWiggle As Double = 0.05

    Public Function getMeanCurve() As List(Of CurvePoint)
        If IsFuse Then Return Nothing ' fusing time too narrow for mean curve
        Dim mx As List(Of CurvePoint) = MaxCurve
        Dim mn As List(Of CurvePoint) = MinCurve
        ' A mean needs both curves with at least two points. Otherwise Nothing is returned and
        ' nothing is cached.
        If mx Is Nothing OrElse mn Is Nothing OrElse mx.Count < 2 OrElse mn.Count < 2 Then Return Nothing

        Dim cachedOut As MeanCurveCache = Volatile.Read(_MeanCurveCache)
        ' A cache hit needs both lists to be the very same instances. Assigning a new list forces
        ' a rebuild, but editing points inside a list does not.
        If cachedOut IsNot Nothing AndAlso cachedOut.OfMax Is mx AndAlso cachedOut.OfMin Is mn Then
            Return cachedOut.Mean
        End If

        ' Delegate to DeviceIn.getMeanCurve() when the backing device is
        ' available and the pair (Max, Min) is still the device's own.
        Dim mean As List(Of CurvePoint)
        If _MeanCurveDevice IsNot Nothing AndAlso mx Is _MeanCurveDeviceMax AndAlso mn Is _MeanCurveDeviceMin Then
            mean = _MeanCurveDevice.getMeanCurve()
            ' A device mean with fewer than two points counts as no mean, and that Nothing is
            ' still cached below for this list pair.
            If mean.Count < 2 Then
                mean = Nothing
            Else
                If _MeanCurveDeviceMultiplier <> 1.0 Then
                    ' Scale the device-level mean onto this curve's frame
                    ' (respecting the parallel-switches multiplier applied
                    ' in the constructor).
                    Dim scaled As New List(Of CurvePoint)(mean.Count)
                    For Each cp In mean
                        ' Only currents are scaled, matching how the constructor scaled the max
                        ' and min lists. With multiplier 2, a device mean point at 40 A, 1 s
                        ' becomes 80 A, 1 s.
                        scaled.Add(New CurvePoint(cp.x * _MeanCurveDeviceMultiplier, cp.y))
                    Next
                    mean = scaled
                End If
            End If
        Else
            ' Relay curves, settings-based curves, earth curves and replaced lists get a mean
            ' interpolated from the two lists.
            mean = buildMeanCurve(mx, mn)
        End If

        ' Concurrent callers may each compute a mean, and the last entry written is the one kept.
        Volatile.Write(_MeanCurveCache, New MeanCurveCache(mx, mn, mean))
        Return mean
    End Function

    ''' <summary>
    ''' Build a mean curve (x:y) = (I, TripTime) from a Max curve and a Min curve
    '''
    ''' Strategy:
    '''  - Order both curves from the top (largest tripping time first).
    '''  - Within the common time range, take the time of every point of
    '''    both curves and the two range bounds, and compute the mean of the
    '''    Max and Min currents at that time.
    '''  - Sort the points from top to bottom and remove duplicates.
    ''' </summary>
    Friend Shared Function buildMeanCurve(maxPoints As List(Of CurvePoint), minPoints As List(Of CurvePoint)) As List(Of CurvePoint)

        ' Any exception, such as an index error on an empty list, makes the function return
        ' Nothing instead of propagating.
        Try

            ' These are copies, so the clamping done in monotoneFromTop does not alter the
            ' caller's lists.
            Dim timeMax As List(Of CurvePoint) = curveFromTop(maxPoints)
            Dim timeMin As List(Of CurvePoint) = curveFromTop(minPoints)

            ' Guards: inputs must be usable (positive values) and monotone
            ' (time non-increasing along the curve while the current does
            ' not drop).
            For Each td In timeMax.Concat(timeMin)
                ' Log-log interpolation needs strictly positive values, so a single zero or
                ' negative coordinate in either curve rejects the whole mean.
                If td.x <= 0 OrElse td.y <= 0 Then Return Nothing
            Next
            If Not monotoneFromTop(timeMax) OrElse Not monotoneFromTop(timeMin) Then Return Nothing

            ' The common time band runs from the lower of the two top times to the higher of the
            ' two bottom times. A max curve from 1000 s down to 0.1 s and a min curve from 100 s
            ' down to 0.01 s give a band from 100 s to 0.1 s. Curves with no overlap return
            ' Nothing.
            Dim commonTopTimeBound As Double = Math.Min(timeMax(0).y, timeMin(0).y)
            Dim commonBottomTimeBound As Double = Math.Max(timeMax(timeMax.Count - 1).y, timeMin(timeMin.Count - 1).y)
            If commonTopTimeBound <= commonBottomTimeBound Then Return Nothing

            ' Start from time (y) values of both curves and compute mean currents.
            Dim points As New List(Of CurvePoint)()
            For Each td In timeMax
                ' Each max point inside the band is paired with the min current at the same time.
                ' With a max segment from (10 A, 100 s) to (100 A, 1 s) and a min segment from (5
                ' A, 100 s) to (50 A, 1 s), the mean at 100 s is (10 + 5) / 2 = 7.5 A.
                If td.y <= commonTopTimeBound AndAlso td.y >= commonBottomTimeBound Then
                    Dim currentMin = currentOfCurveFromTop(timeMin, td.y)
                    points.Add(New CurvePoint((td.x + currentMin) / 2.0, td.y))
                End If
            Next

            For Each td In timeMin
                If td.y <= commonTopTimeBound AndAlso td.y >= commonBottomTimeBound Then
                    Dim currentMax = currentOfCurveFromTop(timeMax, td.y)
                    points.Add(New CurvePoint((currentMax + td.x) / 2.0, td.y))
                End If
            Next

            ' Both band edges are added, so the mean spans the full common range even when neither
            ' curve has a vertex exactly at an edge.
            For Each t In {commonTopTimeBound, commonBottomTimeBound}
                Dim currentMax = currentOfCurveFromTop(timeMax, t)
                Dim currentMin = currentOfCurveFromTop(timeMin, t)
                points.Add(New CurvePoint((currentMax + currentMin) / 2.0, t))
            Next

            ' Sort descending in time so the curve goes from top to bottom
            points = points.OrderByDescending(Function(p As CurvePoint) p.y).ThenBy(Function(p As CurvePoint) p.x).ToList()

            ' Remove duplicated points
            Dim ret As New List(Of CurvePoint)()
            ' Sorting by time descending and then by current ascending puts identical points next
            ' to each other. Comparing with the last kept point therefore removes exact
            ' duplicates, while points at the same time with different currents are kept.
            For Each p In points
                If ret.Count <= 0 OrElse ret(ret.Count - 1).x <> p.x OrElse ret(ret.Count - 1).y <> p.y Then
                    ret.Add(p)
                End If
            Next

            Return ret

        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Returns True if, along a curve ordered from the top, the tripping time
    ''' (y) never increases and the current (x) never drops by more than 5%.
    ''' Smaller drops are clamped to the previous current.
    ''' </summary>
    Private Shared Function monotoneFromTop(td As List(Of CurvePoint)) As Boolean
        ' Cmin tracks the largest current seen so far, and times must never rise along the list. A
        ' current less than 5% below Cmin is raised to Cmin in the list passed in: 100 A followed
        ' by 97 A becomes 100 A, while 94 A, being under 95 A, fails the check.
        Dim Cmin As Double = td(0).x
        For i = 1 To td.Count - 1
            If td(i).y > td(i - 1).y Then Return False
            If td(i).x < Cmin Then
                If td(i).x < Cmin * 0.95 Then Return False
                td(i) = New CurvePoint(Cmin, td(i).y)
            Else
                Cmin = td(i).x
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Returns a copy of the curve ordered from the top (largest tripping
    ''' time first).
    ''' </summary>
    Private Shared Function curveFromTop(points As List(Of CurvePoint)) As List(Of CurvePoint)
        Dim Curve As New List(Of CurvePoint)(points)
        ' The order is judged from the end points only: the copy is reversed when its first time
        ' is lower than its last. An empty list throws here, and buildMeanCurve catches that.
        If Curve(0).y < Curve(Curve.Count - 1).y Then Curve.Reverse()
        Return Curve
    End Function
    ''' <summary>
    ''' Log-log interpolation of the current at a given tripping time on a
    ''' curve ordered from the top. Outside the curve's time range the current
    ''' of the nearest end is returned; a vertical or horizontal segment
    ''' returns the current of its upper point.
    ''' </summary>
    Private Shared Function currentOfCurveFromTop(td As List(Of CurvePoint), t As Double) As Double
        ' Above the curve's top time, the top current is returned.
        If t >= td(0).y Then Return td(0).x
        For i = 0 To td.Count - 2
            Dim TmaxA As CurvePoint = td(i)
            Dim TmaxB As CurvePoint = td(i + 1)
            ' Uses the first segment whose time range contains t.
            If TmaxA.y >= t AndAlso t >= TmaxB.y Then
                If TmaxA.y = TmaxB.y OrElse TmaxA.x = TmaxB.x Then Return TmaxA.x
                ' Straight-line interpolation on log10 axes. For a segment from (10 A, 100 s) to
                ' (100 A, 1 s) at t = 10 s, log10 I = 1 + (1 - 2) × (2 - 1) / (0 - 2) = 1.5, so
                ' about 31.6 A.
                Return 10 ^ (Math.Log10(TmaxA.x) + (Math.Log10(t) - Math.Log10(TmaxA.y)) * (Math.Log10(TmaxB.x) - Math.Log10(TmaxA.x)) / (Math.Log10(TmaxB.y) - Math.Log10(TmaxA.y)))
            End If
        Next
        ' Below the curve's bottom time, the bottom current is returned.
        Return td(td.Count - 1).x
    End Function


    ''' <summary>
    ''' Builds the curve of an adjustable RCD from the settings of the element
    ''' </summary>
    Public Shared Function getRCDAjustable(element As element, Incomer As Boolean, VoltageStep As Double) As TimeAmparesCurve
        ' The max curve is a three-point step: vertical at the trip current from 10000 s down to
        ' the delay, then horizontal to 1000000 A. For example, 30 mA, voltage step 1 and 0.3 s
        ' give (0.03 A, 10000 s), (0.03 A, 0.3 s) and (1000000 A, 0.3 s).
        Dim tc As TimeAmparesCurve = New TimeAmparesCurve()
        tc.RCDAadjustable = True

        tc.Earth = True
        tc.HasSettings = False

        tc._owner = element

        ' A voltage step of zero or below would zero or invert the trip current, so it is treated
        ' as 1.
        If VoltageStep <= 0 Then VoltageStep = 1

        Dim tripCurrent As Double
        Dim tripTime As Double
        Dim board As db

        If Incomer Then
            ' In incomer mode the element is cast to db, and CType raises InvalidCastException for
            ' any other node type.
            board = CType(element, db)
            tripCurrent = VoltageStep * board.IncomerIDn_RCD / 1000 ' from mA to A
            tripTime = board.IncomerRCDAdjustableSec
        Else
            tripCurrent = VoltageStep * element.IDn_RCD / 1000 ' from mA to A
            tripTime = element.RCDAdjustableSec
        End If
        ' Delays under 0.01 s are raised to the plot's minimum time so that the curve stays on the
        ' log scale.
        If tripTime < 0.01 Then tripTime = 0.01

        tc.MaxCurve = New List(Of CurvePoint)()
        tc.MaxCurve.Add(New CurvePoint(tripCurrent, 10000))
        tc.MaxCurve.Add(New CurvePoint(tripCurrent, tripTime))
        tc.MaxCurve.Add(New CurvePoint(1000000, tripTime))

        '------------------------------------------
        Dim vertsMax As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In tc.MaxCurve
            vertsMax.Add(GetGpointFromCurvePoint(points.x, points.y))
        Next
        tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMax)
        '-------------


        Dim mincurve_x As Double = Math.Round(tripCurrent / 1.5, 4)
        Dim mincurve_y As Double = tripTime - (tripTime * 0.2) 'This value is the 80% of Tmin in order to use it

        If mincurve_y < 0.01 Then
            mincurve_y = 0.01
        End If

        ' When tolerance is excluded, MinCurve and PolylineMinCurve stay Nothing.
        If GlobalData.ExcludeTolerance = False Then

            tc.MinCurve = New List(Of CurvePoint)()
            tc.MinCurve.Add(New CurvePoint(mincurve_x, 10000))
            tc.MinCurve.Add(New CurvePoint(mincurve_x, mincurve_y))
            tc.MinCurve.Add(New CurvePoint(1000000, mincurve_y))

            '------------------------------------------
            Dim vertsMin As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MinCurve
                vertsMin.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMin)
        End If

        Return tc


    End Function

    Public Shared Function getRCDAjustable(element As SelectivityItemDeviceRCDAdj, VoltageStep As Double) As TimeAmparesCurve
        ' Delegates to the numeric overload with the item's IDn in mA and its trip time in
        ' seconds.
        Return getRCDAjustable(element.IDn, element.TripTime, VoltageStep)
    End Function
    ''' <summary>
    ''' Builds the same step curves as the element overload, but from raw values and with no owner,
    ''' so ParallelSwitches of the result is 1.
    ''' </summary>
    Public Shared Function getRCDAjustable(IDn_mA As Double, Sec As Double, VoltageStep As Double) As TimeAmparesCurve
        Dim tc As TimeAmparesCurve = New TimeAmparesCurve()
        tc.RCDAadjustable = True

        tc.Earth = True
        tc.HasSettings = False

        tc._owner = Nothing

        If VoltageStep <= 0 Then VoltageStep = 1

        Dim tripCurrent As Double
        Dim tripTime As Double

        tripCurrent = VoltageStep * IDn_mA / 1000 ' from mA to A
        tripTime = Sec

        If tripTime < 0.01 Then tripTime = 0.01

        tc.MaxCurve = New List(Of CurvePoint)()
        tc.MaxCurve.Add(New CurvePoint(tripCurrent, 10000))
        tc.MaxCurve.Add(New CurvePoint(tripCurrent, tripTime))
        tc.MaxCurve.Add(New CurvePoint(1000000, tripTime))


        '------------------------------------------
        Dim vertsMax As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In tc.MaxCurve
            vertsMax.Add(GetGpointFromCurvePoint(points.x, points.y))
        Next
        tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMax)
        '-------------


        Dim mincurve_x As Double = Math.Round(tripCurrent / 1.5, 4)
        Dim mincurve_y As Double = tripTime - (tripTime * 0.2) 'This value is the 80% of Tmin in order to use it

        If mincurve_y < 0.01 Then
            mincurve_y = 0.01
        End If

        If GlobalData.ExcludeTolerance = False Then

            tc.MinCurve = New List(Of CurvePoint)()
            tc.MinCurve.Add(New CurvePoint(mincurve_x, 10000))
            tc.MinCurve.Add(New CurvePoint(mincurve_x, mincurve_y))
            tc.MinCurve.Add(New CurvePoint(1000000, mincurve_y))

            '------------------------------------------
            Dim vertsMin As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MinCurve
                vertsMin.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMin)
        End If

        Return tc


    End Function

    ''' <summary>
    ''' Returns the earth-fault point list of an MCCB-type device for either the min or the max
    ''' side. Digital relays are delegated to CreateCurve. Other devices get a stepped curve:
    ''' vertical at the pickup current from 10000 s, an optional sloped section, then horizontal at
    ''' the delay out to 1000000 A.
    ''' </summary>
    Public Shared Function getCurvePointsRCDMCCB(device As DeviceIn, _settings As List(Of DeviceIn.DeviceSettingContainer), Min As Boolean, Optional volatageStep As Double = 1) As List(Of CurvePoint)

        If device.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay AndAlso device.DeviceFamelyParent.DigitalRelay Then

            Return device.CreateCurve(_settings, True, 1, 1, Min, volatageStep, False, Nothing, False)

        End If
        ' mccb_tmax keeps the pickup current in A without tolerance and serves as the base of the
        ' default slope end. minIEF and minTEF are widened by the tolerances below.
        Dim mccb_tmax As Double = device.MCCBEathFaultIDN(_settings) * volatageStep / 1000 ' from mA to A

        Dim minIEF As Double = device.MCCBEathFaultIDN(_settings) * volatageStep / 1000 ' from mA to A
        Dim minTEF As Double = device.MCCBEathFaultDelay(_settings)
        Dim GCmin As Double = 0
        Dim GCmax As Double = 0
        Dim GTmin As Double = 0
        Dim GTmax As Double = 0

        For Each d As DeviceIn.DeviceSettingContainer In _settings
            ' GC settings give current tolerance factors and GT settings give time factors for the
            ' selected index. A later matching container overwrites the values of an earlier one.
            If d.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GC Then
                GCmin = d.Selected.GetTmin(-1)
                GCmax = d.Selected.GetTmax(-1)
            ElseIf d.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GT Then
                If d.Selected.TminS IsNot Nothing AndAlso d.Selected.TminS.Count > d.Selected.SelectedSettingIndex Then
                    GTmin = d.Selected.TminS(d.Selected.SelectedSettingIndex)
                End If
                If d.Selected.TmaxS IsNot Nothing AndAlso d.Selected.TmaxS.Count > d.Selected.SelectedSettingIndex Then
                    GTmax = d.Selected.TmaxS(d.Selected.SelectedSettingIndex)
                End If
            End If
        Next

        If minTEF <= 0 Then minTEF = 0.01
        ' When no factor is set, defaults of 15% on current and 20% on time apply. For example,
        ' 300 mA with 0.5 s gives 0.255 A at 0.4 s on the min side and 0.345 A at 0.6 s on the max
        ' side.
        If Min Then
            If GCmin > 0 Then
                minIEF *= GCmin
            Else
                minIEF *= 0.85
            End If
            If GTmin > 0 Then
                minTEF *= GTmin
            Else
                minTEF -= minTEF * 0.2
            End If
        Else
            If GCmax > 0 Then
                minIEF *= GCmax
            Else
                minIEF *= 1.15
            End If
            If GTmax > 0 Then
                minTEF *= GTmax
            Else
                minTEF += minTEF * 0.2
            End If
        End If
        ' Both values are floored at the plot minimum of 0.01 so that the log mapping stays valid.
        If minIEF < 0.01 Then minIEF = 0.01
        If minTEF < 0.01 Then minTEF = 0.01


        Dim ret As List(Of CurvePoint) = New List(Of CurvePoint)

        ret.Add(New CurvePoint(minIEF, 10000))


        ' When device(_settings) is True, a sloped section runs from the pickup current to ileast.
        ' ileast defaults to 4.5 times the pickup in A; the first selected GT setting with I2T
        ' above 1 replaces it with I2T × rating × voltage step, but never below minIEF.
        If device(_settings) Then
            Dim ileast As Double = 4.5 * mccb_tmax
            For Each st As DeviceIn.DeviceSettingContainer In _settings
                If st.Selected IsNot Nothing AndAlso st.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.GT AndAlso st.Selected.I2T > 1 Then
                    ileast = Math.Max(st.Selected.I2T * device.Rating * volatageStep, minIEF)
                    Exit For
                End If
            Next
            ' The time at the pickup current comes from DeviceIn.GetY1FromSlobe with slope -2,
            ' using the log10 values of both currents and of minTEF. It is capped at 10000 s so
            ' the point stays inside the plot.
            Dim slobeY As Double = 10 ^ (DeviceIn.GetY1FromSlobe(-2, Math.Log10(minIEF), Math.Log10(ileast), Math.Log10(minTEF)))
            If slobeY > 10000 Then
                slobeY = 10000
            End If
            ret.Add(New CurvePoint(minIEF, slobeY))
            ret.Add(New CurvePoint(ileast, minTEF))
        Else
            ret.Add(New CurvePoint(minIEF, minTEF))
        End If

        ret.Add(New CurvePoint(1000000, minTEF))

        Return ret
    End Function
    ''' <summary>
    ''' Builds the earth fault curve of an MCCB from its RCD settings
    ''' </summary>
    Public Shared Function getRCDAjustableMCCB(element As ElectricalOMCommon.Tree.TreeNode, Incomer As Boolean, VoltageStep As Double, _settings As List(Of DeviceIn.DeviceSettingContainer), Optional HV As Boolean = False) As TimeAmparesCurve
        ' The device is the incomer device of a db, the HV or EAC device of a supply, or the
        ' short-circuit device of an element. Max and min lists are then built by
        ' getCurvePointsRCDMCCB, the min list only when tolerance is included.
        Dim tc As TimeAmparesCurve = New TimeAmparesCurve()
        tc.RCDAadjustable = True

        tc.Earth = True
        tc.HasSettings = True


        Dim device As DeviceIn = Nothing
        If Incomer Then
            device = CType(element, db).DeviceInIncomerSC
        Else
            If TypeOf (element) Is supply Then
                If HV Then
                    device = CType(element, supply).HVProtectionDeviceIn
                Else
                    device = CType(element, supply).EACProtectionDeviceIn
                End If

            ElseIf TypeOf (element) Is element Then
                device = CType(element, element).DeviceInSC
            End If

        End If
        tc.MaxCurve = getCurvePointsRCDMCCB(device, _settings, False, VoltageStep)

        '------------------------------------------
        Dim vertsMax As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In tc.MaxCurve
            vertsMax.Add(GetGpointFromCurvePoint(points.x, points.y))
        Next
        tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMax)
        '-------------

        If GlobalData.ExcludeTolerance = False Then

            tc.MinCurve = getCurvePointsRCDMCCB(device, _settings, True, VoltageStep)
            '------------------------------------------
            Dim vertsMin As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MinCurve
                vertsMin.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMin)
        End If

        Return tc
    End Function

    ''' <summary>
    ''' Builds the same max and min lists as getRCDAjustableMCCB, but from a device passed in
    ''' directly and with no owner set.
    ''' </summary>
    Public Shared Function getRCDAjustableMCCBByDevice(device As DeviceIn, VoltageStep As Double, _settings As List(Of DeviceIn.DeviceSettingContainer), Optional HV As Boolean = False) As TimeAmparesCurve
        Dim tc As TimeAmparesCurve = New TimeAmparesCurve()
        tc.RCDAadjustable = True

        tc.Earth = True
        tc.HasSettings = True



        tc.MaxCurve = getCurvePointsRCDMCCB(device, _settings, False, VoltageStep)

        '------------------------------------------
        Dim vertsMax As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In tc.MaxCurve
            vertsMax.Add(GetGpointFromCurvePoint(points.x, points.y))
        Next
        tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMax)
        '-------------

        If GlobalData.ExcludeTolerance = False Then

            tc.MinCurve = getCurvePointsRCDMCCB(device, _settings, True, VoltageStep)
            '------------------------------------------
            Dim vertsMin As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MinCurve
                vertsMin.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, vertsMin)
        End If

        Return tc
    End Function

    ''' <summary>
    ''' TX inrush curve
    ''' </summary>
    Sub New(_TxInrushCurrent As Double, _TxInrushDuration As Double)
        ' Transformer inrush is drawn as a vertical segment at the inrush current from 0.01 s up
        ' to the inrush duration, highlighted in black. IsMotor is set as well as IsTx.
        Key = Functions.getGUID(False)
        HasSettings = False

        Earth = False
        IsMotor = True
        IsTx = True
        IsRelay = False
        TxInrushCurrent = _TxInrushCurrent
        TxInrushDuration = _TxInrushDuration

        MaxCurve = New List(Of CurvePoint)()

        MaxCurve.Add(New CurvePoint(TxInrushCurrent, 0.01))
        MaxCurve.Add(New CurvePoint(TxInrushCurrent, TxInrushDuration))


        '------------------------------------------
        Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        Dim motorVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In MaxCurve
            maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            ' When the duration is at least 0.01 s, both points also go into the motor polyline.
            If points.y <= TxInrushDuration Then
                motorVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            End If
        Next
        PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        PolylineMaxCurve.HighLight = True
        PolylineMaxCurve.PenColor.SystemColor = Color.Black

        PolylineMotorCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, motorVerts)
        '-------------


    End Sub
    ''' <summary>
    ''' Motor start: the starting current is held up to the starting duration, then the design
    ''' current is held up to 10000 s. With Bulge, an asymmetric peak and a tapered decay are added.
    ''' </summary>
    Sub New(motorDesignCurrent As Double, motorStartingCurrent As Double, motorStartingDuration As Double, motorType As ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumMotorTypes, Bulge As Boolean, AsymFactor As Double)
        Key = Functions.getGUID(False)
        HasSettings = False

        Earth = False
        IsMotor = True
        IsRelay = False

        MaxCurve = New List(Of CurvePoint)()

        If Bulge Then

            If AsymFactor > 1 Then
                ' With an asymmetric peak, a starting time of 0.1 s or less is lengthened to 0.15
                ' s. The bulged points then fall at 0.1, 0.105 and 0.1275 s, in rising order.
                If motorStartingDuration <= .1 Then motorStartingDuration = 0.15
            End If
        End If

        ' A start time under 0.01 s is floored and the starting current is set to the design
        ' current, which collapses the start section onto the design current.
        If motorStartingDuration < 0.01 Then
            motorStartingDuration = 0.01
            motorStartingCurrent = motorDesignCurrent
        End If
        If Bulge Then
            If AsymFactor <= 1 Then AsymFactor = 1
            ' With design current 10 A, starting current 60 A, 5 s and asymmetry 1.5, the points
            ' are (90, 0.01), (60, 0.1), (60, 3.5), (42, 4.25), (10, 5) and (10, 10000).
            MaxCurve.Add(New CurvePoint(motorStartingCurrent * AsymFactor, 0.01))
            MaxCurve.Add(New CurvePoint(motorStartingCurrent, 0.1))
            MaxCurve.Add(New CurvePoint(motorStartingCurrent - (0 * motorStartingCurrent / 100), motorStartingDuration - (30 * motorStartingDuration / 100)))
            MaxCurve.Add(New CurvePoint(motorStartingCurrent - (30 * motorStartingCurrent / 100), motorStartingDuration - (15 * motorStartingDuration / 100)))
            MaxCurve.Add(New CurvePoint(motorDesignCurrent, motorStartingDuration))
            MaxCurve.Add(New CurvePoint(motorDesignCurrent, 10000)) ' 10000 sec
        Else
            MaxCurve.Add(New CurvePoint(motorStartingCurrent, 0.01))
            MaxCurve.Add(New CurvePoint(motorStartingCurrent, motorStartingDuration))
            MaxCurve.Add(New CurvePoint(motorDesignCurrent, motorStartingDuration))
            MaxCurve.Add(New CurvePoint(motorDesignCurrent, 10000)) ' 10000 sec
        End If


        '------------------------------------------
        Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        Dim motorVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
        For Each points As CurvePoint In MaxCurve
            ' Any point below the design current is drawn at the design current.
            If (points.x < motorDesignCurrent) Then
                points.x = motorDesignCurrent
            End If
            maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            ' The motor polyline keeps only the starting part and drops the 10000 s point.
            If points.y <= motorStartingDuration Then
                motorVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            End If
        Next

        If Bulge Then
            ' Bulges on the third and fourth vertices turn the segments that follow them into
            ' arcs. These indices rely on the six-point bulge layout above.
            maxVerts(2).Bulge = 0.1
            maxVerts(3).Bulge = MeanCurveWiggle
        End If
        PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        PolylineMaxCurve.HighLight = True

        PolylineMaxCurve.PenWidth = 0.2

        PolylineMaxCurve.PenColor.SystemColor = Color.Black

        PolylineMotorCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, motorVerts)
        '-------------


    End Sub
    Public Shared Function TimeAmparesCurveFromDeviceInForDeviceSequence(din As DeviceIn, s As List(Of DeviceIn.DeviceSettingContainer), dc As Double, parallelprotection As Double, Voltage_step As Double, owner As ElectricalOMCommon.Tree.TreeNode, UseBreakingTime As Boolean) As TimeAmparesCurve
        ' Builds the curve with inrush/margin checking and forced min creation enabled, then
        ' adjusts it for use in a device sequence.
        Dim tc As New TimeAmparesCurve(din, s, dc, parallelprotection, False, Voltage_step, owner, False, UseBreakingTime, True)

        ' fuse min adjust
        If din.IsGeneric AndAlso din.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
            Dim bIne1 = tc.MaxCurve(tc.MaxCurve.Count - 1).x
            Dim bIne = tc.MaxCurve(0).x
            Dim x01 = tc.MaxCurve(tc.MaxCurve.Count - 1).y
            Dim y01 = tc.MaxCurve(0).y
            If bIne < bIne1 Then
                bIne1 = tc.MaxCurve(0).x
                bIne = tc.MaxCurve(tc.MaxCurve.Count - 1).x
            End If
            If x01 < y01 Then
                x01 = tc.MaxCurve(0).y
                y01 = tc.MaxCurve(tc.MaxCurve.Count - 1).y
            End If
            If y01 >= 0.1 Then
                ' The lists are copied first, so inserting the new point does not alter lists that
                ' may be shared with the DeviceIn.
                tc.MaxCurve = New List(Of CurvePoint)(tc.MaxCurve.ToArray)
                If tc.MinCurve IsNot Nothing Then tc.MinCurve = New List(Of CurvePoint)(tc.MinCurve.ToArray)
                'normaly now the last point must be after 0.1 sec 
                Dim bIne1_button As Double = tc.MaxCurve(tc.MaxCurve.Count - 2).x
                Dim bIne_top As Double = tc.MaxCurve(1).x
                Dim x01_button As Double = tc.MaxCurve(tc.MaxCurve.Count - 2).y
                Dim y01_top As Double = tc.MaxCurve(1).y
                If bIne_top < bIne1_button Then ' switch values
                    bIne1_button = tc.MaxCurve(1).x
                    bIne_top = tc.MaxCurve(tc.MaxCurve.Count - 2).x
                End If
                If x01_button < y01_top Then
                    x01_button = tc.MaxCurve(1).y
                    y01_top = tc.MaxCurve(tc.MaxCurve.Count - 2).y
                End If
                ' A curve that ends at 0.1 s or later is extended to 0.01 s along the log-log
                ' slope of its bottom section. For (10 A, 1000 s), (50 A, 10 s), (100 A, 1 s), the
                ' slope is (1 - 0) / (log10 50 - 2) ≈ -3.32 and x1 = 10^(2 + 2 / 3.32) ≈ 400 A.
                ' The min curve gets 360 A at 0.01 s.
                Dim slobe As Double = (Math.Log10(y01_top) - Math.Log10(y01)) / (Math.Log10(bIne_top) - Math.Log10(bIne))
                Dim x1 = Math.Round(10 ^ (Math.Log10(bIne) - ((Math.Log10(y01) - Math.Log10(0.01)) / slobe)), 4)
                ' The new point goes at whichever end of the list holds the larger current.
                If (tc.MaxCurve(0).x > tc.MaxCurve(tc.MaxCurve.Count - 1).x) Then
                    tc.MaxCurve.Insert(0, New CurvePoint(x1, 0.01)) ' second time include
                    If tc.MinCurve IsNot Nothing Then
                        tc.MinCurve.Insert(0, New CurvePoint(x1 * 0.9, 0.01))
                    End If
                Else
                    tc.MaxCurve.Add(New CurvePoint(x1, 0.01)) ' second time include
                    If tc.MinCurve IsNot Nothing Then
                        tc.MinCurve.Add(New CurvePoint(x1 * 0.9, 0.01))
                    End If
                End If
            End If
        End If

        ' addLtToTC is applied to the selectivity list when it exists and breaking time is not
        ' used, otherwise to the max list. The min list is passed even when it is Nothing.
        If tc.MaxCurveSelectivity IsNot Nothing AndAlso UseBreakingTime = False Then
            DeviceIn.addLtToTC(din, tc.MaxCurveSelectivity, parallelprotection * Voltage_step, False)
        Else
            DeviceIn.addLtToTC(din, tc.MaxCurve, parallelprotection * Voltage_step, False)
        End If
        DeviceIn.addLtToTC(din, tc.MinCurve, parallelprotection * Voltage_step, True)

        ' The polylines are rebuilt because the lists may have changed after the constructor drew
        ' them. Here the max polyline gets no min-curve end points.
        If tc.MaxCurveSelectivity IsNot Nothing AndAlso UseBreakingTime = False Then
            Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MaxCurveSelectivity
                maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        ElseIf tc.MaxCurve IsNot Nothing Then
            Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MaxCurve
                maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        End If
        If tc.MinCurve IsNot Nothing Then
            Dim minVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In tc.MinCurve
                minVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            tc.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, minVerts)

        End If
        Return tc
    End Function

    Public Sub New(din As DeviceIn, ByRef s As List(Of DeviceIn.DeviceSettingContainer), dc As Double, parallelprotection As Double, _earth As Boolean, Voltage_step As Double, owner As ElectricalOMCommon.Tree.TreeNode, Arc_Flash As Boolean, Optional inrush_or_margin_check As Boolean = False, Optional inrush_or_margin_check_min_force As Boolean = False)
        ' A device with settings but an empty or missing list gets a fresh copy of its own
        ' settings. s is ByRef, so the caller's variable receives that copy.
        If din.HasSettings Then
            If s Is Nothing OrElse s.Count = 0 Then ' fixing a bug
                ' reinitialize settings
                s = DeviceIn.CopySettings(din, din.Settings, True)
            End If
        End If
        Me.Key = Functions.getGUID(False)
        Me.HasSettings = din.HasSettings
        Me.DeviceKey = din.Key
        Me.IsFuse = (din.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse)
        Me.Earth = _earth
        Me.IsRelay = (din.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay)
        Me.IsHV = din.IsHV
        Me._DC_IKM = dc
        Me._ParallelProtection = parallelprotection
        Me._VoltageStep = Voltage_step
        Me._owner = owner
        If din.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
            ' For relays both curves come from CreateCurve, and the min curve is built only when
            ' tolerance is included.
            Me.MaxCurve = din.CreateCurve(s, Earth, _DC_IKM, parallelprotection, False, Voltage_step, Arc_Flash, Nothing, False)
            If Not GlobalData.ExcludeTolerance Then
                Me.MinCurve = din.CreateCurve(s, Earth, _DC_IKM, parallelprotection, True, Voltage_step, Arc_Flash, Nothing, False)
            End If
        ElseIf HasSettings Then

            Dim final As List(Of CurvePoint) = New List(Of CurvePoint)
            ' final collects extra end points that CreateCurve produces. When it stays empty, no
            ' merge and no selectivity list follow.
            Me.MaxCurve = din.CreateCurve(s, Earth, _DC_IKM, parallelprotection, False, Voltage_step, Arc_Flash, final, inrush_or_margin_check)
            If final.Count > 0 Then
                Me._HasLastPoints = True
                Me.MaxCurveSelectivity = New List(Of CurvePoint)
                ' A snapshot of the max curve taken before merging. It is cloned point by point so
                ' that the in-place edits below leave it untouched.
                Me.MaxCurveSelectivity.AddRange(Me.MaxCurve.Select(Function(cp) cp.Clone()))
                'normaly now the last point must be after 0.1 sec 
                Me.MaxCurve.Reverse()
                Me.MaxCurve.Last.y = final.First.y
                For Each ct In MaxCurve
                    If ct.y < Me.MaxCurve.Last.y Then ct.y = Me.MaxCurve.Last.y
                Next
                Me.MaxCurve.AddRange(final.ToArray)
                Me.MaxCurve.Reverse()
            End If
            If inrush_or_margin_check OrElse inrush_or_margin_check_min_force Then
                final = New List(Of CurvePoint)
                Me.MinCurve = din.CreateCurve(s, Earth, _DC_IKM, parallelprotection, True, Voltage_step, Arc_Flash, final, If(inrush_or_margin_check, True, inrush_or_margin_check_min_force))
                If final.Count > 0 Then
                    Me.MinCurve.Reverse()
                    Me.MinCurve.Last.y = final.First.y
                    For Each ct In MinCurve
                        If ct.y < Me.MinCurve.Last.y Then ct.y = Me.MinCurve.Last.y
                    Next
                    Me.MinCurve.AddRange(final.ToArray)
                    Me.MinCurve.Reverse()
                    ' For MCCBs that have max points, the lowest-time end of a merged min curve
                    ' with more than two points is lowered to 0.01 s if it lies above that.
                    If Me.MinCurve.Count > 2 AndAlso DeviceType.IsMCCB(din.DeviceFamelyParent.DeviceType.Type) AndAlso din.CurveMaxPoints.Count > 0 Then
                        If (Me.MinCurve(Me.MinCurve.Count - 1).y < Me.MinCurve(0).y) Then
                            If Me.MinCurve(Me.MinCurve.Count - 1).y > 0.01 Then Me.MinCurve(Me.MinCurve.Count - 1).y = 0.01
                        Else
                            If Me.MinCurve(0).y > 0.01 Then Me.MinCurve(0).y = 0.01
                        End If
                    End If
                End If
            Else
                Me.MinCurve = din.CreateCurve(s, Earth, _DC_IKM, parallelprotection, True, Voltage_step, Arc_Flash, Nothing, False)
            End If

        ElseIf Earth Then
            ' Earth devices without settings use the device's RCD lists directly unless a current
            ' scaling is needed.
            Me.MaxCurve = din.CurveRCDMaxPoints
            Me.MinCurve = din.CurveRCDMinPoints

            Dim parallel_ As Double = _ParallelProtection * Voltage_step
            ' Scaled copies are built here instead of editing the device's lists. For example,
            ' parallel protection 2 and voltage step 1.5 multiply every current by 3.
            If parallel_ <> 1.0 Then
                If din.CurveRCDMaxPoints IsNot Nothing Then
                    Me.MaxCurve = New List(Of CurvePoint)
                    For Each s_ In din.CurveRCDMaxPoints
                        Me.MaxCurve.Add(New CurvePoint(s_.x * parallel_, s_.y))
                    Next
                End If
                If din.CurveRCDMinPoints IsNot Nothing Then
                    Me.MinCurve = New List(Of CurvePoint)
                    For Each s_ In din.CurveRCDMinPoints
                        Me.MinCurve.Add(New CurvePoint(s_.x * parallel_, s_.y))
                    Next
                End If
            End If

        Else

            Dim parallel_ As Double = _ParallelProtection * Voltage_step
            If parallel_ <> 1.0 Then
                If din.CurveMaxPoints IsNot Nothing Then
                    Me.MaxCurve = New List(Of CurvePoint)
                    For Each s_ In din.CurveMaxPoints
                        Me.MaxCurve.Add(New CurvePoint(s_.x * parallel_, s_.y))
                    Next
                End If
                If din.CurveMinPoints IsNot Nothing Then
                    Me.MinCurve = New List(Of CurvePoint)
                    For Each s_ In din.CurveMinPoints
                        Me.MinCurve.Add(New CurvePoint(s_.x * parallel_, s_.y))
                    Next
                End If
                If Me.MinCurve Is Nothing OrElse Me.MinCurve.Count = 0 Then
                    ' A fuse without a min list gets one from CreateCurve.
                    If din.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Me.MinCurve = din.CreateCurve(s, False, _DC_IKM, parallelprotection, True, Voltage_step, Arc_Flash, Nothing, False)
                    End If
                End If
            Else
                Me.MaxCurve = din.CurveMaxPoints
                Me.MinCurve = din.CurveMinPoints
                If Me.MinCurve Is Nothing OrElse Me.MinCurve.Count = 0 Then
                    If din.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Me.MinCurve = din.CreateCurve(s, False, _DC_IKM, parallelprotection, True, Voltage_step, Arc_Flash, Nothing, False)
                    End If
                End If

            End If
            ' Records the exact lists assigned and the multiplier, so getMeanCurve can delegate to
            ' the device for as long as these lists stay in place.
            _MeanCurveDevice = din
            _MeanCurveDeviceMax = Me.MaxCurve
            _MeanCurveDeviceMin = Me.MinCurve
            _MeanCurveDeviceMultiplier = parallel_

        End If

        If Me.MaxCurve IsNot Nothing Then
            '------------------------------------------
            Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()

            For Each points As CurvePoint In Me.MaxCurve
                maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            ' The max polyline is extended at both ends with the min curve's end points. Its top
            ' end is joined to the min curve's top end and its bottom end to the min curve's
            ' bottom end, whichever order the max list uses.
            If Me.MinCurve IsNot Nothing AndAlso Me.MinCurve.Count > 1 Then
                Dim p1 = Me.MinCurve(0)
                Dim p2 = Me.MinCurve(Me.MinCurve.Count - 1)
                If p1.y > p2.y Then
                    Dim temp = p1
                    p1 = p2
                    p2 = temp
                End If
                If Me.MaxCurve(0).y > Me.MaxCurve(Me.MaxCurve.Count - 1).y Then
                    maxVerts.Add(GetGpointFromCurvePoint(p1.x, p1.y))
                    maxVerts.InsertAt(0, New MiviTro.Geometry.Vertex(GetGpointFromCurvePoint(p2.x, p2.y)))
                Else
                    maxVerts.Add(GetGpointFromCurvePoint(p2.x, p2.y))
                    maxVerts.InsertAt(0, New MiviTro.Geometry.Vertex(GetGpointFromCurvePoint(p1.x, p1.y)))

                End If
            End If
            PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        End If
        If Me.MaxCurveSelectivity IsNot Nothing Then
            '------------------------------------------
            Dim maxVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()
            For Each points As CurvePoint In Me.MaxCurveSelectivity
                maxVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next
            PolylineMaxCurveSelectivity = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, maxVerts)
        End If

        ' Clearing happens after the max polyline was built, so min end points already added to it
        ' remain there. No min polyline is created.
        If GlobalData.ExcludeTolerance Then
            Me.MinCurve = Nothing
        End If

        ' A min curve with a single point draws nothing.
        If Me.MinCurve IsNot Nothing AndAlso Me.MinCurve.Count > 1 Then
            Dim minVerts As MiviTro.Geometry.Vertexes = New MiviTro.Geometry.Vertexes()

            For Each points As CurvePoint In Me.MinCurve
                minVerts.Add(GetGpointFromCurvePoint(points.x, points.y))
            Next

            PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, minVerts)
        End If
    End Sub
    ''' <summary>
    ''' Used by the shared RCD builders, which fill the fields themselves. Key stays Nothing here.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Function Clone(s As List(Of DeviceIn.DeviceSettingContainer), owner As ElectricalOMCommon.Tree.TreeNode) As Object
        ' Rebuilds from the device found by DeviceKey, using the stored current, parallel, earth
        ' and voltage-step inputs. The given settings and owner are used, and the arc-flash and
        ' inrush options are off.
        Dim tc As New TimeAmparesCurve(ProjectData.getDeviceIn(DeviceKey, False), s, _DC_IKM, _ParallelProtection, Earth, _VoltageStep, owner, False, False, False)

        Return tc
    End Function

    Public Overloads Function CloneMotor() As Object

    End Function
    Public Shared Function xFactor() As Double
        ' 8 decades with the default bounds.
        Return Math.Log10(maxX) - Math.Log10(minX)
    End Function
    Public Shared Function yFactor() As Double
        ' 6 decades with the default bounds.
        Return Math.Log10(maxY) - Math.Log10(minY)
    End Function

    ''' <summary>
    ''' Generate the Gpoint for ploting from the curve point
    ''' </summary>
    ''' <param name="x">is the current</param>
    ''' <param name="y">Is the tripping time</param>
    Public Shared Function GetGpointFromCurvePoint(x As Double, y As Double) As MiviTro.Geometry.gPoint
        ' Maps log10 of each value onto the plot. With the defaults, 100 A gives 100 / 8 ×
        ' log10(10000) = 50 and 1 s gives 100 / 6 × 2 ≈ 33.3. A zero input gives an infinite
        ' coordinate and a negative input gives NaN.
        Return New MiviTro.Geometry.gPoint(WidthP / xFactor() * Math.Log10(x / minX), HeightP / yFactor() * Math.Log10(y / minY))
    End Function

    ''' <summary>
    ''' Generate the the currnet and thr tripping time from the Gpoint for ploting 
    ''' </summary>
    ''' <param name="p">the Gpoin for ploting</param>
    Public Shared Function getCurvePointValuesFromGpoint(p As MiviTro.Geometry.gPoint) As CurvePoint
        ' Inverse of GetGpointFromCurvePoint: x = 50 gives 10^(50 / 12.5) × 0.01 = 100 A.
        Dim x As Double = Math.Pow(10, p.x / (WidthP / xFactor())) * minX
        Dim y As Double = Math.Pow(10, p.y / (HeightP / yFactor())) * minY
        Return New CurvePoint(x, y)
    End Function

End Class
