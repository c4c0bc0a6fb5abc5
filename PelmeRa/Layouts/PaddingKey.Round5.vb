Namespace Layouts
    Partial Public Class PaddingKey
        ''' <summary>A new key naming the same supply and index (the supply object is shared, not copied).</summary>
        Public Function _clone() As PaddingKey
            Return New PaddingKey(_supply, _index)
        End Function
    End Class
End Namespace
