''' <summary>
''' Serializable record of one attribute, with a GUID string and a name, that maps layer names to
''' arrays of string values.
''' </summary>
<Serializable> Public Class CustomAttribute
    Public Property AttrGuid As String
    Public Property AttrName As String
    Public Property LayerValues As Dictionary(Of String, String())
    ''' <summary>
    ''' Leaves LayerValues as Nothing; only the other constructor creates the dictionary.
    ''' </summary>
    Public Sub New()

    End Sub
    Public Sub New(ByVal _attrGuid As String, ByVal _attrName As String, ByVal _layer As String, ByVal _value As String())
        AttrGuid = _attrGuid
        AttrName = _attrName
        LayerValues = New Dictionary(Of String, String())
        LayerValues.Add(_layer, _value)
    End Sub
End Class
