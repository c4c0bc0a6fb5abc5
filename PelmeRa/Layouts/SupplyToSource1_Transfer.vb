' Fixes the source and container type parameters of the transfer-switch layouts and gives them
' clone methods that rebuild an instance of the runtime type. The partial SourceToSupply adds
' SwitchBoardOM and ISerializable to that base. TransferSwitch fixes the source to a
' TransferSwitch polyline feeder, and the two phase classes each fix the container. Every
' constructor only forwards its arguments to the next base, so all copying and initialization of
' state happens in the bases.
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports System.Runtime.Serialization
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements

Namespace Layouts
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
    End Class

    ''' <summary>
    ''' Transfer-switch layout. Each closing operation redraws the switch symbol after the base has
    ''' changed which board is closed.
    ''' </summary>
    Partial Public Class TransferSwitch(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits Layouts.SourceToSupply(Of Elements.BasicFeeder(Of VDFTypes.TransferSwitch, VDFTypes.PolyLine), ContainerType)
        ''' <summary>
        ''' The source-kind overloads differ only in whether an Algo.Relative value T1 is also
        ''' passed; both hand their arguments unchanged to SourceToSupply.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As TransferSwitch(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(ByVal cp As TransferSwitch(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Goes through the one-argument copy constructor; the phase subclasses override this so a
        ''' clone keeps its concrete single- or three-phase type instead of this generic one.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New TransferSwitch(Of ContainerType)(Me)
        End Function
    End Class
    ''' <summary>
    ''' Single-phase form over ContainerST1. It forwards constructors, inherits serialization
    ''' and clones as its own type.
    ''' </summary>
    Partial Public Class _1PhTransferSwitch
        Inherits TransferSwitch(Of Groups.ContainerST1(Of CircuitOM))
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhTransferSwitch, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Private, so outside code copies a single-phase switch either through clone or through
        ''' the public overload, which needs an explicit InitializationMethod.
        ''' </summary>
        Private Sub New(ByVal cp As _1PhTransferSwitch)
            MyBase.New(cp)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New _1PhTransferSwitch(Me)
        End Function
        ''' <summary>
        ''' The two layout clones differ only in the InitializationMethod handed to the copy
        ''' constructor: Normal here and FromCloning in clone_for_new_supply.
        ''' </summary>
        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New _1PhTransferSwitch(Me, Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone_for_new_supply() As Primitives.ExposedLayoutOM
            Return New _1PhTransferSwitch(Me, Elements.InitializationMethod.FromCloning)
        End Function
    End Class
    ''' <summary>
    ''' Three-phase form over WaysContainerST3. It forwards constructors, inherits serialization
    ''' and clones as its own type.
    ''' </summary>
    Partial Public Class _3PhTransferSwitch
        Inherits TransferSwitch(Of Groups.WaysContainerST3(Of CircuitOM))
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhTransferSwitch, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' The same private copy path as the single-phase form, reachable from outside only through
        ''' clone.
        ''' </summary>
        Private Sub New(ByVal cp As _3PhTransferSwitch)
            MyBase.New(cp)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New _3PhTransferSwitch(Me)
        End Function
        ''' <summary>
        ''' Mirrors the single-phase clones, with Normal here and FromCloning in
        ''' clone_for_new_supply, each returning a _3PhTransferSwitch.
        ''' </summary>
        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New _3PhTransferSwitch(Me, Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone_for_new_supply() As Primitives.ExposedLayoutOM
            Return New _3PhTransferSwitch(Me, Elements.InitializationMethod.FromCloning)
        End Function
    End Class
End Namespace
