Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements

Namespace Layouts
    ''' <summary>
    ''' Built on BaseExtensionBoard. No constructor here sets __acting_extension, so it stays as the
    ''' base sets it.
    ''' </summary>
    <Serializable()> Public Class Transformer(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.Transformer, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        ''' <summary>
        ''' Used by clone. clone_no_children goes through the InitializationMethod overload instead.
        ''' </summary>
        Public Sub New(cp As Transformer(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As Transformer(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)

            MyBase.New(source_kind, _T1)
        End Sub
#End Region
#Region "Overrides"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New Transformer(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New Transformer(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function

#End Region
    End Class
    ''' <summary>
    ''' Same shape as Transformer, but built on BaseExtensionSwitchboard with a TransformerB feeder.
    ''' </summary>
    <Serializable()> Public Class TransformerB(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionSwitchboard(Of Elements.BasicFeeder(Of VDFTypes.TransformerB, VDFTypes.PolyLine), ContainerType)
#Region "Constructors"
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(cp As TransformerB(Of ContainerType))
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As TransformerB(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)

            MyBase.New(source_kind, _T1)
        End Sub
#End Region
#Region "Overrides"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New TransformerB(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New TransformerB(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function

#End Region
    End Class
    ''' <summary>
    ''' Overrides clone and clone_no_children so a copy stays a _3PhTransformerB. Without them, the
    ''' inherited versions would return a TransformerB(Of WaysContainerST3(Of CircuitOM)).
    ''' </summary>
    <Serializable()> Public Class _3PhTransformerB
        Inherits TransformerB(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
        ''' <summary>
        ''' Each serializable subclass declares its own info constructor, because deserialization
        ''' looks for it on the concrete type.
        ''' </summary>
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(cp As _3PhTransformerB)
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As _3PhTransformerB, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)

            MyBase.New(source_kind, _T1)

        End Sub
#End Region
#Region "Overrides"
        ''' <summary>
        ''' Writes nothing beyond the base, so the info constructor has nothing extra to read.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New _3PhTransformerB(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _3PhTransformerB(Me, InitializationMethod.Normal)
        End Function

#End Region
    End Class
    ''' <summary>
    ''' The single-phase TransformerB uses ContainerST1, while _1PhTransformer below uses plain
    ''' Container.
    ''' </summary>
    <Serializable()> Public Class _1PhTransformerB
        Inherits TransformerB(Of ContainerST1(Of CircuitOM))
#Region "Constructors"
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(cp As _1PhTransformerB)
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As _1PhTransformerB, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Public Sub New(source_kind As String)

            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)

            MyBase.New(source_kind, _T1)

        End Sub
#End Region
#Region "Overrides"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        ''' <summary>
        ''' Returns the concrete type, for the same reason as in _3PhTransformerB.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New _1PhTransformerB(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _1PhTransformerB(Me, InitializationMethod.Normal)
        End Function

#End Region
    End Class
    ''' <summary>
    ''' There is no clone override here, so clone builds a Transformer(Of Container(Of CircuitOM)),
    ''' not a _1PhTransformer. This class also has no single-argument copy constructor.
    ''' </summary>
    <Serializable()> Public Class _1PhTransformer
        Inherits Transformer(Of Container(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _1PhTransformer, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
    End Class
    ''' <summary>
    ''' As with _1PhTransformer, copies come back as Transformer(Of WaysContainerST3(Of CircuitOM)).
    ''' </summary>
    <Serializable()> Public Class _3PhTransformer
        Inherits Transformer(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _3PhTransformer, _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

    End Class


End Namespace
