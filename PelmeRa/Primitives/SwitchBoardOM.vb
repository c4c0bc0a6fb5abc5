' Declares the members a switchboard object must provide on top of LayoutOM and CircuitOM. An
' implementer writes every member here and in both base interfaces, and the object can then be
' passed wherever either base is expected. Many members come as mirrored _from_left/_from_right or
' _left/_right pairs, often beside an unsuffixed variant, and paired signatures match except where
' noted below. Neighbouring boards are typed SwitchBoardOM through _previous_board, _next_board
' and the _get_ functions, but only CircuitOM through SwitchboardPrevious and SwitchboardNext.
' Index parameters are UInt32 in some members and Integer in others, so a value moved between them
' has to stay non-negative.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Professional.vdPrimaries

Imports PelmeRa.Elements
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes

Imports Wintellect.PowerCollections

Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree

Namespace Primitives

    ''' <summary>
    ''' Because the interface inherits both LayoutOM and CircuitOM, a member name declared in both
    ''' bases is ambiguous when called through a SwitchBoardOM reference, and the call has to go
    ''' through a cast to one base.
    ''' </summary>
    Public Interface SwitchBoardOM

        Inherits LayoutOM, CircuitOM

#Region " Shape 2 "

        Sub _refresh_supplies()

        ''' <summary>
        ''' Each move has a Boolean counterpart taking the same Integer index, _can_move_supply_up
        ''' and _can_move_supply_down, so one index value can be checked and then used; being
        ''' Integer, it accepts -1 without the conversion error a UInt32 parameter would raise.
        ''' </summary>
        Sub _move_supply_up(_index As Integer)

        Sub _move_supply_down(_index As Integer)

        Function _can_move_supply_up(_index As Integer) As Boolean

        Function _can_move_supply_down(_index As Integer) As Boolean

        ''' <summary>
        ''' Only this unsuffixed form and a _from_right form are declared; there is no _from_left
        ''' counterpart.
        ''' </summary>
        Function _switchboard_already_appears_in_coupling_arrangement(_switchboard As SwitchBoardOM) As Boolean

        Function _switchboard_already_appears_in_coupling_arrangement_from_right(_switchboard As SwitchBoardOM) As Boolean

        Sub _prepare_to_be_orphaned()

        Sub _prepare_conductor_paddings()

        Sub _RaiseDrawConductorRestricted()

        Function _number_of_switches() As Integer

        Function _number_of_switches_incl() As Integer

        ''' <summary>
        ''' DisableConductorsRedrawingForDisplacement and Movement are read/write Boolean
        ''' properties, so the implementer holds their state and callers may also set it.
        ''' </summary>
        Property DisableConductorsRedrawingForDisplacement() As Boolean

        Property Movement() As Boolean

        ''' <summary>
        ''' This family has three forms: the unsuffixed one, _from_right and _from_left further
        ''' down. All take a LayoutOM and an Optional _unmanaged that arrives as False when omitted,
        ''' and all return a List(Of Triplet).
        ''' </summary>
        Function _obtain_managed_pairs_from_right(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet)

        Function _obtain_managed_pairs(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet)

        ''' <summary>
        ''' These four parameterless getters also return List(Of Triplet), the same type as the
        ''' managed-pair family, so results from both can go into one list without conversion.
        ''' </summary>
        Function _obtain_pairs_internal() As List(Of Triplet)

        Function _obtain_pairs() As List(Of Triplet)

        Function _obtain_pairs_from_right() As List(Of Triplet)

        Function _obtain_pairs_from_left() As List(Of Triplet)

        Function _obtain_managed_pairs_from_left(_manager As LayoutOM, Optional _unmanaged As Boolean = False) As List(Of Triplet)

        Sub _handle_drawing_of_conductors_coupled_arrangement()

        ''' <summary>
        ''' With no As clause, this function and its _from_left and _from_right forms return Object,
        ''' so callers have to cast the result or rely on late binding, which compiles only with
        ''' Option Strict Off. The same holds for _coupled_switchboards_contains,
        ''' _eventually_supplied_from_here, _retrieve_switchboard_from_left/_right and
        ''' UpdateSupplyFromTreeNode.
        ''' </summary>
        Function _coupled_switchboards_not_contained_by(_groups As List(Of GroupOM))

        Function _coupled_switchboards_not_contained_by_from_left(_groups As List(Of GroupOM))

        Function _coupled_switchboards_not_contained_by_from_right(_groups As List(Of GroupOM))

        ''' <summary>
        ''' Takes an OrderedSet(Of GroupOM) while the family above takes a List(Of GroupOM), so a
        ''' caller holding one kind has to build the other; a Wintellect.PowerCollections OrderedSet
        ''' keeps its items sorted and holds each at most once.
        ''' </summary>
        Sub _prevent_conductors_for_presentation(_groups As OrderedSet(Of GroupOM))

        ''' <summary>
        ''' IsManualModeInternal is read/write, while the left and right appliers each take the
        ''' Boolean to apply as a required argument.
        ''' </summary>
        Property IsManualModeInternal() As Boolean

        Sub _apply_manual_mode_to_left(_value As Boolean)

        Sub _apply_manual_mode_to_right(_value As Boolean)

        Function _can_be_supplied_by_next_switchboard() As Boolean

        Function _can_be_supplied_by_previous_switchboard() As Boolean

        Function _switch_opening_possible() As Boolean

        Function _can_open_next_switch() As Boolean

        Function _severable_from_left() As Boolean

        Function _severable_from_right() As Boolean

        Function _available_supply_for_opening() As Boolean

        ''' <summary>
        ''' These three return Object, unlike the Boolean-typed
        ''' _downstream_group_not_eligible_for_layout_management trio below, which takes the same
        ''' CircuitOM argument.
        ''' </summary>
        Function _coupled_switchboards_contains(_circuit As CircuitOM)

        Function _coupled_switchboards_contains_from_left(_circuit As CircuitOM)

        Function _coupled_switchboards_contains_from_right(_circuit As CircuitOM)

        Function _downstream_group_not_eligible_for_layout_management(_circuit As CircuitOM) As Boolean

        Function _downstream_group_not_eligible_for_layout_management_from_left(_circuit As CircuitOM) As Boolean

        Function _downstream_group_not_eligible_for_layout_management_from_right(_circuit As CircuitOM) As Boolean

        ''' <summary>
        ''' The set is passed ByRef and a set is also returned, so an implementation may replace the
        ''' caller's variable as well as hand back a result; _inclusive is True when omitted.
        ''' </summary>
        Function _downstream_groups_from_left_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)

        Function _downstream_groups_from_right_closed(ByRef _downstream_groups As OrderedSet(Of GroupOM), Optional _inclusive As Boolean = True) As OrderedSet(Of GroupOM)

        ''' <summary>
        ''' The _adjusted and plain forms share one UInt32 parameter, while
        ''' _allowable_activation_internal takes an explicit OrderedSet and a GroupOM instead of an
        ''' index.
        ''' </summary>
        Function _allowable_activation_adjusted(_u As UInt32) As Boolean

        Function _allowable_activation_internal(_downstream_groups As OrderedSet(Of GroupOM), _supply As GroupOM) As Boolean

        Function _allowable_activation(_u As UInt32) As Boolean

        ''' <summary>
        ''' Only the unsuffixed form takes a UInt32 index; the _previous and _next forms take just
        ''' the SwitchesConfigurationItem.
        ''' </summary>
        Sub _add_configuration_item(_u As UInt32, _item As SwitchesConfigurationItem)

        Sub _add_configuration_item_previous(_item As SwitchesConfigurationItem)

        Sub _add_configuration_item_next(_item As SwitchesConfigurationItem)

        Sub _handle_tether_internal()

        Sub _handle_untether_internal()

        ''' <summary>
        ''' The four _handle_ tether and untether members default _inclusive to True, but
        ''' _untethered_from_right and _untethered_from_left default it to False. For example,
        ''' _handle_untether_from_left() passes True, whereas _untethered_from_left(True) passes
        ''' _value True with _inclusive False.
        ''' </summary>
        Sub _handle_tether_from_left(Optional _inclusive As Boolean = True)

        Sub _handle_tether_from_right(Optional _inclusive As Boolean = True)

        Sub _handle_untether_from_left(Optional _inclusive As Boolean = True)

        Sub _handle_untether_from_right(Optional _inclusive As Boolean = True)

        Sub _untethered_from_right(_value As Boolean, Optional _inclusive As Boolean = False)

        Sub _untethered_from_left(_value As Boolean, Optional _inclusive As Boolean = False)

        Sub _perform_supplies_reordering()

        Sub _perform_supplies_reordering_and_redraw_conductors()

        Sub _perform_supplies_reordering_for_coupled_arrangement()

        Function _find_from_left(_circuit As CircuitOM) As Boolean

        Function _find_from_right(_circuit As CircuitOM) As Boolean

        ''' <summary>
        ''' Being WriteOnly, this can be set through the interface but never read back through it.
        ''' </summary>
        WriteOnly Property _disable_normal_disposal() As Boolean

#End Region

        Sub _recreate_db_labels_from_left(Optional _inclusive As Boolean = True)

        Sub _recreate_db_labels_from_right(Optional _inclusive As Boolean = True)

        ''' <summary>
        ''' _post_op is required here and in MakeLayerForSelf, but only the left/right forms take
        ''' _inclusive, which defaults to True.
        ''' </summary>
        Sub _make_layer_from_left(_layer As MiviTro.Professional.vdPrimaries.vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)

        Sub _make_layer_from_right(_layer As MiviTro.Professional.vdPrimaries.vdLayer, _post_op As Boolean, Optional _inclusive As Boolean = True)

        Sub _after_change_of_layer_for_self()

        Sub MakeLayerForSelf(layer As vdLayer, _post_op As Boolean)

        Sub RaiseDrawConductorForSelf()

        ReadOnly Property _removing_coupled_switchboard() As SwitchBoardOM

        Sub _RemoveFigure()

        Sub _traverse_switchboards()

        Function _eventually_supplied_from_here(_circuit As CircuitOM)

        Function _force_layout_manager_for_coupling() As Boolean

        ''' <summary>
        ''' These overload _find_from_right and _find_from_left, declared above with CircuitOM, and
        ''' the overload is chosen from the static type. An expression typed SwitchBoardOM binds
        ''' here, while the same board held in a CircuitOM variable binds to the CircuitOM form.
        ''' </summary>
        Function _find_from_right(_switchboard As SwitchBoardOM) As Boolean

        Function _find_from_left(_switchboard As SwitchBoardOM) As Boolean

        ''' <summary>
        ''' Typed CircuitOM, so reaching SwitchBoardOM members from the result needs a cast such as
        ''' TryCast, which yields Nothing if the object is not a SwitchBoardOM; _previous_board and
        ''' _next_board give SwitchBoardOM directly.
        ''' </summary>
        ReadOnly Property SwitchboardPrevious() As CircuitOM

        ReadOnly Property SwitchboardNext() As CircuitOM

        Sub _install_closed_coupler()

        Sub _reset_coupled_devices_previous()

        Sub _reset_coupled_devices_next()

        Sub _reorientation_left(M As MiviTro.Geometry.Matrix, items As List(Of vdFigure))

        Sub _reorientation_right(M As MiviTro.Geometry.Matrix, items As List(Of vdFigure))

        Sub _reset_coords()

        Sub _reset_coords_no_order()

        ''' <summary>
        ''' These counts are UInt32 while _number_of_switches returns Integer. Under Visual Basic's
        ''' default overflow checking, with a = 0UI, the expression a - 1UI raises
        ''' OverflowException, as does CUInt on an Integer variable holding -1.
        ''' </summary>
        Function _distribution_supplies() As UInt32

        Function _number_of_switches_effective_layout() As UInt32

        ''' <summary>
        ''' _reset_index_for_supply and _reset_layout_manager_index take UInt32, so a value read
        ''' from the Integer properties LayoutManagerFromIndex or ActiveSupplyIndex must be
        ''' non-negative before it is passed in.
        ''' </summary>
        Sub _reset_index_for_supply(_index As UInt32, _supply As LayoutOM)

        Sub _reset_layout_manager_index(_index As UInt32)

        Sub _layout_final_circuits_from_left(_final_circuits As List(Of CircuitOM))

        ''' <summary>
        ''' Only the right-hand forms of _layout_final_circuits and _draw_conductors_final_circuits
        ''' take _downstream, defaulting to True; the left-hand forms have no such argument.
        ''' </summary>
        Sub _layout_final_circuits_from_right(_final_circuits As List(Of CircuitOM), Optional _downstream As Boolean = True)

        Sub _draw_conductors_final_circuits_from_left()

        Sub _draw_conductors_final_circuits_from_right(Optional _downstream As Boolean = True)

        Function _find_switchboard_from_supply(_supply As LayoutOM, _index As UInt32) As SwitchBoardOM

        ReadOnly Property LayoutManagerFromIndex() As Integer

        ReadOnly Property LayoutManagerSupplyIndex() As Integer

        ''' <summary>
        ''' _internal_make_open takes a UInt32 index, whereas the public MakeOpen takes the other
        ''' SwitchBoardOM; both require following_path.
        ''' </summary>
        Sub _internal_make_open(u As UInt32, following_path As Boolean)

        ''' <summary>
        ''' The terminal where the board is placed against the given supply. It is not the
        ''' default property: board(False) is the inherited Indexer, the board's origin.
        ''' </summary>
        ReadOnly Property TerminalForPlacement(_supply As LayoutOM) As gPoint

        Sub _origin_internal(_f As gPoint)

        ''' <summary>
        ''' The _PreviousSwitchboard and _NextSwitchboard forms take no argument, while
        ''' MakeClosedOtherSwitchboard takes a UInt32 index.
        ''' </summary>
        Sub MakeClosedForPreviousSwitchboard()

        Sub MakeClosedForNextSwitchboard()

        Sub MakeClosedOtherSwitchboard(_u As UInt32)

        Sub _after_change_of_layer_from_left(Optional _inclusive As Boolean = True)

        Sub _after_change_of_layer_from_right(Optional _inclusive As Boolean = True)

        ''' <summary>
        ''' _make_layout_manager and _change_layout_manager share one signature, a GroupOM and two
        ''' UInt32 indexes, so both indexes must be non-negative at the call site.
        ''' </summary>
        Sub _make_layout_manager(_supply As GroupOM, _from_index As UInt32, _supply_index As UInt32)

        Sub _change_layout_manager(_supply As GroupOM, _from_index As UInt32, _supply_index As UInt32)

        Function _lay_out_by_feeding_supply() As Boolean

        Function _prepare_for_copy(_circuit As CircuitOM, _source As CircuitOM) As Boolean

        ''' <summary>
        ''' In all three forms the switchboard comes back through the ByRef argument; only
        ''' _retrieve_switchboard declares a Boolean result, while the left and right forms return
        ''' Object.
        ''' </summary>
        Function _retrieve_switchboard_from_left(_index As UInt32, ByRef _switchboard As SwitchBoardOM)

        Function _retrieve_switchboard_from_right(_index As UInt32, ByRef _switchboard As SwitchBoardOM)

        Function _retrieve_switchboard(_index As UInt32, ByRef _switchboard As SwitchBoardOM) As Boolean

        ''' <summary>
        ''' The IntRef array is passed by value: changes to its elements reach the caller, but
        ''' assigning a new array to _coord does not. _coupled_index is ByRef, so its updated value
        ''' returns to the caller and one counter can be threaded through successive left and right
        ''' calls. Only the right-hand forms add _set_coord, which is True when omitted.
        ''' </summary>
        Sub _reset_coords_no_order_from_left(_coord() As IntRef, ByRef _coupled_index As UInt32)

        Sub _reset_coords_no_order_from_right(_coord() As IntRef, ByRef _coupled_index As UInt32, Optional _set_coord As Boolean = True)

        Sub _reset_coords_from_left(_coord() As IntRef, ByRef _coupled_index As UInt32)

        Sub _reset_coords_from_right(_coord() As IntRef, ByRef _coupled_index As UInt32, Optional _set_coord As Boolean = True)

        Sub _coord_from_left(ByRef _coupled_index As UInt32)

        ''' <summary>
        ''' Returns an IntRef array, the type that the _reset_coords_ members take as _coord.
        ''' </summary>
        Function _coord_from_layout_manager() As IntRef()

        ''' <summary>
        ''' Both forms take the pairs list, a target List(Of CircuitOM) and a source circuit, with
        ''' _inclusive True when omitted.
        ''' </summary>
        Sub _add_from_coupled_switchboards_right(_pairs As List(Of Triplet), _list As List(Of CircuitOM), _source As CircuitOM, Optional _inclusive As Boolean = True)

        Sub _add_from_coupled_switchboards_left(_pairs As List(Of Triplet), _list As List(Of CircuitOM), _source As CircuitOM, Optional _inclusive As Boolean = True)

        Sub _remove_conductor_paddings()

        Function _placing_switchboard() As Boolean

        Function _obtain_central_switchboard() As SwitchBoardOM

        ReadOnly Property _is_active() As Boolean

        Function _flag_supply_object_in_use() As Boolean

        Function _realign_old_supply_paddings() As Boolean

        Sub _raise_draw_conductor_from_left(Optional _inclusive As Boolean = True)

        Sub _raise_draw_conductor_from_right(Optional _inclusive As Boolean = True)

        Sub _manage_vdgroup_for_decoupling_left()

        Sub _manage_vdgroup_for_decoupling_right()

        Sub _add_from_other_vdgroups()

        Sub _add_from_other_vdgroups_left()

        Sub _add_from_other_vdgroups_right()

        Sub _remove_from_other_vdgroups_left()

        Sub _remove_from_other_vdgroups_right()

        ''' <summary>
        ''' _cond is False when omitted, and both forms return a single vdGroup.
        ''' </summary>
        Function _obtain_vdgroups_from_left(Optional _cond As Boolean = False) As vdGroup

        Function _obtain_vdgroups_from_right(Optional _cond As Boolean = False) As vdGroup

        Sub _remove_from_other_vdgroups()

        Sub _create_switchboard_for_previous_switchboard()

        ''' <summary>
        ''' When omitted, the description arrives as Nothing, not as an empty string.
        ''' </summary>
        Sub _handle_coupled_incomer_isolator(Optional _incomer_description_isolator As String = Nothing)

        ''' <summary>
        ''' _handle_coupled_sc and _handle_coupled_earth share the full parameter list, while
        ''' _handle_coupled_conductor takes the same first four but no incomer flag.
        ''' </summary>
        Sub _handle_coupled_sc(node As DistributionBoard, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide, incomer As Boolean)

        Sub _handle_coupled_earth(node As DistributionBoard, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide, incomer As Boolean)

        Sub _handle_coupled_conductor(node As DistributionBoard, _device_type_in As String, _description_sc As String, _coupled_side As CoupledSide)

        Property _formerly_active_to_right() As Boolean

        Property _formerly_active_to_left() As Boolean

        ''' <summary>
        ''' Both these read-only properties and the _get_previous_switchboard and
        ''' _get_next_switchboard functions below yield SwitchBoardOM.
        ''' </summary>
        ReadOnly Property _next_board() As SwitchBoardOM

        ReadOnly Property _previous_board() As SwitchBoardOM

        Function _get_previous_switchboard() As SwitchBoardOM

        Function _get_next_switchboard() As SwitchBoardOM

        Function _switch_open() As Boolean

        Sub _make_not_central_switchboard_left()

        Sub _make_not_central_switchboard_right()

        Sub _open_next_switch()

        ''' <summary>
        ''' _close_next_switch requires _become_supply, while _open_next_switch takes nothing.
        ''' </summary>
        Sub _close_next_switch(_become_supply As Boolean)

        Function _bring_up_decision_about_supply(Optional from_double_click As Boolean = False) As Boolean

        Sub _RaiseNeedLayoutInternal()

        Sub _handle_adjustment_dbs(Optional _clean_up As Boolean = False)

        Sub _add_to_layers_dictionary_from_left(_root_container As RootContainer, _layer As vdLayer)

        Sub _add_to_layers_dictionary_from_right(_root_container As RootContainer, _layer As vdLayer)

        Function _obtain_atoms_extended_from_left(Optional _downstream As Boolean = True) As List(Of CircuitOM)

        Function _obtain_atoms_extended_from_right() As List(Of CircuitOM)

        Sub _add_conductors_below_left(_box As MiviTro.Geometry.Box)

        Sub _add_conductors_below_right(_box As MiviTro.Geometry.Box)

        ''' <summary>
        ''' The _displace_ and _offset_ forms each take a gPoint and an Optional _go that is True
        ''' when omitted.
        ''' </summary>
        Sub _displace_left(_ff As gPoint, Optional _go As Boolean = True)

        Sub _displace_right(_ff As gPoint, Optional _go As Boolean = True)

        Sub _offset_right(_ff As gPoint, Optional _go As Boolean = True)

        Sub _offset_left(_ff As gPoint, Optional _go As Boolean = True)

        ''' <summary>
        ''' The Before and After pairs here take the UInt32 index as _u. The InstallCoupledDevice
        ''' overloads below come with and without it, so a call with only the device binds to the
        ''' one-argument form.
        ''' </summary>
        Sub RemoveCoupledDeviceBefore(_u As UInt32)

        Sub RemoveCoupledDeviceAfter(_u As UInt32)

        Sub ChangeCoupledDeviceLabelOrientationBefore(_u As UInt32)

        Sub ChangeCoupledDeviceLabelOrientationAfter(_u As UInt32)

        Sub MoveCoupledDeviceLabelBefore(_u As UInt32, _cursor_pos As gPoint)

        Sub MoveCoupledDeviceLabelAfter(_u As UInt32, _cursor_pos As gPoint)

        Sub InstallCoupledDeviceBefore(_device As BaseShape)

        Sub InstallCoupledDeviceBefore(_device As BaseShape, _u As UInt32)

        Sub InstallCoupledDeviceAfter(_device As BaseShape)

        Sub InstallCoupledDeviceAfter(_device As BaseShape, _u As UInt32)

        Sub _place_next_switchboards()

        Sub _remove_layout_manager()

        Function _box_with_final_circuits() As MiviTro.Geometry.Box

        Sub _box_with_final_circuits_left(_box As MiviTro.Geometry.Box)

        Sub _box_with_final_circuits_right(_box As MiviTro.Geometry.Box)

        ''' <summary>
        ''' _inclusive defaults to False here, not True as in most other _from_left/_from_right
        ''' members, and only the left form has _include_downstream, which is True when omitted.
        ''' _pairs is ByRef, so the implementation may replace the caller's list.
        ''' </summary>
        Function _obtain_managed_dbs_from_left(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False, Optional _include_downstream As Boolean = True) As List(Of CircuitOM)

        Function _obtain_managed_dbs_from_right(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False) As List(Of CircuitOM)

        ''' <summary>
        ''' As above, only the left form has the downstream flag.
        ''' </summary>
        Function _obtain_all_dbs_from_left(Optional _include_downstream As Boolean = True) As List(Of CircuitOM)

        Function _obtain_all_dbs_from_right() As List(Of CircuitOM)

        Function _obtain_central_switchboard_right() As SwitchBoardOM

        Function _obtain_central_switchboard_left() As SwitchBoardOM

        ReadOnly Property _is_central() As Boolean

        Sub _make_central_switchboard(_former_central_switchboard As SwitchBoardOM)

        Function _take_arrangement_layout_on_close() As Boolean

        Function _lay_out_arrangement_from_feeding_supply() As Boolean

        Sub _make_not_central_switchboard()

        Sub _install_next_switchboard(_switchboard As SwitchBoardOM)

        ''' <summary>
        ''' _remove_next_switchboard is a Sub with an Optional for_orphan that is False when
        ''' omitted, whereas _remove_previous_switchboard takes nothing and returns Boolean.
        ''' </summary>
        Sub _remove_next_switchboard(Optional for_orphan As Boolean = False)

        Function _remove_previous_switchboard() As Boolean

        Sub _qmake_closed_next()

        Sub _qmake_closed_previous()

        Sub _make_previous_switchboard(_switchboard As SwitchBoardOM)

        Sub _cleave()

        Sub _initialize_previous_array()

        Sub _follow_activations_through_right()

        Sub _follow_activations_through_left()

        Sub _coupler_devices_reversed_a(_reversed As Boolean)

        Sub _coupler_devices_reversed_b(_reversed As Boolean)

        ''' <summary>
        ''' IsImediatedCouplingSection is read-only, while _IsImediatedCouplingSection declared
        ''' below is a separate read/write member; the leading underscore keeps the two names
        ''' distinct even though Visual Basic names are case-insensitive.
        ''' </summary>
        ReadOnly Property IsImediatedCouplingSection() As Boolean

        ''' <summary>
        ''' _coupled, _coupled_previously and _coupled_after are read-only Booleans, as is IsCoupled
        ''' further down.
        ''' </summary>
        ReadOnly Property _coupled() As Boolean

        ReadOnly Property _coupled_previously() As Boolean

        ReadOnly Property _coupled_after() As Boolean

        ReadOnly Property _right_switch_open() As Boolean

        ReadOnly Property _left_switch_open() As Boolean

        Function _coupled_switchboards_supply_from_left_internal() As SwitchBoardOM

        Function _coupled_switchboards_supply_from_right_internal() As SwitchBoardOM

        Function _number_of_modules_from_left(Optional _inclusive As Boolean = True) As UInt32

        Function _number_of_modules_from_right(Optional _inclusive As Boolean = True) As UInt32

        Sub _additional_update_left(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box)

        Sub _additional_update_right(_box As MiviTro.Geometry.Box, _box_for_conductors As MiviTro.Geometry.Box, _box_no_incomer As MiviTro.Geometry.Box)

        Sub _box_from_left(_box As Box, _box_for_conductors As Box, _box_no_incomer As Box)

        Sub _box_from_right(_box As Box, _box_for_conductors As Box, _box_no_incomer As Box)

        ''' <summary>
        ''' _remove_supply and _RemoveSupply are distinct members despite case-insensitive names,
        ''' since only one has an underscore between the words; both take a UInt32.
        ''' </summary>
        Sub _remove_supply(u As UInt32)

        Sub _HandleRestore(Optional _force As Boolean = False)

        Sub _HandlePage(Optional _force As Boolean = False)

        Sub _RemoveSupply(_u As UInt32)

        Sub _inactive_supply_disposal_pre_op(_switchboard As LayoutOM)

        Sub _switchboard_removed_handler(u As UInt32, _switchboard As CircuitOM)

        ''' <summary>
        ''' Both indexes are -1 when omitted, which would throw if converted to the UInt32 indexes
        ''' other members take; _reset_supply_information_for_change_of_shape makes both required.
        ''' </summary>
        Sub _reset_supply_information(_old_supply As CircuitOM, _new_supply As CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1)

        Sub _reset_supply_information_for_change_of_shape(_old_supply As CircuitOM, _new_supply As CircuitOM, _old_index As Integer, _new_index As Integer)

        ''' <summary>
        ''' for_parallel is required here but optional, defaulting to False, in MakeClosedAdjusted;
        ''' both take a UInt32 u and an Optional for_make_orphand that defaults to False.
        ''' </summary>
        Sub MakeClosed(u As UInt32, for_parallel As Boolean, Optional for_make_orphand As Boolean = False)

        Sub _clear_supplies_for_copy()

        Sub CheckFixLayoutManager(Optional force As Boolean = False)

        ReadOnly Property LayoutManager() As LayoutOM

        ReadOnly Property LayoutManagerInternal() As LayoutOM

        ''' <summary>
        ''' from_index and to_index are typed Object, so any value can be passed, and each is
        ''' Nothing when omitted; InstallPowerSupplyAt takes the position as a UInt32 index and
        ''' keeps only from_index.
        ''' </summary>
        Sub InstallPowerSupply(supply As CircuitOM, root_container As RootContainer, Optional from_index As Object = Nothing, Optional to_index As Object = Nothing)

        Sub InstallPowerSupplyAt(supply As CircuitOM, index As UInt32, root_container As RootContainer, Optional from_index As Object = Nothing)

        Sub MakeOpen(_other_board As SwitchBoardOM, following_path As Boolean)

        Sub IncomerIsolatorHandler()

        Sub IncomerEarthHandler()

        Sub IncomerSCHandler()

        Sub IncomerSPDHandler()

        Sub IncomerGEMCReaderHandler()

        ''' <summary>
        ''' Both flags are ByVal with defaults: _update is True and allow_non_active is False.
        ''' </summary>
        Sub _replace_supplies(Optional ByVal _update As Boolean = True, Optional ByVal allow_non_active As Boolean = False)

        Sub _initialize_vdgroup()

        Sub RemoveConductorsForSupply(_supply As CircuitOM)

        ''' <summary>
        ''' FromIndex is a function returning Integer, separate from the LayoutManagerFromIndex
        ''' property.
        ''' </summary>
        Function FromIndex() As Integer

        ''' <summary>
        ''' ActiveSupply can be assigned, whereas ActiveSwitchboard and ActiveSupplyIndex are
        ''' read-only.
        ''' </summary>
        Property ActiveSupply() As LayoutOM

        ReadOnly Property ActiveSwitchboard() As SwitchBoardOM

        ReadOnly Property ActiveSupplyIndex() As Integer

        ''' <summary>
        ''' A parameterized, non-default property, read as board.SuppliesIndexes(u), that takes a
        ''' UInt32 and gives an Integer; SuppliesIndexesArray returns an Object array instead.
        ''' </summary>
        ReadOnly Property SuppliesIndexes(ByVal _u As UInt32) As Integer

        ReadOnly Property SuppliesIndexesArray() As Object()

        Property ChangingSupply() As Boolean

        Sub _copy_switchboard_db_node_post_op(_other_switchboard As SwitchBoardOM)

        Function _has_leveled_supply() As Boolean

        Function _has_leveled_supply_from_left(Optional _inclusive As Boolean = True) As Boolean

        Function _has_leveled_supply_from_right(Optional _inclusive As Boolean = True) As Boolean

        Function _leveled_supplies() As List(Of CircuitOM)

        ''' <summary>
        ''' FormerIndexFromSupply is UInt32, unlike the Integer ActiveSupplyIndex.
        ''' </summary>
        ReadOnly Property FormerIndexFromSupply() As UInt32

        Function GetIsClosedSwitch(ByVal index As UInt32) As Boolean

        Sub _condition_for_sections()

#Region " Shape 3"

        ''' <summary>
        ''' list and reached_left are both ByRef, so the implementation can fill or replace the
        ''' caller's list and report a flag back; both trailing options are False when omitted.
        ''' </summary>
        Sub _optain_all_coupled_switchboards(ByRef list As List(Of SwitchBoardOM), ByRef reached_left As Boolean, Optional stop_at_open_coupler As Boolean = False, Optional allow_first_opened As Boolean = False)

        Sub ClearAutoSpareNodes()

        Sub SetSpareAutonodes()

        Property AutoSpareNode() As TreeNode

        Function getAutoSpareNodeFromAll() As TreeNode

        ''' <summary>
        ''' The result is a List of ArrayList, whose inner entries are untyped Object values.
        ''' </summary>
        Function getConnectedSuppliesColors() As List(Of ArrayList)

        Function CheckIfCanBeClosed() As Boolean

        Function UpdateSupplyFromTreeNode(db As DistributionBoard)

        Function getClosedDBs() As List(Of DistributionBoard)

        Function getClosedDBsFromSameOrigin() As List(Of DistributionBoard)
        Function getAllSwitchboardsFromCouplersForParallelSelection() As List(Of DistributionBoard)

        ''' <summary>
        ''' _tot_pfc is Optional and ByRef. When it is omitted, Visual Basic passes a temporary
        ''' holding -1, so any value written to it is lost; a caller needs to pass its own Integer
        ''' variable to read it back.
        ''' </summary>
        Function getEffectiveCouplerTreeNodeForLoadCalcs(Optional ByRef _tot_pfc As Integer = -1) As DistributionBoard

        Function HasParallelActiveSource(active_source As supply) As Boolean

        Sub CopySupplySideDevices(_to_swb As SwitchBoardOM)
        ''' <summary>
        ''' _active_switchboard is a Boolean property distinct from ActiveSwitchboard, which returns
        ''' SwitchBoardOM.
        ''' </summary>
        Property _active_switchboard As Boolean
        ''' <summary>
        ''' In these label and device members the first index is Integer and lindex is UInt32.
        ''' </summary>
        Sub _ChangeDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32)
        Sub _ChangeExternalDeviceLabelOrientationAt(ByVal index As Integer, ByVal lindex As UInt32)
        Function _downstream_for_layout_management(ByVal _circuit As Global.PelmeRa.Primitives.CircuitOM) As Boolean
        Function _has_leveled_supply_internal() As Boolean
        Property _IsImediatedCouplingSection As Boolean
        Sub _MoveDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint)
        Sub _MoveExternalDeviceLabelAt(ByVal index As Integer, ByVal lindex As UInt32, ByVal _cursor_pos As gPoint)
        Sub _place_next_switchboard()
        Sub _post_make_closed_other_op()
        Sub _post_make_closed_other_op_couling_boards()
        Function _show_tie_feeding_device(node As ElectricalOMCommon.element, _cpd As Boolean) As Boolean
        ''' <summary>
        ''' The index is UInteger, the same type as UInt32.
        ''' </summary>
        Sub _supply_container_resized_handler(ByVal u As UInteger, ByVal _container As Groups.BasicContainer(Of CircuitOM))
        Function CouplerContainsSwitchBoard(ByVal check As SwitchBoardOM) As Boolean
        Function getParallelDBsToCalc(parallelsources As List(Of ElectricalOMCommon.supply)) As Dictionary(Of db, ElectricalOMCommon.supply)
        Sub InstallCPD(ByVal device As VDFTypes.Device, ByVal index As Integer)
        Sub InstallDeviceAt(ByVal device As VDFTypes.Device, ByVal index As Integer, ByVal lindex As UInt32)
        Sub InstallExternalDevice(ByVal device As VDFTypes.Device, ByVal index As Integer)
        Sub InstallExternalDeviceAt(ByVal device As VDFTypes.Device, ByVal index As Integer, ByVal lindex As UInt32)
        ''' <summary>
        ''' The only install member here that returns a value, a SingleSource; type is an Integer,
        ''' and the three flags default to False, False and True.
        ''' </summary>
        Function InstallPowerSupplyLast(root_container As RootContainer, type As Integer, Optional _special_treatment As Boolean = False, Optional dc As Boolean = False, Optional _undo_active As Boolean = True) As SingleSource
        Sub InstallRCD(ByVal device As VDFTypes.Device, ByVal index As Integer)
        ''' <summary>
        ''' Typed Object, so callers cast before use.
        ''' </summary>
        ReadOnly Property InternalThis As Object
        ReadOnly Property IsCoupled As Boolean
        Sub MakeClosedAdjusted(ByVal u As UInt32, Optional ByVal for_parallel As Boolean = False, Optional ByVal for_make_orphand As Boolean = False)
        Sub MakeCloseOpenSwitchForParallelSwitches()
        Sub MakeCloseOpenSwitchForParrallelCouplingSections(parallelList As List(Of ElectricalOMCommon.supply))
        Sub RemoveDeviceAt(ByVal index As Integer, ByVal lindex As UInt32)
        Sub RemoveExternalDeviceAt(ByVal index As Integer, ByVal lindex As UInt32)
        ''' <summary>
        ''' Supplies and Switchboards are both read-only containers of CircuitOM, so items taken
        ''' from Switchboards need a cast to reach SwitchBoardOM members.
        ''' </summary>
        ReadOnly Property Supplies As Groups.BasicContainer(Of CircuitOM)
        ReadOnly Property Switchboards As Groups.BasicContainer(Of CircuitOM)

#End Region

    End Interface

End Namespace
