' Builds a protective device from its XML element and derives the curves and current settings that
' later calculations use. The constructor fills the breaking-capacity, time-current, earth-fault,
' let-through and current-limiting point lists in document order, then hands the finished device
' to the binder to attach its available settings. Later methods only read those lists:
' getMeanCurve combines the max and min curves once and caches the result; getIr reduces the
' selected settings to one effective current; CreateLTCurve scales the let-through points;
' _lt_curve reshapes a curve segment to an I²t or logarithmic law; getTimeForRelay evaluates
' inverse-time relay formulas.
Option Strict On
Option Explicit On
Imports System.Xml.Linq


Partial Public Class DeviceIn
    ''' <summary>
    ''' The -1 values mean no point at that voltage was read; the constructor overwrites these eight
    ''' fields only for points whose V attribute is exactly 240 or 415.
    ''' </summary>
    Private _Icu240 As Double = -1
    Private _Ics240 As Double = -1
    Private _Icu415 As Double = -1
    Private _Ics415 As Double = -1
    Private _Icu240DC As Double = -1
    Private _Ics240DC As Double = -1
    Private _Icu415DC As Double = -1
    Private _Ics415DC As Double = -1
    ''' <summary>
    ''' Holds every BCs child in document order, including voltages other than 240 and 415; the DC
    ''' list below does the same for DCBCs.
    ''' </summary>
    Private _BreakingCapacityPoints As New List(Of BreakingCapacityPoint)
    Private _BreakingCapacityPointsDC As New List(Of BreakingCapacityPoint)
    Private _TrUseLabelsFromOneToFinalValue As Boolean = False
    Private _TrippingFactorMax As Double = 1
    Private _TrippingFactorMin As Double = 1
    ''' <summary>
    ''' Filled from the LTEnergy element; CreateLTCurve reads these points and scales them.
    ''' </summary>
    Private _LetThroughPoints As New List(Of CurvePoint)
    Private _CurrentLimitingPoints As New List(Of CurvePoint)
    ''' <summary>
    ''' Filled from CurveMax and CurveMin in document order with no sorting; getMeanCurve combines
    ''' the two.
    ''' </summary>
    Private _CurveMaxPoints As New List(Of CurvePoint)
    Private _CurveMinPoints As New List(Of CurvePoint)
    ''' <summary>
    ''' Built lazily and published once: the first list stored wins, and later calls return it
    ''' without recomputing, even when it is empty. The result is never Nothing; it is empty for
    ''' fuses or when either curve has fewer than two points.
    ''' </summary>
    Public Function getMeanCurve() As List(Of CurvePoint)
        Dim cached As List(Of CurvePoint) = System.Threading.Volatile.Read(_MeanCurve)
        If cached IsNot Nothing Then
            Return cached
        End If
        Dim minPoints As List(Of CurvePoint) = _CurveMinPoints
        Dim mean As List(Of CurvePoint) = Nothing
        If DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse AndAlso minPoints IsNot Nothing AndAlso minPoints.Count > 1 AndAlso _CurveMaxPoints.Count > 1 Then
            mean = TimeAmparesCurve.buildMeanCurve(_CurveMaxPoints, minPoints)
        End If
        If mean Is Nothing Then
            mean = New List(Of CurvePoint)
        End If
        ' Stores this thread's list only if the cache is still Nothing; if another thread stored
        ' first, this list is dropped and the read below returns the stored one, so every caller
        ' gets the same instance.
        System.Threading.Interlocked.CompareExchange(Of List(Of CurvePoint))(_MeanCurve, mean, Nothing)
        Return System.Threading.Volatile.Read(_MeanCurve)
    End Function
    Private _CurveRCDMaxPoints As New List(Of CurvePoint)
    ReadOnly Property CurveRCDMaxPoints As List(Of CurvePoint)
        Get
            Return _CurveRCDMaxPoints
        End Get
    End Property
    Private _CurveRCDMinPoints As New List(Of CurvePoint)
    ReadOnly Property CurveRCDMinPoints As List(Of CurvePoint)
        Get
            Return _CurveRCDMinPoints
        End Get
    End Property

    Private _maxFuseCurveFixed As Boolean = False

    ''' <summary>
    ''' Resolved from the key on first read; resetFamelyParent clears it so the next read looks the
    ''' family up again.
    ''' </summary>
    Public ReadOnly Property DeviceFamelyParent As DeviceFamely
        Get
            If _DeviceFamelyParent Is Nothing Then
                _DeviceFamelyParent = getDeviceFamely(_DeviceFamelyKey, False)
            End If
            Return Me._DeviceFamelyParent
        End Get
    End Property
    Public Sub resetFamelyParent()
        _DeviceFamelyParent = Nothing
    End Sub

    ReadOnly Property DeviceFamelyKey As String
        Get
            Return Me._DeviceFamelyKey
        End Get
    End Property
    ''' <summary>
    ''' The description comes from the grandparent's Name attribute, so x must sit at least two
    ''' levels deep under an element that has Name, or this throws.
    ''' </summary>
    Public Sub New(x As XElement, Optional ByVal df As DeviceFamely = Nothing)
        If df IsNot Nothing Then
            _DeviceFamelyKey = df.Key
        End If
        _DeviceFamelyParent = df
        Me._Description = x.Parent.Parent.Attribute("Name").Value
        Dim xre As New DeviceInXBinder(x)
        ' TryParse writes the parsed value straight into version; when no family was passed or the
        ' text is not an integer, version is set to 0.
        If _DeviceFamelyParent IsNot Nothing AndAlso Integer.TryParse(CStr(_DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Version), Me.version) Then
            version = version
        Else
            version = 0
        End If
        Me._Rating = xre.Rating
        Me._Id = xre.Id
        Me._Afd = xre.Afd
        Me._MotorR = xre.MotorR
        Me._BiDir = xre.BiDir
        Me._EVRCD = xre.EVRCD
        Me._P5 = xre.P5
        Me._P3 = xre.P3
        Me._Reflex = xre.Reflex
        Me._MLogic = xre.MLogic

        ' Each child needs V, Icu and Ics attributes; a missing one throws, and CDbl parses with
        ' the current culture. When several children share a voltage, the last one sets the
        ' Icu/Ics fields, while all of them stay in the list.
        If x.Element("BCs") IsNot Nothing Then
            Dim xelBs As XElement = x.Element("BCs")
            For Each y In xelBs.Elements
                Dim bc As New BreakingCapacityPoint(CDbl(y.Attribute("V").Value), CDbl(y.Attribute("Icu").Value), CDbl(y.Attribute("Ics").Value))
                Me._BreakingCapacityPoints.Add(bc)
                If bc.Volts = 240 Then
                    Me._Icu240 = bc.Icu
                    Me._Ics240 = bc.Ics
                ElseIf bc.Volts = 415 Then
                    Me._Icu415 = bc.Icu
                    Me._Ics415 = bc.Ics
                End If

            Next
        End If
        ' Same parsing as above, but stored in the DC list and DC fields.
        If x.Element("DCBCs") IsNot Nothing Then
            Dim xelBs As XElement = x.Element("DCBCs")
            For Each y In xelBs.Elements
                Dim bc As New BreakingCapacityPoint(CDbl(y.Attribute("V").Value), CDbl(y.Attribute("Icu").Value), CDbl(y.Attribute("Ics").Value))
                Me._BreakingCapacityPointsDC.Add(bc)
                If bc.Volts = 240 Then
                    Me._Icu240DC = bc.Icu
                    Me._Ics240DC = bc.Ics
                ElseIf bc.Volts = 415 Then
                    Me._Icu415DC = bc.Icu
                    Me._Ics415DC = bc.Ics
                End If
            Next
        End If

        ' Curve points keep file order; nothing here sorts them or removes duplicates.
        If x.Element("CurveMax") IsNot Nothing Then
            Dim xelcurve As XElement = x.Element("CurveMax")
            For Each y In xelcurve.Elements
                Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                Me._CurveMaxPoints.Add(p)
            Next
        End If
        If x.Element("CurveMin") IsNot Nothing Then
            Dim xelcurve As XElement = x.Element("CurveMin")
            For Each y In xelcurve.Elements
                Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                Me._CurveMinPoints.Add(p)
            Next
        End If
        'curve rcd
        If df IsNot Nothing Then
            ' Earth-fault curves come from the family element through the binder, not from x, and
            ' only when df was passed, so a device built without a family keeps both RCD lists
            ' empty.
            If xre.DeviceFamelyXBinder.x.Element("EarthCurveMax") IsNot Nothing Then
                Dim xelcurve As XElement = xre.DeviceFamelyXBinder.x.Element("EarthCurveMax")
                For Each y In xelcurve.Elements
                    Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                    Me._CurveRCDMaxPoints.Add(p)
                Next
            End If
            If xre.DeviceFamelyXBinder.x.Element("EarthCurveMin") IsNot Nothing Then
                Dim xelcurve As XElement = xre.DeviceFamelyXBinder.x.Element("EarthCurveMin")
                For Each y In xelcurve.Elements
                    Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                    Me._CurveRCDMinPoints.Add(p)
                Next
            End If
        End If

        If x.Element("LTEnergy") IsNot Nothing Then
            Dim xelcurve As XElement = x.Element("LTEnergy")
            For Each y In xelcurve.Elements
                Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                Me._LetThroughPoints.Add(p)
            Next
        End If
        If x.Element("CLimit") IsNot Nothing Then
            Dim xelcurve As XElement = x.Element("CLimit")
            For Each y In xelcurve.Elements
                Dim p As New CurvePoint(CDbl(y.Attribute("x").Value), CDbl(y.Attribute("y").Value))
                Me._CurrentLimitingPoints.Add(p)
            Next
        End If
        ' Runs last, so the binder sees a device whose curves are already loaded.
        xre.setAvailableSettings(Me)
    End Sub
    ''' <summary>
    ''' Assigning through the setter marks each non-null container as belonging to this device.
    ''' </summary>
    Public Property Settings As List(Of DeviceSettingContainer)
        Get
            Return Me._Settings
        End Get
        Set(value As List(Of DeviceSettingContainer))
            Me._Settings = value
            _mark_own_settings()
        End Set
    End Property
    Private Sub _mark_own_settings()
        If Me._Settings IsNot Nothing Then
            For Each d As DeviceSettingContainer In Me._Settings
                If d IsNot Nothing Then
                    d._of_device = True
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Repeats the marking after deserialization, so a restored instance has the same flags as one
    ''' whose Settings were assigned through the setter.
    ''' </summary>
    <System.Runtime.Serialization.OnDeserialized()>
    Private Sub _on_deserialized(context As System.Runtime.Serialization.StreamingContext)
        _mark_own_settings()
    End Sub
    ''' <summary>
    ''' Starts from Rating and returns it unchanged when the device has no settings or the list is
    ''' Nothing. Relays take the relay branch; other devices fold every container into a capped
    ''' current and a product of multipliers.
    ''' </summary>
    Function getIr(ByVal DeviceSettings As List(Of DeviceSettingContainer), Optional ByVal RelayEF As Boolean = False, Optional ByVal ForRelayDiscrimination As Boolean = False) As Double

        Dim NewIr As Double = Me.Rating

        Dim Setting As DeviceSetting

        If Me.HasSettings = False Then
            Return NewIr
        End If
        If DeviceSettings Is Nothing Then
            Return NewIr
        End If

        If Me.DeviceFamelyType = DeviceType.EnumDeviceInType.Relay Then
            ' Digital relay with two relay settings: RelayRating of the first times Ir of the
            ' second, rounded to a whole number, e.g. 400 × 0.75 = 300.
            If Me.DeviceFamelyParent.DigitalRelay AndAlso DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 1 AndAlso TypeOf DeviceSettings(0).Selected Is DeviceSettingRelay AndAlso TypeOf DeviceSettings(1).Selected Is DeviceSettingRelay Then
                Dim sett1 As DeviceSettingRelay = DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay)
                Dim sett2 As DeviceSettingRelay = DirectCast(DeviceSettings(1).Selected, DeviceSettingRelay)
                Return Math.Round(sett1.RelayRating * sett2.Ir)
            Else
                ' IrPickUp stays 1 unless ForRelayDiscrimination is set; then the pickup factor is
                ' applied twice. With Rating 1, Ir 0.8 and IrPickUp 1.2 the result is 0.96
                ' normally and 1.152 for discrimination. When Rating is not 1, the Ir factor is
                ' skipped, so Rating 100 gives 120.
                Dim IrPickUp = 1.0
                If DeviceSettings IsNot Nothing AndAlso DeviceSettings.Count > 0 AndAlso DeviceSettings(0) IsNot Nothing AndAlso TypeOf DeviceSettings(0).Selected Is DeviceSettingRelay Then
                    If ForRelayDiscrimination Then
                        If RelayEF Then
                            IrPickUp = DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).IrPickUpEF
                        Else
                            IrPickUp = DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).IrPickUp
                        End If
                    End If
                    If RelayEF Then
                        Return NewIr * If(Me.Rating = 1, DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).IrEF, 1) * DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).IrPickUpEF * IrPickUp
                    Else
                        Return NewIr * If(Me.Rating = 1, DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).Ir, 1) * DirectCast(DeviceSettings(0).Selected, DeviceSettingRelay).IrPickUp * IrPickUp
                    End If
                Else
                    ' IrPickUp is changed only inside the branch above, so this always returns
                    ' Rating.
                    Return NewIr * 1 * IrPickUp
                End If

            End If
        Else
            ' Order matters: an OverwriteIr entry replaces whatever earlier entries capped, and
            ' later caps still apply. Multipliers accumulate wherever they appear. Example: Rating
            ' 100, an LC value of 80 and an LC multiplier of 0.9 give min(100, 80) × 0.9 = 72,
            ' rounded to two decimals.
            Dim mul As Double = 1.0
            For Each ds In DeviceSettings
                If ds.OverwriteIr Then
                    NewIr = ds.OverwriteIrValue
                Else
                    Setting = ds.Selected
                    If Setting.SettingType = DeviceSetting.SettingTypes.LC Then
                        If Setting.SettingValueType = DeviceSetting.SettingValueTypes.Value Then
                            If NewIr > Setting.GetValue(-1) Then
                                NewIr = Setting.GetValue(-1)
                            End If
                        Else
                            mul *= Setting.GetValue(-1)
                        End If
                    ElseIf Setting.SettingType = DeviceSetting.SettingTypes.Iu Then
                        If NewIr > Setting.GetValue(-1) Then
                            NewIr = Setting.GetValue(-1)
                        End If
                    End If
                End If

            Next
            Return Math.Round(NewIr * mul, 2)
        End If
    End Function


    ''' <summary>
    ''' Gives y at x1 on the line with slope s through (x2, y2); s = -2, x1 = 2, x2 = 1, y2 = 3
    ''' gives 5. GetX1FromSlobe is the inverse and divides by s, so s = 0 gives an infinite or NaN
    ''' result.
    ''' </summary>
    Public Shared Function GetY1FromSlobe(ByVal s As Double, ByVal x1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Return y2 - s * (x2 - x1)
    End Function
    Public Shared Function GetX1FromSlobe(ByVal s As Double, ByVal y1 As Double, ByVal y2 As Double, ByVal x2 As Double) As Double
        Return x2 - (y2 - y1) / s
    End Function

    Public Function HasLongTimeCurveByTripUnit() As Boolean
        Return MLogic = DeviceType.MlogicType.TERASAKI OrElse MLogic = DeviceType.MlogicType.GE_PremEonS OrElse MLogic = DeviceType.MlogicType.ML2 OrElse MLogic = DeviceType.MlogicType.ML5_6_7
    End Function

    ''' <summary>
    ''' AndAlso binds tighter than OrElse, so this is (trip-unit logic with a non-empty list whose
    ''' first entry does not use the trip-unit curve) OrElse SettingsBeforeLTLaws. The second call
    ''' runs whenever the first group is false, including when settings is Nothing.
    ''' </summary>
    Public Function KeepsI2tLongTime(ByVal settings As List(Of DeviceSettingContainer)) As Boolean
        Return HasLongTimeCurveByTripUnit() AndAlso settings IsNot Nothing AndAlso settings.Count > 0 AndAlso Not settings(0).LTCurveByTripUnit OrElse SettingsBeforeLTLaws(settings)
    End Function

    ''' <summary>
    ''' Reshapes the segment that starts at start in the parallel amperes/times lists, changing both
    ''' in place. It returns 8 when it inserts eight law points and 0 when it leaves the lists
    ''' unchanged. lnLaw forces c to 1.
    ''' </summary>
    Private Shared Function _lt_curve(ByVal amperes As List(Of Double), ByVal times As List(Of Double), ByVal start As Integer, ByVal slope As Double,
                               ByVal Tr As Double, ByVal m As Double, ByVal xPerAmp As Double, ByVal lnLaw As Boolean,
                               Optional ByVal c As Double = 1) As Integer
        If lnLaw Then
            c = 1
        End If
        ' m² must exceed c so that m² - c is positive and the logarithm's argument is above 1.
        If start < 0 OrElse start + 1 >= amperes.Count OrElse Tr <= 0 OrElse m * m <= c OrElse c <= 0 OrElse xPerAmp <= 0 Then
            Return 0
        End If

        Dim ptAmp_start As Double = amperes(start)
        Dim ptSec_start As Double = times(start)
        Dim ptAmp_start_2 As Double = amperes(start + 1)
        Dim ptSec_start_2 As Double = times(start + 1)
        ' The segment must run to higher current and lower, positive time.
        If ptAmp_start_2 <= ptAmp_start OrElse ptSec_start_2 >= ptSec_start OrElse ptSec_start_2 <= 0 Then
            Return 0
        End If
        ' Accepts only a segment whose log-log slope matches slope within 0.02 decades. Example:
        ' slope -2 from (100 A, 100 s) predicts log10 t = 2 - 2 × 0.301 = 1.398 at 200 A, which is
        ' log10 25, so (200 A, 25 s) passes.
        Dim y1 = GetY1FromSlobe(slope, Math.Log10(ptAmp_start_2), Math.Log10(ptAmp_start), Math.Log10(ptSec_start))
        If Math.Abs(Math.Log10(ptSec_start_2) - y1) > 0.02 Then
            'not a relay curve
            Return 0
        End If

        ' tScale is chosen so the law gives Tr at m × xPerAmp. For I²t with Tr 10, m 6 and c 1,
        ' tScale = 10 × 35 = 350, and k2 = 36 gives 350 / 35 = 10 s.
        Dim tScale As Double
        If lnLaw Then
            tScale = Tr / Math.Log(m * m / (m * m - 1))
        Else
            tScale = Tr * (m * m - c)
        End If

        ' The time is infinite at or below sqrt(c) × xPerAmp, where the law never trips; getAmper
        ' below inverts this function.
        Dim getTime = Function(i As Double) As Double
                          Dim k2 As Double = (i / xPerAmp) * (i / xPerAmp)
                          If k2 <= c Then
                              Return Double.PositiveInfinity
                          End If
                          If lnLaw Then
                              Return tScale * Math.Log(k2 / (k2 - 1))
                          End If
                          Return tScale / (k2 - c)
                      End Function

        Dim getAmper = Function(t As Double) As Double
                           If lnLaw Then
                               Dim ex As Double = Math.Exp(t / tScale)
                               Return xPerAmp * Math.Sqrt(ex / (ex - 1))
                           End If
                           Return xPerAmp * Math.Sqrt(tScale / t + c)
                       End Function

        ' Skips points that repeat start+1 within a relative 1e-6 to reach the next distinct
        ' point.
        Dim ptEnd As Integer = start + 2
        While ptEnd < amperes.Count AndAlso (Math.Abs(amperes(ptEnd) - ptAmp_start_2) <= ptAmp_start_2 * 0.000001) AndAlso (Math.Abs(times(ptEnd) - ptSec_start_2) <= ptSec_start_2 * 0.000001) ' from start +2 until solve the X gap
            ptEnd += 1
        End While
        ' minAmpLimit holds a time floor and minTimeLimit a current, both taken from start+1.
        Dim minAmpLimit = ptSec_start_2
        Dim minTimeLimit = ptAmp_start_2

        ' A next point at the same current and lower time lowers the time floor to its time. One
        ' at the same time and higher current extends the current to it. Any other shape removes
        ' the floor. When the list ends, the start+1 values stay.
        If ptEnd <> amperes.Count Then
            If Math.Abs(amperes(ptEnd) - ptAmp_start_2) <= ptAmp_start_2 * 0.000001 AndAlso times(ptEnd) < ptSec_start_2 Then
                'vertical edge:
                minAmpLimit = times(ptEnd)  'time of point ptEnd
            ElseIf Math.Abs(times(ptEnd) - ptSec_start_2) <= ptSec_start_2 * 0.000001 AndAlso amperes(ptEnd) > ptAmp_start_2 Then
                'oritzontal edge:
                minTimeLimit = amperes(ptEnd)  'amper of point ptEnd
            Else
                minAmpLimit = 0
            End If
        End If

        ' The law segment ends at ampTop; if its law time falls below the floor, the end is
        ' clamped to the floor and the current is recomputed from it.
        Dim ampTop As Double = minTimeLimit
        Dim TimeBase As Double = getTime(ampTop)

        If TimeBase < minAmpLimit Then
            TimeBase = minAmpLimit
            ampTop = getAmper(minAmpLimit)
        End If

        ' The top of the segment is limited to LawTop, and its current moves to where the law
        ' reaches LawTop.
        Dim TimeTop = getTime(ptAmp_start)
        If TimeTop > LawTop Then
            TimeTop = LawTop
            ptAmp_start = getAmper(LawTop)
        End If

        ' Gives up when clamping leaves no falling segment.
        If ampTop <= ptAmp_start OrElse TimeBase >= TimeTop Then
            Return 0
        End If

        ' The start point takes the law values, and start+1 up to ptEnd-1 collapse onto the end
        ' point. The eight inserts then shift every later index by 8, which callers must allow
        ' for.
        amperes(start) = ptAmp_start
        times(start) = TimeTop
        Dim end_index = ptEnd - 1
        For idx As Integer = start + 1 To end_index
            amperes(idx) = ampTop
            times(idx) = TimeBase
        Next
        'add
        Dim G4 As Double = If(lnLaw, 1.0, 1.5)
        Dim PartSlobe = Math.Log(TimeBase / TimeTop)
        For x = 1 To 8
            Dim pow4 = Math.Pow(x / 9, G4)
            Dim val = TimeTop * Math.Exp(PartSlobe * pow4)
            amperes.Insert(start + x, getAmper(val))
            times.Insert(start + x, val)
        Next
        Return 8
    End Function
#Region "Lt curve"
    ''' <summary>
    ''' CreateCurve is called with the same inputs; its result only gates the output here and, for
    ''' fuses, supplies the current span. A Nothing result yields an empty list.
    ''' </summary>
    Public Function CreateLTCurve(ByVal DeviceSettings As List(Of DeviceSettingContainer), ByVal dc As Double, ByVal parallelProtection As Double, ByVal Min As Boolean, ByVal Voltage_step As Double) As List(Of CurvePoint)
        If parallelProtection <= 0 Then
            parallelProtection = 1
        End If
        Dim Curve As New List(Of CurvePoint)
        Dim min_Curve As List(Of CurvePoint) = Me.CreateCurve(DeviceSettings, False, dc, parallelProtection, Min, Voltage_step, False, Nothing, False)
        If (min_Curve Is Nothing) Then
            Return Curve
        End If
        If DeviceFamelyType <> DeviceType.EnumDeviceInType.Fuse Then
            ' The minimum curve halves both coordinates of every let-through point.
            If Min Then
                For Each x In Me.LetThroughPoints
                    Curve.Add(New CurvePoint(x.x * 0.5, x.y * 0.5))
                Next
            Else
                ' Current scales by dc × Voltage_step and energy by its square. dc 2 and step 1.1
                ' give 2.2, so (10, 100) becomes (22, 484). A dc of 1 or below with step exactly 1
                ' takes the unscaled branch.
                If dc > 1 OrElse Voltage_step <> 1 Then
                    If dc <= 0 Then
                        dc = 1.0
                    End If
                    If Voltage_step <= 0 Then
                        Voltage_step = 1.0
                    End If
                    Dim mul1 = dc * Voltage_step
                    For Each x In Me.LetThroughPoints
                        Curve.Add(New CurvePoint(x.x * mul1, x.y * mul1 * mul1))
                    Next
                Else
                    Curve.AddRange(Me.LetThroughPoints.ToArray)
                End If

            End If
        Else
            ' A fuse gets a vertical edge at the larger of the min curve's first and last x, times
            ' the step. Its two y values are the first let-through point's x and y, each scaled by
            ' the step squared.
            If Me.LetThroughPoints IsNot Nothing AndAlso Me.LetThroughPoints.Count > 0 Then
                Dim amp_to = If(min_Curve(0).x > min_Curve(min_Curve.Count - 1).x, min_Curve(0).x, min_Curve(min_Curve.Count - 1).x)
                If Voltage_step <= 0 Then
                    Voltage_step = 1
                End If
                amp_to *= Voltage_step
                Curve.Add(New CurvePoint(amp_to, Me.LetThroughPoints(0).x * Voltage_step * Voltage_step))
                Curve.Add(New CurvePoint(amp_to, Me.LetThroughPoints(0).y * Voltage_step * Voltage_step))
                ' Icu is in kA, so ×1000 gives amperes; 415 V is preferred. When neither is set,
                ' -1000 never exceeds amp_to, so no extension is added.
                Dim x = If(Me.Icu415 > 0, Me.Icu415, Me.Icu240) * 1000
                If Not Me.IsHV AndAlso x > amp_to Then
                    ' Extends the lower-energy end horizontally to the breaking capacity. Edge
                    ' (500, 2000)-(500, 8000) with Icu415 50 inserts (50000, 2000) at the front.
                    If Curve(0).y > Curve(1).y Then
                        Curve.Add(New CurvePoint(x, Curve(1).y))
                    Else
                        Curve.Insert(0, New CurvePoint(x, Curve(0).y))
                    End If
                End If
            End If
        End If
        Return Curve
    End Function

    ''' <summary>
    ''' Returns Nothing, not an empty list, when Settings is Nothing or nothing matches.
    ''' </summary>
    Function GetSettings(ByVal s As DeviceSetting.SettingTypes) As List(Of DeviceSettingContainer)
        If Me.Settings IsNot Nothing Then
            Dim list As List(Of DeviceSettingContainer) = Nothing
            For Each d In Me.Settings
                If d.Selected.SettingType = s Then
                    If list Is Nothing Then
                        list = New List(Of DeviceSettingContainer)
                    End If
                    list.Add(d)
                End If
            Next
            If list IsNot Nothing AndAlso list.Count > 0 Then
                Return list
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Evaluates t = TMS × A / (M^p - 1) for the selected inverse-time type. It returns LawTop at
    ''' or below pickup and returns TMS itself for DT and INST. A type that matches no branch
    ''' reaches the end of the function, which returns 0.
    ''' </summary>
    Public Function getTimeForRelay(ByVal Ir_step As Double, ByVal settings As List(Of DeviceSettingContainer), ByVal Earth As Boolean, Optional ByVal DigitalType As Int32 = -1, Optional ByVal Digital_Tms As Double = -1) As Double

        Dim tms = 0.0

        Dim DeviceType = Me.DeviceFamelyParent.RelayType
        ' For a family that is not IDMT but has a digital type, the given TMS is first divided by
        ' a constant for that curve type. STD with TMS 0.1 at M = 2 gives 0.0337 × 0.14 / 0.01396
        ' ≈ 0.338 s.
        If Not Me.DeviceFamelyParent.DigitalRelayIDMT AndAlso DigitalType >= 0 Then
            DeviceType = CType(DigitalType, DeviceFamely.EnumRelayType)
            Dim k As Double
            tms = Digital_Tms
            If DeviceType = DeviceFamely.EnumRelayType.STD Then
                If 1 < Math.Pow(Ir_step, 0.02) Then
                    k = tms / 2.97
                    Return (k * 0.14) / (Math.Pow(Ir_step, 0.02) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.VI Then
                If 1 < Math.Pow(Ir_step, 1.0) Then
                    k = tms / 1.5
                    Return (k * 13.5) / (Math.Pow(Ir_step, 1.0) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.EI Then
                If 1 < Math.Pow(Ir_step, 2.0) Then
                    k = tms / 0.808
                    Return (k * 80.0) / (Math.Pow(Ir_step, 2) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.LTI Then
                If 1 < Math.Pow(Ir_step, 1.0) Then
                    k = tms / 13.33
                    Return (k * 120.0) / (Math.Pow(Ir_step, 1.0) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.UI Then
                If 1 < Math.Pow(Ir_step, 2.5) Then
                    k = tms / 1.0
                    Return (k * 315.2) / (Math.Pow(Ir_step, 2.5) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.DT Then
                Return Digital_Tms
            ElseIf DeviceType = DeviceFamely.EnumRelayType.INST Then
                Return Digital_Tms
            ElseIf DeviceType = DeviceFamely.EnumRelayType.STI Then
                If 1 < Math.Pow(Ir_step, 0.04) Then
                    k = tms / 0.518
                    Return (k * 0.05) / (Math.Pow(Ir_step, 0.04) - 1)
                Else
                    Return LawTop
                End If
            End If
        Else
            ' Otherwise a given digital type overrides the family relay type and TMS; without one,
            ' TMS comes from the first setting. STD with TMS 0.1 at M = 2 gives 0.014 / 0.01396 ≈
            ' 1.003 s.
            If DigitalType >= 0 Then
                DeviceType = CType(DigitalType, DeviceFamely.EnumRelayType)
                tms = Digital_Tms

            Else

                tms = getRelayTMS(settings, Earth)
            End If
            If DeviceType = DeviceFamely.EnumRelayType.STD Then
                If 1 < Math.Pow(Ir_step, 0.02) Then
                    Return (tms * 0.14) / (Math.Pow(Ir_step, 0.02) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.VI Then
                If 1 < Ir_step Then
                    Return (tms * 13.5) / (Ir_step - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.EI Then
                If 1 < Math.Pow(Ir_step, 2.0) Then
                    Return (tms * 80.0) / (Math.Pow(Ir_step, 2) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.LTI Then
                If 1 < Ir_step Then
                    Return (tms * 120.0) / (Ir_step - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.UI Then
                If 1 < Math.Pow(Ir_step, 2.5) Then
                    Return (tms * 315.2) / (Math.Pow(Ir_step, 2.5) - 1)
                Else
                    Return LawTop
                End If
            ElseIf DeviceType = DeviceFamely.EnumRelayType.DT Then
                Return tms
            ElseIf DeviceType = DeviceFamely.EnumRelayType.INST Then
                Return tms
            ElseIf DeviceType = DeviceFamely.EnumRelayType.STI Then
                If 1 < Math.Pow(Ir_step, 0.04) Then
                    Return (tms * 0.05) / (Math.Pow(Ir_step, 0.04) - 1)
                Else
                    Return LawTop
                End If
            End If
        End If
    End Function
    ''' <summary>
    ''' Takes the earth-fault or phase TMS from a relay setting in the first container, and falls
    ''' back to 1 in every other case.
    ''' </summary>
    Public Function getRelayTMS(ByVal settings As List(Of DeviceSettingContainer), ByVal Earth As Boolean) As Double
        If settings IsNot Nothing AndAlso settings.Count > 0 AndAlso settings(0) IsNot Nothing AndAlso TypeOf (settings(0).Selected) Is DeviceSettingRelay Then
            Dim relay = CType(settings(0).Selected, DeviceSettingRelay)
            If Earth Then
                Return relay.TMSEF
            Else
                Return relay.TMS
            End If
        End If
        Return 1
    End Function
#End Region


End Class
