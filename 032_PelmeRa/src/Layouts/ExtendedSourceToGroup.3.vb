Imports MiviTro

Namespace Layouts
    <Serializable>
    Partial Public Class ExtendedSourceToGroup(Of SourceType As {PelmeRa.Primitives.FeederOM, Class, New}, ContainerType As {PelmeRa.Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements PelmeRa.Primitives.ExtendableOM

        Public Overrides Sub _pre_update_box()
            For Each _info As Groups.PositionInformation In _position_information(False)
                ' Only extension boards currently acting as extensions are updated; other circuits
                ' are left as they are.
                If TypeOf _info._circuit Is Primitives.ExtensionBoardOM AndAlso CType(_info._circuit, Primitives.LayoutOM)._acting_extension Then
                    _info._circuit.Update()
                End If
            Next
        End Sub

        ''' <summary>
        ''' Always returns Nothing here and leaves both ByRef outputs as the caller passed them;
        ''' overrides supply the mapping.
        ''' </summary>
        Public Overridable Function _determine_level_and_local_index(ByVal _global_index As UInteger, ByRef _level_index As Integer, ByRef _local_index As Integer) As VDFTypes.LowerLeveledFeeder
            Return Nothing
        End Function

        Protected Overridable Sub _playout_final_circuit_extension_board(ByVal _atoms As IEnumerable(Of Primitives.CircuitOM), ByVal _atom As Primitives.CircuitOM, ByVal index As UInteger, ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Geometry.Box)
            ' The runtime type of T1 picks the placement: Left and Right lay out vertically,
            ' Bottom and Top horizontally. Any other Algo.Relative type matches no branch and
            ' nothing is laid out. Side One is always used.
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                ' _source must be a DeviceManager; any other type makes CType throw
                ' InvalidCastException.
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, CType(_source, Primitives.DeviceManager), pX, pY, _box, VDFTypes.FeederSide.One)
            End If
        End Sub

        Protected Overridable Sub _playout_final_circuits_extension_board(ByVal _atoms As IEnumerable(Of Primitives.CircuitOM), ByVal _source As Object, ByVal pX As Double, ByVal pY As Double, ByVal _box As Geometry.Box)
            ' Same dispatch on T1 as for a single final circuit; _source is passed on uncast.
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, VDFTypes.FeederSide.One)
            End If
        End Sub

        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board(ByVal _all_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _source As Object, ByVal groupbox As Geometry.Box, ByVal pX As Double, ByVal pY As Double)
            ' Same dispatch on T1; distribution circuits are placed within groupbox.
            Dim _t As Type = T1.GetType()
            If _t Is GetType(Algo.Left) Then
                Algo._mgl(Of Algo.Left, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Right) Then
                Algo._mgl(Of Algo.Right, Algo.Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Bottom) Then
                Algo._mgl(Of Algo.Bottom, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            ElseIf _t Is GetType(Algo.Top) Then
                Algo._mgl(Of Algo.Top, Algo.Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, VDFTypes.FeederSide.One)
            End If
        End Sub

        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub

        Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Sub New(ByVal source_kind As String, ByVal _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Protected Sub _default_copy_constructor(ByVal cp As ExtendedSourceToGroup(Of SourceType, ContainerType))

        End Sub

        Sub New(ByVal cp As ExtendedSourceToGroup(Of SourceType, ContainerType))
            MyBase.New(cp)
            _default_copy_constructor(cp)
        End Sub

        Sub New(ByVal cp As ExtendedSourceToGroup(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
            ' Undo copies return straight after the base constructor: the copy hook is skipped and
            ' cable materials are not removed from Internal.
            If (_initialization_method = Elements.InitializationMethod.ForUndo) Then Return
            _default_copy_constructor(cp)
            ' Every copy not made for undo has its cable materials removed.
            Internal._remove_all_cables_materials()
        End Sub

        Public Overrides Sub _finish_undo_redo()
            MyBase._finish_undo_redo()
        End Sub

        Public Overrides Function clone() As PelmeRa.Primitives.ExposedOM
            ' Uses the one-argument copy constructor, which keeps cable materials;
            ' clone_no_children goes through Normal initialization, which removes them.
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As PelmeRa.Primitives.ExposedLayoutOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me, Elements.InitializationMethod.Normal)
        End Function

        Protected Overridable Function _obtain_graphic_from_index(ByVal _index As Integer) As PelmeRa.VDFTypes.MixedFeeder
            Return _source.Internal
        End Function

        Protected Overridable Sub _fill_extensions_internal()
            Dim _ext As PelmeRa.Primitives.LayoutOM
            ' Every slot of Atoms is visited, so the extension container ends up matching it. A
            ' slot is set only for a visible board acting as an extension and cleared in every
            ' other case, including boards hidden for presentation mode.
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                _ext = TryCast(_circuit_extended(i, False), Primitives.LayoutOM)
                If _ext IsNot Nothing AndAlso _ext._acting_extension AndAlso Not CType(_ext, Primitives.CircuitOM)._hidden_for_presentation_mode Then
                    _source.Internal.Extension(i) = _ext.Internal
                Else
                    _source.Internal._remove_extension_at(i)
                End If
            Next
        End Sub

        Public Overridable Sub _fill_extensions_container() Implements Primitives.ExtendableOM._fill_extensions_container
            _fill_extensions_internal()
        End Sub

        ''' <summary>
        ''' The side is ignored; both overloads rebuild the whole container.
        ''' </summary>
        Public Overridable Sub _fill_extensions_container(ByVal _side As VDFTypes.FeederSide) Implements Primitives.ExtendableOM._fill_extensions_container
            _fill_extensions_internal()
        End Sub

        Public Overridable Sub _replace_extension(ByVal extension As Primitives.CircuitOM) Implements Primitives.ExtendableOM._replace_extension
            Dim pos As UInteger = _index_of(extension)
            ' The container position is translated with _internal_index before the extension is
            ' placed; update, full layout and the need-layout event follow in that order.
            Internal._place_extension(_internal_index(pos))
            Update()
            _RunLayout(True)
            RaiseNeedLayout()
        End Sub

        Protected Overridable Function _prepare_transformer(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            ' Only a three-phase node gets the three-phase class; every other phase gets the
            ' single-phase one.
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhTransformerB(extension_kind)
            Else
                _ext = New _1PhTransformerB(extension_kind)
            End If
            ' The node is joined before _treat_layout_bypass, which does nothing in this class.
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        Protected Overridable Function _prepare_junction_box(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhTransformerB(extension_kind)
            Else
                _ext = New _1PhTransformerB(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        Protected Overridable Function _prepare_motor_starter(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhMotorStarter(extension_kind)
            Else
                _ext = New _1PhMotorStarter(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        Protected Overridable Function _prepare_extension(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As PelmeRa.Primitives.CircuitOM
            Dim _ext As PelmeRa.Primitives.CircuitOM
            Dim p As ElectricalOMCommon.Elements.Phase = ElectricalOMCommon.element._find_phase(_node)
            If p = ElectricalOMCommon.Elements.Phase.Three Then
                _ext = New _3PhExtensionBoard(extension_kind)
            Else
                _ext = New _1PhExtensionBoard(extension_kind)
            End If
            _join_node_with_circuit(_ext, _node)
            _treat_layout_bypass(_ext)
            Return _ext
        End Function

        Protected Overridable Function _treat_connection_before_installation(ByVal _connection As Primitives.ExtensionBoardOM) As Boolean
            Return False
        End Function

        Protected Overridable Sub _treat_layout_bypass(ByVal _extension As Primitives.ExtensionBoardOM)

        End Sub

        Public Overridable Function InstallTransformer(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallTransformer
            ' The prepared circuit is narrowed to SwitchBoardOM.
            ' _treat_connection_before_installation returns False in this class, so
            ' ExtendBySwitchboard registers it as an extension with layout and regrow suspended.
            ' The Else path installs the power supply without registering an extension.
            Dim _ext As Primitives.SwitchBoardOM = _prepare_transformer(extension_kind, index, _node)
            If Not _treat_connection_before_installation(_ext) Then
                ExtendBySwitchboard(_ext, index)
            Else
                _ext.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            End If
            Return _ext
        End Function

        Public Overridable Function InstallJunctionBox(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallJunctionBox
            ' Same two installation paths as InstallTransformer.
            Dim _ext As Primitives.SwitchBoardOM = _prepare_junction_box(extension_kind, index, _node)
            If Not _treat_connection_before_installation(_ext) Then
                ExtendBySwitchboard(_ext, index)
            Else
                _ext.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            End If
            Return _ext
        End Function

        Public Overridable Function InstallMotorStarter(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.InstallMotorStarter
            Dim _ext As Primitives.CircuitOM = _prepare_motor_starter(extension_kind, index, _node)
            _treat_layout_bypass(_ext)
            ' Motor starters are added through _AddNoLayout, so they become extensions only when
            ' _condition_for_extension holds for them.
            _AddNoLayout(_ext, index)
            Return _ext
        End Function

        Public Overridable Function Extend(ByVal extension_kind As String, ByVal index As UInteger, ByVal _node As ElectricalOMCommon.Tree.TreeNode) As Object Implements Primitives.ExtendableOM.Extend
            Dim _ext As Primitives.CircuitOM = _prepare_extension(extension_kind, index, _node)
            _AddNoLayout(_ext, index)
            Return _ext
        End Function

        Public Overridable Sub Extend(ByVal _extension As Primitives.LayoutOM, ByVal index As Integer) Implements Primitives.ExtendableOM.Extend
            _AddNoLayout(_extension, index)
        End Sub

        Public Overridable Sub Extend(ByVal _extension As Primitives.LayoutOM) Implements Primitives.ExtendableOM.Extend
            ' Suspending layout and regrow before the add keeps the add from laying out;
            ' _extend_internal re-enables both with these tokens.
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _AddNoLayout(_extension)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _need_layout_guid, _regrow_guid)
        End Sub

        Public Overridable Sub ExtendBySwitchboard(ByVal _extension As Primitives.SwitchBoardOM) Implements Primitives.ExtendableOM.ExtendBySwitchboard
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _extension.InstallPowerSupply(Me, _obtain_root_container, Nothing, Nothing)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _need_layout_guid, _regrow_guid)
        End Sub

        Public Overridable Sub ExtendBySwitchboard(ByVal _extension As PelmeRa.Primitives.SwitchBoardOM, ByVal index As Integer) Implements Primitives.ExtendableOM.ExtendBySwitchboard
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            ' Sub-index 0 is used with the requested index, and the same index then registers the
            ' extension.
            _extension.InstallPowerSupplyAt(Me, 0UI, _obtain_root_container, index)
            _extend_internal(_extension, index, _need_layout_guid, _regrow_guid)
        End Sub

        Protected Overridable Sub _extend_internal(ByVal _extension As Primitives.CircuitOM, ByVal index As UInteger,
                                                   ByVal _layout_guid As Guid, ByVal _regrow_guid As Guid, Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' The extension is registered in Internal before layout and regrow are switched back
            ' on, so the regrow below already sees it. Each Enable call must receive the token its
            ' matching Disable call returned.
            Internal._extend(_extension.Internal, _internal_index(index), side)
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)
            ' In a single-line If every colon-separated statement belongs to the condition. So
            ' while copying, neither Regrow nor the compacted-mode connection reset runs, and the
            ' reset also needs CompactedMode.
            If _regrow_for_extension_condition() Then Regrow() : If CompactedMode Then _reset_connections_from_phase(_internal_index(index), _extension.Phase, side)
        End Sub

        Protected Overridable Function _regrow_for_extension_condition() As Boolean
            Return Not Copying()
        End Function

        Protected Overridable Function _regrow_for_compacted_mode_condition() As Boolean
            Return Not Copying()
        End Function

        Public Overrides Sub _AddNoLayout(ByVal where As Primitives.CircuitOM, ByVal index As UInteger)
            ' Layout and regrow are suspended around the base add so it cannot lay out before the
            ' extension is registered. Each branch below hands both tokens back exactly once.
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()

            MyBase._AddNoLayout(where, index)

            If _condition_for_extension(where) Then
                _extend_internal(where, index, _need_layout_guid, _regrow_guid)
            Else
                EnableLayout(_need_layout_guid)
                EnableRegrow(_regrow_guid)
                ' Regrow and the connection reset both sit inside this single-line If. They run
                ' only for group circuits in compacted mode when not copying; other non-extension
                ' circuits just get layout and regrow re-enabled.
                If _regrow_for_compacted_mode_condition() AndAlso CompactedMode AndAlso TypeOf where Is Primitives.GroupOM Then Regrow() : _reset_connections_from_phase(_internal_index(index), where.Phase, _side(index))
            End If
        End Sub

        Public Overrides Sub _update_shape_to_vdgroup(ByVal _circuit As Primitives.CircuitOM)
            MyBase._update_shape_to_vdgroup(_circuit)
            If (Helper._is_extension(_circuit)) Then _fill_extensions_container()
        End Sub

        Public Overrides Sub _restore_old_state()
            _fill_extensions_container()
            MyBase._restore_old_state()
        End Sub

        Public Overrides Sub _RemoveNoLayout(ByVal where As Primitives.CircuitOM, ByVal index As UInteger, Optional ByVal dispose As Boolean = True)
            Dim old_object As Primitives.CircuitOM = Atoms.ActualStore(index)
            ' The extension entry is dropped before the base removal, using index and side while
            ' the slot still holds the circuit.
            If _condition_for_extension(where) Then Internal._remove_extension_at(_internal_index(index), _side(index))
            MyBase._RemoveNoLayout(where, index, dispose)
        End Sub

        Public Overrides Sub _AddCopy(ByVal where As Primitives.CircuitOM, ByVal index As UInteger)
            Dim _need_layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()

            MyBase._AddCopy(where, index)

            If _condition_for_extension(where) Then
                _extend_internal(where, index, _need_layout_guid, _regrow_guid)
            Else
                EnableLayout(_need_layout_guid)
                EnableRegrow(_regrow_guid)
            End If
        End Sub

        ''' <summary>
        ''' No return type is declared, so the Boolean comes back as Object. A switchboard counts as
        ''' an extension only while it is not changing supply; any other extension always counts,
        ''' non-extensions never.
        ''' </summary>
        Function _condition_for_extension(ByVal who As Primitives.CircuitOM)
            If (Helper._is_extension(who)) Then
                Dim obj As PelmeRa.Primitives.SwitchBoardOM = TryCast(who, PelmeRa.Primitives.SwitchBoardOM)
                If (obj IsNot Nothing) Then
                    Return Not obj.ChangingSupply()
                End If
                Return True
            End If
            Return False
        End Function

        Public Overrides Sub Add(ByVal who As Primitives.CircuitOM)
            If _condition_for_extension(who) Then
                Extend(who)
            Else
                MyBase.Add(who)
            End If
        End Sub

        Public Overrides Sub Add(ByVal who As Primitives.CircuitOM, ByVal idx As UInteger)
            If _condition_for_extension(who) Then
                Extend(who, idx)
            Else
                MyBase.Add(who, idx)
            End If
        End Sub

        Protected Overrides Sub _standard_regrow(ByVal length As UInteger)
            ' Breadth and way width are copied onto Internal before _draw_ways, so the ways are
            ' drawn with the current values.
            Internal._final_circuit_standard_breadth = _final_circuit_standard_breadth
            Internal._way_width = _way_width
            Internal._draw_ways()
        End Sub

        Public Overrides ReadOnly Property TotalNumberOfModules(Optional ByVal side As VDFTypes.FeederSide = VDFTypes.FeederSide.One) As UInteger
            Get
                ' Compacted mode counts modules with the alternate routine; the side argument is
                ' not used.
                If CompactedMode Then Return _total_number_of_modules_alt_internal(Atoms, ManagedSwitchboards)
                Return _total_number_of_modules_internal(Atoms, ManagedSwitchboards)
            End Get
        End Property

        Protected Function _obtain_atoms_extended_internal(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM)) As IEnumerable(Of Primitives.CircuitOM)
            Dim _to_ret As New List(Of Primitives.CircuitOM), _circ As Primitives.CircuitOM
            ' Atoms and ManagedSwitchboards are read by the same index, so a slot empty in Atoms
            ' is taken from the switchboard at that position. Extensions contribute their own
            ' flattened circuits recursively, groups are left out, and in the Else branch a
            ' Nothing slot is skipped. Example: slots holding final circuit A, extension board E
            ' with B and C, and group G yield A, B, C.
            For i As Integer = 0 To CInt(_atoms.Length - 1)
                _circ = _atoms(i)
                If _circ Is Nothing Then
                    _circ = _switchboards(i)
                End If
                If (Helper._is_extension(_circ)) Then
                    _to_ret.AddRange(CType(_circ, Primitives.ExtendableOM)._obtain_atoms_extended())
                Else
                    If (_circ IsNot Nothing) AndAlso Not TypeOf _circ Is Primitives.GroupOM Then
                        _to_ret.Add(_circ)
                    End If
                End If
            Next
            Return _to_ret
        End Function

        Protected Overridable Function _obtain_atoms_extended() As IEnumerable(Of Primitives.CircuitOM)
            Return _obtain_atoms_extended_internal(Atoms, ManagedSwitchboards)
        End Function

        Private Function _obtain_atoms_extended1() As IEnumerable(Of Primitives.CircuitOM) Implements Primitives.ExtendableOM._obtain_atoms_extended
            Return _obtain_atoms_extended()
        End Function

        Protected Overridable Function _big_box(ByVal _side As VDFTypes.FeederSide) As Geometry.Box
            Dim _to_ret As New Geometry.Box()
            _to_ret.AddBox(Internal._BigBox(_side))
            Return _to_ret
        End Function

        Protected Overrides Function _box_with_final_circuits() As Geometry.Box
            ' The board's big box, widened by the final circuits.
            Dim bb = Internal._BigBox()
            _final_circuits_to_layout_box(bb)
            Return bb
        End Function

        Protected Overridable Sub _do_the_layout_final_circuit(ByVal _circuit As Primitives.CircuitOM, ByVal _index As Integer)
            Dim _atoms As IEnumerable(Of Primitives.CircuitOM) = _obtain_atoms_extended()
            ' The flattened list is passed so circuits inside extension boards are counted in the
            ' placement.
            _playout_final_circuit_extension_board(_atoms, _circuit, _index, Internal, fpX, fpY, Internal._BigBox)
        End Sub

        Protected Overridable Sub _do_the_layout_final_circuit_from_extension_board(ByVal _circuit As Primitives.CircuitOM, ByVal _index As Integer, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInteger)
            Dim _atoms As IEnumerable(Of Primitives.CircuitOM) = _obtain_atoms_extended()
            _playout_final_circuit_extension_board(_atoms, _circuit, _index, _extension_board.Internal, fpX, fpY, Internal._BigBox)
        End Sub

        Public Overloads Overrides Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, Optional ByVal _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuit
            ' In compacted mode a circuit not forced to display is skipped, and no conductors are
            ' redrawn.
            If CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            ' circuit must be in Atoms; otherwise IndexOf gives -1, which is not a valid UInteger
            ' index for the placement call.
            Dim _index As Integer = Atoms.IndexOf(circuit)
            _do_the_layout_final_circuit(circuit, _index)
            ' Conductors for all circuits are redrawn, not just this one.
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)

        End Sub

        Public Overloads Overrides Sub LayoutFinalCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger, Optional ByVal _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuit
            If CompactedMode AndAlso Not circuit._forced_display Then Exit Sub
            _do_the_layout_final_circuit(circuit, index)
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)
        End Sub


        Protected Sub _layout_distribution_circuits_internal()
            Dim p_dbs As IEnumerable(Of Primitives.CircuitOM)
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            p_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            ' The box handed over already includes the final circuits as currently placed.
            _playout_distribution_circuits_auto_mode_extension_board(p_dbs, Internal, _box_with_final_circuits(), pX, pY)
            ' The managed list is filtered after placement and before conductors, so conductors
            ' are drawn only for what the filter keeps.
            _filter_managed_dbs(p_dbs, _pairs)
            _pdraw_conductors_groups_auto_mode(Me, p_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        Protected Overridable Sub _layout_distribution_circuits(Optional ByVal _clean_up As Boolean = True)
            ' With layout off, nothing is laid out and no cleanup runs.
            If _no_layout Then Exit Sub
            _layout_distribution_circuits_internal()
            If _clean_up Then _after_modification(True)
        End Sub

        Public Overloads Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM)
            ' The circuit argument is ignored: all distribution circuits are laid out again,
            ' without the _after_modification cleanup.
            _layout_distribution_circuits(False)
        End Sub

        Public Overloads Overrides Sub LayoutDistributionCircuit(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger)
            _layout_distribution_circuits(False)
        End Sub

        Public Overridable Sub LayoutFinalCircuitFromExtensionBoard(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInteger, Optional ByVal _handle_adjustment As Boolean = True) Implements Primitives.ExtendableOM.LayoutFinalCircuitFromExtensionBoard
            If _no_layout Then Return

            _do_the_layout_final_circuit_from_extension_board(circuit, index, _extension_board, _extension_index)
            'draw conductor return
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)
        End Sub

        Public Overridable Sub LayoutDistributionCircuitFromExtensionBoard(ByVal circuit As Primitives.CircuitOM, ByVal index As UInteger, ByVal _extension_board As Primitives.LayoutOM, ByVal _extension_index As UInteger) Implements Primitives.ExtendableOM.LayoutDistributionCircuitFromExtensionBoard
            ' Unlike LayoutDistributionCircuit, this path runs the cleanup.
            _layout_distribution_circuits()
        End Sub

        Protected Sub _do_layout_internal(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _pairs As List(Of Algo.Triplet), _
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' Extensions are replaced for the side before any box is read.
            Internal._replace_extensions(_side)
            Dim _bq As Geometry.Box = Internal._BigBoxQ(_side)
            Dim _ba As New Geometry.Box(_box_with_final_circuits)

            _playout_distribution_circuits(_managed_dbs, Internal, _ba, pX, pY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        Protected Sub _layout_extension_board_final_circuits(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                                             ByVal _final_circuits As List(Of Primitives.CircuitOM), ByVal _source_box As Geometry.Box)
            Dim _layout As Primitives.LayoutOM
            ' Slots are read from _atoms, falling back to _switchboards at the same index when
            ' empty. Only layouts acting as extensions lay out their final circuits, appending
            ' them to _final_circuits.
            For i As Integer = 0 To CInt(_atoms.Length - 1)
                _layout = TryCast(_atoms(i), Primitives.LayoutOM)
                If _layout Is Nothing Then _layout = TryCast(_switchboards(i), Primitives.LayoutOM)
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, Primitives.ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
            Next
        End Sub

        Protected Sub _layout_extension_board_final_circuits(ByVal _final_circuits As List(Of Primitives.CircuitOM), ByVal _source_box As Geometry.Box)
            Dim _layout As Primitives.LayoutOM
            For i As Integer = 0 To CInt(Atoms.Length - 1)
                ' Same loop over this board's own Atoms and ManagedSwitchboards.
                _layout = TryCast(Atoms(i), Primitives.LayoutOM)
                If _layout Is Nothing Then _layout = TryCast(ManagedSwitchboards(i), Primitives.LayoutOM)
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, Primitives.ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
            Next
        End Sub

        Protected Overridable Sub _layout_final_circuits_no_alignment_no_conductor(ByVal _final_circuits As List(Of Primitives.CircuitOM))
            Internal._replace_extensions()
            Dim _ba As Geometry.Box = Internal._BigBoxQ
            ' Only non-group atoms go in; extension boards append their own final circuits in the
            ' call below.
            _final_circuits.AddRange(Atoms.Where(Function(_circuit) TypeOf (_circuit) IsNot Primitives.GroupOM).ToList)
            _playout_final_circuits_extension_board(Atoms, Internal, fpX, fpY, _ba)
            _layout_extension_board_final_circuits(Atoms, ManagedSwitchboards, _final_circuits, _ba)
        End Sub

        Protected Sub _layout_final_circuits(ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                             ByVal _side As VDFTypes.FeederSide,
                                             ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                             ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                             ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM))
            Dim _ba As Geometry.Box
            Dim _final_circuits As List(Of Primitives.CircuitOM) = _atoms.Where(Function(_circuit) TypeOf (_circuit) IsNot Primitives.GroupOM).ToList
            Dim bq = Internal._BigBoxQ(_side) 'getting the _BigBox() seems to be adding the board conductor in course
            _ba = _box_with_final_circuits()
            ' Order matters: this board places its final circuits, acting extension boards place
            ' theirs in the same box and append them to the list, the whole list is aligned
            ' against Internal, and conductors are drawn last on the aligned positions.
            _playout_final_circuits.Invoke(_atoms, Internal, fpX, fpY, bq)
            _layout_extension_board_final_circuits(_atoms, _switchboards, _final_circuits, bq)
            _palign_final_circuits(_final_circuits, Internal)
            _draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit)
        End Sub

        Protected Sub _do_layout_step_one(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            ' Extensions are replaced here only; step two relies on this having run for the same
            ' side.
            Internal._replace_extensions(_side)

            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)
        End Sub

        Protected Sub _do_layout_step_two(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM), ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            '_side was handled in the prior stage


            Dim _ba As Geometry.Box = _box_with_final_circuits()

            _playout_distribution_circuits(_managed_dbs, Internal, _ba, pX, pY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        Protected Sub _do_layout_internal(ByVal _managed_dbs As IEnumerable(Of Primitives.CircuitOM),
                                          ByVal _pairs As List(Of Algo.Triplet),
                                          ByVal _atoms As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _switchboards As Groups.BasicContainer(Of Primitives.CircuitOM),
                                          ByVal _playout_final_circuits As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Double, Double, Geometry.Box),
                                          ByVal _palign_final_circuits As _align_final_circuits_delegate,
                                          ByVal _pdraw_conductor_final_circuit As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM),
                                          ByVal _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate,
                                          ByVal _pdraw_conductors_groups As _draw_conductor_groups_auto_mode_new_delegate, Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            Dim _ba As Geometry.Box
            Internal._replace_extensions(_side)
            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)

            ' The box is taken after the final circuits are laid out, so distribution circuits are
            ' placed against their new extent.
            _ba = _box_with_final_circuits()
            _playout_distribution_circuits(_managed_dbs, Internal, _ba, pX, pY)
            _filter_managed_dbs(_managed_dbs, _pairs)
            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        Public Overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)
            Dim p_dbs As IEnumerable(Of Primitives.CircuitOM)
            Dim _pairs As List(Of Algo.Triplet) = Nothing
            p_dbs = _obtain_managed_dbs(_pairs, VDFTypes.FeederSide.One, False)

            ' Without final circuits the shorter overload runs, which still replaces extensions
            ' before laying out distribution circuits.
            If _final_circuits Then _do_layout_internal(p_dbs, _pairs, Atoms, ManagedSwitchboards, AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits,
                                                        AddressOf _pdraw_conductor, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode) _
            Else _do_layout_internal(p_dbs, _pairs, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
        End Sub

        Protected Overridable Sub _draw_conductors_final_circuits(ByVal _list As Groups.BasicContainer(Of Primitives.CircuitOM), ByVal _second_list As Groups.BasicContainer(Of Primitives.CircuitOM),
                                                                  ByVal _pdraw_conductor As Action(Of Groups.BasicContainer(Of Primitives.CircuitOM), Object, Primitives.CircuitOM), Optional ByVal _force_drawing As Boolean = False)
            Dim _layout As Primitives.LayoutOM
            Dim _circuit As Primitives.CircuitOM
            For i As Integer = 0 To CInt(_list.Length - 1)
                _circuit = _list(i)
                If _circuit Is Nothing Then _circuit = _second_list(i)
                If _circuit Is Nothing Then Continue For
                _layout = TryCast(_circuit, PelmeRa.Primitives.LayoutOM)
                ' Boards acting as extensions draw their own conductors and never go through
                ' _pdraw_conductor, even when _force_drawing is set. Groups are drawn only when
                ' _force_drawing is True. Or evaluates both operands.
                If (_layout IsNot Nothing) AndAlso _layout._acting_extension Then DirectCast(_layout, PelmeRa.Primitives.ExtensionBoardOM)._draw_conductors_extension_board() _
                Else If (TypeOf (_circuit) IsNot Primitives.GroupOM) Or _force_drawing Then _pdraw_conductor(_list, Internal, _circuit)
            Next
        End Sub

        Public Overrides Sub _HandleAdjustment(Optional ByVal _side As VDFTypes.FeederSide = VDFTypes.FeederSide.One)
            'any reason should prevent a chance for proper layout
            'in case the the obtained box is valid, we can single out the positions
            If LastLayoutPadding <> pX Then _RunLayout(True) : Exit Sub 'layout is immediate

            Dim _all_dbs As IEnumerable(Of Primitives.CircuitOM) = _obtain_atoms_extended()
            Internal._replace_extensions()
            ' All flattened circuits, including those inside extension boards, are realigned;
            ' _side is not used.
            _palign_final_circuits(_all_dbs, Internal)
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(False)
        End Sub

        Public Overrides Sub DrawConductorGroups(ByVal who As Primitives.CircuitOM)
            ' Extensions draw their own conductors, so the base drawing is bypassed for them.
            If Not Helper._is_extension(who) Then MyBase.DrawConductorGroups(who)
        End Sub

        Public Overrides Sub DrawConductorGroupsAutoMode(ByVal who As Primitives.CircuitOM)
            ' A circuit under replacement is drawn with the non-auto path; extensions are skipped
            ' by both paths.
            If who.UndergoingReplacement Then DrawConductorGroups(who) : Exit Sub

            If Not Helper._is_extension(who) Then MyBase.DrawConductorGroupsAutoMode(who)
        End Sub

        Protected Sub _add_extension_board_node(ByVal _db As ElectricalOMCommon.db)
            Dim _ele As Object
            Dim _rt As RootContainer = _obtain_root_container()
            ' All four switches are suspended for the whole insertion; each token goes back to its
            ' matching Enable call below.
            Dim _nid As Guid = DisableLayout()
            Dim _rsnl As Guid = DisableRaiseNeedLayout()
            Dim _lhb As Guid = DisableLayoutHandlerAfter()
            Dim _gnl As Guid = DisableRegrow()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, _source.TreeNode)
            Dim _layout As Primitives.LayoutOM
            Dim _guid As Guid

            _ele = Extend("bar", _index, _db)
            _layout = _ele
            _join_node_with_circuit_and_apply_phase(_ele, _db)
            _ele._conductor_label(_db.CableLabelForSchematic)
            _ele._general_label(_db.getDescriptionForSchematic)
            EnableRegrow(_gnl)
            _guid = _layout.DisableLayoutHandlerAfter()
            ' Regrow is back on, but the board's own layout handler is held off while Modules
            ' changes. Modules is ways times type, e.g. ways_value 12 and type 3 give 36.
            _ele.Modules = _db.ways_value * _db.type
            ' And evaluates Copying even outside compacted mode; the connection reset runs only in
            ' compacted mode when not copying.
            If CompactedMode And Not Copying() Then _reset_connections_from_phase(_internal_index(_index), _ele.Phase, _side(_index))
            _layout.EnableLayoutHandlerAfter(_guid)
            ' Protective devices are installed after the board exists, RCD before CPD, at the same
            ' index.
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            ' The incomer handlers on the new board's source run after both protective devices are
            ' installed.
            _ele.Source.IncomerIsolatorHandler()
            _ele.Source.IncomerEarthHandler()
            _ele.Source.IncomerSCHandler()

            ' Layout comes back on only after the element, its labels and both protective devices
            ' are in place, so a single _RunLayout covers the whole insertion. RaiseNeedLayout is
            ' re-enabled before it and fired last.
            EnableLayout(_nid)
            EnableRaiseNeedLayout(_rsnl)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_lhb)
            RaiseNeedLayout()
        End Sub

        Protected Sub _add_motor_starter_node(ByVal _db As ElectricalOMCommon.db)
            Dim _ele As Object
            Dim _rt As RootContainer = _obtain_root_container()
            Dim _nid As Guid = DisableLayout()
            Dim _rsnl As Guid = DisableRaiseNeedLayout()
            Dim _lhb As Guid = DisableLayoutHandlerAfter()
            Dim _gnl As Guid = DisableRegrow()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, _source.TreeNode)
            Dim _layout As Primitives.LayoutOM
            Dim _guid As Guid

            _ele = InstallMotorStarter("7C856CD2D030981BE4C8CA11", _index, _db)
            _layout = _ele
            _ele._conductor_label(_db.CableLabelForSchematic)
            _ele._general_label(_db.getDescriptionForSchematic)
            EnableRegrow(_gnl)
            _guid = _layout.DisableLayoutHandlerAfter()
            ' Motor starter modules come from type alone, without the ways factor used for
            ' extension boards.
            _ele.Modules = _db.type
            _layout.EnableLayoutHandlerAfter(_guid)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            _ele.Source.IncomerIsolatorHandler()

            ' ShowConductor runs while layout is still suspended.
            _ele.ShowConductor()
            EnableLayout(_nid)
            EnableRaiseNeedLayout(_rsnl)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_lhb)
            RaiseNeedLayout()
        End Sub

        Protected Sub _add_transformer_node(ByVal _db As ElectricalOMCommon.db)
            Dim _ele As Object
            Dim _rt As RootContainer = _obtain_root_container()
            Dim _nid As Guid = DisableLayout()
            Dim _rsnl As Guid = DisableRaiseNeedLayout()
            Dim _lhb As Guid = DisableLayoutHandlerAfter()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, _source.TreeNode)
            Dim _layout As Primitives.LayoutOM

            ' _TransformerDC picks which kind string the transformer is built with.
            If _db._TransformerDC Then
                _ele = InstallTransformer("B1E99CFEB76E62C3F5D3C23", _index, _db)
            Else
                _ele = InstallTransformer("B8F20483383A3EE4BDA05815", _index, _db)
            End If
            _layout = _ele
            _ele._conductor_label(_db.CableLabelForSchematic)
            _ele._general_label(_db.getDescriptionForSchematic)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            _ele.Source.IncomerIsolatorHandler()

            EnableLayout(_nid)
            EnableRaiseNeedLayout(_rsnl)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_lhb)
            RaiseNeedLayout()
        End Sub

        Protected Sub _add_junctionbox_node(ByVal _db As ElectricalOMCommon.db)
            Dim _ele As Object
            Dim _rt As RootContainer = _obtain_root_container()
            Dim _nid As Guid = DisableLayout()
            Dim _rsnl As Guid = DisableRaiseNeedLayout()
            Dim _lhb As Guid = DisableLayoutHandlerAfter()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, _source.TreeNode)
            Dim _kind As String = "JunctionBox"
            Dim _layout As Primitives.LayoutOM

            ' Street-light junction boxes are built with kind LightingColumn instead of
            ' JunctionBox.
            If (_db.StreetLight) Then _kind = "LightingColumn"
            _ele = InstallJunctionBox(_kind, _index, _db)
            _layout = _ele
            _ele._conductor_label(_db.CableLabelForSchematic)
            _ele._general_label(_db.getDescriptionForSchematic)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            _ele.Source.IncomerIsolatorHandler()

            _ele.ShowConductor()
            EnableLayout(_nid)
            EnableRaiseNeedLayout(_rsnl)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_lhb)
            RaiseNeedLayout()
        End Sub

        Protected Sub _add_UPS_node(ByVal _db As ElectricalOMCommon.db)
            Dim _ele As Object
            Dim _rt As RootContainer = _obtain_root_container()
            Dim _nid As Guid = DisableLayout()
            Dim _rsnl As Guid = DisableRaiseNeedLayout()
            Dim _lhb As Guid = DisableLayoutHandlerAfter()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, _source.TreeNode)
            Dim _layout As Primitives.LayoutOM

            ' UPS units go through the junction-box install path; only the kind string differs.
            _ele = InstallJunctionBox("UPS", _index, _db)
            _layout = _ele
            _ele._conductor_label(_db.CableLabelForSchematic)
            _ele._general_label(_db.getDescriptionForSchematic)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            _ele.Source.IncomerIsolatorHandler()

            _ele.ShowConductor()
            EnableLayout(_nid)
            EnableRaiseNeedLayout(_rsnl)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_lhb)
            RaiseNeedLayout()
        End Sub

        Public Shared Function _is_junction_box(ByVal _ptr As ElectricalOMCommon.db)
            ' The four kind codes are distinct, so at most one of these tests holds for a given
            ' db. And evaluates kind even when isSwitchboard is False. With no declared return
            ' type these functions return Object.
            Return _ptr.isSwitchboard And _ptr.kind = "100"
        End Function

        Public Shared Function _is_transformer(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "102"
        End Function

        Public Shared Function _is_motor_starter(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "103"
        End Function

        Public Shared Function _is_ups(ByVal _ptr As ElectricalOMCommon.db)
            Return _ptr.isSwitchboard And _ptr.kind = "104"
        End Function

        Public Overrides Sub _AddNode(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            ' Only the simple class name is compared, so any node class named exactly db, in
            ' whatever namespace, takes the special paths below.
            Dim _type As String = node.GetType().ToString
            Dim _only_type As String = _type.Split("."c).Last
            If node.ExtendedTag IsNot Nothing Then
                'this code returns whenever the object was by any other means installed in the extension tree
                Dim old_sb As Primitives.SwitchBoardOM = TryCast(node.Tag, Primitives.SwitchBoardOM)
                Dim _index As UInteger = _find_real_index_from_node_index(node, TreeNode)
                ' The phase is applied before the switchboard is reattached, so it is registered
                ' with the node's phase.
                _apply_phase(node.ExtendedTag, node)
                ' An acting-extension switchboard is re-registered at its node position through
                ' ExtendBySwitchboard. When _treat_connection_before_installation returns True, or
                ' the tag is not an acting switchboard, the base handles the node.
                If old_sb IsNot Nothing AndAlso old_sb._acting_extension Then
                    If Not _treat_connection_before_installation(old_sb) Then ExtendBySwitchboard(old_sb, _index) Else _
                        MyBase._AddNode(node)
                Else
                    MyBase._AddNode(node)
                End If
                ' This path leaves before the flag is saved, so SkipExtensionForImportSpeed is not
                ' touched for nodes that already carry an ExtendedTag.
                Exit Sub
            End If

            ' SkipExtensionForImportSpeed is a shared flag. The caller's value is saved here and
            ' put back at the end, so each branch sets it only for the duration of its own
            ' install.
            Dim _was_skipping As Boolean = ElectricalOMCommon.Functions.SkipExtensionForImportSpeed

            If _only_type.CompareTo("db") = 0 Then
                Dim _db_node As ElectricalOMCommon.db = node
                If _db_node.isSplitDB Then
                    ' Split DBs raise the flag only when this board's own node is a db that is not
                    ' a switchboard and whose kind is above zero; otherwise the caller's value
                    ' stays. Me.TreeNode must be a db for these casts.
                    If Not CType(Me.TreeNode, ElectricalOMCommon.db).isSwitchboard AndAlso CType(Me.TreeNode, ElectricalOMCommon.db).kind > 0 Then
                        ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    End If
                    _add_extension_board_node(node)
                ElseIf (_is_junction_box(_db_node)) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    _add_junctionbox_node(node)
                ElseIf (_is_transformer(_db_node)) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    _add_transformer_node(node)
                ElseIf (_is_motor_starter(_db_node)) Then
                    ' Motor starters are the one kind installed with the flag explicitly cleared.
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = False
                    _add_motor_starter_node(node)
                ElseIf (_is_ups(_db_node)) Then
                    ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = True
                    _add_UPS_node(node)
                Else
                    MyBase._AddNode(node)
                End If
            Else
                MyBase._AddNode(node)
            End If

            ElectricalOMCommon.Functions.SkipExtensionForImportSpeed = _was_skipping
        End Sub

        Public Overrides Sub Remove(where As Primitives.CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            'in case of extensions, we must figure with the actual object being removed from the ContainerType Actual Store
            Dim index As Integer = Atoms.IndexOf(where), _regrow As Boolean
            ' Both statements after Then belong to the condition, so _regrow is set only for
            ' extensions, and motor starters leave the extension container without a regrow.
            ' Regrow runs after the base removal.
            If _condition_for_extension(where) Then Internal._remove_extension_at(index) : _
                If Not TypeOf (where) Is Primitives.MotorStarterOM Then _regrow = True
            MyBase.Remove(where, remove_devices, dispose)
            If _regrow Then Regrow()
        End Sub

        Public Overrides Sub Remove(ByVal idx As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            'in case of extensions, we must figure with the actual object being removed from the ContainerType Actual Store
            Dim old_object As Primitives.CircuitOM = Atoms.ActualStore(idx), _regrow As Boolean
            ' Same rule as the overload above: the extension entry is dropped before the base
            ' removal, and regrow follows it except for motor starters.
            If _condition_for_extension(old_object) Then Internal._remove_extension_at(idx) : If Not TypeOf (old_object) Is Primitives.MotorStarterOM Then _regrow = True

            MyBase.Remove(idx, remove_devices, dispose)
            If _regrow Then Regrow()
        End Sub

        Public Overrides Sub Cut(ByVal where As Primitives.CircuitOM, Optional ByVal remove_devices As Boolean = True)
            Dim _regrow As Boolean
            'in case of extensions, we must figure with the actual object being removed from the ContainerType Actual Store
            If _condition_for_extension(where) Then
                ' Cut follows the same extension and regrow handling as Remove.
                Dim index As Integer = Atoms.IndexOf(where)
                Internal._remove_extension_at(index)
                If Not TypeOf (where) Is Primitives.MotorStarterOM Then _regrow = True
            End If
            MyBase.Cut(where, remove_devices)
            If _regrow Then Regrow()
        End Sub


        Public Overrides Sub _ways_repositioned_handler(ByVal who As VDFTypes.LinearArrangement, ByVal feeder As Primitives.DeviceManager, ByVal idx As Integer, ByVal side As VDFTypes.FeederSide)
            MyBase._ways_repositioned_handler(who, feeder, idx, side)
            ' After the base repositions the ways, the extension at idx is placed again to match
            ' them.
            Internal._place_extension(idx)
        End Sub

        Public Overrides Sub _install_protective_device_cpd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            ' The single-side overloads forward with side One and sub-index 0; the remove
            ' overloads below do the same.
            _install_protective_device_cpd(node, index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Public Overrides Sub _install_protective_device_rcd(ByVal node As ElectricalOMCommon.element, ByVal index As UInteger, Optional ByVal lindex As Object = Nothing, Optional ByVal _label_properties As VDFTypes.LabelProperties = Nothing)
            _install_protective_device_rcd(node, index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_cpd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _remove_protective_device_cpd(index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(ByVal index As UInteger, ByRef lindex As Object, ByRef _label_properties As VDFTypes.LabelProperties)
            _remove_protective_device_rcd(index, VDFTypes.FeederSide.One, 0UI, lindex, _label_properties)
        End Sub

        Public Overrides Function _layout_box(ByVal _side As VDFTypes.FeederSide, ByVal _manual_mode As Boolean) As Geometry.Box
            ' In manual mode the big box is returned as is; otherwise it is widened by the final
            ' circuits.
            Dim _to_ret As New Geometry.Box(Internal._BigBox)
            If Not _manual_mode Then
                _final_circuits_to_layout_box(_to_ret)
            End If
            Return _to_ret
        End Function

        Public Sub _remove_extension(ByVal _extension As Primitives.LayoutOM)
            ' Nothing is removed while disposal is under way.
            If _begun_dispose Then Exit Sub
            _check_undo()
            Dim pos As Integer = _index_of(_extension)
            ' pos is -1 when the extension is not found. And evaluates _acting_extension in either
            ' case, and the removal and regrow run only when both hold.
            If pos <> -1 And _extension._acting_extension Then
                Internal._remove_extension_at(_internal_index(CUInt(pos)), _side(CUInt(pos)))
                Regrow()
            End If
        End Sub

    End Class
End Namespace
