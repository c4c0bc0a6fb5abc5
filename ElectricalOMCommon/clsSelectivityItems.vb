''' <summary>
''' Defines the saved elements of a selectivity chain: supply grid, transformer, protective device,
''' adjustable residual-current device and inrush load. It also defines a grading-margin comparison
''' and short-circuit scenario and result records. The abstract base gives every element a
''' description, notes, a fault value, a lazily created label key and two runtime-only voltage
''' fields. Each concrete element reports whether its upstream and downstream sides are HV or LV.
''' Shared getDefault factories build preset items. Each Clone copies every public
''' readable-and-writable property by reflection, then sets by hand the public fields that loop
''' cannot reach: grid type, transformer type, grading margin and device settings.
''' </summary>
<Serializable()> Public MustInherit Class SelectivityItem
    Private _Description As String
    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal value As String)
            _Description = value
        End Set
    End Property

    Private _Notes As String
    Public Property Notes() As String
        Get
            Return _Notes
        End Get
        Set(ByVal value As String)
            _Notes = value
        End Set
    End Property

    ''' <summary>
    ''' Lists and combo boxes show an element by its description. SelectivityItemDevice overrides
    ''' this to prefix a number or an exclusion marker.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    ''' <summary>
    ''' Exposes VoltageRunning, which is NonSerialized, so it reads 0 after loading until something
    ''' assigns it. getInrushTxCurrent divides by this value.
    ''' </summary>
    Public ReadOnly Property RunningVolts() As Double
        Get
            Return VoltageRunning
        End Get
    End Property

    ''' <summary>
    ''' Switches to kilovolts only above 1000, with two decimals. For example, 11000 gives "11kV",
    ''' exactly 1000 gives "1000V" and 415.456 gives "415.46V".
    ''' </summary>
    Public Shared Function RunningVoltsText(ByVal Volts As Double) As String
        If Volts > 1000 Then
            Return Math.Round(Volts / 1000, 2) & "kV"
        End If
        Return Math.Round(Volts, 2) & "V"
    End Function
    ''' <summary>
    ''' These are public fields, not properties, so no Clone copies them; a clone starts with both
    ''' at 0. They are also not saved.
    ''' </summary>
    <NonSerialized()> Public VoltageStep As Double

    <NonSerialized()> Public VoltageRunning As Double

    Private _Fault As Double

    ''' <summary>
    ''' Hidden from the property grid but readable and writable, so every reflection-based Clone
    ''' still copies it.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Property Fault() As Double
        Get
            Return _Fault
        End Get
        Set(ByVal value As Double)
            _Fault = value
        End Set
    End Property

    ''' <summary>
    ''' Each subclass must construct its own type. The reflection loops look up each source property
    ''' by name on the new object, so the target needs the same properties.
    ''' </summary>
    Public MustOverride Function Clone() As SelectivityItem

    Public Enum EnumVoltageType
        HV
        LV
    End Enum
    ''' <summary>
    ''' The Up and Down pair report the voltage level on each side of an element. For a transformer
    ''' the two can differ; for the other elements they match.
    ''' </summary>
    Public MustOverride Function VoltageTypeUp() As EnumVoltageType
    Public MustOverride Function VoltageTypeDown() As EnumVoltageType

    ''' <summary>
    ''' OptionalField lets data saved before this field existed load with Nothing. Being a field, it
    ''' is not copied by any Clone.
    ''' </summary>
    <Runtime.Serialization.OptionalField()> Public SelMarks As SelectivityMarks

    'panta apothikeuei to key tou tupou tou Description Label 
    <Runtime.Serialization.OptionalField()> Friend _LabelKey As String
    ''' <summary>
    ''' Creates the key on first request as a 32-character hex GUID and keeps it. A new item, an
    ''' item loaded from older data without the field, or a clone (the field is not copied) each
    ''' gets a fresh key.
    ''' </summary>
    Public Function LabelKey() As String
        If String.IsNullOrEmpty(_LabelKey) Then
            _LabelKey = Guid.NewGuid.ToString("N")
        End If
        Return _LabelKey
    End Function
    ''' <summary>
    ''' Protected, so only subclasses can be instantiated.
    ''' </summary>
    Protected Sub New()

    End Sub
End Class

''' <summary>
''' Load element with input current, multiplier, duration, asymmetry factor, motor type and an
''' optional overload-relay setting. It is LV on both sides whatever its values.
''' </summary>
<Serializable()> Public Class SelectivityItemInrushCurve
    Inherits SelectivityItem

    Private _InputAmps As Double
    Public Property InputAmps() As Double
        Get
            Return _InputAmps
        End Get
        Set(ByVal value As Double)
            _InputAmps = value
        End Set
    End Property

    Private _CurrentMultipier As Double
    Public Property CurrentMultipier() As Double
        Get
            Return _CurrentMultipier
        End Get
        Set(ByVal value As Double)
            _CurrentMultipier = value
        End Set
    End Property

    Private _Duration As Double
    Public Property Duration() As Double
        Get
            Return _Duration
        End Get
        Set(ByVal value As Double)
            _Duration = value
        End Set
    End Property

    Private _Type As Data.FinalCircuits.FinalCircuitType.EnumMotorTypes
    Public Property Type() As Data.FinalCircuits.FinalCircuitType.EnumMotorTypes
        Get
            Return _Type
        End Get
        Set(ByVal value As Data.FinalCircuits.FinalCircuitType.EnumMotorTypes)
            _Type = value
        End Set
    End Property

    Private _AsymFactor As Double
    Public Property AsymFactor() As Double
        Get
            Return _AsymFactor
        End Get
        Set(ByVal value As Double)
            _AsymFactor = value
        End Set
    End Property

    ''' <summary>
    ''' Both overload fields are OptionalField, so older saved items load with 0 and the enum's zero
    ''' value.
    ''' </summary>
    <Runtime.Serialization.OptionalField()> Private _overloadSetting As Double
    Public Property OverloadSetting() As Double
        Get
            Return _overloadSetting
        End Get
        Set(value As Double)
            _overloadSetting = value
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _overloadClass As OverloadRelayCurve.EnumOverloadClass
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property OverloadClass() As OverloadRelayCurve.EnumOverloadClass
        Get
            Return _overloadClass
        End Get
        Set(value As OverloadRelayCurve.EnumOverloadClass)
            _overloadClass = value
        End Set
    End Property
    ''' <summary>
    ''' Read-only and NonSerialized: the text changes only through SetOverloadCheck. It is Nothing
    ''' after loading, and the Clone loop skips it because it cannot be written.
    ''' </summary>
    Public ReadOnly Property OverloadCheck() As String
        Get
            Return _overloadCheck
        End Get
    End Property
    <NonSerialized> Private _overloadCheck As String
    Public Sub SetOverloadCheck(text As String)
        _overloadCheck = text
    End Sub
    ''' <summary>
    ''' Copies each read/write property, including the inherited Description, Notes and Fault. The
    ''' value is assigned directly, so a reference-typed value would be shared, not duplicated.
    ''' </summary>
    Public Overrides Function Clone() As SelectivityItem
        Dim _new As New SelectivityItemInrushCurve

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return _new
    End Function

    ''' <summary>
    ''' The overload setting is taken from InputAmps after that is set, so the default relay setting
    ''' starts equal to the 100 A input.
    ''' </summary>
    Public Shared Function getDefault() As SelectivityItem
        Dim _item As New SelectivityItemInrushCurve
        _item.Description = "Load"
        _item.InputAmps = 100
        _item.CurrentMultipier = 6
        _item.Duration = 5
        _item.AsymFactor = 1.6
        _item.Type = Data.FinalCircuits.FinalCircuitType.EnumMotorTypes.Other
        _item.OverloadSetting = _item.InputAmps
        _item.OverloadClass = OverloadRelayCurve.EnumOverloadClass.NA
        Return _item
    End Function

    ''' <summary>
    ''' Fixed LV on both sides; no setting of this item changes it.
    ''' </summary>
    Public Overrides Function VoltageTypeUp() As EnumVoltageType
        Return EnumVoltageType.LV
    End Function
    Public Overrides Function VoltageTypeDown() As EnumVoltageType
        Return EnumVoltageType.LV
    End Function
End Class

''' <summary>
''' Supply element holding a voltage in volts and a rating in MVA, with a grid type that fixes
''' whether it counts as HV or LV.
''' </summary>
<Serializable()> Public Class SelectivityItemGrid
    Inherits SelectivityItem

    Private _Voltage As Double
    Public Property Voltage() As Double
        Get
            Return _Voltage
        End Get
        Set(ByVal value As Double)
            _Voltage = value
        End Set
    End Property

    Private _MVA As Double
    Public Property MVA() As Double
        Get
            Return _MVA
        End Get
        Set(ByVal value As Double)
            _MVA = value
        End Set
    End Property

    Public Enum EnumGridType
        HVGrid
        LVGenerator
        LVSupply
    End Enum
    ''' <summary>
    ''' GridType is read-only, so this field is the only way to set it. getDefault and Clone set
    ''' it; the Clone property loop does not copy it.
    ''' </summary>
    Public _gridType As EnumGridType
    Public ReadOnly Property GridType() As EnumGridType
        Get
            Return _gridType
        End Get
    End Property
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Assigns the type field first because the property loop only sees the read-only GridType and
    ''' skips it. The loop then copies Voltage, MVA and the base properties.
    ''' </summary>
    Public Overrides Function Clone() As SelectivityItem
        Dim _new As New SelectivityItemGrid
        _new._gridType = Me._gridType

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return _new
    End Function

    ''' <summary>
    ''' LVGenerator and LVSupply report LV; HVGrid reports HV. VoltageTypeDown applies the same
    ''' rule, so a grid never changes level across itself.
    ''' </summary>
    Public Overrides Function VoltageTypeUp() As EnumVoltageType
        If GridType = EnumGridType.LVGenerator OrElse GridType = EnumGridType.LVSupply Then
            Return EnumVoltageType.LV
        End If
        Return EnumVoltageType.HV
    End Function
    Public Overrides Function VoltageTypeDown() As EnumVoltageType
        If GridType = EnumGridType.LVGenerator OrElse GridType = EnumGridType.LVSupply Then
            Return EnumVoltageType.LV
        End If
        Return EnumVoltageType.HV
    End Function
    ''' <summary>
    ''' Voltages are stored in volts, so the HV preset's 11000 is what RunningVoltsText would show
    ''' as "11kV". Both LV presets are identical except for the description.
    ''' </summary>
    Public Shared Function getDefault(ByVal gridType As EnumGridType) As SelectivityItem
        Dim _item As New SelectivityItemGrid
        _item._gridType = gridType

        If gridType = EnumGridType.HVGrid Then
            _item.Description = "Grid 11kV"
            _item.Voltage = 11000
            _item.MVA = 250
        ElseIf gridType = EnumGridType.LVGenerator Then
            _item.Description = "LV Generator 0.4kV"
            _item.Voltage = 400
            _item.MVA = 0.5
        ElseIf gridType = EnumGridType.LVSupply Then
            _item.Description = "LV Supply 0.4kV"
            _item.Voltage = 400
            _item.MVA = 0.5
        End If

        Return _item
    End Function

End Class

''' <summary>
''' Transformer element with a type deciding its HV/LV sides, a kVA rating, secondary voltage,
''' inrush settings and a group of damage-curve options, all shown in the property grid.
''' </summary>
<Serializable()> Public Class SelectivityItemTransformer
    Inherits SelectivityItem

    Public Enum EnumTxType
        HVLV
        HVHV
        LVLV
    End Enum
    ''' <summary>
    ''' Public field, so Clone copies it explicitly before the property loop.
    ''' </summary>
    Public Type As EnumTxType

    Private _RatingKVA As Double
    Public Property RatingKVA() As Double
        Get
            Return _RatingKVA
        End Get
        Set(ByVal value As Double)
            _RatingKVA = value
        End Set
    End Property

    Private _ShowInrushPoint As Boolean
    Public Property ShowInrushPoint() As Boolean
        Get
            Return _ShowInrushPoint
        End Get
        Set(ByVal value As Boolean)
            _ShowInrushPoint = value
        End Set
    End Property

    Private _InrushMultiplier As Double
    Public Property InrushMultiplier() As Double
        Get
            Return _InrushMultiplier
        End Get
        Set(ByVal value As Double)
            _InrushMultiplier = value
        End Set
    End Property

    Private _InrushDuration As Double
    Public Property InrushDuration() As Double
        Get
            Return _InrushDuration
        End Get
        Set(ByVal value As Double)
            _InrushDuration = value
        End Set
    End Property

    ''' <summary>
    ''' True only for HVHV. An HVLV unit returns False here even though its upstream side is HV.
    ''' </summary>
    Public Function IsHV() As Boolean
        Return Type = EnumTxType.HVHV
    End Function

    ''' <summary>
    ''' HVLV and LVLV are LV downstream; only HVHV is HV downstream. With VoltageTypeUp, HVLV gives
    ''' HV up and LV down.
    ''' </summary>
    Public Overrides Function VoltageTypeDown() As EnumVoltageType
        If Type = EnumTxType.LVLV OrElse Type = EnumTxType.HVLV Then
            Return EnumVoltageType.LV
        Else
            Return EnumVoltageType.HV
        End If
    End Function
    Public Overrides Function VoltageTypeUp() As EnumVoltageType
        If Type = EnumTxType.HVLV OrElse Type = EnumTxType.HVHV Then
            Return EnumVoltageType.HV
        Else
            Return EnumVoltageType.LV
        End If
    End Function

    Private _SecondaryVolts As Double
    Public Property SecondaryVolts() As Double
        Get
            Return _SecondaryVolts
        End Get
        Set(ByVal value As Double)
            _SecondaryVolts = value
        End Set
    End Property

    ''' <summary>
    ''' The loop writes through each setter, so ImpedancePercent is copied via its getter. A source
    ''' whose stored impedance is 0 reads as 6, so the clone stores 6. DamageInfo's setter discards
    ''' its value.
    ''' </summary>
    Public Overrides Function Clone() As SelectivityItem
        Dim _new As New SelectivityItemTransformer
        _new.Type = Me.Type

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return _new
    End Function

    ''' <summary>
    ''' Maps each enum member to its label. A value outside the three members falls through to an
    ''' empty string.
    ''' </summary>
    Public Shared Function TxTypeDesc(ByVal _type As EnumTxType) As String
        If _type = EnumTxType.HVHV Then
            Return "HV/HV"
        ElseIf _type = EnumTxType.HVLV Then
            Return "HV/LV"
        ElseIf _type = EnumTxType.LVLV Then
            Return "LV/LV"
        End If
        'something is wrong.
        Return ""
    End Function

    ''' <summary>
    ''' HVHV gets a 6600 V secondary and every other type gets 400 V. Inrush display, multiplier and
    ''' duration keep their zero or false defaults.
    ''' </summary>
    Public Shared Function getDefault(ByVal _type As EnumTxType) As SelectivityItem
        Dim _item As New SelectivityItemTransformer
        _item.Type = _type
        _item.SecondaryVolts = If(_type = EnumTxType.HVHV, 6600, 400)
        _item.RatingKVA = 1000
        _item.Description = "Transformer " & TxTypeDesc(_type)

        Return _item
    End Function


    ''' <summary>
    ''' OptionalField backing means older data loads as False, which getInrushTxCurrent treats as
    ''' three-phase.
    ''' </summary>
    <ComponentModel.DisplayName("Single-phase")>
    Public Property SinglePhase() As Boolean
        Get
            Return _singlePhase
        End Get
        Set(ByVal value As Boolean)
            _singlePhase = value
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _singlePhase As Boolean

    ''' <summary>
    ''' Computes VoltageStep × InrushMultiplier × kVA × 1000, divided by (1 or √3 × RunningVolts),
    ''' rounded to a whole number. For example, with step 1, multiplier 10, 1000 kVA, three-phase at
    ''' 400 V: 10 × 1,000,000 / 692.82 ≈ 14433.76, giving 14434. Because the arithmetic is Double, a
    ''' RunningVolts of 0 gives an infinite or NaN result instead of throwing.
    ''' </summary>
    Public Function getInrushTxCurrent() As Double
        Return Math.Round(VoltageStep * InrushMultiplier * RatingKVA * 1000 / ((If(SinglePhase, 1, Math.Sqrt(3)) * RunningVolts)))
    End Function


#Region "Transformer damage curves"
    ''' <summary>
    ''' All damage-curve fields are OptionalField, so transformers saved before they existed load
    ''' with the defaults each getter describes.
    ''' </summary>
    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Damage curve")>
    Public Property DamageCurve As Boolean
        Get
            Return _dmg
        End Get
        Set(value As Boolean)
            _dmg = value
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmg As Boolean

    ''' <summary>
    ''' A stored value of 0 or less, as in older data, reads as 6. The setter raises anything below
    ''' 0.1 to 0.1, so entering 0 or -5 stores and then shows 0.1.
    ''' </summary>
    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Impedance Z (%)")>
    Public Property ImpedancePercent As Double
        Get
            Return If(_dmgZ > 0, _dmgZ, 6)
        End Get
        Set(value As Double)
            _dmgZ = Math.Max(0.1, value)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgZ As Double

    ''' <summary>
    ''' Stored as an Integer and cast back on read, so older data maps to whichever enum member has
    ''' value 0.
    ''' </summary>
    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Standard")>
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property DamageStandard As TransformerDamageCurve.EnumStandard
        Get
            Return CType(_dmgStd, TransformerDamageCurve.EnumStandard)
        End Get
        Set(value As TransformerDamageCurve.EnumStandard)
            _dmgStd = CInt(value)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgStd As Integer

    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Insulation")>
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property Insulation As TransformerDamageCurve.EnumInsulation
        Get
            ' Kept as one Boolean: only Dry sets it. Every other value, and older data, reads back
            ' as Liquid.
            Return If(_dmgDry, TransformerDamageCurve.EnumInsulation.Dry, TransformerDamageCurve.EnumInsulation.Liquid)
        End Get
        Set(value As TransformerDamageCurve.EnumInsulation)
            _dmgDry = (value = TransformerDamageCurve.EnumInsulation.Dry)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgDry As Boolean

    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Primary winding")>
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property PrimaryWinding As TransformerDamageCurve.EnumWinding
        Get
            ' True means Star, so the default and older data read as Delta.
            Return If(_dmgPrimStar, TransformerDamageCurve.EnumWinding.Star, TransformerDamageCurve.EnumWinding.Delta)
        End Get
        Set(value As TransformerDamageCurve.EnumWinding)
            _dmgPrimStar = (value = TransformerDamageCurve.EnumWinding.Star)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgPrimStar As Boolean

    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Secondary winding")>
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property SecondaryWinding As TransformerDamageCurve.EnumWinding
        Get
            ' The flag is inverted compared with the primary: True means Delta, so the default
            ' reads as Star.
            Return If(_dmgSecDelta, TransformerDamageCurve.EnumWinding.Delta, TransformerDamageCurve.EnumWinding.Star)
        End Get
        Set(value As TransformerDamageCurve.EnumWinding)
            _dmgSecDelta = (value = TransformerDamageCurve.EnumWinding.Delta)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgSecDelta As Boolean

    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Fault frequency")>
    <ComponentModel.TypeConverter(GetType(EnumDescConverter))>
    Public Property FaultFrequency As TransformerDamageCurve.EnumFrequency
        Get
            ' Same Integer storage and zero-value default as DamageStandard.
            Return CType(_dmgFreq, TransformerDamageCurve.EnumFrequency)
        End Get
        Set(value As TransformerDamageCurve.EnumFrequency)
            _dmgFreq = CInt(value)
        End Set
    End Property
    <Runtime.Serialization.OptionalField()> Private _dmgFreq As Integer

    ''' <summary>
    ''' Fixed caption that gives the grid row something to show beside its info editor. English is
    ''' used when the language code is "_en", otherwise Greek. Assignments are discarded.
    ''' </summary>
    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("[Info]")>
    <ComponentModel.Editor(GetType(TransformerDamageInfoEditor), GetType(Drawing.Design.UITypeEditor))>
    <ComponentModel.TypeConverter(GetType(ComponentModel.TypeConverter))>
    Public Property DamageInfo As String
        Get
            Return If(Electrical2OMeditionFunctions.lang = "_en", "About the damage curves...", "Σχετικά με τις καμπύλες βλάβης...")
        End Get
        Set(value As String)
        End Set
    End Property


    ''' <summary>
    ''' Read-only and NonSerialized like OverloadCheck: set only through SetDamageCheck, Nothing
    ''' after loading, and never copied by Clone.
    ''' </summary>
    <ComponentModel.Category("Damage curve")>
    <ComponentModel.DisplayName("Damage curve check")>
    Public ReadOnly Property DamageCheck() As String
        Get
            Return _dmgCheck
        End Get
    End Property
    <NonSerialized> Private _dmgCheck As String
    Public Sub SetDamageCheck(text As String)
        _dmgCheck = text
    End Sub

#End Region

End Class

''' <summary>
''' Device variant that adds a rating, a residual trip current and a trip time. It takes its voltage
''' sides, settings and grading margin from SelectivityItemDevice.
''' </summary>
<Serializable()> Public Class SelectivityItemDeviceRCDAdj
    Inherits SelectivityItemDevice


    Private _Rating As Double
    Public Property Rating() As Double
        Get
            Return _Rating
        End Get
        Set(ByVal value As Double)
            _Rating = value
        End Set
    End Property

    Private _IDn As Double
    Public Property IDn() As Double
        Get
            Return _IDn
        End Get
        Set(ByVal value As Double)
            _IDn = value
        End Set
    End Property

    Private _TripTime As Double
    Public Property TripTime() As Double
        Get
            Return _TripTime
        End Get
        Set(ByVal value As Double)
            _TripTime = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the preset directly instead of calling the base getDefault. CTRatio is therefore left
    ''' at 0 rather than the base preset's 1.
    ''' </summary>
    Public Shared Function getDefault(ByVal _hv As Boolean) As SelectivityItem
        Dim _item As New SelectivityItemDeviceRCDAdj
        _item.Parallel = 1
        _item.Derating = 1
        _item.HV = _hv
        _item.GM = New GradingMargigCompare


        _item.Rating = 32
        _item.IDn = 30
        _item.TripTime = 0.04
        _item.Description = "Device " & If(_hv, "HV", "LV")

        Return _item

    End Function

    ''' <summary>
    ''' Overridden so the new object is an RCDAdj; the base Clone would build a plain device that
    ''' lacks Rating, IDn and TripTime. It then repeats the base's grading-margin and settings copy.
    ''' </summary>
    Public Overrides Function Clone() As SelectivityItem
        Dim _new As New SelectivityItemDeviceRCDAdj()

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        If Me.GM IsNot Nothing Then
            _new.GM = Me.GM.Clone()
        End If

        If Me.Settings IsNot Nothing Then
            _new.Settings = ElectricalOMCommon.DeviceIn.CopySettings(_new.DeviceIn, Me.Settings, False)
        End If
        Return _new
    End Function
End Class

<Serializable()> Public Class SelectivityItemDevice
    Inherits SelectivityItem


    ''' <summary>
    ''' Runtime-only link: not saved, and not copied by Clone because it is a field.
    ''' </summary>
    <NonSerialized()> Public _upstream_devise_for_GM As SelectivityItemDevice

    Private _Exclude As Boolean
    Public Property Exclude() As Boolean
        Get
            Return _Exclude
        End Get
        Set(ByVal value As Boolean)
            _Exclude = value
        End Set
    End Property

    ''' <summary>
    ''' Set to 1 by both getDefault presets; a device built with New alone starts at 0.
    ''' </summary>
    Private _Parallel As Integer
    Public Property Parallel() As Integer
        Get
            Return _Parallel
        End Get
        Set(ByVal value As Integer)
            _Parallel = value
        End Set
    End Property

    Private _Derating As Double
    Public Property Derating() As Double
        Get
            Return _Derating
        End Get
        Set(ByVal value As Double)
            _Derating = value
        End Set
    End Property

    Private _CTRatio As Double
    Public Property CTRatio() As Double
        Get
            Return _CTRatio
        End Get
        Set(ByVal value As Double)
            _CTRatio = value
        End Set
    End Property

    Private _HV As Boolean
    <ComponentModel.Browsable(False)>
    Public Property HV() As Boolean
        Get
            Return _HV
        End Get
        Set(ByVal value As Boolean)
            _HV = value
        End Set
    End Property

    Private _DeviceId As String
    <ComponentModel.Browsable(False)>
    Public Property DeviceId() As String
        Get
            Return _DeviceId
        End Get
        Set(ByVal value As String)
            _DeviceId = value
        End Set
    End Property

    ''' <summary>
    ''' GM is saved but, as a field, it is skipped by the property loop, so Clone duplicates it
    ''' explicitly. _DeviceNo is not saved, so ToString shows 0 after loading until it is assigned.
    ''' </summary>
    Public GM As GradingMargigCompare
    <NonSerialized()> Public _DeviceNo As Integer


    ''' <summary>
    ''' Looks the device up in the project data by DeviceId on every read; nothing is cached here.
    ''' Without an id it returns Nothing.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property DeviceIn() As DeviceIn
        Get
            If DeviceId IsNot Nothing Then
                Return ProjectData.getDeviceIn(DeviceId, False)
            Else : Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' The loop must run before the settings copy. It sets DeviceId, and _new.DeviceIn resolves the
    ''' target device from that id. Settings are then copied for that device rather than assigned by
    ''' reference.
    ''' </summary>
    Public Overrides Function Clone() As SelectivityItem
        Dim _new As New SelectivityItemDevice

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        If Me.GM IsNot Nothing Then
            _new.GM = Me.GM.Clone()
        End If

        If Me.Settings IsNot Nothing Then
            _new.Settings = ElectricalOMCommon.DeviceIn.CopySettings(_new.DeviceIn, Me.Settings, False)
        End If

        Return _new
    End Function
    ''' <summary>
    ''' The HV flag alone decides both sides.
    ''' </summary>
    Public Overrides Function VoltageTypeUp() As EnumVoltageType
        If Not HV Then
            Return EnumVoltageType.LV
        End If
        Return EnumVoltageType.HV
    End Function
    Public Overrides Function VoltageTypeDown() As EnumVoltageType
        If Not HV Then
            Return EnumVoltageType.LV
        End If
        Return EnumVoltageType.HV
    End Function
    ''' <summary>
    ''' CTRatio is fixed at 1 per the existing note. The grading margin starts as an empty
    ''' comparison, and Settings stays Nothing.
    ''' </summary>
    Public Shared Function getDefault(ByVal _hv As Boolean) As SelectivityItem
        Dim _item As New SelectivityItemDevice
        _item.Parallel = 1
        _item.Derating = 1
        _item.CTRatio = 1 'pros to paron to perdeftike fix to 1
        _item.HV = _hv
        _item.GM = New GradingMargigCompare
        _item.Description = "Device " & If(_hv, "HV", "LV")

        Return _item

    End Function
    ''' <summary>
    ''' Shows the resolved device's description with manufacturer, or "None" when there is no id or
    ''' the lookup finds nothing.
    ''' </summary>
    Public ReadOnly Property Device() As String
        Get
            If DeviceIn IsNot Nothing Then
                Return DeviceIn.DescriptionWithManufacturer
            End If
            Return "None"
        End Get
    End Property

    ''' <summary>
    ''' An excluded item shows "Exc - " plus its description; otherwise the run number is shown in
    ''' brackets, such as "(3) Feeder".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return If(Exclude, "Exc - ", "(" & _DeviceNo & ") ") & Description
    End Function


    Public Sub New()
        MyBase.New()
    End Sub


    ''' <summary>
    ''' Public field, so it is saved but skipped by the Clone loop; Clone rebuilds it through
    ''' DeviceIn.CopySettings.
    ''' </summary>
    Public Settings As List(Of ElectricalOMCommon.DeviceIn.DeviceSettingContainer)

End Class

''' <summary>
''' Grading margin that also records which upstream device it is compared against.
''' </summary>
<Serializable()> Public Class GradingMargigCompare
    Inherits GradingMargin

    Private _UpStreamDeviceID As Object
    Public Property UpStreamDeviceID() As Object
        Get
            Return _UpStreamDeviceID
        End Get
        Set(ByVal value As Object)
            _UpStreamDeviceID = value
        End Set
    End Property

    ''' <summary>
    ''' Casts the result of GM_gpoint to a gPoint and stores it through SetGMPointSAVED. A result of
    ''' another type makes the cast throw.
    ''' </summary>
    Public Sub SetGpoint()
        SetGMPointSAVED(CType(GM_gpoint(), MiviTro.Geometry.gPoint))
    End Sub



    ''' <summary>
    ''' SetGpoint runs only after every property is copied, so the stored point is taken from the
    ''' copied state rather than from a fresh object.
    ''' </summary>
    Public Overrides Function Clone() As GradingMargin
        Dim _new As New GradingMargigCompare

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        _new.SetGpoint()
        Return _new
    End Function
End Class

''' <summary>
''' Named short-circuit case selecting a supply and optional parallel groups, with an on/off flag.
''' </summary>
<Serializable()> Public Class ShortCircuitScenario
    Public Name As String
    Public Key As String
    Public Notes As String
    Public SupplyKey As String
    Public ParallelIdentical As String
    Public ParallelNonIdentical As String
    Public Active As Boolean

    ''' <summary>
    ''' Builds a composite key, adding "_" plus each parallel key that is non-empty. For example,
    ''' "S1" with "A" and an empty second key gives "S1_A". A Nothing SupplyKey contributes an empty
    ''' string, because &amp; treats Nothing as empty.
    ''' </summary>
    Public Function ActiveSupplyKey()
        Return SupplyKey & If(ParallelIdentical IsNot Nothing AndAlso ParallelIdentical.Length > 0, "_" & ParallelIdentical, "") & If(ParallelNonIdentical IsNot Nothing AndAlso ParallelNonIdentical.Length > 0, "_" & ParallelNonIdentical, "")
    End Function

    ''' <summary>
    ''' Returns Name whenever it is not Nothing, even if empty. Only an unnamed scenario shows the
    ''' type name with "(On)" or "(Off)".
    ''' </summary>
    Public Overrides Function ToString() As String
        If Name IsNot Nothing Then
            Return Name
        End If
        Return MyBase.ToString & " " & "(" & If(Active, "On", "Off") & ")"
    End Function

    Public Sub New()

    End Sub
End Class

''' <summary>
''' Result record for one scenario: start and end short-circuit currents, their limited values,
''' motor contribution flag and backup rating.
''' </summary>
<Serializable()> Public Class ShortCircuitCalc
    Public Property ScenarioKey As String
    Public Property IscStart As Double
    Public Property IscEnd As Double
    Public Property IscStartLim As Double
    Public Property IscEndLim As Double
    Public Property MotorContribution As Boolean
    Public Property BackUpkA As Double

    Public Sub New()

    End Sub
    ''' <summary>
    ''' All seven auto-properties are readable and writable Double, Boolean or String values, so the
    ''' reflection loop copies every one of them.
    ''' </summary>
    Public Function Clone() As ShortCircuitCalc
        Dim _new As New ShortCircuitCalc

        For Each p As Reflection.PropertyInfo In Me.GetType.GetProperties
            If p.CanRead AndAlso p.CanWrite Then
                _new.GetType.GetProperty(p.Name).SetValue(_new, p.GetValue(Me, Nothing), Nothing)
            End If
        Next

        Return _new
    End Function
End Class
