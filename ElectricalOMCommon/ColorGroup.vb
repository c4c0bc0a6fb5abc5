''' <summary>
''' Pairs a description with a color; Clone builds a new group from a cloned description string and
''' the same color value.
''' </summary>
<Serializable()>
Public Class ColorGroup
    Public Property Description As String
    Public Property GroupColor As System.Drawing.Color

    Public Sub New(_d As String, _c As Drawing.Color)
        Me.Description = _d
        Me.GroupColor = _c
    End Sub

    Public Function Clone() As ColorGroup
        Return New ColorGroup(Description.Clone, GroupColor)
    End Function

End Class
