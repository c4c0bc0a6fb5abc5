' Builds, copies and serializes a generic switchboard layout whose state sits in containers, an
' index array and many Ptr fields, and links it to neighbouring switchboards and configuration
' items. Instances come from several paths: _Defaults for a fresh object, a deserialization
' constructor that reads back exactly the keys GetObjectData writes, a copy constructor that picks
' a strategy by InitializationMethod, and a constructor that is handed every shared part directly.
' Drawing support comes through _make_vdgroup_common, which the deserialization paths call again
' once loading is done. The supply checks decide whether a switch can open by asking either this
' board or the next active one.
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

    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New},
                                          ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements SwitchBoardOM
        ''' <summary>
        ''' _check_undo runs before any state changes. The board becomes active only when no coupled
        ''' switchboard is supplied from its right; otherwise nothing else happens.
        ''' </summary>
        Public Sub _cleave() Implements Primitives.SwitchBoardOM._cleave

            _check_undo()
            Dim coupled_switchboards_internal As SwitchBoardOM = _coupled_switchboards_supply_from_right_internal()
            If coupled_switchboards_internal Is Nothing Then
                _qmake_active(True)
            End If

        End Sub
        ''' <summary>
        ''' Returns True exactly when _find_available_supply_for_opening finds a group and False
        ''' when it returns Nothing.
        ''' </summary>
        Public Function _available_supply_for_opening() As Boolean Implements Primitives.SwitchBoardOM._available_supply_for_opening

            Dim _found As GroupOM = _find_available_supply_for_opening()
            If _found Is Nothing Then

                Return False

            Else

                Return True

            End If

        End Function
        ''' <summary>
        ''' With _acting_supply set, this board is the supply, so the question goes to the next
        ''' active switchboard. That path depends on _get_active_next returning a board, because its
        ''' result is used without a Nothing check.
        ''' </summary>
        Protected Function _switch_opening_possible_internal(ByVal _acting_supply As Boolean) As Boolean

            If _acting_supply Then

                Dim _next_switchboard As SwitchBoardOM = _get_active_next()
                Return _next_switchboard._available_supply_for_opening()

            Else

                Return _available_supply_for_opening()

            End If

        End Function
        ''' <summary>
        ''' Appends with no duplicate check, so adding the same item twice stores it twice.
        ''' </summary>
        Public Sub _add_configuration_item_previous(ByVal _item As SwitchesConfigurationItem) Implements Primitives.SwitchBoardOM._add_configuration_item_previous

            _references_configurations_previous.Add(_item)

        End Sub
        Public Sub _add_configuration_item_next(ByVal _item As SwitchesConfigurationItem) Implements Primitives.SwitchBoardOM._add_configuration_item_next

            _references_configurations_next.Add(_item)

        End Sub
        ''' <summary>
        ''' Activator.CreateInstance works here because ContainerType carries the New constraint.
        ''' Each call replaces both containers with empty ones, and _initialize_references runs
        ''' last.
        ''' </summary>
        Public Sub _Defaults()

            _switchboards = System.Activator.CreateInstance(Of ContainerType)()
            _supplies = System.Activator.CreateInstance(Of ContainerType)()
            _active_switchboard = True
            _initialize_references()

        End Sub
        ''' <summary>
        ''' Field values come from the keys that GetObjectData writes, so a key renamed on one side
        ''' only breaks loading of saved layouts.
        ''' </summary>
        Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)

            MyBase.New(info, context)
            ' With BetaVersionOldOpening set, only the base state is restored. Every field of this
            ' part stays at its default and _make_vdgroup_common is skipped here.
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

            ' A missing key makes SerializationInfo.GetValue throw, so streams without this entry
            ' get an empty Ptr.
            Try
                _former_active_switchboard = CType(info.GetValue("_former_active_switchboard", GetType(Ptr(Of SwitchBoardOM))), Ptr(Of SwitchBoardOM))

            Catch

                _former_active_switchboard = New Ptr(Of SwitchBoardOM)

            End Try
            ' The three lists load in order inside one Try, and any exception is swallowed. If the
            ' first read fails, the other two are not read at all.
            Try
                _references_configurations = CType(info.GetValue("_references_configurations", GetType(List(Of SwitchesConfigurationItem)())), List(Of SwitchesConfigurationItem)())
                _references_configurations_previous = CType(info.GetValue("_references_configurations_previous", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
                _references_configurations_next = CType(info.GetValue("_references_configurations_next", GetType(List(Of SwitchesConfigurationItem))), List(Of SwitchesConfigurationItem))
            Catch ex As Exception

            End Try
            ' When the configuration array could not be read, _initialize_references_alt rebuilds
            ' the references.
            If _references_configurations Is Nothing Then
                _initialize_references_alt()
            End If

            ' The group setup runs again in the OnDeserialized callback, after the whole object
            ' graph has been loaded.
            _make_vdgroup_common()

        End Sub
        ''' <summary>
        ''' Base data is written first, then one entry for each field that the deserialization
        ''' constructor reads back, under the same names.
        ''' </summary>
        Public Overrides Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext)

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
        ''' Runs after deserialization completes. If no group came back, it creates a non-selectable
        ''' vdGroup so that later code finds _group set.
        ''' </summary>
        <System.Runtime.Serialization.OnDeserialized()>
        Public Sub _on_deserialized_callback(ByVal context As StreamingContext)

            _make_vdgroup_common()
            If _group Is Nothing Then
                _group = New vdGroup()
                _group.Selectable = False
            End If

        End Sub
        ''' <summary>
        ''' Base-class hook for when the group has been deserialized; it does the same group setup
        ''' as the other load paths.
        ''' </summary>
        Protected Overrides Sub _handle_vdgroup_deserialized()

            _make_vdgroup_common()

        End Sub
        ''' <summary>
        ''' The containers and the index array are taken from cp by assignment rather than rebuilt,
        ''' so later changes to them show through both objects. The board is marked active, and the
        ''' group, references and size are set up afterwards.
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
        ''' <summary>
        ''' Unlike _Defaults, this sets _active_switchboard to False. Every part, including the Ptr
        ''' holders, is stored exactly as passed, so the caller decides which state is shared with
        ''' other boards.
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
            ' _init_ptrs runs before the assignments, so the values passed in replace what it set
            ' on the fields assigned below.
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
        ''' <summary>
        ''' _check_undo comes before the fields are overwritten. _active_switchboard, _self_layer,
        ''' _changing_supply and the configuration lists are not taken from cp here, and the
        ''' CopyBegin path fills the lists separately.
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
        ''' ForUndo mirrors cp and CopyBegin takes over cp's objects plus its configuration
        ''' references. Any other method builds fresh containers and copies contents into them.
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
                ' InitializeFrom fills the new containers created by _Defaults from cp's, instead
                ' of sharing cp's containers.
                _switchboards.InitializeFrom(cp._switchboards)
                _supplies.InitializeFrom(cp._supplies)
                ' Array.Clone gives a new array whose elements are the same objects cp holds.
                _supplies_indices = CType(cp._supplies_indices.Clone, Object())
                ' Only the stored values move across, into this object's own pointers, so later
                ' changes to cp's pointers do not reach this copy.
                _active_supply_index._val = cp._active_supply_index._val
                _closed._val = cp._closed._val
                Size()
            End If

        End Sub
        ''' <summary>
        ''' Inactive switchboards ignore the request, so only the active board enters presentation
        ''' mode.
        ''' </summary>
        Public Overrides Sub _put_into_presentation_mode()

            If _active_switchboard Then

                MyBase._put_into_presentation_mode()

            End If

        End Sub
        ''' <summary>
        ''' Covers the case where this board is not marked central, yet the central lookup returns
        ''' it. The central switchboard is then cleared and the layout manager rechecked.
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
