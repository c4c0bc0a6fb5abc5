''' <summary>
''' Wraps one XML element that describes a busbar entry and exposes its attributes as typed
''' properties. Reads and writes go straight to the element, so edits land in whatever XML tree
''' holds it. Most stored values follow one pattern. The getter returns a fixed default when the
''' attribute is absent and otherwise converts its text with VB's implicit conversion. The setter
''' adds the attribute on first write or overwrites it. Read-only properties build on these values:
''' voltage-drop multiples, an operating temperature, cross-sections from resistances and the
''' family's material, loop-based neutral and CPC impedances, and withstand figures derived from
''' I2t.
''' </summary>
Public Class BusbarBinder
    ''' <summary>
    ''' Family reference that the material-dependent cross-section properties read. It is Friend, so
    ''' other code in the assembly can also assign it after construction.
    ''' </summary>
    Friend _Famely As BusbarFamelyBinder
    ''' <summary>
    ''' The wrapped element. No property caches anything; every get and set touches this element's
    ''' attributes directly.
    ''' </summary>
    Dim _x As Xml.Linq.XElement
    ''' <summary>
    ''' Stores references to both arguments as given. Neither is checked for Nothing, so a null
    ''' element only fails on the first attribute access.
    ''' </summary>
    Public Sub New(ByVal x As Xml.Linq.XElement, ByVal f As BusbarFamelyBinder)
        _x = x
        _Famely = f
    End Sub
    Public ReadOnly Property Famely As BusbarFamelyBinder
        Get
            Return _Famely
        End Get
    End Property
    Public ReadOnly Property XElement As Xml.Linq.XElement
        Get
            Return _x
        End Get
    End Property
#Region "Editor Functions"


    ''' <summary>
    ''' Leaves Famely as Nothing. LiveCSA, CPCInregralCSA and CPCCasingCSA then throw a
    ''' NullReferenceException once they reach the material check, while the plain attribute
    ''' properties still work.
    ''' </summary>
    Public Sub New(ByVal x As Xml.Linq.XElement)
        _x = x
    End Sub
    ''' <summary>
    ''' ID and Description assume the attribute already exists. Attribute returns Nothing for a
    ''' missing name, so reading or writing either on an element without it throws.
    ''' </summary>
    Public Property ID() As String
        Get
            Return _x.Attribute("ID").Value
        End Get
        Set(ByVal value As String)
            _x.Attribute("ID").Value = value
        End Set
    End Property

    Public Property Description() As String
        Get
            Return _x.Attribute("Description").Value
        End Get
        Set(ByVal value As String)
            _x.Attribute("Description").Value = value
        End Set
    End Property

    ''' <summary>
    ''' A missing attribute reads as False. Stored text goes through VB's String-to-Boolean
    ''' conversion, which accepts True/False or numeric text and throws InvalidCastException on
    ''' anything else.
    ''' </summary>
    Public Property Hidden() As Boolean
        Get
            If _x.Attribute("Hidden") Is Nothing Then Return False
            Return _x.Attribute("Hidden").Value
        End Get
        Set(ByVal value As Boolean)
            If _x.Attribute("Hidden") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Hidden", value))
            Else
                _x.Attribute("Hidden").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Rating defaults to 1 rather than the 0 used by most numeric properties here.
    ''' </summary>
    Public Property Rating() As Double
        Get
            If _x.Attribute("Rating") Is Nothing Then Return 1
            Return _x.Attribute("Rating").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Rating") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Rating", value))
            Else
                _x.Attribute("Rating").Value = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' RVoltageDrop3(3PH)=RVoltageDrop*sqrt(3)
    ''' </summary>
    Public ReadOnly Property RVoltageDrop3() As Double
        Get
            Return RVoltageDrop * Math.Sqrt(3)
        End Get
    End Property
    ''' <summary>
    ''' Reactive counterpart of RVoltageDrop3 with the same √3 scaling; e.g. XVoltageDrop 0.02 gives
    ''' about 0.0346.
    ''' </summary>
    Public ReadOnly Property XVoltageDrop3() As Double
        Get
            Return XVoltageDrop * Math.Sqrt(3)
        End Get
    End Property
    ''' <summary>
    ''' The single-phase figure is twice the stored per-conductor value, e.g. RVoltageDrop 0.06
    ''' gives 0.12. Because it reads RVoltageDrop, it includes that getter's 1.2 adjustment.
    ''' </summary>
    Public ReadOnly Property RVoltageDrop1() As Double
        Get
            Return 2 * RVoltageDrop
        End Get
    End Property

    ''' <summary>
    ''' Twice XVoltageDrop, so it follows the XLive20-first lookup in that getter.
    ''' </summary>
    Public ReadOnly Property XVoltageDrop1() As Double
        Get
            Return 2 * XVoltageDrop
        End Get
    End Property
    ''' <summary>
    ''' Returns 0 when absent. Otherwise the stored text is converted to Double and compared against
    ''' RLive20 before being returned.
    ''' </summary>
    Public Property RVoltageDrop() As Double
        Get
            If _x.Attribute("RVoltageDrop") Is Nothing Then Return 0
            Dim d As Double = _x.Attribute("RVoltageDrop").Value
            ' When the stored value equals RLive20 after rounding the difference to four decimals,
            ' the getter returns it times 1.2. For example, RLive20 0.05 and stored 0.05 read back
            ' as 0.06. The setter stores the raw number, so writing a value equal to RLive20 reads
            ' back 1.2 times larger. With RLive20 absent (0), only a value rounding to 0 matches,
            ' and 0 stays 0. OperatingTemp, N_R, CPC_R and the voltage-drop multiples all see the
            ' adjusted figure.
            If Math.Abs(Math.Round(d - Me.RLive20, 4)) = 0 Then
                d *= 1.2
            End If

            Return d
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("RVoltageDrop") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("RVoltageDrop", value))
            Else
                _x.Attribute("RVoltageDrop").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Reads prefer XLive20 when it parses and is positive. A zero, negative or unparseable XLive20
    ''' falls through to XVoltageDrop, and to 0 if that is absent too.
    ''' </summary>
    Public Property XVoltageDrop() As Double
        Get
            If _x.Attribute("XLive20") IsNot Nothing Then
                Dim d As Double = 0
                If Double.TryParse(_x.Attribute("XLive20").Value, d) AndAlso d > 0 Then Return d
            End If
            If _x.Attribute("XVoltageDrop") Is Nothing Then Return 0
            Return _x.Attribute("XVoltageDrop").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("XVoltageDrop") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("XVoltageDrop", value))
            Else
                _x.Attribute("XVoltageDrop").Value = value
            End If
            ' The setter writes the same value to XLive20 as well, so the XLive20-first getter
            ' returns what was just set rather than an older XLive20.
            If _x.Attribute("XLive20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("XLive20", value))
            Else
                _x.Attribute("XLive20").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Template for most numeric properties below: an absent attribute reads as 0. Present text is
    ''' converted with VB's implicit String-to-Double conversion, which follows the current culture
    ''' and throws on non-numeric text. The setter writes the Double back as text through the same
    ''' conversion.
    ''' </summary>
    Public Property RLive20() As Double
        Get
            If _x.Attribute("RLive20") Is Nothing Then Return 0
            Return _x.Attribute("RLive20").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("RLive20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("RLive20", value))
            Else
                _x.Attribute("RLive20").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' RCPC20 and RSteelCasingCPC20 feed CPC_R's fallback chain and the integral and casing
    ''' cross-sections. The X counterparts feed CPC_X.
    ''' </summary>
    Public Property RCPC20() As Double
        Get
            If _x.Attribute("RCPC20") Is Nothing Then Return 0
            Return _x.Attribute("RCPC20").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("RCPC20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("RCPC20", value))
            Else
                _x.Attribute("RCPC20").Value = value
            End If
        End Set
    End Property

    Public Property XCPC20() As Double
        Get
            If _x.Attribute("XCPC20") Is Nothing Then Return 0
            Return _x.Attribute("XCPC20").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("XCPC20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("XCPC20", value))
            Else
                _x.Attribute("XCPC20").Value = value
            End If
        End Set
    End Property
    Public Property RSteelCasingCPC20() As Double
        Get
            If _x.Attribute("RSteelCasingCPC20") Is Nothing Then Return 0
            Return _x.Attribute("RSteelCasingCPC20").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("RSteelCasingCPC20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("RSteelCasingCPC20", value))
            Else
                _x.Attribute("RSteelCasingCPC20").Value = value
            End If
        End Set
    End Property

    Public Property XSteelCasingCPC20() As Double
        Get
            If _x.Attribute("XSteelCasingCPC20") Is Nothing Then Return 0
            Return _x.Attribute("XSteelCasingCPC20").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("XSteelCasingCPC20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("XSteelCasingCPC20", value))
            Else
                _x.Attribute("XSteelCasingCPC20").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Nothing in this class derives values from the Loop_Ph_Ph_* pair. The Loop_Ph_PN_* and
    ''' Loop_Ph_PE_* values feed N_R/N_X and CPC_R/CPC_X.
    ''' </summary>
    Public Property Loop_Ph_Ph_R() As Double
        Get
            If _x.Attribute("Loop_Ph_Ph_R") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_Ph_R").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_Ph_R") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_Ph_R", value))
            Else
                _x.Attribute("Loop_Ph_Ph_R").Value = value
            End If
        End Set
    End Property
    Public Property Loop_Ph_PN_R() As Double
        Get
            If _x.Attribute("Loop_Ph_PN_R") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_PN_R").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_PN_R") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_PN_R", value))
            Else
                _x.Attribute("Loop_Ph_PN_R").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' When positive, this value overrides the RCPC20/casing combination in CPC_R.
    ''' </summary>
    Public Property Loop_Ph_PE_R() As Double
        Get
            If _x.Attribute("Loop_Ph_PE_R") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_PE_R").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_PE_R") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_PE_R", value))
            Else
                _x.Attribute("Loop_Ph_PE_R").Value = value
            End If
        End Set
    End Property
    Public Property Loop_Ph_Ph_X() As Double
        Get
            If _x.Attribute("Loop_Ph_Ph_X") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_Ph_X").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_Ph_X") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_Ph_X", value))
            Else
                _x.Attribute("Loop_Ph_Ph_X").Value = value
            End If
        End Set
    End Property
    Public Property Loop_Ph_PN_X() As Double
        Get
            If _x.Attribute("Loop_Ph_PN_X") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_PN_X").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_PN_X") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_PN_X", value))
            Else
                _x.Attribute("Loop_Ph_PN_X").Value = value
            End If
        End Set
    End Property
    Public Property Loop_Ph_PE_X() As Double
        Get
            If _x.Attribute("Loop_Ph_PE_X") Is Nothing Then Return 0
            Return _x.Attribute("Loop_Ph_PE_X").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Loop_Ph_PE_X") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Loop_Ph_PE_X", value))
            Else
                _x.Attribute("Loop_Ph_PE_X").Value = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' Plain stored value. getPeakFactor does not read or write it.
    ''' </summary>
    Public Property PeakkA() As Double
        Get
            If _x.Attribute("PeakkA") Is Nothing Then Return 0
            Return _x.Attribute("PeakkA").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("PeakkA") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("PeakkA", value))
            Else
                _x.Attribute("PeakkA").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Shares the I2t attribute with the I2t property but returns the raw stored number, 0 when
    ''' absent, with no withstand fallback. An editor bound here therefore shows 0 where I2t reports
    ''' a derived figure.
    ''' </summary>
    Public Property I2t_Editor() As Double
        Get
            If _x.Attribute("I2t") Is Nothing Then Return 0
            Return _x.Attribute("I2t").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("I2t") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("I2t", value))
            Else
                _x.Attribute("I2t").Value = value
            End If
        End Set
    End Property
#End Region
    ''' <summary>
    '''I2t=IscAt1_kA^2*Sec 
    ''' </summary>
    Public Property I2t() As Double
        Get
            ' Both a missing attribute and a stored 0 leave I2tValue at 0 and select the derived
            ' figure, so writing 0 through the setter restores the derived value.
            Dim I2tValue As Double = 0
            If _x.Attribute("I2t") IsNot Nothing Then
                I2tValue = _x.Attribute("I2t").Value
            End If
            If I2tValue = 0 Then
                ' WithStandIsc is scaled by 1000, squared, multiplied by WithStandTime and divided
                ' by 1000. For example, 50 and 1 give 50000² × 1 / 1000 = 2,500,000.
                Dim Iscm = WithStandIsc * 1000
                Dim time = WithStandTime
                Return Iscm * Iscm * time / 1000
            Else
                Return I2tValue
            End If

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("I2t") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("I2t", value))
            Else
                _x.Attribute("I2t").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Backed by the IscAt1sec attribute, not one named after the property. A missing value gives
    ''' 0, which makes the derived I2t 0.
    ''' </summary>
    Public Property WithStandIsc() As Double
        Get
            If _x.Attribute("IscAt1sec") Is Nothing Then Return 0
            Return _x.Attribute("IscAt1sec").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("IscAt1sec") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("IscAt1sec", value))
            Else
                _x.Attribute("IscAt1sec").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 1, so the derived I2t uses a factor of 1 when no time is stored.
    ''' </summary>
    Public Property WithStandTime() As Double
        Get
            If _x.Attribute("WithStandTime") Is Nothing Then Return 1
            Return _x.Attribute("WithStandTime").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("WithStandTime") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("WithStandTime", value))
            Else
                _x.Attribute("WithStandTime").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Ch15, Ch33 and Ch100 are plain stored values, 0 when absent. No other member of this class
    ''' reads them.
    ''' </summary>
    Public Property Ch15() As Double
        Get
            If _x.Attribute("Ch15") Is Nothing Then Return 0
            Return _x.Attribute("Ch15").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ch15") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ch15", value))
            Else
                _x.Attribute("Ch15").Value = value
            End If
        End Set
    End Property

    Public Property Ch33() As Double
        Get
            If _x.Attribute("Ch33") Is Nothing Then Return 0
            Return _x.Attribute("Ch33").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ch33") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ch33", value))
            Else
                _x.Attribute("Ch33").Value = value
            End If
        End Set
    End Property
    Public Property Ch100() As Double
        Get
            If _x.Attribute("Ch100") Is Nothing Then Return 0
            Return _x.Attribute("Ch100").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ch100") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ch100", value))
            Else
                _x.Attribute("Ch100").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Resolves a value for the attribute passed in, falling back in order. First the saved
    ''' positive value, then (for def above 35) the nearest lower saved Ca attribute in steps of 5
    ''' down to Ca35, then the getDefaultCa table. With onlySaved True it stops after the first
    ''' check and returns 0.
    ''' </summary>
    Public Function getCa(ByVal temp As Xml.Linq.XAttribute, ByVal def As Double, ByVal Optional onlySaved As Boolean = False) As Double
        ' Only non-empty numeric text counts as saved. Empty, non-numeric, zero and negative
        ' values all fall through as if the attribute were missing.
        If temp IsNot Nothing AndAlso temp.Value IsNot Nothing AndAlso temp.Value.Length > 0 AndAlso IsNumeric(temp.Value) Then
            Dim d = CDbl(temp.Value)
            If d > 0 Then Return d
        End If
        ' The inner lookups pass True, so a missing neighbour yields 0 instead of starting its own
        ' walk or returning a table default.
        If onlySaved Then
            Return 0
        End If
        ' Worked case: def 50 with no Ca50 or Ca45 but Ca40 = 0.95. The loop probes Ca50 (0), Ca45
        ' (0), then Ca40, and returns 0.95. If nothing is stored down to Ca35, the result is
        ' getDefaultCa(50) = 0.9.
        If def > 35 Then
            Dim dval As Double = 0
            ' The walk starts at def itself, so the first probe repeats the caller's attribute.
            ' CInt rounds a fractional def (52.5 becomes 52), and such a def probes names like
            ' Ca47 that none of the properties here write.
            For x As Integer = CInt(def) To 35 Step -5
                dval = getCa(_x.Attribute("Ca" & x), def, True)
                If dval > 0 Then
                    Return dval
                End If
            Next
        End If
        ' Reached when nothing positive was found, including always for def of 35 or less.
        Return getDefaultCa(def)

    End Function
    ''' <summary>
    ''' Step table. Below 40 gives 1, exactly 40 gives 0.97, above 40 up to 45 gives 0.93, up to 50
    ''' gives 0.9, and anything higher gives 0.86. A NaN input fails every comparison and lands on
    ''' 0.86.
    ''' </summary>
    Public Function getDefaultCa(ByVal temp As Double) As Double
        If temp < 40 Then
            Return 1
        ElseIf temp <= 40 Then
            Return 0.97
        ElseIf temp <= 45 Then
            Return 0.93
        ElseIf temp <= 50 Then
            Return 0.9
        Else
            Return 0.86
        End If
    End Function
    ''' <summary>
    ''' For Ca10 through Ca35, def is at most 35. A missing or non-positive value therefore skips
    ''' the neighbour walk and gets 1 from getDefaultCa.
    ''' </summary>
    Public Property Ca10() As Double
        Get
            Dim d = CStr(10)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)
        End Get
        Set(ByVal value As Double)
            ' Stores the value as given. Writing 0 or a negative number makes the getter treat the
            ' attribute as missing and fall back.
            If _x.Attribute("Ca10") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca10", value))
            Else
                _x.Attribute("Ca10").Value = value
            End If
        End Set
    End Property


    Public Property Ca15() As Double
        Get
            Dim d = CStr(15)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca15") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca15", value))
            Else
                _x.Attribute("Ca15").Value = value
            End If
        End Set
    End Property
    Public Property Ca20() As Double
        Get

            Dim d = CStr(20)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca20") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca20", value))
            Else
                _x.Attribute("Ca20").Value = value
            End If
        End Set
    End Property

    Public Property Ca25() As Double
        Get
            Dim d = CStr(25)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)


        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca25") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca25", value))
            Else
                _x.Attribute("Ca25").Value = value
            End If
        End Set
    End Property

    Public Property Ca30() As Double
        Get

            Dim d = CStr(30)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca30") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca30", value))
            Else
                _x.Attribute("Ca30").Value = value
            End If
        End Set
    End Property

    Public Property Ca35() As Double
        Get
            Dim d = CStr(35)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca35") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca35", value))
            Else
                _x.Attribute("Ca35").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' The walk covers 40 then 35, so a missing Ca40 can borrow a saved Ca35; otherwise it reads
    ''' 0.97.
    ''' </summary>
    Public Property Ca40() As Double
        Get
            Dim d = CStr(40)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca40") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca40", value))
            Else
                _x.Attribute("Ca40").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Probes Ca45, Ca40, Ca35 in that order before defaulting to 0.93.
    ''' </summary>
    Public Property Ca45() As Double
        Get

            Dim d = CStr(45)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca45") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca45", value))
            Else
                _x.Attribute("Ca45").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Probes from Ca50 down to Ca35, defaulting to 0.9.
    ''' </summary>
    Public Property Ca50() As Double
        Get
            Dim d = CStr(50)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)


        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca50") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca50", value))
            Else
                _x.Attribute("Ca50").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' From Ca55 upward, the getter takes the nearest saved lower value at or above Ca35, and
    ''' otherwise defaults to 0.86.
    ''' </summary>
    Public Property Ca55() As Double
        Get
            Dim d = CStr(55)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca55") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca55", value))
            Else
                _x.Attribute("Ca55").Value = value
            End If
        End Set
    End Property
    Public Property Ca60() As Double
        Get
            Dim d = CStr(60)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca60") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca60", value))
            Else
                _x.Attribute("Ca60").Value = value
            End If
        End Set
    End Property

    Public Property Ca65() As Double
        Get
            Dim d = CStr(65)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca65") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca65", value))
            Else
                _x.Attribute("Ca65").Value = value
            End If
        End Set
    End Property

    Public Property Ca70() As Double
        Get
            Dim d = CStr(70)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca70") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca70", value))
            Else
                _x.Attribute("Ca70").Value = value
            End If
        End Set
    End Property
    Public Property Ca75() As Double
        Get
            Dim d = CStr(75)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca75") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca75", value))
            Else
                _x.Attribute("Ca75").Value = value
            End If
        End Set
    End Property

    Public Property Ca80() As Double
        Get

            Dim d = CStr(80)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca80") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca80", value))
            Else
                _x.Attribute("Ca80").Value = value
            End If
        End Set
    End Property

    Public Property Ca85() As Double
        Get

            Dim d = CStr(85)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)


        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca85") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca85", value))
            Else
                _x.Attribute("Ca85").Value = value
            End If
        End Set
    End Property

    Public Property Ca90() As Double
        Get
            Dim d = CStr(90)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca90") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca90", value))
            Else
                _x.Attribute("Ca90").Value = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The longest walk: Ca95 probes twelve attributes, from Ca95 down to Ca35, before the 0.86
    ''' default.
    ''' </summary>
    Public Property Ca95() As Double

        Get

            Dim d = CStr(95)
            Return getCa(_x.Attribute("Ca" & d), CDbl(d), False)

        End Get
        Set(ByVal value As Double)
            If _x.Attribute("Ca95") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("Ca95", value))
            Else
                _x.Attribute("Ca95").Value = value
            End If
        End Set
    End Property


    ''' <summary>
    ''' A positive value overrides the integral cross-section that CPC_CSA would otherwise derive
    ''' from RCPC20.
    ''' </summary>
    Public Property CPC_CSA_Given_Integral() As Double
        Get
            If _x.Attribute("CPC_CSA_Given_Integral") Is Nothing Then Return 0
            Return _x.Attribute("CPC_CSA_Given_Integral").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("CPC_CSA_Given_Integral") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("CPC_CSA_Given_Integral", value))
            Else
                _x.Attribute("CPC_CSA_Given_Integral").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' A positive value overrides the casing cross-section that CPC_CSA would otherwise derive from
    ''' RSteelCasingCPC20.
    ''' </summary>
    Public Property CPC_CSA_Given_Casing() As Double
        Get
            If _x.Attribute("CPC_CSA_Given_Casing") Is Nothing Then Return 0
            Return _x.Attribute("CPC_CSA_Given_Casing").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("CPC_CSA_Given_Casing") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("CPC_CSA_Given_Casing", value))
            Else
                _x.Attribute("CPC_CSA_Given_Casing").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' When positive, this value is returned by OperatingTemp unchanged, bypassing the
    ''' resistance-based estimate and its floor of 70.
    ''' </summary>
    Public Property FullLoadTempGiven() As Double
        Get
            If _x.Attribute("FullLoadTempGiven") Is Nothing Then Return 0
            Return _x.Attribute("FullLoadTempGiven").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("FullLoadTempGiven") Is Nothing Then
                _x.Add(New Xml.Linq.XAttribute("FullLoadTempGiven", value))
            Else
                _x.Attribute("FullLoadTempGiven").Value = value
            End If
        End Set
    End Property
    ReadOnly Property OperatingTemp() As Double
        Get
            If FullLoadTempGiven > 0 Then Return FullLoadTempGiven
            If Me.RLive20 > 0 Then
                ' Inverts a linear temperature rise from 20 using a coefficient of 0.004 and the
                ' adjusted RVoltageDrop. For example, a ratio of 1.3 gives 20 + 0.3 / 0.004 = 95.
                ' A stored RVoltageDrop equal to RLive20 reads back as 1.2 times it, giving
                ' exactly 70. Math.Round rounds halves to even.
                Dim r = Math.Round((20 + ((RVoltageDrop / RLive20 - 1) / 0.004)))
                ' Estimates below 70, including ratios under 1.2 and negative results, are raised
                ' to 70.
                If r < 70 Then r = 70
                Return r
            End If
            Return 70
        End Get
    End Property
    ''' <summary>
    ''' Derives a cross-section from the resistivity constant (1.8e-8, or 2.9e-8 for Al) and RLive20
    ''' divided by 1000, scaled by 1e6 and rounded to 4 decimals. For example, RLive20 0.1 gives
    ''' 0.018 / 0.0001 = 180. Non-positive resistance returns 0 before Famely is touched.
    ''' </summary>
    ReadOnly Property LiveCSA() As Double
        Get
            If Me.RLive20 <= 0 Then Return 0
            Dim rho As Double = 0.000000018


            ' Any material other than Al keeps the first constant.
            If Me.Famely.Material = EnumBusbarMaterial.Al Then
                rho = 0.000000029
            End If
            Return Math.Round(1000000 * rho * 1 / (Me.RLive20 / 1000), 4)
        End Get
    End Property
    ''' <summary>
    ''' The same formula as LiveCSA, applied to RCPC20.
    ''' </summary>
    ReadOnly Property CPCInregralCSA() As Double
        Get
            If Me.RCPC20 <= 0 Then Return 0
            Dim rho As Double = 0.000000018
            If Me.Famely.Material = EnumBusbarMaterial.Al Then
                rho = 0.000000029
            End If
            Return Math.Round(1000000 * rho * 1 / (Me.RCPC20 / 1000), 4)
        End Get
    End Property
    ''' <summary>
    ''' Casing cross-section chosen by the family's casing material. Al and Cu use the resistivity
    ''' formula on RSteelCasingCPC20.
    ''' </summary>
    ReadOnly Property CPCCasingCSA() As Double
        Get
            If Me.RSteelCasingCPC20 <= 0 Then Return 0
            If Me.Famely.CaseMaterial = EnumBusbarCasingMaterial.Al Then
                Dim rho As Double = 0.000000029
                Return Math.Round(1000000 * rho * 1 / (Me.RSteelCasingCPC20 / 1000), 4)
            ElseIf Me.Famely.CaseMaterial = EnumBusbarCasingMaterial.Cu Then
                Dim rho As Double = 0.000000018
                Return Math.Round(1000000 * rho * 1 / (Me.RSteelCasingCPC20 / 1000), 4)
            Else
                ' Any casing material other than Al or Cu (Steel in the enum) divides a fixed
                ' constant by the resistance instead, rounded to 4 decimals.
                Return Math.Round(18.56435 / RSteelCasingCPC20, 4)
            End If
        End Get
    End Property
    ''' <summary>
    ''' The neutral resistance is the phase-neutral loop minus the adjusted line resistance. For
    ''' example, loop 0.15 and RVoltageDrop 0.06 give 0.09. A result can go negative if the loop is
    ''' smaller; a non-positive loop gives 0.
    ''' </summary>
    Public ReadOnly Property N_R() As Double
        Get
            If Loop_Ph_PN_R > 0 Then
                Return Loop_Ph_PN_R - Me.RVoltageDrop
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Same subtraction for reactance, using XVoltageDrop's XLive20-first value.
    ''' </summary>
    Public ReadOnly Property N_X() As Double
        Get
            If Loop_Ph_PN_X > 0 Then
                Return Loop_Ph_PN_X - Me.XVoltageDrop
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Takes the first applicable source. A positive phase-PE loop minus line resistance comes
    ''' first. Next is the parallel combination of integral and casing resistances when both are
    ''' positive. Then whichever one is positive, then 0.
    ''' </summary>
    Public ReadOnly Property CPC_R() As Double
        Get
            If Loop_Ph_PE_R > 0 Then
                Return Loop_Ph_PE_R - Me.RVoltageDrop
            ElseIf Me.RCPC20 > 0 AndAlso Me.RSteelCasingCPC20 > 0 Then
                ' Parallel resistors: 0.2 and 0.3 give 0.06 / 0.5 = 0.12, lower than either alone.
                Return (Me.RCPC20 * Me.RSteelCasingCPC20) / (Me.RCPC20 + Me.RSteelCasingCPC20)
            ElseIf Me.RCPC20 > 0 Then
                Return Me.RCPC20
            ElseIf Me.RSteelCasingCPC20 > 0 Then
                Return Me.RSteelCasingCPC20
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' The same precedence as CPC_R, applied to the reactance attributes.
    ''' </summary>
    Public ReadOnly Property CPC_X() As Double
        Get
            If Loop_Ph_PE_X > 0 Then
                Return Loop_Ph_PE_X - Me.XVoltageDrop
            ElseIf Me.XCPC20 > 0 AndAlso Me.XSteelCasingCPC20 > 0 Then
                Return (Me.XCPC20 * Me.XSteelCasingCPC20) / (Me.XCPC20 + Me.XSteelCasingCPC20)
            ElseIf Me.XCPC20 > 0 Then
                Return Me.XCPC20
            ElseIf Me.XSteelCasingCPC20 > 0 Then
                Return Me.XSteelCasingCPC20
            End If
            Return 0
        End Get
    End Property

    ''' <summary>
    ''' Adds casing and integral cross-sections. Each part takes its Given override when positive,
    ''' otherwise the derived value, so either half may contribute 0.
    ''' </summary>
    Public ReadOnly Property CPC_CSA() As Double
        Get
            Dim casing As Double = 0
            If Me.CPC_CSA_Given_Casing > 0 Then
                casing = Me.CPC_CSA_Given_Casing
            Else
                casing = CPCCasingCSA
            End If
            Dim integral As Double = 0
            If CPC_CSA_Given_Integral > 0 Then
                integral = Me.CPC_CSA_Given_Integral
            Else
                integral = Me.CPCInregralCSA
            End If
            Return casing + integral
        End Get
    End Property

    ''' <summary>
    ''' Divides the square root of I2t × 1000 by LiveCSA, rounded to 4 decimals. For example, I2t
    ''' 2,500,000 gives √2.5e9 = 50000, and 50000 / 180 ≈ 277.7778. A zero cross-section returns 0.
    ''' </summary>
    ReadOnly Property K_Live() As Double
        Get
            If LiveCSA > 0 Then
                Return Math.Round(Math.Sqrt(Me.I2t * 1000) / LiveCSA, 4)
            End If
            Return 0
        End Get
    End Property


    ''' <summary>
    ''' Typed as Object. The empty case returns a boxed Integer 0, and otherwise a Double rounded to
    ''' 2 decimals, so callers get different runtime types.
    ''' </summary>
    ReadOnly Property K_CPC_Basbar() As Object
        Get
            If Me.CPCInregralCSA <= 0 Then Return 0
            Return Math.Round(Math.Sqrt(Me.I2t * 1000) / Me.CPCInregralCSA, 2)
        End Get
    End Property

    ''' <summary>
    ''' The same calculation as K_CPC_Basbar, using CPCCasingCSA. It also returns Object: Integer 0
    ''' or a Double.
    ''' </summary>
    ReadOnly Property K_CPC_Case() As Object
        Get
            If Me.CPCCasingCSA <= 0 Then Return 0
            Return Math.Round(Math.Sqrt(Me.I2t * 1000) / Me.CPCCasingCSA, 2)
        End Get
    End Property
    ''' <summary>
    ''' In the cross-section formulas only Al changes the constant; every other value uses the first
    ''' one.
    ''' </summary>
    Public Enum EnumBusbarMaterial
        Cu
        Al
    End Enum

    ''' <summary>
    ''' In CPCCasingCSA, Al and Cu use resistivity constants, while Steel, and any value outside the
    ''' two, takes the fixed-constant branch.
    ''' </summary>
    Public Enum EnumBusbarCasingMaterial
        Cu
        Al
        Steel
    End Enum


    ''' <summary>
    ''' Step lookup on the kA value, with upper bounds inclusive from 6 on. For example, 4.5 gives
    ''' 1.5, 15 gives 2.0, exactly 50 gives 2.1, and 50.1 gives 2.2. Being Shared, it reads no
    ''' instance state.
    ''' </summary>
    Public Shared Function getPeakFactor(ByVal IscKA As Double) As Double
        If IscKA < 4.5 Then
            Return 1.0 'Not Specified 
        ElseIf IscKA <= 6.0 Then
            Return 1.5 'Not Specified 
        ElseIf IscKA <= 10.0 Then
            Return 1.7 'Not Specified 
        ElseIf IscKA <= 20.0 Then
            Return 2.0 'Not Specified 
        ElseIf IscKA <= 50.0 Then
            Return 2.1 'Not Specified 
        Else
            Return 2.2 'Not Specified 
        End If
    End Function
End Class
