' Wraps one XML element that describes a device family and exposes its attributes as typed
' properties, so that callers can read and edit the family without handling XML directly. Every
' property reads from and writes to the wrapped element straight away, so the element itself is
' the only state. A missing attribute usually reads as a fixed default, and setters create the
' attribute on first write. The family's devices are wrapped lazily in DeviceInXBinder objects and
' cached. Child elements hold the time-current curves copied from grids, the attachments, the
' discrimination links and the cascading links to other families, and those links are keyed by the
' other family's Id.
Imports System.Globalization
Imports System.Windows.Forms

''' <summary>
''' Several properties assume that the wrapped element sits under a parent element that carries Type
''' and Name attributes, and DeviceInXBinders assumes a Devices child element.
''' </summary>
Public Class DeviceFamelyXBinder
    ''' <summary>
    ''' Creates a new DeviceFamelyXBinder that binds an XElement with a device family item.
    ''' </summary>
    ''' <param name="xe">The XElement that stores the device family item.</param>
    Public Sub New(xe As XElement)
        ' The binder keeps a reference to the caller's element and does not copy it, so each
        ' change made through a property shows up in the caller's XML tree and in any other binder
        ' over the same element.
        _x = xe
    End Sub
    Private _x As XElement
    Public ReadOnly Property x As XElement
        Get
            Return _x
        End Get
    End Property
    ''' <summary>
    ''' Stored as the text True or False. A missing attribute reads as False, and the setter adds
    ''' the attribute before its first write, so an unset flag and a flag set to False read the
    ''' same.
    ''' </summary>
    Public Property HasARMS As Boolean
        Get

            If x.Attribute("HasARMS") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("HasARMS").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("HasARMS") Is Nothing Then x.Add(New XAttribute("HasARMS", False))
            x.Attribute("HasARMS").Value = value
        End Set
    End Property


    Public Property AllowFineTuneIr As Boolean
        Get

            If x.Attribute("AllowFineTuneIr") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("AllowFineTuneIr").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("AllowFineTuneIr") Is Nothing Then x.Add(New XAttribute("AllowFineTuneIr", False))
            x.Attribute("AllowFineTuneIr").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as 0. The getter converts with CDbl, which follows the current
    ''' culture, unlike GetDouble below, so the stored text must match the culture in use when it is
    ''' read.
    ''' </summary>
    Public Property FineTuneMinIrMult As Double
        Get

            If x.Attribute("FineTuneMinIrMult") Is Nothing Then
                Return 0
            Else
                Return CDbl(x.Attribute("FineTuneMinIrMult").Value)
            End If
        End Get
        Set(value As Double)
            ' The attribute is created before it is written. The placeholder value passed here is
            ' replaced straight away on the next line.
            If x.Attribute("FineTuneMinIrMult") Is Nothing Then x.Add(New XAttribute("FineTuneMinIrMult", False))
            x.Attribute("FineTuneMinIrMult").Value = value
        End Set
    End Property
    Public Property DigitalRelayIDMT As Boolean
        Get

            If x.Attribute("DigitalRelayIDMT") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("DigitalRelayIDMT").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("DigitalRelayIDMT") Is Nothing Then x.Add(New XAttribute("DigitalRelayIDMT", False))
            x.Attribute("DigitalRelayIDMT").Value = value
        End Set
    End Property
    Public Property DigitalRelay As Boolean
        Get

            If x.Attribute("DigitalRelay") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("DigitalRelay").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("DigitalRelay") Is Nothing Then x.Add(New XAttribute("DigitalRelay", False))
            x.Attribute("DigitalRelay").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as 1. Unlike the optional doubles below, setting 1 still writes
    ''' the attribute.
    ''' </summary>
    Public Property DigitalRelayInitPrimaryCT As Integer
        Get

            If x.Attribute("DigitalRelayInitPrimaryCT") Is Nothing Then
                Return 1
            Else
                Return CInt(x.Attribute("DigitalRelayInitPrimaryCT").Value)
            End If
        End Get
        Set(value As Integer)
            If x.Attribute("DigitalRelayInitPrimaryCT") Is Nothing Then x.Add(New XAttribute("DigitalRelayInitPrimaryCT", value))
            x.Attribute("DigitalRelayInitPrimaryCT").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as 2. The setter always writes the value, even 2, which differs
    ''' from DigitalRelayEFCurveNum further down.
    ''' </summary>
    Public Property DigitalRelayCurveNum As Integer
        Get

            If x.Attribute("DigitalRelayCurveNum") Is Nothing Then
                Return 2
            Else
                Return CInt(x.Attribute("DigitalRelayCurveNum").Value)
            End If
        End Get
        Set(value As Integer)
            If x.Attribute("DigitalRelayCurveNum") Is Nothing Then x.Add(New XAttribute("DigitalRelayCurveNum", value))
            x.Attribute("DigitalRelayCurveNum").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Reads an attribute as an invariant-culture floating-point number. Both a missing attribute
    ''' and text that does not parse return 0, so for example "0,5" gives 0 and not 0.5. A stored
    ''' value and an absent one therefore cannot be told apart when the result is 0.
    ''' </summary>
    Private Function GetDouble(name As String) As Double
        If x.Attribute(name) IsNot Nothing Then
            Dim d As Double
            If Double.TryParse(x.Attribute(name).Value, NumberStyles.Float, CultureInfo.InvariantCulture, d) Then
                Return d
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Counterpart of GetDouble. Zero or a negative value removes the attribute rather than storing
    ''' it, so a later GetDouble returns 0 either way. Positive values are written in invariant
    ''' culture, for example 0.25 becomes "0.25" whatever the machine's locale, and this keeps the
    ''' file readable on any locale.
    ''' </summary>
    Private Sub SetDouble(name As String, value As Double)
        If value <= 0 Then
            x.Attribute(name)?.Remove()
        Else
            x.SetAttributeValue(name, value.ToString(CultureInfo.InvariantCulture))
        End If
    End Sub
    ''' <summary>
    ''' Each Relay* double property below goes through GetDouble and SetDouble, so 0 means "not set"
    ''' and a negative value is never kept.
    ''' </summary>
    Public Property RelaySatIs() As Double
        Get
            Return GetDouble("RelaySatIs")
        End Get
        Set(value As Double)
            SetDouble("RelaySatIs", value)
        End Set
    End Property
    Public Property RelaySatIn() As Double
        Get
            Return GetDouble("RelaySatIn")
        End Get
        Set(value As Double)
            SetDouble("RelaySatIn", value)
        End Set
    End Property
    Public Property RelaySatIn0() As Double
        Get
            Return GetDouble("RelaySatIn0")
        End Get
        Set(value As Double)
            SetDouble("RelaySatIn0", value)
        End Set
    End Property
    Public Property RelayMinOpTime() As Double
        Get
            Return GetDouble("RelayMinOpTime")
        End Get
        Set(value As Double)
            SetDouble("RelayMinOpTime", value)
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as an empty string. Setting Nothing, an empty string or whitespace
    ''' removes the attribute, so the getter and setter round-trip without storing empty attributes.
    ''' Only this string property trims surrounding spaces before it stores the value.
    ''' </summary>
    Public Property RelayMinOpRange As String
        Get
            Return If(x.Attribute("RelayMinOpRange")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayMinOpRange")?.Remove()
            Else
                x.SetAttributeValue("RelayMinOpRange", value.Trim())
            End If
        End Set
    End Property
    Public Property RelayIdmtStart() As Double
        Get
            Return GetDouble("RelayIdmtStart")
        End Get
        Set(value As Double)
            ' Only values above 1 are kept. For example 1.5 is stored as "1.5", while 1 or 0.8
            ' becomes 0 and removes the attribute, so the getter then returns 0.
            SetDouble("RelayIdmtStart", If(value > 1, value, 0))
        End Set
    End Property
    ''' <summary>
    ''' The string properties from here to RelayTDScaleCurves follow the same rule: a missing
    ''' attribute reads as "", whitespace-only input removes the attribute, and any other text is
    ''' stored as given without trimming.
    ''' </summary>
    Public Property RelaySatCurves As String
        Get
            Return If(x.Attribute("RelaySatCurves")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelaySatCurves")?.Remove()
            Else
                x.SetAttributeValue("RelaySatCurves", value)
            End If
        End Set
    End Property
    Public Property RelayRanges As String
        Get
            Return If(x.Attribute("RelayRanges")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayRanges")?.Remove()
            Else
                x.SetAttributeValue("RelayRanges", value)
            End If
        End Set
    End Property
    Public Property RelayRangesEF As String
        Get
            Return If(x.Attribute("RelayRangesEF")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayRangesEF")?.Remove()
            Else
                x.SetAttributeValue("RelayRangesEF", value)
            End If
        End Set
    End Property
    Public Property RelayLibCurves As String
        Get
            Return If(x.Attribute("RelayLibCurves")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayLibCurves")?.Remove()
            Else
                x.SetAttributeValue("RelayLibCurves", value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A string that contain semi-colon (;)del IlabelIn text.
    ''' Used for display the relay knob name on DigschemaGr sheet.
    ''' </summary>
    ''' <returns></returns>
    Public Property RelayLabels As String
        Get
            Return If(x.Attribute("RelayLabels")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayLabels")?.Remove()
            Else
                x.SetAttributeValue("RelayLabels", value)
            End If
        End Set
    End Property

    Public Property RelayLabelsEF As String
        Get
            Return If(x.Attribute("RelayLabelsEF")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayLabelsEF")?.Remove()
            Else
                x.SetAttributeValue("RelayLabelsEF", value)
            End If
        End Set
    End Property
    Public Property RelayTol As String
        Get
            Return If(x.Attribute("RelayTol")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayTol")?.Remove()
            Else
                x.SetAttributeValue("RelayTol", value)
            End If
        End Set
    End Property
    Public Property RelayTDScale() As Double
        Get
            Return GetDouble("RelayTDScale")
        End Get
        Set(value As Double)
            ' The same threshold applies as for RelayIdmtStart. A scale of 1 or less is not stored
            ' and reads back as 0.
            SetDouble("RelayTDScale", If(value > 1, value, 0))
        End Set
    End Property
    Public Property RelayTDScaleCurves As String
        Get
            Return If(x.Attribute("RelayTDScaleCurves")?.Value, "")
        End Get
        Set(value As String)
            If String.IsNullOrWhiteSpace(value) Then
                x.Attribute("RelayTDScaleCurves")?.Remove()
            Else
                x.SetAttributeValue("RelayTDScaleCurves", value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The default is 2, and it is kept by leaving the attribute out instead of writing it.
    ''' </summary>
    Public Property DigitalRelayEFCurveNum As Integer
        Get
            If x.Attribute("DigitalRelayEFCurveNum") Is Nothing Then
                Return 2
            Else
                ' The value is parsed through GetDouble, so unparsable text gives 0 rather than
                ' the default 2. CInt then rounds half to even ("2.5" gives 2 and "3.5" gives 4),
                ' and Math.Max lifts any negative result such as "-1" to 0.
                Return Math.Max(0, CInt(GetDouble("DigitalRelayEFCurveNum")))
            End If
        End Get
        Set(value As Integer)
            ' Writing 2 removes the attribute, so a family stored with the default and one never
            ' set look the same in the XML. Any other value, including 0, is written.
            If value = 2 Then
                'Delete if value was 2 , i mean default value
                x.Attribute("DigitalRelayEFCurveNum")?.Remove()
            Else
                'else set value
                x.SetAttributeValue("DigitalRelayEFCurveNum", value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' A string that contain semi-colon (;) Del typeCharacteristic of digital relay.
    ''' </summary>
    ''' <returns></returns>
    Public Property RelayCurves As String
        Get
            If x.Attribute("RelayCurves") Is Nothing Then Return ""
            Return x.Attribute("RelayCurves").Value
        End Get
        Set(value As String)
            ' Only Nothing or an empty string clears the attribute here. Unlike the whitespace
            ' check used by the other string properties, text made only of spaces is stored as it
            ' is.
            If String.IsNullOrEmpty(value) Then
                x.Attribute("RelayCurves")?.Remove()
                Exit Property
            End If
            If x.Attribute("RelayCurves") Is Nothing Then x.Add(New XAttribute("RelayCurves", value))
            x.Attribute("RelayCurves").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A string that contain semi-colon (;) Del typeCharacteristic of digital relay EARTH FAULT.
    ''' </summary>
    ''' <returns></returns>
    Public Property RelayCurvesEF As String
        Get
            Return If(x.Attribute("RelayCurvesEF")?.Value, "")
        End Get
        Set(value As String)
            ' The clearing rule matches RelayCurves: only an empty value removes the attribute,
            ' and SetAttributeValue creates the attribute or overwrites it in a single call.
            If String.IsNullOrEmpty(value) Then
                x.Attribute("RelayCurvesEF")?.Remove()
                Exit Property
            End If
            x.SetAttributeValue("RelayCurvesEF", value)
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as 0, but the setter creates the attribute with 1 before it
    ''' overwrites it with the requested value. The value is converted with CDbl, which uses the
    ''' current culture.
    ''' </summary>
    Public Property FineTuneIrStep As Double
        Get

            If x.Attribute("FineTuneIrStep") Is Nothing Then
                Return 0
            Else
                Return CDbl(x.Attribute("FineTuneIrStep").Value)
            End If
        End Get
        Set(value As Double)
            If x.Attribute("FineTuneIrStep") Is Nothing Then x.Add(New XAttribute("FineTuneIrStep", 1))
            x.Attribute("FineTuneIrStep").Value = value
        End Set
    End Property
    Public Property UseBreakingTime As Boolean
        Get

            If x.Attribute("UseBreakingTime") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("UseBreakingTime").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("UseBreakingTime") Is Nothing Then x.Add(New XAttribute("UseBreakingTime", False))
            x.Attribute("UseBreakingTime").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as 0.05, and the setter seeds the attribute with the same value
    ''' before writing. The getter's CDbl conversion follows the current culture.
    ''' </summary>
    Public Property BreakingTime As Double
        Get

            If x.Attribute("BreakingTime") Is Nothing Then
                Return 0.05
            Else
                Return CDbl(x.Attribute("BreakingTime").Value)
            End If
        End Get
        Set(value As Double)
            If x.Attribute("BreakingTime") Is Nothing Then x.Add(New XAttribute("BreakingTime", 0.05))
            x.Attribute("BreakingTime").Value = value
        End Set
    End Property
    ''' <summary>
    ''' The default is 0.02 and is handled the same way as BreakingTime.
    ''' </summary>
    Public Property NonTrippingTime As Double
        Get

            If x.Attribute("NonTrippingTime") Is Nothing Then
                Return 0.02
            Else
                Return CDbl(x.Attribute("NonTrippingTime").Value)
            End If
        End Get
        Set(value As Double)
            If x.Attribute("NonTrippingTime") Is Nothing Then x.Add(New XAttribute("NonTrippingTime", 0.02))
            x.Attribute("NonTrippingTime").Value = value
        End Set
    End Property

    Public Property Hidden As Boolean
        Get

            If x.Attribute("Hidden") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("Hidden").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("Hidden") Is Nothing Then x.Add(New XAttribute("Hidden", False))
            x.Attribute("Hidden").Value = value
        End Set
    End Property
    Public Property SCasINST As Boolean
        Get

            If x.Attribute("SCasINST") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("SCasINST").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("SCasINST") Is Nothing Then x.Add(New XAttribute("SCasINST", False))
            x.Attribute("SCasINST").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Unlike most properties, this one has no default. The getter and the setter both require the
    ''' Id attribute to exist, and reading .Value from a missing attribute throws. The
    ''' discrimination and cascading methods compare against this value.
    ''' </summary>
    Public Property Id As String
        Get
            Return x.Attribute("Id").Value
        End Get
        Set(value As String)
            x.Attribute("Id").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Get or set the MCB curve
    ''' </summary>
    ''' <returns></returns>
    Public Property MCBCurveType As String
        Get
            ' A missing attribute reads as a single space, not an empty string, and the setter
            ' seeds that same single space before writing. Callers that test for "no curve"
            ' therefore have to allow for " ".
            If x.Attribute("MCBCurveType") Is Nothing Then
                Return " "
            End If
            Return x.Attribute("MCBCurveType").Value
        End Get
        Set(value As String)
            If x.Attribute("MCBCurveType") Is Nothing Then
                x.Add(New XAttribute("MCBCurveType", " "))
            End If
            x.Attribute("MCBCurveType").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Get or set the MCB curve
    ''' FOR MCB = 0
    ''' FOR MCGG = 1
    ''' FOR MCCB = 2
    ''' FOR HRC Fuses = 3
    ''' </summary>
    ''' <returns></returns>
    Public Property RelayType As Integer
        Get
            If x.Attribute("RelayType") Is Nothing Then
                Return 0
            End If
            ' The stored text must convert with CInt. A missing attribute reads as 0.
            Return CInt(x.Attribute("RelayType").Value)
        End Get
        Set(value As Integer)
            If x.Attribute("RelayType") Is Nothing Then x.Add(New XAttribute("RelayType", 0))
            x.Attribute("RelayType").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Return True a value that Determin if type of RCD is adjustable .
    ''' </summary>
    ''' <value></value>
    Public Property RCDAdjustable As Boolean
        Get

            If x.Attribute("RCDAdjustable") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("RCDAdjustable").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("RCDAdjustable") Is Nothing Then x.Add(New XAttribute("RCDAdjustable", False))
            x.Attribute("RCDAdjustable").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Return a string value that indicate the RCD type .
    ''' </summary>
    ''' <value></value>
    Public Property RCDType As String
        Get

            ' A missing attribute reads as "". The setter seeds "" and then writes the value, so
            ' the attribute stays present after any write, even when the value is empty.
            If x.Attribute("RCDType") Is Nothing Then
                Return ""
            Else
                Return CStr(x.Attribute("RCDType").Value)
            End If
        End Get
        Set(value As String)
            If x.Attribute("RCDType") Is Nothing Then x.Add(New XAttribute("RCDType", ""))
            x.Attribute("RCDType").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Cache for DeviceInXBinders. It stays Nothing until the first read and is never reset.
    ''' </summary>
    Private _DeviceInXBinders As List(Of DeviceInXBinder)
    ''' <summary>
    ''' Return a list of all devices in a device family . 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DeviceInXBinders() As List(Of DeviceInXBinder)
        Get
            ' After the first call the same list instance is returned. Devices added to or removed
            ' from the XML afterwards are not reflected, and changes made to the returned list do
            ' not touch the XML.
            If _DeviceInXBinders IsNot Nothing Then Return _DeviceInXBinders
            Dim DeviceXBinders As New List(Of DeviceInXBinder)()
            ' This needs a Devices child element, because Element returns Nothing when there is
            ' none and enumerating it then fails. Each child of Devices becomes one
            ' DeviceInXBinder in document order.
            For Each xe As XElement In _x.Element("Devices").Elements
                DeviceXBinders.Add(New DeviceInXBinder(xe))
            Next
            _DeviceInXBinders = DeviceXBinders
            Return DeviceXBinders
        End Get
    End Property
    ''' <summary>
    ''' Return the Name of divce type as string.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            ' The Name attribute is required here, just as for Id, because a missing attribute
            ' throws instead of returning a default.
            Return x.Attribute("Name").Value
        End Get
        Set(value As String)
            x.Attribute("Name").Value = value
        End Set
    End Property

    ''' <summary>
    ''' These cascading fields live only on this object and are never read from or written to the
    ''' XML. They must be set before NameForCascading or AddCascatingTable is used, or those members
    ''' see the defaults False and 0.
    ''' </summary>
    Public Cascading_HasRatingRage As Boolean

    Public Cascading_RatingRageFrom As Double = 0
    Public Cascading_RatingRageTo As Double = 0
    Public ReadOnly Property NameForCascading() As String
        Get
            If Me.Cascading_HasRatingRage Then
                ' For example, with the range flag set, From = 10, To = 63 and Name = "ABC", the
                ' result is "10-63 ABC". The doubles are turned into text with the current
                ' culture, so fractional bounds may use a comma.
                Return Cascading_RatingRageFrom & "-" & Cascading_RatingRageTo & " " & Name
            Else
                Return Name
            End If
        End Get
    End Property

    ''' <summary>
    ''' It indicate the type of the device family e.g (breaker or relay or switch-disconnecter or MCCB)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Type() As DeviceType.EnumDeviceInType
        Get
            ' The type belongs to the parent element, not to this family, so every family under
            ' the same parent shares it. Setting it changes the parent's attribute for all of
            ' those families at once. The attribute is expected to hold the enum's integer value.
            Return CType(x.Parent.Attribute("Type").Value, DeviceType.EnumDeviceInType)
        End Get
        Set(value As DeviceType.EnumDeviceInType)
            x.Parent.Attribute("Type").Value = CInt(value)
        End Set
    End Property
    ''' <summary>
    ''' Return the Trippping type of this device family , for CB or Fuse(tfm,hf) , MC,HC
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TrippingType() As DeviceFamely.EnumTrippingType
        Get
            ' TrippingType is required and stored as the enum's integer value. Unlike most
            ' properties, it has no default when the attribute is missing.
            Return CType(x.Attribute("TrippingType").Value, DeviceFamely.EnumTrippingType)
        End Get
        Set(value As DeviceFamely.EnumTrippingType)
            x.Attribute("TrippingType").Value = CInt(value)
        End Set
    End Property
    ''' <summary>
    ''' Can set or return the Stantant like BS ,IEC .
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Compliance() As String
        Get
            ' Compliance is required, just as Name is, because a missing attribute throws instead
            ' of returning a default.
            Return x.Attribute("Compliance").Value
        End Get
        Set(value As String)
            x.Attribute("Compliance").Value = value
        End Set
    End Property
    ''' <summary>
    ''' This property determine if the fuse is designed according to the standards EN/IEC 60282-1,DIN VDE0636 or any other one. fuse general design is according to standards 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fuse3036() As Boolean
        Get

            ' The property name differs from the stored attribute name IsFuse3036. Code that reads
            ' the XML directly has to use the attribute name.
            If x.Attribute("IsFuse3036") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("IsFuse3036").Value)
            End If
        End Get
        Set(value As Boolean)
            ' The boolean properties from here on seed a missing attribute with the new value
            ' itself rather than with False. The result is the same, because the next line writes
            ' the value again.
            If x.Attribute("IsFuse3036") Is Nothing Then x.Add(New XAttribute("IsFuse3036", value))
            x.Attribute("IsFuse3036").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin that device is an Arc-Fault Detection and Interruptiion.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Afd() As Boolean
        Get

            If x.Attribute("Afd") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("Afd").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("Afd") Is Nothing Then x.Add(New XAttribute("Afd", value))
            x.Attribute("Afd").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin that device is bi direction .
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property BiDir() As Boolean
        Get

            If x.Attribute("BiDir") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("BiDir").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("BiDir") Is Nothing Then x.Add(New XAttribute("BiDir", value))
            x.Attribute("BiDir").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin that device is an Earth leakage circuit breaker.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property EVRCD() As Boolean
        Get

            If x.Attribute("EVRCD") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("EVRCD").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("EVRCD") Is Nothing Then x.Add(New XAttribute("EVRCD", value))
            x.Attribute("EVRCD").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin if Product has  to be permanently polarized .
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property P5() As Boolean
        Get

            If x.Attribute("P5") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("P5").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("P5") Is Nothing Then x.Add(New XAttribute("P5", value))
            x.Attribute("P5").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin if  Product has to be permanently polarized and easily identistionable
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property P3() As Boolean
        Get

            If x.Attribute("P3") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("P3").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("P3") Is Nothing Then x.Add(New XAttribute("P3", value))
            x.Attribute("P3").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin if RSV device has a reflex contact and could not be closed by manul commend in short time .
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Reflex() As Boolean
        Get

            If x.Attribute("Reflex") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("Reflex").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("Reflex") Is Nothing Then x.Add(New XAttribute("Reflex", value))
            x.Attribute("Reflex").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin if the Element is of logic condetion type.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Mlogic() As DeviceType.MlogicType
        Get

            If x.Attribute("Mlogic") Is Nothing Then
                Return DeviceType.MlogicType.None
            Else
                ' The text is converted to the enum through CType. A missing attribute reads as
                ' MlogicType.None.
                Return CType(x.Attribute("Mlogic").Value, DeviceType.MlogicType)
            End If
        End Get
        Set(value As DeviceType.MlogicType)
            ' On first write the attribute is created from the enum value. The next line then
            ' stores the enum's integer form, so the persisted text is numeric.
            If x.Attribute("Mlogic") Is Nothing Then x.Add(New XAttribute("Mlogic", value))
            x.Attribute("Mlogic").Value = CInt(value)
        End Set
    End Property
    ''' <summary>
    ''' Determin if graphs of device has checed and validate by supervised
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Checked As Boolean
        Get

            If x.Attribute("Checked") Is Nothing Then
                Return False
            Else
                Return CBool(x.Attribute("Checked").Value)
            End If
        End Get
        Set(value As Boolean)
            If x.Attribute("Checked") Is Nothing Then x.Add(New XAttribute("Checked", value))
            x.Attribute("Checked").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin Who has created the graphs
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CreatedBy As String
        Get

            ' A missing attribute reads as a fixed default name, and the setter seeds that same
            ' name before writing.
            If x.Attribute("CreatedBy") Is Nothing Then
                Return "GARVAVIK"
            Else
                Return x.Attribute("CreatedBy").Value
            End If
        End Get
        Set(value As String)
            If x.Attribute("CreatedBy") Is Nothing Then x.Add(New XAttribute("CreatedBy", "GARVAVIK"))
            x.Attribute("CreatedBy").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Determin Who has checked and validated the graphs created.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CheckedBy As String
        Get

            If x.Attribute("CheckedBy") Is Nothing Then
                Return "GARVAVIK"
            Else
                Return x.Attribute("CheckedBy").Value
            End If
        End Get
        Set(value As String)
            If x.Attribute("CheckedBy") Is Nothing Then x.Add(New XAttribute("CheckedBy", "GARVAVIK"))
            x.Attribute("CheckedBy").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Return the RCD_IDn for SCOPF 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property RCD_IDn As Integer
        Get
            ' The stored text is converted with CInt, and a missing attribute reads as 0.
            If x.Attribute("RCD_IDn") Is Nothing Then
                Return 0
            Else
                Return CInt(x.Attribute("RCD_IDn").Value)
            End If
        End Get
        Set(value As Integer)
            If x.Attribute("RCD_IDn") Is Nothing Then x.Add(New XAttribute("RCD_IDn", value))
            x.Attribute("RCD_IDn").Value = value
        End Set
    End Property
#Region "Minimum Curve"

    ''' <summary>
    ''' Replaces the CurveMin child with the grid's points. Each row whose first two cells both hold
    ''' a value becomes a P element, with column 0 as x and column 1 as y, in row order. Rows with
    ''' an empty cell, such as the grid's blank entry row, are skipped, and nothing checks that the
    ''' values are numeric.
    ''' </summary>
    Public Sub SetMinTimeCurve(dg As DataGridView)
        ' The element is created if needed and then cleared. RemoveAll drops old points and any
        ' attributes on CurveMin, so the result holds only the current grid contents.
        If (x.Element("CurveMin") Is Nothing) Then x.Add(New XElement("CurveMin"))
        x.Element("CurveMin").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows()
            If (r.Cells(0).Value IsNot Nothing) AndAlso (r.Cells(1).Value IsNot Nothing) Then
                x.Element("CurveMin").Add(
                    New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
#End Region
#Region "Maximum Curve"

    ''' <summary>
    ''' Works the same way as SetMinTimeCurve but writes into CurveMax.
    ''' </summary>
    Public Sub SetMaxTimeCurve(dg As DataGridView)
        If (x.Element("CurveMax") Is Nothing) Then x.Add(New XElement("CurveMax"))
        x.Element("CurveMax").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows()
            If (r.Cells(0).Value IsNot Nothing) AndAlso (r.Cells(1).Value IsNot Nothing) Then
                x.Element("CurveMax").Add(
                    New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
#End Region
#Region "Minimum Earth Curve"

    ''' <summary>
    ''' Works the same way as SetMinTimeCurve but writes into EarthCurveMin, which keeps the
    ''' earth-fault curve apart from the phase curves.
    ''' </summary>
    Public Sub SetMinTimeEarthCurve(dg As DataGridView)
        If (x.Element("EarthCurveMin") Is Nothing) Then x.Add(New XElement("EarthCurveMin"))
        x.Element("EarthCurveMin").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows()
            If (r.Cells(0).Value IsNot Nothing) AndAlso (r.Cells(1).Value IsNot Nothing) Then
                x.Element("EarthCurveMin").Add(
                    New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
#End Region
#Region "Maximum Earth Curve"

    ''' <summary>
    ''' Works the same way as SetMinTimeCurve but writes into EarthCurveMax.
    ''' </summary>
    Public Sub SetMaxTimeEarthCurve(dg As DataGridView)
        If (x.Element("EarthCurveMax") Is Nothing) Then x.Add(New XElement("EarthCurveMax"))
        x.Element("EarthCurveMax").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows()
            If (r.Cells(0).Value IsNot Nothing) AndAlso (r.Cells(1).Value IsNot Nothing) Then
                x.Element("EarthCurveMax").Add(
                    New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
#End Region
#Region "Attachments"

    ''' <summary>
    ''' The given element is appended to Attachments. LINQ to XML adds it directly when it has no
    ''' parent; otherwise a copy is added, so the caller's element stays where it was.
    ''' </summary>
    Public Sub AddAttachment(a As XElement)
        If (x.Element("Attachments") Is Nothing) Then x.Add(New XElement("Attachments"))
        x.Element("Attachments").Add(a)
    End Sub

    ''' <summary>
    ''' Removes the attachment at the given zero-based position in the order returned by
    ''' Attachments.
    ''' </summary>
    Public Sub RemoveAttachment(index As Integer)
        Attachments(index).Remove()
    End Sub

    ''' <summary>
    ''' Reading this property creates an empty Attachments element when none exists, so even a read
    ''' changes the XML. The returned sequence is live and follows later additions and removals.
    ''' </summary>
    Public ReadOnly Property Attachments() As IEnumerable(Of XElement)
        Get
            If (x.Element("Attachments") Is Nothing) Then x.Add(New XElement("Attachments"))
            Return x.Element("Attachments").Elements
        End Get
    End Property

    Public Property DiscriminationReferenceCatalog As String
        Get
            ' A missing attribute reads as "". The setter seeds "" and then writes the value, so
            ' once set the attribute is always present.
            If Me.x.Attribute("DiscriminationReferenceCatalog") Is Nothing Then
                Return ""
            End If
            Return CStr(Me.x.Attribute("DiscriminationReferenceCatalog").Value)
        End Get
        Set(value As String)
            If Me.x.Attribute("DiscriminationReferenceCatalog") Is Nothing Then Me.x.Add(New XAttribute("DiscriminationReferenceCatalog", ""))
            Me.x.Attribute("DiscriminationReferenceCatalog").Value = value
        End Set
    End Property
#End Region
#Region "Discrimination"

    ''' <summary>
    ''' This family is the upstream side. The call stores one Discrimination entry that points to
    ''' the downstream family down, with UpId set to DeviceInIdOnly (or "" when that is Nothing) and
    ''' a flag for whether the values are in kA.
    ''' </summary>
    Public Sub AddDiscriminationTable(down As DeviceFamelyXBinder, USEka As Boolean, DeviceInIdOnly As String)
        If (x.Element("Discriminations") Is Nothing) Then x.Add(New XElement("Discriminations"))
        Dim DeviceInId As String
        DeviceInId = ""
        ' A Nothing argument becomes "" so that the UpId attribute always exists. Entries created
        ' this way are then found by a lookup with UpId "" as well as by a lookup with Nothing.
        If (DeviceInIdOnly IsNot Nothing) Then DeviceInId = DeviceInIdOnly

        ' Matches are collected first and removed afterwards, because removing elements while
        ' enumerating Elements would disturb the loop.
        Dim disceToDelete As List(Of XElement) = New List(Of XElement)

        For Each ds As XElement In x.Element("Discriminations").Elements
            ' Every existing entry for the same downstream family is dropped, whatever its UpId.
            ' For example, if entries for down.Id "D1" exist with UpId "A" and "B", adding one
            ' with UpId "C" leaves only the "C" entry. Each entry needs a DownId attribute.
            If ds.Attribute("DownId").Value = down.Id Then
                disceToDelete.Add(ds)
            End If

        Next
        For Each xred As XElement In disceToDelete
            xred.Remove()
        Next

        x.Element("Discriminations").Add(New XElement("Discrimination",
                                                      New XAttribute("UpId", DeviceInId),
                                                      New XAttribute("DownId", down.Id), New XAttribute("DiscriminationValuesInKA", USEka.ToString)))
    End Sub

    Public Sub RemoveDiscriminationTable(down As DeviceFamelyXBinder, DeviceInIdOnly As String)
        If (x.Element("Discriminations") Is Nothing) Then x.Add(New XElement("Discriminations"))
        Dim dx As XElement = Nothing
        For Each ds As XElement In x.Element("Discriminations").Elements
            ' With DeviceInIdOnly Nothing, this removes the first entry for this downstream
            ' family. Otherwise it removes the first entry for this downstream family whose
            ' UpId matches. Only one entry is removed per call.
            If (DeviceInIdOnly Is Nothing) AndAlso (ds.Attribute("DownId").Value = down.Id) Then
                dx = ds
                Exit For
            ElseIf (ds.Attribute("UpId") IsNot Nothing) AndAlso (ds.Attribute("UpId").Value = DeviceInIdOnly) AndAlso (ds.Attribute("DownId").Value = down.Id) Then
                dx = ds
                Exit For
            End If
        Next
        If (dx IsNot Nothing) Then dx.Remove()
    End Sub

    ''' <summary>
    ''' The lookup rules are the same as in RemoveDiscriminationTable. With UpId Nothing, the first
    ''' entry for down is returned whatever its UpId; otherwise both UpId and DownId must match.
    ''' When nothing matches, the result is Nothing, and the empty Discriminations element may have
    ''' been created as a side effect.
    ''' </summary>
    Public Function getDiscriminationTable(down As DeviceFamelyXBinder, UpId As String) As XElement
        If (x.Element("Discriminations") Is Nothing) Then x.Add(New XElement("Discriminations"))
        For Each ds As XElement In x.Element("Discriminations").Elements
            If (UpId Is Nothing) AndAlso (ds.Attribute("DownId").Value = down.Id) Then
                Return ds
            ElseIf (ds.Attribute("UpId") IsNot Nothing) AndAlso (ds.Attribute("UpId").Value = UpId) AndAlso (ds.Attribute("DownId").Value = down.Id) Then
                Return ds
            End If
        Next
        Return Nothing
    End Function

#End Region
    ''' <summary>
    ''' Adds a cascading link from this family to down, keyed by down.Id in the ID attribute. If a
    ''' link already exists, it is left unchanged, so the current range fields are not applied to
    ''' it. Remove it first to record new values.
    ''' </summary>
    Public Sub AddCascatingTable(down As DeviceFamelyXBinder)
        If x.Element("Cascatings") Is Nothing Then x.Add(New XElement("Cascatings"))

        Dim CascatingTable As XElement = Nothing
        For Each ds As XElement In x.Element("Cascatings").Elements
            If ds.Attribute("ID").Value = down.Id Then
                CascatingTable = ds
                Exit For
            End If
        Next
        If CascatingTable Is Nothing Then
            ' The range bounds F and T are written only when the range flag is set. The R flag is
            ' written in both cases as True or False, and the bounds are turned into text with the
            ' current culture.
            If Cascading_HasRatingRage Then
                x.Element("Cascatings").Add(New XElement("Cascating",
                New XAttribute("ID", down.Id), New XAttribute("R", Cascading_HasRatingRage.ToString),
                                         New XAttribute("F", Cascading_RatingRageFrom.ToString),
                                         New XAttribute("T", Cascading_RatingRageTo.ToString)
                                         ))
            Else
                x.Element("Cascatings").Add(New XElement("Cascating",
                                     New XAttribute("ID", down.Id), New XAttribute("R", Cascading_HasRatingRage.ToString)))
            End If


        End If


    End Sub
    ''' <summary>
    ''' Removes the first cascading entry whose ID matches down.Id. Because AddCascatingTable never
    ''' adds a second entry for the same Id, this clears the link. Each entry is expected to carry
    ''' an ID attribute.
    ''' </summary>
    Public Sub RemoveCascatingTable(down As DeviceFamelyXBinder, DeviceInIdOnly As String)
        If (x.Element("Cascatings") Is Nothing) Then x.Add(New XElement("Cascatings"))
        Dim dx As XElement = Nothing
        For Each ds As XElement In x.Element("Cascatings").Elements
            If (ds.Attribute("ID").Value = down.Id) Then
                dx = ds
                Exit For
            End If
        Next
        If (dx IsNot Nothing) Then dx.Remove()
    End Sub

    ''' <summary>
    ''' Returns the first cascading entry for down, or Nothing when there is none. Like the other
    ''' lookups, it creates an empty Cascatings element when it is missing.
    ''' </summary>
    Public Function getCascatingTable(down As DeviceFamelyXBinder) As XElement
        If (x.Element("Cascatings") Is Nothing) Then x.Add(New XElement("Cascatings"))
        For Each ds As XElement In x.Element("Cascatings").Elements
            If ds.Attribute("ID").Value = down.Id Then
                Return ds
            End If
        Next
        Return Nothing
    End Function
    Public Overrides Function ToString() As String
        ' The fallback to the base text covers a binder without an element or a family without a
        ' Name attribute.
        If (x Is Nothing) OrElse (x.Attribute("Name") Is Nothing) Then Return MyBase.ToString
        ' Shows the parent element's name before the family name, for example "Parent - Family".
        ' This needs the parent element to have a Name attribute.
        Return (CType(x.Parent, XElement).Attribute("Name").Value & " - " & Name)
    End Function

End Class
