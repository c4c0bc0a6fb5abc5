Imports PelmeRa.Primitives
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports MiviTro.Professional.vdPrimaries
Imports System.Runtime.Serialization
Namespace Layouts
    <Serializable()> Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM, ISerializable
#Region "Routines"
        ''' <summary>
        ''' The coupler is closed before activations are followed, so the walk already crosses it.
        ''' Becoming supply walks right from the next active board. Otherwise the walk goes left
        ''' from this board.
        ''' </summary>
        Sub _close_next_switch(ByVal _become_supply As Boolean)
            _check_undo()
            _close_next_switch_internal()
            If _become_supply Then
                Dim m = _get_active_next()
                m._follow_activations_through_right()
            Else
                _follow_activations_through_left()
            End If
        End Sub

        ''' <summary>
        ''' With no coupled board supplying from the right, this board must supply itself and is
        ''' made active.
        ''' </summary>
        Sub _cleave()
            _check_undo()
            Dim m = _coupled_switchboards_supply_from_right_internal()
            If m Is Nothing Then
                _qmake_active(True)
            End If

        End Sub


        ''' <summary>
        ''' Each board adds itself and then recurses through the active next board. The walk ends at
        ''' the first board whose next pointer is empty.
        ''' </summary>
        Overridable Sub _add_to_layers_dictionary_from_right(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)
            _check_undo()
            MyBase._add_to_layers_dictionary(_root_container, _layer)
            If _next_switchboard._val IsNot Nothing Then
                Dim m = _get_active_next()
                m._add_to_layers_dictionary_from_right(_root_container, _layer)
            End If

        End Sub


        ''' <summary>
        ''' This is the same walk toward the left, ending at the first board with no previous board.
        ''' </summary>
        Overridable Sub _add_to_layers_dictionary_from_left(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)
            _check_undo()
            MyBase._add_to_layers_dictionary(_root_container, _layer)
            If _previous_switchboard._val IsNot Nothing Then
                Dim m = _get_active_previous()
                m._add_to_layers_dictionary_from_left(_root_container, _layer)
            End If
        End Sub

        ''' <summary>
        ''' The directional walks call MyBase directly, so this override adds only this board.
        ''' </summary>
        Public Overrides Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)
            MyBase._add_to_layers_dictionary(_root_container, _layer)
        End Sub

        Protected Sub _open_next_switch_internal()
            _check_undo()
            Internal._make_coupler_open()
        End Sub

        ''' <summary>
        ''' The downstream set includes boards reached through closed couplers on the left. The
        ''' first non-null supply outside that set is returned, and Nothing means every supply is
        ''' null or downstream.
        ''' </summary>
        Function _find_available_supply_for_opening() As GroupOM
            Dim _g = _downstream_groups(True)
            _downstream_groups_from_left_closed(_g, False)
            Dim _next As GroupOM
            For i As Integer = 0 To _supplies.Length - 1
                _next = CType(_supplies(i), GroupOM)
                If Not _next Is Nothing AndAlso Not _g.Contains(_next) Then
                    Return _next
                End If

            Next
            Return Nothing
        End Function

        Function _available_supply_for_opening() As Boolean
            If _find_available_supply_for_opening() Is Nothing Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' A board that acts as supply asks the active next board, which is the one that would lose
        ''' it. Otherwise it checks its own free supplies.
        ''' </summary>
        Protected Function _switch_opening_possible_internal(ByVal _acting_supply As Boolean) As Boolean
            If _acting_supply Then
                Dim _m = _get_active_next()
                Return _m._available_supply_for_opening
            End If
            Return _available_supply_for_opening()
        End Function

        Function _switch_opening_possible() As Boolean
            Dim _acting_supply As Boolean = False
            Dim _m = _coupled_switchboards_supply_from_left_internal()
            If Not _m Is Nothing Then
                _acting_supply = True
            End If
            Return _switch_opening_possible_internal(_acting_supply)
        End Function

        ''' <summary>
        ''' The candidate supply depends on who feeds this board. With no coupled supplier, a free
        ''' supply is used. With another board, the active next board is used. With this board
        ''' itself, its current active supply is used. The side is severable when that candidate is
        ''' not in the ineligible set.
        ''' </summary>
        Function _severable_from_left() As Boolean
            Dim _supply As CircuitOM
            Dim _m = _coupled_switchboards_supply_from_right_internal()
            If _m Is Nothing Then
                _supply = CType(_find_available_supply_for_opening(), CircuitOM)
            ElseIf Not _m Is Me Then
                _supply = _get_active_next()
            Else
                _supply = CType(_active_supply._val, CircuitOM)
            End If
            Dim _b As Object = _downstream_groups_not_eligible_for_supply()
            Return Not _b.Contains(_supply)
        End Function

        ''' <summary>
        ''' This mirrors _severable_from_left, with the supplier looked up from the left and the
        ''' active previous board as candidate.
        ''' </summary>
        Function _severable_from_right() As Boolean
            Dim _supply As CircuitOM
            Dim _m = _coupled_switchboards_supply_from_left_internal()
            If _m Is Nothing Then
                _supply = CType(_find_available_supply_for_opening(), CircuitOM)
            ElseIf Not _m Is Me Then
                _supply = _get_active_previous()
            Else
                _supply = CType(_active_supply._val, CircuitOM)
            End If
            Dim _b As Object = _downstream_groups_not_eligible_for_supply()
            Return Not _b.Contains(_supply)
        End Function

        ''' <summary>
        ''' Only a pair where one board supplies the other needs a check, and the check runs on the
        ''' side being fed. With no active next board, or neither supplying the other, opening is
        ''' allowed.
        ''' </summary>
        Function _can_open_next_switch() As Boolean
            Dim _m = _get_active_next()
            If Not _m Is Nothing Then
                If _m.ActiveSupply Is Me Then
                    Return _m._severable_from_left
                ElseIf ActiveSupply Is _m Then
                    Return _severable_from_right
                End If
            End If
            Return True
        End Function

        ''' <summary>
        ''' Both lookups are taken before the coupler opens, so they describe the chain as it was
        ''' while coupled. If no board supplied from the left, this board becomes active and the
        ''' board on the right shifts down. Otherwise this board shifts down.
        ''' </summary>
        Sub _open_next_switch()
            _check_undo()
            Dim _m = _coupled_switchboards_supply_from_left_internal
            Dim _new_active = _get_active_next()
            _open_next_switch_internal()
            _new_active._cleave()
            If _m Is Nothing Then
                _qmake_active(True)
                CType(_new_active, DynamicOM)._shift_down()
            Else
                _shift_down()
            End If

        End Sub

        ''' <summary>
        ''' Only the active board of the chain runs the base logic, and every other board forwards
        ''' to it. The same rule holds for both _handle_change_of_index overloads.
        ''' </summary>
        Public Overrides Sub _shift_down()
            _check_undo()
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._shift_down()
                Return
            End If
            MyBase._shift_down()
        End Sub

        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _f As Func(Of UInteger, UInteger))
            _check_undo()
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._handle_change_of_index(_supply, _f)
                Return
            End If
            MyBase._handle_change_of_index(_supply, _f)
        End Sub

        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _old_index As UInteger, ByVal _new_index As UInteger)
            _check_undo()
            Dim _active As SourceToSupply(Of SourceType, ContainerType) = CType(ActiveSwitchboard, SourceToSupply(Of SourceType, ContainerType))
            If Not _active Is Me Then
                _active._handle_change_of_index(_supply, _old_index, _new_index)
                Return
            End If
            MyBase._handle_change_of_index(_supply, _old_index, _new_index)
        End Sub

        ''' <summary>
        ''' _u must be within the array and its slot must already hold a list.
        ''' </summary>
        Sub _add_configuration_item(ByVal _u As UInteger, ByVal _item As SwitchesConfigurationItem)
            _references_configurations(CInt(_u)).Add(_item)
        End Sub

        Sub _add_configuration_item_previous(ByVal _item As SwitchesConfigurationItem)
            _references_configurations_previous.Add(_item)
        End Sub

        Sub _add_configuration_item_next(ByVal _item As SwitchesConfigurationItem)
            _references_configurations_next.Add(_item)
        End Sub

        ''' <summary>
        ''' This allocates one slot, so _add_configuration_item accepts only index 0 until the array
        ''' is replaced.
        ''' </summary>
        Protected Sub _initialize_references()
            _check_undo()
            _references_configurations = New List(Of SwitchesConfigurationItem)(0) {}
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub

        ''' <summary>
        ''' Only slot 0 gets a list, and the other slots stay Nothing until assigned. An empty store
        ''' gives an array with no slot 0, so the assignment throws.
        ''' </summary>
        Protected Sub _initialize_references_alt()
            _check_undo()
            _references_configurations = New List(Of SwitchesConfigurationItem)(Supplies.ActualStore.Length - 1) {}
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)
        End Sub

        ''' <summary>
        ''' A freshly built board is its own active board, with one slot of configuration
        ''' references.
        ''' </summary>
        Sub _Defaults()
            _switchboards = New ContainerType
            _supplies = New ContainerType
            _active_switchboard = True
            _initialize_references()
        End Sub

        ''' <summary>
        ''' When BetaVersionOldOpening is set, every field below keeps its default, including
        ''' _references_configurations.
        ''' </summary>
        Public Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            MyBase.New(info, context)
            If BetaVersionOldOpening Then
                Return
            End If
            _switchboards = CType(info.GetValue("_switchboards", GetType(ContainerType)), ContainerType)
            _supplies = CType(info.GetValue("_supplies", GetType(ContainerType)), ContainerType)
            _supplies_indices = CType(info.GetValue("_supplies_indices", GetType(Object())), Object())
            _layout_manager = CType(info.GetValue("_layout_manager", GetType(Ptr(Of LayoutOM))), Ptr(Of LayoutOM))
            _layout_manager_index = CType(info.GetValue("_layout_manager_index", GetType(Ptr(Of Integer))), Ptr(Of Integer))
            _layout_manager_supply_index = CType(info.GetValue("_layout_manager_supply_index", GetType(Ptr(Of Integer))), Ptr(Of Integer))
            _active_supply = CType(info.GetValue("_active_supply", GetType(Ptr(Of LayoutOM))), Ptr(Of LayoutOM))
            _active_supply_index = CType(info.GetValue("_active_supply_index", GetType(Ptr(Of Integer))), Ptr(Of Integer))
            _closed = CType(info.GetValue("_closed", GetType(Ptr(Of Boolean))), Ptr(Of Boolean))
            _active_switchboard = CType(info.GetValue("_active_switchboard", GetType(Boolean)), Boolean)
            _self_layer = CType(info.GetValue("_self_layer", GetType(Boolean)), Boolean)
            _changing_supply = CType(info.GetValue("_changing_supply", GetType(Boolean)), Boolean)
            _next_switchboard = CType(info.GetValue("_next_switchboard", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))
            _previous_switchboard = CType(info.GetValue("_previous_switchboard", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))
            _switchboard_next = CType(info.GetValue("_switchboard_next", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))
            _switchboard_previous = CType(info.GetValue("_switchboard_previous", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))
            _formerly_active_left = CType(info.GetValue("_formerly_active_left", GetType(Ptr(Of Boolean))), Ptr(Of Boolean))
            _formerly_active_right = CType(info.GetValue("_formerly_active_right", GetType(Ptr(Of Boolean))), Ptr(Of Boolean))
            _central_switchboard = CType(info.GetValue("_central_switchboard", GetType(Ptr(Of Boolean))), Ptr(Of Boolean))
            ' Streams without this key make GetValue throw. The board then starts with an empty
            ' pointer instead of failing to load.
            Try
                _former_active_switchboard = CType(info.GetValue("_former_active_switchboard", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))
            Catch
                _former_active_switchboard = New Ptr(Of SwitchBoardOM)
            End Try
            ' If any of the three keys is missing, the exception is swallowed. Only the array is
            ' checked afterwards, so the previous and next lists can still be Nothing.
            Try
                _references_configurations = CType(info.GetValue("_references_configurations", GetType(List(Of SwitchesConfigurationItem)())), List(Of SwitchesConfigurationItem)())
                _references_configurations_previous = CType(info.GetValue("_references_configurations_previous", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
                _references_configurations_next = CType(info.GetValue("_references_configurations_next", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
            Catch ex As Exception
            End Try
            If _references_configurations Is Nothing Then
                _initialize_references_alt()
            End If
            _make_vdgroup_common()
        End Sub
        ''' <summary>
        ''' A board that is not active writes the active board's circuits as "atoms", so every board
        ''' in the chain saves the same list.
        ''' </summary>
        Protected Overrides Sub _get_circuits_data(ByVal info As SerializationInfo, ByVal context As StreamingContext)
            If _active_switchboard Then
                MyBase._get_circuits_data(info, context)
            Else
                info.AddValue("atoms", ActiveSwitchboard.List.ShallowCopy)
            End If
        End Sub
        ''' <summary>
        ''' Each key must match the name read in the deserializing constructor. A renamed key loads
        ''' as a failure or falls into the fallbacks there.
        ''' </summary>
        Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)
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
        ''' <summary>
        ''' Objects reached from an ISerializable constructor may not be fully deserialized yet.
        ''' Running the group setup again here, after the whole graph is restored, lets a board see
        ''' its peers' final _active_switchboard and vdGroup. A missing group is replaced with one
        ''' that cannot be selected.
        ''' </summary>
        <OnDeserialized()>
        Sub _on_deserialized_callback(ByVal context As StreamingContext)
            _make_vdgroup_common()
            If _group Is Nothing Then
                _group = New vdGroup
                _group.Selectable = False
            End If
        End Sub
        Protected Overrides Sub _handle_vdgroup_deserialized()
            _make_vdgroup_common()
        End Sub
        ''' <summary>
        ''' The active board pushes its vdGroup onto every board in _switchboards. Any other board
        ''' adopts the group of the first active board it finds and is left unchanged if there is
        ''' none.
        ''' </summary>
        Protected Sub _make_vdgroup_common()
            If BetaVersionOldOpening Then
                Return
            End If
            If _switchboards Is Nothing Then
                Return
            End If
            If _active_switchboard Then
                For Each _e In _switchboards
                    Dim _m = CType(_e, GroupOM)
                    _m.vdGroup = vdGroup
                Next
                Return
            End If
            For Each _item In _switchboards
                Dim _rf = CType(_item, SourceToSupply(Of SourceType, ContainerType))
                If _rf._active_switchboard Then
                    vdGroup = _rf.vdGroup
                    Return
                End If
            Next
        End Sub
        ''' <summary>
        ''' The containers and indices array are shared with cp, not copied. The new board is active
        ''' and starts with its own empty configuration references.
        ''' </summary>
        Protected Sub _default_copy_constructor(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            Dim _rn = _obtain_root_container()
            _active_switchboard = True
            _init_ptrs()
            _switchboards = cp._switchboards
            _supplies = cp._supplies
            _supplies_indices = cp._supplies_indices
            _initialize_vdgroup()
            _initialize_references()
            Size()
        End Sub
        Public Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub
        ''' <summary>
        ''' The Ptr arguments are stored, not cloned, so this board shares pointer state with
        ''' whoever passed them. It is created inactive.
        ''' </summary>
        Public Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType), _
                       ByVal _vdgroup As vdGroup, _
                       ByVal switchboards As ContainerType, _
                       ByVal supplies As ContainerType, _
                       ByVal supplies_indices As Object(), _
                       ByVal layout_manager As Ptr(Of LayoutOM), _
                       ByVal layout_manager_index As Ptr(Of Integer), _
                       ByVal layout_manager_supply_index As Ptr(Of Integer), _
                       ByVal active_supply As Ptr(Of LayoutOM), _
                       ByVal active_supply_index As Ptr(Of Integer), _
                       ByVal closed As Ptr(Of Boolean))
            MyBase.New(cp, InitializationMethod.Normal)
            Dim _rn = _obtain_root_container()
            _init_ptrs()
            _group = _vdgroup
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
        Protected Sub _copy_supplies_indices(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            _supplies_indices = CType(cp._supplies_indices.Clone(), Object())
        End Sub
        ''' <summary>
        ''' Array.Clone copies only the outer array, so the per-supply lists stay shared with cp,
        ''' while the previous and next lists are rebuilt as new lists. Adding to a per-supply list
        ''' on either board is seen by both.
        ''' </summary>
        Protected Sub _copy_references(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            If cp._references_configurations Is Nothing Then
                Return
            End If
            _references_configurations = CType(cp._references_configurations.Clone(), List(Of SwitchesConfigurationItem)())
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)(cp._references_configurations_previous)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)(cp._references_configurations_next)
        End Sub
        Protected Sub _initialize_references_from_copy(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            If Not cp._references_configurations Is Nothing Then
                _copy_references(cp)
                Return
            End If
            _initialize_references_alt()
        End Sub
        ''' <summary>
        ''' This assigns the same Ptr instances, not copies, so a later write to any _val by one
        ''' board is seen by every board pointing here. _active_switchboard and the configuration
        ''' references are left untouched.
        ''' </summary>
        Protected Sub _point_to_same_objects(ByVal cp As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            _group = cp._group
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
        ''' Unlike _point_to_same_objects, every pointer here is cloned and the containers are
        ''' shallow copied, so the mirror cannot change cp's state through them. The container
        ''' elements are still cp's circuits until _presentation_mode_mirror_post_op repairs them.
        ''' </summary>
        Public Overrides Sub _mirror(ByVal _cp As ComparableBaseOM)
            MyBase._mirror(_cp)
            Dim cp = CType(_cp, SourceToSupply(Of SourceType, ContainerType))
            _switchboards = cp._switchboards.ShallowCopy()
            _supplies = cp._supplies.ShallowCopy()
            _copy_supplies_indices(cp)
            _layout_manager = cp._layout_manager._clone
            _layout_manager_index = cp._layout_manager_index._clone
            _layout_manager_supply_index = cp._layout_manager_supply_index._clone
            _active_supply = cp._active_supply._clone
            _active_supply_index = cp._active_supply_index._clone
            _closed = cp._closed._clone()
            __active_switchboard = cp.__active_switchboard
            _complete_copy = cp._complete_copy
            _phase_change = cp._phase_change
            _next_switchboard = cp._next_switchboard._clone
            _switchboard_next = cp._switchboard_next._clone
            _previous_switchboard = cp._previous_switchboard._clone
            _switchboard_previous = cp._switchboard_previous._clone
            _central_switchboard = cp._central_switchboard._clone
            _formerly_active_left = cp._formerly_active_left._clone()
            _formerly_active_right = cp._formerly_active_right._clone()
            _former_active_switchboard = cp._former_active_switchboard._clone()
            _initialize_references_from_copy(cp)

        End Sub

        ''' <summary>
        ''' The participants are copied into a new list before conductors are deleted, so later
        ''' changes to _groups do not affect it.
        ''' </summary>
        Sub _prevent_conductors_for_presentation(ByVal _groups As Wintellect.PowerCollections.OrderedSet(Of GroupOM))
            _groups_participating_in_presentation = New List(Of GroupOM)
            For Each _participant As GroupOM In _groups
                _groups_participating_in_presentation.Add(_participant)
            Next
            Me.DeleteConductors()
        End Sub

        ''' <summary>
        ''' Only the active board switches presentation mode, so a chain is switched once.
        ''' </summary>
        Public Overrides Sub _put_into_presentation_mode()
            If _active_switchboard Then
                MyBase._put_into_presentation_mode()
            End If
        End Sub
        ''' <summary>
        ''' This runs only when this board is not central yet is recorded as the chain's central
        ''' board. It then clears that record and rechecks the layout manager.
        ''' </summary>
        Protected Sub _make_correction_for_central_switchboard()

            If Not _is_central Then
                If _obtain_central_switchboard() Is Me Then
                    _make_central_switchboard(Nothing)
                    _check_layout_manager()
                End If
            End If
        End Sub


        ''' <summary>
        ''' Only the active board of the original chain does the repair. Any other board hands the
        ''' call to _source instead.
        ''' </summary>
        Public Overrides Sub _presentation_mode_mirror_post_op(ByVal _original As CircuitOM)
            If CType(_original, SwitchBoardOM).ActiveSwitchboard Is _original Then
                MyBase._presentation_mode_mirror_post_op(_original)
                Dim _level As Object = _switchboards
                Dim _root = _obtain_root_container()
                _repair_container(_supplies)
                _repair_container(_switchboards)
                _layout_manager._val = _repaired_circuit(_layout_manager._val)
                _active_supply._val = _repaired_circuit(_active_supply._val)
                _next_switchboard._val = _repaired_circuit(_next_switchboard._val)
                _previous_switchboard._val = _repaired_circuit(_previous_switchboard._val)
                _switchboard_next._val = _repaired_circuit(_switchboard_next._val)
                _switchboard_previous._val = _repaired_circuit(_switchboard_previous._val)

                Dim _m As SourceToSupply(Of SourceType, ContainerType)

                For i As Integer = 0 To _switchboards.Length - 1
                    _m = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                    If Not _m Is Nothing Then
                        If Not _m Is Me Then
                            _m._point_to_same_objects(Me)
                        End If
                    End If
                Next
                _m = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                If Not _m Is Nothing Then
                    If Not _m Is Me Then
                        _m._point_to_same_objects(Me)
                    End If
                End If
                _m = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                If Not _m Is Nothing Then
                    If Not _m Is Me Then
                        _m._point_to_same_objects(Me)
                    End If
                End If

                Return

            End If

            _source._presentation_mode_mirror_post_op(_original)
        End Sub
        Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub
#End Region
#Region "Constructors"

        Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
            _Defaults()
            _init_ptrs()
            Size()
            _initialize_supplies_indices_array()
        End Sub


#End Region
#Region "Properties"
        ''' <summary>
        ''' The lookup order is any active board in _switchboards, then an active next or previous
        ''' neighbour. Failing those, it falls back to the first entry in _switchboards even if that
        ''' entry is not active. It returns Nothing only when _switchboards is Nothing or empty.
        ''' </summary>
        Public Overloads ReadOnly Property ActiveSwitchboard() As SwitchBoardOM Implements SwitchBoardOM.ActiveSwitchboard
            Get
                If _switchboards Is Nothing Then
                    Return Nothing
                End If
                Dim _m As SourceToSupply(Of SourceType, ContainerType)
                For i As Integer = 0 To _switchboards.Length - 1
                    _m = CType(_switchboards(i), SourceToSupply(Of SourceType, ContainerType))
                    If Not _m Is Nothing Then
                        If _m._active_switchboard Then
                            Return _m
                        End If
                    End If
                Next
                If Not _switchboard_next Is Nothing Then
                    If Not _switchboard_next._val Is Nothing Then
                        _m = CType(_switchboard_next._val, SourceToSupply(Of SourceType, ContainerType))
                        If _m._active_switchboard Then
                            Return _m
                        End If
                    End If
                End If
                If Not _switchboard_previous Is Nothing Then
                    If Not _switchboard_previous._val Is Nothing Then
                        _m = CType(_switchboard_previous._val, SourceToSupply(Of SourceType, ContainerType))
                        If _m._active_switchboard Then
                            Return _m
                        End If
                    End If
                End If

                If Not _switchboards Is Nothing Then
                    Return _switchboards.FirstOrDefault()
                End If

                Return Nothing
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Each board appends to the same list, from this board leftward, without alignment or
        ''' conductors.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_left(ByVal _final_circuits As List(Of CircuitOM))
            _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            Dim _n = _get_active_previous()
            If Not _n Is Nothing Then
                _n._layout_final_circuits_from_left(_final_circuits)
            End If
        End Sub

        ''' <summary>
        ''' The interface entry forwards to the overridable method, so subclasses can change the
        ''' walk.
        ''' </summary>
        Private Sub SourceToSupply__layout_final_circuits_from_left(ByVal _final_circuits As System.Collections.Generic.List(Of Primitives.CircuitOM)) Implements Primitives.SwitchBoardOM._layout_final_circuits_from_left
            _layout_final_circuits_from_left(_final_circuits)
        End Sub

        ''' <summary>
        ''' When _downstream is False, this board's own circuits are skipped. Boards further right
        ''' are always laid out, because True is passed on.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_from_right(ByVal _final_circuits As List(Of CircuitOM), ByVal Optional _downstream As Boolean = True)
            If _downstream Then
                _layout_final_circuits_no_alignment_no_conductor(_final_circuits)
            End If
            Dim _n = _get_active_next()
            If Not _n Is Nothing Then
                _n._layout_final_circuits_from_right(_final_circuits, True)
            End If

        End Sub

        Private Sub SourceToSupply__layout_final_circuits_from_right(ByVal _final_circuits As System.Collections.Generic.List(Of Primitives.CircuitOM), ByVal _downstream As Boolean) Implements Primitives.SwitchBoardOM._layout_final_circuits_from_right
            _layout_final_circuits_from_right(_final_circuits, _downstream)
        End Sub

    End Class
End Namespace
