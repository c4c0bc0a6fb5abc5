' Central contract for a circuit on the schematic, extending BaseOM. It carries the circuit's
' conductors, device lists, layout group, tree node and document, and it raises the DrawConductor,
' NeedLayout and Removed events. It also declares members for layout, reorientation, labels,
' copying, undo actions, serialization of its vdgroup, and moving up and down the circuit tree
' through Parent, Supply, List, _upstream and _downstream. Several switches come as a call that
' returns a Guid, paired with a call that takes a Guid to turn the switch back.
Imports MiviTro.Geometry
Imports MiviTro.Professional

Namespace Primitives
Public Interface CircuitOM
    Inherits BaseOM

    ''' <summary>
    ''' DrawConductor and Removed pass the circuit concerned; NeedLayout passes nothing, so its
    ''' handler must already know which circuit it listens to.
    ''' </summary>
    Event DrawConductor(ByVal who As CircuitOM)
    Event NeedLayout()
    Event Removed(ByVal who As CircuitOM)


    Property Group As LayoutOM
    Property RetainOrientation As Boolean
    Property NoLayoutDependents As Boolean
    ''' <summary>
    ''' An array of linked lists of shapes, not a single list; ExternalDevices below is one list.
    ''' </summary>
    Property Devices As LinkedList(Of VDFTypes.BaseShape)()
    Property ExternalDevices As LinkedList(Of VDFTypes.BaseShape)
    ''' <summary>
    ''' A read-only array; Conductor(index) further down gives read-write access per index.
    ''' </summary>
    ReadOnly Property ConductorArray As ConductorOM()

    'methods
    Sub _add_figures_to_group(ByVal _group As vdPrimaries.vdGroup)

    Function _check() As Boolean
    ''' <summary>
    ''' This and _put_devices_into_orientation have no As clause, so both return Object.
    ''' </summary>
    Function _has_any_device_out_of_orientation()
    Function _put_devices_into_orientation()

    Sub _notify_vdgroups()
    Sub _do_preparations()
    Sub HandleClickFromConductor(ByVal _click As Click, ByVal _grip_selection As GripSelection, ByVal _object As ConductorOM)
    Sub ChangeContactDeviceLabelOrientationAt(ByVal _u As UInt32)
    Sub MoveContactDeviceLabelAt(ByVal _u As UInt32, ByVal _cursor_pos As gPoint)

    Sub ForceInternalLayer(ByVal _layer As vdPrimaries.vdLayer)
    Sub _prepare_for_presentation_mode()
    Sub _update_shape_to_vdgroup()
    Sub _add_to_layers_dictionary(ByVal _root_container As RootContainer, ByVal _layer As vdPrimaries.vdLayer)
    Function _remove_db_labels() As Boolean
    Sub _recreate_db_labels()
    Sub _post_reorientation(ByVal M As Matrix)
    Sub _force_undo_history()
    Sub _replace_graphic(ByVal _graphic As VDFTypes.BaseShape)
    Sub _connect_treenode_handlers()
    Sub _disconnect_treenode_handlers()

    Sub SymbolUpdate()

    '==========================================
    'these are related with clipboard operations
    'the presence of these procedures here, means basically that Circuit class can copy itself
    Sub PrepareForCopy()
    ''' <summary>True for a circuit made as a copy (pasted, or copied with its board).</summary>
    Property Copy As Boolean
    ''' <summary>
    ''' Pairs with EnablePrepareForCopy, which takes the kind of Guid this returns, in the same way
    ''' that ForceLayout pairs with DisableForceLayout.
    ''' </summary>
    Function DisablePrepareForCopy() As Guid
    Sub EnablePrepareForCopy(ByVal _guid As Guid)
    Sub ReapplyReceiver()
    '==========================================

    'reorientation functions
    Sub _reorientation(ByVal M As Matrix, ByRef collection As System.Collections.Generic.List(Of MiviTro.Professional.vdPrimaries.vdFigure))
    ''' <summary>
    ''' Returns nothing; its only input and output is the vdGroup passed in.
    ''' </summary>
    Sub _get_conductor_figures(ByVal collection As MiviTro.Professional.vdPrimaries.vdGroup)
    ''' <summary>
    ''' Has the same result type as _obtain_clone_with_treenode, which instead takes the circuit to
    ''' clone as a parameter.
    ''' </summary>
    Function clone_with_treenode() As CircuitOM

    ''' <summary>
    ''' Write-only, so it can only be assigned; _cond defaults to False, as on Origin.
    ''' </summary>
    WriteOnly Property Displacement(Optional ByVal _cond As Boolean = False) As Object

    'display operations functions
    Sub AddFigureToGroup(ByVal group As LayoutOM)
    Sub RemoveFigureToGroup(ByVal group As LayoutOM)
    Sub RaiseDrawConductor()
    Sub RaiseDrawConductorForMovement()

    'conductor operations
    Sub RemoveConductors()
    Sub DeleteConductors()
    ''' <summary>
    ''' The index is UInt32, so it cannot be negative.
    ''' </summary>
    Sub DeleteConductor(ByVal index As UInt32)
    Sub RaiseNeedLayout()

    Sub InstallContactDevice(ByVal device As VDFTypes.Device)
    ''' <summary>
    ''' lindex is UInt32 here, while DeviceManager's own install_*_at members take UInt16 indexes.
    ''' </summary>
    Sub InstallContactDeviceAt(ByVal device As VDFTypes.Device, ByVal lindex As UInt32)
    Sub RemoveContactDeviceAt(ByVal lindex As UInt32)


    'Changes labels (attributes) upon devices and subsequent refresh

    Sub _conductor_label(ByVal label As String)
    Sub _general_label(ByVal label As String)

    'these functions are affected by the presence of CPD/ISC on the circuit
    Sub GeneralDescription(Optional ByVal CalcUpdate As Boolean = False)
    Function CableSymbolizationString() As String

    Sub CableSymbolization(Optional ByVal redraw As Boolean = True, Optional for_refresh As Boolean = False)

    Sub IncomerDevice()
    Function Incomer() As VDFTypes.Conductor
    ''' <summary>
    ''' Both parameters are optional: source defaults to Nothing and index to 0. index is ByRef, so
    ''' a value the callee writes reaches the caller only when a variable is passed; when the
    ''' argument is omitted, the write goes to a temporary.
    ''' </summary>
    Function Terminal(Optional ByVal source As LayoutOM = Nothing, Optional ByRef index As UInt32 = 0UI) As gPoint
    ''' <summary>
    ''' Same parameters as Terminal, with the same ByRef rule for index.
    ''' </summary>
    Function Reterminal(Optional ByVal source As LayoutOM = Nothing, Optional ByRef index As UInt32 = 0UI) As gPoint
    Function _terminal_orientation() As Type
    ''' <summary>
    ''' R must be a Layouts.Algo.Relative with a parameterless constructor, so an implementation can
    ''' create one with New R.
    ''' </summary>
    Function OffsetByRelative(Of R As {Layouts.Algo.Relative, New})() As gPoint
    ''' <summary>
    ''' Adds a second type parameter D, a Layouts.Algo.Cumulative that also needs a parameterless
    ''' constructor.
    ''' </summary>
    Function _off_r(Of R As {Layouts.Algo.Relative, New}, D As {Layouts.Algo.Cumulative, New})() As gPoint
    ''' <summary>
    ''' Takes the group's box and the source's box and returns a gPoint; unlike _off_r, it is not
    ''' generic.
    ''' </summary>
    Function _off_d(ByVal groupbox As Box, ByVal sourcebox As Box) As gPoint

    ''' <summary>
    ''' Both handlers receive the previous Phase; the current one is available from the Phase
    ''' property.
    ''' </summary>
    Sub ChangeOfKindHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
    Sub ChangeOfPhaseHandler(ByVal _old_phase As ElectricalOMCommon.Elements.Phase)
    Sub ChangeOfPhaseForSwitchboard()

    Sub LayoutDependentReceiver(ByVal _r As Layouts.Algo.Relative)
    Sub LayoutDependentFigure(ByVal _r As Layouts.Algo.Relative)
    ''' <summary>
    ''' Overloads LayoutDependentFigure(Relative): this form takes a Matrix and a feeder side, which
    ''' defaults to FeederSide.One.
    ''' </summary>
    Sub LayoutDependentFigure(ByVal _matrix As Matrix, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
    Sub LayoutDependentContacts(ByVal _r As Layouts.Algo.Relative)

    Sub _add_conductor_replace_undo_action(ByVal _conductor As ConductorOM)
    Sub _add_conductor_ecs_undo_action(ByVal _conductor As ConductorOM)
    Sub _add_conductor_layer_undo_action(ByVal _conductor As ConductorOM)

    ''' <summary>
    ''' skip_feeder and only_symbol default to False, so SetColor(c) passes False for both.
    ''' </summary>
    Sub SetColor(ByVal color As System.Drawing.Color, Optional ByVal skip_feeder As Boolean = False, Optional ByVal only_symbol As Boolean = False)
    ''' <summary>
    ''' Six required Booleans, one for each kind of refresh named in them.
    ''' </summary>
    Sub RaiseRefreshAllDevicesCable(ByVal doCable As Boolean, ByVal doCPD As Boolean, ByVal doRCD As Boolean, ByVal doIncomerSC As Boolean, ByVal doIncomerEarth As Boolean, ByVal doIncomerIsolator As Boolean)
    Sub MakeAutoModeSilent()
    Sub _add_group_all_below()
    Sub _db_cable_change(_db As CircuitOM)
    Sub _deserialize_vdgroup(info As Runtime.Serialization.SerializationInfo)
    Function _downstream(_circuit As CircuitOM) As Boolean
    Sub _DrawGrips()
    Property _forced_display As Boolean
    Sub _handle_vdgroup_deserialized()
    Property _hidden_for_normal_mode As Boolean
    Function _obtain_clone_with_treenode(circuit As CircuitOM) As CircuitOM
    Sub _on_vdgroup_deserialized_callback(_list As Groups.ExtendedList)
    Sub _page_post_op()
    Sub _preconnection()
    Function _reference_altitude_level() As Integer
    ''' <summary>
    ''' dispose defaults to True, so _Remove(x) disposes unless False is passed.
    ''' </summary>
    Sub _Remove(ByVal where As CircuitOM, Optional ByVal dispose As Boolean = True)
    Sub _remove_group_all_below()
    Sub _ROrder()
    Sub _serialize_vdgroup(info As Runtime.Serialization.SerializationInfo)
    ''' <summary>
    ''' Maps an index to a FeederSide, the side type whose DeviceManager parameters default to One.
    ''' </summary>
    Function _side(ByVal _index As UInteger) As VDFTypes.FeederSide
    Sub _untethered_entities(ByRef _vdEntities As List(Of MiviTro.Professional.vdPrimaries.vdFigure))
    ''' <summary>
    ''' Takes the circuit and a dictionary that maps LowerLeveledFeeder to LowerLeveledFeeder.
    ''' </summary>
    Sub _update_leveled_shapes_to_vdgroup(ByVal _circuit As CircuitOM, ByVal _levels As Dictionary(Of VDFTypes.LowerLeveledFeeder, VDFTypes.LowerLeveledFeeder))
    Function _upstream(_circuit As CircuitOM) As Boolean
    Sub _virtual_connect_handlers()
    Sub _virtual_disconnect_handlers()
    Sub AddFigures()
    ''' <summary>
    ''' A write-only position setter, separate from the read-write Origin below.
    ''' </summary>
    WriteOnly Property c_Origin As gPoint
    ''' <summary>
    ''' Read-write access to a conductor by index, unlike the read-only default Indexer.
    ''' </summary>
    Property Conductor(index As UInteger) As ConductorOM
    Property given_node_for_create_switchboard_for_supply As ElectricalOMCommon.Tree.TreeNode
    Property Swapped As Boolean
    Property RequiresDevicesInstallation As Boolean
    Property Collapsed As Boolean
    Property UndergoingReplacement As Boolean
    Property Disposed As Boolean
    ''' <summary>The circuit's conductor at index, so that circuit(index) reads it.</summary>
    Overloads Default ReadOnly Property Indexer(index As UInteger) As ConductorOM
    ReadOnly Property ConductorExtent As Double
    ''' <summary>
    ''' Has the same name and type as ComparableBaseOM.coord and is declared again here;
    ''' coord_no_order has the same type.
    ''' </summary>
    Property coord As Elements.IntRef()
    Property coord_no_order As Elements.IntRef()
    ReadOnly Property Coupled As Boolean
    Property Deleted As Boolean
    ''' <summary>
    ''' Pairs with ForceLayout, which returns a Guid where this takes one; LayoutForced beside them
    ''' is read-only.
    ''' </summary>
    Sub DisableForceLayout(_guid As Guid)
    Property Document As MiviTro.Professional.vdObjects.vdDocument
    Property ForcedIncomerOrientation As Boolean
    Function ForceLayout() As Guid
    Property IsManualMode As Boolean
    ReadOnly Property LayoutForced As Boolean
    ReadOnly Property List As Groups.BasicContainer(Of CircuitOM)
    ReadOnly Property ListAllSwitchboards As Groups.BasicContainer(Of CircuitOM)
    ReadOnly Property ListSwitchboards As Groups.BasicContainer(Of CircuitOM)
    Property NeedsNewVDGroup As Boolean
    Property NeedsRedocumentFigures As Boolean
    ''' <summary>
    ''' _cond defaults to False, as on Displacement.
    ''' </summary>
    Property Origin(Optional ByVal _cond As Boolean = False) As gPoint
    ReadOnly Property Parent As CircuitOM
    Property Phase As ElectricalOMCommon.Elements.Phase
    ''' <summary>
    ''' The same declaration as BaseOM.QuickDisplacement: write-only and typed Object.
    ''' </summary>
    WriteOnly Property QuickDisplacement As Object
    Property Rearrangement As Boolean
    Property Source As Object
    ReadOnly Property Supply As CircuitOM
    ReadOnly Property Tag As CircuitOM
    Property TGroup As List(Of CircuitOM)
    ''' <summary>
    ''' Returns two values through ByRef parameters, an Integer and a Boolean.
    ''' </summary>
    Sub _number_and_phase(ByRef _num As Integer, ByRef _single_ph As Boolean)
    Property TreeNode As ElectricalOMCommon.Tree.TreeNode
    Property BoundingBoxForConductors As MiviTro.Geometry.Box
    ''' <summary>
    ''' An Integer, as on ConductorOM.VisibilityStatus.
    ''' </summary>
    Property VisibilityStatus As Integer
    Property _hidden_for_presentation_mode As Boolean
    Property NoLayoutDependentsForce As Boolean
    Property NoRegrow As Boolean
End Interface
End Namespace
