''' <summary>
''' Electrical Object Model Common Library
''' </summary>
<Serializable()> Public Partial Class DeviceFamely
    ''' <summary>
    ''' Thermo_Magnetic is 0, so it is the value of an unassigned field.
    ''' </summary>
    Public Enum EnumTrippingType
        <ComponentModel.Description("Thermo-Magnetic")> Thermo_Magnetic
        Electronic
    End Enum

    Private _Id, _Name As String
    Private _IsFuse3036 As Boolean
    Private _RCD_IDn As Double
    Private _HasARMS As Boolean
    Private _SCasINST As Boolean
    Private _allowFineTuneIr As Boolean
    Private _fineTuneIrStep As Double
    Private _fineTuneIrMinMult As Double
    Private _useBreakingTime As Boolean
    Private _breakingTime As Double
    Private _nonTrippingTime As Double
    Private _MCBCurveType As String
    Private _RCDType As String
    Private _RCDAdjustable As Boolean
    Private _Compliance As String
    Private _TrippingType As Global.ElectricalOMCommon.DeviceFamely.EnumTrippingType
    Private _RelayType As Global.ElectricalOMCommon.DeviceFamely.EnumRelayType
    ''' <summary>
    ''' Not serialized. DeviceType rebuilds it from _DeviceTypeKey, so the key must survive.
    ''' </summary>
    <NonSerialized> Private _DeviceType As DeviceType
    Public _DeviceTypeKey As String

    Public _DigitalRelayIDMT As Boolean
    Public _DigitalRelay As Boolean

    Public _DigitalRelayInitPrimaryCT As Integer
    Public _DigitalRelayCurveNum As Integer

    ''' <summary>digital relay possible curves per stage</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayCurves As String

    ''' <summary>
    ''' OptionalField lets data written without these fields load. The fields then read 0 or
    ''' Nothing.
    ''' </summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayCurvesEF As String

    ''' <summary>relay details in RelayCurves</summary>
    <NonSerialized> Private _details As RelayDetails
    ''' <summary>satuated condition multiplier of PickupIs, 0 if not</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelaySatIs As Double
    ''' <summary>satuated condition multiplier of PickupIn, 0 if not</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelaySatIn As Double
    ''' <summary>satuated condition multiplier of PickupIn0, 0 if not</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelaySatIn0 As Double
    ''' <summary>relay cannot trip below this value, ms; 0 - no limit</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayMinOpTime As Double
    ''' <summary>EF curve number from config files</summary>
    <Runtime.Serialization.OptionalField>
    Private _DigitalRelayEFCurveNum As Integer

    ''' <summary>relay time multiplier scale if any, otherwise 1</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayTDScale As Double
    ''' <summary>relay types for which _RelayTDScale applies - list of types</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayTDScaleCurves As String
    ''' <summary>the point of curce where IDMT starts - depends on the type
    ''' Possible values:
    ''' 1 - denotes the tripping time at 1.0 multiples of Is; 
    ''' 1.05 - denotes the tripping time at 1.05 multiples of Is; 
    ''' 1.1 - denotes the tripping time at 1.1 multiples of Is; 
    ''' 1.2 - denotes the tripping time at 1.2 multiples of Is; 
    ''' 1.3 - denotes the tripping time at 1.3 multiples of Is; 
    ''' 1.5 - denotes the tripping time at 1.5 multiples of Is; 
    ''' 2 - denotes the tripping time at 2.0 multiples of Is</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayIdmtStart As Double
    ''' <summary>
    ''' Same "typeCode:value,..." format that ParseRelaySatCurves reads.
    ''' </summary>
    <Runtime.Serialization.OptionalField>
    Private _RelaySatCurves As String
    ''' <summary>settings ranges for relay settings where applicable; struct:
    ''' [stage 1, stage 2, ...]: {{i, (null), idt}, {t}, ...}; 
    ''' stage 1..: {i: {min, max, step, mult}, idt: ..., t: ...}</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayRanges As String
    <Runtime.Serialization.OptionalField>
    Private _RelayRangesEF As String
    ''' <summary>relay setting labels, like Phase Current where applicable; struct:
    ''' [stage 1, stage 2, ...]: {i=Phase Current; ldt=Definite Time Delay ...}</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayLabels As String
    ''' <summary>
    ''' Used for earth labels only when non-blank; otherwise earth reads _RelayLabels.
    ''' </summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayLabelsEF As String
    ''' <summary>parsed labels: stage number -> (setting key -> label), built from
    ''' <see cref="_RelayLabels"/> on first use</summary>
    <NonSerialized> Private _relayLabelSets As List(Of Dictionary(Of String, String))
    ''' <summary>
    ''' Caches, not serialized. They are rebuilt on first RelayLabel call after load and are never
    ''' cleared, because their source fields are only set in the constructor.
    ''' </summary>
    <NonSerialized> Private _relayLabelSetsEF As List(Of Dictionary(Of String, String))
    <Runtime.Serialization.OptionalField>
    Private _RelayTol As String
    ''' <summary>device minimum operate range</summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayMinOpRange As String
    ''' <summary>site-library user curve definitions, see <see cref="ParseRelayLibCurves"/></summary>
    <Runtime.Serialization.OptionalField>
    Private _RelayLibCurves As String

    ''' <summary>
    ''' The initializer runs in both constructors. The list itself is not serialized.
    ''' </summary>
    <NonSerialized>
    Private _DeviceInList As New List(Of DeviceIn)
    ''' <summary>
    ''' Neither constructor here creates these dictionaries; they stay Nothing until assigned.
    ''' </summary>
    Public _DeviceIns As Dictionary(Of String, DeviceIn)
    Public DTDs As Dictionary(Of String, DTD)

    Public ReadOnly Property Id As String
        Get
            Return _Id
        End Get
    End Property
    Public ReadOnly Property Name As String
        Get
            Return _Name
        End Get
    End Property
    Public ReadOnly Property IsFuse3036 As Boolean
        Get
            Return _IsFuse3036
        End Get
    End Property
    Public ReadOnly Property Key As String
        Get
            Return Id
        End Get
    End Property

    Public ReadOnly Property RCD_IDn As Double
        Get
            Return _RCD_IDn
        End Get
    End Property


    Public Property HasARMS As Boolean
        Get
            Return _HasARMS
        End Get
        Set(value As Boolean)
            _HasARMS = value
        End Set
    End Property
    Public Property SCasINST As Boolean
        Get
            Return _SCasINST
        End Get
        Set(value As Boolean)
            _SCasINST = value
        End Set
    End Property
    Public Property AllowFineTuneIr As Boolean
        Get
            Return _allowFineTuneIr
        End Get
        Set(value As Boolean)
            _allowFineTuneIr = value
        End Set
    End Property
    Public Property FineTuneIrStep As Double
        Get
            ' 0 means unset and reads as 1, so assigning 0 reads back 1.
            If _fineTuneIrStep = 0 Then
                Return 1
            Else
                Return _fineTuneIrStep
            End If
        End Get
        Set(value As Double)
            _fineTuneIrStep = value
        End Set
    End Property
    Public Property FineTuneIrMinMult As Double
        Get
            Return _fineTuneIrMinMult
        End Get
        Set(value As Double)
            _fineTuneIrMinMult = value
        End Set
    End Property
    Public Property UseBreakingTime As Boolean
        Get
            Return _useBreakingTime
        End Get
        Set(value As Boolean)
            _useBreakingTime = value
        End Set
    End Property
    Public Property BreakingTime As Double
        Get
            Return _breakingTime
        End Get
        Set(value As Double)
            _breakingTime = value
        End Set
    End Property
    Public Property NonTrippingTime As Double
        Get
            Return _nonTrippingTime
        End Get
        Set(value As Double)
            _nonTrippingTime = value
        End Set
    End Property


    Public ReadOnly Property MCBCurveType As String
        Get
            ' Only these breaker types keep a stored curve type; fuses derive one from the name.
            If DeviceType.Type = DeviceType.EnumDeviceInType.HPMCB OrElse DeviceType.Type = DeviceType.EnumDeviceInType.MCB OrElse DeviceType.Type = DeviceType.EnumDeviceInType.RCBO Then
                Return _MCBCurveType
            ElseIf DeviceType.Type = DeviceType.EnumDeviceInType.Fuse Then
                ' "Type II" must be tested before "Type I", which is a substring of it.
                If Name.Contains("Type II") Then Return "2"
                If Name.Contains("Type I") Then Return "1"
                If Name.Contains("S1A") Then Return "S1A"
                If Name.Contains("S2A") Then Return "S2A"
                If Name.Contains("S4A") Then Return "S4A"
                If Name.Contains("E (bolted)") Then Return "E"
                If Name.Contains("G (clip in) E1") Then Return "G E1"
                If Name.Contains("G (clip in) F") Then Return "G F"
                If Name.Contains("gU") Then Return "gU"
                ' "Type 1" and "Type 2" do not overlap the Roman forms, but the earlier tests win
                ' for names containing both.
                If Name.Contains("Type 1") Then Return "1"
                If Name.Contains("Type 2") Then Return "2"
                ' Unmatched fuse names give the same "N/A" as device types without a curve type.
                Return "N/A"
            Else
                Return "N/A"
            End If
        End Get
    End Property
    Public ReadOnly Property RCDType As String
        Get
            Return _RCDType
        End Get
    End Property
    Public ReadOnly Property RCDAdjustable As Boolean
        Get
            Return _RCDAdjustable
        End Get
    End Property
    Public ReadOnly Property Compliance As String
        Get
            Return _Compliance
        End Get
    End Property
    Public ReadOnly Property ComplianceForVELROTEC As String
        Get
            ' ACB and MCCB always get this fixed text, including its leading space.
            If DeviceType.Type = DeviceType.EnumDeviceInType.ACB OrElse DeviceType.IsMCCB(DeviceType.Type) Then
                Return " 60947-2"
            Else
                Dim r As String = ""
                Dim startedNum As Boolean = False
                ' Copies everything from the first digit or "-" onward, letters included. For
                ' example, "IEC 60269-1 gG" gives "60269-1 gG", and text with neither gives "".
                ' _Compliance must not be Nothing on this path.
                For Each ch In _Compliance.ToArray
                    If IsNumeric(ch) OrElse ch.ToString = "-" Then
                        startedNum = True
                    End If
                    If startedNum Then
                        r &= ch.ToString
                    End If
                Next
                Return r
            End If
        End Get
    End Property
    Public ReadOnly Property TrippingType As DeviceFamely.EnumTrippingType
        Get
            Return _TrippingType
        End Get
    End Property
    Public ReadOnly Property RelayType As DeviceFamely.EnumRelayType
        Get
            Return _RelayType
        End Get
    End Property
    Public ReadOnly Property DeviceType As DeviceType
        Get
            ' Resolved lazily from the key when no type was passed in or after deserialization. A
            ' Nothing result is retried on the next read.
            If _DeviceType Is Nothing Then
                _DeviceType = getDeviceType(_DeviceTypeKey, False)
            End If
            Return _DeviceType
        End Get
    End Property

    Public ReadOnly Property DeviceTypeKey As String
        Get
            Return _DeviceTypeKey
        End Get
    End Property
    Public ReadOnly Property DigitalRelayIDMT As Boolean
        Get
            Return _DigitalRelayIDMT
        End Get
    End Property
    Public ReadOnly Property DigitalRelay As Boolean
        Get
            Return _DigitalRelay
        End Get
    End Property

    Public ReadOnly Property DigitalRelayInitPrimaryCT As Integer
        Get
            ' Values below 1, including unset 0, read as 1.
            If _DigitalRelayInitPrimaryCT < 1 Then
                Return 1
            Else
                Return _DigitalRelayInitPrimaryCT
            End If
        End Get
    End Property
    Public ReadOnly Property DigitalRelayCurveNum As Integer
        Get
            ' Values below 1, including unset 0, read as 2.
            If _DigitalRelayCurveNum < 1 Then
                Return 2
            Else
                Return _DigitalRelayCurveNum
            End If
        End Get
    End Property

    ''' <summary>relay details in RelayCurves</summary>
    Public ReadOnly Property Details As RelayDetails
        Get
            ' Built once from the raw relay strings and not serialized, so it is rebuilt after
            ' load. Labels are not part of it; RelayLabel parses them here.
            If _details Is Nothing Then
                _details = New RelayDetails With {.Curves = _RelayCurves, .CurvesEF = _RelayCurvesEF,
                        .TDScale = _RelayTDScale, .TDScaleCurves = _RelayTDScaleCurves,
                        .IdmtStart = _RelayIdmtStart, .SatCurves = _RelaySatCurves,
                        .Tol = _RelayTol, .Ranges = _RelayRanges, .RangesEF = _RelayRangesEF,
                    .LibCurves = _RelayLibCurves,
                        .SatIs = _RelaySatIs, .SatIn = _RelaySatIn,
                        .SatIn0 = _RelaySatIn0, .MinOpTime = _RelayMinOpTime, .MinOpRange = _RelayMinOpRange}
            End If
            Return _details
        End Get
    End Property
    ''' <summary>relay time multiplier scale if any, otherwise 1</summary>
    Public ReadOnly Property RelayTDScale As Double
        Get
            Return Details.RelayTDScale
        End Get
    End Property
    ''' <summary>relay time multiplier scale if any, otherwise 1</summary>
    Public Function RelayTDScaleFor(t As EnumRelayType) As Double
        Return Details.RelayTDScaleFor(t)
    End Function
    ''' <summary>the point of curce where IDMT starts - depends on the type
    ''' Possible values:
    ''' 1 - denotes the tripping time at 1.0 multiples of Is; 
    ''' 1.05 - denotes the tripping time at 1.05 multiples of Is; 
    ''' 1.1 - denotes the tripping time at 1.1 multiples of Is; 
    ''' 1.2 - denotes the tripping time at 1.2 multiples of Is; 
    ''' 1.3 - denotes the tripping time at 1.3 multiples of Is; 
    ''' 1.5 - denotes the tripping time at 1.5 multiples of Is; 
    ''' 2 - denotes the tripping time at 2.0 multiples of Is</summary>
    Public ReadOnly Property RelayIdmtStart As Double
        Get
            Return _RelayIdmtStart
        End Get
    End Property
    Public Function RelaySatCurve(t As EnumRelayType) As Double
        Return Details.RelaySatCurve(t)
    End Function
    ''' <summary>Parses a "typeCode:value,typeCode:value" list of per-curve-type
    ''' multipliers (RelaySatCurves, RelayTDScaleCurves) into a type-code -> value
    ''' map. Malformed items or non-numeric codes are skipped.</summary>
    Public Shared Function ParseRelaySatCurves(text As String) As Dictionary(Of Integer, Double)
        Dim r As New Dictionary(Of Integer, Double)
        ' Nothing or "" yields an empty map, because the single empty item fails the two-part
        ' test. A repeated code keeps its last value. Values use invariant culture, so
        ' "8:0.5,3:1.2" maps 8 to 0.5 and 3 to 1.2.
        For Each item In If(text, "").Split(","c)
            Dim parts = item.Split(":"c)
            Dim n As Integer
            Dim v As Double
            If parts.Length = 2 AndAlso Integer.TryParse(parts(0).Trim, n) AndAlso
                    Double.TryParse(parts(1).Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
                r(n) = v
            End If
        Next
        Return r
    End Function
    ''' <summary>Parses a "|"-separated list of (per stage) ";"-separated key=value
    ''' setting-range sets ("i=0.4,9.6,0.05,1;md=0.01,1,0;t=0.05,100,0.05,1|...") into
    ''' a stage list of key -> RelayValueSet (null entries skipped).</summary>
    Public Shared Function ParseRelayRanges(text As String) As List(Of Dictionary(Of String, RelayValueSet))
        Dim r As New List(Of Dictionary(Of String, RelayValueSet))
        ' Nothing or "" still yields one empty stage, never an empty list. Stage number is list
        ' position plus 1. An item whose value contains "=" is skipped, and a repeated key keeps
        ' its last value.
        For Each it In If(text, "").Split("|"c)
            Dim d As New Dictionary(Of String, RelayValueSet)
            For Each keyValue In it.Split(";"c)
                Dim a = keyValue.Split("="c)
                If a.Length = 2 Then
                    Dim v = RelayValueSet.Parse(a(1))
                    If v IsNot Nothing Then
                        d(a(0).Trim.ToLowerInvariant) = v
                    End If
                End If
            Next
            r.Add(d)
        Next
        Return r
    End Function
    ''' <summary>Setting range for a stage and curve kind.</summary>
    Public Function RelaySettingRange(stage As Integer, earth As Boolean, curve As EnumRelayType, timeSetting As Boolean) As RelayValueSet
        Return Details.RelaySettingRange(stage, earth, curve, timeSetting)
    End Function
    ''' <summary>The setting-range keys RelaySettingRange looks for, in pick order.</summary>
    Public Function RelaySettingKeysFor(curve As EnumRelayType, timeSetting As Boolean) As String()
        Return Details.RelaySettingKeysFor(curve, timeSetting)
    End Function
    ''' <summary>The setting-range keys for a curve kind: the Definite Time and INST
    ''' curves search idt then i for the current and t for the time; RI searches mri
    ''' then m; a time dial curve (see <seealso cref="IsTimeDialCurve"/>) searches md
    ''' then m; other curve types search i and m.</summary>
    Public Shared Function RelaySettingKeys(curve As EnumRelayType, timeSetting As Boolean) As String()
        ' DT and INST share the definite-time keys; every other curve uses the IDMT ones.
        Dim idt = curve = EnumRelayType.DT OrElse curve = EnumRelayType.INST
        ' For the current setting, DT and INST try "idt" then "i", and all other curves try "i"
        ' only.
        If Not timeSetting Then Return If(idt, {"idt", "i"}, {"i"})
        If idt Then Return {"t"}
        If curve = EnumRelayType.RI Then Return {"mri", "m"}
        If IsTimeDialCurve(curve) Then Return {"md", "m"}
        Return {"m"}
    End Function
    ''' <summary>True when the curve has a time-dial setting: the ANSI curves
    ''' (<see cref="EnumRelayType.ANSI_EI"/> to <see cref="EnumRelayType.ANSI_LTI"/>),
    ''' the US CO curves (<see cref="EnumRelayType.CO2_P20"/> to <see cref="EnumRelayType.CO8"/>)
    ''' and the Siemens ANSI curves (<see cref="EnumRelayType.SANSI_I"/> to
    ''' <see cref="EnumRelayType.SANSI_DI"/>).</summary>
    Public Shared Function IsTimeDialCurve(curve As EnumRelayType) As Boolean
        Return (curve >= EnumRelayType.ANSI_EI AndAlso curve <= EnumRelayType.ANSI_LTI) OrElse
            (curve >= EnumRelayType.CO2_P20 AndAlso curve <= EnumRelayType.CO8) OrElse
            (curve >= EnumRelayType.SANSI_I AndAlso curve <= EnumRelayType.SANSI_DI)
    End Function
    ''' <summary>Parses a "|"-separated list of (per stage) ";"-separated key=value
    ''' label lists ("i=Phase Current;ldt=Definite Time Delay...") into a stage list of
    ''' key -> label dictionaries (empty labels and items without "=" skipped).</summary>
    Public Shared Function ParseRelayLabels(text As String) As List(Of Dictionary(Of String, String))
        Dim r As New List(Of Dictionary(Of String, String))
        ' As with ranges, Nothing or "" gives one empty stage. Splitting at the first "=" lets
        ' labels contain "=".
        For Each it In If(text, "").Split("|"c)
            Dim d As New Dictionary(Of String, String)
            For Each keyValue In it.Split(";"c)
                Dim eq = keyValue.IndexOf("="c)
                If eq > 0 Then
                    Dim v = keyValue.Substring(eq + 1).Trim
                    If v <> "" Then
                        d(keyValue.Substring(0, eq).Trim.ToLowerInvariant) = v
                    End If
                End If
            Next
            r.Add(d)
        Next
        Return r
    End Function
    ''' <summary>The per-stage relay setting label, looked up from the
    ''' RelayLabels / RelayLabelsEF string: the first setting key present
    ''' for the stage, or "" when none.</summary>
    Public Function RelayLabel(stage As Integer, earth As Boolean, keys As String()) As String
        ' Earth falls back to the phase labels when no EF labels are given.
        Dim useEF = earth AndAlso Not String.IsNullOrWhiteSpace(_RelayLabelsEF)
        Dim s = If(useEF, _RelayLabelsEF, _RelayLabels)
        If String.IsNullOrWhiteSpace(s) Then Return ""
        Dim setsEF As List(Of Dictionary(Of String, String))
        If useEF Then
            If _relayLabelSetsEF Is Nothing Then _relayLabelSetsEF = ParseRelayLabels(s)
            setsEF = _relayLabelSetsEF
        Else
            If _relayLabelSets Is Nothing Then _relayLabelSets = ParseRelayLabels(s)
            setsEF = _relayLabelSets
        End If
        ' Clamps stage to 1..Count, so stage 0 or below uses the first set and stage 5 of 3 uses
        ' the third. Count is never 0 because ParseRelayLabels returns at least one set.
        Dim d = setsEF(Math.Min(Math.Max(stage, 1), setsEF.Count) - 1)
        ' Stored keys are lowercased, so keys must be lowercase to match. The first key found
        ' wins.
        For Each k In keys
            Dim v As String = Nothing
            If d.TryGetValue(k, v) Then Return v
        Next
        Return ""
    End Function
    ''' <summary>The device's declared trip tolerance ranges.</summary>
    Public Function RelayToleranceDefault() As RelayToleranceSpec
        Return Details.RelayToleranceDefault()
    End Function
    ''' <summary>satuated condition multiplier of PickupIs, 0 if not</summary>
    Public ReadOnly Property RelaySatIs As Double
        Get
            Return _RelaySatIs
        End Get
    End Property
    ''' <summary>satuated condition multiplier of PickupIn, 0 if not</summary>
    Public ReadOnly Property RelaySatIn As Double
        Get
            Return _RelaySatIn
        End Get
    End Property
    ''' <summary>satuated condition multiplier of PickupIn0, 0 if not</summary>
    Public ReadOnly Property RelaySatIn0 As Double
        Get
            Return _RelaySatIn0
        End Get
    End Property
    ''' <summary>relay cannot trip below this value, ms; 0 - no limit</summary>
    Public ReadOnly Property RelayMinOpTime As Double
        Get
            Return _RelayMinOpTime
        End Get
    End Property
    Public Function RelayMinOpRange(earth As Boolean) As RelayValueSet
        Return Details.RelayMinOpRange(earth)
    End Function

    ''' <summary>EF curve number from config files; if not set in the Device Family in the master devices database then EF curve number = Phase curve number</summary>
    ReadOnly Property DigitalRelayEFCurveNum As Integer
        Get
            ' The constructor stores a source 0 as -1, which reads here as 0. A stored 0 only
            ' comes from an unassigned field (parameterless constructor, or data written without
            ' this field), and it reads as 2 like DigitalRelayCurveNum.
            If _DigitalRelayEFCurveNum < 0 Then

                Return 0
            ElseIf _DigitalRelayEFCurveNum = 0 Then

                Return 2
            Else
                Return _DigitalRelayEFCurveNum
            End If
        End Get
    End Property

    ''' <summary>curves from 1.2 Is: SIT12, VIT12, LTI12, EIT12, UIT12</summary>
    Public Shared Function IsCurveFrom12Is(t As EnumRelayType) As Boolean
        ' Relies on SIT12 to UIT12 being contiguous (codes 16 to 20).
        Return t >= EnumRelayType.SIT12 AndAlso t <= EnumRelayType.UIT12
    End Function
    ''' <summary>True when the curve is allowed for the stage.</summary>
    Public Function RelayCurveAllowed(t As EnumRelayType, stage As Integer, earth As Boolean) As Boolean
        Return Details.RelayCurveAllowed(t, stage, earth)
    End Function
    ''' <summary>The curve relays compute the distribution for.</summary>
    Public Function RelayCurveOnList(t As EnumRelayType, stage As Integer, earth As Boolean) As EnumRelayType
        Return Details.RelayCurveOnList(t, stage, earth)
    End Function
    ''' <summary>True for the site-library user curves (LIB1 to LIB24)</summary>
    Public Shared Function IsLibCurve(t As EnumRelayType) As Boolean
        ' Relies on LIB1 to LIB24 being contiguous (codes 31 to 54).
        Return t >= EnumRelayType.LIB1 AndAlso t <= EnumRelayType.LIB24
    End Function
    ''' <summary>The site-library curve definition for a curve type, or Nothing.</summary>
    Public Function RelayLibCurve(t As EnumRelayType) As RelayLibCurveDef
        Return Details.RelayLibCurve(t)
    End Function
    ''' <summary>Parses a "|"-separated list of site-library curve definitions
    ''' "type:form:name:k1,k2,...[:time key]". Items with a type code outside the
    ''' library curves or a non-numeric coefficient are skipped; the time key is "m"
    ''' when not given.</summary>
    Public Shared Function ParseRelayLibCurves(text As String) As Dictionary(Of Integer, RelayLibCurveDef)
        Dim r As New Dictionary(Of Integer, RelayLibCurveDef)
        For Each it In If(text, "").Split("|"c)
            Dim f = it.Split(":"c)
            Dim n As Integer
            ' Needs at least type, form, name and coefficients. A name containing ":" shifts the
            ' fields.
            If f.Length >= 4 AndAlso Integer.TryParse(f(0).Trim, n) AndAlso IsLibCurve(CType(n, EnumRelayType)) Then
                Dim ks As New List(Of Double)
                Dim ok = True
                ' One non-numeric coefficient, or an empty coefficient field, drops the whole
                ' item.
                For Each s In f(3).Split(","c)
                    Dim v As Double
                    If Not Double.TryParse(s.Trim, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, v) Then
                        ok = False
                        Exit For
                    End If
                    ks.Add(v)
                Next
                If ok Then
                    Dim form = f(1).Trim.ToLowerInvariant
                    ' An unknown form is still kept, with FormId 0. A repeated type code keeps the
                    ' last item. For example, "31:pow:Custom A:0.14,0.02" gives LIB1 with K {0.14,
                    ' 0.02} and TimeKey "m".
                    r(n) = New RelayLibCurveDef With {.Form = form, .FormId = RelayLibCurveDef.FormIdOf(form), .Name = f(2).Trim, .K = ks.ToArray, .TimeKey = If(f.Length > 4 AndAlso f(4).Trim <> "", f(4).Trim.ToLowerInvariant, "m")}
                End If
            End If
        Next
        Return r
    End Function
    ''' <summary>Parses a "|"-separated list (per stage) of comma-separated relay curve
    ''' type-code lists like "4,6,8".</summary>
    Public Shared Function ParseRelayCurveLists(lists As String) As List(Of HashSet(Of Integer))
        Dim r As New List(Of HashSet(Of Integer))
        ' Unlike the other parsers, lists must not be Nothing. "" gives one empty set. Non-numeric
        ' codes are skipped and repeats collapse.
        For Each ls In lists.Split("|"c)
            Dim codes As New HashSet(Of Integer)
            For Each i In ls.Split(","c)
                Dim a As Integer
                If Integer.TryParse(i.Trim, a) Then codes.Add(a)
            Next
            r.Add(codes)
        Next
        Return r
    End Function

    ''' <summary>The curve codes one stage of the relay editor offers: those of a "4,6,8" list, or,
    ''' for an empty list, every curve that RelayCurveAllowed allows without a list (no 12Is-based
    ''' and no library curve).</summary>
    Public Shared Function ParseCurvesForEditor(stageCurves As String, relayTypes As List(Of EnumRelayType)) As HashSet(Of Integer)
        If String.IsNullOrWhiteSpace(stageCurves) Then
            Return New HashSet(Of Integer)(relayTypes.Where(Function(t) Not IsCurveFrom12Is(t) AndAlso Not IsLibCurve(t)).Select(Function(t) CInt(t)))
        End If
        Return ParseRelayCurveLists(stageCurves)(0)
    End Function


    Public ReadOnly Property DeviceInList As List(Of DeviceIn)
        Get
            Return _DeviceInList
        End Get
    End Property

    Public Sub New(x As Xml.Linq.XElement, Optional dt As DeviceType = Nothing)
        ' Without dt, _DeviceTypeKey stays Nothing unless the public field is set before
        ' DeviceType is read.
        If dt IsNot Nothing Then
            _DeviceTypeKey = dt.Key
        End If
        _DeviceType = dt
        Dim b As New DeviceFamelyXBinder(x)
        _Id = b.Id
        _Name = b.Name
        _IsFuse3036 = b.Fuse3036
        _RCD_IDn = b.RCD_IDn
        _Compliance = b.Compliance
        _TrippingType = b.TrippingType
        ' CType does not check the range, so an unknown code becomes an undeclared enum value.
        _RelayType = CType(b.RelayType, EnumRelayType)
        _MCBCurveType = b.MCBCurveType
        _RCDAdjustable = b.RCDAdjustable
        _RCDType = b.RCDType
        _allowFineTuneIr = b.AllowFineTuneIr
        _fineTuneIrStep = b.FineTuneIrStep
        _fineTuneIrMinMult = b.FineTuneMinIrMult

        _DigitalRelay = b.DigitalRelay
        _DigitalRelayIDMT = b.DigitalRelayIDMT
        _DigitalRelayCurveNum = b.DigitalRelayCurveNum

        _RelayCurves = b.RelayCurves
        _RelayCurvesEF = b.RelayCurvesEF
        _RelayTDScale = b.RelayTDScale
        _RelayTDScaleCurves = b.RelayTDScaleCurves
        _RelayIdmtStart = b.RelayIdmtStart
        _RelaySatCurves = b.RelaySatCurves
        _RelayTol = b.RelayTol
        _RelayRanges = b.RelayRanges
        _RelayRangesEF = b.RelayRangesEF
        _RelayLabels = b.RelayLabels
        _RelayLabelsEF = b.RelayLabelsEF
        _RelayLibCurves = b.RelayLibCurves
        _RelaySatIs = b.RelaySatIs
        _RelaySatIn = b.RelaySatIn
        _RelaySatIn0 = b.RelaySatIn0
        _RelayMinOpTime = b.RelayMinOpTime
        _RelayMinOpRange = b.RelayMinOpRange
        ' A source 0 is stored as -1 so it stays distinct from an unassigned field; see
        ' DigitalRelayEFCurveNum.
        _DigitalRelayEFCurveNum = If(b.DigitalRelayEFCurveNum = 0, -1, b.DigitalRelayEFCurveNum)

        _DigitalRelayInitPrimaryCT = b.DigitalRelayInitPrimaryCT
        _HasARMS = b.HasARMS
        _useBreakingTime = b.UseBreakingTime
        _breakingTime = b.BreakingTime
        _nonTrippingTime = b.NonTrippingTime
        _SCasINST = b.SCasINST
    End Sub
    ''' <summary>
    ''' Leaves every field at its default, so FineTuneIrStep reads 1, DigitalRelayInitPrimaryCT 1,
    ''' DigitalRelayCurveNum 2 and DigitalRelayEFCurveNum 2.
    ''' </summary>
    Public Sub New()
    End Sub
End Class
