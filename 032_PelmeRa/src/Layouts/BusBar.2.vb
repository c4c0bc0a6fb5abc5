Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    ''' <summary>
    ''' ContainerType needs a parameterless constructor and must be both a BasicContainer(Of
    ''' CircuitOM) and a _ContainerPair, so only paired containers fit here. The feeder is a
    ''' BasicFeeder over FeederPair and PolyLine.
    ''' </summary>
    <Serializable()> Public Class BusBar(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM), _ContainerPair})
        Inherits ExtendedSourceToGroupPair(Of Elements.BasicFeeder(Of VDFTypes.FeederPair, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        ''' <summary>
        ''' Deserialization constructor. All state is read by the base, because GetObjectData below
        ''' writes nothing of its own.
        ''' </summary>
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As BusBar(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
#End Region
        ''' <summary>
        ''' Adds no fields. A field added to this class must be written here and read back in the
        ''' info constructor, or it is lost on a round trip.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
    End Class
    <Serializable()> Public Class _1PhBusBar
        Inherits BusBar(Of ContainerPair(Of CircuitOM))
#Region "Constructors"
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)

            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _1PhBusBar, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' The three-phase form uses WaysContainerPair, and the single-phase form above uses
    ''' ContainerPair.
    ''' </summary>
    <Serializable()> Public Class _3PhBusBar
        Inherits BusBar(Of WaysContainerPair(Of CircuitOM))
#Region "Constructors"
        Public Sub New(kind As String)
            MyBase.New(kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)

            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _3PhBusBar, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class
End Namespace
