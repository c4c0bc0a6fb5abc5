' Defines, inside DeviceIn, the setting objects a device carries: a base DeviceSetting that holds
' parallel lists of selectable values and labels, a relay subclass for pickup current, time
' multiplier, curve and tolerance data, and an immutable breaking-capacity point. Callers read the
' base class through GetValue, GetLabel, GetTmin and GetTmax, which default to
' SelectedSettingIndex; the relay subclass overrides GetValue and GetLabel to report Ir and "I>".
' Several relay values are filled in on read from other state: the rating from the device or CT
' primary, the curve constants from defaults, and the details from the device's family parent. The
' back-link to the owning device is not serialized, so it is rebuilt from a stored key on first
' use. Assigning SelectedSettingIndex needs a Container to be set first.
Imports System.Runtime.Serialization

Partial Public Class DeviceIn
    ''' <summary>
    ''' Holds relay protection settings: phase and EF-suffixed pickup and time-multiplier values,
    ''' the curve type and its constants, CT ratio, minimum operate time, and a tolerance band taken
    ''' either from the manufacturer details or from user min/max fields.
    ''' </summary>
    <Serializable> Public Class DeviceSettingRelay
        Inherits DeviceSetting
        ''' <summary>
        ''' GetValue returns this value for every index, so it is what the base-class API reports
        ''' for a relay setting.
        ''' </summary>
        Public Property Ir As Double
        Private _breakerOpening As Double
        Public Property BreakerOpening As Double
            Get
                ' A stored 0 means unset, so the getter returns 30/1000 = 0.03 instead; assigning
                ' 0 brings that default back, and a value of exactly zero can never be read out.
                If _breakerOpening <> 0.0 Then Return _breakerOpening
                Return 30.0 / 1000.0
            End Get
            Set(value As Double)
                _breakerOpening = value
            End Set
        End Property
        Private _realayTolerance As Double
        Public Property RealayTolerance As Double '0 is not, 0.05 is 5%
            Get
                Return _realayTolerance
            End Get
            Set(value As Double)
                _realayTolerance = value
            End Set
        End Property
        Private _RelayRating As Double
        ''' <summary>
        ''' Resolved on first read and cached. While the backing field is 0, a device Rating of
        ''' exactly 1 makes the relay rating the CT primary, and any other rating is copied as is.
        ''' For example, Rating 1 with relayCTPrimary 400 caches 400. Once a non-zero value is
        ''' cached, later changes to the rating or the CT primary are ignored. A result of 0 is not
        ''' cached, so the next read recomputes it. The computing branch needs DeviceIn to resolve.
        ''' </summary>
        Public Property RelayRating As Double
            Get
                If _RelayRating = 0.0 Then
                    If Me.DeviceIn.Rating = 1 Then
                        Me._RelayRating = relayCTPrimary
                    Else
                        Me._RelayRating = Me.DeviceIn.Rating
                    End If
                End If
                Return _RelayRating
            End Get
            Set(value As Double)
                _RelayRating = value
            End Set
        End Property
        Public Property IrPickUp As Double
        Private _tms As Double
        Public Property TMS As Double
            Get
                Return _tms
            End Get
            Set(value As Double)
                _tms = value
            End Set
        End Property
        ''' <summary>
        ''' Picks the branch CurveText takes; Clone copies it through its backing field.
        ''' </summary>
        Public Property relayCurve As DeviceFamely.EnumRelayType
        Public Property IrEF As Double
        Public Property IrPickUpEF As Double
        Private _tmsEF As Double
        Public Property TMSEF As Double
            Get
                Return _tmsEF
            End Get
            Set(value As Double)
                _tmsEF = value
            End Set
        End Property
        ''' <summary>
        ''' Also feeds the RelayRating fallback when the device rating is 1.
        ''' </summary>
        Public Property relayCTPrimary As Double
        Public Property relayCTSecondary As Double
        Public Property EFSetting As Boolean
        ''' <summary>
        ''' OptionalField lets older serialized data load with these at zero. A C value of zero or
        ''' below is read as "never initialised" by InitCurveConstants.
        ''' </summary>
        <OptionalField> Private _crvA, _crvB, _crvC, _crvE As Double
        Private Sub InitCurveConstants()
            ' Every statement after Then sits on the same line, so all four constants are reset
            ' together, to A=0.14, B=0, C=0.02, E=1, but only when C is zero or negative.
            If _crvC <= 0 Then _crvA = 0.14 : _crvB = 0 : _crvC = 0.02 : _crvE = 1
        End Sub
        ''' <summary>
        ''' Each getter and setter calls InitCurveConstants first. Setting only CurveA on a fresh
        ''' object therefore leaves B, C and E at their defaults. A CurveC set to zero or below is
        ''' not kept: the next access to any curve property resets all four values.
        ''' </summary>
        Public Property CurveA As Double
            Get
                InitCurveConstants()
                Return _crvA
            End Get
            Set(value As Double)
                InitCurveConstants()
                _crvA = value
            End Set
        End Property
        Public Property CurveB As Double
            Get
                InitCurveConstants()
                Return _crvB
            End Get
            Set(value As Double)
                InitCurveConstants()
                _crvB = value
            End Set
        End Property
        Public Property CurveC As Double
            Get
                InitCurveConstants()
                Return _crvC
            End Get
            Set(value As Double)
                InitCurveConstants()
                _crvC = value
            End Set
        End Property
        Public Property CurveE As Double
            Get
                InitCurveConstants()
                Return _crvE
            End Get
            Set(value As Double)
                InitCurveConstants()
                _crvE = value
            End Set
        End Property

        ' Manufacturer min-operate-time, as modelled by some modern relays (ER 8).
        ' Represents the absolute lower time bound produced by the relay model, even
        ' if the user-entered TMS would otherwise drive the curve lower. 0 = disabled.
        <OptionalField> Private _minOp As Double
        ''' <summary>
        ''' Minimum operate time, with manufacturer data taking precedence over the stored value.
        ''' </summary>
        Public Property MinOperateTime As Double
            Get
                ' Details are consulted only when ManufacturerDetails is on; otherwise relayDetail
                ' is Nothing and the plain stored value is used.
                Dim relayDetail As RelayDetails = If(ManufacturerDetails, Details, Nothing)
                If relayDetail IsNot Nothing Then
                    ' The range lookup is keyed by EFSetting, so the EF and phase settings can
                    ' have different allowed ranges.
                    Dim vals = If(relayDetail.RelayMinOpRange(Me.EFSetting), Nothing)
                    ' With a range available, a positive user value is mapped through the range's
                    ' Nearest. If no value was entered or no range exists, the relay's fixed
                    ' RelayMinOpTime is returned and _minOp is ignored.
                    If _minOp > 0 AndAlso vals IsNot Nothing Then
                        Return vals.Nearest(_minOp)
                    Else
                        Return relayDetail.RelayMinOpTime
                    End If
                End If
                ' Without manufacturer details, negative or zero stored values both read as 0,
                ' which means disabled.
                Return If(_minOp > 0, _minOp, 0.0)
            End Get
            Set(value As Double)
                _minOp = value
            End Set
        End Property
        <OptionalField> Private _mfr As Boolean
        ''' <summary>
        ''' Gates both the MinOperateTime lookup and ToleranceLocked; it is persisted as an optional
        ''' field, so older data loads it as False.
        ''' </summary>
        Public Property ManufacturerDetails As Boolean
            Get
                Return _mfr
            End Get
            Set(value As Boolean)
                _mfr = value
            End Set
        End Property
        ' Per-relay override for the manufacturer details.  Null = inherit from
        ' Me.DeviceIn.DeviceFamelyParent.Details at runtime (file-data load path).
        ' Non-null = user edited from a custom plugin and has a relay-specific
        ' set to persist in the project (file-plugin path).
        <OptionalField> Private _details As RelayDetails
        Public Property Details As RelayDetails
            Get
                ' The inherited value is not cached. Changes to the family parent's Details show
                ' through on every read, and reaching DeviceIn may trigger its lazy reload by key.
                If _details IsNot Nothing Then
                    Return _details
                ElseIf Me.DeviceIn IsNot Nothing AndAlso Me.DeviceIn.DeviceFamelyParent IsNot Nothing Then
                    Return Me.DeviceIn.DeviceFamelyParent.Details
                Else
                    Return Nothing
                End If
            End Get
            Set(value As RelayDetails)
                _details = value
            End Set
        End Property
        ''' <summary>True when this relay has its own (per-relay) curve data override.
        ''' Read by the serialization path to decide whether to write Details to the
        ''' project file.</summary>
        Public ReadOnly Property HasOwnDetails As Boolean
            Get
                ' False whenever the details come only from the family parent, even though Details
                ' itself is non-null then.
                Return _details IsNot Nothing
            End Get
        End Property
        ' Tolerance. When set to True use the ToleranceMinMax settings.
        ' When false use the ManufacturerDetails settings which also may be overridden by
        ' using a custom plugin
        <OptionalField> Private _tolMM As Boolean
        Public Property ToleranceMinMax As Boolean
            Get
                Return _tolMM
            End Get
            Set(value As Boolean)
                _tolMM = value
            End Set
        End Property
        ''' <summary>
        ''' All tolerance fields are optional, so data saved before they existed loads as zeros and
        ''' False. MinMaxTolerance copies each of them into a spec only when ToleranceMinMax is on
        ''' and the relay is not locked.
        ''' </summary>
        <OptionalField> Private _tolIMin, _tolIMax, _tolTMin, _tolTMax, _tolMsMin, _tolMsMax As Double
        <OptionalField> Private _tolMsAdd, _tolDt As Boolean
        <OptionalField> Private _tolDtTMin, _tolDtTMax, _tolDtMsMin, _tolDtMsMax As Double
        <OptionalField> Private _tolDtMsAdd As Boolean
        Public Property ToleranceCurrentMin As Double
            Get
                Return _tolIMin
            End Get
            Set(value As Double)
                _tolIMin = value
            End Set
        End Property
        Public Property ToleranceCurrentMax As Double
            Get
                Return _tolIMax
            End Get
            Set(value As Double)
                _tolIMax = value
            End Set
        End Property
        Public Property ToleranceTimeMin As Double
            Get
                Return _tolTMin
            End Get
            Set(value As Double)
                _tolTMin = value
            End Set
        End Property
        Public Property ToleranceTimeMax As Double
            Get
                Return _tolTMax
            End Get
            Set(value As Double)
                _tolTMax = value
            End Set
        End Property
        Public Property ToleranceMsMin As Double
            Get
                Return _tolMsMin
            End Get
            Set(value As Double)
                _tolMsMin = value
            End Set
        End Property
        Public Property ToleranceMsMax As Double
            Get
                Return _tolMsMax
            End Get
            Set(value As Double)
                _tolMsMax = value
            End Set
        End Property
        Public Property ToleranceMsAdded As Boolean
            Get
                Return _tolMsAdd
            End Get
            Set(value As Boolean)
                _tolMsAdd = value
            End Set
        End Property
        Public Property ToleranceDt As Boolean
            Get
                Return _tolDt
            End Get
            Set(value As Boolean)
                _tolDt = value
            End Set
        End Property
        Public Property ToleranceDtTimeMin As Double
            Get
                Return _tolDtTMin
            End Get
            Set(value As Double)
                _tolDtTMin = value
            End Set
        End Property
        Public Property ToleranceDtTimeMax As Double
            Get
                Return _tolDtTMax
            End Get
            Set(value As Double)
                _tolDtTMax = value
            End Set
        End Property
        Public Property ToleranceDtMsMin As Double
            Get
                Return _tolDtMsMin
            End Get
            Set(value As Double)
                _tolDtMsMin = value
            End Set
        End Property
        Public Property ToleranceDtMsMax As Double
            Get
                Return _tolDtMsMax
            End Get
            Set(value As Double)
                _tolDtMsMax = value
            End Set
        End Property
        Public Property ToleranceDtMsAdded As Boolean
            Get
                Return _tolDtMsAdd
            End Get
            Set(value As Boolean)
                _tolDtMsAdd = value
            End Set
        End Property
        ' Tolerance Locked - when these values are set then the relay tolerance
        ' is locked to the len set by the manufacturer (for ABB, GE, Schneider and Siemens)
        Public ReadOnly Property ToleranceLocked As Boolean
            Get
                ' Reads _mfr directly and calls Details twice; both calls resolve through the
                ' override or the family parent.
                Return _mfr AndAlso Me.Details IsNot Nothing AndAlso Me.Details.RelayToleranceDefault() IsNot Nothing
            End Get
        End Property
        ''' <summary>
        ''' Precedence: a locked manufacturer default wins, then the user min/max fields if
        ''' ToleranceMinMax is set, otherwise Nothing. Callers must treat Nothing as "no tolerance
        ''' band". The user branch builds a new spec from 13 stored fields on each call, so edits to
        ''' the returned object are not written back.
        ''' </summary>
        Public Function MinMaxTolerance() As RelayToleranceSpec
            If ToleranceLocked Then
                Return Details.RelayToleranceDefault()
            ElseIf Not _tolMM Then
                Return Nothing
            Else
                Return New RelayToleranceSpec() With {.CurrentMin = _tolIMin, .CurrentMax = _tolIMax, .TimeMin = _tolTMin,
                                                      .TimeMax = _tolTMax, .MsMin = _tolMsMin, .MsMax = _tolMsMax,
                                                      .MsAdded = _tolMsAdd, .DtSet = _tolDt, .DtTimeMin = _tolDtTMin,
                                                      .DtTimeMax = _tolDtTMax, .DtMsMin = _tolDtMsMin, .DtMsMax = _tolDtMsMax,
                                                      .DtMsAdded = _tolDtMsAdd}
            End If
        End Function

        ''' <summary>
        ''' Human-readable curve name. The range cases depend on the declaration order of
        ''' DeviceFamely.EnumRelayType, so reordering or inserting enum members changes which names
        ''' land in which branch.
        ''' </summary>
        Public ReadOnly Property CurveText As String
            Get
                Select Case relayCurve
                    Case DeviceFamely.EnumRelayType.ANSI_DT To DeviceFamely.EnumRelayType.ANSI_VI
                        ' Drops the first five characters of the enum name, so ANSI_VI gives "ANSI
                        ' VI".
                        Return "ANSI " & relayCurve.ToString.Substring(5)
                    Case DeviceFamely.EnumRelayType.PROG
                        ' Reading the curve properties runs InitCurveConstants, so an unset curve
                        ' shows the default constants.
                        Return "Programmable (A=" & CurveA & " B=" & CurveB & " C=" & CurveC & " E=" & CurveE & ")"
                    Case DeviceFamely.EnumRelayType.IEC_EI_120 To DeviceFamely.EnumRelayType.IEC_LTI_120
                        ' Keeps only the first three characters of the enum name, so IEC_EI_120
                        ' gives "IEC from 1.2 Is".
                        Return relayCurve.ToString.Substring(0, 3) & " from 1.2 Is"
                    Case DeviceFamely.EnumRelayType.CO2_P20
                        Return "US CO2 (P20 TD)"
                    Case DeviceFamely.EnumRelayType.CO2_P40
                        Return "US CO2 (P40 TD)"
                    Case DeviceFamely.EnumRelayType.CO2_P5
                        Return "US CO2 (P5)"
                    Case DeviceFamely.EnumRelayType.CO8
                        Return "US CO8"
                    Case DeviceFamely.EnumRelayType.RI
                        Return "RI"
                    Case DeviceFamely.EnumRelayType.RECT
                        Return "UK Rectifier"
                    Case DeviceFamely.EnumRelayType.SANSI_I
                        Return "ANSI Inverse (Siemens)"
                    Case DeviceFamely.EnumRelayType.SANSI_STI
                        Return "ANSI Short Inverse (Siemens)"
                    Case DeviceFamely.EnumRelayType.SANSI_LTI
                        Return "ANSI Long Inverse (Siemens)"
                    Case DeviceFamely.EnumRelayType.SANSI_DI
                        Return "ANSI Definite Inverse (Siemens)"
                    Case DeviceFamely.EnumRelayType.IEC_EI_HV_GEC To DeviceFamely.EnumRelayType.REYROLLE_HS
                        ' Library curves take their name from Details; the null-conditional call
                        ' gives Nothing when no details resolve.
                        Dim c = Details?.RelayLibCurve(relayCurve)
                        ' The fallback is the 1-based position within the library range: its first
                        ' member gives "Relay curve 1" and the next gives "Relay curve 2".
                        If c Is Nothing Then Return "Relay curve " & (CInt(relayCurve) - CInt(DeviceFamely.EnumRelayType.IEC_EI_HV_GEC) + 1)
                        Return c.Name
                    Case Else
                        ' Any member not matched above is shown as "IEC " followed by its full
                        ' enum name.
                        Return "IEC " & relayCurve.ToString
                End Select
            End Get
        End Property

        Public Sub New(d As DeviceIn)
            ' The base constructor stores the device and its key, which the DeviceIn property
            ' later uses to reload the device.
            MyBase.New(d)
        End Sub
        ''' <summary>
        ''' Copies only the relay's own backing fields and ignores old_version. Base DeviceSetting
        ''' state such as SettingValues, the i2t flags, Tmin/Tmax and Container starts at
        ''' constructor defaults in the copy. A new relay field must be added here, or clones will
        ''' silently lose it.
        ''' </summary>
        Public Overrides Function Clone(d As DeviceIn, Optional old_version As DeviceSetting = Nothing) As DeviceSetting
            Dim settingCopy As New DeviceSettingRelay(d)
            ' The underscored names are the compiler backing fields of the auto-properties, copied
            ' directly so that no getter defaulting such as RelayRating's runs during the copy.
            settingCopy._Ir = _Ir
            settingCopy._IrPickUp = _IrPickUp
            settingCopy._tms = _tms
            settingCopy._IrEF = _IrEF
            settingCopy._IrPickUpEF = _IrPickUpEF
            settingCopy._tmsEF = _tmsEF
            settingCopy._relayCurve = _relayCurve
            settingCopy._relayCTPrimary = _relayCTPrimary
            settingCopy._relayCTSecondary = _relayCTSecondary
            settingCopy._RelayRating = _RelayRating
            settingCopy._breakerOpening = _breakerOpening
            settingCopy._realayTolerance = _realayTolerance
            settingCopy._EFSetting = _EFSetting
            settingCopy._crvA = _crvA
            settingCopy._crvB = _crvB
            settingCopy._crvC = _crvC
            settingCopy._crvE = _crvE
            settingCopy._minOp = _minOp
            settingCopy._mfr = _mfr
            ' An existing override is taken from the source and duplicated below.
            settingCopy._details = _details
            ' Deep-copy the override so the clone is independent of the source device's
            ' Details instance.  Only triggered by the file-plugin path
            ' where _details was set at edit time; the file-data path keeps (_mfr, null)
            ' and inherits at runtime.
            If _details IsNot Nothing Then
                settingCopy._details = _details.Copy()
            End If
            ' The tolerance fields are copied raw, so a clone's MinMaxTolerance matches the source
            ' unless its Details resolves differently through the new device's family parent.
            settingCopy._tolMM = _tolMM
            settingCopy._tolIMin = _tolIMin
            settingCopy._tolIMax = _tolIMax
            settingCopy._tolTMin = _tolTMin
            settingCopy._tolTMax = _tolTMax
            settingCopy._tolMsMin = _tolMsMin
            settingCopy._tolMsMax = _tolMsMax
            settingCopy._tolMsAdd = _tolMsAdd
            settingCopy._tolDt = _tolDt
            settingCopy._tolDtTMin = _tolDtTMin
            settingCopy._tolDtTMax = _tolDtTMax
            settingCopy._tolDtMsMin = _tolDtMsMin
            settingCopy._tolDtMsMax = _tolDtMsMax
            settingCopy._tolDtMsAdd = _tolDtMsAdd
            Return settingCopy
        End Function
        Public Overrides Function GetValue(Optional index As Integer = -1) As Double
            ' The index is ignored: a relay exposes a single value whatever setting is selected.
            Return Ir
        End Function
        Public Overrides Function GetLabel(Optional index As Integer = -1, Optional Settings As List(Of DeviceSettingContainer) = Nothing) As String
            ' The label is fixed, bypassing the base class's SettingLabels and its "R*V" and
            ' "Ir*V" expansion.
            Return "I>"
        End Function
    End Class
    ''' <summary>
    ''' Base setting: a list of selectable values with a parallel list of labels, a selected index,
    ''' optional per-value time bounds and LT multipliers, and i2t and LT-law options. It is owned
    ''' by a DeviceSettingContainer and linked to its DeviceIn.
    ''' </summary>
    <Serializable> Public Class DeviceSetting
        Public Sub New(d As DeviceIn)
            ' With a null device, both the link and the key stay unset, so DeviceIn returns
            ' Nothing and the rating-based labels use 0.
            If d IsNot Nothing Then
                Me._DeviceIn = d
                Me._DeviceInKey = d.Key
            End If
        End Sub
        Public Overridable Function GetTmin(Optional index As Integer = -1) As Double
            If index = -1 Then index = SelectedSettingIndex
            ' The per-value list is used only when its length matches SettingValues exactly. With
            ' 3 values and 3 entries, index 2 reads TminS(2); with only 2 entries, the scalar Tmin
            ' is returned for every index.
            If Me.TminS IsNot Nothing AndAlso Me.TminS.Count = Me.SettingValues.Count Then
                Return TminS(index)
            Else
                Return Me.Tmin
            End If
        End Function
        Public Overridable Function GetTmax(Optional index As Integer = -1) As Double
            If index = -1 Then index = SelectedSettingIndex
            ' Same rule as GetTmin: TmaxS applies only when it has one entry per setting value.
            If Me.TmaxS IsNot Nothing AndAlso Me.TmaxS.Count = Me.SettingValues.Count Then
                Return TmaxS(index)
            Else
                Return Me.Tmax
            End If
        End Function
        Public Overridable Function GetValue(Optional index As Integer = -1) As Double
            ' An index of -1 means the current selection; any other index must be inside
            ' SettingValues, or the List indexer throws.
            If index = -1 Then index = SelectedSettingIndex
            Return Me.SettingValues(index)
        End Function
        Public Overridable Function GetLabel(Optional index As Integer = -1, Optional Settings As List(Of DeviceSettingContainer) = Nothing) As String
            If index = -1 Then index = SelectedSettingIndex
            ' SettingLabels is indexed in parallel with SettingValues, so both lists must stay the
            ' same length.
            Dim lbl As String = Me.SettingLabels(index)
            Select Case lbl
                Case "R*V"               'RatingMultiplier
                    Dim R As Double = 0.0
                    If Me.DeviceIn IsNot Nothing Then R = Me.DeviceIn.Rating
                    ' "R*V" shows the value times the device rating, rounded to 2 decimals with
                    ' "A" appended. For example, 0.8 with Rating 250 gives "200A". With no device,
                    ' R stays 0 and the text is "0A".
                    Return Math.Round(GetValue(index) * R, 2) & "A"
                Case "Ir*V"              'RatingMultiplier
                    Dim R As Double = 0.0
                    ' "Ir*V" uses the current from getIr over the supplied settings when they are
                    ' given, and otherwise falls back to the plain device rating.
                    If Settings IsNot Nothing AndAlso Me.DeviceIn IsNot Nothing Then
                        R = Me.DeviceIn.getIr(Settings, False, False)
                    ElseIf Me.DeviceIn IsNot Nothing Then
                        R = Me.DeviceIn.Rating
                    End If
                    Return Math.Round(GetValue(index) * R, 2) & "A"
                Case Else
                    ' Any other label is returned verbatim.
                    Return lbl
            End Select
        End Function
        ''' <summary>
        ''' The per-setting list is indexed by SelectedSettingIndex with no length check, so when
        ''' present it needs an entry for every selectable index. Otherwise the scalar
        ''' RatingMultiplier is used.
        ''' </summary>
        Public Overridable Function GeRatingMultiplierForLT() As Double
            If Me.RatingMultipliersForLT IsNot Nothing Then
                Return RatingMultipliersForLT(Me.SelectedSettingIndex)
            Else
                Return Me.RatingMultiplier
            End If
        End Function
        '*added June 2017
        Private _i2tEnabled As Boolean = False
        Public Property I2tEnabled As Boolean
            Get
                ' Reads as True if any of the three flags is set. The setter writes only
                ' _i2tEnabled, so setting False still reads True while I2tAlways or I2tOn is on.
                Return _i2tEnabled OrElse _i2tAlways OrElse _i2tOn
            End Get
            Set(value As Boolean)
                _i2tEnabled = value
            End Set
        End Property
        Private _i2t As Double = -1
        Public Property I2T As Double
            Get
                Return Me._i2t
            End Get
            Set(value As Double)
                Me._i2t = value
            End Set
        End Property
        Private _i2tAlways As Boolean = False
        Public Property I2tAlways As Boolean
            Get
                Return _i2tAlways
            End Get
            Set(value As Boolean)
                _i2tAlways = value
            End Set
        End Property
        Private _i2tOn As Boolean = False
        Public Property I2tOn As Boolean
            Get
                Return _i2tOn
            End Get
            Set(value As Boolean)
                Me._i2tOn = value
            End Set
        End Property
        Private _imFixed As Boolean = False
        Public Property ImFixed As Boolean
            Get
                Return Me._imFixed
            End Get
            Set(value As Boolean)
                Me._imFixed = value
            End Set
        End Property
        Private _slope As Double = -2
        Public Property Slope As Double
            Get
                Return Me._slope
            End Get
            Set(value As Double)
                Me._slope = value
            End Set
        End Property
        '* added on 4/6/2018
        <OptionalField> Private _lw As Integer ' Single-value LT Law (kept for backward compat)
        Public Property LTLaw As Integer
            Get
                Return Me._lw
            End Get
            Set(value As Integer)
                Me._lw = value
            End Set
        End Property
        ' Comma-delimited per-setting LT Law (e.g. "15,5,15,18,5,18").
        ' Indexed by LTLawOf(i).  Falls back to _lw when the string is empty
        ' or shorter than the requested index.
        <OptionalField> Private _lws As String
        Public Property LTLaws As String
            Get
                ' A null backing string reads as "", but LTLawOf tests the raw field.
                Return If(Me._lws, "")
            End Get
            Set(value As String)
                Me._lws = value
            End Set
        End Property
        ' Returns the LT Law for the i-th setting.  Reads from the comma-delimited
        ' _lws when present, falls back to _lw otherwise.
        Public Function LTLawOf(index As Integer) As Integer
            ' Trace with _lws = "15,5,15": index 1 gives 5; index 3, a negative index, an empty
            ' piece from ",," or a non-numeric piece all fall back to _lw. Integer.TryParse
            ' accepts surrounding whitespace, so "15, 5" also yields 5 at index 1.
            If String.IsNullOrEmpty(_lws) Then Return _lw
            Dim parts = _lws.Split(","c)
            Dim v As Integer
            If index >= 0 AndAlso index < parts.Length AndAlso Integer.TryParse(parts(index), v) Then
                Return v
            End If
            Return _lw
        End Function
        ''' <summary>
        ''' Optional fields, so older data loads both i2t tolerance bounds as 0.
        ''' </summary>
        <OptionalField> Private _i2tTn As Double
        <OptionalField> Private _i2tTx As Double
        Public Property I2tTolMin As Double
            Get
                Return _i2tTn
            End Get
            Set(value As Double)
                _i2tTn = value
            End Set
        End Property
        Public Property I2tTolMax As Double
            Get
                Return _i2tTx
            End Get
            Set(value As Double)
                _i2tTx = value
            End Set
        End Property

        Private _RatingMultiplier As Double
        Public Property RatingMultiplier As Double
            Get
                Return _RatingMultiplier
            End Get
            Set(value As Double)
                _RatingMultiplier = value
            End Set
        End Property
        Private _Track As Boolean
        Public Property Track() As Boolean
            Get
                Return Me._Track
            End Get
            Set(value As Boolean)
                Me._Track = value
            End Set
        End Property
        Private _MaxInMultiplierForIi As Double = -1
        Public Property MaxInMultiplierForIi As Double
            Get
                Return Me._MaxInMultiplierForIi
            End Get
            Set(value As Double)
                Me._MaxInMultiplierForIi = value
            End Set
        End Property
        Private _GC_MultiplierOnRating As Boolean
        Public Property GC_MultiplierOnRating As Boolean
            Get
                Return Me._GC_MultiplierOnRating
            End Get
            Set(value As Boolean)
                Me._GC_MultiplierOnRating = value
            End Set
        End Property
        Private _GC_Absolute As Boolean

        Public Property GC_Absolute As Boolean
            Get
                Return Me._GC_Absolute
            End Get
            Set(value As Boolean)
                Me._GC_Absolute = value
            End Set
        End Property
        ''' <summary>
        ''' Scalar bounds used by GetTmin and GetTmax whenever the per-setting lists are absent or a
        ''' different length from SettingValues.
        ''' </summary>
        Private _Tmax, _Tmin As Double

        Public Property Tmax As Double
            Get
                Return Me._Tmax
            End Get
            Set(value As Double)
                Me._Tmax = value
            End Set
        End Property

        Public Property Tmin As Double
            Get
                Return Me._Tmin
            End Get
            Set(value As Double)
                Me._Tmin = value
            End Set
        End Property
        ''' <summary>
        ''' Per-setting time bounds; they are ignored unless their count equals SettingValues.Count.
        ''' </summary>
        Private _TminS, _TmaxS As List(Of Double)
        Public Property TminS As List(Of Double)
            Get
                Return Me._TminS
            End Get
            Set(value As List(Of Double))
                Me._TminS = value
            End Set
        End Property
        Public Property TmaxS As List(Of Double)
            Get
                Return Me._TmaxS
            End Get
            Set(value As List(Of Double))
                Me._TmaxS = value
            End Set
        End Property
        ''' <summary>
        ''' Builds a copy bound to device d. The value, label and time lists are rebuilt from
        ''' arrays, so edits to the clone's lists do not reach the source. Container is not copied
        ''' and must be assigned before the copy's SelectedSettingIndex setter or IndexInContainder
        ''' is used.
        ''' </summary>
        Public Overridable Function Clone(d As DeviceIn, Optional old_version As DeviceSetting = Nothing) As DeviceSetting
            Dim settingCopy As New DeviceSetting(d)
            ' Relies on _SettingValues and _SettingLabels being non-null, which their field
            ' initialisers provide.
            settingCopy._SettingValues = New List(Of Double)(Me._SettingValues.ToArray)
            settingCopy._SettingLabels = New List(Of String)(Me._SettingLabels.ToArray)
            If Me._RatingMultipliersForLT IsNot Nothing Then settingCopy._RatingMultipliersForLT = New List(Of Double)(Me._RatingMultipliersForLT.ToArray)
            settingCopy._Setting = Me._Setting
            settingCopy._i2t = Me._i2t
            settingCopy._i2tEnabled = Me._i2tEnabled
            settingCopy._i2tAlways = Me._i2tAlways
            settingCopy._i2tOn = Me._i2tOn
            settingCopy._imFixed = Me._imFixed
            settingCopy._RatingMultiplier = Me._RatingMultiplier
            ' Assigned through the field rather than the property, so the setter's
            ' Container.SetControling call is skipped on a copy that has no Container yet.
            settingCopy._SelectedSettingIndex = Me._SelectedSettingIndex
            settingCopy._SettingType = Me._SettingType
            settingCopy._SettingValueType = Me._SettingValueType
            settingCopy._slope = Me._slope
            settingCopy._lw = Me._lw
            settingCopy._lws = Me._lws
            settingCopy._i2tTn = Me._i2tTn
            settingCopy._i2tTx = Me._i2tTx
            settingCopy._Track = Me._Track
            settingCopy._MaxInMultiplierForIi = Me._MaxInMultiplierForIi
            settingCopy._GC_MultiplierOnRating = Me._GC_MultiplierOnRating
            settingCopy._GC_Absolute = Me._GC_Absolute
            settingCopy._Tmax = Me._Tmax
            settingCopy._Tmin = Me._Tmin
            If TminS IsNot Nothing Then settingCopy._TminS = New List(Of Double)(Me.TminS.ToArray)
            If TmaxS IsNot Nothing Then settingCopy._TmaxS = New List(Of Double)(Me.TmaxS.ToArray)
            ' When an earlier version is given, only its _i2tEnabled replaces the source's flag;
            ' every other field still comes from Me.
            If old_version IsNot Nothing Then settingCopy._i2tEnabled = old_version._i2tEnabled
            Return settingCopy
        End Function
        Private _container As DeviceSettingContainer
        ''' <summary>
        ''' Owning container, needed by IndexInContainder and by the SelectedSettingIndex setter.
        ''' </summary>
        Public Property Container As DeviceSettingContainer
            Get
                Return _container
            End Get
            Set(value As DeviceSettingContainer)
                _container = value
            End Set
        End Property
        ''' <summary>
        ''' Excluded from serialization, so after loading only _DeviceInKey survives and the
        ''' property below restores the link.
        ''' </summary>
        <NonSerialized()> Friend _DeviceIn As DeviceIn
        Private _DeviceInKey As String
        Public ReadOnly Property DeviceIn As DeviceIn
            Get
                If Me._DeviceIn IsNot Nothing Then
                    Return _DeviceIn
                ElseIf _DeviceInKey Is Nothing Then
                    Return Nothing
                Else
                    ' The project store is tried first, then the custom device table. A successful
                    ' lookup is cached; if both give Nothing, nothing is cached and the lookup is
                    ' retried on the next read.
                    _DeviceIn = ProjectData.DeserializeDeviceIn(_DeviceInKey, True)
                    If _DeviceIn Is Nothing Then _DeviceIn = GlobalData.CustomDeviceIns(_DeviceInKey)
                    Return _DeviceIn
                End If
            End Get
        End Property
        Private _Setting As String
        Public Property Setting As String
            Get
                Return Me._Setting
            End Get
            Set(value As String)
                Me._Setting = value
            End Set
        End Property
        Public Function IndexInContainder() As Integer
            ' Position of this setting within its container's Settings, found by IndexOf;
            ' Container must be set.
            Return Container.Settings.IndexOf(Me)
        End Function
        Public Enum SettingTypes
            CT
            LC
            LT
            SC
            ST
            IC
            GC
            GT
            IARMS
            S2C
            S2T
            Rating
            Iu
            ClCr
            I2t
            Protection
        End Enum
        Public Enum SettingValueTypes
            Multiplier
            Value
        End Enum
        Private _SettingType As SettingTypes
        Public Property SettingType As SettingTypes
            Get
                Return Me._SettingType
            End Get
            Set(value As SettingTypes)
                Me._SettingType = value
            End Set
        End Property
        Private _SettingValueType As SettingValueTypes
        Public Property SettingValueType As SettingValueTypes
            Get
                Return Me._SettingValueType
            End Get
            Set(value As SettingValueTypes)
                Me._SettingValueType = value
            End Set
        End Property
        Private _SettingValues As New List(Of Double)
        ''' <summary>
        ''' Read-only only as a reference: callers fill and edit the list in place, keeping
        ''' SettingLabels and any TminS/TmaxS lists aligned with it.
        ''' </summary>
        Public ReadOnly Property SettingValues As List(Of Double)
            Get
                Return Me._SettingValues
            End Get
        End Property
        Private _RatingMultipliersForLT As List(Of Double)
        Public Property RatingMultipliersForLT As List(Of Double)
            Get
                Return Me._RatingMultipliersForLT
            End Get
            Set(value As List(Of Double))
                _RatingMultipliersForLT = value
            End Set
        End Property
        Private _SettingLabels As New List(Of String)
        Public ReadOnly Property SettingLabels As List(Of String)
            Get
                Return Me._SettingLabels
            End Get
        End Property
        Private _SelectedSettingIndex As Integer
        Public Property SelectedSettingIndex As Integer
            Get
                ' A negative index is clamped to 0 and written back on read; there is no upper
                ' clamp, so a stale index can still be out of range for GetValue.
                If _SelectedSettingIndex < 0 Then _SelectedSettingIndex = 0
                Return Me._SelectedSettingIndex
            End Get
            Set(value As Integer)
                Me._SelectedSettingIndex = value
                ' Every assignment notifies the container, so Container must be set first; a
                ' negative value is stored as is and later read back as 0.
                Container.SetControling()
            End Set
        End Property
    End Class
    ''' <summary>
    ''' Immutable breaking-capacity entry for one voltage. The constructor takes (volts, Icu, Ics),
    ''' which is not the order the properties are declared in, so callers must pass Icu before Ics.
    ''' </summary>
    <Serializable> Public Class BreakingCapacityPoint
        Private _Volts, _Ics, _Icu As Double
        Public ReadOnly Property Volts As Double
            Get
                Return Me._Volts
            End Get
        End Property
        Public ReadOnly Property Ics As Double
            Get
                Return Me._Ics
            End Get
        End Property
        Public ReadOnly Property Icu As Double
            Get
                Return Me._Icu
            End Get
        End Property
        Public Sub New(v As Double, icu As Double, ics As Double)
            Me._Volts = v
            Me._Icu = icu
            Me._Ics = ics
        End Sub
    End Class
End Class
