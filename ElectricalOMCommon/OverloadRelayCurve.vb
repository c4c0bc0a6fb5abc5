Imports System.Configuration
Imports System.ComponentModel
Imports ElectricalOMCommon.GlobalData
''' <summary>
''' Thermal overload relay trip curve, drawn on the selectivity chart as a band:
''' its fastest and its slowest curve.
''' IEC 60947-4-1 gives the trip class by the tripping time at 7.2 Ir, from cold:
''' Class 10A 2-10 s, Class 10 4-10 s, Class 20 6-20 s, Class 30 9-30 s.
''' It must not trip within 2 h at 1.05 Ir, and must trip within 2 h at 1.2 Ir.
''' </summary>
Public Class OverloadRelayCurve
    ''' <summary>Tolerance on the class time limits.</summary>
    Public Const ClassLimitTolerance As Double = 0.05
    ''' <summary>Current multiple at which the class time is given (IEC 60947-4-1).</summary>
    Public Const ClassCurrentMultiple As Double = 7.2
    ''' <summary>Current multiple below which no tripping may occur within 2 h.</summary>
    Public Const NoTripMultiple As Double = 1.05
    ''' <summary>Current multiple above which tripping must occur within 2 h.</summary>
    Public Const TripMultiple As Double = 1.2
    ''' <summary>Current multiple at which the band ends; above it the motor's protective device takes over.</summary>
    Public Const LastMultiple As Double = 20.0
    ''' <summary>
    ''' ThermalPoints divides by PointsPerCurve − 1, so this must stay at least 2.
    ''' </summary>
    Public Const PointsPerCurve As Integer = 12
    ''' <summary>Color of the overload band on the chart.</summary>
    Public Shared ReadOnly BandColor As Drawing.Color = Drawing.Color.DarkSlateBlue

    ''' <summary>Protection class of an overload relay.</summary>
    Public Enum EnumOverloadClass As Integer
        ''' <summary>
        ''' The values 0 to 4 are also the positions of the texts in ClassTexts.
        ''' </summary>
        <Description("N/A")> NA = 0
        <Description("Class 10A")> Class10A = 1          '2-10 s @ 7.2 Ir
        <Description("Class 10")> Class10 = 2           '4-10 s @ 7.2 Ir
        <Description("Class 20")> Class20 = 3        '6-20 s @ 7.2 Ir
        <Description("Class 30")> Class30 = 4            '9-30 s @ 7.2 Ir
        NoClass = NA
    End Enum

    ''' <summary>
    ''' The overload relay of the device library with this id; Nothing when the id is
    ''' empty or unknown, or the device is not an overload relay.
    ''' </summary>
    Public Shared Function RelayDevice(relayId As String) As DeviceIn
        If String.IsNullOrEmpty(relayId) Then Return Nothing
        ' An id found in none of the three device dictionaries is refused before getDeviceIn
        ' is called.
        If Not GlobalData.DeviceIns.ContainsKey(relayId) AndAlso
           Not GlobalData.CustomDeviceIns.ContainsKey(relayId) AndAlso
           Not GlobalData.DeviceFamilyDic.ContainsKey(relayId) Then Return Nothing
        ' Any exception from the lookup gives Nothing, the same as an unknown id.
        Try
            Dim dev As DeviceIn = ProjectData.getDeviceIn(relayId, False)
            ' A device of any other type is refused even when it is found.
            If dev IsNot Nothing AndAlso dev.DeviceFamelyType = DeviceType.EnumDeviceInType.OverloadRelay Then
                Return dev
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>The setting range of an overload relay: Rating times the smallest and the largest positive LC setting value;
    ''' Rating alone when it has none.</summary>
    Public Shared Sub RelayRange(relay As DeviceIn, ByRef irMin As Double, ByRef irMax As Double)
        irMin = relay.Rating
        irMax = relay.Rating
        If relay.Settings Is Nothing Then Return
        For Each cont_ As DeviceIn.DeviceSettingContainer In relay.Settings
            For Each st In cont_.Settings
                If st.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC AndAlso st.SettingValues.Any(
                   Function(v) v > 0) Then
                    ' LC values are multiples of Rating, and only the first LC setting with a
                    ' positive value counts. Example: Rating 10 A with values 0.6 to 1 gives 6
                    ' to 10 A.
                    irMin = st.SettingValues.Where(Function(v) v > 0).Min * relay.Rating
                    irMax = st.SettingValues.Where(Function(v) v > 0).Max * relay.Rating
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>Whether an O/L setting falls within the relay's range.</summary>
    Public Shared Function InRange(relay As DeviceIn, setting As Double) As Boolean
        Dim irMin As Double, irMax As Double
        RelayRange(relay, irMin, irMax)
        ' There is a 0.1 % margin on each side: a 6-10 A relay accepts 5.994 to 10.01 A.
        Return setting >= irMin * 0.999 AndAlso setting <= irMax * 1.001
    End Function

    ''' <summary>The relay as shown on the overload warning: manufacturer, family, range and unit;
    ''' a fixed-range relay shows a single setting.</summary>
    Public Shared Function RelayText(relay As DeviceIn) As String
        If relay Is Nothing Then Return ""
        Dim irMin As Double, irMax As Double
        RelayRange(relay, irMin, irMax)
        Dim rlf As DeviceFamely = relay.DeviceFamelyParent
        Dim manuf As String = If(rlf Is Nothing OrElse rlf.DeviceType Is Nothing OrElse rlf.DeviceType.DeviceFamelyManufacure Is Nothing, "", rlf.DeviceType.DeviceFamelyManufacure.Name & " ")
        Dim family As String = If(rlf IsNot Nothing, rlf.Name & " ", "")
        ' A fixed-range relay shows, for example, "10 A" and an adjustable one "6-10 A", after
        ' the manufacturer and family names when they are known.
        Return manuf & family & If(irMin < irMax, Math.Round(irMin, 3) & "-", "") & Math.Round(irMax, 3) & " A"
    End Function

    ''' <summary>
    ''' The trip class of an overload relay from its published curve (DeviceIn.CurveMaxPoints):
    ''' its tripping time at 7.2 times its rating, classified per IEC 60947-4-1 with a 5 %
    ''' tolerance. N/A without a curve or outside the classes.
    ''' </summary>
    Public Shared Function RelayClass(relay As DeviceIn) As EnumOverloadClass
        If relay Is Nothing OrElse relay.Rating <= 0 Then Return EnumOverloadClass.NA
        ' The class is read on the slowest published curve at 7.2 times the relay's Rating,
        ' not at an O/L setting.
        Dim tj As Double = TimeAt(relay.CurveMaxPoints, ClassCurrentMultiple * relay.Rating)
        If Double.IsNaN(tj) Then Return EnumOverloadClass.NA
        Dim hi As Double = 1 + ClassLimitTolerance
        ' Order matters here. Class 10 is tested before Class 10A, so a time in (4, 10.5] s is
        ' Class 10 and Class 10A keeps only (2, 4] s. Only the upper limits get the 5 %
        ' tolerance; the lower limits are exact.
        If tj > 4 AndAlso tj <= 10 * hi Then Return EnumOverloadClass.Class10
        If tj > 2 AndAlso tj <= 4 Then Return EnumOverloadClass.Class10A
        ' LastMultiple serves here as the 20 s Class 20 limit: (10.5, 21] s is Class 20 and
        ' (21, 31.5] s is Class 30. A time of 2 s or less, or over 31.5 s, gives N/A.
        If tj > 10 * hi AndAlso tj <= LastMultiple * hi Then Return EnumOverloadClass.Class20
        If tj > LastMultiple * hi AndAlso tj <= 30 * hi Then Return EnumOverloadClass.Class30
        Return EnumOverloadClass.NA
    End Function

    ''' <summary>Time, log-log interpolated, at a current within the points; NaN outside their range.</summary>
    Private Shared Function TimeAt(points As List(Of CurvePoint), current As Double) As Double
        If points Is Nothing OrElse points.Count < 2 Then Return Double.NaN
        ' Points with x or y of zero or less are dropped because their logarithm is undefined.
        ' At equal currents the longer time comes first, so a vertical step is walked
        ' top-down.
        Dim p As List(Of CurvePoint) = points.Where(Function(pc) pc.x > 0 AndAlso pc.y > 0) _
                                             .OrderBy(Function(pc) pc.x).ThenByDescending(Function(pc) pc.y).ToList
        For i As Integer = 0 To p.Count - 2
            Dim a As CurvePoint = p(i), b As CurvePoint = p(i + 1)
            ' The b.x > a.x test skips the zero-width segment of a vertical step, so a current
            ' at such a step gets the longest of its times. A current outside the points gives
            ' NaN, not an extrapolated value.
            If current >= a.x AndAlso current <= b.x AndAlso b.x > a.x Then
                ' Example: a = (10 A, 100 s) and b = (100 A, 1 s) with a current of 31.6 A
                ' give f = 0.5 and 10 s.
                Dim f As Double = (Math.Log(current) - Math.Log(a.x)) / (Math.Log(b.x) - Math.Log(a.x))
                Return Math.Exp(Math.Log(a.y) + f * (Math.Log(b.y) - Math.Log(a.y)))
            End If
        Next
        Return Double.NaN
    End Function

    ''' <summary>
    ''' The curve of an overload device at its O/L setting: the relay's own published curve
    ''' when a library relay is given and has one, else the band of its trip class.
    ''' </summary>
    Public Shared Function Create(Ir As Double, cls As EnumOverloadClass, relayId As String) As TimeAmparesCurve
        Dim relay As DeviceIn = RelayDevice(relayId)
        If relay IsNot Nothing Then
            ' When the relay's published curve is unusable, the class band is drawn instead,
            ' so cls still matters when a relay id is given. cls is ignored when the relay
            ' curve is used.
            Dim fromRelay As TimeAmparesCurve = CreateFromRelay(Ir, relay)
            If fromRelay IsNot Nothing Then Return fromRelay
        End If
        Return Create(Ir, cls)
    End Function

    ''' <summary>
    ''' The curve of an overload relay, rescaled from its published curves to the O/L setting
    ''' (CurveMaxPoints the slowest, CurveMinPoints the fastest; the slowest stands for both
    ''' when the fastest is missing). Nothing when its published curve is insufficient.
    ''' </summary>
    Public Shared Function CreateFromRelay(Ir As Double, relay As DeviceIn) As TimeAmparesCurve
        If relay Is Nothing OrElse Ir <= 0 OrElse relay.Rating <= 0 Then Return Nothing
        ' Both published curves are given at the relay's Rating and are moved to Ir by the
        ' same current factor.
        Dim slowest As List(Of CurvePoint) = Scaled(relay.CurveMaxPoints, Ir / relay.Rating)
        If slowest.Count < 2 Then Return Nothing
        Dim fastest As List(Of CurvePoint) = Scaled(relay.CurveMinPoints, Ir / relay.Rating)
        ' With no usable fastest curve, both sides of the band are the same list, so the band
        ' is a single line.
        If fastest.Count < 2 Then fastest = slowest
        Dim c As New TimeAmparesCurve
        c.Key = Functions.getGUID(False)
        c.HasSettings = False
        c.Earth = False
        c.IsMotor = False
        c.IsRelay = False
        c.Description = "Motor O/L " & If(relay.DeviceFamelyParent IsNot Nothing, relay.DeviceFamelyParent.Name, "") &
         " - Ir: " & Math.Round(Ir, 2) & " A"
        c.MaxCurve = slowest
        c.MinCurve = fastest
        c.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(c.MaxCurve))
        c.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(c.MinCurve))
        For Each pl As MiviTro.Professional.vdFigures.vdPolyline In {c.PolylineMaxCurve, c.PolylineMinCurve}
            pl.PenWidth = 0.2
            pl.PenColor.SystemColor = BandColor
        Next
        Return c
    End Function

    ''' <summary>
    ''' A published curve rescaled by a current factor; the part above the chart top is cut,
    ''' with a point log-log interpolated at the top.
    ''' </summary>
    Private Shared Function Scaled(points As List(Of CurvePoint), factor As Double) As List(Of CurvePoint)
        Dim r As New List(Of CurvePoint)
        If points Is Nothing Then Return r
        Dim low As Double = TimeAmparesCurve.maxY, hold As CurvePoint = Nothing
        ' Points are walked from the longest time down. For a falling trip curve this is also
        ' rising current, which CutPoints expects.
        For Each p As CurvePoint In points.Where(Function(q) q.x > 0 AndAlso q.y > 0).OrderByDescending(Function(q) q.y).ThenBy(Function(q) q.x)
            ' Points above the chart top (TimeAmparesCurve.maxY) are not kept. hold ends up as
            ' the one nearest the top.
            If p.y > low Then
                hold = p
            Else
                ' The edge point is added once, before the first kept point, and only when
                ' that point lies strictly below the top. A point exactly at the top stands
                ' for itself.
                If hold IsNot Nothing AndAlso r.Count = 0 AndAlso p.y < low Then
                    Dim f As Double = (Math.Log(low) - Math.Log(hold.y)) / (Math.Log(p.y) - Math.Log(hold.y))
                    Dim xLow As Double = Math.Exp(Math.Log(hold.x) + f * (Math.Log(p.x) - Math.Log(hold.x)))
                    ' Only currents are scaled; times stay as published. Example: Rating 10 A
                    ' set to Ir 8 A gives a factor of 0.8, so a point at 72 A moves to 57.6 A.
                    r.Add(New CurvePoint(xLow * factor, low))
                End If
                r.Add(New CurvePoint(p.x * factor, p.y))
            End If
        Next
        ' If every point is above the top, or fewer than two are usable, fewer than two points
        ' are returned and CreateFromRelay returns Nothing.
        Return r
    End Function

    ''' <summary>Tripping time, in seconds, of a trip class at 7.2 Ir, from cold.</summary>
    Public Shared Sub ClassTimes(cls As EnumOverloadClass, ByRef tMin As Double, ByRef tMax As Double)
        Select Case cls
            Case EnumOverloadClass.Class10A
                tMin = 2 : tMax = 10
            Case EnumOverloadClass.Class10
                tMin = 4 : tMax = 10
            Case EnumOverloadClass.Class20
                ' LastMultiple (20) also serves as the Class 20 longest time, so changing
                ' LastMultiple changes this limit too.
                tMin = 6 : tMax = LastMultiple
            Case EnumOverloadClass.Class30
                tMin = 9 : tMax = 30
            Case Else
                ' N/A gives 0 s. Create returns before such times can reach ThermalPoints.
                tMin = 0 : tMax = 0
        End Select
    End Sub

    Public Shared Function ClassText(cls As EnumOverloadClass, Optional en As Boolean = True) As String
        ' N/A has no English or Greek prefix.
        If cls = EnumOverloadClass.NA Then Return "N/A"
        Return (If(en, "Class ", "Κλάση ")) & ClassName(cls)
    End Function

    ''' <summary>The Class number or letter, without a prefix.</summary>
    Private Shared Function ClassName(cls As EnumOverloadClass) As String
        Select Case cls
            Case EnumOverloadClass.Class10A : Return "10A"
            Case EnumOverloadClass.Class10 : Return "10"
            Case EnumOverloadClass.Class20 : Return "20"
            Case EnumOverloadClass.Class30 : Return "30"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>The texts of all classes, N/A first.</summary>
    Public Shared Function ClassTexts(Optional en As Boolean = True) As String()
        ' The texts are kept in enum order, so the index of each text equals the value of its
        ' EnumOverloadClass.
        Return {ClassText(EnumOverloadClass.NA, en), ClassText(EnumOverloadClass.Class10A, en),
                ClassText(EnumOverloadClass.Class10, en), ClassText(EnumOverloadClass.Class20, en), ClassText(EnumOverloadClass.Class30, en)}
    End Function

    ''' <summary>Explanation of the trip classes, the band and its checks.</summary>
    Public Shared Function InfoText(Optional en As Boolean = True) As String
        If en Then
            Return "IEC 60947-4-1 trip classes of overload relays" & vbCrLf & vbCrLf &
            "The class gives the tripping time Tp at 7.2 × Ir (Ir = the O/L setting), from the cold state:" & vbCrLf &
            "    Class 10A:    2 < Tp ≤ 10 s" & vbCrLf &
            "    Class 10:      4 < Tp ≤ 10 s" & vbCrLf &
            "    Class 20:      6 < Tp ≤ 20 s" & vbCrLf &
            "    Class 30:      9 < Tp ≤ 30 s" & vbCrLf & vbCrLf &
            "Limits of operation: no tripping within 2 h at 1.05 × Ir, tripping within 2 h at 1.2 × Ir." & vbCrLf & vbCrLf &
            "The relay is drawn on the selectivity chart as a band, its fastest and slowest curves, from the cold-state thermal characteristic fitted to these limits. It ends where the protective device of the motor takes over (above that current the device is faster), at 20 × Ir at most." & vbCrLf & vbCrLf &
            "Checks:" & vbCrLf &
            "1. The fastest curve must not cross the motor's starting curve, so that the relay does not trip while the motor starts." & vbCrLf &
            "2. The next protective device upstream (not the one protecting the motor) must not meet the band, so that it does not operate before the relay on overload." & vbCrLf & vbCrLf &
            "Manufacturer...: picks a manufacturer's overload relay from the device library (series, class and setting range). Its own published tripping curve, at the O/L setting, is drawn and checked in place of the class band, with the same checks. The O/L setting is held to the relay's setting range; a setting outside it is flagged. Click the relay shown under the class to pick another." & vbCrLf & vbCrLf &
            "N/A: no class, no curve or checks."
        End If
        Return "Κλάσεις απόζευξης θερμικών υπερφόρτωσης κατά IEC 60947-4-1" & vbCrLf & vbCrLf &
        "Η κλάση δίνει τον χρόνο απόζευξης Tp στο 7.2 × Ir (Ir = η ρύθμιση υπερφόρτωσης), από ψυχρή κατάσταση:" & vbCrLf &
        "    Κλάση 10A:    2 < Tp ≤ 10 s" & vbCrLf &
        "    Κλάση 10:      4 < Tp ≤ 10 s" & vbCrLf &
        "    Κλάση 20:      6 < Tp ≤ 20 s" & vbCrLf &
        "    Κλάση 30:      9 < Tp ≤ 30 s" & vbCrLf & vbCrLf &
        "Όρια λειτουργίας: καμία απόζευξη εντός 2 h στο 1.05 × Ir, απόζευξη εντός 2 h στο 1.2 × Ir." & vbCrLf & vbCrLf &
        "Το θερμικό σχεδιάζεται στο διάγραμμα επιλεκτικότητας ως ζώνη, η ταχύτερη και η βραδύτερη καμπύλη του, από τη θερμική χαρακτηριστική ψυχρής κατάστασης που ικανοποιεί τα όρια αυτά. Τελειώνει εκεί όπου αναλαμβάνει το μέσο προστασίας του κινητήρα (πάνω από αυτό το ρεύμα το μέσο είναι ταχύτερο), το πολύ στο 20 × Ir." & vbCrLf & vbCrLf &
        "Έλεγχοι:" & vbCrLf &
        "1. Η ταχύτερη καμπύλη δεν πρέπει να τέμνει την καμπύλη εκκίνησης του κινητήρα, ώστε το θερμικό να μην αποζεύξει κατά την εκκίνηση." & vbCrLf &
        "2. Το επόμενο ανάντη μέσο προστασίας (όχι αυτό που προστατεύει τον κινητήρα) δεν πρέπει να συναντά τη ζώνη, ώστε να μη λειτουργήσει πριν από το θερμικό σε υπερφόρτιση." & vbCrLf & vbCrLf &
        "Κατασκευαστή...: επιλέγει θερμικό κατασκευαστή από τη βιβλιοθήκη συσκευών (σειρά, κλάση και περιοχή ρύθμισης). Η δημοσιευμένη καμπύλη απόζευξής του, στη ρύθμιση του θερμικού, σχεδιάζεται και ελέγχεται στη θέση της ζώνης της κλάσης, με τους ίδιους ελέγχους. Η ρύθμιση περιορίζεται στην περιοχή ρύθμισης του θερμικού· ρύθμιση εκτός αυτής επισημαίνεται. Πατήστε το θερμικό που εμφανίζεται κάτω από την κλάση για να επιλέξετε άλλο." & vbCrLf & vbCrLf &
        "N/A: χωρίς κλάση, χωρίς καμπύλη και ελέγχους."
    End Function

    Public Shared Function WarningText(Optional en As Boolean = True) As String
        ' The Greek text is the same as the starting clause in ErrorText.
        If Not en Then Return "Το θερμικό μπορεί να αποζεύξει κατά την εκκίνηση του κινητήρα"
        Return "Inadvertent operation of the overload relay may occur during the motor starting period"
    End Function

    ''' <summary>The upstream warning, with the current at which the upstream device meets the band.</summary>
    Public Shared Function UpstreamWarningText(at As Double, Optional en As Boolean = True) As String
        ' The current is rounded to whole amperes.
        If Not en Then Return "Το ανάντη μέσο προστασίας μπορεί να λειτουργήσει πριν από το θερμικό του κινητήρα σε υπερφόρτιση (περίπου στα " & Math.Round(at) & "A)"
        Return "The upstream protective device may operate before the motor's overload relay on overload (at about " & Math.Round(at) & "A)"
    End Function

    Public Shared Function ErrorText(tripsAtStart As Boolean, upstreamMeets As Boolean, at As Double, Optional en As Boolean = True) As String
        Dim w As New List(Of String)
        If tripsAtStart Then w.Add(If(en, "The overload relay may trip while the motor starts", "Το θερμικό μπορεί να αποζεύξει κατά την εκκίνηση του κινητήρα"))
        If upstreamMeets Then w.Add(UpstreamWarningText(at, en))
        ' With neither flag set, only the recommendation is returned, preceded by two blank
        ' lines.
        Return String.Join(vbCrLf & vbCrLf, w) & vbCrLf & vbCrLf &
               If(en, "Recommendation:" & vbCrLf & "Revise the overload relay class or setting" & If(upstreamMeets, ", or the upstream protective device", ""),
                      "Σύσταση:" & vbCrLf & "Αναθεωρείστε την κλάση ή τη ρύθμιση του θερμικού" & If(upstreamMeets, ", ή το ανάντη μέσο προστασίας", ""))
    End Function

    ''' <summary>
    ''' The band of a trip class at the O/L setting Ir, from the cold-state thermal characteristic:
    ''' the slowest curve trips above 1.2 Ir and at the class's longest time at 7.2 Ir, the fastest
    ''' one trips above 1.05 Ir and at the class's shortest time at 7.2 Ir; both end at LastMultiple Ir.
    ''' Nothing for N/A or without a setting.
    ''' </summary>
    Public Shared Function Create(Ir As Double, cls As EnumOverloadClass) As TimeAmparesCurve
        If cls = EnumOverloadClass.NA OrElse Ir <= 0 Then Return Nothing
        Dim tMin As Double, tMax As Double
        ClassTimes(cls, tMin, tMax)
        Dim c As New TimeAmparesCurve
        c.Key = Functions.getGUID(False)
        c.HasSettings = False
        c.Earth = False
        c.IsMotor = False
        c.IsRelay = False
        c.Description = "Motor O/L " & ClassText(cls) & " - Ir: " & Math.Round(Ir, 2) & " A"
        'slowest 1.2 Ir to tMax at 7.2 Ir, fastest 1.05 Ir to tMin at 7.2 Ir.
        c.MaxCurve = ThermalPoints(Ir, TripMultiple, tMax)
        c.MinCurve = ThermalPoints(Ir, NoTripMultiple, tMin)
        c.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(c.MaxCurve))
        c.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(c.MinCurve))
        For Each pl As MiviTro.Professional.vdFigures.vdPolyline In {c.PolylineMaxCurve, c.PolylineMinCurve}
            pl.PenWidth = 0.2
            pl.PenColor.SystemColor = BandColor
        Next
        Return c
    End Function

    ''' <summary>
    ''' A cold-state thermal curve tripping above k Ir, its time constant fitted so that it
    ''' passes through 7.2 Ir at the given tripping time.
    ''' </summary>
    Private Shared Function ThermalPoints(Ir As Double, k As Double, tAtClassCurrent As Double) As List(Of CurvePoint)
        ' n is ClassCurrentMultiple squared (7.2² = 51.84). In multiples of Ir the cold-state
        ' curve is t = tau·ln(I²/(I² − k²)), so tau is fitted to pass through 7.2 Ir at the
        ' class time. Changing ClassCurrentMultiple requires changing this value too.
        Dim n As Double = 51.84
        ' Example for the Class 10 slowest curve: k = 1.2, k² = 1.44, ln(51.84/50.4) ≈ 0.0282,
        ' so tau ≈ 10/0.0282 ≈ 355 s. k must stay below 7.2 or the logarithm is undefined.
        Dim tau As Double = tAtClassCurrent / Math.Log(n / (n - k * k))
        Dim currentMax As Double = TimeAmparesCurve.maxY
        ' 400 is LastMultiple squared (20²), so timeMin is the time at 20 Ir. In the example
        ' above it is 355·ln(400/398.56) ≈ 1.28 s.
        Dim timeMin As Double = tau * Math.Log(400 / (400 - k * k))
        Dim r As New List(Of CurvePoint)
        'Times in geometric steps from the chart top down to the time at LastMultiple Ir;
        'the last point stays at LastMultiple.
        For i = 0 To PointsPerCurve - 1
            ' Time runs in equal log steps from the chart top at i = 0 down to timeMin at the
            ' last point, so the points come out in rising current.
            Dim time As Double = Math.Pow(10, (Math.Log10(currentMax)) + ((Math.Log10(timeMin) - Math.Log10(currentMax)) * i / (PointsPerCurve - 1)))
            ' This inverts the curve above. The last point is set to LastMultiple directly, so
            ' the band ends exactly at 20 Ir whatever the rounding.
            Dim at As Double = If(i = PointsPerCurve - 1, LastMultiple, k / Math.Sqrt(1 - Math.Exp(-time / tau)))
            r.Add(New CurvePoint(Ir * at, time))
        Next
        Return r
    End Function

    Private Shared Function Vertices(points As List(Of CurvePoint)) As MiviTro.Geometry.Vertexes
        Dim vs As New MiviTro.Geometry.Vertexes
        For Each cp As CurvePoint In points
            ' Points keep their order, and each is converted to chart coordinates by
            ' TimeAmparesCurve.
            vs.Add(TimeAmparesCurve.GetGpointFromCurvePoint(cp.x, cp.y))
        Next
        Return vs
    End Function

    ''' <summary>
    ''' Whether the fastest curve of the overload band stays clear of the motor's starting
    ''' curve; True when either is missing.
    ''' </summary>
    Public Shared Function StartsWithoutTripping(overload As TimeAmparesCurve, motor As TimeAmparesCurve) As Boolean
        ' A missing motor curve counts as clear. Any crossing between the fastest band curve
        ' and the motor's starting curve counts as a trip at start, wherever it lies.
        If overload Is Nothing OrElse motor Is Nothing OrElse motor.PolylineMaxCurve Is Nothing Then Return True
        Dim inters_ As New MiviTro.Geometry.gPoints
        Return Not overload.PolylineMinCurve.IntersectWith(motor.PolylineMaxCurve, MiviTro.Professional.Constants.VdConstInters.VdIntOnBothOperands, inters_)
    End Function

    ''' <summary>The polyline of a device's slowest curve, for selectivity: MaxCurveSelectivity when set, else MaxCurve.</summary>
    Public Shared Function SlowestPolyline(curve As TimeAmparesCurve) As MiviTro.Professional.vdFigures.vdPolyline
        If curve Is Nothing Then Return Nothing
        ' MaxCurveSelectivity wins whenever it is not Nothing. If it then has fewer than two
        ' points, getPolylineMaxCurveForSelectivity is used, not MaxCurve.
        Dim slowest_ As List(Of CurvePoint) = If(curve.MaxCurveSelectivity, curve.MaxCurve)
        If slowest_ Is Nothing OrElse slowest_.Count < 2 Then Return curve.getPolylineMaxCurveForSelectivity
        Return New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(slowest_))
    End Function

    ''' <summary>The polyline of the fastest operating time curve; the slowest
    ''' operating time curve when there is no fastest one.</summary>
    Public Shared Function FastestPolyline(curve As TimeAmparesCurve) As MiviTro.Professional.vdFigures.vdPolyline
        If curve Is Nothing Then Return Nothing
        ' A fastest curve needs at least two points to form a polyline.
        If curve.MinCurve IsNot Nothing AndAlso curve.MinCurve.Count > 1 Then
            Return New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(curve.MinCurve))
        End If
        Return SlowestPolyline(curve)
    End Function

    ''' <summary>
    ''' Cuts the overload band where the slowest curve of the motor's protective device
    ''' meets its fastest curve; the band is kept whole if they do not meet.
    ''' </summary>
    Public Shared Function CutAtTakeover(band As TimeAmparesCurve, protecting As TimeAmparesCurve) As TimeAmparesCurve
        Return CutAtTakeoverOf(band, SlowestPolyline(protecting))
    End Function

    ''' <summary>
    ''' Cuts the overload band at the largest current where the given slowest polyline of the
    ''' protective device meets the band's fastest curve; above it that device is faster.
    ''' The band is kept whole if they do not meet.
    ''' </summary>
    Public Shared Function CutAtTakeoverOf(band As TimeAmparesCurve, protectingSlowest As MiviTro.Professional.vdFigures.vdPolyline) As TimeAmparesCurve
        If band Is Nothing OrElse protectingSlowest Is Nothing OrElse protectingSlowest.VertexList Is Nothing OrElse protectingSlowest.VertexList.Count < 2 Then Return band
        Dim inters_ As New MiviTro.Geometry.gPoints
        ' The fastest band curve is tested against the device's slowest curve. Of several
        ' crossings the largest current is kept, so the band runs up to the last one.
        If Not band.PolylineMinCurve.IntersectWith(protectingSlowest, MiviTro.Professional.Constants.VdConstInters.VdIntOnBothOperands, inters_) OrElse inters_.Count = 0 Then Return band
        Dim xc As Double = 0
        For i As Integer = 0 To inters_.Count - 1
            xc = Math.Max(xc, TimeAmparesCurve.getCurvePointValuesFromGpoint(inters_(i)).x)
        Next
        Dim cutMax As List(Of CurvePoint) = CutPoints(band.MaxCurve, xc)
        Dim cutMin As List(Of CurvePoint) = CutPoints(band.MinCurve, xc)
        ' A crossing below the band's first current leaves fewer than two points, and the band
        ' is then returned uncut.
        If cutMax.Count < 2 OrElse cutMin.Count < 2 Then Return band
        Dim c As New TimeAmparesCurve
        c.Key = Functions.getGUID(False)
        c.Description = band.Description
        c.MaxCurve = cutMax
        c.MinCurve = cutMin
        c.PolylineMaxCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(cutMax))
        c.PolylineMinCurve = New MiviTro.Professional.vdFigures.vdPolyline(Nothing, Vertices(cutMin))
        For Each pl As MiviTro.Professional.vdFigures.vdPolyline In {c.PolylineMaxCurve, c.PolylineMinCurve}
            pl.PenWidth = 0.2
            pl.PenColor.SystemColor = BandColor
        Next
        Return c
    End Function

    ''' <summary>The points up to a current, with a point log-log interpolated at that current.</summary>
    Private Shared Function CutPoints(points As List(Of CurvePoint), toCurrent As Double) As List(Of CurvePoint)
        Dim r As New List(Of CurvePoint)
        For i As Integer = 0 To points.Count - 1
            Dim p As CurvePoint = points(i)
            ' Points must come in rising current, because the loop stops at the first point
            ' past toCurrent.
            If p.x <= toCurrent Then
                r.Add(p.Clone)
            ElseIf r.Count > 0 Then
                Dim a As CurvePoint = r.Last
                Dim f As Double = (Math.Log10(toCurrent) - Math.Log10(a.x)) / (Math.Log10(p.x) - Math.Log10(a.x))
                r.Add(New CurvePoint(toCurrent, Math.Pow(10, Math.Log10(a.y) + f * (Math.Log10(p.y) - Math.Log10(a.y)))))
                Exit For
            Else
                Exit For
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' Whether the fastest curve of the upstream device, extended to the chart top, stays
    ''' clear of the overload band, so that the overload relay operates first. at is the
    ''' lowest current at which they meet, else 0.
    ''' </summary>
    Public Shared Function UpstreamClear(band As TimeAmparesCurve, upstream As TimeAmparesCurve, ByRef at As Double) As Boolean
        Return UpstreamClearOf(band, FastestPolyline(upstream), at)
    End Function

    ''' <summary>
    ''' Whether the given fastest polyline of the upstream device, extended to the chart top,
    ''' stays clear of the overload band: of the vertical at the band's first point and of its
    ''' slowest curve. at is the lowest current at which they meet, else 0.
    ''' </summary>
    Public Shared Function UpstreamClearOf(band As TimeAmparesCurve, upstreamFastest As MiviTro.Professional.vdFigures.vdPolyline, ByRef at As Double) As Boolean
        at = 0
        If band Is Nothing OrElse upstreamFastest Is Nothing OrElse upstreamFastest.VertexList Is Nothing OrElse upstreamFastest.VertexList.Count < 2 Then Return True
        Dim test_ As MiviTro.Professional.vdFigures.vdPolyline = Discrimination.ExtendedToTop(upstreamFastest)
        ' This relies on the builders emitting points in rising current, so MaxCurve(0) is the
        ' slowest curve's lowest current. MaxCurve must hold at least one point.
        Dim base_ As CurvePoint = band.MaxCurve(0)
        Dim inters_ As New MiviTro.Geometry.gPoints
        ' This vertical closes the band on its left, from the chart bottom up to the first
        ' point of the slowest curve. An upstream curve crossing it is reported at that
        ' point's current.
        If New MiviTro.Professional.vdFigures.vdLine(Nothing, TimeAmparesCurve.GetGpointFromCurvePoint(base_.x, TimeAmparesCurve.minY), TimeAmparesCurve.GetGpointFromCurvePoint(base_.x, base_.y)).IntersectWith(test_, MiviTro.Professional.Constants.VdConstInters.VdIntOnBothOperands, inters_) AndAlso inters_.Count > 0 Then
            at = base_.x
            Return False
        End If
        inters_ = New MiviTro.Geometry.gPoints
        If Not band.PolylineMaxCurve.IntersectWith(test_, MiviTro.Professional.Constants.VdConstInters.VdIntOnBothOperands, inters_) OrElse inters_.Count = 0 Then Return True
        ' Past the vertical, at is the lowest current among all crossings with the slowest
        ' curve.
        at = Double.MaxValue
        For i As Integer = 0 To inters_.Count - 1
            at = Math.Min(at, TimeAmparesCurve.getCurvePointValuesFromGpoint(inters_(i)).x)
        Next
        Return False
    End Function

End Class
