' Two serializable classes close the generic BusBarTrunkingSection with FeederSection as the first
' type argument. _3PhBusBarTrunkingSection pairs circuits in a WaysContainerPair, while
' _1PhBusBarTrunkingSection uses a plain ContainerPair. Every member only forwards to the base
' class, so all state and behaviour live there.
Imports System.Runtime.Serialization

Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Layouts
Imports PelmeRa.Primitives

Namespace Layouts
<Serializable()> Public Class _3PhBusBarTrunkingSection
    Inherits BusBarTrunkingSection(Of FeederSection, WaysContainerPair(Of CircuitOM))
    Implements ISerializable

    ''' <summary>
    ''' Writes no values of its own, so any field added here must also be stored here and read back
    ''' in the SerializationInfo constructor.
    ''' </summary>
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
    End Sub


    ''' <summary>
    ''' Runtime deserialization constructor, which must match what GetObjectData writes.
    ''' </summary>
    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(ByVal cp As _3PhBusBarTrunkingSection)
        MyBase.New(cp)
    End Sub
    ''' <summary>
    ''' Copy constructor that hands the chosen InitializationMethod to the base.
    ''' </summary>
    Public Sub New(ByVal cp As _3PhBusBarTrunkingSection, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub
    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub
End Class


<Serializable()> Public Class _1PhBusBarTrunkingSection
    Inherits BusBarTrunkingSection(Of FeederSection, ContainerPair(Of CircuitOM))
    Implements ISerializable

    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext) Implements ISerializable.GetObjectData
        MyBase.GetObjectData(info, context)
    End Sub


    ''' <summary>
    ''' Runtime deserialization constructor, kept in step with GetObjectData above.
    ''' </summary>
    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Public Sub New(ByVal cp As _1PhBusBarTrunkingSection)
        MyBase.New(cp)
    End Sub
    Public Sub New(ByVal cp As _1PhBusBarTrunkingSection, ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub
    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub
End Class


End Namespace
