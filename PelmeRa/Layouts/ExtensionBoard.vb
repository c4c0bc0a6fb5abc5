' Declares serializable layout classes for extension boards, transformers and floating loads. Each
' is generic over a circuit container type and has single-phase and three-phase concrete
' subclasses that pick Container, ContainerST1 or WaysContainerST3 as that type. Most classes just
' pass the serialization constructor to their base, so all of their state comes from
' BaseExtensionBoard or BaseExtensionSwitchboard. FloadingLoad adds a user-turned flag that
' follows the object through undo, serialization, copying and mirroring, and that blocks
' layout-driven updates while it is set.
Option Explicit On
Option Strict On

Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    <Serializable>
    Partial Public Class ExtensionBoard(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.ExtensionBoard, VDFTypes.PolyLine), ContainerType)
        Implements StandardExtensionBoardOM

#Region "ISerializable"


        ''' <summary>
        ''' Deserialization constructor; every stored value is read by the base constructor because
        ''' this class keeps no state of its own.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region


#Region "Constructors"


        ''' <summary>
        ''' Overridden as an empty method, so a base request to shift this board down does nothing.
        ''' </summary>
        Public Overrides Sub _shift_down()
        End Sub

        ''' <summary>
        ''' Uses the base's standard visibility rule for empty ways and adds no board-specific
        ''' condition.
        ''' </summary>
        Public Overrides Function _empty_ways_visible() As Boolean
            Return _empty_ways_visible_normally()
        End Function

#End Region

#Region "Extension Specific"


#End Region

    End Class

    <Serializable>
    Partial Public Class _1PhExtensionBoard
        Inherits ExtensionBoard(Of Groups.Container(Of CircuitOM))

        ''' <summary>
        ''' Single-phase extension board built on the plain Container type.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class _3PhExtensionBoard
        Inherits ExtensionBoard(Of Groups.WaysContainerST3(Of CircuitOM))

        ''' <summary>
        ''' Three-phase extension board built on WaysContainerST3.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class _1PhFloadingLoad
        Inherits FloadingLoad(Of Groups.Container(Of CircuitOM))

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class _3PhFloadingLoad
        Inherits FloadingLoad(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class FloadingLoad(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.FloatingLoad, VDFTypes.PolyLine), ContainerType)
        Implements TurnedByUserOM
        ' State used across this class's files and declared in none of them.
        Private _turned_by_user As Boolean


#Region "TurnedByUserOM"

        ''' <summary>
        ''' The setter calls _check_undo before the field changes, so the undo record sees the old
        ''' value. Assigning the current value skips both the undo call and the write.
        ''' </summary>
        Public Property TurnedByUser As Boolean Implements TurnedByUserOM.TurnedByUser
            Get
                Return _turned_by_user
            End Get
            Set(value As Boolean)
                If value <> _turned_by_user Then
                    _check_undo()
                    _turned_by_user = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' While the flag is set, the base layout-dependent update is skipped, so the layout cannot
        ''' overwrite the user's choice. When the flag is clear, the base handles the relative as
        ''' usual.
        ''' </summary>
        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            If Not _turned_by_user Then MyBase.LayoutDependentReceiver(_r)
        End Sub

        ''' <summary>
        ''' Base state is mirrored first. The flag is copied only when the source is the same closed
        ''' generic type, so a _3PhFloadingLoad source leaves a _1PhFloadingLoad flag unchanged
        ''' because their ContainerType arguments differ.
        ''' </summary>
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim _obj As FloadingLoad(Of ContainerType) = TryCast(_cp, FloadingLoad(Of ContainerType))
            If _obj IsNot Nothing Then
                _turned_by_user = _obj._turned_by_user
            End If
        End Sub

#Region "ISerializable"

        ''' <summary>
        ''' The entry is written only when the flag is True. When the entry is missing, the reader
        ''' leaves the field at its default of False.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            If _turned_by_user Then
                info.AddValue("_turned_by_user", True)
            End If
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Scanning the entries handles streams that lack the key without an error, whereas
            ' SerializationInfo.GetBoolean throws on a missing name.
            For Each elem As System.Runtime.Serialization.SerializationEntry In info
                Select Case elem.Name
                    Case "_turned_by_user"
                        _turned_by_user = CBool(elem.Value)
                End Select
            Next
        End Sub

#End Region

#Region "Constructors"

        ''' <summary>
        ''' Copy constructor; the base copies the shared layout state, and this line adds the
        ''' user-turned flag from the source.
        ''' </summary>
        Public Sub New(cp As FloadingLoad(Of ContainerType))
            MyBase.New(cp)
            _turned_by_user = cp._turned_by_user
        End Sub
#End Region

#End Region

    End Class

    
    Partial Public Class _1PhTransformer
        Inherits Transformer(Of PelmeRa.Groups.Container(Of CircuitOM))

        ''' <summary>
        ''' Single-phase transformer using Container, while the TransformerB single-phase variant
        ''' uses ContainerST1.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    
    Partial Public Class _3PhTransformer
        Inherits Transformer(Of PelmeRa.Groups.WaysContainerST3(Of CircuitOM))

        ''' <summary>
        ''' Three-phase transformer using WaysContainerST3.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    
    Partial Public Class Transformer(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.Transformer, VDFTypes.PolyLine), ContainerType)

#Region "ISerializable"


        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"


#End Region

    End Class

    
    Partial Public Class TransformerB(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of VDFTypes.TransformerB, VDFTypes.PolyLine), ContainerType)

#Region "ISerializable"


        ''' <summary>
        ''' Unlike the other classes here, TransformerB derives from BaseExtensionSwitchboard, and
        ''' its feeder is typed with VDFTypes.TransformerB.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"


#End Region

    End Class
    
    Partial Public Class _3PhTransformerB
        Inherits TransformerB(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    
    Partial Public Class _1PhTransformerB
        Inherits TransformerB(Of Groups.ContainerST1(Of CircuitOM))

        ''' <summary>
        ''' Uses ContainerST1, not the plain Container used by _1PhTransformer and
        ''' _1PhExtensionBoard.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class FloatingLoad(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.FloatingLoad, VDFTypes.PolyLine), ContainerType)
        Implements FloatingLoadOM

#Region "ISerializable"


        ''' <summary>
        ''' FloatingLoad uses the same VDFTypes.FloatingLoad feeder as FloadingLoad but implements
        ''' FloatingLoadOM instead. It has no user-turned flag, so layout updates always reach its
        ''' base.
        ''' </summary>
        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"

#End Region
    End Class
    <Serializable>
    Partial Public Class _3PhFloatingLoad
        Inherits FloatingLoad(Of Groups.WaysContainerST3(Of CircuitOM))

        ''' <summary>
        ''' Three-phase floating load on WaysContainerST3, with all state restored by the base.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class
    <Serializable>
    Partial Public Class _1PhFloatingLoad
        Inherits FloatingLoad(Of Groups.ContainerST1(Of CircuitOM))

        ''' <summary>
        ''' Single-phase floating load on ContainerST1, while _1PhFloadingLoad uses the plain
        ''' Container.
        ''' </summary>
        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

    End Class

End Namespace
