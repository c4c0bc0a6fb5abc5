' Defines busbar-system layouts whose source is a BasicFeeder over BusBarSystem and PolyLine, with
' circuits held in N containers of a chosen container type. A generic class holds the behaviour,
' and the single-phase and three-phase classes only fix the container type. All of their
' constructors and GetObjectData pass straight to the base, so none of these types adds serialized
' state. Extend grows the container set and the feeder together, so the two stay in step.
Namespace Layouts

''' <summary>
''' A busbar system whose circuits are held in N containers of ContainerType.
''' </summary>
<Serializable()> Public Class BusBarTSystem(Of ContainerType As {Groups.Container(Of Primitives.CircuitOM), New})
    Inherits SourceToGroupN(Of Elements.BasicFeeder(Of VDFTypes.BusBarSystem, VDFTypes.PolyLine), ContainerType)

#Region "Serialization"

    ''' <summary>
    ''' Writes nothing beyond what the base writes; the deserialization constructor below reads it
    ''' back the same way.
    ''' </summary>
    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub

    ''' <summary>
    ''' The copy source and initialization method go to the base unchanged, and no fields are set
    ''' here.
    ''' </summary>
    Public Sub New(ByVal cp As BusBarTSystem(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

    ''' <summary>
    ''' The before flag picks the front or the end for the new container; _dyn_alt and _rel_alt are
    ''' only forwarded to the feeder's Extend.
    ''' </summary>
    Public Overridable Sub Extend(ByVal before As Boolean, ByVal _dyn_alt As Boolean, ByVal _rel_alt As Boolean)
        ' Atoms must be a ContainerN of this ContainerType, or CType throws an
        ' InvalidCastException.
        Dim sc As Groups.ContainerN(Of Primitives.CircuitOM, ContainerType) = CType(Me.Atoms, Groups.ContainerN(Of Primitives.CircuitOM, ContainerType))
        ' A new container goes at index 0 when extending before, or at the end otherwise.
        If before = True Then
            sc.AddContainer(0)
        Else
            sc.AddContainer()
        End If
        ' Extends the feeder with the same flags so that it stays matched to the containers just
        ' added.
        Me.Internal.Extend(before, _dyn_alt, _rel_alt)
    End Sub

End Class

''' <summary>
''' Single-phase variant that holds each slot's circuits in a plain Container.
''' </summary>
<Serializable()> Public Class _1PhBusBarTSystem
    Inherits BusBarTSystem(Of Groups.Container(Of Primitives.CircuitOM))

#Region "Serialization"

    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub

    ''' <summary>
    ''' Typed to _1PhBusBarTSystem, so copies can only be made from the same single-phase type.
    ''' </summary>
    Public Sub New(ByVal cp As _1PhBusBarTSystem, ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

End Class

''' <summary>
''' Three-phase variant that holds each slot's circuits in a WaysContainerST3.
''' </summary>
<Serializable()> Public Class _3PhBusBarTSystem
    Inherits BusBarTSystem(Of Groups.WaysContainerST3(Of Primitives.CircuitOM))

#Region "Serialization"

    Public Overloads Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub

    Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
    End Sub

#End Region

    Public Sub New(ByVal source_kind As String)
        MyBase.New(source_kind)
    End Sub

    Public Sub New(ByVal cp As _3PhBusBarTSystem, ByVal _initialization_method As Elements.InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub

End Class

End Namespace
