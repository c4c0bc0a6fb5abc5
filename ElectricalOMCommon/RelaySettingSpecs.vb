'''<summary>Relay tolerance spec (current and time percentages, optional Ms margins and a separate definite-time part), read from and written to a comma-separated text.</summary>
<Serializable()> Public Class RelayToleranceSpec
    ''' <summary>
    ''' CurrentMin/CurrentMax and TimeMin/TimeMax are percentages, while the Ms fields are margins
    ''' in milliseconds that ApplyTime converts to seconds by dividing by 1000; DtSet records
    ''' whether the 12-field form supplied the definite-time group.
    ''' </summary>
    Public CurrentMin As Double, CurrentMax As Double, TimeMin As Double, TimeMax As Double
    Public MsMin As Double, MsMax As Double, MsAdded As Boolean
    Public DtSet As Boolean, DtTimeMin As Double, DtTimeMax As Double, DtMsMin As Double, DtMsMax As Double, DtMsAdded As Boolean

    '''<summary>Parses "Imin,Imax,Tmin,Tmax[,Ms+/-,Ms+/-,Ms add/or[,Dt1,Dt2,Ms3+/-,Ms3+/-,Ms1,Ms2 add/or]]".</summary>
    Public Shared Function Parse(text As String) As RelayToleranceSpec
        If String.IsNullOrWhiteSpace(text) Then Return Nothing
        Dim p As String() = (From s In text.Split(","c) Select s.Trim).ToArray
        ' Only 4, 7 or 12 fields are accepted; any other count returns Nothing rather than a
        ' partial spec.
        If p.Length <> 4 AndAlso p.Length <> 7 AndAlso p.Length <> 12 Then Return Nothing
        ' Eleven slots cover indexes 0 to 10; the mode words at indexes 6 and 11 are skipped
        ' below, so index 11 is never written.
        Dim num(10) As Double
        For i = 0 To p.Length - 1
            If i = 6 OrElse i = 11 Then Continue For
            ' Invariant culture means "." is always the decimal mark, and one unreadable number
            ' rejects the whole text.
            If Not Double.TryParse(p(i), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, num(i)) Then Return Nothing
        Next
        Dim s2 As New RelayToleranceSpec With {.CurrentMin = num(0), .CurrentMax = num(1), .TimeMin = num(2), .TimeMax = num(3)}
        If p.Length >= 7 Then
            Dim ms As Boolean
            ' The mode word must be "add" or "or" in any letter case; anything else returns
            ' Nothing.
            If Not Mode(p(6), ms) Then Return Nothing
            s2.MsMin = num(4) : s2.MsMax = num(5) : s2.MsAdded = ms
        End If
        If p.Length = 12 Then
            Dim dt As Boolean
            If Not Mode(p(11), dt) Then Return Nothing
            s2.DtSet = True : s2.DtTimeMin = num(7) : s2.DtTimeMax = num(8) : s2.DtMsMin = num(9) : s2.DtMsMax = num(10) : s2.DtMsAdded = dt
        End If
        Return s2
    End Function

    Private Shared Function Mode(t As String, ByRef added As Boolean) As Boolean
        Select Case t.ToLowerInvariant
            Case "add" : added = True : Return True
            Case "or" : added = False : Return True
            Case Else : Return False
        End Select
    End Function

    Public Overrides Function ToString() As String
        Dim f As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture
        Dim s As String = String.Join(",", New Double() {CurrentMin, CurrentMax, TimeMin, TimeMax}.Select(Function(d) d.ToString(f)))
        ' The Ms group is also written when DtSet is true, because the 12-field form needs
        ' positions 4 to 6 present. A spec with all-zero "or" margins shortens back to 4 fields,
        ' which parses to the same values.
        If MsMin <> 0 OrElse MsMax <> 0 OrElse MsAdded OrElse DtSet Then s &= "," & MsMin.ToString(f) & "," & MsMax.ToString(f) & "," & If(MsAdded, "add", "or")
        If DtSet Then s &= "," & String.Join(",", New Double() {DtTimeMin, DtTimeMax, DtMsMin, DtMsMax}.Select(Function(d) d.ToString(f))) & "," & If(DtMsAdded, "add", "or")
        Return s
    End Function

    Public Function ApplyTime(t As Double, min As Boolean, definite As Boolean) As Double
        ' A definite-time request without a Dt group falls back to the normal time and Ms values.
        If definite AndAlso DtSet Then Return ApplyTime(t, If(min, DtTimeMin, DtTimeMax), If(min, DtMsMin, DtMsMax), DtMsAdded)
        Return ApplyTime(t, If(min, TimeMin, TimeMax), If(min, MsMin, MsMax), MsAdded)
    End Function

    'Tolerance: with "add" the percentage shift of t and the Ms margin are summed; with "or" only the one larger in magnitude applies.
    Public Shared Function ApplyTime(t As Double, pct As Double, ms As Double, added As Boolean) As Double
        ' Example: t=2, pct=5, ms=50 gives tp=0.1 and mt=0.05, so "add" returns 2.15 and "or"
        ' returns 2.1. With pct=-5 and ms=-200, "or" picks -0.2 and returns 1.8.
        Dim tp As Double = t * pct / 100, mt As Double = ms / 1000
        If added Then Return t + tp + mt
        Return t + If(Math.Abs(mt) > Math.Abs(tp), mt, tp)
    End Function
End Class

'''<summary>Allowed relay setting values as ranges. Grammar: comma-separated items; an item is a value ("1.9") or a range ("1.85-2.0"), optionally followed by "/step" ("1.85-2.0/0.05"). A range without a step is continuous.</summary>
<Serializable()> Public Class RelayValueSet
    ''' <summary>
    ''' A single value is stored as {a, a, 0}. After Parse the list is sorted by min, which Min and
    ''' Nearest rely on.
    ''' </summary>
    Private ReadOnly Ranges As New List(Of Double())  '{min, max, step}; step <= 0 means continuous

    '''<summary>Numbers -> "n" / "a-b" / "n/step" / "a-b/step" with ',' between items. Returns Nothing on empty or malformed input.</summary>
    Public Shared Function Parse(text As String) As RelayValueSet
        Dim r As New RelayValueSet()
        For Each raw In If(text, "").Split(","c)
            Dim it As String = raw.Trim()
            If it = "" Then Continue For
            Dim stp As Double = 0
            ' Requiring si > 0 means an item starting with "/" keeps the slash and then fails Num.
            Dim si As Integer = it.IndexOf("/"c)
            If si > 0 Then
                If Not Num(it.Substring(si + 1), stp) OrElse stp <= 0 Then Return Nothing
                it = it.Substring(0, si)
            End If
            ' The search starts at index 1 so a leading minus sign on the first number is not
            ' taken as the range separator.
            Dim mi As Integer = it.IndexOf("-"c, 1)
            Dim a As Double, b As Double
            If mi > 0 Then
                If Not Num(it.Substring(0, mi), a) OrElse Not Num(it.Substring(mi + 1), b) OrElse b < a Then Return Nothing
            ElseIf Not Num(it, a) Then
                Return Nothing
            Else
                b = a
            End If
            r.Ranges.Add({a, b, stp})
        Next
        If r.Ranges.Count = 0 Then Return Nothing
        r.Ranges.Sort(Function(x, y) x(0).CompareTo(y(0)))
        Return r
    End Function

    Private Shared Function Num(t As String, ByRef v As Double) As Boolean
        Return Double.TryParse(t.Trim(), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v)
    End Function

    Public ReadOnly Property Min As Double
        Get
            Return Ranges(0)(0)
        End Get
    End Property

    Public ReadOnly Property Max As Double
        Get
            ' All ranges are scanned because sorting by min does not order the maxima.
            Return Ranges.Max(Function(r) r(1))
        End Get
    End Property

    '''<summary>Decimal places needed by the value(s) (e.g. 0.022-0.144/0.01 -> 3); for the spin's decimals.</summary>
    Public ReadOnly Property Decimals As Integer
        Get
            Dim dp As Integer = 0
            For Each r In Ranges
                For Each v In r
                    ' Step values count too, so 0.022-0.144/0.01 gives 3 places from 0.022 and
                    ' 0.144.
                    Dim s As String = New Decimal(v).ToString(Globalization.CultureInfo.InvariantCulture), i As Integer = s.IndexOf("."c)
                    If i >= 0 Then dp = Math.Max(dp, s.Length - i - 1)
                Next
            Next
            Return dp
        End Get
    End Property

    Private Shared Function OnRange(r As Double(), v As Double) As Double
        If v <= r(0) Then Return r(0)
        If v >= r(1) Then Return r(1)
        If r(2) <= 0 Then Return v
        ' Example: {1.85, 2.0, 0.05} with v=1.93 gives 0.08/0.05=1.6, rounded to 2, so the result
        ' is 1.95. Rounding to 9 places strips floating noise, and Min keeps a step that does not
        ' divide the width inside max.
        Dim n As Double = Math.Round((v - r(0)) / r(2))
        Return Math.Min(r(1), Math.Round(r(0) + n * r(2), 9))
    End Function

    '''<summary>Snap to the nearest allowed value across the ranges, starting from the lowest value.</summary>
    Public Function Nearest(v As Double) As Double
        Dim best As Double = Ranges(0)(0)
        For Each g In Ranges
            Dim c As Double = OnRange(g, v)
            ' Strict less-than keeps the earlier, lower candidate when two ranges are equally
            ' close.
            If Math.Abs(c - v) < Math.Abs(best - v) Then best = c
        Next
        Return best
    End Function

    Public Function NextUp(v As Double) As Double
        ' The tolerance scales with |v| so values already on the grid are not counted as a move.
        Dim tol As Double = 0.000000001 * Math.Max(1, Math.Abs(v)), best As Double = Double.MaxValue
        For Each g In Ranges
            If g(1) <= v + tol Then Continue For
            Dim c As Double
            If v < g(0) - tol Then
                c = g(0)
            ElseIf g(2) <= 0 Then
                ' On a continuous range the step is 1% of its width, but never less than 0.01.
                c = Math.Min(g(1), v + Math.Max(0.01, (g(1) - g(0)) / 100))
            Else
                ' Example: {1.85, 2.0, 0.05} with v=1.9 gives floor(1 + 1e-6) + 1 = 2 steps, so
                ' the result is 1.95. The 1e-6 keeps a grid value that divides to 0.9999… from
                ' repeating itself.
                c = Math.Min(g(1), Math.Round(g(0) + (Math.Floor((v - g(0)) / g(2) + 1.0E-06) + 1) * g(2), 9))
            End If
            If c > v + tol Then best = Math.Min(best, c)
        Next
        If best <> Double.MaxValue Then Return best
        ' When no range lies above v, v is returned unchanged.
        Return v
    End Function

    Public Function NextDown(v As Double) As Double
        Dim tol As Double = 0.000000001 * Math.Max(1, Math.Abs(v)), best As Double = Double.MinValue
        For Each g In Ranges
            If g(0) >= v - tol Then Continue For
            Dim c As Double
            If v > g(1) + tol Then
                c = g(1)
            ElseIf g(2) <= 0 Then
                c = Math.Max(g(0), v - Math.Max(0.01, (g(1) - g(0)) / 100))
            Else
                ' Mirrors NextUp: with the same range and v=1.9, ceiling(1 - 1e-6) - 1 = 0 steps,
                ' so the result is 1.85.
                c = Math.Max(g(0), Math.Round(g(0) + (Math.Ceiling((v - g(0)) / g(2) - 1.0E-06) - 1) * g(2), 9))
            End If
            If c < v - tol Then best = Math.Max(best, c)
        Next
        If best <> Double.MinValue Then Return best
        ' When no range lies below v, v is returned unchanged.
        Return v
    End Function
End Class
