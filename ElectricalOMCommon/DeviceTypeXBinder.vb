''' <summary>
''' Wraps one device-type XElement and exposes its attributes as typed properties that read and
''' write the element directly, so every edit lands in the underlying XML tree. Its child elements
''' are wrapped as DeviceFamelyXBinder objects in a list that is built on first access.
''' </summary>
Public Class DeviceTypeXBinder
    Private _x As XElement
    Public ReadOnly Property x As XElement
        Get
            Return _x
        End Get

    End Property
    Public Sub New(xe As XElement)
        _x = xe
    End Sub

    ''' <summary>
    ''' Expects the Id attribute to exist: when it is missing, Attribute returns Nothing and both
    ''' get and set raise a NullReferenceException, as with Name and Type.
    ''' </summary>
    Public Property Id As String
        Get
            Return x.Attribute("Id").Value
        End Get
        Set(value As String)
            x.Attribute("Id").Value = value
        End Set
    End Property

    Public Property Hidden As Boolean
        Get
            ' A missing Hidden attribute reads as False; otherwise the text, such as "True", is
            ' converted to Boolean implicitly.
            If x.Attribute("Hidden") Is Nothing Then
                Return False
            End If
            Return x.Attribute("Hidden").Value
        End Get
        Set(value As Boolean)
            ' The setter creates the attribute first so that the assignment below has a target.
            If x.Attribute("Hidden") Is Nothing Then
                x.Add(New XAttribute("Hidden", False))
            End If
            x.Attribute("Hidden").Value = value
        End Set
    End Property

    Private _DeviceFamelyXBinders As List(Of DeviceFamelyXBinder)
    Public ReadOnly Property DeviceFamelyXBinders As List(Of DeviceFamelyXBinder)
        Get
            ' Every child element is wrapped, whatever its name, and the list is cached. Children
            ' added to or removed from the XML later are not reflected, and each call returns the
            ' same binder objects.
            If _DeviceFamelyXBinders Is Nothing Then
                Dim binders As New List(Of DeviceFamelyXBinder)
                For Each xe As XElement In _x.Elements
                    binders.Add(New DeviceFamelyXBinder(xe))
                Next
                _DeviceFamelyXBinders = binders
            End If
            Return _DeviceFamelyXBinders
        End Get
    End Property

    Public Property Name As String
        Get
            Return x.Attribute("Name").Value
        End Get
        Set(value As String)
            x.Attribute("Name").Value = value
        End Set
    End Property

    Public Property Type As DeviceType.EnumDeviceInType
        Get
            Return x.Attribute("Type").Value
        End Get
        Set(value As DeviceType.EnumDeviceInType)
            x.Attribute("Type").Value = value
        End Set
    End Property
End Class
