Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports MiviTro.Geometry

Namespace Layouts
    ''' <summary>
    ''' The container type fixes the phase layout, as the 1Ph and 3Ph subclasses below show.
    ''' </summary>
    <Serializable()> Public Class ExtensionBoard(Of ContainerType As {New, PelmeRa.Groups.BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of Elements.BasicFeeder(Of VDFTypes.ExtensionBoard, VDFTypes.PolyLine), ContainerType)
        Implements StandardExtensionBoardOM
#Region "Constructors"
        Sub New(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            ' Same as Not SkipExtensionForImportSpeed. The flag is read once at construction, so a
            ' board built while it is set keeps __acting_extension False after the flag is
            ' cleared.
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
        Public Sub New(cp As ExtensionBoard(Of ContainerType))
            MyBase.New(cp)
            ' This copy ignores cp's setting and takes the value from the import flag alone.
            __acting_extension = If(ElectricalOMCommon.Functions.SkipExtensionForImportSpeed, False, True)
        End Sub
        Public Sub New(cp As ExtensionBoard(Of ContainerType), _initialization_method As Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' ForUndo leaves __acting_extension as the base constructor set it.
            If _initialization_method <> Elements.InitializationMethod.ForUndo Then
                ' True only when the source is acting and the import flag is off. A copy can lose
                ' acting extension but never gain it.
                __acting_extension = cp._acting_extension And Not ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
            End If
        End Sub
#End Region
#Region "Overrides"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Public Overrides Function clone() As ExposedOM
            Return New ExtensionBoard(Of ContainerType)(Me)
        End Function
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New ExtensionBoard(Of ContainerType)(Me, InitializationMethod.Normal)
        End Function
        ''' <summary>
        ''' Overridden empty so the base shift-down never runs for extension boards.
        ''' </summary>
        Public Overrides Sub _shift_down()
            'Do nothing 
        End Sub
        Public Overrides Function _empty_ways_visible() As Boolean
            Return _empty_ways_visible_normally()
        End Function
        ''' <summary>
        ''' Just performs the _way_visibility_handler()
        ''' </summary>
        Public Overridable Sub _force_way_visibility_handler()
            ' Calls the base handler through MyBase, so an override of _way_visibility_handler in
            ' this class or a derived class is bypassed.
            MyBase._way_visibility_handler()
        End Sub
        Public Overrides Function _find_real_index_from_node_index(ByVal node As Tree.TreeNode, ByVal parent As Tree.TreeNode) As UInt32
            Return MyBase._find_real_index_from_node_index_internal(node, parent)
        End Function
        Protected Overrides Function _shift_phase(ByVal _circuit As PelmeRa.Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As ElectricalOMCommon.Elements.Phase) As Object
            Return MyBase._shift_phase_internal(_circuit, _single_phase, _phase)
        End Function
        ''' <summary>
        ''' A board without groups is hidden in presentation mode.
        ''' </summary>
        Public Overrides Function _should_appear_in_presentation_mode() As Boolean
            If Not _has_groups() Then Return False
            Return True
        End Function
        ''' <summary>
        ''' Finds a free index for the switchboard's phase. If none is found, ways are increased
        ''' once on the switchboard's side and the search runs again. The second result is not
        ''' checked, so _index holds whatever that search leaves.
        ''' </summary>
        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
            Dim ret As Boolean
            ret = _find_available_index(_index, _switchboard.Phase)
            If Not ret Then
                _increase_ways_value_normally(_switchboard, _side_from_switchboard(_switchboard))
                _find_available_index(_index, _switchboard.Phase)
            End If

        End Sub

#End Region
    End Class

#Region "1Ph,3PhExtensionBoardClasses"
    <Serializable()> Public Class _1PhExtensionBoard
        Inherits ExtensionBoard(Of Container(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)

        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)

        End Sub
        Public Sub New(cp As _1PhExtensionBoard, _initialization_method As Elements.InitializationMethod)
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
    <Serializable()> Public Class _3PhExtensionBoard
        Inherits ExtensionBoard(Of WaysContainerST3(Of CircuitOM))
#Region "Constructors"
        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Public Sub New(source_kind As String, T1 As Algo.Relative)
            MyBase.New(source_kind, T1)
        End Sub
        Public Sub New(cp As _3PhExtensionBoard, _initialization_method As Elements.InitializationMethod)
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
#End Region

End Namespace
