' Declares two serializable DIN rail layouts that differ only in the container type that holds
' their circuits: single-phase containers or three-phase way containers. Each only forwards its
' constructors to DinRail.
Namespace Layouts
    ''' <summary>Single-phase DIN rail (MakeRegularDB for L1, L2, L3).</summary>
    <Serializable>
    Public Class _1PhDinRail
        Inherits DinRail(Of Groups.ContainerST1(Of Primitives.CircuitOM))
        ''' <summary>
        ''' Deserialization rebuilds the layout through this constructor. The class adds no fields,
        ''' so it reads nothing beyond what DinRail reads.
        ''' </summary>
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
    End Class

    ''' <summary>Three-phase DIN rail.</summary>
    <Serializable>
    Public Class _3PhDinRail
        Inherits DinRail(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))
        Public Sub New(info As Runtime.Serialization.SerializationInfo, context As Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
    End Class
End Namespace
