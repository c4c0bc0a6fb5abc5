' Lays out a source that feeds a group whose items may be extensions, and keeps a separate
' extension record in Internal in step with the item list. Adds, copies, removes and cuts first
' test each item with _condition_for_extension, then mirror the change into Internal through
' _internal_index and _side, and regrow. Structural changes suspend layout, regrow and related
' handlers with Disable calls. Each Disable call returns a Guid token that must be handed back to
' the matching Enable call, after which one layout runs and NeedLayout is raised. _AddNode routes
' tree nodes to installers for extension boards, floating loads, motor starters, transformers,
' junction boxes and UPS units. It saves the shared SkipExtensionForImportSpeed flag before that
' work and restores it afterwards.
Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro

Namespace Layouts
    <Serializable>
    Partial Public Class ExtendedSourceToGroup(Of SourceType As {New, Class, FeederOM}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ExtendableOM
        ''' <summary>
        ''' Copy constructor: the base copy runs first, then _default_copy_constructor copies the
        ''' members of this class from cp.
        ''' </summary>
        Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            Call _default_copy_constructor(cp)
        End Sub
        ''' <summary>
        ''' The ForUndo path returns right after the base copy, so an undo snapshot skips
        ''' _default_copy_constructor and keeps its cable materials. Any other initialization method
        ''' copies the members and then clears all cable materials from Internal.
        ''' </summary>
        Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType), _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then Exit Sub
            Call _default_copy_constructor(cp)
            Internal._remove_all_cables_materials()
        End Sub
        ''' <summary>
        ''' Maps the extension's position in this group to Internal's index space and places it
        ''' again there. It then updates, runs the layout and raises NeedLayout so that containers
        ''' also lay out again.
        ''' </summary>
        Overridable Sub _replace_extension(extension As CircuitOM) Implements Primitives.ExtendableOM._replace_extension
            Dim idx As UInt32 = Me._index_of(extension)
            Me.Internal._place_extension(Me._internal_index(idx))
            Me.Update()
            Me._RunLayout(True)
            Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Chooses the load class from the phase found on the tree node. Only threePh yields a
        ''' three-phase floating load, and every other phase yields a single-phase one. The new
        ''' circuit is joined to the node before the layout bypass treatment is applied.
        ''' </summary>
        Protected Overridable Function _prepare_floading_load(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As CircuitOM
            Dim _result As CircuitOM
            If ElectricalOMCommon.element._find_phase(_node) = ElectricalOMCommon.Elements.Phase.threePh Then
                _result = New _3PhFloadingLoad(extension_kind)
            Else
                _result = New _1PhFloadingLoad(extension_kind)
            End If
            Call BasicLayout(Of SourceType)._join_node_with_circuit(_result, _node)
            Call Me._treat_layout_bypass(_result)
            Return _result
        End Function
        ''' <summary>
        ''' The bypass treatment runs a second time after preparation, and the load is then placed
        ''' at index through the _AddNoLayout override, which may register it as an extension. The
        ''' result is typed Object, so callers such as _add_floading_circuit_node reach its label
        ''' members by late binding.
        ''' </summary>
        Overridable Function InstallFloadingLoad(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim floating_load As CircuitOM = Me._prepare_floading_load(extension_kind, index, _node)
            Call Me._treat_layout_bypass(floating_load)
            Call Me._AddNoLayout(floating_load, index)
            Return floating_load
        End Function
        ''' <summary>
        ''' The caller must already have disabled layout and regrow and must pass those tokens in,
        ''' because this method re-enables both. The extension is recorded in Internal at the
        ''' internal index on the given side before any regrow runs. Regrow only happens when
        ''' _regrow_for_extension_condition allows it, and in compacted mode the connections at that
        ''' slot are then reset from the extension's own phase.
        ''' </summary>
        Protected Overridable Sub _extend_internal(_extension As CircuitOM, index As UInt32, _layout_guid As Guid, _regrow_guid As Guid, Optional side As FeederSide = FeederSide.One)
            Me.Internal._extend(_extension.Internal, Me._internal_index(index), side)
            Me.EnableLayout(_layout_guid)
            Me.EnableRegrow(_regrow_guid)
            If Me._regrow_for_extension_condition() Then
                Me.Regrow()
                If Me.CompactedMode Then
                    Call Me._reset_connections_from_phase(Me._internal_index(index), _extension.Phase, side)
                End If
            End If
        End Sub
        ''' <summary>
        ''' Overridable hook. Here it returns False while Copying, so extensions added during a copy
        ''' are recorded without a regrow.
        ''' </summary>
        Protected Overridable Function _regrow_for_extension_condition() As Boolean
            Return Not Me.Copying
        End Function
        ''' <summary>
        ''' Same rule as the extension hook, but it gates the compacted-mode regrow for
        ''' non-extension groups in _AddNoLayout.
        ''' </summary>
        Protected Overridable Function _regrow_for_compacted_mode_condition() As Boolean
            Return Not Me.Copying
        End Function
        ''' <summary>
        ''' Layout and regrow are suspended across the base add, so the base never lays out a
        ''' half-registered item. Each branch re-enables them exactly once: the extension branch
        ''' does it inside _extend_internal, and the other branch does it directly.
        ''' </summary>
        Public Overrides Sub _AddNoLayout(where As CircuitOM, index As UInteger)
            Dim _layout_guid As Guid = Me.DisableLayout
            Dim _regrow_guid As Guid = Me.DisableRegrow
            Call MyBase._AddNoLayout(where, index)
            If Me._condition_for_extension(where) Then
                Call Me._extend_internal(where, index, _layout_guid, _regrow_guid)
            Else
                Me.EnableLayout(_layout_guid)
                Me.EnableRegrow(_regrow_guid)
                ' A non-extension group in compacted mode still needs a regrow and fresh
                ' connections at its slot. Plain final circuits skip this step.
                If Me._regrow_for_compacted_mode_condition AndAlso Me.CompactedMode AndAlso TypeOf where Is GroupOM Then
                    Me.Regrow()
                    ' A distribution board flagged as an inverter is always connected as
                    ' three-phase, whatever phase the circuit itself reports. Every other group
                    ' uses its own Phase.
                    If where.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db_type AndAlso CType(where.TreeNode, ElectricalOMCommon.db).IsInverter Then
                        Call Me._reset_connections_from_phase(Me._internal_index(index), ElectricalOMCommon.Elements.Phase.threePh, Me._side(index))
                    Else
                        Call Me._reset_connections_from_phase(Me._internal_index(index), where.Phase, Me._side(index))
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' After the base shape update, the extensions container is rebuilt whenever the updated
        ''' circuit is an extension, so it matches the new shapes.
        ''' </summary>
        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            MyBase._update_shape_to_vdgroup(_circuit)
            If Helper._is_extension(_circuit) Then
                Call Me._fill_extensions_container()
            End If
        End Sub
        ''' <summary>
        ''' The extensions container is refilled before the base restore runs, so the restore sees
        ''' extension entries that are already rebuilt.
        ''' </summary>
        Public Overrides Sub _restore_old_state()
            Call Me._fill_extensions_container()
            Call MyBase._restore_old_state()
        End Sub
        ''' <summary>
        ''' The extension record is dropped from Internal while index still maps through
        ''' _internal_index and _side. The base removal runs only after that.
        ''' </summary>
        Public Overrides Sub _RemoveNoLayout(where As CircuitOM, index As UInteger, Optional dispose As Boolean = True)
            Dim _to_dispose As CircuitOM = Me.Atoms.ActualStore(index)
            If Me._condition_for_extension(where) Then
                Me.Internal._remove_extension_at(Me._internal_index(index), Me._side(index))
            End If
            Call MyBase._RemoveNoLayout(where, index, dispose)
        End Sub
        ''' <summary>
        ''' Same suspend-and-branch pattern as _AddNoLayout, but it has no compacted-mode regrow for
        ''' non-extension items.
        ''' </summary>
        Public Overrides Sub _AddCopy(where As CircuitOM, index As UInteger)
            Dim _layout_guid As Guid = Me.DisableLayout
            Dim _regrow_guid As Guid = Me.DisableRegrow
            Call MyBase._AddCopy(where, index)
            If Me._condition_for_extension(where) Then
                Call Me._extend_internal(where, index, _layout_guid, _regrow_guid)
            Else
                Me.EnableLayout(_layout_guid)
                Me.EnableRegrow(_regrow_guid)
            End If
        End Sub
        ''' <summary>
        ''' Extensions never go through the base Add. They are routed to Extend, which records them
        ''' in Internal.
        ''' </summary>
        Overrides Sub Add(who As CircuitOM)
            If Me._condition_for_extension(who) Then
                Call Me.Extend(who)
                Exit Sub
            End If
            MyBase.Add(who)
        End Sub
        ''' <summary>
        ''' Indexed form of Add: an extension is placed with Extend at idx, and anything else goes
        ''' to the base Add at idx.
        ''' </summary>
        Overrides Sub Add(who As CircuitOM, idx As UInt32)
            If Me._condition_for_extension(who) Then
                Call Me.Extend(who, idx)
                Exit Sub
            End If
            MyBase.Add(who, idx)
        End Sub
        ''' <summary>
        ''' Pushes this layout's current final-circuit breadth and way width into Internal before
        ''' the ways are drawn, so the ways use the latest sizes.
        ''' </summary>
        Protected Overrides Sub _standard_regrow(length As UInt32)
            Me.Internal._final_circuit_standard_breadth = Me._final_circuit_standard_breadth
            Me.Internal._way_width = Me._way_width
            Call Me.Internal._draw_ways()
        End Sub
        ''' <summary>
        ''' Compacted mode counts modules with the alternate routine. Both routines read the atoms
        ''' together with the managed switchboards.
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInt32
            Get
                If Me.CompactedMode Then Return Me._total_number_of_modules_alt_internal(Me.Atoms, Me.ManagedSwitchboards)
                Return Me._total_number_of_modules_internal(Me.Atoms, Me.ManagedSwitchboards)
            End Get
        End Property
        ''' <summary>
        ''' Extended atoms are built from both the atoms and the managed switchboards. Final-circuit
        ''' layout and adjustment use this combined list.
        ''' </summary>
        Protected Overridable Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM) Implements ExtendableOM._obtain_atoms_extended
            Return Me._obtain_atoms_extended_internal(Me.Atoms, Me.ManagedSwitchboards)
        End Function
        Private Function _obtain_atoms_extended_internal_implements() As IEnumerable(Of CircuitOM)
            Return Me._obtain_atoms_extended()
        End Function
        ''' <summary>
        ''' Starts from Internal's big box and grows it to cover the final circuits.
        ''' Distribution-circuit layout places boards against this box.
        ''' </summary>
        Protected Overrides Function _box_with_final_circuits() As Geometry.Box
            Dim _result As Object = Me.Internal._BigBox
            Call Me._final_circuits_to_layout_box(_result)
            Return _result
        End Function
        ''' <summary>
        ''' Lays out a single final circuit at index among the extended atoms, measured from fpX and
        ''' fpY inside the big box.
        ''' </summary>
        Protected Overridable Sub _do_the_layout_final_circuit(_circuit As CircuitOM, _index As Integer)
            Dim _atoms As IEnumerable(Of CircuitOM) = Me._obtain_atoms_extended
            Call Me._playout_final_circuit_extension_board(_atoms, _circuit, _index, Me.Internal, Me.fpX, Me.fpY, Me.Internal._BigBox)
        End Sub
        ''' <summary>
        ''' In compacted mode only circuits with _forced_display are laid out. The index comes from
        ''' the circuit's position in Atoms, and all final-circuit conductors are then redrawn
        ''' before the boards are adjusted.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuit
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Dim index As Integer = Me.Atoms.IndexOf(circuit)
            Call Me._do_the_layout_final_circuit(circuit, index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        ''' <summary>
        ''' Same as the overload above, except the caller supplies the index instead of having it
        ''' looked up in Atoms.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInt32, Optional _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuit
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Call Me._do_the_layout_final_circuit(circuit, index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        ''' <summary>
        ''' Managed boards for side One are placed against the box that includes the final circuits,
        ''' filtered together with the pairs list, and their group conductors are drawn from
        ''' PositionX and PositionY. _new_pairs starts as Nothing here and is passed to each step in
        ''' turn.
        ''' </summary>
        Protected Sub _layout_distribution_circuits_internal()
            Dim _new_pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_new_pairs, FeederSide.One, False)
            Call Me._playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _new_pairs)
            Call Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _new_pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' Does nothing while _no_layout is set. With _clean_up left at its default of True,
        ''' _after_modification(True) follows the layout.
        ''' </summary>
        Protected Overridable Sub _layout_distribution_circuits(Optional _clean_up As Boolean = True)
            If Me._no_layout Then Exit Sub
            Call Me._layout_distribution_circuits_internal()
            If _clean_up Then
                Call Me._after_modification(True)
            End If

        End Sub
        ''' <summary>
        ''' Unlike LayoutFinalCircuit, this path is guarded by _no_layout rather than by compacted
        ''' mode. The circuit is placed relative to the given extension board before the conductors
        ''' are redrawn.
        ''' </summary>
        Public Overridable Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInt32, _extension_board As LayoutOM, _extension_index As UInt32, Optional _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuitFromExtensionBoard
            If Me._no_layout Then Exit Sub
            Call Me._do_the_layout_final_circuit_from_extension_board(circuit, index, _extension_board, _extension_index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        ''' <summary>
        ''' Extensions on the side are re-placed first, so the box and the playout see their current
        ''' positions. The two delegates let the caller choose how distribution circuits are placed
        ''' and how group conductors are drawn.
        ''' </summary>
        Protected Sub _do_layout_internal(_managed_dbs As IEnumerable(Of CircuitOM),
                                          _pairs As List(Of Algo.Triplet),
                                          _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate,
                                          Optional _side As FeederSide = FeederSide.One)

            Call Me.Internal._replace_extensions(_side)
            Dim _box As Geometry.Box = Me.Internal._BigBoxQ(_side)
            _box = New Geometry.Box(Me._box_with_final_circuits)
            Call _playout_distribution_circuits(_managed_dbs, Me.Internal, _box, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups(Me, _managed_dbs, _pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' Non-group atoms are appended to the caller's list, which is not cleared first. The list
        ''' is then laid out again as extension-board final circuits inside Internal's quick box.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_no_alignment_no_conductor(_final_circuits As List(Of CircuitOM))
            Call Me.Internal._replace_extensions
            Dim _box As Geometry.Box = Me.Internal._BigBoxQ
            _final_circuits.AddRange(Me.Atoms.Where(Function(_circuit) TypeOf _circuit Is GroupOM = False).ToList)
            Call Me._playout_final_circuits_extension_board(Me.Atoms, Me.Internal, Me.fpX, Me.fpY, _box)
            Call Me._layout_extension_board_final_circuits(Me.Atoms, Me.ManagedSwitchboards, _final_circuits, _box)
        End Sub

        ''' <summary>
        ''' With _final_circuits True, the final circuits are laid out, aligned and wired together
        ''' with the distribution circuits. With False, only the distribution circuits and their
        ''' group conductors are laid out again.
        ''' </summary>
        Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _new_pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_new_pairs, FeederSide.One, False)
            If _final_circuits Then
                Call Me._do_layout_internal(_managed_dbs,
                                           _new_pairs,
                                           Me.Atoms,
                                           Me.ManagedSwitchboards,
                                           AddressOf Me._playout_final_circuits_extension_board,
                                           AddressOf Me._palign_final_circuits,
                                           AddressOf Me._pdraw_conductor,
                                           AddressOf Me._playout_distribution_circuits_auto_mode_extension_board,
                                           AddressOf Me._pdraw_conductors_groups_auto_mode
                                           )
            Else
                Call Me._do_layout_internal(_managed_dbs, _new_pairs, AddressOf Me._playout_distribution_circuits_auto_mode_extension_board, AddressOf Me._pdraw_conductors_groups_auto_mode)
            End If
        End Sub
        ''' <summary>
        ''' A light adjustment runs only when LastLayoutPadding still equals PositionX. For example,
        ''' if both are 40, the extensions are re-placed, the final circuits realigned and the
        ''' conductors redrawn. Any difference between the two triggers a full _RunLayout instead.
        ''' </summary>
        Overrides Sub _HandleAdjustment(Optional _side As FeederSide = FeederSide.One)
            If Me.LastLayoutPadding = Me.PositionX Then
                Dim _atoms As IEnumerable(Of CircuitOM) = Me._obtain_atoms_extended
                Call Me.Internal._replace_extensions()
                Call Me._palign_final_circuits(_atoms, Me.Internal)
                Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor)
                Call Me._handle_adjustment_dbs(False)
                Exit Sub
            End If
            Call Me._RunLayout(True)
        End Sub
        ''' <summary>
        ''' A circuit undergoing replacement is drawn with the plain group routine. Extensions get
        ''' no auto-mode group conductors at all, and everything else falls through to the base.
        ''' </summary>
        Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            If who.UndergoingReplacement Then
                Call Me.DrawConductorGroups(who)
                Exit Sub
            End If
            If Helper._is_extension(who) Then Exit Sub
            MyBase.DrawConductorGroupsAutoMode(who)
        End Sub
        ''' <summary>
        ''' Four switches (layout, raise-need-layout, the layout-after handler and regrow) are
        ''' disabled before the board is extended under the kind "bar" at the node's real index.
        ''' Regrow is re-enabled before the Modules assignment, while the new board's own
        ''' layout-after handler stays off around it.
        ''' </summary>
        Protected Sub _add_extension_board_node(_db As ElectricalOMCommon.db)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _new_extension_board As LayoutOM
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_extension_board_temp = Me.Extend("bar", _index, _db)
            _new_extension_board = _new_extension_board_temp
            Call Me._join_node_with_circuit_and_apply_phase(_new_extension_board_temp, _db)
            Call _new_extension_board_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_extension_board_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Me.EnableRegrow(_old_regrow)
            Dim _old_child_handler_after As Guid = _new_extension_board.DisableLayoutHandlerAfter
            ' Module count is the number of ways times the board type. For example, 12 ways with
            ' type 2 gives 24 modules.
            DirectCast(_new_extension_board_temp, GroupOM).Modules = _db.ways_value * _db.type
            ' Connections are reset only in compacted mode and only when not copying, using the
            ' new board's phase and side.
            If Me.CompactedMode And Not Me.Copying Then
                Call Me._reset_connections_from_phase(Me._internal_index(_index), _new_extension_board_temp.Phase, Me._side(_index))
            End If
            _new_extension_board.EnableLayoutHandlerAfter(_old_child_handler_after)

            ' The RCD is installed before the CPD, both at the same index as the board. After that
            ' the incomer isolator, earth and short-circuit handlers run on the new board's
            ' source.
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)

            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerIsolatorHandler
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerEarthHandler
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerSCHandler
            ' Layout and raise-need-layout are restored before _RunLayout, but the layout-after
            ' handler is restored only after it. That handler therefore does not fire during this
            ' run, and a single NeedLayout is raised at the end.
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Follows the same order as the extension-board path. The load, however, comes from
        ''' InstallFloadingLoad with the element type's symbol name as its kind, and its Modules is
        ''' the element type alone.
        ''' </summary>
        Protected Sub _add_floading_circuit_node(_db As ElectricalOMCommon.element)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_extension_board_temp As Object = Me.InstallFloadingLoad(_db.TypeElement.SymbolName, _index, _db)
            Dim _new_extension_board As LayoutOM = _new_extension_board_temp
            Call _new_extension_board_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_extension_board_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Me.EnableRegrow(_old_regrow)
            Dim _old_child_handler_after As Guid = _new_extension_board.DisableLayoutHandlerAfter

            DirectCast(_new_extension_board_temp, GroupOM).Modules = _db.type
            _new_extension_board.EnableLayoutHandlerAfter(_old_child_handler_after)

            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerIsolatorHandler
            ' The conductor is shown against this layout's tree node once the protective devices
            ' and the isolator handler are in place.
            Call _new_extension_board.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Uses the same suspend, install, label and restore order as the floating-load path,
        ''' installing through InstallMotorStarter with a fixed kind string. Modules equals the
        ''' board type.
        ''' </summary>
        Protected Sub _add_motor_starter_node(_db As ElectricalOMCommon.db)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _new_motor_starter As LayoutOM
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_motor_starter_temp = Me.InstallMotorStarter("7C856CD2D030981BE4C8CA11", _index, _db)
            _new_motor_starter = _new_motor_starter_temp
            Call _new_motor_starter_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_motor_starter_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Me.EnableRegrow(_old_regrow)
            Dim _old_child_handler_after As Guid = _new_motor_starter.DisableLayoutHandlerAfter

            DirectCast(_new_motor_starter_temp, GroupOM).Modules = _db.type
            _new_motor_starter.EnableLayoutHandlerAfter(_old_child_handler_after)

            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_new_motor_starter_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _new_motor_starter.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Regrow is never disabled here, and Modules is not set. Only layout, raise-need-layout
        ''' and the layout-after handler are suspended.
        ''' </summary>
        Protected Sub _add_transformer_node(_db As ElectricalOMCommon.db)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _transformer_temp As Object
            ' A DC transformer that is also a DC-to-DC rectifier takes the DC_DC_Converter kind.
            ' Any other DC transformer takes a second fixed kind, and non-DC transformers take a
            ' third.
            If _db._TransformerDC Then
                If _db.IsRectifierDCtoDC Then
                    _transformer_temp = Me.InstallTransformer("DC_DC_Converter", _index, _db)
                Else
                    _transformer_temp = Me.InstallTransformer("B1E99CFEB76E62C3F5D3C23", _index, _db)
                End If
            Else
                _transformer_temp = Me.InstallTransformer("B8F20483383A3EE4BDA05815", _index, _db)
            End If
            Dim _transformer As LayoutOM = _transformer_temp

            Call _transformer_temp._conductor_label(_db.CableLabelForSchematic)
            Call _transformer_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_transformer_temp, GroupOM).Source.IncomerIsolatorHandler
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Junction boxes use the same suspend and restore order as transformers but also show the
        ''' conductor against this tree node.
        ''' </summary>
        Protected Sub _add_junctionbox_node(_db As ElectricalOMCommon.db)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim junctionbox_type As String = "JunctionBox"
            ' StreetLight is tested first, so a board flagged both StreetLight and UnknownNet
            ' becomes LightingColumn. A board with neither flag stays JunctionBox.
            If _db.StreetLight Then
                junctionbox_type = "LightingColumn"
            ElseIf _db.UnknownNet Then
                junctionbox_type = "UnknownNetwork"
            End If
            Dim _junctionbox_temp As Object = Me.InstallJunctionBox(junctionbox_type, _index, _db)
            Dim _junctionbox As LayoutOM = _junctionbox_temp

            Call _junctionbox_temp._conductor_label(_db.CableLabelForSchematic)
            Call _junctionbox_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_junctionbox_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _junctionbox.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' A UPS is installed through InstallJunctionBox with the kind "UPS", so it follows the
        ''' junction-box path apart from that kind.
        ''' </summary>
        Protected Sub _add_UPS_node(_db As ElectricalOMCommon.db)
            Dim _root_container As RootContainer = Me._obtain_root_container
            Dim _old_layout As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout_handler_after As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _ups_temp As Object = Me.InstallJunctionBox("UPS", _index, _db)
            Dim _ups As LayoutOM = _ups_temp
            Call _ups_temp._conductor_label(_db.CableLabelForSchematic)
            Call _ups_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_ups_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _ups.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout_handler_after)
            Call Me.RaiseNeedLayout()
        End Sub
        Overrides Sub _AddNode(node As Tree.TreeNode)

            ' The dispatch keys on the last segment of the node's runtime type name, so only a
            ' type named exactly db (the distribution board) takes the board branch. Subclasses fall to the
            ' element branch.
            Dim _kind As String = node.GetType.ToString.Split(".").Last

            ' A node that already carries an ExtendedTag is handled here and the method returns
            ' early, so the global skip flag below is never touched. A DistributionBoard whose tag
            ' is a SwitchBoardOM acting as an extension is attached with ExtendBySwitchboard,
            ' unless _treat_connection_before_installation returns True, in which case it goes to
            ' the base.
            If node.ExtendedTag IsNot Nothing Then
                Dim _tag As Object = node.ExtendedTag
                Dim _extension As SwitchBoardOM = TryCast(_tag, SwitchBoardOM)
                Dim _idx As UInt32 = Me._find_real_index_from_node_index(node, Me.TreeNode)
                Call Me._apply_phase(node.ExtendedTag, node)
                If TypeOf node Is DistributionBoard AndAlso _extension IsNot Nothing AndAlso _extension._acting_extension Then
                    If Not Me._treat_connection_before_installation(_extension) Then
                        Call Me.ExtendBySwitchboard(_extension, _idx)
                    Else
                        Call MyBase._AddNode(node)
                    End If

                    Exit Sub
                Else
                    Call MyBase._AddNode(node)
                    Exit Sub
                End If
            End If
            ' The shared import-speed flag is saved here, because most branches below overwrite it
            ' for the duration of one installation.
            Dim _old_value As Boolean = ElectricalOMCommon.Functions.SkipExtensionForImportSpeed
            If _kind.CompareTo("db") = 0 Then
                Dim _db As DistributionBoard = node
                If _db.isSplitDB Then
                    ' DirectCast requires this layout's tree node to be a db, otherwise it throws.
                    ' The flag is set only for a non-switchboard db with kind above 0, and
                    ' otherwise keeps its saved value.
                    If Not DirectCast(Me.TreeNode, ElectricalOMCommon.db).isSwitchboard AndAlso DirectCast(Me.TreeNode, ElectricalOMCommon.db).kind > 0 Then
                        ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    End If
                    Call Me._add_extension_board_node(node)
                ElseIf _is_junction_box(_db) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_junctionbox_node(node)
                ElseIf _is_transformer(_db) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_transformer_node(node)
                ElseIf _is_motor_starter(_db) Then
                    ' Motor starters explicitly clear the flag, whereas the other special board
                    ' kinds set it.
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False
                    Call Me._add_motor_starter_node(node)
                ElseIf _is_ups(_db) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_UPS_node(node)
                Else ' add(final circuit)
                    Call MyBase._AddNode(node)
                End If
            Else
                ' Among non-db nodes, only elements marked Floating get the floating-load
                ' installer. Other elements and non-element nodes go to the base.
                Dim _element As element = TryCast(node, element)
                If _element IsNot Nothing AndAlso _element.Floating Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_floading_circuit_node(node)
                Else
                    Call MyBase._AddNode(node)
                End If
            End If
            ' Restores the saved flag value on every path that reaches the end of the method.
            ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = _old_value
        End Sub
        ''' <summary>
        ''' The extension record is dropped before the base removal, using the position the item had
        ''' before it was removed. Regrow is deferred until after the base removal, and motor
        ''' starters never trigger it.
        ''' </summary>
        Overrides Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim _index As Integer = Me.Atoms.IndexOf(where)
            Dim _regrow As Boolean
            If Me._condition_for_extension(where) Then
                Call Me.Internal._remove_extension_at(_index)
                If Not TypeOf where Is MotorStarterOM Then
                    _regrow = True
                End If
            End If
            Call MyBase.Remove(where, remove_devices, dispose)
            If _regrow Then
                Call Me.Regrow()
            End If
        End Sub
        ''' <summary>
        ''' The circuit is read from the store before the base removal, so the extension test still
        ''' sees the item at idx.
        ''' </summary>
        Overrides Sub Remove(idx As UInt32, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim _circuit As CircuitOM = Me.Atoms.ActualStore(idx)
            Dim _regrow As Boolean
            If Me._condition_for_extension(_circuit) Then
                Call Me.Internal._remove_extension_at(idx)
                If Not TypeOf _circuit Is MotorStarterOM Then
                    _regrow = True
                End If
            End If
            Call MyBase.Remove(idx, remove_devices, dispose)
            If _regrow Then
                Call Me.Regrow()
            End If
        End Sub
        ''' <summary>
        ''' The index is looked up only for extensions, and the regrow follows the base cut under
        ''' the same motor-starter exception as Remove.
        ''' </summary>
        Overrides Sub Cut(where As CircuitOM, Optional remove_devices As Boolean = True)
            Dim _regrow As Boolean
            If Me._condition_for_extension(where) Then
                Dim _index As Integer = Me.Atoms.IndexOf(where)
                Call Me.Internal._remove_extension_at(_index)
                If Not TypeOf where Is MotorStarterOM Then
                    _regrow = True
                End If
            End If
            Call MyBase.Cut(where, remove_devices)
            If _regrow Then
                Call Me.Regrow()
            End If
        End Sub
        ''' <summary>
        ''' Returns a new box built from Internal's big box. In manual mode the final circuits are
        ''' left out, and in auto mode the box is grown to include them.
        ''' </summary>
        Overrides Function _layout_box(_side As FeederSide, _manual_mode As Boolean) As Geometry.Box
            Dim _result As New Geometry.Box(Me.Internal._BigBox)
            If Not _manual_mode Then
                Call Me._final_circuits_to_layout_box(_result)
            End If
            Return _result
        End Function
        ''' <summary>
        ''' Does nothing once disposal has begun. Otherwise the undo check runs first, and the
        ''' record is removed and the group regrown only when the extension is found in this group
        ''' (index not -1) and still acts as an extension.
        ''' </summary>
        Sub _remove_extension(_extension As LayoutOM) Implements Primitives.ExtendableOM._remove_extension
            If Me._begun_dispose Then Exit Sub
            Me._check_undo()
            Dim idx As Integer = Me._index_of(_extension)
            If idx <> -1 And _extension._acting_extension Then
                Call Me.Internal._remove_extension_at(Me._internal_index(idx), Me._side(idx))
                Call Me.Regrow()
            End If
        End Sub
    End Class
End Namespace
