' Builds time-current curve points for relay settings on a DeviceIn. getDigitalRelayPoints reads
' the relay-CT entries for a rating product and tolerance, then gathers each relay stage's
' parameters into parallel lists and optionally sorts them by pickup. It walks each stage over a
' template of current multiples, merging with earlier stages, and adds break points at saturation,
' crossings and the next stage's pickup. It then applies tolerance and returns the points
' reversed. CreateCurveRelay builds one curve from getIr and the family relay type, and the two
' small functions scan the settings list; all of them share LawTop, LawInstant, MLogic and
' DeviceFamelyParent.
Imports System.ComponentModel
Partial Public Class DeviceIn

    ''' <summary>
    ''' Returns Nothing when a minimum curve is asked for while GlobalData.ExcludeTolerance is set,
    ''' when an earth stage-1 setting has no curve, or when no points are produced; otherwise the
    ''' points are built from low to high current and reversed at the end.
    ''' </summary>
    Public Function getDigitalRelayPoints(settings As List(Of DeviceSettingContainer), Earth As Boolean, min As Boolean, voltage_step As Double) As List(Of CurvePoint)
        Dim rly_tst = (From c In settings Where TypeOf c.Selected Is DeviceSettingRelay Select CType(c.Selected, DeviceSettingRelay)).ToList
        If rly_tst.Count > 0 Then
            ' Delegates only if at least one relay setting exists and every one lacks
            ' ManufacturerDetails and MinMaxTolerance and either sits in a relay-CT container or
            ' has a curve accepted by IsRelayCurveAsBefore.
            If rly_tst.All(Function(r) Not r.ManufacturerDetails AndAlso r.MinMaxTolerance Is Nothing AndAlso ((r.Container IsNot Nothing AndAlso r.Container.relayCT) OrElse IsRelayCurveAsBefore(r.relayCurve))) Then
                Return getDigitalRelayPointsAsBefore(settings, Earth, min, voltage_step)
            End If
        End If
        ' ir is the product of the matching CT relay ratings, ef scales currents, factor scales
        ' times, and rrating is a CT ratio passed to RelaySatMultiple.
        Dim ir As Double = 1.0
        Dim ef As Double = 1.0
        Dim factor As Double = 1.0
        Dim MinMax As RelayToleranceSpec = Nothing
        Dim rrating As Double = 0
        If min AndAlso GlobalData.ExcludeTolerance Then Return Nothing
        For Each c In settings
            If c.Selected IsNot Nothing AndAlso TypeOf c.Selected Is DeviceSettingRelay Then
                If c.relayCT Then
                    Dim setting = CType(c.Selected, DeviceSettingRelay)
                    ' Only CT entries whose EFSetting matches the requested earth or phase curve
                    ' are used.
                    If setting.EFSetting <> Earth Then Continue For
                    MinMax = setting.MinMaxTolerance
                    If MinMax IsNot Nothing Then
                        ' With a MinMaxTolerance only the current factor is set here, e.g.
                        ' CurrentMax 5 gives ef = 1.05; times are adjusted later by ApplyTime, so
                        ' factor stays 1.
                        ef = 1.0 + (If(min, MinMax.CurrentMin, MinMax.CurrentMax)) / 100.0
                    ElseIf setting.RealayTolerance > 0 Then
                        ' A single percentage scales both current and time, e.g. RealayTolerance
                        ' 10 with min gives 0.9 for each.
                        ef = 1.0 + setting.RealayTolerance * If(min, -1, 1) / 100.0
                        factor = ef
                    End If
                    If setting.RelayRating > 0 AndAlso setting.relayCTPrimary > 0 Then
                        ' For example, relayCTPrimary 400 and RelayRating 5 give rrating = 80.
                        rrating = setting.relayCTPrimary / setting.RelayRating
                    End If
                    ir *= setting.RelayRating
                    ' For earth curves scanning continues, so several matching CT ratings multiply
                    ' into ir; for phase curves the first matching CT ends the scan.
                    If Earth Then
                        Continue For
                    Else
                        Exit For
                    End If
                End If
                If Earth AndAlso c.relay_curve_no = 1 Then
                    Dim setting = CType(c.Selected, DeviceSettingRelay)
                    If setting.EFSetting AndAlso setting.relayCurve = ElectricalOMCommon.DeviceFamely.EnumRelayType.None Then
                        Return Nothing
                    End If
                End If
            End If
        Next
        ' voltage_step scales every stage pickup, since each is later built from ir.
        If voltage_step <> 1.0 Then ir *= voltage_step
        Dim points As New List(Of CurvePoint)

        ' These lists run in parallel, one entry per stage at the same index, so any reordering
        ' has to be applied to every one of them.
        Dim relays As New List(Of Double)
        Dim relayTMS As New List(Of Double)
        Dim relayType As New List(Of ElectricalOMCommon.DeviceFamely.EnumRelayType)
        Dim relaySetting As New List(Of DeviceSettingRelay)
        Dim relayGeneralCurve As New List(Of Boolean)
        Dim relayBaseCurveTypes As New List(Of ElectricalOMCommon.DeviceFamely.EnumRelayType)
        Dim relayCurveStarts As New List(Of Double)
        Dim relaySatMultiples As New List(Of Double)
        Dim relayMinOperateTime As New List(Of Double)
        Dim first As Boolean = True
        Dim instant As Boolean = False
        For Each c In settings
            ' A stage is any non-CT relay setting with a curve other than None whose EFSetting
            ' matches the requested curve.
            If c.Selected IsNot Nothing AndAlso TypeOf c.Selected Is DeviceSettingRelay AndAlso Not c.relayCT AndAlso CType(c.Selected, DeviceSettingRelay).relayCurve <> ElectricalOMCommon.DeviceFamely.EnumRelayType.None AndAlso Earth = CType(c.Selected, DeviceSettingRelay).EFSetting Then
                Dim relaySet As DeviceSettingRelay = CType(c.Selected, DeviceSettingRelay)
                Dim relayCurve = relaySet.relayCurve
                ' instant records only whether the first stage is DT or INST; it later switches
                ' off the vip300 current widening.
                If first Then instant = (relaySet.relayCurve = ElectricalOMCommon.DeviceFamely.EnumRelayType.DT OrElse relaySet.relayCurve = ElectricalOMCommon.DeviceFamely.EnumRelayType.INST)
                If MLogic = DeviceType.MlogicType.vip300 Then
                    ' Under vip300 the first stage uses ir alone unless it is DT; every other
                    ' stage multiplies ir by its own Ir.
                    If (Not first) OrElse (first AndAlso relaySet.relayCurve = ElectricalOMCommon.DeviceFamely.EnumRelayType.DT) Then
                        relays.Add(ir * relaySet.Ir)
                    Else
                        relays.Add(ir)
                    End If
                Else
                    relays.Add(ir * relaySet.Ir)
                End If
                relayTMS.Add(relaySet.TMS)
                relayType.Add(relaySet.relayCurve)
                relaySetting.Add(relaySet)
                relayGeneralCurve.Add(IsGeneralRelayCurve(relaySet.relayCurve))
                Dim gCurve As Boolean = (relaySet.relayCurve <> ElectricalOMCommon.DeviceFamely.EnumRelayType.DT AndAlso relaySet.relayCurve <> ElectricalOMCommon.DeviceFamely.EnumRelayType.INST)
                relayBaseCurveTypes.Add(RelayBaseCurveType(relaySet.relayCurve))
                relayCurveStarts.Add(RelayCurveStart(relaySet))
                ' Only stages other than DT and INST get a saturation multiple and minimum operate
                ' time; 0 means none and disables the clamps below.
                relaySatMultiples.Add(If(gCurve, RelaySatMultiple(relaySet, Earth, rrating), 0.0))
                relayMinOperateTime.Add(If(gCurve, relaySet.MinOperateTime, 0.0))
                first = False
            End If
        Next
        Dim instantPoints As New HashSet(Of CurvePoint)
        ' Merging with earlier stages happens only when MLogic is not vip300 and every stage has
        ' ManufacturerDetails; for vip300 the Nothing converts to False.
        Dim relaysInOrder As Boolean = If(MLogic <> DeviceType.MlogicType.vip300, relaySetting.All(Function(x) x.ManufacturerDetails), Nothing)
        Dim newOrder As List(Of Int32)
        If relaysInOrder AndAlso relays.Count > 1 Then
            ' Sorting by pickup and then by original index keeps equal pickups in their original
            ' order.
            newOrder = (From i In Enumerable.Range(0, relays.Count) Order By relays(i), i Select i).ToList
            ' The lists are rearranged only when the sorted order differs from the original.
            If newOrder.Where(Function(k, i) k <> i).Any Then
                InOrder(relays, newOrder)
                InOrder(relayTMS, newOrder)
                InOrder(relayType, newOrder)
                InOrder(relaySetting, newOrder)
                InOrder(relayGeneralCurve, newOrder)
                InOrder(relayBaseCurveTypes, newOrder)
                InOrder(relayCurveStarts, newOrder)
                InOrder(relaySatMultiples, newOrder)
                InOrder(relayMinOperateTime, newOrder)
            End If
        End If
        ' Time of stage k at an absolute current, with the same clamps as the points below.
        Dim stageTime As Func(Of Integer, Double, Double) =
            Function(k As Integer, cur As Double) As Double
                Dim m = cur / relays(k)
                If relayCurveStarts(k) > 1 AndAlso m < relayCurveStarts(k) Then m = relayCurveStarts(k)
                If relaySatMultiples(k) > 0 AndAlso m > relaySatMultiples(k) Then m = relaySatMultiples(k)
                Dim t = If(relayGeneralCurve(k), Me.RelayCurveTime(m, relaySetting(k)), getTimeForRelay(m, settings, False, relayBaseCurveTypes(k), relayTMS(k)))
                If relayMinOperateTime(k) > 0 AndAlso t < relayMinOperateTime(k) Then t = relayMinOperateTime(k)
                ' Clamping to the range LawInstant to LawTop keeps this function consistent with
                ' the plotted points, so comparisons against it agree with the curve.
                Return Math.Max(LawInstant, Math.Min(LawTop, t))
            End Function
        ' The lowest current at which stage k has come down to time t (halving on a log scale).
        Dim stageSolveCurrent As Func(Of Integer, Double, Double) =
            Function(k As Integer, t As Double) As Double
                ' This is bisection on the geometric mean, which relies on the stage time not
                ' rising as current rises; it returns the pickup if the stage is already fast
                ' enough there and the upper bound if it never gets there.
                Dim lo = relays(k), hi = Math.Max(1000000, relays(k) * 10000)
                If stageTime(k, lo) <= t Then Return lo
                If stageTime(k, hi) > t Then Return hi
                ' Sixty halvings of the log range leave hi and lo practically equal.
                For z = 1 To 60
                    Dim mid = Math.Sqrt(lo * hi)
                    If stageTime(k, mid) <= t Then hi = mid Else lo = mid
                Next
                Return hi
            End Function
        ' Log of the time of stage k at an absolute current, for comparing stages.
        Dim stageLogTime As Func(Of Integer, Double, Double) =
            Function(k As Integer, cur As Double) Math.Log10(stageTime(k, cur))
        Dim relayTimeM As Func(Of Integer, Double, Double) = stageTime
        Dim relayTimeMReverse As Func(Of Integer, Double, Double) = stageSolveCurrent
        Dim relayTimeMLog As Func(Of Integer, Double, Double) = stageLogTime
        Dim referencedCurves As New Dictionary(Of CurvePoint, Integer)
        Dim currents_template As New List(Of Double)
        ' count is an Integer, so count /= 2 rounds to 10, 5, 2, 1 and then 0; multipliers 5 to 10
        ' add nothing, and the values rise steadily from (1 + 1/10)/1.1 = 1.0 up to (4000 +
        ' 4000)/1.1 ≈ 7272.7.
        For pwr = 0 To 3
            Dim count = 10
            Dim multiplier As Integer = 1
            While multiplier <= 10
                For num = count To 1 Step -1
                    currents_template.Add((multiplier * 10 ^ pwr + multiplier * 10 ^ pwr / num) / 1.1)
                Next
                count /= 2
                multiplier += 1
            End While
        Next
        Dim steps As New List(Of List(Of Double))
        For i = 0 To relays.Count - 1
            Dim current_points As New List(Of Double)
            If relays(i) > 0 Then
                Dim c = relays(i)
                current_points.Add(c)
                ' Points at the curve start and just above it make the step there show on the
                ' curve.
                If relayCurveStarts(i) > 1 Then current_points.AddRange({c * relayCurveStarts(i), c * relayCurveStarts(i) * 1.0001})
                If relaySatMultiples(i) > 0 Then current_points.Add(c * relaySatMultiples(i))
                Dim rixtLawCurve = If(relaySetting(i).Details, DeviceFamelyParent.Details).RelayLibCurve(relayType(i))
                ' For a law curve with FormId 6, break points are added at pickup times C(1), C(2)
                ' and C(4), each just after its value as well, so the curve has a point on both
                ' sides of each of these multiples.
                If rixtLawCurve IsNot Nothing AndAlso rixtLawCurve.FormId = 6 Then
                    current_points.AddRange({c * rixtLawCurve.C(1) * 1.0001, c * rixtLawCurve.C(2), c * rixtLawCurve.C(2) * 1.0001, c * rixtLawCurve.C(4), c * rixtLawCurve.C(4) * 1.0001})
                End If
                If relayMinOperateTime(i) > 0 Then
                    Dim curveStart = c * Math.Max(1, relayCurveStarts(i)) * 1.0001
                    Dim current_max = c * currents_template(currents_template.Count - 1)
                    ' Only when the minimum operate time starts to apply within the plotted range,
                    ' bisect on a log scale for the current where the stage time meets it and add
                    ' that current as a break point.
                    If relayTimeM(i, curveStart) > relayMinOperateTime(i) AndAlso relayTimeM(i, current_max) <= relayMinOperateTime(i) Then
                        For z = 1 To 30
                            Dim current_current = Math.Sqrt(curveStart * current_max)
                            If relayTimeM(i, current_current) > relayMinOperateTime(i) Then curveStart = current_current Else current_max = current_current
                        Next
                        current_points.Add(current_max)
                    End If
                End If
            End If
            steps.Add(current_points)
        Next
        ' The template's multiples of stage k's pickup together with the stage's own break points.
        Dim time_stepsX As Func(Of Integer, List(Of Double)) =
            Function(k As Integer) currents_template.Concat(steps(k).Select(Function(x) x / relays(k))).Distinct().OrderBy(Function(x) x).ToList()
        ' i counts stages from 1, so stage data sits at index i - 1.
        For i = 1 To relays.Count
            Dim isFirst As Boolean = True
            Dim pointsCurve As New List(Of CurvePoint)
            Dim point1_relay_y As Double = 0
            Dim point1_current_y As Double = 0
            Dim instCurve As Boolean = (relayType(i - 1) = ElectricalOMCommon.DeviceFamely.EnumRelayType.INST OrElse relayType(i - 1) = ElectricalOMCommon.DeviceFamely.EnumRelayType.DT)
            ' Under vip300 only the template is used; otherwise the stage's own break points are
            ' merged in.
            For Each current In If(MLogic = DeviceType.MlogicType.vip300, currents_template, time_stepsX(i - 1))
                If relayCurveStarts(i - 1) > 1 AndAlso current < relayCurveStarts(i - 1) Then current = relayCurveStarts(i - 1)
                Dim ctt = current
                ' The current multiple keeps its curve-start pin, while the time is computed at a
                ' multiple held down to the saturation point, so the curve goes flat beyond
                ' saturation.
                If relaySatMultiples(i - 1) > 0 AndAlso ctt > relaySatMultiples(i - 1) Then ctt = relaySatMultiples(i - 1)
                If relayGeneralCurve(i - 1) Then
                    point1_relay_y = RelayCurveTime(ctt, relaySetting(i - 1))
                Else
                    point1_relay_y = getTimeForRelay(ctt, settings, False, relayBaseCurveTypes(i - 1), relayTMS(i - 1))
                End If
                If relayMinOperateTime(i - 1) > 0 AndAlso point1_relay_y < relayMinOperateTime(i - 1) Then point1_relay_y = relayMinOperateTime(i - 1)
                If point1_relay_y > LawTop Then point1_relay_y = LawTop
                If point1_relay_y < LawInstant Then point1_relay_y = LawInstant
                point1_current_y = point1_relay_y
                ' Converts the multiple back into an absolute current.
                Dim curr As Double = current * relays(i - 1)
                ' If the new current falls below the point before last, that point's x is used for
                ' both, which gives a vertical step instead of a backward move.
                If points.Count > 1 AndAlso curr < points(points.Count - 2).x Then
                    curr = points(points.Count - 2).x
                    points(points.Count - 1).x = points(points.Count - 2).x
                    If relaysInOrder Then
                        point1_relay_y = relayTimeM(i - 1, curr)
                        point1_current_y = point1_relay_y
                    End If
                End If
                Dim referenced_curve As Integer = i - 1
                If relaysInOrder Then
                    ' Each earlier stage's time at this current replaces the time if the reverse
                    ' solve puts that time at a lower current than the current stage reaches its
                    ' own time; the winning stage is recorded for the point.
                    For j = 0 To i - 2
                        Dim j_relay_y As Double
                        j_relay_y = relayTimeM(j, curr)
                        If relayTimeMReverse(j, j_relay_y) < relayTimeMReverse(referenced_curve, point1_relay_y) Then
                            point1_relay_y = j_relay_y
                            referenced_curve = j
                        End If
                    Next
                ElseIf points.Count > 0 AndAlso point1_relay_y > points(points.Count - 1).y Then
                    point1_relay_y = points(points.Count - 1).y
                    point1_current_y = point1_relay_y
                End If
                If curr > 1000000 Then curr = 1000000 ' A limit to not take points with too high currents
                ' Stage 1 opens at LawTop; later stages open with a vertical drop at the last x of
                ' the curve so far.
                If isFirst Then
                    If i = 1 AndAlso pointsCurve.Count = 0 Then
                        pointsCurve.Add(New CurvePoint(curr, LawTop))
                    Else
                        If points.Count > 0 Then
                            pointsCurve.Add(New CurvePoint((points(points.Count - 1)).x, point1_relay_y))
                            If referenced_curve <> i - 1 Then referencedCurves(pointsCurve(pointsCurve.Count - 1)) = referenced_curve
                        End If
                    End If
                End If
                isFirst = False
                Dim lastx = curr
                ' The widening factor falls from 1.2 below ir to 1.05 below 5 × ir, e.g. lastx =
                ' 1.5 × ir lies between 10ir/7 and 10ir/6, so it becomes 1.74 × ir.
                If MLogic = DeviceType.MlogicType.vip300 AndAlso Not instant Then
                    If lastx < 10 * ir / 10 Then
                        lastx *= 1.2
                    ElseIf lastx < 10 * ir / 9 Then
                        lastx *= 1.19
                    ElseIf lastx < 10 * ir / 8 Then
                        lastx *= 1.18
                    ElseIf lastx < 10 * ir / 7 Then
                        lastx *= 1.17
                    ElseIf lastx < 10 * ir / 6 Then
                        lastx *= 1.16
                    ElseIf lastx < 10 * ir / 5 Then
                        lastx *= 1.15
                    ElseIf lastx < 10 * ir / 4 Then
                        lastx *= 1.14
                    ElseIf lastx < 10 * ir / 3 Then
                        lastx *= 1.1
                    ElseIf lastx < 10 * ir / 2 Then
                        lastx *= 1.05
                    End If
                End If
                pointsCurve.Add(New CurvePoint(lastx, point1_relay_y))
                If referenced_curve <> i - 1 Then referencedCurves(pointsCurve(pointsCurve.Count - 1)) = referenced_curve
                ' A DT or INST stage stops once it reaches LawInstant, since later points would
                ' only repeat that time.
                If instCurve AndAlso point1_current_y <= LawInstant Then Exit For
            Next
            ' Inserts a point at the absolute saturation current between the two points that
            ' straddle it; it takes the time of the following point and inherits that point's
            ' source stage.
            If relaySatMultiples(i - 1) > 0 Then
                Dim rX As Double = relaySatMultiples(i - 1) * relays(i - 1)
                For j = 1 To pointsCurve.Count - 1
                    If pointsCurve(j - 1).x < rX AndAlso pointsCurve(j).x > rX Then
                        pointsCurve.Insert(j, New CurvePoint(rX, pointsCurve(j).y))
                        Dim rImp As Integer
                        If referencedCurves.TryGetValue(pointsCurve(j + 1), rImp) Then
                            referencedCurves(pointsCurve(j)) = rImp
                        End If
                        Exit For
                    End If
                Next
            End If
            ' Merging adds the saturation points of earlier stages and the points where two stages
            ' cross.
            If relaysInOrder AndAlso i > 1 Then
                ' The stage a point of this stage's curve comes from.
                Dim stage = i - 1
                Dim cCurve As Func(Of CurvePoint, Integer) =
                    Function(p As CurvePoint) If(referencedCurves.ContainsKey(p), referencedCurves(p), stage)
                ' An earlier stage's saturation point is inserted only if the segment around it is
                ' supplied by that stage.
                For j = 0 To i - 2
                    If relaySatMultiples(j) <= 0 Then Continue For
                    Dim rX = relaySatMultiples(j) * relays(j)
                    For pc = 1 To pointsCurve.Count - 1
                        If pointsCurve(pc - 1).x < rX AndAlso pointsCurve(pc).x > rX Then
                            If cCurve(pointsCurve(pc)) <> j Then Exit For
                            Dim pNew = New CurvePoint(rX, relayTimeM(j, rX))
                            pointsCurve.Insert(pc, pNew)
                            referencedCurves(pNew) = j
                            Exit For
                        End If
                    Next
                Next
                ' Where adjacent points come from different stages and the first stage stops being
                ' at least as fast, bisect 40 times on linear current for the crossing and insert
                ' two points at that current, giving a vertical jump from one stage to the other.
                Dim ipc As Integer = 1
                Do While ipc < pointsCurve.Count
                    Dim p1 = pointsCurve(ipc - 1)
                    Dim p2 = pointsCurve(ipc)
                    Dim curve1 = cCurve(p1)
                    Dim curve2 = cCurve(p2)
                    If curve1 <> curve2 AndAlso p2.x > p1.x AndAlso relayTimeMLog(curve1, p1.x) <= relayTimeMLog(curve2, p1.x) AndAlso relayTimeMLog(curve1, p2.x) > relayTimeMLog(curve2, p2.x) Then
                        Dim x1 = p1.x, x2 = p2.x
                        For z = 1 To 40
                            Dim x As Double = (x1 + x2) / 2
                            If relayTimeMLog(curve1, x) <= relayTimeMLog(curve2, x) Then x1 = x Else x2 = x
                        Next
                        ' The lower point takes the smaller and the upper point the larger of the
                        ' stored time and the stage time; ipc then skips past both points that
                        ' were inserted.
                        Dim p1_1 As New CurvePoint(x1, Math.Min(p1.y, relayTimeM(curve1, x1))), p2_1 As New CurvePoint(x1, Math.Max(p2.y, relayTimeM(curve2, x2)))
                        pointsCurve.Insert(ipc, p2_1)
                        pointsCurve.Insert(ipc, p1_1)
                        If curve1 <> i - 1 Then referencedCurves(p1_1) = curve1
                        If curve2 <> i - 1 Then referencedCurves(p2_1) = curve2
                        ipc += 2
                    End If
                    ipc += 1
                Loop
            End If
            ' The curve is cut at the next stage's pickup, raised to its curve start if that is
            ' above 1: the first point beyond it moves there and all later points are dropped.
            If i < relays.Count Then
                Dim current2 = relays(i)
                If relayCurveStarts(i) > 1 Then current2 *= relayCurveStarts(i)
                Dim found As Boolean = False
                Dim pointsLat As New List(Of CurvePoint)
                For j = 0 To pointsCurve.Count - 1
                    Dim p = pointsCurve(j)
                    If found Then
                        pointsLat.Add(p)
                        Continue For
                    End If
                    If p.x > current2 Then
                        If j > 0 Then
                            Dim xw = p.y, xx = pointsCurve(j - 1).y, xy = p.x, xz = pointsCurve(j - 1).x
                            ' Log-log interpolation: between (100, 10) and (1000, 1) the slope is
                            ' -1, so at current2 = 200 the time is 10^(3 - log10 200) = 5.
                            Dim sb As Double = (Math.Log10(xx) - Math.Log10(xw)) / (Math.Log10(xz) - Math.Log10(xy))
                            Dim p0 = Math.Pow(10, (sb * (Math.Log10(current2) - Math.Log10(p.x)) + Math.Log10(xw)))
                            p.x = current2
                            p.y = p0
                        Else
                            p.x = current2
                        End If
                        ' With merging, the time at the cut is instead taken from whichever stage
                        ' is fastest there, and the point's source is updated to match.
                        If relaysInOrder AndAlso j > 0 Then
                            Dim curveMin = i - 1
                            For k = 0 To i - 2
                                If relayTimeMLog(k, current2) < relayTimeMLog(curveMin, current2) Then curveMin = k
                            Next
                            p.y = relayTimeM(curveMin, current2)
                            If curveMin = i - 1 Then
                                referencedCurves.Remove(p)
                            Else
                                referencedCurves(p) = curveMin
                            End If
                        End If
                        found = True
                    End If
                Next
                For Each p In pointsLat
                    pointsCurve.Remove(p)
                Next
            End If
            ' Copies go into the result while referencedCurves stays keyed by the originals; a
            ' copy is marked as an instant point when its source stage is DT or INST, which
            ' ApplyTime uses below.
            For Each p In pointsCurve
                Dim pCurve = p.Clone
                points.Add(pCurve)
                Dim rCurveNo As Integer
                If referencedCurves.TryGetValue(p, rCurveNo) = False Then rCurveNo = i - 1
                Dim rType = relayType(rCurveNo)
                If rType = DeviceFamely.EnumRelayType.DT OrElse rType = DeviceFamely.EnumRelayType.INST Then instantPoints.Add(pCurve)
            Next
        Next
        If points.Count = 0 Then
            Return Nothing
        Else
            ' The opening point is forced to LawTop at the second point's current, giving a
            ' vertical start.
            points(0).y = LawTop
            points(0).x = points(1).x
            ' Tolerance leaves the first point's time and the last point's current unchanged, and
            ' the results are clamped again.
            If factor <> 1 OrElse ef <> 1 OrElse MinMax IsNot Nothing Then
                For j = 0 To points.Count - 1
                    Dim p = points(j)
                    If j > 0 Then
                        If MinMax Is Nothing Then
                            p.y *= factor
                        Else
                            p.y = MinMax.ApplyTime(p.y, min, instantPoints.Contains(p))
                        End If
                    End If
                    If j < points.Count - 1 Then p.x *= ef
                    If p.y > LawTop Then p.y = LawTop
                    If p.y < LawInstant Then p.y = LawInstant
                    If p.x > 1000000 Then p.x = 1000000 ' A limit to not take points with too high currents
                Next
            End If
            points.Reverse()
            Return points
        End If
    End Function

    ''' <summary>
    ''' Builds a single curve from getIr and DeviceFamelyParent.RelayType; factor stays 1, so it has
    ''' no effect on the points.
    ''' </summary>
    Public Function CreateCurveRelay(settings As List(Of DeviceSettingContainer), Earth As Boolean, min As Boolean, voltage_step As Double) As List(Of CurvePoint)
        Dim curve As New List(Of CurvePoint)
        Dim ir As Double = getIr(settings, False, False)
        If voltage_step <> 1.0 Then ir *= voltage_step
        Dim factor As Double = 1.0
        Dim ct As DeviceFamely.EnumRelayType = DeviceFamelyParent.RelayType

        curve.Add(New CurvePoint(ir * factor, LawTop))
        ' DT and INST give a two-point step: LawTop, then the TMS, both at the pickup.
        If ct = DeviceFamely.EnumRelayType.DT OrElse ct = DeviceFamely.EnumRelayType.INST Then
            Dim tms As Double = getRelayTMS(settings, Earth)
            curve.Add(New CurvePoint(ir, tms))
        Else
            ' The same template as above without the division by 1.1, so the multiples run from
            ' 1.1 to 8000; points past 1000000 A are skipped and times below LawInstant are
            ' dropped.
            For pwr = 0 To 3
                Dim count = 10
                Dim multiplier As Integer = 1
                While multiplier <= 10
                    For num = count To 1 Step -1
                        Dim I = (multiplier * 10 ^ pwr + multiplier * 10 ^ pwr / num)
                        If I * ir >= 1000000 Then Continue For
                        Dim T = getTimeForRelay(I, settings, Earth, -1, -1.0)
                        If T > LawTop Then T = LawTop
                        If T < LawInstant Then
                            Continue For
                        Else
                            curve.Add(New CurvePoint(I * ir * factor, T))
                        End If
                    Next
                    count /= 2
                    multiplier += 1
                End While
            Next
        End If
        ' A flat tail carries the last time out to 1000000.
        curve.Add(New CurvePoint(1000000 * factor, curve(curve.Count - 1).y))
        Dim ef_pct As Double = 1
        If settings IsNot Nothing Then
            ' Only the first relay setting is read, even when its tolerance is 0; e.g. 5 with min
            ' gives 0.95.
            For Each c In settings
                If c.Selected IsNot Nothing AndAlso TypeOf c.Selected Is DeviceSettingRelay Then
                    Dim setting = CType(c.Selected, DeviceSettingRelay)
                    If setting.RealayTolerance > 0 Then
                        ef_pct = 1.0 + setting.RealayTolerance * If(min, -1, 1) / 100.0
                    End If
                    Exit For
                End If
            Next
        End If
        If ef_pct <> 1.0 Then
            For j = 0 To curve.Count - 1
                Dim p = curve(j)
                If j > 0 Then p.y *= ef_pct
                If j < curve.Count - 1 Then p.x *= ef_pct
                If p.y > LawTop Then p.y = LawTop
                If p.y < LawInstant Then p.y = LawInstant
                If p.x > 1000000 Then p.x = 1000000 ' A limit to not take points with too high currents
            Next
        End If
        Return curve
    End Function

    ''' <summary>
    ''' True as soon as any selected setting has type ST or LT; an empty list gives False.
    ''' </summary>
    Public Function IsElectronic(settings As List(Of DeviceSettingContainer))
        For Each c In settings
            If c.Selected IsNot Nothing Then
                If c.Selected.SettingType = DeviceSetting.SettingTypes.ST OrElse c.Selected.SettingType = DeviceSetting.SettingTypes.LT Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' The result is the CT rating times the stage-1 Ir only if the CT entry comes before stage 1
    ''' in the list; otherwise ir is still 0. Under vip300 a non-DT stage 1 returns the rating
    ''' alone, a None curve returns 0, and without a stage 1 the last earth CT rating is returned.
    ''' </summary>
    Public Function getRelayEF_IDN(settings As List(Of DeviceSettingContainer)) As Double
        Dim ir As Double = 0
        For Each c In settings
            If c.Selected IsNot Nothing AndAlso TypeOf c.Selected Is DeviceSettingRelay Then
                Dim relaySet = CType(c.Selected, DeviceSettingRelay)
                If relaySet.EFSetting Then
                    If c.relayCT Then
                        ir = relaySet.RelayRating
                    ElseIf c.relay_curve_no = 1 Then
                        If relaySet.relayCurve = DeviceFamely.EnumRelayType.None Then
                            Return 0
                        ElseIf MLogic = ElectricalOMCommon.DeviceType.MlogicType.vip300 Then
                            If relaySet.relayCurve = DeviceFamely.EnumRelayType.DT Then
                                Return ir * relaySet.Ir
                            Else
                                Return ir
                            End If
                        Else
                            Return ir * relaySet.Ir
                        End If
                    End If
                End If
            End If
        Next
        Return ir
    End Function
End Class
