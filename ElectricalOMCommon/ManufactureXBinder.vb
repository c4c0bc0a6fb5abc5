''' <summary>
''' Wraps one manufacturer XElement and maps its attributes to typed properties that read and write
''' the element directly. Optional flags default when absent: setters add a missing attribute before
''' assigning, and the Version getter also inserts one.
''' </summary>
Public Class ManufactureXBinder
    Private _x As XElement
    Public ReadOnly Property x As XElement
        Get
            Return _x
        End Get
    End Property

    Public Sub New(xe As XElement)
        _x = xe
    End Sub


    Public Property Name As String
        Get
            Return x.Attribute("Name").Value
        End Get
        Set(value As String)
            x.Attribute("Name").Value = value
        End Set
    End Property

    Public Property Version As Integer
        Get
            ' Reading Version changes the XML: a missing attribute is added as "0" before parsing,
            ' so just querying it alters the document that gets saved.
            If x.Attribute("Version") Is Nothing Then
                x.Add(New XAttribute("Version", "0"))
            End If
            ' Empty or non-numeric text yields 0, and numeric text is converted to Integer. For
            ' example, "12" gives 12, "abc" gives 0 and "1.5" rounds to 2.
            If CStr(x.Attribute("Version").Value).Length > 0 AndAlso IsNumeric(x.Attribute("Version").Value) Then
                Return x.Attribute("Version").Value
            Else
                Return 0
            End If
        End Get
        Set(value As Integer)
            If x.Attribute("Version") Is Nothing Then
                x.Add(New XAttribute("Version", "0"))
            End If
            x.Attribute("Version").Value = value
        End Set
    End Property

    Public Property Hidden As Boolean
        Get
            If x.Attribute("Hidden") Is Nothing Then
                Return False
            End If
            Return x.Attribute("Hidden").Value
        End Get
        Set(value As Boolean)
            If x.Attribute("Hidden") Is Nothing Then
                x.Add(New XAttribute("Hidden", False))
            End If
            x.Attribute("Hidden").Value = value
        End Set
    End Property

    ' Flags for Filter By DC,HV
    Public Property DC As Boolean
        Get
            ' Follows the Hidden pattern: an absent attribute means False, and the setter stores
            ' the Boolean as the text "True" or "False".
            If x.Attribute("DC") Is Nothing Then
                Return False
            End If
            Return x.Attribute("DC").Value
        End Get
        Set(value As Boolean)
            If x.Attribute("DC") Is Nothing Then
                x.Add(New XAttribute("DC", False))
            End If
            x.Attribute("DC").Value = value
        End Set
    End Property

    Public Property HV As Boolean
        Get
            If x.Attribute("HV") Is Nothing Then
                Return False
            End If
            Return x.Attribute("HV").Value
        End Get
        Set(value As Boolean)
            If x.Attribute("HV") Is Nothing Then
                x.Add(New XAttribute("HV", False))
            End If
            x.Attribute("HV").Value = value
        End Set
    End Property

    ' Flag for users to hide/expel manufacture if exist
    Public ReadOnly Property UserDefined As Boolean
        Get
            ' There is no setter, so this flag changes only through the XML itself, and an absent
            ' attribute reads as False.
            If x.Attribute("UserDefined") Is Nothing Then
                Return False
            End If
            Return x.Attribute("UserDefined").Value
        End Get
    End Property

End Class
