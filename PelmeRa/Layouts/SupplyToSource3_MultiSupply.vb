' Declares switchboard, extension-switchboard and supplies-junction layouts, plus the _1Ph and
' _3Ph classes that fix the container to ContainerST1 or WaysContainerST3 of CircuitOM. Every
' concrete class only forwards its constructors to its generic parent, so behaviour comes from
' SourceToSupply and the overrides here. BaseExtensionSwitchboard limits which nodes may be
' connected: only db nodes that pass the junction-box, transformer or UPS check. Clone overrides
' rebuild from the current instance so that each copy keeps its own generic type.
Imports MiviTro.Geometry
Imports MiviTro.Serialize
Imports System.Runtime.Serialization
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports System.Math
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.Elements

Namespace Layouts

    Partial Public Class SwitchBoard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)
        ''' <summary>
        ''' SwitchBoard alone offers a constructor without the Algo.Relative argument, handing only
        ''' the source kind to the base.
        ''' </summary>
        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        ''' <summary>
        ''' Copy constructor: the initialization method is passed through unchanged, and this class
        ''' adds no state of its own.
        ''' </summary>
        Public Sub New(ByVal cp As SwitchBoard(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class ExtensionSwitchboard(Of ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionSwitchboard(Of Elements.BasicFeeder(Of MultiPowerSource, VDFTypes.PolyLine), ContainerType)
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As ExtensionSwitchboard(Of ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' This override makes a clone keep the ExtensionSwitchboard type rather than falling back
        ''' to BaseExtensionSwitchboard's clone.
        ''' </summary>
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New ExtensionSwitchboard(Of ContainerType)(Me)
        End Function
    End Class
    Partial Public Class BaseExtensionSwitchboard(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToSupply(Of SourceType, ContainerType)
        Implements BaseExtensionSwitchboardOM

        Public Sub New(ByVal cp As BaseExtensionSwitchboard(Of SourceType, ContainerType), ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Accepts a node only when it is a db for which at least one of the three predicates
        ''' holds. For example, a db recognised only as a transformer returns True, while any
        ''' element that is not a db returns False. Because Or does not short-circuit, all three
        ''' checks run even after one has passed.
        ''' </summary>
        Protected Overrides Function _add_connection_node(_node As element)
            ' Non-db nodes are rejected first, so the CType casts below always receive a db.
            If Not (TypeOf (_node) Is db) Then Return False
            If _is_junction_box(CType(_node, db)) Or _is_transformer(CType(_node, db)) Or _
                _is_ups(CType(_node, db)) Then
                Return True

            End If
            Return False
        End Function
        Public Overrides Function clone() As Primitives.ExposedOM
            Return New BaseExtensionSwitchboard(Of SourceType, ContainerType)(Me)
        End Function
        ''' <summary>
        ''' Shows the conductor with the same False argument that BaseSuppliesJunction uses.
        ''' </summary>
        Public Overrides Sub ShowConductor()
            MyBase._ShowConductor(False)
        End Sub
    End Class
    Partial Public Class _3PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of WaysContainerST3(Of CircuitOM))
        ''' <summary>
        ''' Fixes the container to WaysContainerST3 and only forwards construction.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhSuppliesJunction, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class _1PhSuppliesJunction
        Inherits BaseSuppliesJunction(Of ContainerST1(Of CircuitOM))
        ''' <summary>
        ''' Same forwarding as the _3Ph junction, but with ContainerST1 as the container.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhSuppliesJunction, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class _1PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of ContainerST1(Of CircuitOM))
        ''' <summary>
        ''' The _1Ph and _3Ph extension switchboards differ only in the container type they pass to
        ''' ExtensionSwitchboard.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhExtensionSwitchboard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class _3PhExtensionSwitchboard
        Inherits ExtensionSwitchboard(Of WaysContainerST3(Of CircuitOM))
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhExtensionSwitchboard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class _1PhSwitchBoard
        Inherits SwitchBoard(Of ContainerST1(Of CircuitOM))
        ''' <summary>
        ''' The _1Ph and _3Ph switchboards expose only the two-argument constructor, not the
        ''' source-kind-only one.
        ''' </summary>
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _1PhSwitchBoard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
    Partial Public Class _3PhSwitchBoard
        Inherits SwitchBoard(Of WaysContainerST3(Of CircuitOM))
        Public Sub New(ByVal source_kind As String, ByVal T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(ByVal cp As _3PhSwitchBoard, ByVal _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
    End Class
End Namespace
