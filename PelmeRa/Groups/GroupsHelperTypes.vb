' Small data and undo types for the groups code: position and panel records, a value holder, a
' shape list that reports when its shapes finish deserializing, undo actions, and a history
' reporting which group changes a session holds. GroupboxUndoAction swaps a group's three boxes
' with saved copies, so one step serves both undo and redo.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.db
Imports ElectricalOMCommon.Undo
Imports PelmeRa.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry

Namespace Groups
Public Class PositionInformation
    Public _circuit As CircuitOM
    Public _index As UInteger
    Public _internal_index As UInteger
    Public _side As FeederSide

    Public Sub New(circuit As CircuitOM, index As UInteger, internal_index As UInteger, side As FeederSide)
        _circuit = circuit
        _index = index
        _internal_index = internal_index
        _side = side
    End Sub
End Class

<Serializable>
Public Class PanelsInformation
    Public __configuration_name As String
    Public __other_name As String
    Public Sub New()
    End Sub

    Public Sub New(_configuration_name As String, _other_name As String)
        ' Both names must be non-null because Clone is called on each; the copy constructor needs
        ' the same of the source's fields.
        __configuration_name = CStr(_configuration_name.Clone)
        __other_name = CStr(_other_name.Clone)
    End Sub

    Public Sub New(_cp As PanelsInformation)
        __configuration_name = CStr(_cp.__configuration_name.Clone)
        __other_name = CStr(_cp.__other_name.Clone)
    End Sub
End Class

''' <summary>
''' Holds a value in a reference so it can be shared or replaced in place; copies and _clone carry
''' the same _val, so for a reference type both point at one object.
''' </summary>
<Serializable>
Public Class Ptr(Of T)
    Public _val As T
    'copy constructor
    Public Sub New(cp As Ptr(Of T))
        _val = cp._val
    End Sub

    Public Sub New()
    End Sub

    Public Sub New(val As T)
        _val = val
    End Sub

    Public Function _clone() As Ptr(Of T)
        Return New Ptr(Of T)(Me)
    End Function
End Class

''' <summary>
''' After deserialization it counts its shapes and waits for each one's ShapeDeserialized event;
''' _prepared turns true once as many events arrived as there are shapes, and Deserialized is raised
''' at every step.
''' </summary>
<Serializable>
Public Class ExtendedList
    Inherits List(Of BaseShape)
#Region "Serialization helper"
    <NonSerialized> Public _prepared As Boolean
    <NonSerialized> Public _number_of_shapes As Integer
    <NonSerialized> Protected _deserialized_count As Integer
    Public Delegate Sub DeserializedEventHandler(obj As ExtendedList)
    <NonSerialized> Public Event Deserialized As DeserializedEventHandler

    ''' <summary>
    ''' Unsubscribing means each shape is counted once; with 3 shapes, _prepared turns true on the
    ''' third report.
    ''' </summary>
    Public Sub _deserialization_handler(obj As BaseShape)
        _deserialized_count += 1
        RemoveHandler obj.ShapeDeserialized, AddressOf _deserialization_handler
        _prepared = _deserialized_count >= _number_of_shapes
        RaiseEvent Deserialized(Me)
    End Sub

    ''' <summary>
    ''' A list built in code has no pending shapes, so it starts prepared.
    ''' </summary>
    Public Sub New()
        _prepared = True
    End Sub

    <OnDeserializing>
    Public Sub _on_deserializing_callback(context As StreamingContext)
        ' The non-serialized counters are reset before the contents are restored.
        _prepared = False
        _number_of_shapes = 0
        _deserialized_count = 0
    End Sub

    <OnDeserialized>
    Public Sub _on_deserialized_callback(context As StreamingContext)
        For Each [single] As BaseShape In Me
            _number_of_shapes += 1
            AddHandler [single].ShapeDeserialized, AddressOf _deserialization_handler
        Next
        ' An empty list is prepared at once, since 0 is at least 0.
        _prepared = _deserialized_count >= _number_of_shapes
        RaiseEvent Deserialized(Me)
    End Sub
#End Region
End Class

Public Class VDGroupUndoAction
    Inherits BaseUndoAction
    Public _list As List(Of CircuitOM)

    Public Sub New(group As GroupOM, list As List(Of CircuitOM))
        _list = list
    End Sub

    Protected Sub _apply_fields()
    End Sub

    Public Overrides Function Undo() As Boolean
        _apply_fields()
    End Function

    Public Overrides Function Redo() As Boolean
        _apply_fields()
    End Function
End Class

Public Class GroupboxUndoAction
    Inherits BaseUndoAction
    Public _group As GroupOM
    Public _groupbox As Box
    Public _groupbox_for_conductors As Box
    Public _groupbox_no_conductor As Box

    ''' <summary>
    ''' Stores copies of the given boxes as the state to restore; groupbox_no_incomer is kept as
    ''' _groupbox_no_conductor and later written to the group's _groupbox_no_incomer.
    ''' </summary>
    Public Sub New(group As GroupOM, groupbox As Box, groupbox_for_conductors As Box, groupbox_no_incomer As Box)
        _group = group
        _groupbox = New Box(groupbox)
        _groupbox_for_conductors = New Box(groupbox_for_conductors)
        _groupbox_no_conductor = New Box(groupbox_no_incomer)
    End Sub

    ''' <summary>
    ''' Copies the group's current boxes first, installs the saved ones, then keeps the copies, so
    ''' each call toggles between two states.
    ''' </summary>
    Protected Overridable Sub _apply_groupboxes()
        Dim group_box As New Box(_group._groupbox)
        Dim groupbox_no_incomer As New Box(_group._groupbox_no_incomer)
        Dim groupbox_for_conductors As New Box(_group._groupbox_for_conductors)

        _group._obtain_root_container()
        _group._groupbox = _groupbox
        _group._groupbox_for_conductors = _groupbox_for_conductors
        _group._groupbox_no_incomer = _groupbox_no_conductor

        _groupbox = group_box
        _groupbox_no_conductor = groupbox_no_incomer
        _groupbox_for_conductors = groupbox_for_conductors
    End Sub

    Public Overrides Function Undo() As Boolean
        _apply_groupboxes()
    End Function

    Public Overrides Function Redo() As Boolean
        _apply_groupboxes()
    End Function
End Class

Public Class GroupsUndoHistory
    Inherits FiguresUndoHistory

    ''' <summary>
    ''' True when the session holds replacements or any GroupboxUndoAction; _has_vdgroup checks
    ''' replacements only.
    ''' </summary>
    Public Function _has_groupboxes() As Boolean
        Dim result As Boolean = _has_replacements()
        If result Then Return result
        Return _has_t_of_session(Of GroupboxUndoAction)()
    End Function

    Public Function _has_vdgroup() As Boolean
        Dim result As Boolean = _has_replacements()
        If result Then Return result
        Return False
    End Function

End Class
End Namespace ' namespace PelmeRa.Groups
