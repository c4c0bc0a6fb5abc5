' RectangleNoEvents is a Rectangle whose click and hover handlers are empty, so it does not
' respond to the pointer. Construction, serialization and cloning otherwise forward to Rectangle
' unchanged.
Imports System.Runtime.Serialization

Imports MiviTro.Professional.vdObjects
Imports MiviTro.Geometry

Namespace VDFTypes
<Serializable()>
Public Class RectangleNoEvents
    Inherits VDFTypes.Rectangle
    Implements ISerializable

#Region "Serialization"
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)

    End Sub

    Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        MyBase.New(info, context)

    End Sub
#End Region


    Public Sub New()
        MyBase.New()


    End Sub

    ''' <summary>
    ''' Takes any Rectangle, so an ordinary rectangle can be copied into one that ignores events.
    ''' </summary>
    Public Sub New(cp As VDFTypes.Rectangle)
        MyBase.New(cp)
    End Sub

    Public Sub New(_w As Decimal, _h As Decimal)
        MyBase.New(_w, _h)

    End Sub

    ''' <summary>
    ''' Clone returns this type, so copies keep the event-free behaviour.
    ''' </summary>
    Public Overrides Function Clone() As BaseShape
        Return New RectangleNoEvents(Me)

    End Function

    Public Overrides Sub RaiseClicked(gp As gPoint, _click As Primitives.Click)

    End Sub

    Public Overrides Sub RaiseHovered(gp As gPoint)

    End Sub


End Class
End Namespace
