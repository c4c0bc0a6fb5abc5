' Declares serializable transformer layouts in two families: Transformer builds on
' BaseExtensionBoard and TransformerB on BaseExtensionSwitchboard, each with a BasicFeeder of its
' own VDF type and a polyline. The single-phase and three-phase subclasses only fix the container
' type. Every GetObjectData override here just calls its base, so each class writes exactly the
' state its base writes.
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements

Namespace Layouts
    <Serializable()> Partial Public Class Transformer(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.Transformer, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
#End Region
#Region "Overrides"
        ''' <summary>
        ''' Adds no fields of its own, so the serialized state of this board rests wholly on
        ''' BaseExtensionBoard.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#End Region
    End Class
    <Serializable()> Partial Public Class TransformerB(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionSwitchboard(Of Elements.BasicFeeder(Of VDFTypes.TransformerB, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
#End Region
#Region "Overrides"
        ''' <summary>
        ''' Same pass-through as in Transformer, but it goes to BaseExtensionSwitchboard, so the two
        ''' families serialize through different base chains.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#End Region
    End Class
    <Serializable()> Partial Public Class _3PhTransformerB
        Inherits TransformerB(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
#End Region
#Region "Overrides"
        ''' <summary>
        ''' Passes through to TransformerB, so the WaysContainerST3 variant writes nothing extra at
        ''' this level.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#End Region
    End Class
    <Serializable()> Partial Public Class _1PhTransformerB
        Inherits TransformerB(Of ContainerST1(Of CircuitOM))
#Region "Constructors"
#End Region
#Region "Overrides"
        ''' <summary>
        ''' Passes through to TransformerB for the ContainerST1 variant and writes nothing further.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

#End Region
    End Class
    <Serializable()> Partial Public Class _1PhTransformer
        Inherits Transformer(Of Container(Of CircuitOM))
#Region "Constructors"
#End Region
        ''' <summary>
        ''' Delegates to Transformer, whose override in turn delegates to BaseExtensionBoard.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
    End Class
    <Serializable()> Partial Public Class _3PhTransformer
        Inherits Transformer(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
#End Region
        ''' <summary>
        ''' Three-phase counterpart of the single-phase override, with the same pass-through to
        ''' Transformer.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

    End Class


End Namespace
