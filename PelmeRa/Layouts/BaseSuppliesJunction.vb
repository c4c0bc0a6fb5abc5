' Defines a generic supplies-junction layout for multi-power-source feeders with polyline
' geometry, open over its circuit container type. Construction forwards to SourceToSupply, while
' clone and conductor display route back through this class.
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Runtime.Serialization
Imports PelmeRa.Groups

Namespace Layouts
    Partial Public Class BaseSuppliesJunction(Of ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits SourceToSupply(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
            ' Only this constructor clears the flag; the copy constructor sets nothing here and
            ' leaves it to the base constructor.
            __acting_extension = False
        End Sub
        Public Sub New(ByVal cp As BaseSuppliesJunction(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BaseSuppliesJunction(Of ContainerType)(Me)
        End Function
        Public Overrides Sub ShowConductor()
            MyBase._ShowConductor(False)
        End Sub
    End Class
End Namespace
