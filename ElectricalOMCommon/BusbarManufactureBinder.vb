''' <summary>
''' Wraps a busbar manufacturer's XElement and edits its attributes in place, so changes show in the
''' shared XML element. ID and Description need their attributes present. Hidden reads False until
''' it is first set, which adds the attribute.
''' </summary>
Public Class BusbarManufactureBinder

    Private _x As XElement

    ''' <summary>
    ''' Returns Description, so this throws if the Description attribute is missing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Description
    End Function

    Public ReadOnly Property XElement As XElement
        Get
            Return _x
        End Get
    End Property
    Public Sub New(x As XElement)
        _x = x
    End Sub
    ''' <summary>
    ''' Get and Set both throw on an element without an ID attribute, since no attribute is added
    ''' here.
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
End Class
