Namespace Layouts
    ''' <summary>
    ''' Key of a layout's conductor paddings: the supply (or parent group) the padding belongs to
    ''' and the layout's index within it. Two keys are equal when they name the same supply object
    ''' and the same index. The layouts change a key's supply or index in place and then rebuild
    ''' the dictionary (_recreate_conductor_padding).
    ''' </summary>
    <Serializable()>
    Public Class PaddingKey
        Public _supply As Primitives.CircuitOM
        Public _index As UInteger

        Public Sub New(ByVal _supply As Primitives.CircuitOM, ByVal _index As UInteger)
            Me._supply = _supply
            Me._index = _index
        End Sub

        Public Overrides Function Equals(ByVal obj As Object) As Boolean
            Dim other As PaddingKey = TryCast(obj, PaddingKey)
            Return other IsNot Nothing AndAlso other._supply Is _supply AndAlso other._index = _index
        End Function

        Public Overrides Function GetHashCode() As Integer
            Dim h As Integer = If(_supply Is Nothing, 0, Runtime.CompilerServices.RuntimeHelpers.GetHashCode(_supply))
            Return h Xor _index.GetHashCode()
        End Function
    End Class
End Namespace
