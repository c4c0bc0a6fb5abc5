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
        ''' Acting extension boards are updated before the box is computed, so their geometry is
        ''' current.
        ''' </summary>
        Public Overrides Sub _pre_update_box()
            For Each _position As PositionInformation In Me._position_information(False)
                If TypeOf _position._circuit Is ExtensionBoardOM AndAlso DirectCast(_position._circuit, LayoutOM)._acting_extension Then
                    Call _position._circuit.Update()
                End If
            Next
        End Sub
        ''' <summary>
        ''' The base finds no lower-level feeder and returns Nothing.
        ''' </summary>
        Public Overridable Function _determine_level_and_local_index(_global_index As UInt32, ByRef _level_index As Integer, ByRef _local_index As Integer) As LowerLeveledFeeder
            Return Nothing
        End Function
        ''' <summary>
        ''' Dispatches on the runtime orientation type: Left and Right pair with Vertical, Bottom
        ''' and Top with Horizontal. Any other orientation lays out nothing, and FeederSide.One is
        ''' always used.
        ''' </summary>
        Protected Overridable Sub _playout_final_circuit_extension_board(_atoms As IEnumerable(Of CircuitOM), _atom As CircuitOM, index As UInt32, _source As Object, pX As Double, pY As Double, _box As Geometry.Box)
            Dim _orientation As Type = Me.Orientation2.GetType
            If _orientation = GetType(Algo.Left) Then
                Call Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, DirectCast(_source, DeviceManager), pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Right) Then
                Call Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, DirectCast(_source, DeviceManager), pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Bottom) Then
                Call Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, DirectCast(_source, DeviceManager), pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Top) Then
                Call Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, DirectCast(_source, DeviceManager), pX, pY, _box, FeederSide.One)
            End If
        End Sub
        Protected Overridable Sub _playout_final_circuits_extension_board(_atoms As IEnumerable(Of CircuitOM), _source As Object, pX As Double, pY As Double, _box As Geometry.Box)
            Dim _orientation As Type = Me.Orientation2.GetType
            If _orientation = GetType(Algo.Left) Then
                Call Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Right) Then
                Call Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Bottom) Then
                Call Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Top) Then
                Call Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
            End If
        End Sub
        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Geometry.Box, pX As Double, pY As Double)
            Dim _orientation As Type = Me.Orientation2.GetType
            If _orientation = GetType(Algo.Left) Then
                Call Algo.LayoutEngine(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Right) Then
                Call Algo.LayoutEngine(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Bottom) Then
                Call Algo.LayoutEngine(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            ElseIf _orientation = GetType(Algo.Top) Then
                Call Algo.LayoutEngine(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            End If
        End Sub
        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub
        Sub New(info As SerializationInfo, context As StreamingContext)
            MyBase.New(info, context)
        End Sub
        Sub New(source_kind As String)
            MyBase.New(source_kind)
        End Sub
        Sub New(source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub
        Protected Sub _default_copy_constructor(cp As ExtendedSourceToGroup(Of SourceType, ContainerType))
        End Sub
        Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            Call _default_copy_constructor(cp)
        End Sub
        Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType), _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' Undo copies keep the state the base restores. They skip the copy hook and keep cable
            ' materials.
            If _initialization_method = PelmeRa.Elements.InitializationMethod.ForUndo Then Exit Sub
            Call _default_copy_constructor(cp)
            ' Copies made this way start with no cable materials.
            Internal._remove_all_cables_materials()
        End Sub
        Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
        End Sub

        Overrides Function clone() As ExposedOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function


        ''' <summary>
        ''' Goes through the Normal initialization path, which also drops cable materials.
        ''' </summary>
        Overrides Function clone_no_children() As ExposedLayoutOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function
        ''' <summary>
        ''' Always returns the source's Internal, whatever the index.
        ''' </summary>
        Protected Overridable Function _obtain_graphic_from_index(_index As Integer) As MixedFeeder
            Return _source.Internal
        End Function
        ''' <summary>
        ''' Rebuilds the source's extension slots. Slot i holds the Internal of atom i only while
        ''' that atom is an acting extension that is not hidden for presentation mode. Any other
        ''' slot is cleared, so a hidden extension drops out of the drawing.
        ''' </summary>
        Protected Overridable Sub _fill_extensions_internal()
            For i As Integer = 0 To Me.Atoms.Length - 1
                Dim _atom As LayoutOM = TryCast(Me._circuit_extended(i, False), LayoutOM)
                If _atom IsNot Nothing AndAlso _atom._acting_extension AndAlso Not _atom._hidden_for_presentation_mode Then
                    _source.Internal.Extension(i) = _atom.Internal
                Else
                    _source.Internal._remove_extension_at(i)
                End If
            Next
        End Sub
        Overridable Sub _fill_extensions_container() Implements ExtendableOM._fill_extensions_container
            Call _fill_extensions_internal()
        End Sub
        ''' <summary>
        ''' The side is ignored. Every slot is refilled.
        ''' </summary>
        Overridable Sub _fill_extensions_container(_side As FeederSide) Implements ExtendableOM._fill_extensions_container

            Call _fill_extensions_internal()
        End Sub
        ''' <summary>
        ''' The extension is re-placed before the update and layout run, so they work from its new
        ''' slot. Listeners are told last.
        ''' </summary>
        Overridable Sub _replace_extension(extension As CircuitOM)
            Dim idx As UInt32 = Me._index_of(extension)
            Me.Internal._place_extension(Me._internal_index(idx))
            Me.Update()
            Me._RunLayout(True)
            Me.RaiseNeedLayout()
        End Sub
        Protected Overridable Function _prepare_transformer(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As CircuitOM
            Dim _result As CircuitOM
            ' Any phase other than threePh gets the single-phase variant.
            If ElectricalOMCommon.element._find_phase(_node) = ElectricalOMCommon.Elements.Phase.threePh Then
                _result = New _3PhTransformerB(extension_kind)
            Else
                _result = New _1PhTransformerB(extension_kind)
            End If
            ' The circuit is joined to its node before the bypass hook runs, so the hook sees a
            ' circuit already bound to the node.
            Call BasicLayout(Of SourceType)._join_node_with_circuit(_result, _node)
            Call Me._treat_layout_bypass(_result)
            Return _result
        End Function
        Protected Overridable Function _prepare_junction_box(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As CircuitOM
            Dim _result As CircuitOM
            If ElectricalOMCommon.element._find_phase(_node) = ElectricalOMCommon.Elements.Phase.threePh Then
                _result = New _3PhTransformerB(extension_kind)
            Else
                _result = New _1PhTransformerB(extension_kind)
            End If
            Call BasicLayout(Of SourceType)._join_node_with_circuit(_result, _node)
            Call Me._treat_layout_bypass(_result)
            Return _result
        End Function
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
        Protected Overridable Function _prepare_motor_starter(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As CircuitOM
            Dim _result As CircuitOM
            If ElectricalOMCommon.element._find_phase(_node) = ElectricalOMCommon.Elements.Phase.threePh Then
                _result = New _3PhMotorStarter(extension_kind)
            Else
                _result = New _1PhMotorStarter(extension_kind)
            End If
            Call BasicLayout(Of SourceType)._join_node_with_circuit(_result, _node)
            Call Me._treat_layout_bypass(_result)
            Return _result
        End Function
        Protected Overridable Function _prepare_extension(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As CircuitOM
            Dim _result As CircuitOM
            If ElectricalOMCommon.element._find_phase(_node) = ElectricalOMCommon.Elements.Phase.threePh Then
                _result = New _3PhExtensionBoard(extension_kind)
            Else
                _result = New _1PhExtensionBoard(extension_kind)
            End If
            Call BasicLayout(Of SourceType)._join_node_with_circuit(_result, _node)
            Call Me._treat_layout_bypass(_result)
            Return _result
        End Function
        ''' <summary>
        ''' The base returns False, so installers go through ExtendBySwitchboard. An override
        ''' returning True makes the switchboard install its power supply at slot 0 directly
        ''' instead.
        ''' </summary>
        Protected Overridable Function _treat_connection_before_installation(_connection As ExtensionBoardOM) As Boolean
            Return False
        End Function
        ''' <summary>
        ''' Empty hook. The _prepare_* methods call it, and InstallFloadingLoad and
        ''' InstallMotorStarter call it a second time on the same circuit, so an override must allow
        ''' being called repeatedly.
        ''' </summary>
        Protected Overridable Sub _treat_layout_bypass(_extension As ExtensionBoardOM)
        End Sub
        Overridable Function InstallTransformer(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim tmp As SwitchBoardOM = Me._prepare_transformer(extension_kind, index, _node)
            ' The switchboard is extended through this source only when the hook declines the
            ' connection. Otherwise it only installs its power supply at the index.
            If Not Me._treat_connection_before_installation(tmp) Then Me.ExtendBySwitchboard(tmp, index) Else tmp.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container, index)
            Return tmp
        End Function
        Overridable Function InstallJunctionBox(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim tmp As SwitchBoardOM = Me._prepare_junction_box(extension_kind, index, _node)
            If Not Me._treat_connection_before_installation(tmp) Then Me.ExtendBySwitchboard(tmp, index) Else tmp.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container, index)
            Return tmp
        End Function
        ''' <summary>
        ''' Floating loads and motor starters are added through _AddNoLayout, which attaches their
        ''' slot when _condition_for_extension holds.
        ''' </summary>
        Overridable Function InstallFloadingLoad(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim tmp As CircuitOM = Me._prepare_floading_load(extension_kind, index, _node)
            Call Me._treat_layout_bypass(tmp)
            Call Me._AddNoLayout(tmp, index)
            Return tmp
        End Function
        Overridable Function InstallMotorStarter(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim tmp As CircuitOM = Me._prepare_motor_starter(extension_kind, index, _node)
            Call Me._treat_layout_bypass(tmp)
            Call Me._AddNoLayout(tmp, index)
            Return tmp
        End Function
        Overridable Function Extend(extension_kind As String, index As UInt32, _node As Tree.TreeNode) As Object
            Dim tmp As CircuitOM = Me._prepare_extension(extension_kind, index, _node)
            Call Me._AddNoLayout(tmp, index)
            Return tmp
        End Function
        Overridable Sub Extend(_extension As LayoutOM, index As Integer)
            Call Me._AddNoLayout(_extension, index)
        End Sub
        ''' <summary>
        ''' The tokens returned by DisableLayout and DisableRegrow must go back to the matching
        ''' Enable calls. _extend_internal takes them over and re-enables both.
        ''' </summary>
        Overridable Sub Extend(_extension As LayoutOM)
            Dim old_layout As Guid = Me.DisableLayout
            Dim old_regrow As Guid = Me.DisableRegrow
            Call Me._AddNoLayout(_extension)
            Call Me._extend_internal(_extension, Me.Atoms.IndexOf(_extension), old_layout, old_regrow)
        End Sub
        Overridable Sub ExtendBySwitchboard(_extension As SwitchBoardOM)
            Dim old_layout As Guid = Me.DisableLayout
            Dim old_regrow As Guid = Me.DisableRegrow
            Call _extension.InstallPowerSupply(Me, Me._obtain_root_container, Nothing, Nothing)
            Call Me._extend_internal(_extension, Me.Atoms.IndexOf(_extension), old_layout, old_regrow)
        End Sub
        Overridable Sub ExtendBySwitchboard(_extension As SwitchBoardOM, index As Integer)
            Dim old_layout As Guid = Me.DisableLayout
            Dim old_regrow As Guid = Me.DisableRegrow
            Call _extension.InstallPowerSupplyAt(Me, 0, Me._obtain_root_container, index)
            Call Me._extend_internal(_extension, index, old_layout, old_regrow)
        End Sub
        ''' <summary>
        ''' Attaches the extension's drawing at its internal slot, then restores layout and regrow
        ''' with the caller's tokens. That has to come before Regrow, or the regrow would still be
        ''' suppressed. While copying, neither the regrow nor the compacted-mode connection reset
        ''' runs.
        ''' </summary>
        Protected Overridable Sub _extend_internal(_extension As CircuitOM, index As UInt32, _layout_guid As Guid, _regrow_guid As Guid, Optional side As FeederSide = FeederSide.One)
            Me.Internal._extend(_extension.Internal, Me._internal_index(index), side)
            Me.EnableLayout(_layout_guid)
            Me.EnableRegrow(_regrow_guid)
            If Me._regrow_for_extension_condition() Then
                Me.Regrow()
                If Me.CompactedMode Then
                    ' In compacted mode the regrow redraws the ways, so connections for the slot
                    ' are rebuilt afterwards from the extension's phase.
                    Call Me._reset_connections_from_phase(Me._internal_index(index), _extension.Phase, side)
                End If
            End If
        End Sub
        Protected Overridable Function _regrow_for_extension_condition() As Boolean
            Return Not Me.Copying
        End Function
        Protected Overridable Function _regrow_for_compacted_mode_condition() As Boolean
            Return Not Me.Copying
        End Function
        ''' <summary>
        ''' Layout and regrow stay off while the base inserts the circuit. Extensions hand the two
        ''' tokens to _extend_internal, which re-enables both. Every other circuit re-enables them
        ''' here before any regrow, because a regrow run while disabled would be suppressed.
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
                ' Only groups in compacted mode regrow here. Connections are reset after the
                ' regrow so they are drawn against the new ways.
                If Me._regrow_for_compacted_mode_condition AndAlso Me.CompactedMode AndAlso TypeOf where Is GroupOM Then
                    Me.Regrow()
                    ' Inverter distribution boards have their connections reset as three-phase
                    ' whatever their own phase is.
                    If where.TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db_type AndAlso CType(where.TreeNode, ElectricalOMCommon.DistributionBoard).IsInverter Then
                        Call Me._reset_connections_from_phase(Me._internal_index(index), ElectricalOMCommon.Elements.Phase.threePh, Me._side(index))
                    Else
                        Call Me._reset_connections_from_phase(Me._internal_index(index), where.Phase, Me._side(index))
                    End If
                End If
            End If
        End Sub
        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            MyBase._update_shape_to_vdgroup(_circuit)
            If Helper._is_extension(_circuit) Then
                Call Me._fill_extensions_container()
            End If
        End Sub
        Public Overrides Sub _restore_old_state()
            Call Me._fill_extensions_container()
            Call MyBase._restore_old_state()
        End Sub
        ''' <summary>
        ''' The extension slot is detached while the circuit still sits at index, before the base
        ''' removes it.
        ''' </summary>
        Public Overrides Sub _RemoveNoLayout(where As CircuitOM, index As UInteger, Optional dispose As Boolean = True)
            Dim _to_dispose As CircuitOM = Me.Atoms.ActualStore(index)
            If Me._condition_for_extension(where) Then
                Me.Internal._remove_extension_at(Me._internal_index(index), Me._side(index))
            End If
            Call MyBase._RemoveNoLayout(where, index, dispose)
        End Sub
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
        ''' True for every extension except a switchboard whose supply is being changed. That
        ''' switchboard is then handled as a plain circuit and gets no extension slot.
        ''' </summary>
        Function _condition_for_extension(who As CircuitOM)
            If Helper._is_extension(who) Then
                Dim tmp = TryCast(who, SwitchBoardOM)
                If tmp IsNot Nothing Then
                    Return Not tmp.ChangingSupply
                End If
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Extensions are routed through Extend so that their drawing slot is attached. Everything
        ''' else goes to the base.
        ''' </summary>
        Overrides Sub Add(who As CircuitOM)
            If Me._condition_for_extension(who) Then
                Call Me.Extend(who)
                Exit Sub
            End If
            MyBase.Add(who)
        End Sub
        Overrides Sub Add(who As CircuitOM, idx As UInt32)
            If Me._condition_for_extension(who) Then
                Call Me.Extend(who, idx)
                Exit Sub
            End If
            MyBase.Add(who, idx)
        End Sub
        ''' <summary>
        ''' Breadth and way width are copied onto Internal before the ways are drawn, so the drawing
        ''' uses the current values.
        ''' </summary>
        Protected Overrides Sub _standard_regrow(length As UInt32)
            Me.Internal._final_circuit_standard_breadth = Me._final_circuit_standard_breadth
            Me.Internal._way_width = Me._way_width
            Call Me.Internal._draw_ways()
        End Sub
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInt32
            Get
                ' Compacted mode counts modules with the alternate rule.
                If Me.CompactedMode Then Return Me._total_number_of_modules_alt_internal(Me.Atoms, Me.ManagedSwitchboards)
                Return Me._total_number_of_modules_internal(Me.Atoms, Me.ManagedSwitchboards)
            End Get
        End Property
        ''' <summary>
        ''' Flattens the slots into the list of final circuits that get laid out. Each slot uses its
        ''' atom, or the switchboard at the same index when the atom is Nothing. Extensions
        ''' contribute their own flattened circuits, and groups are left out. For example, slots
        ''' holding final circuit A, an extension board with B and C, and group G give A, B, C.
        ''' </summary>
        Protected Function _obtain_atoms_extended_internal(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM)) As IEnumerable(Of CircuitOM)
            Dim _result As New List(Of CircuitOM)
            For i As Integer = 0 To _atoms.Length - 1
                Dim _circuit As CircuitOM = _atoms(i)
                If _circuit Is Nothing Then _circuit = _switchboards(i)
                If Helper._is_extension(_circuit) Then

                    ' The DirectCast requires every extension to implement ExtendableOM; any other
                    ' type throws InvalidCastException.
                    _result.AddRange(DirectCast(_circuit, ExtendableOM)._obtain_atoms_extended)
                ElseIf _circuit IsNot Nothing AndAlso Not TypeOf _circuit Is GroupOM Then
                    _result.Add(_circuit)
                End If
            Next
            Return _result
        End Function
        Protected Overridable Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM)
            Return Me._obtain_atoms_extended_internal(Me.Atoms, Me.ManagedSwitchboards)
        End Function
        Private Function _obtain_atoms_extended_internal_implements() As IEnumerable(Of CircuitOM) Implements ExtendableOM._obtain_atoms_extended
            Return Me._obtain_atoms_extended()
        End Function
        ''' <summary>
        ''' Returns a new box that contains Internal's big box for the side.
        ''' </summary>
        Protected Overridable Function _big_box(_side As FeederSide) As Geometry.Box
            Dim _result As New Geometry.Box
            Call _result.AddBox(Me.Internal._BigBox(_side))
            Return _result
        End Function
        ''' <summary>
        ''' Internal's big box is grown to cover the final circuits' area.
        ''' </summary>
        Protected Overrides Function _box_with_final_circuits() As Geometry.Box
            Dim _result As Object = Me.Internal._BigBox
            Call Me._final_circuits_to_layout_box(_result)
            Return _result
        End Function
        ''' <summary>
        ''' Uses the flattened list so the circuit's position accounts for circuits held inside
        ''' extension boards.
        ''' </summary>
        Protected Overridable Sub _do_the_layout_final_circuit(_circuit As CircuitOM, _index As Integer)
            Dim _atoms As IEnumerable(Of CircuitOM) = Me._obtain_atoms_extended
            Call Me._playout_final_circuit_extension_board(_atoms, _circuit, _index, Me.Internal, Me.fpX, Me.fpY, Me.Internal._BigBox)
        End Sub
        ''' <summary>
        ''' The circuit is placed relative to the extension board's Internal, but within this
        ''' source's big box.
        ''' </summary>
        Protected Overridable Sub _do_the_layout_final_circuit_from_extension_board(_circuit As CircuitOM, _index As Integer, _extension_board As LayoutOM, _extension_index As UInt32)
            Dim _atoms As IEnumerable(Of CircuitOM) = Me._obtain_atoms_extended
            Call Me._playout_final_circuit_extension_board(_atoms, _circuit, _index, _extension_board.Internal, Me.fpX, Me.fpY, Me.Internal._BigBox)
        End Sub
        ''' <summary>
        ''' In compacted mode only circuits with forced display are laid out. After placement,
        ''' conductors for all slots are redrawn and the distribution boards are adjusted, because
        ''' moving one circuit can shift its neighbours' connections.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Dim index As Integer = Me.Atoms.IndexOf(circuit)
            Call Me._do_the_layout_final_circuit(circuit, index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInt32, Optional _handle_adjustment As Boolean = True)
            If Me.CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            Call Me._do_the_layout_final_circuit(circuit, index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        ''' <summary>
        ''' Order matters: lay out the managed boards inside the box that includes the final
        ''' circuits, filter the list, then draw conductors from the filtered list and pairs.
        ''' </summary>
        Protected Sub _layout_distribution_circuits_internal()
            Dim _new_pairs As List(Of Algo.Triplet)
            Dim _managed_dbs As IEnumerable(Of CircuitOM) = Me._obtain_managed_dbs(_new_pairs, FeederSide.One, False)
            Call Me._playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Me.Internal, Me._box_with_final_circuits, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _new_pairs)
            Call Me._pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _new_pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' Does nothing while _no_layout is set. Cleanup through _after_modification runs only when
        ''' requested.
        ''' </summary>
        Protected Overridable Sub _layout_distribution_circuits(Optional _clean_up As Boolean = True)
            If Me._no_layout Then Exit Sub
            Call Me._layout_distribution_circuits_internal()
            If _clean_up Then
                Call Me._after_modification(True)
            End If

        End Sub
        ''' <summary>
        ''' Lays out every managed distribution circuit, not just the given one, and skips cleanup.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            Call Me._layout_distribution_circuits(False)
        End Sub
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInt32)
            Call Me._layout_distribution_circuits(False)
        End Sub
        Public Overridable Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInt32, _extension_board As LayoutOM, _extension_index As UInt32, Optional _handle_adjustment As Boolean = True)
            If Me._no_layout Then Exit Sub
            Call Me._do_the_layout_final_circuit_from_extension_board(circuit, index, _extension_board, _extension_index)
            Call Me._draw_conductors_final_circuits(Me.Atoms, Me.ManagedSwitchboards, AddressOf Me._pdraw_conductor, False)
            Call Me._handle_adjustment_dbs(True)
        End Sub
        ''' <summary>
        ''' Unlike LayoutDistributionCircuit, this runs with cleanup.
        ''' </summary>
        Public Overridable Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInt32, _extension_board As LayoutOM, _extension_index As UInt32)
            Call Me._layout_distribution_circuits()
        End Sub
        Protected Sub _do_layout_internal(_managed_dbs As IEnumerable(Of CircuitOM),
                                          _pairs As List(Of Algo.Triplet),
                                          _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate,
                                          Optional _side As FeederSide = FeederSide.One)

            ' Extensions are re-placed first so the boxes used below match their current
            ' positions.
            Call Me.Internal._replace_extensions(_side)
            Dim _box As Geometry.Box = Me.Internal._BigBoxQ(_side)
            _box = New Geometry.Box(Me._box_with_final_circuits)
            Call _playout_distribution_circuits(_managed_dbs, Me.Internal, _box, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups(Me, _managed_dbs, _pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' Each slot prefers the atom and falls back to the switchboard at the same index. Acting
        ''' extensions lay out their own final circuits inside the source box and append them to the
        ''' list, so the alignment that follows treats them together with the source's circuits.
        ''' </summary>
        Protected Sub _layout_extension_board_final_circuits(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _final_circuits As List(Of CircuitOM), _source_box As Geometry.Box)
            Dim _extension As LayoutOM
            For i As Integer = 0 To _atoms.Length - 1
                _extension = TryCast(_atoms(i), LayoutOM)
                If _extension Is Nothing Then
                    _extension = TryCast(_switchboards(i), LayoutOM)
                End If
                If _extension IsNot Nothing AndAlso _extension._acting_extension Then
                    ' An acting extension must be an ExtensionBoardOM, or the DirectCast throws.
                    Call DirectCast(_extension, ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
                End If
            Next
        End Sub
        Protected Sub _layout_extension_board_final_circuits(_final_circuits As List(Of CircuitOM), _source_box As Geometry.Box)
            Dim _extension As LayoutOM
            For i As Integer = 0 To Me.Atoms.Length - 1
                _extension = TryCast(Me.Atoms(i), LayoutOM)
                If _extension Is Nothing Then
                    _extension = TryCast(Me.ManagedSwitchboards(i), LayoutOM)
                End If
                If _extension IsNot Nothing AndAlso _extension._acting_extension Then
                    Call DirectCast(_extension, ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
                End If
            Next
        End Sub
        Protected Overridable Sub _layout_final_circuits_no_alignment_no_conductor(_final_circuits As List(Of CircuitOM))
            Call Me.Internal._replace_extensions
            Dim _box As Geometry.Box = Me.Internal._BigBoxQ
            _final_circuits.AddRange(Me.Atoms.Where(Function(_circuit) TypeOf _circuit Is GroupOM = False).ToList)
            Call Me._playout_final_circuits_extension_board(Me.Atoms, Me.Internal, Me.fpX, Me.fpY, _box)
            Call Me._layout_extension_board_final_circuits(Me.Atoms, Me.ManagedSwitchboards, _final_circuits, _box)
        End Sub

        ''' <summary>
        ''' The list of non-group circuits is taken before layout and grows with the extension
        ''' boards' circuits. Alignment and conductor drawing run last, on positions that are
        ''' already final.
        ''' </summary>
        Protected Sub _layout_final_circuits(
                                            _atoms As BasicContainer(Of CircuitOM),
                                            _switchboards As BasicContainer(Of CircuitOM),
                                            _side As FeederSide,
                                            _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Geometry.Box),
                                            _palign_final_circuits As _align_final_circuits_delegate,
                                            _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM)
                                            )
            Dim _final_circuits As List(Of CircuitOM) = _atoms.Where(Function(_circuit) TypeOf _circuit Is GroupOM = False).ToList
            Dim _obj As Object = Me.Internal._BigBoxQ(_side)
            Dim _final_circuits_box As Geometry.Box = Me._box_with_final_circuits
            Call _playout_final_circuits(_atoms, Me.Internal, Me.fpX, Me.fpY, _obj)
            Call Me._layout_extension_board_final_circuits(_atoms, _switchboards, _final_circuits, _obj)

            Call _palign_final_circuits(_final_circuits, Me.Internal)
            Call Me._draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit)
        End Sub

        Protected Sub _do_layout_step_one(_managed_dbs As IEnumerable(Of CircuitOM),
                                          _pairs As List(Of Algo.Triplet),
                                          _atoms As BasicContainer(Of CircuitOM),
                                          _switchboards As BasicContainer(Of CircuitOM),
                                          _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Geometry.Box),
                                          _palign_final_circuits As _align_final_circuits_delegate,
                                          _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM),
                                          _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate,
                                          Optional _side As FeederSide = FeederSide.One)

            Call Me.Internal._replace_extensions(_side)
            Call _layout_final_circuits(_atoms,
                                        _switchboards,
                                        _side,
                                        _playout_final_circuits,
                                        _palign_final_circuits,
                                        _pdraw_conductor_final_circuit)
        End Sub
        ''' <summary>
        ''' Must run after step one: the box used here includes the final circuits that step one
        ''' places.
        ''' </summary>
        Protected Sub _do_layout_step_two(_managed_dbs As IEnumerable(Of CircuitOM),
                                          _pairs As List(Of Algo.Triplet),
                                          _atoms As BasicContainer(Of CircuitOM),
                                          _switchboards As BasicContainer(Of CircuitOM),
                                          _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Geometry.Box),
                                          _palign_final_circuits As _align_final_circuits_delegate,
                                          _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM),
                                          _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate,
                                          Optional _side As FeederSide = FeederSide.One)
            Dim _box As Geometry.Box = Me._box_with_final_circuits
            Call _playout_distribution_circuits(_managed_dbs, Me.Internal, _box, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups(Me, _managed_dbs, _pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub
        ''' <summary>
        ''' Final circuits are placed first because the distribution circuits are laid out in the
        ''' box that contains them.
        ''' </summary>
        Protected Sub _do_layout_internal(_managed_dbs As IEnumerable(Of CircuitOM),
                                          _pairs As List(Of Algo.Triplet),
                                          _atoms As BasicContainer(Of CircuitOM),
                                          _switchboards As BasicContainer(Of CircuitOM),
                                          _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Geometry.Box),
                                          _palign_final_circuits As _align_final_circuits_delegate,
                                          _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM),
                                          _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate,
                                          Optional _side As FeederSide = FeederSide.One)

            ' Extensions are re-placed before anything reads the big box, so the box reflects
            ' where they currently sit.
            Call Me.Internal._replace_extensions(_side)
            Call _layout_final_circuits(_atoms,
                                        _switchboards,
                                        _side,
                                        _playout_final_circuits,
                                        _palign_final_circuits,
                                        _pdraw_conductor_final_circuit)

            Dim _box As Geometry.Box = Me._box_with_final_circuits

            Call _playout_distribution_circuits(_managed_dbs, Me.Internal, _box, Me.PositionX, Me.PositionY)
            Call Me._filter_managed_dbs(_managed_dbs, _pairs)
            Call _pdraw_conductors_groups(Me, _managed_dbs, _pairs, Me.PositionX, Me.PositionY, Me.switchboards_pX, Me.switchboards_pY)
        End Sub

        ''' <summary>
        ''' With _final_circuits False, only the distribution circuits and their conductors are
        ''' redone, and final circuits keep their positions.
        ''' </summary>
        Overrides Sub Layout(Optional _final_circuits As Boolean = True)
            Dim _new_pairs As List(Of Algo.Triplet)
            ' _obtain_managed_dbs fills _new_pairs by reference. The filtered managed list and the
            ' same pairs are then used for drawing conductors.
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
        ''' Each slot uses the atom or, if that is Nothing, the switchboard at the same index.
        ''' Acting extensions draw their own conductors. Groups are skipped unless _force_drawing is
        ''' set.
        ''' </summary>
        Protected Overridable Sub _draw_conductors_final_circuits(_list As BasicContainer(Of CircuitOM), _second_list As BasicContainer(Of CircuitOM), _pdraw_conductor As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), Optional _force_drawing As Boolean = False)
            Dim tmp As LayoutOM
            For i As Integer = 0 To _list.Length - 1
                Dim _circuit As CircuitOM = _list(i)
                If _circuit Is Nothing Then _circuit = _second_list(i)
                If _circuit IsNot Nothing Then
                    tmp = TryCast(_circuit, LayoutOM)
                    If tmp IsNot Nothing AndAlso tmp._acting_extension Then
                        Call DirectCast(tmp, ExtensionBoardOM)._draw_conductors_extension_board()
                    ElseIf Not TypeOf _circuit Is GroupOM OrElse _force_drawing Then

                        Call _pdraw_conductor(_list, Me.Internal, _circuit)
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' When PositionX still equals LastLayoutPadding, only alignment and conductors are redone
        ''' over the flattened circuits. Any other padding needs a full layout.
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
        ''' Extensions draw their own conductors, so group conductor drawing skips them.
        ''' </summary>
        Overrides Sub DrawConductorGroups(who As CircuitOM)
            If Helper._is_extension(who) Then Exit Sub
            MyBase.DrawConductorGroups(who)
        End Sub
        ''' <summary>
        ''' Boards being replaced are drawn through the non-auto DrawConductorGroups, which still
        ''' skips extensions.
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
        ''' Layout, raise-need-layout, the layout handler and regrow are all held off while the
        ''' board is built, so the single _RunLayout at the end sees it complete.
        ''' </summary>
        Protected Sub _add_extension_board_node(_db As ElectricalOMCommon.DistributionBoard)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _new_extension_board As LayoutOM
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow4 As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_extension_board_temp = Me.Extend("bar", _index, _db)
            _new_extension_board = _new_extension_board_temp
            Call Me._join_node_with_circuit_and_apply_phase(_new_extension_board_temp, _db)
            Call _new_extension_board_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_extension_board_temp._general_label(_db.getDescriptionForSchematic(False, False))
            ' Regrow is turned back on before Modules is set, so the size change can regrow the
            ' ways. The board's own layout handler is held off meanwhile.
            Me.EnableRegrow(_old_regrow4)
            Dim _old_layout5 As Guid = _new_extension_board.DisableLayoutHandlerAfter
            ' Module count is ways times type. For example, 12 ways with type 3 give 36 modules.
            DirectCast(_new_extension_board_temp, GroupOM).Modules = _db.ways_value * _db.type
            ' And evaluates both operands. The compacted-mode reset is skipped while copying.
            If Me.CompactedMode And Not Me.Copying Then
                Call Me._reset_connections_from_phase(Me._internal_index(_index), _new_extension_board_temp.Phase, Me._side(_index))
            End If
            _new_extension_board.EnableLayoutHandlerAfter(_old_layout5)

            ' Protective devices are installed at the board's real index only after the board
            ' occupies it.
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)

            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerIsolatorHandler
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerEarthHandler
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerSCHandler
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            ' The layout handler is re-enabled only after this layout run, so the handler does not
            ' fire for it.
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Same sequence as adding an extension board. The circuit kind comes from the element's
        ''' symbol name, and Modules is the element's type alone.
        ''' </summary>
        Protected Sub _add_floading_circuit_node(_db As ElectricalOMCommon.element)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow4 As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_extension_board_temp As Object = Me.InstallFloadingLoad(_db.TypeElement.SymbolName, _index, _db)
            Dim _new_extension_board As LayoutOM = _new_extension_board_temp
            Call _new_extension_board_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_extension_board_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Me.EnableRegrow(_old_regrow4)
            Dim _old_layout5 As Guid = _new_extension_board.DisableLayoutHandlerAfter

            DirectCast(_new_extension_board_temp, GroupOM).Modules = _db.type
            _new_extension_board.EnableLayoutHandlerAfter(_old_layout5)

            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_new_extension_board_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _new_extension_board.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub

        Protected Sub _add_motor_starter_node(_db As ElectricalOMCommon.DistributionBoard)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _new_motor_starter As LayoutOM
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _old_regrow4 As Guid = Me.DisableRegrow
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _new_motor_starter_temp = Me.InstallMotorStarter("7C856CD2D030981BE4C8CA11", _index, _db)
            _new_motor_starter = _new_motor_starter_temp
            Call _new_motor_starter_temp._conductor_label(_db.CableLabelForSchematic)
            Call _new_motor_starter_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Me.EnableRegrow(_old_regrow4)
            Dim _old_layout5 As Guid = _new_motor_starter.DisableLayoutHandlerAfter

            DirectCast(_new_motor_starter_temp, GroupOM).Modules = _db.type
            _new_motor_starter.EnableLayoutHandlerAfter(_old_layout5)

            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_new_motor_starter_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _new_motor_starter.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Regrow is not held off here, unlike for extension boards. The kind depends on whether
        ''' the board is a DC transformer and, if so, a DC-to-DC rectifier.
        ''' </summary>
        Protected Sub _add_transformer_node(_db As ElectricalOMCommon.DistributionBoard)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _transformer_temp As Object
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
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' StreetLight takes precedence over UnknownNet. With neither set, a plain junction box is
        ''' installed.
        ''' </summary>
        Protected Sub _add_junctionbox_node(_db As ElectricalOMCommon.DistributionBoard)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim junctionbox_type As String = "JunctionBox"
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
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' UPS units are installed through the junction-box path with the kind "UPS".
        ''' </summary>
        Protected Sub _add_UPS_node(_db As ElectricalOMCommon.DistributionBoard)
            Dim _root_container As ContainerType = Me._obtain_root_container
            Dim _old_layout1 As Guid = Me.DisableLayout
            Dim _old_raise_need_layout As Guid = Me.DisableRaiseNeedLayout
            Dim _old_layout3 As Guid = Me.DisableLayoutHandlerAfter
            Dim _index As UInt32 = Me._find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _ups_temp As Object = Me.InstallJunctionBox("UPS", _index, _db)
            Dim _ups As LayoutOM = _ups_temp
            Call _ups_temp._conductor_label(_db.CableLabelForSchematic)
            Call _ups_temp._general_label(_db.getDescriptionForSchematic(False, False))
            Call Me._install_protective_device_rcd(_db, _index)
            Call Me._install_protective_device_cpd(_db, _index)
            Call DirectCast(_ups_temp, GroupOM).Source.IncomerIsolatorHandler
            Call _ups.ShowConductor(Me.TreeNode)
            Me.EnableLayout(_old_layout1)
            Me.EnableRaiseNeedLayout(_old_raise_need_layout)
            Call Me._RunLayout(Me._side(_index), True)
            Me.EnableLayoutHandlerAfter(_old_layout3)
            Call Me.RaiseNeedLayout()
        End Sub
        ''' <summary>
        ''' Uses And, so both operands are always evaluated. kind is compared as a string.
        ''' </summary>
        Shared Function _is_junction_box(_ptr As ElectricalOMCommon.DistributionBoard)
            Return _ptr.isSwitchboard And _ptr.kind = "100"
        End Function
        Shared Function _is_transformer(_ptr As ElectricalOMCommon.DistributionBoard)
            Return _ptr.isSwitchboard And _ptr.kind = "102"
        End Function
        Shared Function _is_motor_starter(_ptr As ElectricalOMCommon.DistributionBoard)
            Return _ptr.isSwitchboard And _ptr.kind = "103"
        End Function
        Shared Function _is_ups(_ptr As ElectricalOMCommon.DistributionBoard)
            Return _ptr.isSwitchboard And _ptr.kind = "104"
        End Function
        ''' <summary>
        ''' A node that already has a circuit in ExtendedTag is re-attached: an acting-extension
        ''' distribution board whose tag is a switchboard goes through ExtendBySwitchboard at its
        ''' real index, and every other node goes to the base. Neither path touches
        ''' SkipExtensionForImportSpeed.
        ''' </summary>
        Overrides Sub _AddNode(node As Tree.TreeNode)

            ' The dispatch keys on the last segment of the node's runtime type name, so only a
            ' type named exactly DistributionBoard takes the board branch. Subclasses fall to the
            ' element branch.
            Dim _kind As String = node.GetType.ToString.Split(".").Last

            If node.ExtendedTag IsNot Nothing Then
                Dim _tag As Object = node.Tag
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
            ' Functions.SkipExtensionForImportSpeed is shared state. It is saved here, set for
            ' each kind below, and put back at the end, so nested adds see the value chosen for
            ' their own kind.
            Dim _old_value As Boolean = Functions.SkipExtensionForImportSpeed
            If _kind.CompareTo("DistributionBoard") = 0 Then
                Dim _db As DistributionBoard = node
                If _db.isSplitDB Then
                    ' Split boards set the skip flag only when this source's node is not a
                    ' switchboard and its kind is above zero. Otherwise the flag keeps the
                    ' caller's value.
                    If Not DirectCast(Me.TreeNode, ElectricalOMCommon.DistributionBoard).isSwitchboard AndAlso DirectCast(Me.TreeNode, ElectricalOMCommon.DistributionBoard).kind > 0 Then
                        Functions.SkipExtensionForImportSpeed = True
                    End If
                    Call Me._add_extension_board_node(node)
                ElseIf _is_junction_box(_db) Then
                    Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_junctionbox_node(node)
                ElseIf _is_transformer(_db) Then
                    Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_transformer_node(node)
                ElseIf _is_motor_starter(_db) Then
                    ' Motor starters clear the skip flag instead of setting it, unlike the other
                    ' switchboard kinds.
                    Functions.SkipExtensionForImportSpeed = False
                    Call Me._add_motor_starter_node(node)
                ElseIf _is_ups(_db) Then
                    Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_UPS_node(node)
                Else ' add(final circuit)
                    Call MyBase._AddNode(node)
                End If
            Else
                Dim _element As element = TryCast(node, element)
                If _element IsNot Nothing AndAlso _element.Floating Then
                    Functions.SkipExtensionForImportSpeed = True
                    Call Me._add_floading_circuit_node(node)
                Else
                    Call MyBase._AddNode(node)
                End If
            End If
            Functions.SkipExtensionForImportSpeed = _old_value
        End Sub
        ''' <summary>
        ''' The extension slot is detached before the base removal, while the index still matches
        ''' the atom. Removing a motor starter does not trigger a regrow. Every other extension
        ''' does, after the base has finished.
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
        ''' Same order as Remove: detach the slot first, then cut, then regrow for anything but a
        ''' motor starter.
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
        ''' Once the ways have moved, the extension at idx is re-placed to follow them.
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As FeederSide)
            Call MyBase._ways_repositioned_handler(who, feeder, idx, side)
            Call Me.Internal._place_extension(idx)
        End Sub
        ''' <summary>
        ''' Forwards to the side-aware overload, always on FeederSide.One.
        ''' </summary>
        Overrides Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            Call Me._install_protective_device_cpd(node, index, FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Overrides Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)
            Call Me._install_protective_device_rcd(node, index, FeederSide.One, 0, lindex, _label_properties)

        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Call Me._remove_protective_device_cpd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub
        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            Call Me._remove_protective_device_rcd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub
        ''' <summary>
        ''' Manual mode uses only the big box. Otherwise the final circuits' area is added.
        ''' </summary>
        Overrides Function _layout_box(_side As FeederSide, _manual_mode As Boolean) As Geometry.Box
            Dim _result As New Geometry.Box(Me.Internal._BigBox)
            If Not _manual_mode Then
                Call Me._final_circuits_to_layout_box(_result)
            End If
            Return _result
        End Function
        ''' <summary>
        ''' Does nothing once disposal has begun. The undo check runs before any change. Only an
        ''' extension that is found and is acting has its slot removed and the ways regrown.
        ''' </summary>
        Sub _remove_extension(_extension As LayoutOM)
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
