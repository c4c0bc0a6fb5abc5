' Declares the contract of a group: a circuit through CircuitOM that also exposes ExposedGroupOM,
' holding circuits, switchboards, panels, bounding boxes and a vdGroup of figures. Much of it
' walks upstream and downstream groups, and several of these walks thread a ByRef visited list
' through the whole traversal. Real way indexes in UInt32 are translated to and from tree-node
' indexes and to a FeederSide. Many switches come in pairs: one member returns a Guid, and the
' caller keeps it to pass back to the matching member.
Imports ElectricalOMCommon
Imports System.ComponentModel
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports ElectricalOMCommon.Elements
Imports PelmeRa.VDFTypes
Imports Power = ElectricalOMCommon.Elements.Elements
Imports ElectricalOMCommon.Tree
Imports MiviTro.Professional.vdObjects
Imports ElectricalOMCommon.Tools
Imports Wintellect.PowerCollections
Imports MiviTro.Professional.vdPrimaries
Imports ElectricalOMCommon.Graphics
Namespace Primitives
Public Interface GroupOM
    Inherits CircuitOM
    Inherits ExposedGroupOM
    ''' <summary>
    ''' Both parameters are ByRef, so the number and the single-phase flag come back through them
    ''' rather than as a return value.
    ''' </summary>
    Sub _number_and_phase(ByRef _num As Integer, ByRef _single_ph As Boolean)
    Sub _preconnection()
    Property _groupbox As Box
    Property _groupbox_no_incomer As Box
    Property _groupbox_for_conductors As Box
    ReadOnly Property IsCoupled As Boolean
    Property NeedsLayerReset As Boolean
    Property UntetheredInternal As Boolean
    ReadOnly Property _disposing As Boolean
    Sub _remove_as_supply_to_downstream_switchboards()
    Function _indexes_available(_three_phase As Boolean) As Groups.WayInformation()
    Sub _show_disconnected_label()
    Sub _hide_disconnected_label()
    Sub _post_add_remove_switchboard_op()
    ''' <summary>
    ''' visited is ByRef, so every step of the walk reads and adds to the caller's single list.
    ''' </summary>
    Sub _connect_downstream_treenode_handlers(ByRef visited As List(Of GroupOM))
    Sub _copy_contact_from(_old_contact As LinkedList(Of BaseShape)())
    ''' <summary>
    ''' The array of LinkedList(Of BaseShape) returned here has the type _copy_contact_from takes,
    ''' so one group's result can be passed straight to another.
    ''' </summary>
    Function _retrieve_contact_devices() As LinkedList(Of BaseShape)()
    Sub _force_undo_active()
    Sub _reorder_downstream_switchboards_supplies()
    Sub _make_visible_respecting_final_circuits()
    Sub _untethered_entities(ByRef _vdEntities As List(Of vdFigure))
    Sub _page_post_op()

    Function _obtain_downstream_sections() As List(Of BusBarTrunkingSectionOM)
    Function _position_information(Optional _include_inactive As Boolean = False) As List(Of Groups.PositionInformation)
    Function _position_information_of_circuit(circuit As CircuitOM, Optional _include_inactive As Boolean = False) As Groups.PositionInformation
    Sub _add_panel(_panel As [Object])
    Sub _remove_panel(_panel As Object)
    Sub _clear_panels()
    Function _downstream(_circuit As CircuitOM) As Boolean
    ''' <summary>
    ''' If visited is omitted it arrives as Nothing, so a caller starting a walk need not build a
    ''' list.
    ''' </summary>
    Sub _add_coords_to_page(Optional ByRef visited As List(Of [Object]) = Nothing)
    Function _occupying_circuit_from_index(_index As UInt32) As CircuitOM 'corrected 28.04.2022, considering the first divided SBB branch
    Function _layer_ok() As Boolean
    Function _has_downstream_layer() As Boolean
    Sub _add_final_circuits_boxes(_b As Box)
    Sub _add_power_factor_correction_boxes(_b As Box)
    ''' <summary>
    ''' The Func maps each old UInteger index to a new one; passing Function(i) i + 1UI, for
    ''' example, turns index 3 into 4.
    ''' </summary>
    Sub _downstream_change_of_index(_f As Func(Of UInteger, UInteger))
    Sub _reset_downstream_group(_old_supply As LayoutOM)
    Function _side(_index As UInt32) As FeederSide
    ''' <summary>
    ''' Real indexes are UInt32, while node indexes are Integer here and UInt32 in the reverse
    ''' translations further down.
    ''' </summary>
    Function _find_real_index_from_node_index_internal(index As Integer, parent As TreeNode) As UInt32
    Function _find_real_index_from_node_index(node As TreeNode, parent As TreeNode) As UInt32 'node here denotes an element of the node
    Sub _free_index(_guid As Guid, _switchboard As SwitchBoardOM)
    ''' <summary>
    ''' The returned Guid, together with the same switchboard, is what _free_index takes.
    ''' </summary>
    Function _prefer_index(_switchboard As SwitchBoardOM, u As UInt32) As Guid
    Function _effective_group() As LayoutOM
    Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
    Sub _transform_boxes(M As Matrix) 'added 06.06.2018
    Sub DisableForceLayout(_guid As Guid)
    ''' <summary>
    ''' ForceLayout returns the Guid that DisableForceLayout takes, the reverse of the
    ''' DisableInitialization then EnableInitialization order.
    ''' </summary>
    Function ForceLayout() As Guid
    Function DisableInitialization() As Guid
    Sub EnableInitialization(_guid As Guid)
    Sub AfterChangeofLayer(_old_layer As vdLayer)
    Function _has_own_switchboard() As Boolean
    Function _will_run_layout() As Boolean
    ''' <summary>
    ''' Takes the Guid from DisableUpdate and also returns a Guid of its own.
    ''' </summary>
    Function EnableUpdate(_lock As Guid) As Guid
    Function DisableUpdate() As Guid
    Sub _refresh()
    Sub _redraw_conductors_for_unmanaged_dbs()
    Sub _add_vdgroup_items_upstream()
    Sub _db_description_change(_db As CircuitOM)
    Sub _db_description_change_internal(_description As String, _eindex As UInt32, _eside As FeederSide)
    Sub _db_cable_change(_db As CircuitOM)
    Sub _db_cable_change_internal(_description As String, _incomer_block As String, _eindex As UInt32, _eside As FeederSide)
    Sub _handle_downstream_switchboard(_old_circuit As CircuitOM)
    Function _has_switchboard_in_range(_bottom As UInt32, _top As UInt32) As Boolean
    Sub _remove_to_supply_sbs(_index As UInt32)
    Sub _add_to_supply_sbs(_index As UInt32, _switchboard As SwitchBoardOM)
    Function _available_index(_index As UInt32, _phase As Phase) As Boolean
    Function _first_available_index(_phase As Phase) As UInt32
    Function _can_perform_phase_change() As Boolean
    Function _has_switchboard() As Boolean

    Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
    ''' <summary>
    ''' A Dictionary keyed and valued by LowerLeveledFeeder; it rejects duplicate keys, so each
    ''' feeder appears at most once as a key.
    ''' </summary>
    Sub _update_leveled_shapes_to_vdgroup(_circuit As CircuitOM, _levels As Dictionary(Of LowerLeveledFeeder, LowerLeveledFeeder))

    Function _single_ph() As Boolean 'compatible when single or three phase
    Function _floating_for_undo() As Boolean 'here check if the group is floating
    Sub _restore_old_state()
    Sub _add_to_containers()
    Sub ForceLayer(layer As vdLayer)
    Sub _recreate_tree_node_collection()
    Sub UpdateBelow()

    Sub SetSource(where As CircuitOM)

    Sub _RAddItem(item As Object, ByRef visited As List(Of Object))
    Sub _add_to_upstream_group(_item As Object, Optional ByRef visited As List(Of Object) = Nothing)
    Sub _LRemoveItem(item As Object, ByRef visited As List(Of Object))
    Sub _remove_to_upstream_group(_item As Object, ByRef visited As List(Of Object))


    Sub AddFigures()
    Sub RemoveFigures()
    Sub RemoveFiguresNoDownstreamSections()
    Sub Collapse(idx As UInt32)
    Sub Expand(idx As UInt32)
    Sub CollapseContainer(idx As UInt32)
    Sub ExpandContainer(idx As UInt32)
    ''' <summary>
    ''' Shadows hides an inherited Resize; a call made through the base interface's type binds to
    ''' that inherited member instead of this one.
    ''' </summary>
    Shadows Sub Resize(u As UInt32)

    Sub Clear()

    ReadOnly Property ElementFromStore(idx As Integer) As CircuitOM
    Sub _ROrder()
    Property Floating As Boolean
    ReadOnly Property Circuits As Groups.BasicContainer(Of CircuitOM)
    Property Orphaned As Boolean
    Property Untethered As Boolean
    Sub MakeFloating()
    Sub MakeNonFloating()

    Sub BoxDisplacement(gp As gPoint)
    Function _find_node_index_from_real_index(idx As UInt32, Optional _circuit As CircuitOM = Nothing) As UInt32
    Function _find_node_index_from_real_index_for_orphan_functions(idx As UInt32, Optional _circuit As CircuitOM = Nothing) As UInt32
    Function _upstream(_circuit As CircuitOM) As Boolean
    Function _downstream_for_layer_transfer(_circuit As CircuitOM, _begun_dispose As Boolean, ByRef visited As List(Of CircuitOM)) As Boolean
    ''' <summary>
    ''' Both return a Wintellect.PowerCollections OrderedSet, a sorted set, so each group appears at
    ''' most once.
    ''' </summary>
    Function _upstream_groups() As OrderedSet(Of GroupOM)
    Function _downstream_groups(Optional _flow As Boolean = False) As OrderedSet(Of GroupOM)
    ''' <summary>
    ''' visited_g is ByRef and typed List(Of CircuitOM), unlike the List(Of Object) used by the add
    ''' and remove walks.
    ''' </summary>
    Function _downstream_groups_not_eligible_for_supply(ByRef visited_g As List(Of CircuitOM)) As OrderedSet(Of GroupOM)
    Sub _reset_ponce()
    Sub _reset_ponce_non_floating()
    Sub NeedsRearrangement()
    Sub RaiseDrawConductorAbove(Optional force As Boolean = False)
    Sub EnableRaiseDrawConductorAbove(_guid As Guid)
    Function DisableRaiseDrawConductorAbove() As Guid
    Sub EnableRaiseDrawConductor(_guid As Guid)
    Function DisableRaiseDrawConductor() As Guid
    ''' <summary>
    ''' As with Resize, these Shadows members hide inherited members of the same name, so the type
    ''' of the reference used decides which one a call reaches.
    ''' </summary>
    Shadows Sub _AddSwitchboard(switchboard As SwitchBoardOM, index As UInt32, Optional _add_to_containers As Boolean = True)
    Shadows Sub _RemoveSwitchboard(index As UInt32, Optional _treat_orderings As Boolean = True)
    Shadows Sub _CollapseSwitchboard(index As UInt32)
    Shadows Sub _ExpandSwitchboard(index As UInt32)
    Sub _add_group_all_below()
    Sub _add_group_coord_below(Optional ByRef visited As List(Of [Object]) = Nothing)
    Sub _add_group_coord_below_to_page(Optional ByRef visited As List(Of [Object]) = Nothing)
    Sub _add_group_below_to_page(Optional ByRef visited As List(Of [Object]) = Nothing)
    Sub _remove_group_all_below()
    Sub _reset_switchboards_indexes(Optional _reset_coords As Boolean = True)
    Sub doc_all(doc As vdDocument)
    Function getPageRef() As String

    Delegate Sub AddFigureEventEventHandler(where As BaseOM)
    Delegate Sub RemoveFigureEventEventHandler(where As BaseOM)

    ''' <summary>
    ''' Each of these delegates takes a target CircuitOM and gPoints and returns Object; the At
    ''' forms add an Integer index and _pReplace adds an offset gPoint.
    ''' </summary>
    Delegate Function _pAddRemove(where As CircuitOM, gps As gPoints) As Object
    Delegate Function _pAddRemoveAt(where As CircuitOM, idx As Integer, gps As gPoints) As Object
    Delegate Function _pCutPaste(where As CircuitOM, gps As gPoints) As Object
    Delegate Function _pCutPasteAt(where As CircuitOM, idx As Integer, gps As gPoints) As Object
    Delegate Function _pReplace(where As CircuitOM, offset As gPoint, gps As gPoints) As Object
    Function _get_custom_way_label_from_node(ByVal node As ElectricalOMCommon.element) As String
    Sub _reset_occupied_ways(ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM))
    ReadOnly Property BegunDispose As Boolean
    Function DisableRaiseNeedLayout() As Guid
    Sub EnableRaiseNeedLayout(_guid As Guid)
    ''' <summary>
    ''' Indexed by FeederSide, so the flag is read and set for each side separately.
    ''' </summary>
    Property NeedsLayout(_side As VDFTypes.FeederSide) As Boolean
    Property NeedsRaiseNeedLayout As Boolean

    Property Copying As Boolean
    Property Small3ph As Boolean
    ' The board front view (033) and the layouts reach a group's panels, modules and figure group through here.
    WriteOnly Property Modules As Object
    Property vdGroup As MiviTro.Professional.vdPrimaries.vdGroup
    ''' <summary>
    ''' Read-only here; the members declared for changing panels are _add_panel, _remove_panel and
    ''' _clear_panels.
    ''' </summary>
    ReadOnly Property _panels As Object()
    Property _panels_information As Groups.PanelsInformation
End Interface
End Namespace
