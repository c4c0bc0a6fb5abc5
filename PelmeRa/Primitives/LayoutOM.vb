' Declares four interfaces for the Primitives namespace. LayoutOM extends ExposedLayoutOM and
' GroupOM with events, nested delegate types and a large set of members that take circuits, way
' indexes, feeder sides and geometry values. SingleSourceOM extends CircuitOM and GroupOM. Manager
' extends UIEvents with one event, and StandardExtensionBoardOM has one method. Because these are
' interfaces, the file fixes only signatures: which arguments are ByRef outputs, which are
' optional and with what defaults, and which members are overloaded by index, side or geometry.
Imports Common.Operations.VectorOperations
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports PelmeRa.Primitives
Imports PelmeRa.Interfaces
Imports PelmeRa.VDFTypes
Imports MiviTro.Actions
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.vdCollections
Imports PelmeRa.Layouts


Namespace Primitives

  ''' <summary>
  ''' Any implementer must provide every member below as well as all members inherited from
  ''' ExposedLayoutOM and GroupOM.
  ''' </summary>
  Public Interface LayoutOM
		Inherits ExposedLayoutOM, GroupOM

		''' <summary>
		''' This event and RelayoutEventAfter carry no arguments, so a handler receives no data and
		''' must read whatever it needs from the layout itself.
		''' </summary>
		Event RelayoutEventBefore()
		Event RelayoutEventAfter()

		''' <summary>
		''' The delegate is nested in the interface and returns Object, so code holding one must
		''' convert the result before using it.
		''' </summary>
		Delegate Function _pLayoutDependents(where As LayoutOM, idx As UInteger) As Object
		''' <summary>
		''' The first argument is ByRef, so a method called through this delegate can replace the
		''' caller's LayoutOM reference, not only change the object it points to.
		''' </summary>
		Delegate Function _pReorientate(ByRef where As LayoutOM,
								modification_kind As LayoutModificationKind,
								gps As gPoints) As Object


		''' <summary>
		''' PageInternal and _PageExistingLayerInternal have related signatures; the Internal form
		''' adds a way index between the circuit and the layer.
		''' </summary>
		Sub PageExistingLayer(circuit As CircuitOM, layer As vdLayer)

		''' <summary>
		''' This handler and ChangeOfPhaseHandler have the same shape. Even the kind handler
		''' receives the previous Phase, not a previous kind value.
		''' </summary>
		Sub ChangeOfKindHandler(circuit As CircuitOM, _old_phase As Phase)
		Sub ChangeOfPhaseHandler(circuit As CircuitOM, _old_phase As Phase)

		''' <summary>
		''' _Collapse, Collapse and _CollapseNoLayout all take the same UInteger index. Collapsed,
		''' at the end of the interface, reads the state with a signed Integer instead.
		''' </summary>
		Overloads Sub _Collapse(idx As UInteger)

		'-----------------------------------------------------------------------------------------------------------------
		Sub _apply_board_shape_from(_other As LayoutOM)

		'-----------------------------------------------------------------------------------------------------------------
		Sub _notify_other_pages()

		''' <summary>
		''' The hide and show pair take a signed Integer, unlike most index members here, which take
		''' UInteger.
		''' </summary>
		Sub _hide_conductor_on_separate_page(_index As Integer)



		Sub _show_conductor_on_separate_page(_index As Integer)

		'-----------------------------------------------------------------------------------------------------------------
		Sub DrawConductorForMovement(_circuit As CircuitOM)

		'-----------------------------------------------------------------------------------------------------------------
		Sub _add_all_indexes_for_reset()

		''' <summary>
		''' The UInt32 parameter means a negative count cannot reach the implementation; the Boolean
		''' result gives the answer.
		''' </summary>
		Function _acceptable_number_of_levels(_number_of_levels As UInt32) As Boolean

		Sub _handle_change_of_index_post_op()

		''' <summary>
		''' Both flags default to False, so passing only the circuit requests neither mirroring nor
		''' a forced incomer reorientation.
		''' </summary>
		Sub _make_orientation_same(_circuit As CircuitOM, Optional _mirror As Boolean = False, Optional _force_incomer_reorientation As Boolean = False)

		Sub _handle_special_device_one()
		Sub _handle_special_device_two()

		Sub _handle_special_device_three()

		Sub _handle_special_device_four()

		'-----------------------------------------------------------------------------------------------------------------
		Function _has_conductor() As Boolean
		Sub HideConductor()

		Sub ShowConductor(treenode As ElectricalOMCommon.Tree.TreeNode)

		Sub _check_reset(u As UInteger)

		''' <summary>
		''' No As clause is given, and this file does not set Option Strict On, so the declared
		''' return type is Object and callers must convert it to use it as a flag.
		''' </summary>
		Function _has_empty_ways_visible()
		Sub InitializeDevices(u As UInteger, obj As CircuitOM)

		Sub _default_padding()

		Sub _way_visibility_handler()

		''' <summary>
		''' CompactedMode and ForceHideWays are read-write, so an implementer must support both get
		''' and set.
		''' </summary>
		Property CompactedMode As Boolean
		Property ForceHideWays As Boolean

		Function _has_hidden_final_circuit() As Boolean
		Function _has_shown_final_circuit() As Boolean

		Function _condition_for_management(_circuit As LayoutOM) As Boolean

		''' <summary>
		''' This and both Orientation properties return types from PelmeRa.Layouts.Algo.
		''' </summary>
		ReadOnly Property Cumulative As PelmeRa.Layouts.Algo.Cumulative

		ReadOnly Property Orientation As PelmeRa.Layouts.Algo.Relative
		''' <summary>
		''' VB allows this overload because it differs from the parameterless Orientation only by
		''' its index parameter.
		''' </summary>
		ReadOnly Property Orientation(index As UInteger) As PelmeRa.Layouts.Algo.Relative

		Sub _resize_graphic(u As UInteger)
		Sub _resize_graphic_extended()


		Sub _apply_phase(_circuit As CircuitOM, node As ElectricalOMCommon.Tree.TreeNode)

		''' <summary>
		''' The result depends on both the feeder side and the ManualMode flag passed in, so callers
		''' must choose the mode explicitly.
		''' </summary>
		Function _layout_box(side As VDFTypes.FeederSide, ManualMode As Boolean) As Box

		Sub _padding_adjustment_handler()

		Sub PageInternal(index As UInteger)

		''' <summary>
		''' This, _free_way_at and _shift_keeping_phases share the pattern of an _apply flag, a
		''' ByRef _reason string and a Boolean result, so an implementation can write an explanation
		''' into the caller's variable.
		''' </summary>
		Function _move_keeping_phases(_drop_node As element,
								  _target_node As element,
								  _above As Boolean,
								  _apply As Boolean,
								  ByRef _reason As String) As Boolean

		Function _free_way_at(_node As element,
						  _apply As Boolean,
						  ByRef _reason As String) As Boolean

		Function _shift_keeping_phases(
						  _node As element,
						  _up As Boolean,
						  _apply As Boolean,
						  ByRef _reason As String) As Boolean


		Sub _draw_conductors_manual_mode()

		''' <summary>
		''' _reset_ways defaults to True, so a caller that passes only _regrow gets the reset.
		''' </summary>
		Sub _post_shift_op_layout(_regrow As Boolean, Optional _reset_ways As Boolean = True)

		Function _shift_up(_node As element) As Boolean
		Function _shift_down(_node As element) As Boolean

		Function _add_jb_between(_node As element) As Boolean

		''' <summary>
		''' _feeder is typed Object, so any value compiles here. The optional flag defaults to
		''' False.
		''' </summary>
		Sub _shift_devices(_start_index As Integer, _stop_index As Integer, _step As Integer, _feeder As Object, Optional _adjustment_for_three_ph_upward_shift As Boolean = False)
		Function _determine_sign() As Integer

		Function _determine_if_reversed() As Boolean

		Sub _incomer_devices_post_op()
		Function _allow_change_to_way(_node As element) As Boolean

		Function _should_appear_in_presentation_mode() As Boolean
		ReadOnly Property PresentationMode As Boolean

		''' <summary>
		''' Each Page overload has a matching Restore overload, with and without an explicit index.
		''' force_layer defaults to Nothing.
		''' </summary>
		Overloads Sub Page(circuit As CircuitOM, Optional ByVal force_layer As vdLayer = Nothing)
		Overloads Sub Restore(circuit As CircuitOM)

		Overloads Sub Page(circuit As CircuitOM, idx As UInteger, Optional ByVal force_layer As vdLayer = Nothing)
		Overloads Sub Restore(circuit As CircuitOM, idx As UInteger)

		Overloads Sub Collapse(idx As UInteger)
		Overloads Sub Expand(idx As UInteger)

		Overloads Sub AfterModification()

		''' <summary>
		''' The height is passed as a Double alongside the circuit.
		''' </summary>
		Sub _update_spare_label(_circuit As CircuitOM, height As Double)

		Sub _restore_all()

		Sub _return_to_normal_mode()

		Sub _put_into_presentation_mode()

		Sub _remove_conductor_padding(_circuit As CircuitOM, _from_index As UInt32)
		Sub _remove_conductor_paddings(_supply As CircuitOM)

		''' <summary>
		''' This overload takes one old and new index pair. The overload further down takes a
		''' Func(Of UInteger, UInteger) that maps each index instead.
		''' </summary>
		Overloads Sub _handle_change_of_index(_supply As LayoutOM, _old_index As UInt32, _new_index As UInt32)
		'---------------------------------------------------------
		Sub _make_no_downstream_db_manual_mode(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
		'---------------------------------------------------------
		Sub _make_downstream_db_manual_mode(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

		''' <summary>
		''' _pairs is ByRef in both overloads, so an implementation may hand back a different list
		''' object, not only add Triplet entries. This overload takes the containers and offset
		''' explicitly.
		''' </summary>
		Function _obtain_managed_dbs(_atoms As Groups.BasicContainer(Of CircuitOM), _switchboards As Groups.BasicContainer(Of CircuitOM), ByRef _pairs As List(Of PelmeRa.Layouts.Algo.Triplet), _inclusive As Boolean, _offset As UInteger) As IEnumerable(Of CircuitOM)
		''' <summary>
		''' _side defaults to FeederSide.One and _inclusive defaults to False.
		''' </summary>
		Function _obtain_managed_dbs(ByRef _pairs As List(Of PelmeRa.Layouts.Algo.Triplet),
								 Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One,
								 Optional _inclusive As Boolean = False) As IEnumerable(Of CircuitOM)

		''' <summary>
		''' The parameter has no type, so it is Object under this file's options, and any value is
		''' accepted at compile time.
		''' </summary>
		Sub _mirror_padding(_other_layout)

		Overloads Sub _handle_change_of_index(_supply As LayoutOM, _f As Func(Of UInteger, UInteger))

		''' <summary>
		''' RetainOrientation defaults to False.
		''' </summary>
		Overloads Sub ReorientateDependents(Optional RetainOrientation As Boolean = False)
		Overloads Sub ReorientateDependentsPreserveUntether()
		Sub _ReorientateDependent(who As CircuitOM, index As UInteger)

		Function _obtain_all_dbs_for_supply_side_padding(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As List(Of CircuitOM)

		Function _retrieve_number_of_modules(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInt32

		''' <summary>
		''' Both indexes default to -1 when they are omitted.
		''' </summary>
		Sub _replace_conductor_padding(_old_circuit As CircuitOM, _new_circuit As CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1)

		Property _acting_extension As Boolean

		Property FinalCircuitStandardBreadth As Double
		Property StraightLayout As Boolean

		''' <summary>
		''' The Guid returned here is the only value of that type that this interface accepts back,
		''' as the argument of EnableCircuitAddRemoveHandler.
		''' </summary>
		Function DisableCircuitAddRemoveHandler() As Guid
		Sub EnableCircuitAddRemoveHandler(_guid As Guid)

		''' <summary>
		''' _do_overlapping defaults to True.
		''' </summary>
		Overloads Sub _after_modification(Optional _do_overlapping As Boolean = True)

		''' <summary>
		''' The four adjustment members come as public and underscore-prefixed pairs. Each defaults
		''' its side to FeederSide.One.
		''' </summary>
		Overloads Sub _HandleAdjustment(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
		Overloads Sub HandleAdjustment(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
		Overloads Sub HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
		Overloads Sub _HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

		Sub _add_conductors_below_internal(_box As Box)

		Sub _add_conductors_below(_box As Box)

		''' <summary>
		''' The result is a Wintellect PowerCollections dictionary that maps PaddingKey to gPoint.
		''' _copy_conductor_padding_restricted returns a single gPoint instead.
		''' </summary>
		Function _copy_conductor_padding_dictionary() As Wintellect.PowerCollections.DictionaryImplementation(Of PaddingKey, gPoint)

		Function _copy_conductor_padding_restricted() As gPoint

		Sub _reset_conductor_padding()

		Sub _reset_conductor_padding_with_reorientation()

		''' <summary>
		''' Along with the source layout, the caller supplies both the old and the new coordinate
		''' Matrix.
		''' </summary>
		Sub _copy_from_conductor_paddings(_circuit As LayoutOM,
								  _old_ecs As Matrix,
								  _new_ecs As Matrix)

		Sub _copy_from_conductor_paddings_restricted(_circuit As LayoutOM)

		Sub _layout_dependents()

		Sub _PageCircuitInternal(_circuit As CircuitOM)
		Sub _RestoreCircuitInternal(_circuit As CircuitOM)

		Sub _clear_empty_modules()
		Sub _reset_connections_from_index(index As UInt32)

		''' <summary>
		''' _display_index and _display_length are ByRef UInt32 outputs, filled from the source
		''' layout and switchboard for the given side.
		''' </summary>
		Sub _switchboards_padding_information(_source As LayoutOM, _switchboard As SwitchBoardOM,
										  ByRef _display_index As UInt32,
										  ByRef _display_length As UInt32,
										  Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

		ReadOnly Property SwitchboardspX() As Double
		ReadOnly Property SwitchboardspY() As Double
		ReadOnly Property ModulespX() As Double
		ReadOnly Property ModulespY() As Double

		ReadOnly Property LowerModulespX() As Double
		ReadOnly Property LowerModulespY() As Double

		Property LastLayoutPadding As Double

		''' <summary>
		''' This is a parameterized read-write property, addressed by both a supply circuit and a
		''' UInt32 index.
		''' </summary>
		Overloads Property ConductorPadding(_supply As CircuitOM, _index As UInt32) As gPoint

		''' <summary>
		''' A read-only property with an optional parameter; omitting side reads FeederSide.One.
		''' </summary>
		ReadOnly Property TotalNumberOfModules(Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger

		''' <summary>
		''' There are three Layout overloads: default side, explicit side, and a pair of
		''' coordinates. QuickLayout takes the same coordinate pair.
		''' </summary>
		Overloads Sub Layout(Optional _final_circuits As Boolean = True)
		Overloads Sub Layout(side As VDFTypes.FeederSide, Optional _final_circuits As Boolean = True)
		Overloads Sub Layout(x As Double, y As Double)

		Overloads Sub LayoutDistributionCircuit(circuit As CircuitOM)

		Overloads Sub QuickLayout(x As Double, y As Double)
		Sub LayoutDependentDevices()

		Sub _CollapseNoLayout(index As UInteger)

		''' <summary>
		''' Without an index this overload is a Function returning a UInteger. With an index it is a
		''' Sub, and AddInternal follows the same pattern.
		''' </summary>
		Function _AddNoLayout(circuit As CircuitOM) As UInteger
		Sub _AddNoLayout(circuit As CircuitOM, index As UInteger)
		Sub _AddCopy(circuit As CircuitOM, index As UInteger)

		''' <summary>
		''' dispose defaults to True in both overloads, as it does for _Remove.
		''' </summary>
		Sub _RemoveNoLayout(circuit As CircuitOM, Optional dispose As Boolean = True)
		Sub _RemoveNoLayout(circuit As CircuitOM, index As UInteger, Optional dispose As Boolean = True)

		Sub _PasteNoLayout(circuit As CircuitOM)
		Sub _PasteNoLayout(circuit As CircuitOM, index As UInteger)

		Sub _CutNoLayout(circuit As CircuitOM)
		Sub _CutNoLayout(circuit As CircuitOM, index As UInteger)

		Overloads Function AddInternal(where As CircuitOM) As UInteger
		Overloads Sub AddInternal(where As CircuitOM, idx As UInteger)

		Overloads Sub _Remove(where As CircuitOM, Optional dispose As Boolean = True)
		Overloads Sub _Remove(where As CircuitOM, idx As UInteger, Optional dispose As Boolean = True)

		Overloads Sub _Paste(where As CircuitOM)
		Overloads Sub _Paste(where As CircuitOM, index As UInt32)

		Overloads Sub CutInternal(where As CircuitOM)
		Overloads Sub CutInternal(where As CircuitOM, idx As UInteger)

		''' <summary>
		''' _final_circuits defaults to True, matching Layout.
		''' </summary>
		Overloads Sub _RunLayout(side As VDFTypes.FeederSide, Optional _final_circuits As Boolean = True)
		Overloads Sub _RunLayout(Optional _final_circuits As Boolean = True)

		Overloads Sub _SendForLayout(where As CircuitOM, index As UInteger)
		Overloads Sub _SendForLayout(where As CircuitOM)

		Overloads Sub _SendForInitialLayout(where As CircuitOM)
		Overloads Sub _SendForInitialLayout(where As CircuitOM, index As UInteger)


		Sub DrawConductor(who As CircuitOM)
		Sub DrawConductorGroups(who As CircuitOM)
		Sub DrawConductorGroupsAutoMode(who As CircuitOM)

		''' <summary>
		''' Remove can target a circuit or an index. remove_devices and dispose both default to
		''' True.
		''' </summary>
		Sub Add(where As CircuitOM)
		Sub Add(where As CircuitOM, index As UInteger)
		Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
		Sub Remove(index As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)

		''' <summary>
		''' Reorientation can be given as a LayoutModificationKind or as a Matrix. All three flags
		''' default to True.
		''' </summary>
		Sub Reorientate(modification_kind As LayoutModificationKind, Optional _upstream As Boolean = True, Optional _layout As Boolean = True, Optional _apply_receiver As Boolean = True)
		Sub Reorientate(_matrix As Matrix, Optional upstream As Boolean = True, Optional _layout As Boolean = True, Optional _apply_receiver As Boolean = True)
		Sub ReorientateFigures(matrix As Matrix, reappply_receiver As Boolean)

		''' <summary>
		''' Returns a System.Type value, not an instance.
		''' </summary>
		ReadOnly Property LayoutOrientation As Type

		''' <summary>
		''' The cpd and rcd handlers take a UInteger index, while the gemcreader handler and its
		''' installer take a signed Integer.
		''' </summary>
		Sub _handle_cpd(node As element, index As UInteger)
		Sub _handle_cpd_from_source(node As element)
		Sub _handle_rcd(node As element, index As UInteger)
		Sub _handle_rcd_from_source(node As element)
		Sub _handle_gemcreader(node As element, index As Integer)
		Sub _handle_gemcreader_from_source(node As element)
		Sub _handle_incomer_device(node As element, circuit As CircuitOM)

		''' <summary>
		''' lindex is an Object and, like _label_properties, defaults to Nothing.
		''' </summary>
		Sub _install_protective_device_cpd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
		Sub _install_protective_device_rcd(node As element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
		Sub _install_protective_device_gemcreader(node As element, index As Integer, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)

		''' <summary>
		''' The first three parameters match Manager.repositioned. The last is a FeederSide where
		''' that event has a UShort id.
		''' </summary>
		Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As VDFTypes.FeederSide)
		''' <summary>
		''' side defaults to FeederSide.One.
		''' </summary>
		Sub _reset_all_connections_from_phase(index As UInteger, phase As Phase, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)

		Function _obtain_all_dbs(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As IEnumerable(Of CircuitOM)

		Function Pivot(side As VDFTypes.FeederSide) As gPoint

		Sub _reset_ways()
		Sub _reset_ways_alt()


		''' <summary>
		''' A read-only property, selected by side, that returns an Action of six arguments: a
		''' circuit sequence, two layouts, two Doubles and a circuit.
		''' </summary>
		ReadOnly Property _func_draw_conductor_groups(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Action(Of IEnumerable(Of CircuitOM), LayoutOM, LayoutOM, Double, Double, CircuitOM)

		ReadOnly Property SourceWithFinalCircuits As Box

		Property PositionX As Double
		Property PositionY As Double
		Property WayWidth As Double


		''' <summary>
		''' Labels are addressed either by a device index and label index, or by a grip selection
		''' array.
		''' </summary>
		Sub MoveDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)
		Sub MoveExternalDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As gPoint)

		Sub MoveDeviceLabelAt(_grip_selection As Object(),
						  _cursor_pos As gPoint)
		Sub MoveExternalDeviceLabelAt(_grip_selection As Object(),
						  _cursor_pos As gPoint)

		''' <summary>
		''' No return type is declared, so both location functions return Object.
		''' </summary>
		Function DeviceLabelLocation(_grip_selection As Object())
		Function ExternalDeviceLabelLocation(_grip_selection As Object())


		Sub _do_the_untether(_circuit As CircuitOM)
		Sub _do_the_tether(_circuit As CircuitOM)
		''' <summary>
		''' _do_post_untether_op defaults to True.
		''' </summary>
		Sub _untether_distribution_circuits(Optional _do_post_untether_op As Boolean = True)
		Sub _tether_distribution_circuits()

		Sub SetBreadth(breadth As Double, heighScale As Boolean)
		Property _disableDisplacmentForReconnectinOrphan As Boolean

		Sub refreshIncomerDevices()
      Function _allowable_activation(_u As UInteger) As Boolean
      Sub _call_downstream_change_of_index_post_op()
      ''' <summary>
      ''' Both move checks report through ByRef integers: the target index, the drop index, the
      ''' future drop index and the step size. spare_index defaults to -1.
      ''' </summary>
      Function _check_move_above(_from_function As Object, _drop_node As ElectricalOMCommon.element, _target_node As ElectricalOMCommon.element, ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, _atoms As Groups.BasicContainer(Of CircuitOM), _managed_switchboards As Groups.BasicContainer(Of CircuitOM), _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional spare_index As Integer = -1) As Boolean
      Function _check_move_below(ByVal _from_function As Object, ByVal _drop_node As ElectricalOMCommon.element, ByVal _target_node As ElectricalOMCommon.element, ByRef _target_node_circuit_index As Integer, ByRef _drop_node_circuit_index As Integer, ByRef _future_drop_node_circuit_index As Integer, ByRef _step_size As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional ByVal spare_index As Integer = -1) As Boolean
      Function _condition_for_clear_way(_kc As CircuitOM) As Boolean
      Function _convert_board_type(node As DistributionBoard) As LayoutOM
      Sub _NodeRemovedAt(idx As Integer)
      Sub _PageExistingLayerInternal(circuit As CircuitOM, index As UInteger, layer As vdLayer)
      ''' <summary>
      ''' _treated_circuit defaults to Nothing.
      ''' </summary>
      Function _pre_shift_check(_f As Object, _start_index As Integer, _stop_index As Integer, _step As Integer, _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional _treated_circuit As CircuitOM = Nothing) As Boolean
      ''' <summary>
      ''' Every parameter is ByRef, so this method can supply the function, feeder and container
      ''' references that the later shift steps take by value.
      ''' </summary>
      Sub _pre_shift_op(ByRef _to_function As Object, ByRef _from_function As Object, ByRef _feeder As Object, ByRef _feeder_clone As Object, ByRef _atoms As Groups.BasicContainer(Of CircuitOM), ByRef _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByRef _all_switchboards As Groups.BasicContainer(Of CircuitOM))
      Sub _replace_all_conductor_paddings(_new_circuit As CircuitOM)
      ''' <summary>
      ''' This shares the start, stop, step and three container parameters with
      ''' _post_shift_op_indexes and _post_shift_op_orientation.
      ''' </summary>
      Sub _shift_circuits(ByVal _start_index As Integer, ByVal _stop_index As Integer, ByVal _step As Integer, ByVal _atoms As Groups.BasicContainer(Of CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of CircuitOM), Optional ByVal _adjustment_for_upward_shift As Boolean = False)
      Property pX As Double
      Property pY As Double
      ''' <summary>
      ''' index is an optional ByRef that defaults to zero. When it is omitted, VB passes a
      ''' temporary, so anything written to it is lost.
      ''' </summary>
      Function Terminal(Optional ByVal _source As LayoutOM = Nothing, Optional ByRef index As UInt32 = CType(Nothing, UInt32)) As gPoint
      Property Untethered As Boolean
      Sub _AddNode(node As ElectricalOMCommon.Tree.TreeNode)
      Sub _draw_conductors_extension_board()
      Sub _layout_final_circuits(ByVal _source_box As Box, ByVal _final_circuits As List(Of CircuitOM))
      Sub _NodeRemoved(node As ElectricalOMCommon.Tree.TreeNode)
      Sub _NodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode)
      Function _number_of_switches_from_sb(_sb As SwitchBoardOM) As UInteger
      Property _Origin As gPoint
      Sub _post_shift_op_indexes(ByVal _start_index As Int32, ByVal _stop_index As Int32, ByVal _step As Int32, ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), Optional ByVal _finish As Boolean = True)
      Sub _post_shift_op_orientation(ByVal _start_index As Int32, ByVal _stop_index As Int32, ByVal _step As Int32, ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _managed_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _all_switchboards As Groups.BasicContainer(Of Primitives.CircuitOM))
      Sub _prepare_to_be_orphaned()
      Sub _reset_conductor_padding_with_reorientation_alt()
      Sub _reset_conductor_padding_with_reorientation_internal(ByVal _supply As Primitives.LayoutOM, ByVal _index As UInt32)
      Function _way_of_circuit_in_switchboard(ByVal circuit As CircuitOM, ByVal phase_type As Integer, Optional db_style As Boolean = False) As Integer
      Property BoundingBoxNoIncomer As Box
      ''' <summary>
      ''' The index here is a signed Integer, while Collapse and Expand take UInteger.
      ''' </summary>
      ReadOnly Property Collapsed(ByVal idx As Integer) As Boolean
      Property CoupledNoSource As Boolean
      Sub ReorientateDependentsInclusive(ByVal _list As System.Collections.Generic.List(Of Primitives.CircuitOM))
      Sub ReorientateDependentsRestricted(ByVal _list As System.Collections.Generic.List(Of Primitives.CircuitOM))
      ''' <summary>
      ''' This is typed Object, so callers must convert it before using it as a switchboard.
      ''' </summary>
      Property switch_board As Object
      Sub SymbolUpdate()
	End Interface

	''' <summary>
	''' Both switch_board, which has no type and so is Object, and _switch_board, typed
	''' SwitchBoardOM, must be implemented.
	''' </summary>
	Public Interface SingleSourceOM
		Inherits CircuitOM, GroupOM


		Property switch_board
		Property receiving_layout As Boolean

		Sub ClearAutoSpareNodes()

		Sub SetSpareAutonodes()


		Sub _force_remove_as_switchboard()

		Function IsHiddenSupply() As Boolean
     Property _switch_board As SwitchBoardOM

	End Interface

	Public Interface Manager
		Inherits UIEvents

		''' <summary>
		''' Handlers receive the arrangement, the feeder, an index and a UShort id.
		''' </summary>
		Event repositioned(who As LinearArrangement, feeder As DeviceManager, idx As Integer, id As UShort)

	End Interface


	Public Interface StandardExtensionBoardOM
		Sub _force_way_visibility_handler()
	End Interface


End Namespace
