Imports System.Runtime.Serialization
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports DevExpress.Utils.Gesture
Imports MiviTro.Generics
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdPrimaries
Imports Wintellect.PowerCollections
Imports ElectricalOMCommon.Functions
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports ConnectionsOM = System.Collections.Generic.List(Of PelmeRa.Primitives.CircuitOM)
Imports ConnectionCollectionsOM = System.Collections.Generic.List(Of System.Collections.Generic.List(Of PelmeRa.Primitives.CircuitOM))

Namespace Layouts
    <Serializable> Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

#Region "Fields"

        ''' <summary>
        ''' Decides whether this board can be cut off from the board on its left. It picks the
        ''' circuit that would feed it afterwards and refuses if that circuit is one of the
        ''' downstream groups not eligible for supply.
        ''' </summary>
        Public Function _severable_from_left() As Boolean
            ' Three cases: with no right coupling it searches for an available supply; when
            ' coupled to another board the active next board takes over; when the coupling is this
            ' board itself it keeps its current active supply.
            Dim CRight As CircuitOM = _coupled_switchboards_supply_from_right_internal()
            If CRight Is Nothing Then
                CRight = _find_available_supply_for_opening()
            ElseIf CRight IsNot Me Then
                CRight = _get_active_next()
            Else
                CRight = _active_supply._val
            End If

            ' _loops_collab only satisfies the call's signature; its contents are discarded.
            Dim _loops_collab As New List(Of CircuitOM)
            Dim _disallowed As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply(_loops_collab)
            Return Not _disallowed.Contains(CRight)
        End Function

        ''' <summary>
        ''' Mirror of _severable_from_left, using the left coupling and the active previous board.
        ''' </summary>
        Public Function _severable_from_right() As Boolean
            Dim CLeft As CircuitOM = _coupled_switchboards_supply_from_left_internal()
            If CLeft Is Nothing Then
                CLeft = _find_available_supply_for_opening()
            ElseIf CLeft IsNot Me Then
                CLeft = _get_active_previous()
            Else
                CLeft = _active_supply._val
            End If

            Dim _loops_collab As New List(Of CircuitOM)
            Dim _disallowed As OrderedSet(Of GroupOM) = _downstream_groups_not_eligible_for_supply(_loops_collab)
            Return Not _disallowed.Contains(CLeft)
        End Function

        ''' <summary>
        ''' Only the side that is fed across the switch is checked. If the next board is fed by this
        ''' one, the next board must be severable from its left. If this board is fed by the next,
        ''' this board must be severable from its right. With no next board, or no supply crossing
        ''' the switch, opening is always allowed.
        ''' </summary>
        Public Function _can_open_next_switch() As Boolean Implements SwitchBoardOM._can_open_next_switch
            Dim curr_switchboard As SwitchBoardOM = _get_active_next()
            If curr_switchboard IsNot Nothing Then
                If curr_switchboard.ActiveSupply Is Me Then
                    Return curr_switchboard._severable_from_left()
                ElseIf ActiveSupply Is curr_switchboard Then
                    Return _severable_from_right()
                End If
            End If
            Return True
        End Function

        Public Sub _open_next_switch() Implements SwitchBoardOM._open_next_switch
            ' The undo snapshot has to be taken before anything changes.
            _check_undo()
            ' The left coupling and the next board are read before the switch opens, because
            ' opening changes both.
            Dim former_coupled As CircuitOM = _coupled_switchboards_supply_from_left_internal()
            Dim curr_switchboard As SwitchBoardOM = _get_active_next()
            _open_next_switch_internal()
            If curr_switchboard IsNot Nothing Then
                curr_switchboard._cleave()
            End If
            ' Without a former left coupling, this board becomes active and the board beyond the
            ' opened switch shifts down. The null-conditional skips the shift when there was no
            ' next board.
            If former_coupled Is Nothing Then
                _qmake_active(True)
                CType(curr_switchboard, DynamicOM)?._shift_down()
            Else
                _shift_down()
            End If
        End Sub

        ''' <summary>
        ''' Shifts and index changes are always handled by the chain's active board, so inactive
        ''' boards only forward them. Each board records undo before forwarding.
        ''' </summary>
        Public Overrides Sub _shift_down()
            _check_undo()
            Dim ActiveSB As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If ActiveSB IsNot Me Then
                ActiveSB._shift_down()
            Else
                MyBase._shift_down()
            End If
        End Sub

        Public Overrides Sub _handle_change_of_index(_supply As LayoutOM, _f As Func(Of UInteger, UInteger))
            _check_undo()
            Dim ActiveSB As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If ActiveSB IsNot Me Then
                ActiveSB._handle_change_of_index(_supply, _f)
            Else
                MyBase._handle_change_of_index(_supply, _f)
            End If
        End Sub

        Public Overrides Sub _handle_change_of_index(_supply As LayoutOM, _old_index As UInteger, _new_index As UInteger)
            _check_undo()
            Dim ActiveSB As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If ActiveSB IsNot Me Then
                ActiveSB._handle_change_of_index(_supply, _old_index, _new_index)
            Else
                MyBase._handle_change_of_index(_supply, _old_index, _new_index)
            End If
        End Sub

        ''' <summary>
        ''' _u must index an allocated slot. The initializers only create the list in slot 0, so
        ''' other slots are Nothing until assigned.
        ''' </summary>
        Public Sub _add_configuration_item(_u As UInteger, _item As SwitchesConfigurationItem)
            _references_configurations(_u).Add(_item)
        End Sub

        Public Sub _add_configuration_item_previous(_item As SwitchesConfigurationItem)
            _references_configurations_previous.Add(_item)
        End Sub

        Public Sub _add_configuration_item_next(_item As SwitchesConfigurationItem)
            _references_configurations_next.Add(_item)
        End Sub

        Protected Sub _initialize_references()
            _check_undo()
            ' Exactly one configuration slot.
            _references_configurations = CType(Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), 1), List(Of SwitchesConfigurationItem)())
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub

        Protected Sub _initialize_references_alt()
            _check_undo()
            ' One slot per position in Supplies.ActualStore, but only slot 0 gets a list. A
            ' zero-length store makes the next line throw.
            _references_configurations = CType(Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), Supplies.ActualStore.Length), List(Of SwitchesConfigurationItem)())
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub
#End Region

#Region "CTORS"
        Public Sub _Defaults()
            _source = Nothing
            _switchboards = New ContainerType
            _supplies = New ContainerType
            ' A freshly built board is the active one in its chain.
            _active_switchboard = True
            _initialize_references()
        End Sub

        ''' <summary>
        ''' An inactive board writes no circuits of its own. It writes a shallow copy of the active
        ''' board's list under "atoms", or nothing when that board or list is missing.
        ''' </summary>
        Protected Overrides Sub _get_circuits_data(info As SerializationInfo, context As StreamingContext)
            If _active_switchboard Then
                MyBase._get_circuits_data(info, context)
            Else
                If ActiveSwitchboard IsNot Nothing AndAlso ActiveSwitchboard.List IsNot Nothing Then
                    info.AddValue("atoms", ActiveSwitchboard.List.ShallowCopy)
                End If
            End If

        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
            ' When BetaVersionOldOpening is set, none of this class's fields are read, and all
            ' stay at their defaults.
            If BetaVersionOldOpening Then Return
            _switchboards = info.GetValue("_switchboards", GetType(ContainerType))
            _supplies = info.GetValue("_supplies", GetType(ContainerType))
            _supplies_indices = info.GetValue("_supplies_indices", GetType(Object()))
            _layout_manager = info.GetValue("_layout_manager", GetType(Ptr(Of LayoutOM)))
            _layout_manager_index = info.GetValue("_layout_manager_index", GetType(Ptr(Of Integer)))
            _layout_manager_supply_index = info.GetValue("_layout_manager_supply_index", GetType(Ptr(Of Integer)))
            _active_supply = info.GetValue("_active_supply", GetType(Ptr(Of LayoutOM)))
            _active_supply_index = info.GetValue("_active_supply_index", GetType(Ptr(Of Integer)))
            _closed = info.GetValue("_closed", GetType(Ptr(Of Boolean)))
            _active_switchboard = info.GetValue("_active_switchboard", GetType(Boolean))
            _self_layer = info.GetValue("_self_layer", GetType(Boolean))
            _changing_supply = info.GetValue("_changing_supply", GetType(Boolean))
            _next_switchboard = info.GetValue("_next_switchboard", GetType(Ptr(Of SwitchBoardOM)))
            _previous_switchboard = info.GetValue("_previous_switchboard", GetType(Ptr(Of SwitchBoardOM)))
            _switchboard_next = info.GetValue("_switchboard_next", GetType(Ptr(Of SwitchBoardOM)))
            _switchboard_previous = info.GetValue("_switchboard_previous", GetType(Ptr(Of SwitchBoardOM)))
            _formerly_active_left = info.GetValue("_formerly_active_left", GetType(Ptr(Of Boolean)))
            ' A missing key throws, so a stream without it is handled as if the value were
            ' Nothing.
            Try
                _formerly_active_right = info.GetValue("_formerly_active_right", GetType(Ptr(Of Boolean)))
            Catch
                _formerly_active_right = Nothing
            End Try
            ' Left and right must be distinct Ptr objects. The value cannot be copied yet, because
            ' a Ptr read here may not be populated until deserialization finishes. The flag defers
            ' the copy to _on_deserialized_callback, and it is only set when there is a left value
            ' to copy.
            If _formerly_active_right Is Nothing OrElse _formerly_active_right Is _formerly_active_left Then
                _formerly_active_right = _separate_formerly_active_right(_formerly_active_left)
                _copy_merged_formerly_active = _formerly_active_left IsNot Nothing
            End If
            _central_switchboard = info.GetValue("_central_switchboard", GetType(Ptr(Of Boolean)))
            Try
                _former_active_switchboard = info.GetValue("_former_active_switchboard", GetType(Ptr(Of SwitchBoardOM)))
            Catch
                _former_active_switchboard = New Ptr(Of SwitchBoardOM)
            End Try
            ' Any failure while reading the reference lists is swallowed. If the array itself is
            ' still Nothing afterwards, it is rebuilt with one slot per supply.
            Try
                _references_configurations = info.GetValue("_references_configurations", GetType(List(Of SwitchesConfigurationItem)()))
                _references_configurations_previous = info.GetValue("_references_configurations_previous", GetType(List(Of SwitchesConfigurationItem)))
                _references_configurations_next = info.GetValue("_references_configurations_next", GetType(List(Of SwitchesConfigurationItem)))
            Catch ex As Exception

            End Try
            If _references_configurations Is Nothing Then
                _initialize_references_alt()
            End If
            _make_vdgroup_common()
        End Sub

        ''' <summary>
        ''' Keyed weakly by the left Ptr, so every board sharing one left Ptr gets the same
        ''' separated right Ptr. This keeps shared state shared. The table does not keep the left
        ''' Ptr alive.
        ''' </summary>
        Private Shared ReadOnly _separated_formerly_active_right As New ConditionalWeakTable(Of Ptr(Of Boolean), Ptr(Of Boolean))
        Private Shared Function _separate_formerly_active_right(_left As Ptr(Of Boolean)) As Ptr(Of Boolean)
            ' With no left Ptr there is nothing to share, so each caller gets its own new Ptr.
            If _left Is Nothing Then Return New Ptr(Of Boolean)
            Return _separated_formerly_active_right.GetValue(_left, Function(k) New Ptr(Of Boolean))
        End Function

        ''' <summary>
        ''' Every key written here is read back by the deserializing constructor. Renaming a key
        ''' breaks loading unless that read is wrapped in a Try like the optional ones.
        ''' </summary>
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)

            info.AddValue("_switchboards", _switchboards)
            info.AddValue("_supplies", _supplies)
            info.AddValue("_supplies_indices", _supplies_indices)
            info.AddValue("_layout_manager", _layout_manager)
            info.AddValue("_layout_manager_index", _layout_manager_index)
            info.AddValue("_layout_manager_supply_index", _layout_manager_supply_index)
            info.AddValue("_active_supply", _active_supply)
            info.AddValue("_active_supply_index", _active_supply_index)
            info.AddValue("_closed", _closed)
            info.AddValue("_active_switchboard", _active_switchboard)
            info.AddValue("_self_layer", _self_layer)
            info.AddValue("_changing_supply", _changing_supply)
            info.AddValue("_next_switchboard", _next_switchboard)
            info.AddValue("_previous_switchboard", _previous_switchboard)
            info.AddValue("_switchboard_next", _switchboard_next)
            info.AddValue("_switchboard_previous", _switchboard_previous)
            info.AddValue("_formerly_active_left", _formerly_active_left)
            info.AddValue("_formerly_active_right", _formerly_active_right)
            info.AddValue("_central_switchboard", _central_switchboard)
            info.AddValue("_former_active_switchboard", _former_active_switchboard)
            info.AddValue("_references_configurations", _references_configurations)
            info.AddValue("_references_configurations_previous", _references_configurations_previous)
            info.AddValue("_references_configurations_next", _references_configurations_next)
        End Sub

        <OnDeserialized>
        Public Sub _on_deserialized_callback(context As StreamingContext)
            ' Runs once: the flag is cleared so that a repeated callback cannot overwrite a right
            ' value changed since.
            If _copy_merged_formerly_active Then
                _copy_merged_formerly_active = False
                _formerly_active_right._val = _formerly_active_left._val
            End If
        End Sub

        Protected Overrides Sub _handle_vdgroup_deserialized()
            'Nothing to do, most likely
        End Sub

        Protected Sub _make_vdgroup_common()
            'FOR ANY VDGROUP PROPERTIES IN THIS, USE THIS SUB AND CODE OTHERS IN: _handle_vdgroup_deserialized
            'Nothing to do, most likely
        End Sub

        ''' <summary>
        ''' Containers and supply indices are shared with cp, not copied. Configuration references
        ''' start empty instead of being taken from cp.
        ''' </summary>
        Protected Sub _default_copy_constructor(cp As SourceToSupply(Of SourceType, ContainerType))
            _obtain_root_container()
            _active_switchboard = True
            _initialize_vdgroup()
            _init_ptrs()
            _switchboards = cp._switchboards
            _supplies = cp._supplies
            _supplies_indices = cp._supplies_indices
            _initialize_references()
            Size()
        End Sub

        Public Sub New(cp As SourceToSupply(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub

        ''' <summary>
        ''' Builds an inactive board that works on the given Ptrs and containers directly, so
        ''' changes through them are seen by whoever else holds them.
        ''' </summary>
        Public Sub New(cp As SourceToSupply(Of SourceType, ContainerType), _vdgroup As vdGroup, switchboards As ContainerType, supplies As ContainerType, supplies_indices As Object(), layout_manager As Ptr(Of LayoutOM), layout_manager_index As Ptr(Of Integer), layout_manager_supply_index As Ptr(Of Integer), active_supply As Ptr(Of LayoutOM), active_supply_index As Ptr(Of Integer), closed As Ptr(Of Boolean))
            MyBase.New(cp, InitializationMethod.Normal)
            _obtain_root_container()
            _init_ptrs()
            _switchboards = switchboards
            _supplies = supplies
            _supplies_indices = supplies_indices
            _active_switchboard = False
            _layout_manager = layout_manager
            _layout_manager_index = layout_manager_index
            _layout_manager_supply_index = layout_manager_supply_index
            _active_supply = active_supply
            _active_supply_index = active_supply_index
            _closed = closed
            Size()
        End Sub

        Protected Sub _copy_supplies_indices(cp As SourceToSupply(Of SourceType, ContainerType))
            ' Array.Clone is shallow: a new array whose elements are the same objects.
            _supplies_indices = cp._supplies_indices.Clone()
        End Sub

        Protected Sub _copy_references(cp As SourceToSupply(Of SourceType, ContainerType))
            If cp._references_configurations Is Nothing Then Return
            ' Array.Clone is shallow, so the per-supply lists are still shared with cp and adding
            ' items through either board affects both. Only the previous and next lists are new
            ' lists, and they hold the same items.
            _references_configurations = CType(cp._references_configurations.Clone, List(Of SwitchesConfigurationItem)())
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)(cp._references_configurations_previous)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)(cp._references_configurations_next)
        End Sub

        Protected Sub _initialize_references_from_copy(cp As SourceToSupply(Of SourceType, ContainerType))
            If cp._references_configurations IsNot Nothing Then
                _copy_references(cp)
            Else
                _initialize_references_alt()
            End If
        End Sub

        ''' <summary>
        ''' Afterwards this board and cp hold the same containers and Ptr objects, so value changes
        ''' through either are seen by both. Assigning a new Ptr to a field on one board breaks that
        ''' link. Configuration references are not shared here.
        ''' </summary>
        Protected Sub _point_to_same_objects(cp As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            _switchboards = cp._switchboards
            _supplies = cp._supplies
            _supplies_indices = cp._supplies_indices
            _layout_manager = cp._layout_manager
            _layout_manager_index = cp._layout_manager_index
            _layout_manager_supply_index = cp._layout_manager_supply_index
            _active_supply = cp._active_supply
            _active_supply_index = cp._active_supply_index
            _formerly_active_left = cp._formerly_active_left
            _formerly_active_right = cp._formerly_active_right
            _next_switchboard = cp._next_switchboard
            _previous_switchboard = cp._previous_switchboard
            _switchboard_next = cp._switchboard_next
            _switchboard_previous = cp._switchboard_previous
            _closed = cp._closed
            _central_switchboard = cp._central_switchboard
            _former_active_switchboard = cp._former_active_switchboard
        End Sub

        ''' <summary>
        ''' ForUndo takes a snapshot, CopyForPastOperation shares cp's state, and any other method
        ''' builds fresh containers. In that last case only the active supply index and the closed
        ''' flag are copied over as values.
        ''' </summary>
        Public Sub New(cp As SourceToSupply(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.New(cp, _initialization_method)
            If _initialization_method = InitializationMethod.ForUndo Then
                _mirror(cp)
            ElseIf _initialization_method = InitializationMethod.CopyForPastOperation Then
                _point_to_same_objects(cp)
                _initialize_references_from_copy(cp)
            Else
                _Defaults()
                _init_ptrs()
                _switchboards.InitializeFrom(cp._switchboards)
                _supplies.InitializeFrom(cp._supplies)
                _supplies_indices = cp._supplies_indices.Clone()
                _active_supply_index._val = cp._active_supply_index._val
                _closed._val = cp._closed._val
                Size()

            End If
        End Sub
#End Region

#Region "Memento"

        ''' <summary>
        ''' Unlike _point_to_same_objects, every container and Ptr here is taken from ShallowCopy or
        ''' _clone rather than being the same object as cp's.
        ''' </summary>
        Public Overrides Sub _mirror(_cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp As SourceToSupply(Of SourceType, ContainerType) = CType(_cp, SourceToSupply(Of SourceType, ContainerType))

            _switchboards = cp._switchboards.ShallowCopy()
            _supplies = cp._supplies.ShallowCopy()
            _copy_supplies_indices(cp)

            _layout_manager = cp._layout_manager._clone()
            _layout_manager_index = cp._layout_manager_index._clone()
            _layout_manager_supply_index = cp._layout_manager_supply_index._clone()
            _active_supply = cp._active_supply._clone()
            _active_supply_index = cp._active_supply_index._clone()
            _closed = cp._closed._clone()
            __active_switchboard = cp.__active_switchboard
            _complete_copy = cp._complete_copy
            _phase_change = cp._phase_change
            _next_switchboard = cp._next_switchboard._clone()
            _switchboard_next = cp._switchboard_next._clone()
            _previous_switchboard = cp._previous_switchboard._clone()
            _switchboard_previous = cp._switchboard_previous._clone()
            _central_switchboard = cp._central_switchboard._clone()

            _formerly_active_left = cp._formerly_active_left._clone()
            _formerly_active_right = cp._formerly_active_right._clone()
            _former_active_switchboard = cp._former_active_switchboard._clone()

            _initialize_references_from_copy(cp)
        End Sub

#End Region

#Region "Enduser"

        Public Sub _prevent_conductors_for_presentation(_groups As OrderedSet(Of GroupOM))
            ' The list is replaced, not appended to. It keeps the order of the set before
            ' conductors are deleted.
            _groups_participating_in_presentation = New List(Of GroupOM)
            For Each g In _groups
                _groups_participating_in_presentation.Add(g)
            Next
            DeleteConductors()
        End Sub

        Public Overrides Sub _put_into_presentation_mode()
            ' Only the active board of a chain enters presentation mode itself.
            If _active_switchboard Then MyBase._put_into_presentation_mode()
        End Sub

        Protected Sub _make_correction_for_central_switchboard()
            ' Promotes this board only when it is not central yet but is the board the central
            ' lookup returns.
            If Not _is_central AndAlso _obtain_central_switchboard() Is Me Then
                _make_central_switchboard()
                _check_layout_manager()
            End If
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op(_original As CircuitOM)
            ' The post-op runs only on the active board. Any other board hands it to its source.
            If CType(_original, SwitchBoardOM).ActiveSwitchboard IsNot _original Then
                _source._presentation_mode_mirror_post_op(_original)
                Return
            End If
            MyBase._presentation_mode_mirror_post_op(_original)
            Dim _U = _switchboards
            Dim U2 As SourceToSupply(Of SourceType, ContainerType)
            Dim RC As RootContainer = _obtain_root_container()
            ' References are repaired first, so that the boards which share this board's state
            ' below receive the repaired values.
            _repair_container(_supplies)
            _repair_container(_switchboards)
            _layout_manager._val = _repaired_circuit(_layout_manager._val)
            _active_supply._val = _repaired_circuit(_active_supply._val)
            _next_switchboard._val = _repaired_circuit(_next_switchboard._val)
            _previous_switchboard._val = _repaired_circuit(_previous_switchboard._val)
            _switchboard_next._val = _repaired_circuit(_switchboard_next._val)
            _switchboard_previous._val = _repaired_circuit(_switchboard_previous._val)
            Dim __switchboards As Container(Of CircuitOM) = _switchboards
            ' Slots holding boards that are not presentation copies are emptied, so the
            ' presentation copy keeps no live boards. The store length stays the same, and the
            ' count never goes below zero.
            For u = 0 To __switchboards._store.Length - 1
                U2 = __switchboards._store(u)
                If U2 IsNot Nothing AndAlso U2 IsNot Me AndAlso Not RC._is_presentation_copy(U2) Then
                    __switchboards._store(u) = Nothing
                    __switchboards._modules(u) = Nothing
                    If __switchboards._count > 0 Then __switchboards._count -= 1
                End If
            Next

            ' Every remaining board and both neighbours are made to share this board's containers
            ' and Ptrs.
            For u As Integer = 0 To _switchboards.Length - 1
                U2 = _switchboards(u)
                If U2 IsNot Nothing AndAlso U2 IsNot Me Then U2._point_to_same_objects(Me)
            Next
            U2 = _switchboard_next._val
            If U2 IsNot Nothing AndAlso U2 IsNot Me Then U2._point_to_same_objects(Me)
            U2 = _switchboard_previous._val
            If U2 IsNot Nothing AndAlso U2 IsNot Me Then U2._point_to_same_objects(Me)
        End Sub

        Public Overrides Sub _presentation_mode_mirror_post_op_two(_original As CircuitOM)
            MyBase._presentation_mode_mirror_post_op_two(_original)
            ' When no central board is found on either side, the lowermost board reached through
            ' active previous links is marked central.
            If ActiveSwitchboard Is Me AndAlso _central_switchboard IsNot Nothing AndAlso
                _obtain_central_switchboard_left() Is Nothing AndAlso _obtain_central_switchboard_right() Is Nothing Then
                Dim lowermost As SourceToSupply(Of SourceType, ContainerType) = Me
                ' The loop stops at the first previous board that is not a SourceToSupply, or one
                ' already visited, because HashSet.Add returns False for repeats. This prevents
                ' endless looping on a cyclic chain.
                Dim _chain As New HashSet(Of Object) From {Me}
                Do While TypeOf lowermost._get_active_previous() Is SourceToSupply(Of SourceType, ContainerType) AndAlso
                _chain.Add(lowermost._get_active_previous)
                    lowermost = lowermost._get_active_previous()
                Loop
                If lowermost._central_switchboard IsNot Nothing Then
                    lowermost._central_switchboard._val = True
                End If
            End If
        End Sub

        Public Sub New(source_kind As String)
            MyBase.New(source_kind)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub

        Public Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub
#End Region
    End Class

End Namespace
