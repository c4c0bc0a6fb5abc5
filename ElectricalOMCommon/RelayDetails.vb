Imports System.Globalization

''' <summary>Relay protection element.</summary>
<Serializable>
Public Class RelayDetails
    ' The curve lists of the protection stages, separated by ";".
    Public Curves, CurvesEF As String
    ' Time-dial scale of the relay family.
    Public TDScale As Double
    ' Per-curve override for TDScale: "SI=1;MI=0.9;VI=1.5". A curve without its own value falls back to TDScale.
    Public TDScaleCurves As String
    Public IdmtStart As Double
    Public SatCurves As String
    Public Tol As String
    Public Ranges, RangesEF As String
    Public LibCurves As String

    Public SatIs, SatIn, SatIn0, MinOpTime As Double ' satellite-graph measure-point data
    Public MinOpRange As String

    Public ReadOnly Property RelayTDScale As Double
        Get
            ' Values of 1 or less read as 1. For example, 0 (unset) or 0.5 gives 1, and 10
            ' gives 10.
            RelayTDScale = If(TDScale > 1, TDScale, 1)
        End Get
    End Property

    ''' <summary>Time-dial scale for the given curve type: the "SI=1;MI=0.9"-style per-curve
    ''' map, or, when it has no entry (or is absent), the family's single TDScale.</summary>
    Public Function RelayTDScaleFor(t As DeviceFamely.EnumRelayType) As Double
        If Not String.IsNullOrWhiteSpace(TDScaleCurves) Then
            ' Parsed on first use and then kept. TDScaleCurves must be set before the first
            ' call.
            If _tdScaleCurveMap Is Nothing Then _tdScaleCurveMap = DeviceFamely.ParseRelaySatCurves(TDScaleCurves)
            Dim sc As Double
            ' An entry of 0 or less is ignored and falls back to RelayTDScale.
            If _tdScaleCurveMap.TryGetValue(t, sc) AndAlso sc > 0 Then Return sc
        End If
        Return RelayTDScale
    End Function

    Public ReadOnly Property RelayIdmtStart As Double
        Get
            Return IdmtStart
        End Get
    End Property

    ' Satellite-graph measure-point data.
    Public ReadOnly Property RelaySatIs As Double
        Get
            Return SatIs
        End Get
    End Property

    Public ReadOnly Property RelaySatIn As Double
        Get
            Return SatIn
        End Get
    End Property

    Public ReadOnly Property RelaySatIn0 As Double
        Get
            Return SatIn0
        End Get
    End Property

    ' The upper limit for the given curve from the "SI=20;STD=40"-style per-curve map.
    ' No per-curve entry, or no SatCurves at all -> 0.
    Public Function RelaySatCurve(t As DeviceFamely.EnumRelayType) As Double
        ' With no SatCurves text this returns 0 without parsing.
        If String.IsNullOrWhiteSpace(SatCurves) Then Return 0
        If _satCurveMap Is Nothing Then _satCurveMap = DeviceFamely.ParseRelaySatCurves(SatCurves)
        Dim s As Double
        Return If(_satCurveMap.TryGetValue(t, s), s, 0)
    End Function

    ''' <summary>The minimum-operate-time setting range from MinOpRange ("phase|earth"): one part
    ''' serves both, a blank part means none for that side. Nothing when the relay has none.</summary>
    Public Function RelayMinOpRange(earth As Boolean) As RelayValueSet
        If String.IsNullOrWhiteSpace(MinOpRange) Then Return Nothing
        If _minOpSets Is Nothing Then
            Dim parts As String() = MinOpRange.Split("|"c)
            Dim phase As RelayValueSet = If(parts(0).Trim() = "", Nothing, RelayValueSet.Parse(parts(0)))
            _minOpSets = {phase, If(parts.Length = 1, phase, If(parts(1).Trim() = "", Nothing, RelayValueSet.Parse(parts(1))))}
        End If
        Return _minOpSets(If(earth, 1, 0))
    End Function

    Public ReadOnly Property RelayMinOpTime As Double
        Get
            Return MinOpTime
        End Get
    End Property

    Public Function RelayToleranceDefault() As RelayToleranceSpec
        ' A flag, rather than a Nothing check, caches even a Nothing result from Parse.
        If Not _tolParsed Then
            _tolSpec = RelayToleranceSpec.Parse(Tol)
            _tolParsed = True
        End If
        Return _tolSpec
    End Function

    ''' <summary>The setting range of one protection-stage.</summary>
    ''' <param name="stage">protection-stage, 1-based.</param>
    ''' <param name="earth">earth fault?</param>
    ''' <param name="curve">protection-curve.</param>
    ''' <param name="timeSetting">time-setting range?</param>
    ''' <returns>The range, or Nothing if the relay has no limits for it.</returns>
    Public Function RelaySettingRange(stage As Integer, earth As Boolean,
                                      curve As DeviceFamely.EnumRelayType, timeSetting As Boolean) As RelayValueSet
        ' Earth fault falls back to the phase Ranges when RangesEF has no text.
        Dim useEF = earth AndAlso Not String.IsNullOrWhiteSpace(RangesEF)
        Dim rangeText = If(useEF, RangesEF, Ranges)
        If String.IsNullOrWhiteSpace(rangeText) OrElse curve = DeviceFamely.EnumRelayType.None Then Return Nothing
        Dim sets = If(useEF, _rangeSetsEF, _rangeSets)
        If sets Is Nothing Then
            sets = DeviceFamely.ParseRelayRanges(rangeText)
            If useEF Then
                _rangeSetsEF = sets
            Else
                _rangeSets = sets
            End If
        End If
        ' The stage is clamped to the parsed tables. With 3 tables, stage 0 uses the first and
        ' stage 5 uses the third.
        Dim table = sets(Math.Min(Math.Max(stage, 1), sets.Count) - 1)
        ' Keys are tried in order, and the first one the table holds wins.
        For Each key In RelaySettingKeysFor(curve, timeSetting)
            Dim v As RelayValueSet = Nothing
            If table.TryGetValue(key, v) Then Return v
        Next
        Return Nothing
    End Function

    ''' <summary>The ordered setting-keys (RelaySettingRange) a curve resolves against: for the time
    ''' setting of a library curve its own time key plus "m"; everything else the family's keys.</summary>
    Public Function RelaySettingKeysFor(curve As DeviceFamely.EnumRelayType, timeSetting As Boolean) As String()
        If timeSetting AndAlso DeviceFamely.IsLibCurve(curve) Then
            Dim lc = RelayLibCurve(curve)
            ' Keeps "m" from being listed twice.
            If lc IsNot Nothing AndAlso lc.TimeKey <> "m" Then Return {lc.TimeKey, "m"}
            Return {"m"}
        End If
        Return DeviceFamely.RelaySettingKeys(curve, timeSetting)
    End Function

    ''' <summary>
    ''' The caches are not serialized or copied. They are rebuilt on first use.
    ''' </summary>
    <NonSerialized> Private _curveSets, _curveSetsEF As List(Of HashSet(Of Integer)) ' the curve lists of the stages
    <NonSerialized> Private _tolParsed As Boolean
    <NonSerialized> Private _tolSpec As RelayToleranceSpec
    <NonSerialized> Private _minOpSets() As RelayValueSet ' the minimum-operate-time sets
    <NonSerialized> Private _libCurveMap As Dictionary(Of Integer, RelayLibCurveDef) ' the relay's own curves
    <NonSerialized> Private _tdScaleCurveMap, _satCurveMap As Dictionary(Of Integer, Double)
    <NonSerialized> Private _rangeSets, _rangeSetsEF As List(Of Dictionary(Of String, RelayValueSet))

    ''' <summary>Is the protection-stage set to the given curve?</summary>
    Public Function RelayCurveAllowed(t As DeviceFamely.EnumRelayType, stage As Integer, earth As Boolean) As Boolean
        If t = DeviceFamely.EnumRelayType.None Then Return True ' OK, but "NOT USED": no calculations
        ' A library curve without a definition is never allowed, even if a curve list names
        ' it.
        If DeviceFamely.IsLibCurve(t) AndAlso RelayLibCurve(t) Is Nothing Then Return False ' the relay has no such own curve
        Dim useEF = earth AndAlso Not String.IsNullOrWhiteSpace(CurvesEF)
        Dim curveText = If(useEF, CurvesEF, Curves)
        ' Without a curve list, every curve is allowed except 12Is-based curves and library
        ' curves.
        If String.IsNullOrWhiteSpace(curveText) Then _
            Return (Not DeviceFamely.IsCurveFrom12Is(t)) AndAlso (Not DeviceFamely.IsLibCurve(t))
        Dim sets = If(useEF, _curveSetsEF, _curveSets)
        If sets Is Nothing Then
            sets = DeviceFamely.ParseRelayCurveLists(curveText)
            If useEF Then
                _curveSetsEF = sets
            Else
                _curveSets = sets
            End If
        End If
        ' Same stage clamping as RelaySettingRange.
        Return sets(Math.Min(Math.Max(stage, 1), sets.Count) - 1).Contains(t)
    End Function

    ''' <summary>The curve on the stage's list. If the protection-stage is not set to the curve t,
    ''' try a variant of t on the list, then DT, then any curve. If all fail, the stage is "NOT USED".</summary>
    ''' <param name="t">protection-curve.</param>
    ''' <param name="stage">protection-stage, 1-based.</param>
    ''' <param name="earth">earth fault?</param>
    Public Function RelayCurveOnList(t As DeviceFamely.EnumRelayType, stage As Integer, earth As Boolean) As DeviceFamely.EnumRelayType
        If RelayCurveAllowed(t, stage, earth) Then Return t ' the setting is on the list
        For Each xt As DeviceFamely.EnumRelayType In [Enum].GetValues(GetType(DeviceFamely.EnumRelayType))
            ' Enum declaration order decides which variant wins.
            If xt <> t AndAlso DeviceIn.RelayBaseCurveType(xt) = t AndAlso RelayCurveAllowed(xt, stage, earth) Then Return xt
        Next ' find variants of t on list
        If RelayCurveAllowed(DeviceFamely.EnumRelayType.DT, stage, earth) Then Return DeviceFamely.EnumRelayType.DT
        ' A DT setting that is not allowed never falls back to another curve.
        If t = DeviceFamely.EnumRelayType.DT Then Return DeviceFamely.EnumRelayType.None
        ' This takes the first allowed curve in enum declaration order.
        For Each xt As DeviceFamely.EnumRelayType In [Enum].GetValues(GetType(DeviceFamely.EnumRelayType)) ' find any curve
            If xt <> DeviceFamely.EnumRelayType.None AndAlso RelayCurveAllowed(xt, stage, earth) Then Return xt
        Next
        Return DeviceFamely.EnumRelayType.None ' a protection-stage is "NOT USED"
    End Function

    ''' <summary>The relay's own curve for the curve code, from the relay's LibCurves.
    ''' Nothing for every other (standard) curve, or when no definition is at hand.</summary>
    Public Function RelayLibCurve(t As DeviceFamely.EnumRelayType) As RelayLibCurveDef
        If Not DeviceFamely.IsLibCurve(t) OrElse String.IsNullOrWhiteSpace(LibCurves) Then Return Nothing
        If _libCurveMap Is Nothing Then _libCurveMap = DeviceFamely.ParseRelayLibCurves(LibCurves)
        Dim def As RelayLibCurveDef = Nothing
        Return If(_libCurveMap.TryGetValue(t, def), def, Nothing)
    End Function

    ' "name a -> b" per element that differs. Numbers are normalized ("0.500" = "0.5");
    ' a missing value reads "none".
    Public Function Differences(now As RelayDetails) As List(Of String)
        Dim diffs As New List(Of String)
        ' Zero or negative reads "none". Invariant culture and up to four decimals apply, so
        ' 1.2500 reads "1.25".
        Dim Num As Func(Of Double, String) = Function(v) If(v > 0, v.ToString("0.####", CultureInfo.InvariantCulture), "none")
        Dim Val As Func(Of String, String) = Function(v) If(String.IsNullOrWhiteSpace(v), "none", v)
        ' Differences under 1e-9 count as equal, so rounding noise is not reported.
        Dim Num1 As Action(Of String, Double, Double) = Sub(name, a, b) If Math.Abs(a - b) > 0.000000001 Then diffs.Add(name & " " & Num(a) & " -> " & Num(b))
        ' Nothing, "" and blanks compare equal after trimming. The comparison is
        ' case-sensitive.
        Dim Str1 As Action(Of String, String, String) = Sub(name, a, b) If (If(a, "")).Trim() <> (If(b, "")).Trim() Then diffs.Add(name & " " & Val(a) & " -> " & Val(b))
        Num1("limit (x the setting)", SatIs, now.SatIs)
        Num1("limit (x In)", SatIn, now.SatIn)
        Num1("limit (x In0)", SatIn0, now.SatIn0)
        Str1("limits per curve", SatCurves, now.SatCurves)
        Num1("minimum operate time (s)", MinOpTime, now.MinOpTime)
        Str1("minimum operate time setting", MinOpRange, now.MinOpRange)
        Num1("inverse curves start (x the setting)", IdmtStart, now.IdmtStart)
        Num1("time dial scale", TDScale, now.TDScale)
        Str1("time dial scale per curve", TDScaleCurves, now.TDScaleCurves)
        Str1("tolerance", Tol, now.Tol)
        Str1("relay's own curves", LibCurves, now.LibCurves)
        Str1("setting ranges", Ranges, now.Ranges)
        Str1("setting ranges (earth fault)", RangesEF, now.RangesEF)
        Str1("curve types", Curves, now.Curves)
        Str1("curve types (earth fault)", CurvesEF, now.CurvesEF)
        Return diffs
    End Function

    Public Function Copy() As RelayDetails
        ' Copies only the data fields. The caches start empty, so the copy parses its own on
        ' first use.
        Return New RelayDetails() With {.Curves = Curves, .CurvesEF = CurvesEF, .TDScale = TDScale,
            .TDScaleCurves = TDScaleCurves, .IdmtStart = IdmtStart, .SatCurves = SatCurves, .Tol = Tol,
            .Ranges = Ranges, .RangesEF = RangesEF, .LibCurves = LibCurves, .SatIs = SatIs, .SatIn = SatIn,
            .SatIn0 = SatIn0, .MinOpTime = MinOpTime, .MinOpRange = MinOpRange}
    End Function
End Class
