''' <summary>
''' Holds a rectifier phase text and a deactivation flag; Clone copies both, and it calls
''' Phase.Clone, so Phase must be set.
''' </summary>
<Serializable> Public Class RectifierSetting
    Public Property Phase As String
    Public Property DeActivated As Boolean
    Public Function Clone() As RectifierSetting
        Dim toreturn As New RectifierSetting
        toreturn.Phase = Phase.Clone
        toreturn.DeActivated = DeActivated
        Return toreturn
    End Function
End Class
