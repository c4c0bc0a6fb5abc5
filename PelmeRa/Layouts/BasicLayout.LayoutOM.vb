' Binds LayoutOM and ExposedLayoutOM members to this class in two ways. An abstract member
' implements its interface member directly, so an interface call runs whichever override the
' concrete layout supplies. A member the class already has is reached through a private shim that
' forwards arguments and results unchanged. Such a member is reachable under its interface name
' only through an interface reference. Nothing here holds state: each call lands either on a
' derived override or on the existing member.
Namespace Layouts

    ''' <summary>
    ''' The LayoutOM members every concrete layout supplies (the layouts declare them Overrides), and
    ''' the LayoutOM members that BasicGroup already holds, joined to the interface here.
    ''' </summary>
    Partial Public MustInherit Class BasicLayout(Of SourceType As {Class, Primitives.FeederOM, New})

        ''' <summary>
        ''' A caller holding a BasicLayout sees the class's own AddInternal, while a caller holding
        ''' a LayoutOM lands here. Both reach the same AddInternal(where), and its UInteger result
        ''' is passed back unchanged.
        ''' </summary>
        Private Function LayoutOM_AddInternal(where As Primitives.CircuitOM) As UInteger Implements Primitives.LayoutOM.AddInternal
            Return AddInternal(where)
        End Function
        Public MustOverride Function Pivot(side As VDFTypes.FeederSide) As MiviTro.Geometry.gPoint Implements Primitives.LayoutOM.Pivot
        Public MustOverride Function _allowable_activation(_u As UInteger) As Boolean Implements Primitives.LayoutOM._allowable_activation
        Public MustOverride Function _layout_box(side As VDFTypes.FeederSide, ManualMode As Boolean) As MiviTro.Geometry.Box Implements Primitives.LayoutOM._layout_box
        ''' <summary>
        ''' Forwards all three arguments, db_style included, so the interface result is exactly what
        ''' _way_of_circuit_in_switchboard gives for that circuit and phase_type.
        ''' </summary>
        Private Function LayoutOM__way_of_circuit_in_switchboard(circuit As Primitives.CircuitOM, phase_type As Integer, Optional db_style As Boolean = False) As Integer Implements Primitives.LayoutOM._way_of_circuit_in_switchboard
            Return _way_of_circuit_in_switchboard(circuit, phase_type, db_style)
        End Function
        ''' <summary>
        ''' Belongs to ExposedLayoutOM rather than LayoutOM and returns an ExposedLayoutOM. Each
        ''' concrete layout decides what the clone carries.
        ''' </summary>
        Public MustOverride Function clone_no_children() As Primitives.ExposedLayoutOM Implements Primitives.ExposedLayoutOM.clone_no_children
        ''' <summary>
        ''' Get and set both pass straight to BoundingBoxForConductors, so a write through the
        ''' interface changes the same box the class reads.
        ''' </summary>
        Private Property LayoutOM_BoundingBoxForConductors() As MiviTro.Geometry.Box Implements Primitives.LayoutOM.BoundingBoxForConductors
            Get
                Return BoundingBoxForConductors
            End Get
            Set(value As MiviTro.Geometry.Box)
                BoundingBoxForConductors = value
            End Set
        End Property
        ''' <summary>
        ''' The box without the incomer is forwarded the same way, with no checks in between.
        ''' </summary>
        Private Property LayoutOM_BoundingBoxNoIncomer() As MiviTro.Geometry.Box Implements Primitives.LayoutOM.BoundingBoxNoIncomer
            Get
                Return BoundingBoxNoIncomer
            End Get
            Set(value As MiviTro.Geometry.Box)
                BoundingBoxNoIncomer = value
            End Set
        End Property
        ''' <summary>
        ''' CoupledNoSource is forwarded in both directions as well.
        ''' </summary>
        Private Property LayoutOM_CoupledNoSource() As Boolean Implements Primitives.LayoutOM.CoupledNoSource
            Get
                Return CoupledNoSource
            End Get
            Set(value As Boolean)
                CoupledNoSource = value
            End Set
        End Property
        ''' <summary>
        ''' Typed Object, so a caller must cast whatever the concrete layout returns.
        ''' </summary>
        Public MustOverride Property switch_board() As Object Implements Primitives.LayoutOM.switch_board
        ''' <summary>
        ''' The indexed overload gives an orientation per index. The parameterless overload below
        ''' gives the layout's own orientation, which _layout_dependents_internal hands to a
        ''' dependent as is or mirrors through Algo._mirror.
        ''' </summary>
        Public MustOverride ReadOnly Property Orientation(index As UInteger) As Algo.Relative Implements Primitives.LayoutOM.Orientation
        ''' <summary>
        ''' The interface indexes Collapsed by Integer, while Collapse and Expand take UInteger. The
        ''' index is handed to Collapsed as given.
        ''' </summary>
        Private ReadOnly Property LayoutOM_Collapsed(idx As Integer) As Boolean Implements Primitives.LayoutOM.Collapsed
            Get
                Return Collapsed(idx)
            End Get
        End Property
        Public MustOverride ReadOnly Property Cumulative() As Algo.Cumulative Implements Primitives.LayoutOM.Cumulative
        Public MustOverride ReadOnly Property LayoutOrientation() As Type Implements Primitives.LayoutOM.LayoutOrientation
        Public MustOverride ReadOnly Property Orientation() As Algo.Relative Implements Primitives.LayoutOM.Orientation
        Public MustOverride ReadOnly Property TotalNumberOfModules(Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger Implements Primitives.LayoutOM.TotalNumberOfModules
        ''' <summary>
        ''' Returns a drawing action instead of drawing. The caller picks it per side, One by
        ''' default, then invokes it with circuits, two layouts, two Double values and a circuit.
        ''' </summary>
        Public MustOverride ReadOnly Property _func_draw_conductor_groups(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As Action(Of IEnumerable(Of Primitives.CircuitOM), Primitives.LayoutOM, Primitives.LayoutOM, Double, Double, Primitives.CircuitOM) Implements Primitives.LayoutOM._func_draw_conductor_groups
        ''' <summary>
        ''' Appending and indexed overloads. _general_initialization uses the indexed one, so a tree
        ''' node's circuit is at its way before the RCD and CPD are handled.
        ''' </summary>
        Public MustOverride Sub Add(where As Primitives.CircuitOM) Implements Primitives.LayoutOM.Add
        Public MustOverride Sub Add(where As Primitives.CircuitOM, index As UInteger) Implements Primitives.LayoutOM.Add
        ''' <summary>
        ''' Shim for the AddInternal overload that takes an explicit index and returns nothing.
        ''' </summary>
        Private Sub LayoutOM_AddInternal(where As Primitives.CircuitOM, idx As UInteger) Implements Primitives.LayoutOM.AddInternal
            AddInternal(where, idx)
        End Sub
        Public MustOverride Sub ChangeOfKindHandler(circuit As Primitives.CircuitOM, _old_phase As ElectricalOMCommon.Elements.Phase) Implements Primitives.LayoutOM.ChangeOfKindHandler
        Public MustOverride Sub ChangeOfPhaseHandler(circuit As Primitives.CircuitOM, _old_phase As ElectricalOMCommon.Elements.Phase) Implements Primitives.LayoutOM.ChangeOfPhaseHandler
        Public MustOverride Sub DrawConductor(who As Primitives.CircuitOM) Implements Primitives.LayoutOM.DrawConductor
        Public MustOverride Sub DrawConductorForMovement(_circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM.DrawConductorForMovement
        Public MustOverride Sub DrawConductorGroups(who As Primitives.CircuitOM) Implements Primitives.LayoutOM.DrawConductorGroups
        Public MustOverride Sub DrawConductorGroupsAutoMode(who As Primitives.CircuitOM) Implements Primitives.LayoutOM.DrawConductorGroupsAutoMode
        Public MustOverride Sub InitializeDevices(u As UInteger, obj As Primitives.CircuitOM) Implements Primitives.LayoutOM.InitializeDevices
        ''' <summary>
        ''' Together with Layout(x, y), these give LayoutOM.Layout three overloads. _final_circuits
        ''' defaults to True, so final circuits are laid out unless a caller passes False.
        ''' </summary>
        Public MustOverride Sub Layout(Optional _final_circuits As Boolean = True) Implements Primitives.LayoutOM.Layout
        Public MustOverride Sub Layout(side As VDFTypes.FeederSide, Optional _final_circuits As Boolean = True) Implements Primitives.LayoutOM.Layout
        ''' <summary>
        ''' Protected in the class but bound to an interface member, so it can still be called from
        ''' outside the hierarchy through a LayoutOM reference. The same holds for
        ''' _ReorientateDependent and both _resize_graphic members.
        ''' </summary>
        Protected MustOverride Sub LayoutDependentDevices() Implements Primitives.LayoutOM.LayoutDependentDevices
        Public MustOverride Sub LayoutDistributionCircuit(circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM.LayoutDistributionCircuit
        Public MustOverride Sub MoveDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As MiviTro.Geometry.gPoint) Implements Primitives.LayoutOM.MoveDeviceLabelAt
        Public MustOverride Sub MoveExternalDeviceLabelAt(index As UInteger, lindex As UInteger, _cursor_pos As MiviTro.Geometry.gPoint) Implements Primitives.LayoutOM.MoveExternalDeviceLabelAt
        ''' <summary>
        ''' Page may force a layer and defaults to none, while PageExistingLayer always requires
        ''' one.
        ''' </summary>
        Public MustOverride Sub Page(circuit As Primitives.CircuitOM, Optional force_layer As MiviTro.Professional.vdPrimaries.vdLayer = Nothing) Implements Primitives.LayoutOM.Page
        Public MustOverride Sub PageExistingLayer(circuit As Primitives.CircuitOM, layer As MiviTro.Professional.vdPrimaries.vdLayer) Implements Primitives.LayoutOM.PageExistingLayer
        Public MustOverride Sub PageInternal(index As UInteger) Implements Primitives.LayoutOM.PageInternal
        ''' <summary>
        ''' Both Remove overloads default to removing devices and disposing, so a caller must pass
        ''' False to keep either.
        ''' </summary>
        Public MustOverride Sub Remove(index As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True) Implements Primitives.LayoutOM.Remove
        Public MustOverride Sub Remove(where As Primitives.CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True) Implements Primitives.LayoutOM.Remove
        ''' <summary>
        ''' RemoveAllDevices and both ReorderElements overloads belong to ExposedLayoutOM.
        ''' RemoveAllDevices works on one phase at one index, on side One unless a side is given.
        ''' </summary>
        Public MustOverride Sub RemoveAllDevices(index As UInteger, ph As ElectricalOMCommon.Elements.Phase, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.ExposedLayoutOM.RemoveAllDevices
        Public MustOverride Sub ReorderElements() Implements Primitives.ExposedLayoutOM.ReorderElements
        Public MustOverride Sub ReorderElements(old_kind As UInteger, new_kind As UInteger, Optional _retain_orientation As Boolean = False) Implements Primitives.ExposedLayoutOM.ReorderElements
        Public MustOverride Sub ReorientateFigures(matrix As MiviTro.Geometry.Matrix, reappply_receiver As Boolean) Implements Primitives.LayoutOM.ReorientateFigures
        Public MustOverride Sub Restore(circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM.Restore
        ''' <summary>
        ''' Forwards to SymbolUpdate with no arguments.
        ''' </summary>
        Private Sub LayoutOM_SymbolUpdate() Implements Primitives.LayoutOM.SymbolUpdate
            SymbolUpdate()
        End Sub
        Public MustOverride Sub _Collapse(idx As UInteger) Implements Primitives.LayoutOM._Collapse
        Public MustOverride Sub _CollapseNoLayout(index As UInteger) Implements Primitives.LayoutOM._CollapseNoLayout
        Public MustOverride Sub _HandleAdjustment(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.LayoutOM._HandleAdjustment
        Public MustOverride Sub _HandleAdjustmentDistributionCircuits(Optional _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.LayoutOM._HandleAdjustmentDistributionCircuits
        Public MustOverride Sub _PageCircuitInternal(_circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM._PageCircuitInternal
        Protected MustOverride Sub _ReorientateDependent(who As Primitives.CircuitOM, index As UInteger) Implements Primitives.LayoutOM._ReorientateDependent
        Public MustOverride Sub _RestoreCircuitInternal(_circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM._RestoreCircuitInternal
        Public MustOverride Sub _add_all_indexes_for_reset() Implements Primitives.LayoutOM._add_all_indexes_for_reset
        Public MustOverride Sub _check_reset(u As UInteger) Implements Primitives.LayoutOM._check_reset
        Public MustOverride Sub _draw_conductors_extension_board() Implements Primitives.LayoutOM._draw_conductors_extension_board
        Public MustOverride Sub _handle_cpd_from_source(node As ElectricalOMCommon.element) Implements Primitives.LayoutOM._handle_cpd_from_source
        Public MustOverride Sub _handle_gemcreader(node As ElectricalOMCommon.element, index As Integer) Implements Primitives.LayoutOM._handle_gemcreader
        Public MustOverride Sub _handle_gemcreader_from_source(node As ElectricalOMCommon.element) Implements Primitives.LayoutOM._handle_gemcreader_from_source
        Public MustOverride Sub _handle_incomer_device(node As ElectricalOMCommon.element, circuit As Primitives.CircuitOM) Implements Primitives.LayoutOM._handle_incomer_device
        Public MustOverride Sub _handle_rcd(node As ElectricalOMCommon.element, index As UInteger) Implements Primitives.LayoutOM._handle_rcd
        Public MustOverride Sub _handle_rcd_from_source(node As ElectricalOMCommon.element) Implements Primitives.LayoutOM._handle_rcd_from_source
        Public MustOverride Sub _handle_special_device_four() Implements Primitives.LayoutOM._handle_special_device_four
        Public MustOverride Sub _handle_special_device_one() Implements Primitives.LayoutOM._handle_special_device_one
        Public MustOverride Sub _handle_special_device_three() Implements Primitives.LayoutOM._handle_special_device_three
        Public MustOverride Sub _handle_special_device_two() Implements Primitives.LayoutOM._handle_special_device_two
        ''' <summary>
        ''' The three install members share lindex typed Object and optional label properties, both
        ''' Nothing by default. The GEM reader variant takes a signed Integer index where CPD and
        ''' RCD take UInteger.
        ''' </summary>
        Public MustOverride Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing) Implements Primitives.LayoutOM._install_protective_device_cpd
        Public MustOverride Sub _install_protective_device_gemcreader(node As ElectricalOMCommon.element, index As Integer, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing) Implements Primitives.LayoutOM._install_protective_device_gemcreader
        Public MustOverride Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As VDFTypes.LabelProperties = Nothing) Implements Primitives.LayoutOM._install_protective_device_rcd
        Public MustOverride Sub _layout_final_circuits(_source_box As MiviTro.Geometry.Box, _final_circuits As List(Of Primitives.CircuitOM)) Implements Primitives.LayoutOM._layout_final_circuits
        ''' <summary>
        ''' _layout_dependents_internal calls this for a nested layout, with _mirror set when
        ''' orientation is not kept and _force_incomer_reorientation left False.
        ''' </summary>
        Public MustOverride Sub _make_orientation_same(_circuit As Primitives.CircuitOM, Optional _mirror As Boolean = False, Optional _force_incomer_reorientation As Boolean = False) Implements Primitives.LayoutOM._make_orientation_same
        Public MustOverride Sub _prepare_to_be_orphaned() Implements Primitives.LayoutOM._prepare_to_be_orphaned
        Public MustOverride Sub _reset_all_connections_from_phase(index As UInteger, phase As ElectricalOMCommon.Elements.Phase, Optional side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) Implements Primitives.LayoutOM._reset_all_connections_from_phase
        Public MustOverride Sub _reset_connections_from_index(index As UInteger) Implements Primitives.LayoutOM._reset_connections_from_index
        Public MustOverride Sub _reset_ways() Implements Primitives.LayoutOM._reset_ways
        Public MustOverride Sub _reset_ways_alt() Implements Primitives.LayoutOM._reset_ways_alt
        Protected MustOverride Sub _resize_graphic(u As UInteger) Implements Primitives.LayoutOM._resize_graphic
        Protected MustOverride Sub _resize_graphic_extended() Implements Primitives.LayoutOM._resize_graphic_extended
        Public MustOverride Sub _update_spare_label(_circuit As Primitives.CircuitOM, height As Double) Implements Primitives.LayoutOM._update_spare_label
        ''' <summary>
        ''' Takes the LinearArrangement, the DeviceManager passed as feeder, a signed Integer index
        ''' and a side. Its index is signed, unlike the UInteger way indexes used by most members
        ''' here.
        ''' </summary>
        Public MustOverride Sub _ways_repositioned_handler(who As VDFTypes.LinearArrangement, feeder As Primitives.DeviceManager, idx As Integer, side As VDFTypes.FeederSide) Implements Primitives.LayoutOM._ways_repositioned_handler

    End Class

End Namespace
