Imports Algo
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Layouts


    ''' <summary>
    ''' Single-phase rail. Its levels hold plain Container(Of CircuitOM) entries.
    ''' </summary>
    <Serializable()> Public Class _1PhLeveledRail
        Inherits LeveledRail(Of Container(Of CircuitOM))

        Public Overrides Overloads Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

        End Sub

        ''' <summary>
        ''' .NET serialization needs this constructor to rebuild the object. Without it,
        ''' deserializing this type fails.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String)
            MyBase.New(kind)

        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhLeveledRail, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

    End Class


    ''' <summary>
    ''' Three-phase variant. It matches the single-phase rail except that its levels use
    ''' WaysContainerST3.
    ''' </summary>
    <Serializable()> Public Class _3PhLeveledRail
        Inherits LeveledRail(Of WaysContainerST3(Of CircuitOM))

        Public Overrides Overloads Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

        End Sub

        ''' <summary>
        ''' Needed for deserialization, the same as the single-phase rail's constructor.
        ''' </summary>
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(kind As String)
            MyBase.New(kind)

        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhLeveledRail, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)

        End Sub

    End Class

End Namespace
