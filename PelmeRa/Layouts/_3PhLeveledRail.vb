' Binds LeveledRail to a WaysContainerST3 of CircuitOM and otherwise matches _1PhLeveledRail.
' Every constructor and the serializer forward to the base.
Namespace Layouts
<Serializable>
Public Class _3PhLeveledRail
    Inherits LeveledRail(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))


    Public Overrides Sub GetObjectData(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)

    End Sub

    Public Sub New(ByVal info As Runtime.Serialization.SerializationInfo, ByVal context As Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(ByVal kind As String)
        MyBase.New(kind)
    End Sub

    Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
        MyBase.New(source_kind, T1)

    End Sub

    ''' <summary>
    ''' Copying always goes through an initialization method, because no one-argument copy
    ''' constructor is declared here.
    ''' </summary>
    Public Sub New(cp As _3PhLeveledRail, _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)

    End Sub
End Class
End Namespace
