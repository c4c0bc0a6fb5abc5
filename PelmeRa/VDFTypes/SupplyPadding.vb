' ConductorExtension subtype with no behaviour of its own. Constructors forward to
' ConductorExtension, and Clone returns a SupplyPadding, so copies keep the type. The copy
' constructor accepts any ConductorExtension.
Imports System.Runtime.Serialization

Namespace VDFTypes
<Serializable>
Public Class SupplyPadding
    Inherits ConductorExtension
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
    Public Sub New(cp As ConductorExtension)
        MyBase.New(cp)
    End Sub
    Public Overrides Function Clone() As BaseShape
        Return New SupplyPadding(Me)
    End Function

End Class
End Namespace
