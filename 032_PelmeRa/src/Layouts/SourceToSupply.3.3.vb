Imports Microsoft.VisualBasic.CompilerServices
Imports System.Collections.Generic
Imports System.Runtime.Serialization
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Serialize
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports Wintellect.PowerCollections

Namespace Layouts

    <Serializable()>
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                          ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM

        ''' <summary>
        ''' The coupled-device resets on both sides run before the coupler is reversed and
        ''' installed. The protective-device copy and the general repair then see the installed
        ''' coupler.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_left(ByVal _formerly_active_to_supply As Boolean)
            Dim _active_switchboard As SwitchBoardOM = _get_active_next()

            _active_switchboard._reset_coupled_devices_previous()
            _reset_coupled_devices_next()
            _coupler_devices_reversed_b(True)
            _install_closed_coupler()
            If _formerly_active_to_supply Then

                ' The data comes from the previous board of the neighbour on the right. That is
                ' this board's own tree node side of the pair.
                _copy_protective_devices_information(_active_switchboard.SwitchboardPrevious.TreeNode)

            End If
            _coupled_devices_reparations()
        End Sub
        ''' <summary>
        ''' This mirrors the left-hand variant, but here the previous board installs the closed
        ''' coupler. In both variants the coupler ends up on the left member of the pair, the board
        ''' whose next is the other.
        ''' </summary>
        Protected Sub _coupled_devices_reparations_through_right(ByVal _formerly_active_to_supply As Boolean)

            Dim _active_switchboard As SwitchBoardOM = _get_active_previous()

            _active_switchboard._reset_coupled_devices_next()
            _active_switchboard._install_closed_coupler()
            _reset_coupled_devices_previous()
            _coupler_devices_reversed_a(True)
            If _formerly_active_to_supply Then

                _copy_protective_devices_information(_active_switchboard.SwitchboardNext.TreeNode)

            End If
            _coupled_devices_reparations()
        End Sub
        Protected Sub _pre_activation()
            ' Records this board as the former active one only if it belongs to the shared
            ' switchboard container.
            If _switchboards.Contains(Me) Then
                _former_active_switchboard._val = Me
            End If
        End Sub
        ''' <summary>
        ''' Walks right along the chain, closing each board's previous side. It stops at a board
        ''' with no next board or with its right switch open.
        ''' </summary>
        Public Sub _follow_activations_through_right()

            _check_undo()
            _pre_activation()
            _qmake_closed_previous()

            If _next_switchboard._val IsNot Nothing And Not _right_switch_open Then

                Dim _next_internal As SwitchBoardOM = _get_active_next()
                _next_internal._follow_activations_through_right()

            End If

        End Sub
        ''' <summary>
        ''' Walks left along the chain, closing each board's next side. It stops at a board with no
        ''' previous board or with its left switch open.
        ''' </summary>
        Public Sub _follow_activations_through_left()

            _check_undo()
            _pre_activation()
            _qmake_closed_next()

            If _previous_switchboard._val IsNot Nothing AndAlso Not _left_switch_open Then

                Dim _previous_internal As SwitchBoardOM = _get_active_previous()
                _previous_internal._follow_activations_through_left()

            End If

        End Sub
        Protected Sub _qmake_active(Optional ByVal from_couple_open As Boolean = False)

            _check_undo()
            ' If no free supply is found, nothing is closed.
            Dim _available_supply As GroupOM = _find_available_supply_for_opening()

            If _available_supply Is Nothing Then
                If from_couple_open Then
                End If
            Else
                ' The index passed is that of the same first free supply found above.
                MakeClosed(_supplies.IndexOf(_find_available_supply_for_opening), False, False)
            End If

        End Sub
        ''' <summary>
        ''' Spreads activation both ways from this board without closing this board's own couplers.
        ''' </summary>
        Public Sub _follow_passage_of_current()

            _check_undo()
            If _next_switchboard._val IsNot Nothing AndAlso Not _right_switch_open Then

                Dim _next_internal As SwitchBoardOM = _get_active_next()
                _next_internal._follow_activations_through_right()

            End If
            If _previous_switchboard._val IsNot Nothing AndAlso Not _left_switch_open Then

                Dim _previous_internal As SwitchBoardOM = _get_active_previous()
                _previous_internal._follow_activations_through_left()

            End If

        End Sub
        Protected Sub _close_next_switch_internal()

            _check_undo()
            Internal._make_coupler_closed()

        End Sub
        ''' <summary>
        ''' The check is made against the active previous board.
        ''' </summary>
        Public Function _can_be_supplied_by_previous_switchboard() As Boolean

            Return _allowable_activation_internal(_downstream_groups_not_eligible_for_supply(), _get_active_previous())

        End Function
        ''' <summary>
        ''' The check is made against the active next board.
        ''' </summary>
        Public Function _can_be_supplied_by_next_switchboard() As Boolean

            Return _allowable_activation_internal(_downstream_groups_not_eligible_for_supply(), _get_active_next())

        End Function
        ''' <summary>
        ''' Builds the groups to disable in the selector. A board that is an immediated coupling
        ''' section is removed from that list.
        ''' </summary>
        Public Function _bring_up_decision_about_supply(Optional ByVal from_double_click As Boolean = False) As Boolean

            ' This local shadows the _next_switchboard field for the rest of the method.
            Dim _next_switchboard As SwitchBoardOM = _get_active_next()
            Dim supply_disabled_groups As New List(Of Object)

            supply_disabled_groups.Add(Me)
            supply_disabled_groups.Add(_next_switchboard)
            If IsImediatedCouplingSection Then
                supply_disabled_groups.Remove(Me)
            End If
            If _next_switchboard.IsImediatedCouplingSection Then
                supply_disabled_groups.Remove(_next_switchboard)
            End If
            ' On a double click with both boards still listed, only this board stays disabled.
            If from_double_click Then
                If supply_disabled_groups.Count > 1 Then
                    supply_disabled_groups.Clear()
                    supply_disabled_groups.Add(Me)
                End If
            End If
            ' The list is never empty. If both boards are immediated sections, this board is
            ' disabled again.
            If supply_disabled_groups.Count = 0 Then
                supply_disabled_groups.Add(Me)
            End If

            Dim selector As New SupplySelector(AddressOf ev, supply_disabled_groups.ToArray(), "Coupled Switchboard Supply Selection")

            ' Returns True only when the selector's DialogResult is OK.
            If selector.DialogResult = Windows.Forms.DialogResult.OK Then
                Return True
            End If

            Return False

        End Function
        Public Sub _close_next_switch(ByVal _become_supply As Boolean)

            _check_undo()
            _close_next_switch_internal()

            ' As the new supply, activation spreads rightwards starting from the next board.
            ' Otherwise it spreads leftwards from this board.
            If _become_supply Then

                Dim _switchboard_next As SwitchBoardOM = _get_active_next()

                _switchboard_next._follow_activations_through_right()

            Else

                _follow_activations_through_left()

            End If

        End Sub
        ''' <summary>
        ''' A board takes a supply of its own only when no coupled board feeds it from the right.
        ''' </summary>
        Public Sub _cleave()

            _check_undo()
            Dim coupled_switchboards_internal As SwitchBoardOM = _coupled_switchboards_supply_from_right_internal()
            If coupled_switchboards_internal Is Nothing Then
                _qmake_active(True)
            End If

        End Sub
        ''' <summary>
        ''' Recurses right through every next board, registering each on the layer. Each step calls
        ''' the base method, so the override below is not re-entered.
        ''' </summary>
        Public Overridable Sub _add_to_layers_dictionary_from_right(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)

            _check_undo()
            MyBase._add_to_layers_dictionary(_root_container, _layer)
            If _next_switchboard._val IsNot Nothing Then

                _get_active_next()._add_to_layers_dictionary_from_right(_root_container, _layer)

            End If

        End Sub
        ''' <summary>
        ''' Recurses left through every previous board, the same way as the rightward walk.
        ''' </summary>
        Public Overridable Sub _add_to_layers_dictionary_from_left(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)

            _check_undo()
            MyBase._add_to_layers_dictionary(_root_container, _layer)
            If _previous_switchboard._val IsNot Nothing Then

                _get_active_previous()._add_to_layers_dictionary_from_left(_root_container, _layer)

            End If

        End Sub
        Public Overrides Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As vdLayer)

            MyBase._add_to_layers_dictionary(_root_container, _layer)

        End Sub

        Protected Sub _open_next_switch_internal()

            _check_undo()
            Internal._make_coupler_open()

        End Sub
        ''' <summary>
        ''' Returns the first non-null supply that is not a downstream group and not reachable
        ''' through a closed left coupling. Returns Nothing when the array is empty or every entry
        ''' is null or disabled.
        ''' </summary>
        Public Function _find_available_supply_for_opening() As GroupOM

            Dim supply_disabled_groups As OrderedSet(Of GroupOM) = _downstream_groups(True)
            _downstream_groups_from_left_closed(supply_disabled_groups, False)
            Dim _store_internal As GroupOM
            For u As Integer = 0 To _supplies.Length - 1

                _store_internal = _supplies(u)
                If _store_internal IsNot Nothing Then

                    If Not supply_disabled_groups.Contains(_store_internal) Then

                        Return _store_internal

                    End If

                End If

            Next

            Return Nothing

        End Function
        Public Function _available_supply_for_opening() As Boolean

            Dim _found As GroupOM = _find_available_supply_for_opening()
            If _found Is Nothing Then

                Return False

            Else

                Return True

            End If

        End Function
        ''' <summary>
        ''' When a board in the group supplies from the left, the free-supply check moves to the
        ''' next board, which would be the one left without a feed.
        ''' </summary>
        Protected Function _switch_opening_possible_internal(ByVal _acting_supply As Boolean) As Boolean

            If _acting_supply Then

                Dim _next_switchboard As SwitchBoardOM = _get_active_next()
                Return _next_switchboard._available_supply_for_opening()

            Else

                Return _available_supply_for_opening()

            End If

        End Function
        Public Function _switch_opening_possible() As Boolean

            Dim coupled_switchboards_internal As SwitchBoardOM = _coupled_switchboards_supply_from_left_internal()
            Dim coupled_switchboards_is_supply As Boolean = Not coupled_switchboards_internal Is Nothing
            Return _switch_opening_possible_internal(coupled_switchboards_is_supply)

        End Function
        ''' <summary>
        ''' This picks the group that would feed after a split. With no supplier from the right, it
        ''' is the first free supply. With another board supplying, it is the next board. When this
        ''' board supplies, it is its own active supply.
        ''' </summary>
        Public Function _severable_from_left() As Boolean

            Dim _current_int As CircuitOM = _coupled_switchboards_supply_from_right_internal()
            If _current_int Is Nothing Then

                _current_int = _find_available_supply_for_opening()

            Else

                If Not _current_int Is Me Then
                    _current_int = _get_active_next()
                Else
                    _current_int = _active_supply._val
                End If

            End If

            ' Severing is allowed only when that candidate is not among the groups ineligible for
            ' supply.
            Return Not (_downstream_groups_not_eligible_for_supply).Contains(_current_int)

        End Function
        ''' <summary>
        ''' This is the mirror of _severable_from_left: it uses the left-side supplier and the
        ''' previous board.
        ''' </summary>
        Public Function _severable_from_right() As Boolean

            Dim _current_int As CircuitOM = _coupled_switchboards_supply_from_left_internal()
            If _current_int Is Nothing Then

                _current_int = _find_available_supply_for_opening()

            Else

                If Not _current_int Is Me Then
                    _current_int = _get_active_previous()
                Else
                    _current_int = _active_supply._val
                End If

            End If

            Return Not (_downstream_groups_not_eligible_for_supply).Contains(_current_int)

        End Function
        ''' <summary>
        ''' Returns True when there is no next board or neither board feeds the other. Otherwise the
        ''' board being fed decides whether it can be severed.
        ''' </summary>
        Public Function _can_open_next_switch() As Boolean

            Dim _next_switchboard As SwitchBoardOM = _get_active_next()

            If _next_switchboard IsNot Nothing Then

                If _next_switchboard.ActiveSupply Is Me Then

                    Return _next_switchboard._severable_from_left()

                ElseIf ActiveSupply Is _next_switchboard Then

                    Return _severable_from_right()

                End If

            End If

            Return True

        End Function
        Public Sub _open_next_switch()

            _check_undo()
            ' The left-side supplier is read before the coupler opens, because the branch below
            ' depends on who supplied the pair before the split.
            Dim cs_left As SwitchBoardOM = _coupled_switchboards_supply_from_left_internal()
            Dim _next_switchboard As SwitchBoardOM = _get_active_next()
            _open_next_switch_internal()
            _next_switchboard._cleave()
            ' With no supplier from the left, this board takes its own supply and the next board
            ' shifts down. Otherwise this board, still fed from the left, shifts down.
            If cs_left Is Nothing Then

                _qmake_active(True)
                _next_switchboard._shift_down()

            Else

                _shift_down()

            End If

        End Sub
        ''' <summary>
        ''' Only the active board of the group runs the base logic; other boards forward to it.
        ''' </summary>
        Public Overrides Sub _shift_down()

            _check_undo()
            Dim _current_switchboard As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If Not _current_switchboard Is Me Then

                _current_switchboard._shift_down()

            Else

                MyBase._shift_down()

            End If

        End Sub
        ''' <summary>
        ''' This forwards to the active board, like _shift_down.
        ''' </summary>
        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _f As Func(Of UInt32, UInt32))

            _check_undo()
            Dim _current_switchboard As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If Not _current_switchboard Is Me Then

                _current_switchboard._handle_change_of_index(_supply, _f)

            Else

                MyBase._handle_change_of_index(_supply, _f)

            End If

        End Sub
        ''' <summary>
        ''' This forwards to the active board, like _shift_down.
        ''' </summary>
        Public Overrides Sub _handle_change_of_index(ByVal _supply As LayoutOM, ByVal _old_index As UInt32, ByVal _new_index As UInt32)

            _check_undo()
            Dim _current_switchboard As SourceToSupply(Of SourceType, ContainerType) = ActiveSwitchboard
            If Not _current_switchboard Is Me Then

                _current_switchboard._handle_change_of_index(_supply, _old_index, _new_index)

            Else

                MyBase._handle_change_of_index(_supply, _old_index, _new_index)

            End If

        End Sub
        ''' <summary>
        ''' _u must be below the length of _references_configurations, and that slot must already
        ''' hold a list.
        ''' </summary>
        Public Sub _add_configuration_item(ByVal _u As UInt32, ByVal _item As SwitchesConfigurationItem)

            _references_configurations(_u).Add(_item)

        End Sub
        Public Sub _add_configuration_item_previous(ByVal _item As SwitchesConfigurationItem)

            _references_configurations_previous.Add(_item)

        End Sub
        Public Sub _add_configuration_item_next(ByVal _item As SwitchesConfigurationItem)

            _references_configurations_next.Add(_item)

        End Sub
        Protected Sub _initialize_references()

            _check_undo()
            ' This holds one slot of configuration references per supply; here a single slot.
            _references_configurations = Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), 1)
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)

        End Sub
        Protected Sub _initialize_references_alt()

            _check_undo()
            ' Sized to the supply store, but only slot 0 gets a list. The other slots stay
            ' Nothing.
            _references_configurations = Array.CreateInstance(GetType(List(Of SwitchesConfigurationItem)), Supplies.ActualStore.Length)
            _references_configurations(0) = New List(Of SwitchesConfigurationItem)
            _references_configurations_previous = New List(Of SwitchesConfigurationItem)
            _references_configurations_next = New List(Of SwitchesConfigurationItem)

        End Sub
        Public Sub _Defaults()

            ' The New constraint on ContainerType lets Activator build the empty containers.
            _switchboards = Activator.CreateInstance(Of ContainerType)()
            _supplies = Activator.CreateInstance(Of ContainerType)()
            _active_switchboard = True
            _initialize_references()

        End Sub
        Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.New(info, context)
            ' For these streams, only the base state is restored. Every field below stays unset
            ' and the vdGroup step is skipped.
            If BetaVersionOldOpening Then

                Exit Sub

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

            ' If the stream has no such entry, GetValue throws. An empty pointer is used instead.
            Try
                _former_active_switchboard = CType(info.GetValue("_former_active_switchboard", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))

            Catch

                _former_active_switchboard = New Ptr(Of SwitchBoardOM)

            End Try
            ' A failure in any of these three reads is ignored. Only a missing array is rebuilt
            ' below.
            Try
                _references_configurations = CType(info.GetValue("_references_configurations", GetType(List(Of SwitchesConfigurationItem)())), List(Of SwitchesConfigurationItem)())
                _references_configurations_previous = CType(info.GetValue("_references_configurations_previous", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
                _references_configurations_next = CType(info.GetValue("_references_configurations_next", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
            Catch ex As Exception

            End Try
            If _references_configurations Is Nothing Then
                _initialize_references_alt()
            End If

            ' Runs after all fields are read, because it needs _switchboards and
            ' _active_switchboard.
            _make_vdgroup_common()

        End Sub
        ''' <summary>
        ''' An inactive board stores the active board's atom list under "atoms" instead of its own
        ''' data.
        ''' </summary>
        Protected Overrides Sub _get_circuits_data(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            If _active_switchboard Then

                MyBase._get_circuits_data(info, context)

            Else

                info.AddValue("atoms", ActiveSwitchboard.List.ShallowCopy)

            End If

        End Sub
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.GetObjectData(info, context)

            ' These names must match the keys read in the deserialization constructor.
            ' SerializationInfo looks entries up by name, so their order does not matter.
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
        ''' Runs after the object graph is rebuilt, so the other switchboards in the container are
        ''' available. A board left without a group gets a new, non-selectable one.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(ByVal context As StreamingContext)

            _make_vdgroup_common()
            If _group Is Nothing Then
                _group = New vdGroup()
                _group.Selectable = False
            End If

        End Sub
        Protected Overrides Sub _handle_vdgroup_deserialized()

            _make_vdgroup_common()

        End Sub
        ''' <summary>
        ''' The active board pushes its vdGroup to every member, itself included. An inactive board
        ''' takes the vdGroup of the first active member it finds. If none is found, its own vdGroup
        ''' is left as it is.
        ''' </summary>
        Protected Sub _make_vdgroup_common()

            If BetaVersionOldOpening Then

                Exit Sub

            End If
            If _switchboards IsNot Nothing Then
                If _active_switchboard Then

                    For Each _switchboard As GroupOM In _switchboards

                        _switchboard.vdGroup = vdGroup

                    Next


                Else

                    ' Every element of _switchboards must be this same generic SourceToSupply
                    ' type, or the For Each cast throws.
                    For Each _switchboard As SourceToSupply(Of SourceType, ContainerType) In _switchboards

                        If _switchboard._active_switchboard Then

                            vdGroup = _switchboard.vdGroup
                            Exit For

                        End If

                    Next

                End If
            End If

        End Sub
        ''' <summary>
        ''' The containers and supply indices are shared with cp, so the copy joins cp's group. It
        ''' gets its own vdGroup and fresh reference lists.
        ''' </summary>
        Protected Sub _default_copy_constructor(ByVal cp As SourceToSupply(Of SourceType, ContainerType))

            Dim _root_container As RootContainer = _obtain_root_container()

            _active_switchboard = True

            _init_ptrs()

            _switchboards = cp._switchboards
            _supplies = cp._supplies
            _supplies_indices = cp._supplies_indices
            _initialize_vdgroup()
            _initialize_references()
            Size()

        End Sub
        Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType))

            MyBase.New(cp)

            _default_copy_constructor(cp)

        End Sub
        ''' <summary>
        ''' Builds an inactive member that shares the group, containers and pointers passed in by
        ''' the caller.
        ''' </summary>
        Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType),
                ByVal _vdgroup As vdGroup,
                ByVal switchboards As ContainerType,
                ByVal supplies As ContainerType,
                ByVal supplies_indices As Object(),
                ByVal layout_manager As Ptr(Of LayoutOM),
                ByVal layout_manager_index As Ptr(Of Integer),
                ByVal layout_manager_supply_index As Ptr(Of Integer),
                ByVal active_supply As Ptr(Of LayoutOM),
                ByVal active_supply_index As Ptr(Of Integer),
                ByVal closed As Ptr(Of Boolean))

            MyBase.New(cp, InitializationMethod.Normal)
            Dim _root_container As RootContainer = _obtain_root_container()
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

            ' Array.Clone copies only the array, not the elements it holds.
            _supplies_indices = CType(cp._supplies_indices.Clone, Object())

        End Sub
        Protected Sub _copy_references(ByVal cp As SourceToSupply(Of SourceType, ContainerType))

            If cp._references_configurations IsNot Nothing Then

                ' Array.Clone is shallow, so the per-supply lists inside are still shared with cp.
                ' The previous and next lists are copied into new lists.
                _references_configurations = CType(cp._references_configurations.Clone, List(Of SwitchesConfigurationItem)())
                _references_configurations_previous = New List(Of SwitchesConfigurationItem)(cp._references_configurations_previous)
                _references_configurations_next = New List(Of SwitchesConfigurationItem)(cp._references_configurations_next)

            End If


        End Sub
        Protected Sub _initialize_references_from_copy(ByVal cp As SourceToSupply(Of SourceType, ContainerType))

            If cp._references_configurations IsNot Nothing Then

                _copy_references(cp)

            Else

                _initialize_references_alt()

            End If

        End Sub
        ''' <summary>
        ''' Every Ptr field is shared with cp, so a write through _val on either board is seen by
        ''' both. The reference lists are not shared here.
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
        ''' There are three copy modes. ForUndo mirrors cp. CopyBegin shares cp's objects. Any other
        ''' mode builds a separate group with fresh pointers, copying only the active supply index
        ''' and the closed flag by value.
        ''' </summary>
        Sub New(ByVal cp As SourceToSupply(Of SourceType, ContainerType), ByVal _initialization_method As InitializationMethod)

            MyBase.New(cp, _initialization_method)
            If _initialization_method = InitializationMethod.ForUndo Then
                _mirror(cp)
            ElseIf _initialization_method = InitializationMethod.CopyBegin Then
                _point_to_same_objects(cp)
                _initialize_references_from_copy(cp)
            Else
                _Defaults()
                _init_ptrs()
                _switchboards.InitializeFrom(cp._switchboards)
                _supplies.InitializeFrom(cp._supplies)
                _supplies_indices = CType(cp._supplies_indices.Clone, Object())
                _active_supply_index._val = cp._active_supply_index._val
                _closed._val = cp._closed._val
                Size()
            End If

        End Sub
        ''' <summary>
        ''' Undo snapshot: the containers are shallow-copied and each Ptr is taken through _clone.
        ''' _point_to_same_objects shares the Ptr instances instead.
        ''' </summary>
        Public Overrides Sub _mirror(ByVal _cp As ComparableBaseOM)

            MyBase._mirror(_cp)
            Dim cp As SourceToSupply(Of SourceType, ContainerType) = DirectCast(_cp, SourceToSupply(Of SourceType, ContainerType))
            _switchboards = cp._switchboards.ShallowCopy
            _supplies = cp._supplies.ShallowCopy
            _copy_supplies_indices(cp)
            _layout_manager = cp._layout_manager._clone
            _layout_manager_index = cp._layout_manager_index._clone
            _layout_manager_supply_index = cp._layout_manager_supply_index._clone
            _active_supply = cp._active_supply._clone
            _active_supply_index = cp._active_supply_index._clone
            _closed = cp._closed._clone
            __active_switchboard = cp.__active_switchboard
            _complete_copy = cp._complete_copy
            _phase_change = cp._phase_change
            _next_switchboard = cp._next_switchboard._clone
            _switchboard_next = cp._switchboard_next._clone
            _previous_switchboard = cp._previous_switchboard._clone
            _switchboard_previous = cp._switchboard_previous._clone
            _central_switchboard = cp._central_switchboard._clone
            _formerly_active_left = cp._formerly_active_left._clone
            _formerly_active_right = cp._formerly_active_right._clone
            _former_active_switchboard = cp._former_active_switchboard._clone
            _initialize_references_from_copy(cp)

        End Sub
        ''' <summary>
        ''' The set is copied into a new list before the conductors are deleted.
        ''' </summary>
        Public Sub _prevent_conductors_for_presentation(ByVal _groups As OrderedSet(Of GroupOM))

            _groups_participating_in_presentation = New List(Of GroupOM)
            For Each _group As GroupOM In _groups

                _groups_participating_in_presentation.Add(_group)

            Next
            DeleteConductors()

        End Sub
        ''' <summary>
        ''' Only the active board enters presentation mode, so the shared group is handled once.
        ''' </summary>
        Public Overrides Sub _put_into_presentation_mode()

            If _active_switchboard Then

                MyBase._put_into_presentation_mode()

            End If

        End Sub
        ''' <summary>
        ''' A board that is not central but is still returned as the central switchboard has that
        ''' marking cleared, and the layout manager is checked again.
        ''' </summary>
        Protected Sub _make_correction_for_central_switchboard()

            If Not Me._is_central Then

                If Me._obtain_central_switchboard Is Me Then

                    Me._make_central_switchboard(Nothing)
                    _check_layout_manager()

                End If

            End If

        End Sub

    End Class

End Namespace
