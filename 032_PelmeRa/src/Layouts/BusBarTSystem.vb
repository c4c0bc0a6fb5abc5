Imports PelmeRa.Groups
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry


Namespace Layouts
    ''' <summary>
    ''' ContainerType must be a Container(Of CircuitOM) with a parameterless constructor, a narrower
    ''' bound than the other layouts use. Atoms is a ContainerN that grows through Extend.
    ''' </summary>
    <Serializable()> Public Class BusBarTSystem(Of ContainerType As {New, PelmeRa.Groups.Container(Of PelmeRa.Primitives.CircuitOM)})
        Inherits SourceToGroupN(Of Elements.BasicFeeder(Of VDFTypes.BusBarSystem, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(cp As BusBarTSystem(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Grows the system by one container. Atoms gets its new container first, then
        ''' Internal.Extend runs with the same three flags, so both change within the same call.
        ''' </summary>
        Public Overridable Sub Extend(ByVal before As Boolean, ByVal _dyn_alt As Boolean, ByVal _rel_alt As Boolean)

            Dim _atoms As ContainerN(Of PelmeRa.Primitives.CircuitOM, ContainerType)
            _atoms = Atoms
            If before Then
                ' Index 0 puts the new container ahead of the existing ones. The Else branch
                ' appends it at the end.
                _atoms.AddContainer(0)
            Else
                _atoms.AddContainer()
            End If
            Internal.Extend(before, _dyn_alt, _rel_alt)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
    End Class
    <Serializable()> Public Class _1PhBusBarTSystem
        Inherits BusBarTSystem(Of Container(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(cp As _1PhBusBarTSystem, _initialization_method As Elements.InitializationMethod)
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
    ''' The three-phase form uses WaysContainerST3, and the single-phase form uses plain Container.
    ''' </summary>
    <Serializable()> Public Class _3PhBusBarTSystem
        Inherits BusBarTSystem(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(cp As _3PhBusBarTSystem, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Each serializable subclass needs its own info constructor, because constructors are not
        ''' inherited and deserialization looks for this signature on the concrete type.
        ''' </summary>
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
    End Class

End Namespace
