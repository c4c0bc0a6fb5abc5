' A Cable subtype that adds no behaviour. Each constructor forwards to Cable, and Clone returns an
' SPDCable, so copies keep this type instead of becoming a plain Cable.
Imports System.Runtime.Serialization

Namespace VDFTypes
<Serializable>
Public Class SPDCable
    Inherits Cable
    Implements ISerializable

    Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(kind As String)
        MyBase.New(kind)
    End Sub
    Public Sub New(ext As Double)
        MyBase.New(ext)
    End Sub
    Public Sub New(cp As SPDCable)
        MyBase.New(cp)
    End Sub
    Public Overrides Function Clone() As BaseShape
        Return New SPDCable(Me)
    End Function
End Class
End Namespace
