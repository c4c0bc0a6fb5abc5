Option Explicit On
Option Strict On

Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Primitives

Namespace Layouts
    ''' <summary>
    ''' Generic board that places switchboards in free positions. ContainerType fixes the phase
    ''' layout: Container or WaysContainerST3 in the subclasses below. Every type here is
    ''' Serializable, so each one declares its own (SerializationInfo, StreamingContext)
    ''' constructor; deserialization looks up that constructor on the concrete type.
    ''' </summary>
    <Serializable>
    Public Class ExtensionBoard(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.ExtensionBoard, VDFTypes.PolyLine), ContainerType)
        Implements StandardExtensionBoardOM

#Region "ISerializable"

        ''' <summary>
        ''' Writes no fields of its own. __acting_extension is not saved here, and the
        ''' deserialization constructor below does not set it.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region


#Region "Constructors"

        ''' <summary>
        ''' This copy constructor does not copy the acting flag from cp. It recomputes it from the
        ''' current import-speed setting, so a clone made during a fast import never acts as an
        ''' extension.
        ''' </summary>
        Public Sub New(cp As ExtensionBoard(Of ContainerType))
            MyBase.New(cp)
            __acting_extension = Not Functions.SkipExtensionForImportSpeed
        End Sub

        Public Sub New(cp As ExtensionBoard(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' Undo copies leave __acting_extension as the base constructor set it. Every other
            ' method takes cp's flag ANDed with the skip setting, so a copy can turn the flag off
            ' but never turn it on.
            If _initialization_method <> elements.InitializationMethod.ForUndo Then __acting_extension = cp._acting_extension And (Not Functions.SkipExtensionForImportSpeed)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            __acting_extension = Not Functions.SkipExtensionForImportSpeed
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = Not Functions.SkipExtensionForImportSpeed
        End Sub

        ''' <summary>
        ''' Copies through the single-argument constructor, so the acting flag follows the skip
        ''' setting rather than the source.
        ''' </summary>
        Public Overrides Function clone() As ExposedOM
            Return New ExtensionBoard(Of ContainerType)(Me)
        End Function

        ''' <summary>
        ''' Goes through the InitializationMethod.Normal path, so the acting flag is inherited from
        ''' Me (subject to the skip setting).
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New ExtensionBoard(Of ContainerType)(Me, elements.InitializationMethod.Normal)
        End Function

        ''' <summary>
        ''' Overridden as an empty method, so the base shift never runs for extension boards.
        ''' </summary>
        Public Overrides Sub _shift_down()
        End Sub

        Public Overrides Function _empty_ways_visible() As Boolean
            Return _empty_ways_visible_normally()
        End Function

        Public Overridable Sub _force_way_visibility_handler()
            _way_visibility_handler()
        End Sub

        Public Overrides Function _find_real_index_from_node_index(node As Tree.TreeNode, parent As Tree.TreeNode) As UInteger
            Return _find_real_index_from_node_index_internal(node, parent)
        End Function

        Protected Overrides Function _shift_phase(_circuit As CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As ElectricalOMCommon.Elements.Phase) As Object
            Return _shift_phase_internal(_circuit, _single_phase, _phase)
        End Function

#End Region

#Region "Extension Specific"

        Public Overrides Function _should_appear_in_presentation_mode() As Boolean
            ' A board with no groups is hidden in presentation mode.
            If Not _has_groups() Then Return False
            Return True
        End Function

        ''' <summary>
        ''' _index is an out value that _find_available_index fills through ByRef. The caller reads
        ''' it after this returns.
        ''' </summary>
        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
            ' When no slot fits the switchboard's phase, the ways are grown on the side that
            ' matches the switchboard, and the search runs once more. The return value of that
            ' second search is not tested here.
            If Not _find_available_index(_index, _switchboard.Phase) Then
                _increase_ways_value_normally(_switchboard, _side_from_switchboard(_switchboard))
                _find_available_index(_index, _switchboard.Phase)
            End If
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Declares no clone override, so clone() inherited from ExtensionBoard(Of Container(Of
    ''' CircuitOM)) builds the generic type, not a _1PhExtensionBoard. There is also no
    ''' single-argument copy constructor.
    ''' </summary>
    <Serializable>
    Public Class _1PhExtensionBoard
        Inherits ExtensionBoard(Of Groups.Container(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhExtensionBoard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    ''' <summary>
    ''' Same as _1PhExtensionBoard, built on WaysContainerST3. Clones come back as the generic
    ''' ExtensionBoard type.
    ''' </summary>
    <Serializable>
    Public Class _3PhExtensionBoard
        Inherits ExtensionBoard(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhExtensionBoard, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    ''' <summary>
    ''' Built on FloadingLoad, which is a different class from FloatingLoad below. Clones come back
    ''' as the generic FloadingLoad type.
    ''' </summary>
    <Serializable>
    Public Class _1PhFloadingLoad
        Inherits FloadingLoad(Of Groups.Container(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhFloadingLoad, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    <Serializable>
    Public Class _3PhFloadingLoad
        Inherits FloadingLoad(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhFloadingLoad, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    ''' <summary>
    ''' Unlike FloatingLoad, this class implements TurnedByUserOM and stores the _turned_by_user
    ''' flag. Both classes use VDFTypes.FloatingLoad as their drawing type.
    ''' </summary>
    <Serializable>
    Public Class FloadingLoad(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.FloatingLoad, VDFTypes.PolyLine), ContainerType)
        Implements TurnedByUserOM

#Region "TurnedByUserOM"

        Public Property TurnedByUser As Boolean Implements TurnedByUserOM.TurnedByUser
            Get
                Return _turned_by_user
            End Get
            Set(value As Boolean)
                ' An undo snapshot is taken only on a real change. _check_undo runs before the
                ' assignment so the snapshot holds the old value.
                If value <> _turned_by_user Then
                    _check_undo()
                    _turned_by_user = value
                End If
            End Set
        End Property

        Public Overrides Sub LayoutDependentReceiver(_r As Algo.Relative)
            ' While the flag is set, layout changes are not passed to the base class, so the
            ' user's setting survives relayout.
            If Not _turned_by_user Then MyBase.LayoutDependentReceiver(_r)
        End Sub

        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            ' If _cp is another type, the flag keeps its current value, while the base class still
            ' mirrors its own state.
            Dim _obj As FloadingLoad(Of ContainerType) = TryCast(_cp, FloadingLoad(Of ContainerType))
            If _obj IsNot Nothing Then
                _turned_by_user = _obj._turned_by_user
            End If
        End Sub

#Region "ISerializable"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
            ' The key is written only when True. A stream without it loads as False, the Boolean
            ' default, and that also covers data saved before this field existed.
            If _turned_by_user Then
                info.AddValue("_turned_by_user", True)
            End If
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            ' Entries are scanned rather than read with GetBoolean, because a missing key would
            ' make GetBoolean throw.
            For Each elem As System.Runtime.Serialization.SerializationEntry In info
                Select Case elem.Name
                    Case "_turned_by_user"
                        _turned_by_user = CBool(elem.Value)
                End Select
            Next
        End Sub

#End Region

#Region "Constructors"

        Public Sub New(cp As FloadingLoad(Of ContainerType))
            MyBase.New(cp)
            ' The flag is copied in both copy constructors, including undo copies, so undo
            ' restores it together with the layout.
            _turned_by_user = cp._turned_by_user
        End Sub

        Public Sub New(cp As FloadingLoad(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            _turned_by_user = cp._turned_by_user
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New FloadingLoad(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New FloadingLoad(Of ContainerType)(Me, elements.InitializationMethod.Normal)
        End Function
#End Region

#End Region

    End Class

    ''' <summary>
    ''' Clones of this type come back as the generic Transformer, because only the generic class
    ''' overrides clone.
    ''' </summary>
    <Serializable>
    Public Class _1PhTransformer
        Inherits Transformer(Of PelmeRa.Groups.Container(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _1PhTransformer, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    <Serializable>
    Public Class _3PhTransformer
        Inherits Transformer(Of PelmeRa.Groups.WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub

        Public Sub New(cp As _3PhTransformer, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

    End Class
    ''' <summary>
    ''' Transformer adds no state of its own. It differs from the base class only in its drawing
    ''' type, VDFTypes.Transformer.
    ''' </summary>
    <Serializable>
    Public Class Transformer(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.Transformer, VDFTypes.PolyLine), ContainerType)

#Region "ISerializable"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"

        Public Sub New(cp As Transformer(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As Transformer(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New Transformer(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New Transformer(Of ContainerType)(Me, elements.InitializationMethod.Normal)
        End Function

#End Region

    End Class

    ''' <summary>
    ''' Derives from BaseExtensionSwitchboard, not BaseExtensionBoard like the other types in this
    ''' file.
    ''' </summary>
    <Serializable>
    Public Class TransformerB(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionSwitchboard(Of BasicFeeder(Of VDFTypes.TransformerB, VDFTypes.PolyLine), ContainerType)

#Region "ISerializable"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"

        Public Sub New(cp As TransformerB(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As TransformerB(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New TransformerB(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New TransformerB(Of ContainerType)(Me, elements.InitializationMethod.Normal)
        End Function

#End Region

    End Class
    ''' <summary>
    ''' Overrides clone and clone_no_children, so copies keep the concrete _3PhTransformerB type.
    ''' </summary>
    <Serializable>
    Public Class _3PhTransformerB
        Inherits TransformerB(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(cp As _3PhTransformerB)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As _3PhTransformerB, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New _3PhTransformerB(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _3PhTransformerB(Me, elements.InitializationMethod.Normal)
        End Function

    End Class
    ''' <summary>
    ''' Uses ContainerST1, not the Container used by _1PhTransformer.
    ''' </summary>
    <Serializable>
    Public Class _1PhTransformerB
        Inherits TransformerB(Of Groups.ContainerST1(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(cp As _1PhTransformerB)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As _1PhTransformerB, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New _1PhTransformerB(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _1PhTransformerB(Me, elements.InitializationMethod.Normal)
        End Function

    End Class
    ''' <summary>
    ''' Carries no TurnedByUser state, so layout changes always reach the base class.
    ''' </summary>
    <Serializable>
    Public Class FloatingLoad(Of ContainerType As {New, Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of BasicFeeder(Of VDFTypes.FloatingLoad, VDFTypes.PolyLine), ContainerType)
        Implements FloatingLoadOM

#Region "ISerializable"

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

#End Region

#Region "Constructors"

        Public Sub New(cp As FloatingLoad(Of ContainerType))
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As FloatingLoad(Of ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New FloatingLoad(Of ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New FloatingLoad(Of ContainerType)(Me, elements.InitializationMethod.Normal)
        End Function
#End Region
    End Class
    ''' <summary>
    ''' Overrides clone so copies keep the concrete type.
    ''' </summary>
    <Serializable>
    Public Class _3PhFloatingLoad
        Inherits FloatingLoad(Of Groups.WaysContainerST3(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub


        Public Sub New(cp As _3PhFloatingLoad)
            MyBase.New(cp)
        End Sub

        Public Sub New(cp As _3PhFloatingLoad, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New _3PhFloatingLoad(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _3PhFloatingLoad(Me, elements.InitializationMethod.Normal)
        End Function

    End Class
    ''' <summary>
    ''' Uses ContainerST1, while _1PhFloadingLoad uses Container. The two single-phase load types do
    ''' not share a container type.
    ''' </summary>
    <Serializable>
    Public Class _1PhFloatingLoad
        Inherits FloatingLoad(Of Groups.ContainerST1(Of CircuitOM))

        Public Overrides Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Public Sub New(cp As _1PhFloatingLoad)
            MyBase.New(cp)
        End Sub
        Public Sub New(cp As _1PhFloatingLoad, _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New _1PhFloatingLoad(Me)
        End Function

        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New _1PhFloatingLoad(Me, elements.InitializationMethod.Normal)
        End Function

    End Class

End Namespace
