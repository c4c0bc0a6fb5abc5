''' <summary>
''' Keeps named snapshots of switch settings and page-label records. A SwitchesConfigurationItem
''' holds a coordinate array, supply and coupler flags, a supply index and a switchboard reference.
''' Items sit in an ordered set inside a SwitchesConfiguration, which also has a description and an
''' active supply. SwitchesConfigurations is a list of those configurations, looked up by
''' description. Each copy constructor copies its level and builds new items through _mirror.
''' LayersItem packs label, drawing, sheet and reference into one "#@@#"-joined key and parses such
''' strings back.
''' </summary>
<Serializable()> Public Class SwitchesConfigurationItem
    Implements IComparable(Of SwitchesConfigurationItem)

    ''' <summary>
    ''' CompareTo orders items by these elements, and _copy_of matches them by _val. In both, the
    ''' array length counts.
    ''' </summary>
    Public _coord() As Elements.IntRef
    Public _next_supply As Boolean
    Public _previous_supply As Boolean
    Public _has_previous_coupler As Boolean
    Public _has_next_coupler As Boolean
    Public _previous_coupler_open As Boolean
    Public _next_coupler_open As Boolean
    Public _supply_index As Integer

    Public _switchboard As Primitives.SwitchBoardOM

    ''' <summary>
    ''' These two fields drive the sort order. _mirror does not copy them, so a copied item starts
    ''' inactive with index 0 and sorts by coordinates only.
    ''' </summary>
    Public _is_active As Boolean
    Public _is_active_index As Integer

    Sub New()

    End Sub

    Sub New(_item As SwitchesConfigurationItem)
        _mirror(_item)
    End Sub

    ''' <summary>
    ''' The coordinate array is copied with Clone. The switchboard reference is shared with the
    ''' source, not duplicated.
    ''' </summary>
    Public Sub _mirror(_item As SwitchesConfigurationItem)
        _coord = _item._coord.Clone
        _next_supply = _item._next_supply
        _previous_supply = _item._previous_supply
        _has_previous_coupler = _item._has_previous_coupler
        _has_next_coupler = _item._has_next_coupler
        _previous_coupler_open = _item._previous_coupler_open
        _next_coupler_open = _item._next_coupler_open
        _supply_index = _item._supply_index
        _switchboard = _item._switchboard
    End Sub
    ''' <summary>
    ''' Active items come before inactive ones, and active items are ordered by _is_active_index, so
    ''' index 3 comes before 5. Two inactive items are compared by their coordinates instead. The
    ''' value of _is_active_index does not matter for inactive items.
    ''' </summary>
    Public Function CompareTo(other As SwitchesConfigurationItem) As Integer Implements IComparable(Of SwitchesConfigurationItem).CompareTo
        If Me._is_active AndAlso other._is_active Then
            If Me._is_active_index < other._is_active_index Then
                Return -1
            ElseIf Me._is_active_index > other._is_active_index Then
                Return 1
            Else
                Return 0
            End If
        ElseIf Me._is_active AndAlso Not other._is_active Then
            Return -1
        ElseIf Not Me._is_active AndAlso other._is_active Then
            Return 1
        Else
            ' Example: {1,2} against {1,2,0} matches on the first two elements, then the shorter
            ' array sorts first, so the result is -1.
            Dim n = Math.Min(Me._coord.Length, other._coord.Length)

            For i = 0 To n - 1
                If Me._coord(i) < other._coord(i) Then
                    Return -1
                ElseIf Me._coord(i) > other._coord(i) Then
                    Return 1
                End If
            Next

            ' Se i primi n elementi sono uguali, la lunghezza decide
            If Me._coord.Length > n Then Return 1
            If other._coord.Length > n Then Return -1

            ' Arrays identici
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Gives the same answer as another item on switchboard, coordinates, flags and supply index.
    ''' It ignores _is_active and _is_active_index, so an active item and an inactive one can still
    ''' match.
    ''' </summary>
    Public Function _copy_of(other As SwitchesConfigurationItem) As Boolean

        Dim n As Integer = other._coord.Length
        ' Both sides must point at the same ActiveSwitchboard object. Equal contents in two
        ' separate objects do not count.
        If other._switchboard.ActiveSwitchboard IsNot Me._switchboard.ActiveSwitchboard Then Return False
        If n <> Me._coord.Length Then Return False
        For i = 0 To n - 1
            If other._coord(i)._val <> Me._coord(i)._val Then Return False
        Next
        If other._next_supply <> Me._next_supply Then Return False
        If other._previous_supply <> Me._previous_supply Then Return False
        If other._has_previous_coupler <> Me._has_previous_coupler Then Return False
        If other._has_next_coupler <> Me._has_next_coupler Then Return False
        If other._previous_coupler_open <> Me._previous_coupler_open Then Return False
        If other._next_coupler_open <> Me._next_coupler_open Then Return False
        If other._supply_index <> Me._supply_index Then Return False
        Return True
    End Function
End Class

<Serializable()> Public Class SwitchesConfiguration
    ''' <summary>
    ''' The set keeps items in CompareTo order, so items that compare as 0 count as one entry.
    ''' </summary>
    Public _switches_configuration_items As New Wintellect.PowerCollections.OrderedSet(Of SwitchesConfigurationItem)
    Public _description As String
    Public _active_supply As ElectricalOMCommon.supply
    Public Sub New(_description As String, _active_supply As ElectricalOMCommon.supply)
        Me._description = _description.Clone
        Me._active_supply = _active_supply
    End Sub
    ''' <summary>
    ''' Each item is rebuilt through the item copy constructor, so the new configuration has its own
    ''' item objects. The active supply value is assigned, not rebuilt.
    ''' </summary>
    Public Sub New(_switches_configuration As SwitchesConfiguration)
        For Each _item In _switches_configuration._switches_configuration_items
            Me._switches_configuration_items.Add(New SwitchesConfigurationItem(_item))
        Next
        Me._description = _switches_configuration._description.Clone
        Me._active_supply = _switches_configuration._active_supply
    End Sub
End Class
<Serializable()> Public Class SwitchesConfigurations
    Public _configurations As New List(Of SwitchesConfiguration)

    ''' <summary>
    ''' Returns the first configuration whose description is equal, or Nothing if none is.
    ''' </summary>
    Public Function _find(_description As string) As SwitchesConfiguration
        For Each _configuration In _configurations
            If _configuration._description = _description Then Return _configuration
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes only the first match. If no description matches, nothing changes.
    ''' </summary>
    Public Sub _remove(_description As string)
        Dim _index = _configurations.FindIndex(Function(_switches_configuration) _switches_configuration._description = _description)
        If _index <> -1 Then _configurations.RemoveAt(_index)
    End Sub
    Public Sub New(_switches_configurations As SwitchesConfigurations)
        For Each _item In _switches_configurations._configurations
            Me._configurations.Add(New SwitchesConfiguration(_item))
        Next
    End Sub
    Public Sub New()

    End Sub
End Class

Public Class LayersItem
    Public _label As String
    Public _drawingNo As String
    Public _sheetNo As String
    Public _ref As String
    Public _ExcludePrint As Boolean

    Public Tag As Object

    ''' <summary>
    ''' Fields that the split string does not supply keep their previous values, because nothing
    ''' clears them first. Four fields map to label, drawing, sheet and reference, and three fields
    ''' to label, drawing and sheet. One or two fields set the label only.
    ''' </summary>
    Public Sub _set_label(_str As String)
        Try
            Dim _fields = _str.Split(New String() {"#@@#"}, StringSplitOptions.None)
            _label = _fields(0)
            If _fields.Length = 4 Then
                _drawingNo = _fields(1)
                _sheetNo = _fields(2)
                _ref = _fields(3)
            ElseIf _fields.Length = 3 Then
                _drawingNo = _fields(1)
                _sheetNo = _fields(2)
            ElseIf _fields.Length > 2 Then
                _drawingNo = _fields(2)
            End If
            If _fields.Length > 4 Then
                _sheetNo = _fields(4)
            End If
        Catch ex As Exception
            _label = _str.Clone
        End Try
    End Sub
    Public Sub New()

    End Sub
    Public Sub New(_layers_item As LayersItem)
        If _layers_item._label IsNot Nothing Then Me._label = _layers_item._label.Clone
        If _layers_item._drawingNo IsNot Nothing Then Me._drawingNo = _layers_item._drawingNo.Clone
        If _layers_item._sheetNo IsNot Nothing Then Me._sheetNo = _layers_item._sheetNo.Clone
        If _layers_item._ref IsNot Nothing Then Me._ref = _layers_item._ref.Clone
        Me._ExcludePrint = _layers_item._ExcludePrint
        ' Tag is shared by reference. The other fields are cloned only when they are not Nothing.
        Me.Tag = _layers_item.Tag
    End Sub
    ''' <summary>
    ''' Overwrites all five fields. If rf is left out, _ref becomes Nothing.
    ''' </summary>
    Public Sub SetLabel(ByVal l As String, ByVal dn As String, ByVal sn As String, Optional ByVal ep As Boolean = False, Optional ByVal rf As String = Nothing)
        _label = l
        _drawingNo = dn
        _sheetNo = sn
        _ExcludePrint = ep
        _ref = rf
    End Sub

    Public Overrides Function ToString() As String
        Return _label
    End Function

    ''' <summary>
    ''' Always returns four fields, with Nothing written as "". Passing the key to _set_label takes
    ''' its four-field branch, but empty parts come back as "" rather than Nothing.
    ''' </summary>
    Public Function PageKey() As String
        Return String.Join("#@@#", If(_label, ""), If(_drawingNo, ""), If(_sheetNo, ""), If(_ref, ""))
    End Function
End Class
