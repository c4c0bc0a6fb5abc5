Imports System.Runtime.Serialization

Namespace VDFTypes
    Partial Public Class BaseShape
        ''' <summary>
        ''' Raised once the shape is read back; the shape lists (ExtendedList) count these to know
        ''' when all their shapes are restored.
        ''' </summary>
        <NonSerialized()> Public Event ShapeDeserialized(obj As BaseShape)

        <OnDeserialized()>
        Private Sub _raise_shape_deserialized(context As StreamingContext)
            RaiseEvent ShapeDeserialized(Me)
        End Sub
    End Class
End Namespace
