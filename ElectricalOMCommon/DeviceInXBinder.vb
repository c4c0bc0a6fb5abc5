' Exposes one device element of an XML library as typed properties, and turns its `Settings`
' subtree into the list of adjustable protection settings used by a `DeviceIn`. Attributes are
' read and written in place on the wrapped element `x`, or on ancestors at fixed depths:
' family-wide values sit two levels up, the device type three levels up, and the name used in
' `Key` four levels up. The grid-based `Set…` methods replace whole child lists (breaking
' capacities, time curves, current-limiting and let-through points) from the first cells of each
' `DataGridView` row. `setAvailableSettings` either synthesises digital-relay containers or walks
' the `Settings` groups in a fixed order, calling `SetStep` to expand stepped ranges, and finally
' assigns the result to `Dev.Settings`.
Imports System.Windows.Forms
Imports System.Xml.Linq

''' <summary>
''' No state is cached apart from the element reference, so every property reflects the current XML,
''' including edits made through other binders on the same tree.
''' </summary>
Public Class DeviceInXBinder

    ''' <summary>
    ''' The wrapped device element. Every property reads or writes through it or through its
    ''' `Parent` chain, so it must sit at least four levels deep for `Key` and at least two for the
    ''' family-level properties.
    ''' </summary>
    Public ReadOnly Property x As XElement

    ''' <summary>
    ''' Only stores the element. Nothing is validated here, so a missing ancestor or attribute
    ''' surfaces later, when a property walks to it.
    ''' </summary>
    Public Sub New(xe As XElement)
        Me._x = xe
    End Sub


    ''' <summary>
    ''' A missing attribute reads as False. Values are stored as the text of a Boolean and converted
    ''' back implicitly when read.
    ''' </summary>
    Public Property Hidden As Boolean
        Get
            If (Me.x.Attribute("Hidden") Is Nothing) Then
                Return False
            End If
            Return Me.x.Attribute("Hidden").Value
        End Get
        Set(value As Boolean)
            ' The placeholder is added only so that the next line has an attribute to overwrite;
            ' the stored value is always the one passed in.
            If (Me.x.Attribute("Hidden") Is Nothing) Then
                Me.x.Add(New XAttribute("Hidden", False))
            End If
            Me.x.Attribute("Hidden").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Has no fallback: the element must carry an `Id` attribute, because reading or writing a
    ''' missing one fails.
    ''' </summary>
    Public Property Id As String
        Get
            Return Me.x.Attribute("Id").Value
        End Get
        Set(value As String)
            Me.x.Attribute("Id").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Combines the name four levels up with this element's Id. For example, an ancestor Name of
    ''' "Lib" and an Id of "12" give "Lib*12".
    ''' </summary>
    Public ReadOnly Property Key As String
        Get
            Return Me.x.Parent.Parent.Parent.Parent.Attribute("Name").Value & "*" & Me.Id
        End Get

    End Property

    ''' <summary>
    ''' The name lives on the grandparent, so renaming through one binder renames every sibling
    ''' element that shares that grandparent.
    ''' </summary>
    Public Property Name As String
        Get
            Return Me.x.Parent.Parent.Attribute("Name").Value
        End Get
        Set(value As String)
            Me.x.Parent.Parent.Attribute("Name").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Text converted to Double. `SetStep` and the IC parsing divide "V:" ampere values by this
    ''' rating to get multiples of it.
    ''' </summary>
    Public Property Rating As Double
        Get
            Return Me.x.Attribute("Rating").Value
        End Get
        Set(value As Double)
            Me.x.Attribute("Rating").Value = value
        End Set
    End Property

    ''' <summary>
    ''' The device type is read from the great-grandparent, one level above the family-level
    ''' attributes.
    ''' </summary>
    Public Property Type As DeviceType.EnumDeviceInType
        Get
            Return Me.x.Parent.Parent.Parent.Attribute("Type").Value
        End Get
        Set(value As DeviceType.EnumDeviceInType)
            Me.x.Parent.Parent.Parent.Attribute("Type").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Family-level value on the grandparent; the attribute must already exist, since there is no
    ''' default.
    ''' </summary>
    Public Property TrippingType As DeviceFamely.EnumTrippingType
        Get
            Return Me.x.Parent.Parent.Attribute("TrippingType").Value
        End Get
        Set(value As DeviceFamely.EnumTrippingType)
            Me.x.Parent.Parent.Attribute("TrippingType").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Shared by all elements under the same grandparent; the attribute must exist.
    ''' </summary>
    Public Property Compliance As String
        Get
            Return Me.x.Parent.Parent.Attribute("Compliance").Value
        End Get
        Set(value As String)
            Me.x.Parent.Parent.Attribute("Compliance").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Optional family flag: it reads False until first set, and the setter creates it on the
    ''' grandparent. `Afd`, `BiDir`, `EVRCD`, `P5`, `P3`, `Reflex`, `RCDAdjustable` and
    ''' `UseDCBreakingCapacity` follow the same pattern.
    ''' </summary>
    Public Property Fuse3036 As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("IsFuse3036") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("IsFuse3036").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("IsFuse3036") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("IsFuse3036", value))
            End If
            Me.x.Parent.Parent.Attribute("IsFuse3036").Value = value
        End Set
    End Property

    ''' <summary>
    ''' A value on this element overrides the family value on the grandparent. If neither exists,
    ''' the result is 0.
    ''' </summary>
    Public Property MotorR As Double
        Get
            If (Me.x.Attribute("MotorR") IsNot Nothing) Then
                Return Me.x.Attribute("MotorR").Value
            End If
            If (Me.x.Parent.Parent.Attribute("MotorR") Is Nothing) Then
                Return 0.0#
            End If
            Return Me.x.Parent.Parent.Attribute("MotorR").Value
        End Get
        Set(value As Double)
            ' The setter writes only to this element, so it creates a per-device override and
            ' never changes the shared family value.
            If (Me.x.Attribute("MotorR") Is Nothing) Then
                Me.x.Add(New XAttribute("MotorR", value))
            End If
            Me.x.Attribute("MotorR").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Optional family flag, stored under the grandparent; absent reads as False.
    ''' </summary>
    Public Property Afd As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("Afd") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("Afd").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("Afd") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("Afd", value))
            End If
            Me.x.Parent.Parent.Attribute("Afd").Value = value
        End Set
    End Property

    Public Property BiDir As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("BiDir") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("BiDir").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("BiDir") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("BiDir", value))
            End If
            Me.x.Parent.Parent.Attribute("BiDir").Value = value
        End Set
    End Property

    Public Property EVRCD As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("EVRCD") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("EVRCD").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("EVRCD") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("EVRCD", value))
            End If
            Me.x.Parent.Parent.Attribute("EVRCD").Value = value
        End Set
    End Property

    Public Property P5 As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("P5") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("P5").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("P5") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("P5", value))
            End If
            Me.x.Parent.Parent.Attribute("P5").Value = value
        End Set
    End Property

    Public Property P3 As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("P3") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("P3").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("P3") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("P3", value))
            End If
            Me.x.Parent.Parent.Attribute("P3").Value = value
        End Set
    End Property

    Public Property Reflex As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("Reflex") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("Reflex").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("Reflex") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("Reflex", value))
            End If
            Me.x.Parent.Parent.Attribute("Reflex").Value = value
        End Set
    End Property

    ''' <summary>
    ''' The XML attribute is named "Mlogic", which differs in case from the property name. An absent
    ''' attribute reads as `MlogicType.None`.
    ''' </summary>
    Public Property MLogic As DeviceType.MlogicType
        Get
            If (Me.x.Parent.Parent.Attribute("Mlogic") Is Nothing) Then
                Return DeviceType.MlogicType.None
            End If
            Return Me.x.Parent.Parent.Attribute("Mlogic").Value
        End Get
        Set(value As DeviceType.MlogicType)
            If (Me.x.Parent.Parent.Attribute("Mlogic") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("Mlogic", value))
            End If
            Me.x.Parent.Parent.Attribute("Mlogic").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Typed as String, but when the attribute is absent the enum member `None` is returned,
    ''' converted implicitly to String.
    ''' </summary>
    Public Property RelayType As String
        Get
            If (Me.x.Parent.Parent.Attribute("RelayType") Is Nothing) Then
                Return DeviceFamely.EnumRelayType.None
            End If
            Return Me.x.Parent.Parent.Attribute("RelayType").Value
        End Get
        Set(value As String)
            If (Me.x.Parent.Parent.Attribute("RelayType") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("RelayType", value))
            End If
            Me.x.Parent.Parent.Attribute("RelayType").Value = value
        End Set
    End Property

    ''' <summary>
    ''' An absent attribute reads as an empty string, not Nothing.
    ''' </summary>
    Public Property MCBCurveType As String
        Get
            If (Me.x.Parent.Parent.Attribute("MCBCurveType") Is Nothing) Then
                Return ""
            End If
            Return Me.x.Parent.Parent.Attribute("MCBCurveType").Value
        End Get
        Set(value As String)
            If (Me.x.Parent.Parent.Attribute("MCBCurveType") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("MCBCurveType", value))
            End If
            Me.x.Parent.Parent.Attribute("MCBCurveType").Value = value
        End Set
    End Property

    Public Property RCDAdjustable As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("RCDAdjustable") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("RCDAdjustable").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("RCDAdjustable") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("RCDAdjustable", value))
            End If
            Me.x.Parent.Parent.Attribute("RCDAdjustable").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Same as `MCBCurveType`: empty string when absent, and the setter creates the attribute on
    ''' the grandparent.
    ''' </summary>
    Public Property RCDType As String
        Get
            If (Me.x.Parent.Parent.Attribute("RCDType") Is Nothing) Then
                Return ""
            End If
            Return Me.x.Parent.Parent.Attribute("RCDType").Value
        End Get
        Set(value As String)
            If (Me.x.Parent.Parent.Attribute("RCDType") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("RCDType", value))
            End If
            Me.x.Parent.Parent.Attribute("RCDType").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Stored on this element rather than the family, so each device keeps its own checked state.
    ''' </summary>
    Public Property Checked As Boolean
        Get

            If (Me.x.Attribute("Checked") Is Nothing) Then
                'this we dont do this otherwide all are marked as checked
                Return False
            End If
            Return Me.x.Attribute("Checked").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Attribute("Checked") Is Nothing) Then
                Me.x.Add(New XAttribute("Checked", value))
            End If
            Me.x.Attribute("Checked").Value = value
        End Set
    End Property

    ''' <summary>
    ''' When the attribute is absent, a fixed default name is returned; the setter adds that same
    ''' default before overwriting it with the given value.
    ''' </summary>
    Public Property CreatedBy As String
        Get

            If (Me.x.Attribute("CreatedBy") Is Nothing) Then
                Return "GARVAVIK"
            End If
            Return Me.x.Attribute("CreatedBy").Value
        End Get
        Set(value As String)
            If (Me.x.Attribute("CreatedBy") Is Nothing) Then
                Me.x.Add(New XAttribute("CreatedBy", "GARVAVIK"))
            End If
            Me.x.Attribute("CreatedBy").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Mirrors `CreatedBy`, with the same fixed default name when the attribute is absent.
    ''' </summary>
    Public Property CheckedBy As String
        Get

            If (Me.x.Attribute("CheckedBy") Is Nothing) Then
                Return "GARVAVIK"
            End If
            Return Me.x.Attribute("CheckedBy").Value
        End Get
        Set(value As String)
            If (Me.x.Attribute("CheckedBy") Is Nothing) Then
                Me.x.Add(New XAttribute("CheckedBy", "GARVAVIK"))
            End If
            Me.x.Attribute("CheckedBy").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Integer family value; absent reads as 0.
    ''' </summary>
    Public Property RCD_IDn As Integer
        Get
            If (Me.x.Parent.Parent.Attribute("RCD_IDn") Is Nothing) Then
                Return 0
            End If
            Return Me.x.Parent.Parent.Attribute("RCD_IDn").Value
        End Get
        Set(value As Integer)
            If (Me.x.Parent.Parent.Attribute("RCD_IDn") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("RCD_IDn", value))
            End If
            Me.x.Parent.Parent.Attribute("RCD_IDn").Value = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the `BCs` child from the grid, keeping the row order; the first three columns are
    ''' taken as voltage, Icu and Ics.
    ''' </summary>
    Public Sub SetBreakingCapacities(dg As DataGridView)
        If Me.x.Element("BCs") Is Nothing Then
            Me.x.Add(New XElement("BCs"))
        End If
        ' `RemoveAll` clears attributes as well as children, so any attribute set on `BCs` is lost
        ' on every save.
        Me.x.Element("BCs").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            ' Rows with an empty cell among the first three, such as the grid's blank new-row
            ' line, are skipped rather than stored partly.
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing Then
                Me.x.Element("BCs").Add(New XElement("BC", New XAttribute("V", r.Cells(0).Value), New XAttribute("Icu", r.Cells(1).Value), New XAttribute("Ics", r.Cells(2).Value)))
            End If
        Next

    End Sub
    ''' <summary>
    ''' returns Icu of the first 415V breaking capacity, or of the first 240V one if 415V does not exist, if not found returns 0.0
    ''' </summary>
    Public Function getICU() As Double
        ' Assigning Nothing to a Double gives 0, and `icu` is only returned through the `found`
        ' label.
        Dim icu As Double = Nothing
        If Me.x.Element("BCs") IsNot Nothing Then
            For Each el As XElement In Me.x.Element("BCs").Elements
                ' The match is exact text, so "415" matches but "415.0" does not. Entries of
                ' 240/10 followed by 415/6 give 6, because the whole list is searched for 415
                ' first.
                If el.Attribute("V").Value = "415" Then
                    icu = el.Attribute("Icu").Value
                    GoTo found
                End If

            Next
            ' Second pass, reached only when no entry has V="415". Every BC entry must carry a V
            ' attribute for either loop to run.
            For Each el As XElement In Me.x.Element("BCs").Elements
                If el.Attribute("V").Value = "240" Then
                    icu = el.Attribute("Icu").Value
                    GoTo found
                End If

            Next
        End If
        ' Reached when `BCs` is absent or neither voltage is listed.
        Return 0.0#
found:
        Return icu
    End Function

    ''' <summary>
    ''' Optional family flag; absent reads as False.
    ''' </summary>
    Public Property UseDCBreakingCapacity As Boolean
        Get
            If (Me.x.Parent.Parent.Attribute("UseDCBreakingCapacity") Is Nothing) Then
                Return False
            End If
            Return Me.x.Parent.Parent.Attribute("UseDCBreakingCapacity").Value
        End Get
        Set(value As Boolean)
            If (Me.x.Parent.Parent.Attribute("UseDCBreakingCapacity") Is Nothing) Then
                Me.x.Parent.Parent.Add(New XAttribute("UseDCBreakingCapacity", value))
            End If
            Me.x.Parent.Parent.Attribute("UseDCBreakingCapacity").Value = value
        End Set
    End Property
    ''' <summary>
    ''' Same row rules as `SetBreakingCapacities`, but writes the `DCBCs` child. `getICU` reads only
    ''' `BCs`, never this list.
    ''' </summary>
    Public Sub SetBreakingCapacitiesDC(dg As DataGridView)
        If Me.x.Element("DCBCs") Is Nothing Then
            Me.x.Add(New XElement("DCBCs"))
        End If
        Me.x.Element("DCBCs").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing AndAlso r.Cells(2).Value IsNot Nothing Then
                Me.x.Element("DCBCs").Add(New XElement("BC", New XAttribute("V", r.Cells(0).Value), New XAttribute("Icu", r.Cells(1).Value), New XAttribute("Ics", r.Cells(2).Value)))
            End If
        Next

    End Sub
    ''' <summary>
    ''' Replaces the target's `CurveMin` and `CurveMax` points with copies of the source's points.
    ''' </summary>
    Public Shared Sub CopyMinMaxCurve(fromIn As DeviceInXBinder, toIn As DeviceInXBinder)

        ' Empty containers are added to the source too, so a source without curves gains empty
        ' `CurveMin`/`CurveMax` elements as a side effect.
        If fromIn.x.Element("CurveMin") Is Nothing Then
            fromIn.x.Add(New XElement("CurveMin"))
        End If
        If toIn.x.Element("CurveMin") Is Nothing Then
            toIn.x.Add(New XElement("CurveMin"))
        End If
        ' `RemoveNodes` keeps the container's attributes, unlike the `RemoveAll` used by the grid
        ' setters.
        toIn.x.Element("CurveMin").RemoveNodes()
        For Each el As XElement In fromIn.x.Element("CurveMin").Elements
            ' Each point is cloned, so the two devices never share nodes and later edits to one
            ' curve leave the other unchanged.
            toIn.x.Element("CurveMin").Add(New XElement(el))
        Next
        If fromIn.x.Element("CurveMax") Is Nothing Then
            fromIn.x.Add(New XElement("CurveMax"))
        End If
        If toIn.x.Element("CurveMax") Is Nothing Then
            toIn.x.Add(New XElement("CurveMax"))
        End If
        toIn.x.Element("CurveMax").RemoveNodes()
        For Each el As XElement In fromIn.x.Element("CurveMax").Elements
            toIn.x.Element("CurveMax").Add(New XElement(el))
        Next
    End Sub
    ''' <summary>
    ''' Only the target container is created here. The source must already have a `CLimit` child, or
    ''' the loop below has nothing to enumerate and fails.
    ''' </summary>
    Public Shared Sub CopyCLCurve(fromIn As DeviceInXBinder, toIn As DeviceInXBinder)

        If toIn.x.Element("CLimit") Is Nothing Then
            toIn.x.Add(New XElement("CLimit"))
        End If
        toIn.x.Element("CLimit").RemoveNodes()
        For Each el As XElement In fromIn.x.Element("CLimit").Elements
            toIn.x.Element("CLimit").Add(New XElement(el))
        Next

    End Sub
    ''' <summary>
    ''' Writes `P` points with x and y from the first two columns, in grid order. Rows with either
    ''' cell empty are skipped, and container attributes are cleared by `RemoveAll`.
    ''' </summary>
    Public Sub SetMinTimeCurve(dg As DataGridView)
        If Me.x.Element("CurveMin") Is Nothing Then
            Me.x.Add(New XElement("CurveMin"))
        End If
        Me.x.Element("CurveMin").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("CurveMin").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same point layout as the minimum-time curve, under `CurveMax`.
    ''' </summary>
    Public Sub SetMaxTimeCurve(dg As DataGridView)
        If Me.x.Element("CurveMax") Is Nothing Then
            Me.x.Add(New XElement("CurveMax"))
        End If
        Me.x.Element("CurveMax").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("CurveMax").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Earth-fault minimum curve, with the same rules under `EarthCurveMin`.
    ''' </summary>
    Public Sub SetMinTimeEarthCurve(dg As DataGridView)
        If Me.x.Element("EarthCurveMin") Is Nothing Then
            Me.x.Add(New XElement("EarthCurveMin"))
        End If
        Me.x.Element("EarthCurveMin").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("EarthCurveMin").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Earth-fault maximum curve, with the same rules under `EarthCurveMax`.
    ''' </summary>
    Public Sub SetMaxTimeEarthCurve(dg As DataGridView)
        If Me.x.Element("EarthCurveMax") Is Nothing Then
            Me.x.Add(New XElement("EarthCurveMax"))
        End If
        Me.x.Element("EarthCurveMax").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("EarthCurveMax").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Current-limiting points, under `CLimit`; `CopyCLCurve` copies this child between devices.
    ''' </summary>
    Public Sub SetCurrentLimitingCurve(dg As DataGridView)
        If Me.x.Element("CLimit") Is Nothing Then
            Me.x.Add(New XElement("CLimit"))
        End If
        Me.x.Element("CLimit").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("CLimit").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Let-through energy points, stored under `LTEnergy` with the same x/y layout.
    ''' </summary>
    Public Sub SetCurrentLetThroughCurve(dg As DataGridView)
        If Me.x.Element("LTEnergy") Is Nothing Then
            Me.x.Add(New XElement("LTEnergy"))
        End If
        Me.x.Element("LTEnergy").RemoveAll()
        For Each r As DataGridViewRow In dg.Rows
            If r.Cells(0).Value IsNot Nothing AndAlso r.Cells(1).Value IsNot Nothing Then
                Me.x.Element("LTEnergy").Add(New XElement("P", New XAttribute("x", r.Cells(0).Value), New XAttribute("y", r.Cells(1).Value)))
            End If
        Next
    End Sub

    ''' <summary>
    ''' A new wrapper is built on each access, around the same grandparent that holds the
    ''' family-level attributes read above.
    ''' </summary>
    Public ReadOnly Property DeviceFamelyXBinder As DeviceFamelyXBinder
        Get
            Return New DeviceFamelyXBinder(Me._x.Parent.Parent)
        End Get
    End Property
    ''' <summary>
    ''' True only when `Settings` exists and has at least one child group; an empty `Settings`
    ''' counts as having none.
    ''' </summary>
    Public ReadOnly Property HasSettings As Boolean
        Get
            If Me.x.Element("Settings") IsNot Nothing AndAlso Me.x.Element("Settings").Elements.Count > 0 Then
                Return True
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Maps a setting type to its group element under `Settings`, for example IARMS to "ARMSs". It
    ''' returns Nothing when there are no settings or the group is absent.
    ''' </summary>
    Public Function GetSettings(s As DeviceIn.DeviceSetting.SettingTypes) As XElement
        If Me.HasSettings Then
            Dim node As String = ""
            If s = DeviceIn.DeviceSetting.SettingTypes.CT Then
                node = "CTs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.LT Then
                node = "LTs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.LC Then
                node = "LCs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.SC Then
                node = "SCs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.ST Then
                node = "STs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.IC Then
                node = "ICs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.GT Then
                node = "GTs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.GC Then
                node = "GCs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.IARMS Then
                node = "ARMSs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.S2C Then
                node = "S2Cs"
            ElseIf s = DeviceIn.DeviceSetting.SettingTypes.S2T Then
                node = "S2Ts"
            End If

            Return Me.x.Element("Settings").Element(node)
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Seed list for devices of type Relay: one relay setting with every current and time
    ''' multiplier at 1.0, in a single non-CT container with curve number 0. `setAvailableSettings`
    ''' appends the XML groups after it.
    ''' </summary>
    Public Function createSettingsForRelay(d As DeviceIn) As List(Of DeviceIn.DeviceSettingContainer)
        Dim r = New DeviceIn.DeviceSettingRelay(d)
        r.Setting = "Relay settings"
        r.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC
        r.Ir = 1.0
        r.TMS = 1.0
        r.IrPickUp = 1.0
        r.IrEF = 1.0
        r.TMSEF = 1.0
        r.IrPickUpEF = 1.0


        Dim settings = New List(Of DeviceIn.DeviceSetting)
        settings.Add(r)
        Return New List(Of DeviceIn.DeviceSettingContainer) From {
         New DeviceIn.DeviceSettingContainer(settings, "Relay settings", d, 0, False)
        }


    End Function
    ''' <summary>
    ''' Expands a stepped range described by attributes on the group element `x` (this parameter
    ''' shadows the `x` property) into labels and values on `s`. It returns False when stepping is
    ''' off or incomplete, and callers then read the explicit entries instead.
    ''' </summary>
    Public Function SetStep(s As DeviceIn.DeviceSetting, x As XElement) As Boolean
        ' `UseStep` is compared case-insensitively with "true", so "True" and "TRUE" both enable
        ' stepping.
        If x.Attribute("UseStep") IsNot Nothing AndAlso x.Attribute("UseStep").Value.ToString.ToLower = "true" Then
            Dim stepMin, stepMax, stepValue, stepMinTol, stepMaxTol As Double
            ' `StepMin`, `StepMax` and `StepValue` are required and must be numeric. If any is
            ' missing, False is returned before `s` has been changed.
            If x.Attribute("StepMin") IsNot Nothing AndAlso IsNumeric(x.Attribute("StepMin").Value) Then
                stepMin = x.Attribute("StepMin").Value
            Else
                Return False
            End If
            If x.Attribute("StepMax") IsNot Nothing AndAlso IsNumeric(x.Attribute("StepMax").Value) Then
                stepMax = x.Attribute("StepMax").Value
            Else
                Return False
            End If
            If x.Attribute("StepValue") IsNot Nothing AndAlso IsNumeric(x.Attribute("StepValue").Value) Then
                stepValue = x.Attribute("StepValue").Value
            Else
                Return False
            End If
            ' Tolerances are optional; 0 means "leave `s.Tmin` or `s.Tmax` as it is", as applied
            ' further down.
            If x.Attribute("StepMinTol") IsNot Nothing AndAlso IsNumeric(x.Attribute("StepMinTol").Value) Then
                stepMinTol = x.Attribute("StepMinTol").Value
            Else
                stepMinTol = 0
            End If
            If x.Attribute("StepMaxTol") IsNot Nothing AndAlso IsNumeric(x.Attribute("StepMaxTol").Value) Then
                stepMaxTol = x.Attribute("StepMaxTol").Value
            Else
                stepMaxTol = 0
            End If
            Dim hasOff As Boolean = False
            ' `HasOff` and `EndOff` are converted implicitly from their text, so they must read as
            ' Boolean values.
            If x.Attribute("HasOff") IsNot Nothing AndAlso x.Attribute("HasOff").Value Then
                hasOff = True
            End If

            Dim offIsAtEnd As Boolean = False
            If x.Attribute("EndOff") IsNot Nothing AndAlso x.Attribute("EndOff").Value Then
                offIsAtEnd = True
            End If

            Dim openedOnOpValue As Double = 0
            ' `Ending` gives a value beyond the range: either a plain multiple, or "V:" followed
            ' by amperes, which is converted to a multiple of `Rating`.
            If x.Attribute("Ending") IsNot Nothing Then
                If IsNumeric(x.Attribute("Ending").Value) OrElse x.Attribute("Ending").Value.StartsWith("V:") Then
                    If x.Attribute("Ending").Value.StartsWith("V:") Then
                        ' For example, "V:800" with a Rating of 400 gives 2.0, rounded to 4
                        ' decimals.
                        openedOnOpValue = Math.Round(x.Attribute("Ending").Value.Split(":")(1) / Rating, 4)
                    Else
                        openedOnOpValue = x.Attribute("Ending").Value
                    End If
                End If
            End If

            ' Only positive tolerances override what the setting already holds.
            If stepMinTol > 0 Then s.Tmin = stepMinTol
            If stepMaxTol > 0 Then s.Tmax = stepMaxTol
            ' When OFF is not placed at the end, it goes first, with the value -1, ahead of all
            ' numeric steps.
            If hasOff AndAlso offIsAtEnd = False Then
                s.SettingLabels.Add("OFF")
                s.SettingValues.Add(-1.0)
            End If
            ' Steps are rounded to 3 decimals to hide drift from repeated floating-point addition.
            ' With StepMin 1, StepMax 2.5 and StepValue 1, this loop yields 1 and 2.
            For i As Double = stepMin To stepMax Step stepValue
                s.SettingLabels.Add(Math.Round(i, 3))
                s.SettingValues.Add(Math.Round(i, 3))
            Next
            ' Guarantees the maximum is selectable: in the example above, 2.5 is appended after 2,
            ' because the loop stopped below it.
            If s.SettingValues(s.SettingValues.Count - 1) < stepMax Then
                s.SettingLabels.Add(stepMax)
                s.SettingValues.Add(stepMax)
            End If

            ' Appended only when the ending value exceeds `StepMax`. For example, an Ending of 2.0
            ' after a range to 1.5 adds "MAX", or "OFF" when `EndOff` is set, with the value 2.0.
            If openedOnOpValue > 0 AndAlso (openedOnOpValue > stepMax) Then
                s.SettingLabels.Add(If(offIsAtEnd, "OFF", "MAX"))
                s.SettingValues.Add(openedOnOpValue)
            End If
            Return True
        End If
        Return False

    End Function

    ''' <summary>
    ''' Fills `Dev.Settings` either with synthesised digital-relay containers or with containers
    ''' built from the XML groups. Container order matters, because controlling links store
    ''' positions in the list.
    ''' </summary>
    Public Sub setAvailableSettings(ByRef Dev As DeviceIn)
        ' Called before any of the implicit text-to-number conversions below.
        SetCulture(True)
        ' Cleared first, so a device that is neither a digital relay nor has settings ends with
        ' Nothing, not stale containers.
        Dev.Settings = Nothing

        ' Digital relays take all their settings from family properties; the XML `Settings` groups
        ' are not read on this path.
        If Dev.DeviceFamelyParent.DigitalRelay Then

            Dim digitlasettingsList As New List(Of DeviceIn.DeviceSettingContainer)


            Dim csettings = New List(Of DeviceIn.DeviceSetting)
            ' CT container: one relay setting holding the primary CT from the family, with a
            ' secondary of 1. It is flagged `relayCT` and has curve number 0.
            Dim digitalRelayCTPrimary = New DeviceIn.DeviceSettingRelay(Dev)

            digitalRelayCTPrimary.Ir = 1.0
            digitalRelayCTPrimary.relayCTPrimary = Dev.DeviceFamelyParent.DigitalRelayInitPrimaryCT
            digitalRelayCTPrimary.relayCTSecondary = 1.0
            Dim ctParamName = "CT"
            ' The vip300 logic gets a different label for the CT container; every other logic uses
            ' "CT".
            If Dev.MLogic = DeviceType.MlogicType.vip300 Then
                ctParamName = "Overcurrent Sensor"
            End If
            csettings.Add(digitalRelayCTPrimary)
            Dim c = New DeviceIn.DeviceSettingContainer(csettings, ctParamName, Dev, 0, True)

            digitlasettingsList.Add(c)
            c.version = Dev.version
            ' One container per overcurrent curve, numbered from 1. A curve count of 0 or less
            ' leaves only the CT container.
            For i = 1 To Dev.DeviceFamelyParent.DigitalRelayCurveNum
                Dim settings = New List(Of DeviceIn.DeviceSetting)
                Dim digitalRelayResult = New DeviceIn.DeviceSettingRelay(Dev)
                ' Starting values per curve: 1 is SI with Ir 1 and TMS 1; 2 is DT with Ir 20 and
                ' TMS 0.5; 3 has Ir 30 and TMS 0.1; 4 has Ir 40 and TMS 0.025. Curves beyond 4
                ' keep the constructor's values until they are snapped to ranges below.
                If i = 1 Then
                    digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.SI
                    digitalRelayResult.Ir = 1.0
                    digitalRelayResult.TMS = 1.0
                ElseIf i = 2 Then
                    digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.DT
                    digitalRelayResult.Ir = i * 10
                    digitalRelayResult.TMS = 0.5
                ElseIf i = 3 Then
                    digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.None
                    digitalRelayResult.Ir = i * 10
                    digitalRelayResult.TMS = 0.1
                ElseIf i = 4 Then
                    digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.None
                    digitalRelayResult.Ir = i * 10
                    digitalRelayResult.TMS = 0.025
                End If

                settings.Add(digitalRelayResult)

                ' The curve number `i` is stored on the container, and the later range lookups use
                ' it as `relay_curve_no`.
                Dim settingContainer = New DeviceIn.DeviceSettingContainer(settings, "Overcurrent Curve " & i, Dev, i, False)

                digitlasettingsList.Add(settingContainer)
            Next
            ' Earth-fault containers are added only when the family declares at least one EF
            ' curve, after all overcurrent containers.
            If Dev.DeviceFamelyParent.DigitalRelayEFCurveNum > 0 Then

                Dim csettingsef = New List(Of DeviceIn.DeviceSetting)
                Dim digitalRelayCTPrimaryef = New DeviceIn.DeviceSettingRelay(Dev)

                digitalRelayCTPrimaryef.IrEF = 1.0
                digitalRelayCTPrimaryef.relayCTPrimary = Dev.DeviceFamelyParent.DigitalRelayInitPrimaryCT
                digitalRelayCTPrimaryef.relayCTSecondary = 1.0
                digitalRelayCTPrimaryef.EFSetting = True

                ctParamName = "CT"
                If Dev.MLogic = DeviceType.MlogicType.vip300 Then
                    ctParamName = "Earth Fault Sensor"
                End If
                csettingsef.Add(digitalRelayCTPrimaryef)
                Dim cef = New DeviceIn.DeviceSettingContainer(csettingsef, ctParamName, Dev, 0, True)

                digitlasettingsList.Add(cef)
                cef.version = Dev.version
                ' EF curves start at Ir 1 and TMS 1, then Ir 20 and TMS 0.5, then `i`×10 and TMS
                ' 0.1 for every later curve. All of them carry `EFSetting`, so the range lookups
                ' use the earth-fault tables.
                For i = 1 To Dev.DeviceFamelyParent.DigitalRelayEFCurveNum

                    Dim settingsef = New List(Of DeviceIn.DeviceSetting)
                    Dim digitalRelayResult = New DeviceIn.DeviceSettingRelay(Dev)
                    digitalRelayResult.EFSetting = True
                    If i = 1 Then
                        digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.None
                        digitalRelayResult.Ir = 1.0
                        digitalRelayResult.TMS = 1.0
                    ElseIf i = 2 Then
                        digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.None
                        digitalRelayResult.Ir = i * 10
                        digitalRelayResult.TMS = 0.5
                    Else
                        digitalRelayResult.relayCurve = DeviceFamely.EnumRelayType.None
                        digitalRelayResult.Ir = i * 10
                        digitalRelayResult.TMS = 0.1
                    End If
                    settingsef.Add(digitalRelayResult)

                    Dim settingContainer = New DeviceIn.DeviceSettingContainer(settingsef, "Earth Fault Curve " & i, Dev, i, False)
                    digitlasettingsList.Add(settingContainer)
                Next
            End If
            ' Post-pass over every relay setting in every container, done after all containers
            ' exist.
            Dim tolerance = Dev.DeviceFamelyParent.RelayToleranceDefault()
            ' Copied once, so every relay setting here shares this single copy rather than holding
            ' its own.
            Dim detailsToCopy = Dev.DeviceFamelyParent.Details.Copy()
            For Each setting In digitlasettingsList
                For Each s In setting.Settings

                    Dim r = TryCast(s, DeviceIn.DeviceSettingRelay)
                    If r IsNot Nothing Then
                        r.ManufacturerDetails = True
                        r.Details = detailsToCopy
                        ' For non-CT containers, the curve is chosen from the family's list, and
                        ' Ir and TMS are moved to the nearest allowed values. When the family
                        ' gives no range, the starting value is kept.
                        If setting.relayCT = False Then

                            With Dev.DeviceFamelyParent
                                r.relayCurve = .RelayCurveOnList(r.relayCurve, setting.relay_curve_no, r.EFSetting)
                                Dim curRange = .RelaySettingRange(setting.relay_curve_no, r.EFSetting, r.relayCurve, False)
                                Dim tRange = .RelaySettingRange(setting.relay_curve_no, r.EFSetting, r.relayCurve, True)
                                If curRange IsNot Nothing Then
                                    r.Ir = curRange.Nearest(r.Ir)
                                End If
                                If tRange IsNot Nothing Then
                                    r.TMS = tRange.Nearest(r.TMS)
                                End If

                            End With
                        End If

                        ' Family tolerances apply only to CT containers, and only when the family
                        ' defines defaults.
                        If setting.relayCT AndAlso tolerance IsNot Nothing Then
                            r.ToleranceMinMax = True
                            r.ToleranceCurrentMin = tolerance.CurrentMin
                            r.ToleranceCurrentMax = tolerance.CurrentMax
                            r.ToleranceTimeMin = tolerance.TimeMin
                            r.ToleranceTimeMax = tolerance.TimeMax
                            r.ToleranceMsMin = tolerance.MsMin
                            r.ToleranceMsMax = tolerance.MsMax
                            r.ToleranceMsAdded = tolerance.MsAdded

                            r.ToleranceDt = tolerance.DtSet
                            r.ToleranceDtTimeMin = tolerance.DtTimeMin
                            r.ToleranceDtTimeMax = tolerance.DtTimeMax
                            r.ToleranceDtMsMin = tolerance.DtMsMin
                            r.ToleranceDtMsMax = tolerance.DtMsMax
                            r.ToleranceDtMsAdded = tolerance.DtMsAdded


                        End If
                    End If
                Next
            Next

            ' The early return skips the XML path entirely.
            Dev.Settings = digitlasettingsList

            Return
        End If


        ' Without XML settings, `Dev.Settings` stays Nothing.
        If Me.HasSettings Then
            Dim actSettings = New List(Of DeviceIn.DeviceSettingContainer)
            ' Relay devices start with the seed container, so XML containers follow it at index 1
            ' and up.
            If Me.Type = DeviceType.EnumDeviceInType.Relay Then
                actSettings = createSettingsForRelay(Dev)
            End If
            ' Each child of LCs becomes a container, and each of its entries becomes one setting
            ' inside it.
            Dim LCs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LC)
            If LCs IsNot Nothing Then
                For Each l In LCs.Elements
                    Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), l.Attribute("Setting").Value, Dev, 0, False)
                    actSettings.Add(sett)
                    For Each e As XElement In l.Elements
                        Dim s = New DeviceIn.DeviceSetting(Dev)
                        sett.Add(s)
                        ' With several LC groups, each setting is named by its entry's `Plug`;
                        ' with one group, by the group's `Setting`.
                        If LCs.Elements.Count > 1 Then
                            s.Setting = e.Attribute("Plug").Value
                        Else
                            s.Setting = l.Attribute("Setting").Value
                        End If

                        s.SettingType = DeviceIn.DeviceSetting.SettingTypes.LC
                        'check for the step
                        If Not Me.SetStep(s, LCs) Then
                            For Each se As XElement In e.Elements
                                s.SettingLabels.Add(se.Attribute("L").Value)
                                s.SettingValues.Add(se.Attribute("V").Value)
                                ' Only positive bounds count, and the last positive one in the
                                ' list wins.
                                If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                                    s.Tmin = se.Attribute("Tmin").Value
                                End If
                                If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                                    s.Tmax = se.Attribute("Tmax").Value
                                End If
                            Next
                        End If

                        ' The `Default` text is looked up among the values. Without it, the last
                        ' value is selected.
                        If e.Attribute("Default") IsNot Nothing Then
                            s.SelectedSettingIndex = s.SettingValues.IndexOf(e.Attribute("Default").Value)
                        Else
                            s.SelectedSettingIndex = s.SettingValues.Count - 1
                        End If
                    Next
                Next
            End If
            ' The LT container is remembered so that SC, ST, IC and arc containers can later be
            ' linked to it.
            Dim LTs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.LT)
            Dim ltsettingcollection As DeviceIn.DeviceSettingContainer = Nothing
            If LTs IsNot Nothing Then

                Dim name As String
                name = "LT delay"
                ' All LT entries share one container, with one setting per entry.
                Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), name, Dev, 0, False)
                actSettings.Add(sett)
                ltsettingcollection = sett
                For Each l In LTs.Elements
                    Dim s = New DeviceIn.DeviceSetting(Dev)
                    sett.Add(s)
                    s.Setting = l.Attribute("Setting").Value
                    ' A single entry renames the container to its own `Setting`; several entries
                    ' use the group's `Setting` when present, otherwise "LT delay" remains.
                    If LTs.Elements.Count = 1 Then sett.SetName(s.Setting)

                    s.SettingType = DeviceIn.DeviceSetting.SettingTypes.LT
                    ' `Slope`, `RatingMultiplier` and `Track` are required on every LT entry.
                    s.Slope = l.Attribute("Slope").Value
                    s.RatingMultiplier = l.Attribute("RatingMultiplier").Value
                    s.Track = l.Attribute("Track").Value
                    If l.Attribute("Law") IsNot Nothing Then
                        s.LTLaw = DeviceIn.ParseLTLaw(l.Attribute("Law").Value)

                    End If

                    If LTs.Elements.Count > 1 AndAlso LTs.Attribute("Setting") IsNot Nothing Then
                        sett.SetName(LTs.Attribute("Setting").Value)
                    End If


                    ' Per-entry lists are read only when stepping does not apply to the LTs group.
                    If Not Me.SetStep(s, LTs) Then
                        Dim lawList As New List(Of String)
                        Dim hasDifferentLaws = False

                        ' Builds one law per value: an entry's own `Law` when present, otherwise
                        ' the setting's law. `LTLaws` is filled only if at least one entry had its
                        ' own law.
                        For Each se As XElement In l.Elements
                            If se.Attribute("Law") IsNot Nothing Then
                                lawList.Add(DeviceIn.ParseLTLaw(se.Attribute("Law").Value))
                                hasDifferentLaws = True
                            Else
                                lawList.Add(s.LTLaw)
                            End If

                        Next
                        If hasDifferentLaws Then
                            s.LTLaws = String.Join(",", lawList)

                        End If
                        For Each se As XElement In l.Elements

                            s.SettingLabels.Add(se.Attribute("L").Value)
                            s.SettingValues.Add(se.Attribute("V").Value)
                            If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                                s.Tmin = se.Attribute("Tmin").Value
                            End If
                            If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                                s.Tmax = se.Attribute("Tmax").Value
                            End If
                            ' Unparsable `RM` values are skipped, so `RatingMultipliersForLT` can
                            ' be shorter than the value list. It stays Nothing when no entry has a
                            ' valid `RM`.
                            If se.Attribute("RM") IsNot Nothing Then

                                Dim value As Double
                                If (Double.TryParse(se.Attribute("RM").Value, value)) Then
                                    If (s.RatingMultipliersForLT Is Nothing) Then
                                        s.RatingMultipliersForLT = New List(Of Double)()

                                    End If
                                    s.RatingMultipliersForLT.Add(value)
                                End If
                            End If
                        Next
                    End If

                    If l.Attribute("Default") IsNot Nothing Then
                        s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                    Else
                        s.SelectedSettingIndex = s.SettingValues.Count - 1
                    End If
                Next
            End If

            ' Each SC child becomes its own container with one setting.
            Dim SCs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.SC)
            If SCs IsNot Nothing Then
                For Each l In SCs.Elements
                    Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), l.Attribute("Setting").Value, Dev, 0, False)
                    actSettings.Add(sett)

                    Dim s = New DeviceIn.DeviceSetting(Dev)
                    sett.Add(s)
                    s.Setting = l.Attribute("Setting").Value
                    s.SettingType = DeviceIn.DeviceSetting.SettingTypes.SC
                    ' Only the exact text "1" marks the pickup as fixed.
                    If l.Attribute("Fixed") IsNot Nothing AndAlso l.Attribute("Fixed").Value = "1" Then
                        s.ImFixed = True
                    End If
                    ' `imPrevious` keeps only the first value, so `imEqual` means that some later
                    ' value repeats the first. For example, 2,4,2 or 2,2,4 set it, but 2,4,4 does
                    ' not.
                    Dim imEqual = False
                    Dim imPrevious As String = Nothing
                    If Not Me.SetStep(s, SCs) Then

                        For Each se As XElement In l.Elements

                            s.SettingLabels.Add(se.Attribute("L").Value)
                            s.SettingValues.Add(se.Attribute("V").Value)
                            If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                                s.Tmin = se.Attribute("Tmin").Value
                            End If
                            If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                                s.Tmax = se.Attribute("Tmax").Value
                            End If
                            If imPrevious Is Nothing Then
                                imPrevious = se.Attribute("V").Value
                            ElseIf imPrevious = se.Attribute("V").Value Then
                                imEqual = True
                            End If
                        Next
                    End If
                    If l.Attribute("Default") IsNot Nothing Then
                        s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                    Else
                        s.SelectedSettingIndex = s.SettingValues.Count - 1
                    End If
                    ' A repeated first value links this container to the LT container. `Count - 1`
                    ' is this container's own index, which holds only because it was appended
                    ' last.
                    If imEqual AndAlso ltsettingcollection IsNot Nothing Then
                        ltsettingcollection.ControlingSettings.Add(actSettings.Count - 1)
                        sett.ControledBy = actSettings.IndexOf(ltsettingcollection)
                    End If
                Next

            End If
            ' Same shape as SC, with extra I2t options read from each ST child.
            Dim STs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.ST)
            If STs IsNot Nothing Then
                For Each l In STs.Elements
                    Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), l.Attribute("Setting").Value, Dev, 0, False)
                    actSettings.Add(sett)

                    Dim s = New DeviceIn.DeviceSetting(Dev)
                    sett.Add(s)
                    s.Setting = l.Attribute("Setting").Value
                    s.SettingType = DeviceIn.DeviceSetting.SettingTypes.ST

                    ' When `I2t` is 1, `I2t_multiplier` is required. `I2tOn` must be exactly
                    ' "True", while `I2tAlways` must be "1".
                    If l.Attribute("I2t") IsNot Nothing AndAlso l.Attribute("I2t").Value = 1 Then
                        s.I2T = l.Attribute("I2t_multiplier").Value
                        If l.Attribute("I2tAlways") IsNot Nothing AndAlso l.Attribute("I2tAlways").Value = "1" Then
                            s.I2tAlways = True
                        End If

                        If l.Attribute("I2tOn") IsNot Nothing AndAlso l.Attribute("I2tOn").Value = "True" Then
                            s.I2tOn = True
                        End If
                        If l.Attribute("I2tTol") IsNot Nothing Then
                            ' The tolerance is "min,max" in invariant culture, for example
                            ' "0.8,1.2" gives 0.8 and 1.2. Any other shape leaves both unset.
                            Dim parts As String() = l.Attribute("I2tTol").Value.Split(","c)

                            Dim minl As Double, maxl As Double
                            If parts.Length() = 2 AndAlso Double.TryParse(parts(0), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, minl) AndAlso Double.TryParse(parts(1), System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, maxl) Then
                                s.I2tTolMin = minl
                                s.I2tTolMax = maxl
                            End If
                        End If

                    End If

                    Dim imEqual = False
                    Dim imPrevious As String = Nothing
                    ' `TminS` and `TmaxS` run parallel to the values, with 0 for entries lacking a
                    ' positive bound, so index i always matches `SettingValues(i)`.
                    If Not Me.SetStep(s, STs) Then
                        s.TmaxS = New List(Of Double)
                        s.TminS = New List(Of Double)

                        For Each se As XElement In l.Elements
                            s.SettingLabels.Add(se.Attribute("L").Value)
                            s.SettingValues.Add(se.Attribute("V").Value)

                            s.TminS.Add(0.0)
                            s.TmaxS.Add(0.0)
                            If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                                s.Tmin = se.Attribute("Tmin").Value
                                s.TminS(s.TminS.Count - 1) = s.Tmin
                            End If
                            If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                                s.Tmax = se.Attribute("Tmax").Value
                                s.TmaxS(s.TmaxS.Count - 1) = s.Tmax
                            End If
                            If imPrevious Is Nothing Then
                                imPrevious = se.Attribute("V").Value
                            ElseIf imPrevious = se.Attribute("V").Value Then
                                imEqual = True
                            End If
                        Next
                    End If
                    If l.Attribute("Default") IsNot Nothing Then
                        s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                    Else
                        s.SelectedSettingIndex = s.SettingValues.Count - 1
                    End If


                    If imEqual AndAlso ltsettingcollection IsNot Nothing Then
                        ltsettingcollection.ControlingSettings.Add(actSettings.Count - 1)
                        sett.ControledBy = actSettings.IndexOf(ltsettingcollection)
                    End If
                Next
            End If

            ' S2C and S2T groups are handled identically, apart from the setting type copied from
            ' `nd`.
            For Each nd In {DeviceIn.DeviceSetting.SettingTypes.S2C, DeviceIn.DeviceSetting.SettingTypes.S2T}


                Dim sVites = Me.GetSettings(nd)
                If sVites IsNot Nothing Then
                    For Each l In sVites.Elements
                        Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), l.Attribute("Setting").Value, Dev, 0, False)
                        actSettings.Add(sett)

                        Dim s = New DeviceIn.DeviceSetting(Dev)
                        sett.Add(s)
                        s.Setting = l.Attribute("Setting").Value
                        s.SettingType = nd
                        If Not Me.SetStep(s, sVites) Then
                            For Each se As XElement In l.Elements
                                s.SettingLabels.Add(se.Attribute("L").Value)
                                s.SettingValues.Add(se.Attribute("V").Value)
                                If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then s.Tmin = se.Attribute("Tmin").Value
                                If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then s.Tmax = se.Attribute("Tmax").Value
                            Next
                        End If
                        If l.Attribute("Default") IsNot Nothing Then
                            s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                        Else
                            ' Unlike LC, LT and SC, a missing `Default` selects the first value
                            ' here, not the last.
                            s.SelectedSettingIndex = 0
                        End If

                    Next
                End If
            Next

            ' IC entries also accept "V:" amperes on an OFF entry.
            Dim ICs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.IC)
            If ICs IsNot Nothing Then
                For Each l In ICs.Elements
                    Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), l.Attribute("Setting").Value, Dev, 0, False)
                    actSettings.Add(sett)

                    Dim s = New DeviceIn.DeviceSetting(Dev)
                    sett.Add(s)
                    s.Setting = l.Attribute("Setting").Value
                    s.SettingType = DeviceIn.DeviceSetting.SettingTypes.IC
                    Dim imEqual = False
                    Dim imPrevious As String = Nothing
                    If Not Me.SetStep(s, ICs) Then

                        For Each se As XElement In l.Elements
                            s.SettingLabels.Add(se.Attribute("L").Value)
                            ' Only OFF entries are converted: "V:5000" with a Rating of 400 gives
                            ' 12.5. Other values are taken as multiples as they stand.
                            If se.Attribute("L").Value.ToLower = "off" AndAlso se.Attribute("V").Value.StartsWith("V:") Then
                                s.SettingValues.Add(Math.Round(se.Attribute("V").Value.Split(":")(1) / Rating, 4))
                            Else
                                s.SettingValues.Add(se.Attribute("V").Value)
                            End If

                            ' OFF entries never update `Tmin` or `Tmax`.
                            If se.Attribute("L").Value.ToLower <> "off" Then
                                If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then s.Tmin = se.Attribute("Tmin").Value
                                If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then s.Tmax = se.Attribute("Tmax").Value
                            End If

                            If imPrevious Is Nothing Then
                                imPrevious = se.Attribute("V").Value
                            ElseIf imPrevious = se.Attribute("V").Value Then
                                imEqual = True
                            End If
                        Next
                    End If
                    If l.Attribute("Default") IsNot Nothing Then
                        s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                    Else
                        s.SelectedSettingIndex = s.SettingValues.Count - 1
                    End If
                    ' `MaxInMultiplier` is copied as given.
                    If l.Attribute("MaxInMultiplier") IsNot Nothing Then
                        s.MaxInMultiplierForIi = l.Attribute("MaxInMultiplier").Value
                    End If
                    If imEqual AndAlso ltsettingcollection IsNot Nothing Then
                        ltsettingcollection.ControlingSettings.Add(actSettings.Count - 1)
                        sett.ControledBy = actSettings.IndexOf(ltsettingcollection)
                    End If

                Next
            End If
            ' When the family supports arc protection but has no ARMSs entries, the IC groups are
            ' read a second time as arc settings.
            Dim hasOnlyArmsTypeS = False

            Dim Iarms = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.IARMS)

            If Iarms Is Nothing OrElse Iarms.Elements.Count = 0 Then
                If Dev.DeviceFamelyParent.HasARMS Then
                    Iarms = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.IC)
                    hasOnlyArmsTypeS = True
                End If

            End If

            If Iarms IsNot Nothing Then
                ' In this fallback, each IC child adds a further container named "IiArc", in
                ' addition to the IC container already built from it.
                If (hasOnlyArmsTypeS) Then
                    For Each l In Iarms.Elements

                        Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), "IiArc", Dev, 0, False)
                        actSettings.Add(sett)

                        Dim s = New DeviceIn.DeviceSetting(Dev)
                        sett.Add(s)
                        ' One manufacturer key gets a different label; all others use "IiArc".
                        s.Setting = If(Dev.DeviceFamelyParent.DeviceType.ManufactureKey = "ABB", "2I Protection", "IiArc")

                        s.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS
                        Dim imEqual = False
                        Dim imPrevious As String = Nothing
                        ' `ICs` is the same element as `Iarms` on this path, so the step
                        ' attributes come from the IC group.
                        If Not Me.SetStep(s, ICs) Then
                            For Each se As XElement In l.Elements
                                s.SettingLabels.Add(se.Attribute("L").Value)
                                If se.Attribute("L").Value.ToLower = "off" AndAlso se.Attribute("V").Value.StartsWith("V:") Then
                                    s.SettingValues.Add(Math.Round(se.Attribute("V").Value.Split(":")(1) / Rating, 4))
                                Else
                                    s.SettingValues.Add(se.Attribute("V").Value)
                                End If

                                If se.Attribute("L").Value.ToLower <> "off" Then
                                    If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then s.Tmin = se.Attribute("Tmin").Value
                                    If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then s.Tmax = se.Attribute("Tmax").Value
                                End If
                                If imPrevious Is Nothing Then
                                    imPrevious = se.Attribute("V").Value
                                ElseIf imPrevious = se.Attribute("V").Value Then
                                    imEqual = True
                                End If
                            Next
                        End If
                        If l.Attribute("Default") IsNot Nothing Then
                            s.SelectedSettingIndex = s.SettingValues.IndexOf(l.Attribute("Default").Value)
                        Else
                            s.SelectedSettingIndex = s.SettingValues.Count - 1
                        End If
                        If l.Attribute("MaxInMultiplier") IsNot Nothing Then
                            s.MaxInMultiplierForIi = l.Attribute("MaxInMultiplier").Value
                        End If

                        If imEqual AndAlso ltsettingcollection IsNot Nothing Then
                            ltsettingcollection.ControlingSettings.Add(actSettings.Count - 1)
                            sett.ControledBy = actSettings.IndexOf(ltsettingcollection)
                        End If
                    Next

                Else


                    ' A genuine ARMSs group gives a single setting. Its entries are read directly
                    ' under the group, with no per-child nesting and no step support.
                    Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), "IiArms", Dev, 0, False)
                    actSettings.Add(sett)

                    Dim s = New DeviceIn.DeviceSetting(Dev)
                    sett.Add(s)
                    s.Setting = "IiArms"
                    If Iarms.Attribute("Setting") IsNot Nothing AndAlso Iarms.Attribute("Setting").Value IsNot Nothing Then
                        s.Setting = Iarms.Attribute("Setting").Value
                    End If

                    s.SettingType = DeviceIn.DeviceSetting.SettingTypes.IARMS
                    For Each l As XElement In Iarms.Elements
                        s.SettingLabels.Add(l.Attribute("L").Value)
                        s.SettingValues.Add(l.Attribute("V").Value)
                        If l.Attribute("Tmin") IsNot Nothing AndAlso l.Attribute("Tmin").Value > 0 Then s.Tmin = l.Attribute("Tmin").Value
                        If l.Attribute("Tmax") IsNot Nothing AndAlso l.Attribute("Tmax").Value > 0 Then s.Tmax = l.Attribute("Tmax").Value
                    Next
                    ' `Default` is read from the group itself; without it, the first value is
                    ' selected.
                    If Iarms.Attribute("Default") IsNot Nothing Then
                        s.SelectedSettingIndex = s.SettingValues.IndexOf(Iarms.Attribute("Default").Value)
                    Else
                        s.SelectedSettingIndex = 0
                    End If
                End If

            End If

            ' Ground-fault current: a single container whose name defaults to "Ig" unless the
            ' group has a `Setting` attribute. Its entries are the group's direct children.
            Dim GCs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.GC)
            If GCs IsNot Nothing Then
                Dim name = "Ig"
                If GCs.Attribute("Setting") IsNot Nothing Then
                    name = GCs.Attribute("Setting").Value
                End If
                Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), name, Dev, 0, False)
                actSettings.Add(sett)

                Dim s = New DeviceIn.DeviceSetting(Dev)
                sett.Add(s)
                s.Setting = name
                If GCs.Attribute("Setting") IsNot Nothing AndAlso GCs.Attribute("Setting").Value IsNot Nothing Then
                    s.Setting = GCs.Attribute("Setting").Value
                End If
                s.SettingType = DeviceIn.DeviceSetting.SettingTypes.GC
                ' When `I2t` is 1, `I2t_multiplier` must be present.
                If GCs.Attribute("I2t") IsNot Nothing AndAlso GCs.Attribute("I2t").Value = 1 Then
                    s.I2T = GCs.Attribute("I2t_multiplier").Value

                End If
                If Not Me.SetStep(s, GCs) Then
                    s.TmaxS = New List(Of Double)
                    s.TminS = New List(Of Double)

                    ' `TminS`/`TmaxS` stay aligned with the values, as in the ST handling.
                    For Each se As XElement In GCs.Elements
                        s.SettingLabels.Add(se.Attribute("L").Value)
                        s.SettingValues.Add(se.Attribute("V").Value)

                        s.TminS.Add(0.0)
                        s.TmaxS.Add(0.0)
                        If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                            s.Tmin = se.Attribute("Tmin").Value
                            s.TminS(s.TminS.Count - 1) = s.Tmin
                        End If
                        If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                            s.Tmax = se.Attribute("Tmax").Value
                            s.TmaxS(s.TmaxS.Count - 1) = s.Tmax
                        End If

                    Next
                End If
                If GCs.Attribute("Default") IsNot Nothing Then
                    s.SelectedSettingIndex = s.SettingValues.IndexOf(GCs.Attribute("Default").Value)
                Else
                    s.SelectedSettingIndex = 0
                End If
                ' Both the multiplier and the absolute value are optional, and each is copied only
                ' when present.
                If GCs.Attribute("GC_Multiplier") IsNot Nothing Then
                    s.GC_MultiplierOnRating = GCs.Attribute("GC_Multiplier").Value

                End If
                If GCs.Attribute("GC_Absolute") IsNot Nothing Then
                    s.GC_Absolute = GCs.Attribute("GC_Absolute").Value

                End If

            End If


            ' Ground-fault time: the same layout as GC, with the name defaulting to "tg".
            Dim GTs = Me.GetSettings(DeviceIn.DeviceSetting.SettingTypes.GT)
            If GTs IsNot Nothing Then
                Dim name = "tg"
                If GTs.Attribute("Setting") IsNot Nothing Then
                    name = GTs.Attribute("Setting").Value
                End If
                Dim sett = New DeviceIn.DeviceSettingContainer(New List(Of DeviceIn.DeviceSetting), name, Dev, 0, False)
                actSettings.Add(sett)

                Dim s = New DeviceIn.DeviceSetting(Dev)
                sett.Add(s)
                s.Setting = name
                If GTs.Attribute("Setting") IsNot Nothing AndAlso GTs.Attribute("Setting").Value IsNot Nothing Then

                    s.Setting = GTs.Attribute("Setting").Value

                End If
                s.SettingType = DeviceIn.DeviceSetting.SettingTypes.GT
                If GTs.Attribute("I2t") IsNot Nothing AndAlso GTs.Attribute("I2t").Value = 1 Then
                    s.I2T = GTs.Attribute("I2t_multiplier").Value
                End If
                If Not Me.SetStep(s, GTs) Then
                    s.TmaxS = New List(Of Double)
                    s.TminS = New List(Of Double)

                    For Each se As XElement In GTs.Elements
                        s.SettingLabels.Add(se.Attribute("L").Value)
                        s.SettingValues.Add(se.Attribute("V").Value)

                        s.TminS.Add(0.0)
                        s.TmaxS.Add(0.0)
                        If se.Attribute("Tmin") IsNot Nothing AndAlso se.Attribute("Tmin").Value > 0 Then
                            s.Tmin = se.Attribute("Tmin").Value
                            s.TminS(s.TminS.Count - 1) = s.Tmin
                        End If
                        If se.Attribute("Tmax") IsNot Nothing AndAlso se.Attribute("Tmax").Value > 0 Then
                            s.Tmax = se.Attribute("Tmax").Value
                            s.TmaxS(s.TmaxS.Count - 1) = s.Tmax
                        End If

                    Next
                End If
                If GTs.Attribute("Default") IsNot Nothing Then
                    s.SelectedSettingIndex = s.SettingValues.IndexOf(GTs.Attribute("Default").Value)
                Else
                    ' Without `Default`, the last value is selected, unlike GC, which selects the
                    ' first.
                    s.SelectedSettingIndex = s.SettingValues.Count - 1
                End If
                If GTs.Attribute("MaxInMultiplier") IsNot Nothing Then
                    s.MaxInMultiplierForIi = GTs.Attribute("MaxInMultiplier").Value
                End If
            End If
            ' The whole list is assigned at once, replacing the Nothing set at the start.
            Dev.Settings = actSettings
        End If

    End Sub
    ''' <summary>
    ''' True only when both the ST and the IC groups offer a choice of more than one value.
    ''' </summary>
    Public Function HasLSI() As Boolean
        If Me.HasSettings Then
            Dim hasST = False
            Dim hasIc = False
            For Each e In Me.x.Element("Settings").Elements

                ' Only the first `ST` (or `IC`) child of each group is counted, and it must exist
                ' whenever that group is present.
                If e.Name.ToString() = "STs" AndAlso e.Element("ST").Elements.Count() > 1 Then
                    hasST = True
                End If
                If e.Name.ToString() = "ICs" AndAlso e.Element("IC").Elements.Count() > 1 Then
                    hasIc = True
                End If
            Next
            If hasST AndAlso hasIc Then Return True
        End If
        Return False
    End Function

End Class
