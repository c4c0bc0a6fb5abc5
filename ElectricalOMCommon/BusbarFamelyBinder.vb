''' <summary>
''' Wraps a busbar family's XElement and reads and writes its attributes directly on that element,
''' so every change lands in the XML it came from. The owning manufacturer binder is kept only so
''' callers can reach it. ID and Description expect their attributes to exist. Hidden, CaseMaterial,
''' Material and NeutralMultiplier fall back to defaults when absent, and their setters add the
''' attribute on first set.
''' </summary>
Public Class BusbarFamelyBinder

    Private _x As XElement
    Private _Manufacture As BusbarManufactureBinder

    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public Sub New(x As XElement, m As BusbarManufactureBinder)
        _x = x
        _Manufacture = m
    End Sub

    Public ReadOnly Property Manufacture As BusbarManufactureBinder
        Get
            Return _Manufacture
        End Get
    End Property

    Public ReadOnly Property XElement As XElement
        Get
            Return _x
        End Get
    End Property
    ''' <summary>
    ''' Leaves the manufacturer unset, so Manufacture returns Nothing for instances made this way.
    ''' </summary>
    Public Sub New(x As XElement)
        _x = x
    End Sub
    ''' <summary>
    ''' Reading or writing fails with a null reference when the element has no ID attribute, because
    ''' this property never creates the attribute.
    ''' </summary>
    Public Property ID As String
        Get
            Return _x.Attribute("ID").Value
        End Get
        Set(ByVal value As String)
            _x.Attribute("ID").Value = value
        End Set
    End Property

    Public Property Description As String
        Get
            Return _x.Attribute("Description").Value
        End Get
        Set(ByVal value As String)
            _x.Attribute("Description").Value = value
        End Set
    End Property
    ''' <summary>
    ''' A missing attribute reads as False. A present one is converted from its text by implicit
    ''' conversion, so it must hold text that converts to a Boolean, such as true or false.
    ''' </summary>
    Public Property Hidden As Boolean
        Get
            If _x.Attribute("Hidden") Is Nothing Then Return False
            Return _x.Attribute("Hidden").Value
        End Get
        Set(ByVal value As Boolean)
            If _x.Attribute("Hidden") Is Nothing Then
                _x.Add(New XAttribute("Hidden", value))
            Else
                _x.Attribute("Hidden").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' An absent attribute means Steel. The setter stores the enum as its integer value, and the
    ''' getter converts that stored text back to the enum.
    ''' </summary>
    Public Property CaseMaterial As BusbarBinder.EnumBusbarCasingMaterial
        Get
            If _x.Attribute("CaseMaterial") Is Nothing Then Return BusbarBinder.EnumBusbarCasingMaterial.Steel
            Return _x.Attribute("CaseMaterial").Value
        End Get
        Set(ByVal value As BusbarBinder.EnumBusbarCasingMaterial)
            If _x.Attribute("CaseMaterial") Is Nothing Then
                _x.Add(New XAttribute("CaseMaterial", CInt(value)))
            Else
                _x.Attribute("CaseMaterial").Value = value
            End If
        End Set
    End Property
    Public Property Material As BusbarBinder.EnumBusbarMaterial
        Get
            If _x.Attribute("Material") Is Nothing Then Return BusbarBinder.EnumBusbarMaterial.Cu
            Return _x.Attribute("Material").Value
        End Get
        Set(ByVal value As BusbarBinder.EnumBusbarMaterial)
            If _x.Attribute("Material") Is Nothing Then
                _x.Add(New XAttribute("Material", CInt(value)))
            Else
                _x.Attribute("Material").Value = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Defaults to 1 when no attribute exists, so a family without NeutralMultiplier reads 1.0.
    ''' </summary>
    Public Property NeutralMultiplier As Double
        Get
            If _x.Attribute("NeutralMultiplier") Is Nothing Then Return 1
            Return _x.Attribute("NeutralMultiplier").Value
        End Get
        Set(ByVal value As Double)
            If _x.Attribute("NeutralMultiplier") Is Nothing Then
                _x.Add(New XAttribute("NeutralMultiplier", value))
            Else
                _x.Attribute("NeutralMultiplier").Value = value
            End If
        End Set
    End Property



End Class
