Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports PelmeRa.Groups

Namespace Layouts
    ''' <summary>
    ''' Junction fed by MultiPowerSource feeders drawn as polylines. Boards built from a source kind
    ''' never start as extensions, unlike BaseExtensionSwitchboard.
    ''' </summary>
    <Serializable()> Public Class BaseSuppliesJunction(Of ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits SourceToSupply(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            ' Cleared here because nothing else in this class resets it. Copy and deserialization
            ' constructors leave the value to the base.
            __acting_extension = False
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            __acting_extension = False
        End Sub
        ''' <summary>
        ''' The initialization method decides what is copied: Normal backs clone_no_children and
        ''' NewSupply backs clone_for_new_supply.
        ''' </summary>
        Public Sub New(ByVal cp As BaseSuppliesJunction(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(ByVal cp As BaseSuppliesJunction(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function
        Public Overrides Function clone_for_new_supply() As Primitives.ExposedLayoutOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me, Elements.InitializationMethod.NewSupply)
        End Function
        ''' <summary>
        ''' Both conductor toggles pass False, the same flag BaseExtensionSwitchboard passes.
        ''' </summary>
        Public Overrides Sub ShowConductor()
            MyBase._ShowConductor(False)
        End Sub
        Public Overrides Sub HideConductor()
            MyBase._HideConductor(False)
        End Sub
    End Class
End Namespace
