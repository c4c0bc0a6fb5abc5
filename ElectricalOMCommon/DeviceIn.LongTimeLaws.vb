Partial Public Class DeviceIn

#Region "S2 germic"

    ' Time of the curve given by the points at current x, interpolated on log-log axes; the first
    ' point's time before the curve, the last point's after it.
    Private Shared Function _curve_time_at(ByVal amperes As List(Of Double), ByVal times As List(Of Double), ByVal x As Double) As Double
        If amperes.Count = 0 Then Return LawTop
        If x <= amperes(0) Then Return times(0)
        For i As Integer = 1 To amperes.Count - 1
            If amperes(i) >= x Then
                If amperes(i) <= amperes(i - 1) Then Return times(i)
                Dim f As Double = (Math.Log10(x) - Math.Log10(amperes(i - 1))) / (Math.Log10(amperes(i)) - Math.Log10(amperes(i - 1)))
                Return 10 ^ (Math.Log10(times(i - 1)) + f * (Math.Log10(times(i)) - Math.Log10(times(i - 1))))
            End If
        Next
        Return times(times.Count - 1)
    End Function

    ''' <summary>
    ''' Applies to a trip curve (currents amperes, times times) the LT law of the setting and the
    ''' second short-time stage (S2), and returns the number of points the LT law put in.
    ''' LT law: between the law's pick-up ltIr and the end of the long-time part (the short-time
    ''' pick-up, else the instantaneous one, else the curve's last current) the points are
    ''' replaced by the law t = LTLawTime(law, ltTime × ltTol, ltRefMult, I / ltIr).
    ''' S2: from the pick-up s2Pickup × IN0 × s2CurrentTol the curve takes the stage's time
    ''' s2Time × s2TimeTol (at constant I²t below s2I2tCurrent when that is set) wherever that is
    ''' faster than the curve, and keeps the curve where the curve is faster.
    ''' </summary>
    Private Function _apply_lt_law_and_s2(ByVal amperes As List(Of Double), ByVal times As List(Of Double), ByVal Earth As Boolean,
                                          ByVal ltLaw As Integer, ByVal ltIr As Double, ByVal ltTime As Double, ByVal ltRefMult As Double,
                                          ByVal Ir_IRM As Double, ByVal IN0 As Double, ByVal ltTol As Double, ByVal s2RefTime As Double,
                                          ByVal thermalCurrent As Double, ByVal stTime As Double, ByVal s2I2tCurrent As Double,
                                          ByVal instCurrent As Double, ByVal s2Pickup As Double, ByVal s2Time As Double,
                                          ByVal s2CurrentTol As Double, ByVal s2TimeTol As Double, ByVal tol As Double) As Integer
        Dim added As Integer = 0
        If amperes Is Nothing OrElse times Is Nothing OrElse amperes.Count = 0 OrElse amperes.Count <> times.Count Then Return 0

        ' LT law.
        If ltLaw > 0 AndAlso ltIr > 0 AndAlso ltTime > 0 AndAlso ltRefMult > 0 Then
            Dim t1 As Double = ltTime * If(ltTol > 0, ltTol, 1)
            Dim endI As Double = If(thermalCurrent > 0, thermalCurrent, If(instCurrent > 0, instCurrent, amperes(amperes.Count - 1)))
            If endI > ltIr Then
                Dim f As Func(Of Double, Double) = Function(m As Double) LTLawTime(ltLaw, t1, ltRefMult, m)
                ' The law starts where it first comes below LawTop.
                Dim a As Double = 1.0000001
                While _cap(f(a)) >= LawTop AndAlso a < endI / ltIr
                    a *= 1.01
                End While
                Dim b As Double = endI / ltIr
                If a < b Then
                    Dim outA As New List(Of Double), outT As New List(Of Double)
                    _law_sample(f, a, b, Nothing, outA, outT, If(IsTerasakiLaw(ltLaw), TerasakiChordTol, LawChordTol))
                    ' The points from ltIr up to the end of the long-time part go, but for the
                    ' curve's vertical start at LawTop.
                    Dim first As Integer = amperes.FindIndex(Function(x) x >= ltIr)
                    If first < 0 Then first = amperes.Count
                    If first < amperes.Count AndAlso times(first) >= LawTop Then first += 1
                    Dim last As Integer = amperes.FindLastIndex(Function(x) x < endI)
                    If last >= first Then
                        amperes.RemoveRange(first, last - first + 1)
                        times.RemoveRange(first, last - first + 1)
                    End If
                    Dim k As Integer = first
                    For j As Integer = 0 To outA.Count - 1
                        amperes.Insert(k, outA(j) * ltIr)
                        times.Insert(k, outT(j))
                        k += 1
                    Next
                    added = outA.Count
                End If
            End If
        End If

        ' S2 stage.
        If Not Earth AndAlso s2Pickup > 0 AndAlso s2Time > 0 AndAlso IN0 > 0 Then
            Dim ip As Double = s2Pickup * IN0 * If(s2CurrentTol > 0, s2CurrentTol, 1)
            Dim ts As Double = s2Time * If(s2TimeTol > 0, s2TimeTol, 1)
            Dim s2 As Func(Of Double, Double) = Function(x As Double) If(s2I2tCurrent > 0 AndAlso x < s2I2tCurrent, ts * (s2I2tCurrent / x) ^ 2, ts)
            If ip < amperes(amperes.Count - 1) AndAlso s2(ip) < _curve_time_at(amperes, times, ip) Then
                Dim xs As New List(Of Double), ys As New List(Of Double)
                Dim i As Integer = 0
                While i < amperes.Count AndAlso amperes(i) < ip
                    xs.Add(amperes(i)) : ys.Add(times(i))
                    i += 1
                End While
                ' Vertical drop at the pick-up to the stage's time.
                xs.Add(ip) : ys.Add(_curve_time_at(amperes, times, ip))
                xs.Add(ip) : ys.Add(Math.Max(LawInstant, s2(ip)))
                ' The stage holds until the curve becomes faster; its I²t part is sampled.
                Dim x As Double = ip
                Dim xEnd As Double = amperes(amperes.Count - 1)
                While x < xEnd
                    Dim nx As Double = Math.Min(xEnd, x * 1.2)
                    If s2(nx) >= _curve_time_at(amperes, times, nx) Then
                        ' The crossing, by halving on the log scale.
                        Dim lo As Double = x, hi As Double = nx
                        For z As Integer = 1 To 40
                            Dim m As Double = Math.Sqrt(lo * hi)
                            If s2(m) < _curve_time_at(amperes, times, m) Then lo = m Else hi = m
                        Next
                        x = hi
                        xs.Add(x) : ys.Add(Math.Max(LawInstant, _curve_time_at(amperes, times, x)))
                        Exit While
                    End If
                    x = nx
                    xs.Add(x) : ys.Add(Math.Max(LawInstant, s2(x)))
                End While
                ' The rest of the curve beyond the crossing.
                For j As Integer = 0 To amperes.Count - 1
                    If amperes(j) > x Then xs.Add(amperes(j)) : ys.Add(times(j))
                Next
                amperes.Clear() : amperes.AddRange(xs)
                times.Clear() : times.AddRange(ys)
            End If
        End If
        Return added
    End Function

#End Region

#Region "Laws"


    ''' <summary>
    ''' Extends the trip curve rc with points derived from the let-through points (time = I²t / I²).
    ''' rc is replaced with a new list of cloned points; if rc or the let-through list is Nothing or
    ''' empty, rc is left as it is.
    ''' </summary>
    Public Shared Sub addLtToTC(ByVal din As DeviceIn, ByRef rc As List(Of CurvePoint), ByVal mult As Double, ByVal min As Boolean)
        If rc IsNot Nothing AndAlso rc.Count > 0 Then
            If din.LetThroughPoints IsNot Nothing AndAlso din.LetThroughPoints.Count > 0 Then
                Dim rc1 As New List(Of CurvePoint)
                For Each p As CurvePoint In rc
                    rc1.Add(p.Clone)
                Next p

                Dim iStart, iEnd, incr As Integer
                ' Walks the let-through points in ascending x, whichever order they are stored in.
                If din.LetThroughPoints(0).x <= din.LetThroughPoints(din.LetThroughPoints.Count - 1).x Then
                    iStart = 0
                    iEnd = din.LetThroughPoints.Count - 1
                    incr = 1
                Else
                    iStart = din.LetThroughPoints.Count - 1
                    iEnd = 0
                    incr = -1
                End If
                Dim sort0 As Boolean = False
                ' sort0 means time falls along rc, so new low-time points go at the end; otherwise
                ' they go at the front.
                If rc(0).y > rc(rc.Count - 1).y Then sort0 = True

                For i As Integer = iStart To iEnd Step incr
                    If din.DeviceFamelyType = DeviceType.EnumDeviceInType.Fuse Then
                        Dim cc As Double
                        Dim mm As Double = Math.Max(din.Ics240, din.Icu415) * 1000
                        If min Then
                            cc = Math.Min(din.LetThroughPoints(i).x, din.LetThroughPoints(i).y)
                        Else
                            cc = Math.Max(din.LetThroughPoints(i).x, din.LetThroughPoints(i).y)
                        End If
                        ' A fixed current (the larger of Ics240 and Icu415, times 1000) turns I²t
                        ' into a time. For example, 1e6 A²s at 10000 A gives 1e6 / 1e8 = 0.01 s.
                        Dim y As Double = cc / (mm * mm)
                        If sort0 Then
                            ' A point is only added if its time is below the current curve end, so
                            ' the times stay monotonic.
                            If rc1(rc1.Count - 1).y > y Then
                                rc1.Add(New CurvePoint(mm * mult, y))
                            End If
                        Else
                            If rc1(0).y > y Then
                                rc1.Insert(0, New CurvePoint(mm * mult, y))
                            End If
                        End If
                    Else
                        Dim xx As Double = CDbl(din.LetThroughPoints(i).x)
                        Dim y As Double = CDbl(din.LetThroughPoints(i).y) / (xx * xx)
                        If sort0 Then
                            If rc1(rc1.Count - 1).y > y Then
                                ' The current is kept at least equal to the last point's current.
                                rc1.Add(New CurvePoint(Math.Max(xx * mult, rc1(rc1.Count - 1).x), y))
                            End If
                        Else
                            If rc1(0).y > y Then
                                rc1.Insert(0, New CurvePoint(Math.Max(xx * mult, rc1(0).x), y))
                            End If
                        End If
                    End If
                Next i

                rc = rc1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restituisce una copia dei settings in input, clonati per il device d (entrambi possono essere nothing)
    ''' </summary>
    Public Shared Function CopySettings(ByVal d As DeviceIn, ByVal original As List(Of DeviceIn.DeviceSettingContainer), ByVal setVersion As Boolean) As List(Of DeviceIn.DeviceSettingContainer)
        ' Returns Nothing if either argument is Nothing, not an empty list.
        If original Is Nothing Then Return Nothing
        If d Is Nothing Then Return Nothing
        Dim rc As New List(Of DeviceIn.DeviceSettingContainer)
        For Each o As DeviceIn.DeviceSettingContainer In original
            Dim i = o.Clone(d, Nothing)
            rc.Add(i)
            ' Overwrites the clone's version with the target device's version.
            If setVersion Then
                i.version = d.version
            End If
        Next o
        Return rc
    End Function

    Public Shared Function IsTerasakiLaw(ByVal law As Integer) As Boolean
        Return law >= 6 AndAlso law <= 9
    End Function

    ''' <summary>
    ''' Law 6 has no alpha/c form and returns False here. LTLawTime handles it before calling this.
    ''' </summary>
    Public Shared Function LTLawConstants(ByVal law As Integer, ByRef alpha As Double, ByRef c As Double) As Boolean
        Select Case law
            Case 1
                alpha = 2
                c = 0
            Case 2
                alpha = 0.02
                c = 1
            Case 3
                alpha = 1
                c = 1
            Case 4
                alpha = 2
                c = 1
            Case 5
                alpha = 4
                c = 1
            Case 7
                alpha = 7
                c = TerasakiPickup ^ 7
            Case 8
                alpha = 5.5
                c = TerasakiPickup ^ 5.5
            Case 9
                alpha = 2
                c = 1
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' True only when this device defines LT laws and the first LT-selected container in settings
    ''' has none. This means the settings predate the laws.
    ''' </summary>
    Public Function SettingsBeforeLTLaws(ByVal settings As List(Of DeviceIn.DeviceSettingContainer)) As Boolean
        If settings Is Nothing OrElse settings.Count = 0 OrElse Me.Settings Is Nothing Then Return False
        If Not Me.Settings.Any(Function(c)
                                   If c.Settings IsNot Nothing Then
                                       Return c.Settings.Any(Function(s) s.SettingType = DeviceSetting.SettingTypes.LT AndAlso (s.LTLaw > 0 OrElse s.LTLaws <> ""))
                                   End If
                                   Return False
                               End Function) Then Return False

        'controllo se il settaggio LT è uno di quelli definiti dalle laws
        Dim ps As DeviceIn.DeviceSettingContainer = settings.FirstOrDefault(Function(c) c.Selected IsNot Nothing AndAlso c.Selected.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT)
        If ps IsNot Nothing Then
            ' ps.Settings is not checked for Nothing here.
            Return Not ps.Settings.Any(Function(s) s.LTLaw > 0 OrElse s.LTLaws <> "")
        End If
        Return False
    End Function

    Public Shared Function ParseLTLaw(ByVal v As String) As Integer
        If v Is Nothing Then Return 0
        ' Names are matched after trimming and ignoring case. Any other text is accepted only as
        ' an integer from 0 to 9. Everything else returns 0.
        Select Case v.Trim.ToUpperInvariant
            Case "K/I2", "I2", "60947-2" : Return 1
            Case "SI" : Return 2
            Case "VI" : Return 3
            Case "EI" : Return 4
            Case "K/I4", "I4" : Return 5
            Case "TA" : Return 6
            Case "TB" : Return 7
            Case "TC" : Return 8
            Case "T2" : Return 9
        End Select
        Dim ltl As Integer = 0
        If Integer.TryParse(v, ltl) = True AndAlso ltl >= 0 AndAlso ltl <= 9 Then
            Return ltl
        End If
        Return 0
    End Function

    Public Shared Function LTLawName(ByVal law As Integer) As String
        Select Case law
            Case 1 : Return "t=k/I² (IEC 60947-2)"
            Case 2 : Return "IEC 60255-151 SI"
            Case 3 : Return "IEC 60255-151 VI"
            Case 4 : Return "IEC 60255-151 EI"
            Case 5 : Return "t=k/I⁴"
            Case 6 : Return "Terasaki equation A"
            Case 7 : Return "Terasaki equation B"
            Case 8 : Return "Terasaki equation C"
            Case 9 : Return "Terasaki TemBreak 2"
        End Select
        Return ""
    End Function

    Public Shared Function LTCurveText(ByVal c As DeviceIn.DeviceSettingContainer) As String
        ' A container needs at least two settings to show a curve name.
        If c Is Nothing OrElse c.Selected Is Nothing OrElse c.Settings Is Nothing OrElse c.Settings.Count < 2 Then Return ""
        If c.Selected.SettingType <> DeviceIn.DeviceSetting.SettingTypes.LT OrElse c.Selected.LTLaw <= 0 Then Return ""
        Return "Curve: " & DeviceIn.LTLawName(c.Selected.LTLaw)
    End Function

    ''' <summary>
    ''' Operate time (in s) of the LT law at multiplier x, given:
    '''   law : numeric identifier (1..9 as above)
    '''   t1  : time (s) at the reference point
    '''   m   : reference multiplier at that time
    ''' Returns Double.NaN on an unknown law,
    ''' Double.PositiveInfinity where the law gives no finite time.
    ''' </summary>
    Public Shared Function LTLawTime(ByVal law As Integer, ByVal t1 As Double, ByVal m As Double, ByVal x As Double) As Double
        If law = 6 Then    ' t = t1 * ln(x²/(x²-a)) / ln(m²/(m²-a)),  a = 1.125²
            Const TerasakiASquared As Double = 1.125 * 1.125
            If x * x <= TerasakiASquared OrElse m * m <= TerasakiASquared Then Return Double.PositiveInfinity
            Return t1 * Math.Log(x * x / (x * x - TerasakiASquared)) / Math.Log(m * m / (m * m - TerasakiASquared))
        End If
        Dim alpha, c As Double
        ' For example, with law 1, t1 = 10 s and m = 6, x = 3 gives 10 * 36 / 9 = 40 s.
        If Not LTLawConstants(law, alpha, c) Then Return Double.NaN
        ' t = t1 * (m^alpha - c) / (x^alpha - c)
        Dim den As Double = Math.Pow(x, alpha) - c
        ' At or below pickup (x^alpha <= c) no finite time exists. With c = 1 this is any x <= 1.
        If den <= 0.0 Then Return Double.PositiveInfinity
        Return t1 * (Math.Pow(m, alpha) - c) / den
    End Function

    Private Shared Function _cap(ByVal t As Double) As Double
        ' Infinite and NaN times both become LawTop, so Log10 in the sampler stays finite.
        If Double.IsNaN(t) OrElse t > LawTop Then Return LawTop
        Return t
    End Function

    ''' <summary>
    ''' Adaptive bisection in the (log10 M, log10 t) plane. The value at the geometric mean is compared
    ''' to the chord of the endpoints; if it tracks the chord (and minDepth is reached), the two quarter
    ''' points are checked as well. Below minDepth, or while the deviation exceeds chordTol, the interval
    ''' is bisected (up to depth 16); otherwise the right end (lb, tb) is appended.
    ''' f is the multiplier->operate-time mapping.
    ''' </summary>
    Private Shared Sub _law_refine(ByVal f As Func(Of Double, Double), ByVal la As Double, ByVal ta As Double, ByVal lb As Double, ByVal tb As Double,
                                   ByVal depth As Integer, ByVal minDepth As Integer,
                                   ByVal outA As List(Of Double), ByVal outT As List(Of Double), Optional ByVal chordTol As Double = LawChordTol)
        ' la and lb must be positive, because both the geometric mean and Log10 need that.
        Dim m As Double = Math.Sqrt(la * lb) ' geometric mean
        Dim tm As Double = _cap(f(m))
        Dim lta As Double = Math.Log10(ta)
        Dim ltb As Double = Math.Log10(tb)
        Dim dev As Double = Math.Abs(Math.Log10(tm) - (lta + ltb) / 2.0)
        ' LawChordTol of 0.00217 decades is about 0.5 % in time. TerasakiChordTol of 0.0107
        ' decades is about 2.5 %.
        If dev <= chordTol AndAlso depth >= minDepth Then
            ' The mid-point already tracks the chord: check the two quarter points as well.
            Dim m1 As Double = Math.Sqrt(la * m)
            Dim m2 As Double = Math.Sqrt(m * lb)
            dev = Math.Max(Math.Abs(Math.Log10(_cap(f(m1))) - (0.75 * lta + 0.25 * ltb)), Math.Abs(Math.Log10(_cap(f(m2))) - (0.25 * lta + 0.75 * ltb)))
        End If
        ' The depth cap of 16 limits a call to 2^16 appended points. The relative width test stops
        ' bisection once the ends coincide.
        If depth < 16 AndAlso lb > la * 1.0000001 Then
            If depth < minDepth OrElse dev > chordTol Then
                _law_refine(f, la, ta, m, tm, depth + 1, minDepth, outA, outT, chordTol)
                ' The left half is refined before the right half, so outA stays ascending. Only
                ' right ends are appended, so the caller must already have added la.
                _law_refine(f, m, tm, lb, tb, depth + 1, minDepth, outA, outT, chordTol)
                Return
            End If
        End If
        outA.Add(lb)
        outT.Add(tb)
    End Sub

    ''' <summary>
    ''' Drops interior points that lie within 5e-5 decades of the line through their neighbours in
    ''' log-log space. Each test uses the already-thinned previous point. last is the index of the
    ''' final point and is reduced for each removal.
    ''' </summary>
    Private Shared Sub _law_simplify(ByVal a As List(Of Double), ByVal t As List(Of Double), ByVal first As Integer, ByRef last As Integer)
        Dim i As Integer = first + 1
        While i < last
            Dim l0, t0, lm, tm, l1, t1 As Double
            l0 = Math.Log10(a(i - 1)) : t0 = Math.Log10(t(i - 1))
            lm = Math.Log10(a(i)) : tm = Math.Log10(t(i))
            l1 = Math.Log10(a(i + 1)) : t1 = Math.Log10(t(i + 1))
            Dim keep As Boolean = False
            ' Points whose multipliers are not strictly increasing are always kept.
            If l1 - l0 > 0.0000001 AndAlso lm - l0 > 0.0000001 AndAlso l1 - lm > 0.0000001 Then
                keep = Math.Abs(t0 + (t1 - t0) * (lm - l0) / (l1 - l0) - tm) < 0.00005
            End If
            If keep Then
                a.RemoveAt(i)
                t.RemoveAt(i)
                last -= 1
            Else
                i += 1
            End If
        End While
    End Sub

    Private Shared Sub _law_sample(ByVal f As Func(Of Double, Double), ByVal a As Double, ByVal b As Double, ByVal breaks As IEnumerable(Of Double),
                                   ByVal outA As List(Of Double), ByVal outT As List(Of Double), Optional ByVal chordTol As Double = LawChordTol, Optional ByVal minStepDecades As Double = 0.2)
        ' Sample f over [a, b], appending the nodes to outA and their capped times to outT.
        ' `breaks` are extra cut points between a and b.
        Dim nodes As List(Of Double) = {a}.ToList()
        If breaks IsNot Nothing Then
            ' Breaks are sorted. A break is dropped if it is not strictly inside (previous node,
            ' b), which also removes duplicates.
            For Each bk As Double In breaks.OrderBy(Function(x) x)
                If bk > nodes(nodes.Count - 1) * 1.000001 AndAlso bk < b / 1.000001 Then nodes.Add(bk)
            Next bk
        End If
        nodes.Add(b)
        outA.Add(a)
        outT.Add(_cap(f(a)))
        For k As Integer = 0 To nodes.Count - 2
            Dim ai As Double = nodes(k), bi As Double = nodes(k + 1)
            Dim ti As Double = _cap(f(ai))
            ' If f jumps at a break, the right-hand value is added as a second point at the same
            ' multiplier, which forms a vertical step.
            If k > 0 AndAlso Math.Abs(Math.Log10(outT(outT.Count - 1)) - Math.Log10(ti)) > 0.000001 Then
                outA.Add(ai) : outT.Add(ti)
            End If
            ' The segment end is evaluated just below bi, so a jump at bi is taken from the left.
            Dim tr As Double = _cap(f(bi / 1.0000000001))
            ' Sets the minimum depth so steps are no wider than minStepDecades. For example, [1,
            ' 100] with 0.2 gives ceil(log2(10)) = 4, which is 16 steps of 0.125 decade.
            Dim depthMin As Integer = CInt(Math.Ceiling(Math.Log(Math.Max(1.0, Math.Log10(bi / ai) / minStepDecades), 2.0)))
            _law_refine(f, ai, ti, bi, tr, 0, depthMin, outA, outT, chordTol)
        Next k
    End Sub
#End Region
End Class
