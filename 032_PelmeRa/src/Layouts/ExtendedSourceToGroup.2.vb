Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.element
Imports ElectricalOMCommon.Tree
Imports MiviTro.Geometry
Imports MiviTro.Serialize

Namespace Layouts

    ''' <summary>
    ''' A source-to-group layout whose feeder can carry extension boards and other switchboards as
    ''' extensions.
    ''' </summary>
    <Serializable()>
    Public Class ExtendedSourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {Class, New, BasicContainer(Of CircuitOM)})
        Inherits SourceToGroup(Of SourceType, ContainerType)
        Implements ExtendableOM

        ''' <summary>
        ''' Brings acting extension boards up to date before the group box is recalculated. Other
        ''' circuits are left alone here.
        ''' </summary>
        Public Overrides Sub _pre_update_box()
            For Each position_info In _position_information(False)
                If TypeOf position_info._circuit Is ExtensionBoardOM Then
                    If DirectCast(position_info._circuit, LayoutOM)._acting_extension Then
                        position_info._circuit.Update()
                    End If
                End If
            Next
        End Sub

#Region "VDF"

        ''' <summary>
        ''' The default returns Nothing and leaves both ByRef values untouched.
        ''' </summary>
        Public Overridable Function _determine_level_and_local_index(_global_index As UInteger, ByRef _level_index As Integer, ByRef _local_index As Integer) As LowerLeveledFeeder
            Return Nothing
        End Function

#End Region

#Region "Layout methods should be overriden by each Algo"

        Protected Friend Delegate Sub _layout_distribution_circuits_auto_mode_extension_board_delegate(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Box, pX As Double, pY As Double)
        Protected Overridable Sub _playout_final_circuit_extension_board(_atoms As IEnumerable(Of PelmeRa.Primitives.CircuitOM), _atom As CircuitOM, index As UInteger, _source As Object, pX As Double, pY As Double, _box As Box)
            ' The runtime type of T1 picks the side. Left and Right use a vertical arrangement,
            ' and Top and Bottom a horizontal one. Any other T1 type lays out nothing. These
            ' helpers always use FeederSide.One.
            Select Case T1.GetType()
                Case GetType(Left)
                    _mgl(Of Left, Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Right)
                    _mgl(Of Right, Vertical)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Bottom)
                    _mgl(Of Bottom, Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Top)
                    _mgl(Of Top, Horizontal)._LayoutFinalCircuit(_atoms, _atom, index, _source, pX, pY, _box, FeederSide.One)
            End Select
        End Sub
        Protected Overridable Sub _playout_final_circuits_extension_board(_atoms As IEnumerable(Of CircuitOM), _source As Object, pX As Double, pY As Double, _box As Box)
            Select Case T1.GetType()
                Case GetType(Left)
                    _mgl(Of Left, Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Right)
                    _mgl(Of Right, Vertical)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Bottom)
                    _mgl(Of Bottom, Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
                Case GetType(Top)
                    _mgl(Of Top, Horizontal)._LayoutFinalCircuits(_atoms, _source, pX, pY, _box, FeederSide.One)
            End Select
        End Sub

        Protected Overridable Sub _playout_distribution_circuits_auto_mode_extension_board(_all_dbs As IEnumerable(Of CircuitOM), _source As Object, groupbox As Box, pX As Double, pY As Double)
            Select Case T1.GetType()
                Case GetType(Left)
                    _mgl(Of Left, Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Right)
                    _mgl(Of Right, Vertical)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Bottom)
                    _mgl(Of Bottom, Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
                Case GetType(Top)
                    _mgl(Of Top, Horizontal)._LayoutDistributionCircuits(_all_dbs, _source, groupbox, pX, pY, FeederSide.One)
            End Select
        End Sub

#End Region

#Region "Serialization"


        Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)

            MyBase.GetObjectData(info, context)

        End Sub

        Public Sub New(info As SerializationInfo, context As StreamingContext)

            MyBase.New(info, context)

        End Sub

#End Region


#Region "Constructors"

        Public Sub New(source_kind As String)

            MyBase.New(source_kind)

        End Sub


        Public Sub New(source_kind As String, _T1 As Relative)

            MyBase.New(source_kind, _T1)

        End Sub

        ''' <summary>
        ''' An empty hook that both copy constructors run. Copies for undo do not run it.
        ''' </summary>
        Protected Sub _default_copy_constructor(cp As ExtendedSourceToGroup(Of SourceType, ContainerType))

        End Sub

        Public Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType))

            MyBase.New(cp)

            _default_copy_constructor(cp)

        End Sub

        ''' <summary>
        ''' A copy made for undo keeps the copied state as it is. Any other copy runs the shared
        ''' copy hook and then strips the cable materials from Internal.
        ''' </summary>
        Public Sub New(cp As ExtendedSourceToGroup(Of SourceType, ContainerType), _initialization_method As Elements.InitializationMethod)

            MyBase.New(cp, _initialization_method)

            If (_initialization_method = Elements.InitializationMethod.ForUndo) Then

            Else
                _default_copy_constructor(cp)

                Internal._remove_all_cables_materials()

            End If

        End Sub

#End Region

        Public Overrides Sub _finish_undo_redo()

            MyBase._finish_undo_redo()

        End Sub

        Public Overrides Function clone() As ExposedOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        ''' <summary>
        ''' Uses InitializationMethod.Normal, so the clone has its cable materials removed. clone()
        ''' uses the one-argument constructor, which keeps them.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM
            Return New ExtendedSourceToGroup(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function

#Region "Handling Extensions / Extensions Methods"

        ''' <summary>
        ''' The default ignores the index and always returns this feeder's own graphic.
        ''' </summary>
        Protected Overridable Function _obtain_graphic_from_index(_index As Integer) As MixedFeeder
            Return _source.Internal
        End Function

        Protected Overridable Sub _fill_extensions_internal()
            Dim _layout As LayoutOM
            ' Every slot of Atoms is visited. A slot either holds its extension's feeder or has
            ' its extension removed, so stale entries are cleared as well as new ones set.
            ' Extensions hidden in presentation mode count as absent. The raw index i is used, not
            ' _internal_index.
            For i As Integer = 0 To Atoms.Length - 1
                _layout = TryCast(_circuit_extended(i, False), LayoutOM)
                If _layout IsNot Nothing AndAlso _layout._acting_extension AndAlso Not DirectCast(_layout, CircuitOM)._hidden_for_presentation_mode Then
                    _source.Internal.Extension(i) = _layout.Internal
                Else
                    _source.Internal._remove_extension_at(i)
                End If
            Next
        End Sub

        Public Overridable Sub _fill_extensions_container()

            _fill_extensions_internal()

        End Sub

        ''' <summary>
        ''' The side is ignored. Both overloads fill the same container.
        ''' </summary>
        Public Overridable Sub _fill_extensions_container(_side As FeederSide)

            _fill_extensions_internal()

        End Sub

        ''' <summary>
        ''' The container index is mapped to the internal index before the extension is placed.
        ''' Update runs before _RunLayout, so the layout sees the refreshed state.
        ''' </summary>
        Public Overridable Sub _replace_extension(ByVal [extension] As CircuitOM)
            Dim uindex As UInteger = _index_of([extension])
            Internal._place_extension(_internal_index(uindex))
            Update()
            _RunLayout(True)

            RaiseNeedLayout()
        End Sub

        ''' <summary>
        ''' Phase.All selects the three-phase class and any other phase the single-phase one. The
        ''' circuit is joined to the node before the bypass hook sees it.
        ''' </summary>
        Protected Overridable Function _prepare_transformer(extension_kind As String, index As UInteger, _node As TreeNode) As CircuitOM
            Dim _newextension As CircuitOM
            Dim _phase As Phase = _find_phase(_node)
            If _phase = Phase.All Then
                _newextension = New _3PhTransformerB(extension_kind)
            Else
                _newextension = New _1PhTransformerB(extension_kind)
            End If
            BasicLayout(Of SourceType)._join_node_with_circuit(_newextension, _node)
            _treat_layout_bypass(DirectCast(_newextension, ExtensionBoardOM))
            Return _newextension
        End Function

        Protected Overridable Function _prepare_junction_box(extension_kind As String, index As UInteger, _node As TreeNode) As CircuitOM
            Dim _newextension As CircuitOM
            Dim _phase As Phase = _find_phase(_node)
            If _phase = Phase.All Then
                _newextension = New _3PhTransformerB(extension_kind)
            Else
                _newextension = New _1PhTransformerB(extension_kind)
            End If
            BasicLayout(Of SourceType)._join_node_with_circuit(_newextension, _node)
            _treat_layout_bypass(DirectCast(_newextension, ExtensionBoardOM))
            Return _newextension
        End Function

        Protected Overridable Function _prepare_floading_load(extension_kind As String, index As UInteger, _node As TreeNode) As CircuitOM
            Dim _newextension As CircuitOM
            Dim _phase As Phase = _find_phase(_node)
            If _phase = Phase.All Then
                _newextension = New _3PhFloadingLoad(extension_kind)
            Else
                _newextension = New _1PhFloadingLoad(extension_kind)
            End If
            BasicLayout(Of SourceType)._join_node_with_circuit(_newextension, _node)
            _treat_layout_bypass(DirectCast(_newextension, ExtensionBoardOM))
            Return _newextension
        End Function

        Protected Overridable Function _prepare_motor_starter(extension_kind As String, index As UInteger, _node As TreeNode) As CircuitOM
            Dim _newextension As CircuitOM
            Dim _phase As Phase = _find_phase(_node)
            If _phase = Phase.All Then
                _newextension = New _3PhMotorStarter(extension_kind)
            Else
                _newextension = New _1PhMotorStarter(extension_kind)
            End If
            BasicLayout(Of SourceType)._join_node_with_circuit(_newextension, _node)
            _treat_layout_bypass(DirectCast(_newextension, ExtensionBoardOM))
            Return _newextension
        End Function

        Protected Overridable Function _prepare_extension(extension_kind As String, index As UInteger, _node As TreeNode) As CircuitOM
            Dim _newextension As CircuitOM
            Dim _phase As Phase = _find_phase(_node)
            If _phase = Phase.All Then
                _newextension = New _3PhExtensionBoard(extension_kind)
            Else
                _newextension = New _1PhExtensionBoard(extension_kind)
            End If
            BasicLayout(Of SourceType)._join_node_with_circuit(_newextension, _node)
            _treat_layout_bypass(DirectCast(_newextension, ExtensionBoardOM))
            Return _newextension
        End Function

        Protected overridable function _treat_connection_before_installation(_connection As ExtensionBoardOM) As Boolean
            return false
        End Function

        Protected overridable Sub _treat_layout_bypass(_extension As ExtensionBoardOM)
        End Sub

        ''' <summary>
        ''' By default _treat_connection_before_installation returns False, so the transformer goes
        ''' through ExtendBySwitchboard and gets an extension slot and a regrow. When an override
        ''' returns True, only the power supply is installed at index. _extend_internal does not
        ''' run, so no extension is placed, and layout is not disabled around the call.
        ''' </summary>
        Public Overridable Function InstallTransformer(ByVal extension_kind As String, index As UInteger, _node As TreeNode) As Object
            Dim _newextension As SwitchBoardOM = _prepare_transformer(extension_kind, index, _node)
            if Not _treat_connection_before_installation(_newextension)
                ExtendBySwitchboard(_newextension, index)
            else
                _newextension.InstallPowerSupplyAt(Me, 0, _obtain_root_container, index)
            end if
            Return _newextension
        End Function

        ''' <summary>
        ''' The same two paths as InstallTransformer.
        ''' </summary>
        Public Overridable Function InstallJunctionBox(ByVal extension_kind As String, index As UInteger, _node As TreeNode) As Object
            Dim _newextension As SwitchBoardOM = _prepare_junction_box(extension_kind, index, _node)
            If Not _treat_connection_before_installation(_newextension)
                ExtendBySwitchboard(_newextension, index)
            else
                _newextension.InstallPowerSupplyAt(Me, 0, _obtain_root_container, index)
            End If
            Return _newextension
        End Function

        Public Overridable Function InstallFloadingLoad(ByVal extension_kind As String, index As UInteger, _node As TreeNode) As Object
            Dim _newextension As CircuitOM = _prepare_floading_load(extension_kind, index, _node)
            _treat_layout_bypass(_newextension)
            _AddNoLayout(_newextension, index)
            Return _newextension
        End Function

        Public Overridable Function InstallMotorStarter(ByVal extension_kind As String, index As UInteger, _node As TreeNode) As Object
            Dim _newextension As CircuitOM = _prepare_motor_starter(extension_kind, index, _node)
            _treat_layout_bypass(_newextension)
            _AddNoLayout(_newextension, index)
            Return _newextension
        End Function

        ''' <summary>
        ''' _AddNoLayout decides whether the new board becomes an extension, using
        ''' _condition_for_extension.
        ''' </summary>
        Public Overridable Function Extend(ByVal extension_kind As String, index As UInteger, _node As TreeNode) As Object
            Dim _newextension As CircuitOM = _prepare_extension(extension_kind, index, _node)
            _AddNoLayout(_newextension, index)
            Return _newextension
        End Function

        Public Overridable Sub Extend(_extension As LayoutOM, index As Integer)
            _AddNoLayout(_extension, index)
        End Sub

        ''' <summary>
        ''' The index is looked up after the add, because this overload of _AddNoLayout chooses the
        ''' position itself.
        ''' </summary>
        Public Overridable Sub Extend(_extension As LayoutOM)
            Dim _layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _AddNoLayout(_extension)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _layout_guid, _regrow_guid)
        End Sub

        ''' <summary>
        ''' The switchboard is placed by InstallPowerSupply, so its index is only known afterwards
        ''' and is looked up from Atoms.
        ''' </summary>
        Public Overridable Sub ExtendBySwitchboard(_extension As SwitchBoardOM)
            Dim _layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _extension.InstallPowerSupply(Me, _obtain_root_container, Nothing, Nothing)
            _extend_internal(_extension, Atoms.IndexOf(_extension), _layout_guid, _regrow_guid)
        End Sub

        Public Overridable Sub ExtendBySwitchboard(_extension As SwitchBoardOM, index As Integer)
            Dim _layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            _extension.InstallPowerSupplyAt(Me, 0, _obtain_root_container, index)
            _extend_internal(_extension, index, _layout_guid, _regrow_guid)
        End Sub

        ''' <summary>
        ''' Callers must pass the guids from their own DisableLayout and DisableRegrow calls. This
        ''' method re-enables both before it regrows, so the caller must not enable them again. The
        ''' index is a container index and is mapped through _internal_index before it reaches
        ''' Internal.
        ''' </summary>
        Protected Overridable Sub _extend_internal(_extension As CircuitOM, index As UInteger, _layout_guid As Guid, _regrow_guid As Guid, Optional side as FeederSide = FeederSide.One)
            Internal._extend(_extension.Internal, _internal_index(index), side)
            EnableLayout(_layout_guid)
            EnableRegrow(_regrow_guid)
            If _regrow_for_extension_condition() Then
                Regrow()
                If CompactedMode Then
                    ' In compacted mode the connections are reset from the phase after Regrow, so
                    ' they match the ways that were just redrawn. If Copying is set, neither step
                    ' runs.
                    _reset_connections_from_phase(_internal_index(index), _extension.Phase, side)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The default refuses to regrow while copying. Overrides can change when an extension
        ''' triggers a regrow.
        ''' </summary>
        Protected overridable function _regrow_for_extension_condition() as boolean
            Return Not Copying
        End function

        Protected overridable function _regrow_for_compacted_mode_condition() as boolean
            Return Not Copying
        End function

        ''' <summary>
        ''' The base add runs with layout and regrow disabled. On the extension path,
        ''' _extend_internal takes over the guids and re-enables them. Otherwise they are re-enabled
        ''' here. In compacted mode, only groups trigger a regrow and connection reset.
        ''' </summary>
        Public Overrides Sub _AddNoLayout(where As CircuitOM, index As UInteger)

            Dim _layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()

            MyBase._AddNoLayout(where, index)

            If _condition_for_extension(where) Then
                _extend_internal(where, index, _layout_guid, _regrow_guid)
            Else
                EnableLayout(_layout_guid)
                EnableRegrow(_regrow_guid)

                If _regrow_for_compacted_mode_condition() Then
                    If CompactedMode Then
                        If TypeOf where Is GroupOM Then
                            Regrow()
                            _reset_connections_from_phase(_internal_index(index), where.Phase, _side(index))
                        End If
                    End If
                End If
            End If
        End Sub

        Public Overrides Sub _update_shape_to_vdgroup(_circuit As CircuitOM)
            MyBase._update_shape_to_vdgroup(_circuit)
            If Helper._is_extension(_circuit) Then
                _fill_extensions_container()
            End If
        End Sub

        Public Overrides Sub _restore_old_state()
            _fill_extensions_container()
            MyBase._restore_old_state()
        End Sub

        ''' <summary>
        ''' The extension slot is removed before the base removal, while index still refers to this
        ''' circuit in the container.
        ''' </summary>
        Public Overrides Sub _RemoveNoLayout(where As CircuitOM, index As UInteger, Optional dispose As Boolean = True)
            Dim circuit = Atoms.ActualStore(index)
            If _condition_for_extension(where) Then
                Internal._remove_extension_at(_internal_index(index), _side(index))
            End If
            MyBase._RemoveNoLayout(where, index, dispose)
        End Sub
        ''' <summary>
        ''' Same guid handling as _AddNoLayout, but a copy never triggers the compacted-mode regrow.
        ''' </summary>
        Public Overrides Sub _AddCopy(where As CircuitOM, index As UInteger)
            Dim _layout_guid As Guid = DisableLayout()
            Dim _regrow_guid As Guid = DisableRegrow()
            MyBase._AddCopy(where, index)
            If _condition_for_extension(where) Then
                _extend_internal(where, index, _layout_guid, _regrow_guid)
            Else
                EnableLayout(_layout_guid)
                EnableRegrow(_regrow_guid)
            End If
        End Sub
        ''' <summary>
        ''' A switchboard whose supply is being changed is not treated as an extension, so it takes
        ''' the normal add and remove paths while ChangingSupply is set. Extensions that are not
        ''' switchboards always qualify. The result is a Boolean.
        ''' </summary>
        Public Function _condition_for_extension(who As CircuitOM)
            If Helper._is_extension(who) Then
                Dim _switchboard As SwitchBoardOM = TryCast(who, SwitchBoardOM)
                If _switchboard IsNot Nothing Then
                    Return Not _switchboard.ChangingSupply
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Circuits that qualify as extensions go through Extend, so they get an extension slot.
        ''' The rest go to the base Add.
        ''' </summary>
        Public Overrides Sub Add(who As CircuitOM)
            If _condition_for_extension(who) Then
                Extend(who)
            Else
                MyBase.Add(who)
            End If
        End Sub
        Public Overrides Sub Add(who As CircuitOM, idx As UInteger)
            If _condition_for_extension(who) Then
                Extend(who, idx)
            Else
                MyBase.Add(who, idx)
            End If
        End Sub

        ''' <summary>
        ''' Breadth and way width are copied to Internal before the ways are drawn, because
        ''' _draw_ways reads them from there. length is not used.
        ''' </summary>
        Protected Overrides Sub _standard_regrow(length As UInteger)

            Internal._final_circuit_standard_breadth = Me._final_circuit_standard_breadth
            Internal._way_width = Me._way_width
            Internal._draw_ways()

        End Sub

        ''' <summary>
        ''' Compacted mode counts modules with the alternate rule. The side argument is ignored.
        ''' </summary>
        Public Overrides ReadOnly Property TotalNumberOfModules(Optional side As FeederSide = FeederSide.One) As UInteger
            Get
                If CompactedMode Then
                    Return _total_number_of_modules_alt_internal(Atoms, ManagedSwitchboards)
                Else
                    Return _total_number_of_modules_internal(Atoms, ManagedSwitchboards)
                End If
            End Get
        End Property

        ''' <summary>
        ''' Atoms and ManagedSwitchboards are read as parallel containers. When slot i in Atoms is
        ''' empty, the switchboard at the same i is used. Extensions are flattened into their own
        ''' atoms, groups are left out, and slots empty in both lists are skipped. For example,
        ''' [final, empty→extension holding two finals, group] yields three circuits.
        ''' </summary>
        Protected Function _obtain_atoms_extended_internal(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM)) As IEnumerable(Of CircuitOM)
            Dim _toret As New List(Of CircuitOM)
            Dim _circuit As CircuitOM
            For i As Integer = 0 To _atoms.Length - 1
                _circuit = _atoms(i)
                If _circuit Is Nothing Then
                    _circuit = _switchboards(i)
                End If

                If Helper._is_extension(_circuit) Then
                    _toret.AddRange(DirectCast(_circuit, ExtendableOM)._obtain_atoms_extended())
                ElseIf _circuit IsNot Nothing Then
                    If TryCast(_circuit, GroupOM) Is Nothing Then
                        _toret.Add(_circuit)
                    End If
                End If
            Next
            Return _toret
        End Function

        Protected Overridable Function _obtain_atoms_extended() As IEnumerable(Of CircuitOM) Implements ExtendableOM._obtain_atoms_extended
            Return _obtain_atoms_extended_internal(Atoms, ManagedSwitchboards)
        End Function

#End Region


#Region "Layout Method"

        Protected Overridable Function _big_box(_side As FeederSide) As Box
            Dim _toret = New Box

            _toret.AddBox(Internal._BigBox(_side))
            Return _toret
        End Function

        Protected Overrides Function _box_with_final_circuits() As Box

            Dim _toret = Internal._BigBox
            Me._final_circuits_to_layout_box(_toret)
            Return _toret

        End Function


        Protected Overridable Sub _do_the_layout_final_circuit(_circuit As CircuitOM, _index As Integer)
            Dim _atoms = _obtain_atoms_extended()
            _playout_final_circuit_extension_board(_atoms, _circuit, _index, Internal, fpX, fpY, Internal._BigBox)
        End Sub

        Protected Overridable Sub _do_the_layout_final_circuit_from_extension_board(_circuit As CircuitOM, _index As Integer, _extension_board As LayoutOM, _extension_index As UInteger)
            Dim _atoms = _obtain_atoms_extended()

            _playout_final_circuit_extension_board(_atoms, _circuit, _index, _extension_board.Internal, fpX, fpY, Internal._BigBox)
        End Sub

        ''' <summary>
        ''' In compacted mode a final circuit is laid out on its own only when its display is
        ''' forced. Otherwise nothing is moved or redrawn.
        ''' </summary>
        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, Optional _handle_adjustment As Boolean = True)
            If CompactedMode AndAlso Not circuit._forced_display Then Return
            Dim _index = Atoms.IndexOf(circuit)
            _do_the_layout_final_circuit(circuit, _index)
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)
        End Sub

        Public Overrides Sub LayoutFinalCircuit(circuit As CircuitOM, index As UInteger, Optional _handle_adjustment As Boolean = True)
            If CompactedMode AndAlso Not circuit._forced_display Then Return
            _do_the_layout_final_circuit(circuit, index)
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)
        End Sub

        Protected Sub _layout_distribution_circuits_internal()
            Dim _managed_pairs As List(Of Triplet)
            Dim _managed_dbs = _obtain_managed_dbs(_managed_pairs, FeederSide.One, False)

            _playout_distribution_circuits_auto_mode_extension_board(_managed_dbs, Internal, _box_with_final_circuits, pX, pY)
            _filter_managed_dbs(_managed_dbs, _managed_pairs)
            _pdraw_conductors_groups_auto_mode(Me, _managed_dbs, _managed_pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' _no_layout turns this into a no-op. Clean-up through _after_modification runs only when
        ''' requested.
        ''' </summary>
        Protected Overridable Sub _layout_distribution_circuits(Optional ByVal _clean_up As Boolean = True)
            If _no_layout Then Return
            _layout_distribution_circuits_internal()
            If _clean_up Then
                _after_modification(True)
            End If
        End Sub

        ''' <summary>
        ''' The circuit is ignored. All distribution circuits are laid out again, without clean-up.
        ''' </summary>
        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM)
            _layout_distribution_circuits(False)
        End Sub

        Public Overrides Sub LayoutDistributionCircuit(circuit As CircuitOM, index As UInteger)
            _layout_distribution_circuits(False)
        End Sub

        Public Overridable Sub LayoutFinalCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger, Optional _handle_adjustment As Boolean = True)
            If _no_layout Then Return
            _do_the_layout_final_circuit_from_extension_board(circuit, index, _extension_board, _extension_index)
            _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)
            _handle_adjustment_dbs(True)
        End Sub

        ''' <summary>
        ''' All distribution circuits are laid out again, with clean-up.
        ''' </summary>
        Public Overridable Sub LayoutDistributionCircuitFromExtensionBoard(circuit As CircuitOM, index As UInteger, _extension_board As LayoutOM, _extension_index As UInteger)
            _layout_distribution_circuits()
        End Sub

        Protected Sub _do_layout_internal(_managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate, _pdraw_conductors_groups As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_new_delegate, Optional _side As FeederSide = FeederSide.One)
            Internal._replace_extensions(_side)

            Dim _source_box As Box = Internal._BigBoxQ(_side)

            _playout_distribution_circuits(_managed_dbs, Internal, New Box(_box_with_final_circuits), pX, pY)

            _filter_managed_dbs(_managed_dbs, _pairs)

            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' Slots that are empty in _atoms fall back to _switchboards at the same index. Only acting
        ''' extension boards lay out their final circuits, against the shared source box.
        ''' </summary>
        Protected Sub _layout_extension_board_final_circuits(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _final_circuits As List(Of CircuitOM), _source_box As Box)
            Dim _layout As LayoutOM

            For i As Integer = 0 To _atoms.Length - 1
                _layout = TryCast(_atoms(i), LayoutOM)
                If _layout Is Nothing Then
                    _layout = TryCast(_switchboards(i), LayoutOM)
                End If
                If Not _layout Is Nothing AndAlso _layout._acting_extension Then
                    DirectCast(_layout, ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
                End If
            Next

        End Sub

        ''' <summary>
        ''' Same as the overload above, but works on this group's own Atoms and ManagedSwitchboards.
        ''' </summary>
        Protected Sub _layout_extension_board_final_circuits(_final_circuits As List(Of CircuitOM), _source_box As Box)
            Dim _layout As LayoutOM

            For i As Integer = 0 To Me.Atoms.Length - 1
                _layout = TryCast(Me.Atoms(i), LayoutOM)
                If _layout Is Nothing Then
                    _layout = TryCast(Me.ManagedSwitchboards(i), LayoutOM)
                End If
                If Not _layout Is Nothing AndAlso _layout._acting_extension Then
                    DirectCast(_layout, ExtensionBoardOM)._layout_final_circuits(_source_box, _final_circuits)
                End If
            Next

        End Sub


        ''' <summary>
        ''' Appends to the caller's list, leaving groups out. Final circuits from the extension
        ''' boards are added after the feeder's own. Nothing is aligned and no conductors are drawn
        ''' here.
        ''' </summary>
        Protected Overridable Sub _layout_final_circuits_no_alignment_no_conductor(_final_circuits As List(Of CircuitOM))
            Internal._replace_extensions()

            Dim _source_box = Internal._BigBoxQ

            _final_circuits.AddRange(Atoms.Where(Function(_circuit As CircuitOM) As Boolean
                                                     Return TryCast(_circuit, GroupOM) Is Nothing
                                                 End Function).ToList)

            _playout_final_circuits_extension_board(Atoms, Internal, fpX, fpY, _source_box)

            _layout_extension_board_final_circuits(Atoms, ManagedSwitchboards, _final_circuits, _source_box)
        End Sub


        ''' <summary>
        ''' The order matters. The feeder's own final circuits are placed first. Then each acting
        ''' extension board adds its final circuits to the same list. The alignment and the
        ''' conductor drawing then cover both sets.
        ''' </summary>
        Protected Sub _layout_final_circuits(_atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _side As FeederSide, _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Box), _palign_final_circuits As StandardLayout(Of SourceType)._align_final_circuits_delegate, _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM))
            Dim _final_circuits = _atoms.Where(Function(_circuit As CircuitOM) As Boolean
                                                   Return TryCast(_circuit, GroupOM) Is Nothing
                                               End Function).ToList

            Dim _source_box = Internal._BigBoxQ(_side)

            Dim _final_circuits_box As Box = _box_with_final_circuits()

            _playout_final_circuits(_atoms, Internal, fpX, fpY, _source_box)

            _layout_extension_board_final_circuits(_atoms, _switchboards, _final_circuits, _source_box)

            _palign_final_circuits(_final_circuits, Internal)

            _draw_conductors_final_circuits(_atoms, _switchboards, _pdraw_conductor_final_circuit)
        End Sub

        Protected Sub _do_layout_step_one(_managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Box), _palign_final_circuits As StandardLayout(Of SourceType)._align_final_circuits_delegate, _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate, _pdraw_conductors_groups As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_new_delegate, Optional _side As FeederSide = FeederSide.One)
            Internal._replace_extensions(_side)

            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)
        End Sub

        Protected Sub _do_layout_step_two(_managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Box), _palign_final_circuits As StandardLayout(Of SourceType)._align_final_circuits_delegate, _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate, _pdraw_conductors_groups As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_new_delegate, Optional _side As FeederSide = FeederSide.One)

            Dim _source_box As Box = _box_with_final_circuits()

            _playout_distribution_circuits(_managed_dbs, Internal, _source_box, pX, pY)

            _filter_managed_dbs(_managed_dbs, _pairs)

            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' Final circuits are laid out first. The distribution circuits are then placed against
        ''' _box_with_final_circuits, which only includes the final circuits once they have their
        ''' positions.
        ''' </summary>
        Protected Sub _do_layout_internal(_managed_dbs As IEnumerable(Of CircuitOM), _pairs As List(Of Triplet), _atoms As BasicContainer(Of CircuitOM), _switchboards As BasicContainer(Of CircuitOM), _playout_final_circuits As Action(Of BasicContainer(Of CircuitOM), Object, Double, Double, Box), _palign_final_circuits As StandardLayout(Of SourceType)._align_final_circuits_delegate, _pdraw_conductor_final_circuit As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), _playout_distribution_circuits As _layout_distribution_circuits_auto_mode_extension_board_delegate, _pdraw_conductors_groups As StandardLayout(Of SourceType)._draw_conductor_groups_auto_mode_new_delegate, Optional _side As FeederSide = FeederSide.One)
            Internal._replace_extensions(_side)

            _layout_final_circuits(_atoms, _switchboards, _side, _playout_final_circuits, _palign_final_circuits, _pdraw_conductor_final_circuit)

            Dim _source_box As Box = _box_with_final_circuits()

            _playout_distribution_circuits(_managed_dbs, Internal, _source_box, pX, pY)

            _filter_managed_dbs(_managed_dbs, _pairs)

            _pdraw_conductors_groups(Me, _managed_dbs, _pairs, pX, pY, switchboards_pX, switchboards_pY)
        End Sub

        ''' <summary>
        ''' With _final_circuits False, only the distribution circuits are laid out and conductors
        ''' drawn again. The final circuits keep their positions.
        ''' </summary>
        Public overrides Sub Layout(Optional ByVal _final_circuits As Boolean = True)

            Dim _managed_pairs As List(Of Triplet)
            Dim _managed_dbs = _obtain_managed_dbs(_managed_pairs, FeederSide.One, False)

            If _final_circuits Then
                _do_layout_internal(_managed_dbs, _managed_pairs, Atoms, ManagedSwitchboards, AddressOf _playout_final_circuits_extension_board, AddressOf _palign_final_circuits, AddressOf _pdraw_conductor, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
            Else
                _do_layout_internal(_managed_dbs, _managed_pairs, AddressOf _playout_distribution_circuits_auto_mode_extension_board, AddressOf _pdraw_conductors_groups_auto_mode)
            End If

        End Sub

        ''' <summary>
        ''' An acting extension board draws its own conductors. Other groups are skipped unless
        ''' _force_drawing is set. Empty slots in _list fall back to _second_list at the same index.
        ''' </summary>
        Protected overridable sub _draw_conductors_final_circuits(_list As BasicContainer(Of CircuitOM), _second_list As BasicContainer(Of CircuitOM), _pdraw_conductor As Action(Of BasicContainer(Of CircuitOM), Object, CircuitOM), Optional _force_drawing As Boolean = False)

            Dim _layout As LayoutOM
            Dim _circuit As CircuitOM
            For i As Integer = 0 To _list.Length - 1
                _circuit = _list(i)
                If _circuit Is Nothing Then
                    _circuit = _second_list(i)
                End If
                If Not _circuit Is Nothing Then
                    _layout = TryCast(_circuit, LayoutOM)
                    If Not _layout Is Nothing AndAlso _layout._acting_extension Then
                        DirectCast(_layout, ExtensionBoardOM)._draw_conductors_extension_board()
                    ElseIf TryCast(_circuit, GroupOM) Is Nothing Or _force_drawing Then
                        _pdraw_conductor(_list, Internal, _circuit)
                    End If
                End If
            Next
        End sub

        ''' <summary>
        ''' If the padding has not changed since the last layout, the final circuits are only
        ''' realigned and their conductors redrawn. Any change in pX falls back to a full layout.
        ''' </summary>
        Public overrides Sub _HandleAdjustment(Optional _side as FeederSide = FeederSide.One)

            If LastLayoutPadding = pX Then
                Dim _atoms = _obtain_atoms_extended()
                Internal._replace_extensions()
                _palign_final_circuits(_atoms, Internal)

                _draw_conductors_final_circuits(Atoms, ManagedSwitchboards, AddressOf _pdraw_conductor)

                _handle_adjustment_dbs(False)
            Else
                _RunLayout(True)
            End If

        End Sub

        Public Overrides Sub DrawConductorGroups(who As CircuitOM)
            If Not Helper._is_extension(who) Then
                MyBase.DrawConductorGroups(who)
            End If
        End Sub

        ''' <summary>
        ''' A circuit being replaced takes the non-auto path. Extensions are skipped in both methods
        ''' because they draw their own conductors.
        ''' </summary>
        Public Overrides Sub DrawConductorGroupsAutoMode(who As CircuitOM)
            If who.UndergoingReplacement Then
                DrawConductorGroups(who)
            Else
                If Not Helper._is_extension(who) Then
                    MyBase.DrawConductorGroupsAutoMode(who)
                End If
            End If
        End Sub

#End Region

#Region "To eliminate"

        ''' <summary>
        ''' Layout, NeedLayout raising, the after-layout handler and regrow are all suspended, so
        ''' building the board does not lay out the schematic again at each step. Regrow comes back
        ''' first, before the module count is set. The rest comes back only after the protective
        ''' devices and incomer handlers are installed. That leaves a single _RunLayout at the end.
        ''' </summary>
        Protected Sub _add_extension_board_node(_db As db)

            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _extension_handler_guid As Guid
            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()
            _regrow_guid = DisableRegrow()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _extension = Extend("bar", _index, _db)
            _newextension = DirectCast(_extension, LayoutOM)

            _join_node_with_circuit_and_apply_phase(_extension, _db)

            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())
            EnableRegrow(_regrow_guid)
            ' The new board's own after-layout handler is held off while its module count and
            ' connections change. It is enabled again before the protective devices are installed.
            _extension_handler_guid = _newextension.DisableLayoutHandlerAfter()
            ' The module count is the number of ways times the type. For example, 4 ways × type 3
            ' gives 12 modules.
            DirectCast(_extension, GroupOM).Modules = _db.ways_value * _db.type
            ' Connections are reset only in compacted mode and only outside a copy. Both operands
            ' are evaluated.
            If CompactedMode And Not Copying Then
                _reset_connections_from_phase(_internal_index(_index), _extension.Phase, _side(_index))
            End If
            _newextension.EnableLayoutHandlerAfter(_extension_handler_guid)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()
            DirectCast(_extension, GroupOM).Source.IncomerEarthHandler()
            DirectCast(_extension, GroupOM).Source.IncomerSCHandler()
            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()

        End Sub

        Protected Sub _add_floading_circuit_node(_db As element)
            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _extension_handler_guid As Guid
            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()
            _regrow_guid = DisableRegrow()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _extension = InstallFloadingLoad("General", _index, _db)
            _newextension = DirectCast(_extension, LayoutOM)
            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())
            EnableRegrow(_regrow_guid)
            _extension_handler_guid = _newextension.DisableLayoutHandlerAfter()

            DirectCast(_extension, GroupOM).Modules = _db.type

            _newextension.EnableLayoutHandlerAfter(_extension_handler_guid)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()

            DirectCast(_extension, LayoutOM).ShowConductor(TreeNode)

            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()
        End Sub

        Protected Sub _add_motor_starter_node(_db As db)

            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _extension_handler_guid As Guid
            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()
            _regrow_guid = DisableRegrow()
            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)
            Dim _extension = InstallMotorStarter("7C856CD2D030981BE4C8CA11", _index, _db)
            _newextension = DirectCast(_extension, LayoutOM)
            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())
            EnableRegrow(_regrow_guid)
            _extension_handler_guid = _newextension.DisableLayoutHandlerAfter()

            DirectCast(_extension, GroupOM).Modules = _db.type

            _newextension.EnableLayoutHandlerAfter(_extension_handler_guid)
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()

            DirectCast(_extension, LayoutOM).ShowConductor(TreeNode)

            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()

        End Sub

        Protected Sub _add_transformer_node(_db As db)

            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()

            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)

            Dim _extension

            ' _TransformerDC only selects which kind string is passed. The install path is the
            ' same for both.
            If _db._TransformerDC then
                _extension = InstallTransformer("B1E99CFEB76E62C3F5D3C23", _index, _db)
            Else
                _extension = InstallTransformer("B8F20483383A3EE4BDA05815", _index, _db)
            End If

            _newextension = DirectCast(_extension, LayoutOM)
            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())

            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()

            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()

        End Sub

        Protected Sub _add_junctionbox_node(_db As db)

            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()

            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)
            ' StreetLight takes precedence over UnknownNet. When neither is set, the kind stays
            ' "JunctionBox".
            Dim _kind As String = "JunctionBox"
            If _db.StreetLight Then
                _kind = "LightingColumn"
            ElseIf _db.UnknownNet Then
                _kind = "UnknownNetwork"
            End If
            Dim _extension = InstallJunctionBox(_kind, _index, _db)
            _newextension = DirectCast(_extension, LayoutOM)
            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()

            DirectCast(_extension, LayoutOM).ShowConductor(TreeNode)

            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()

        End Sub

        Protected Sub _add_UPS_node(_db As db)

            Dim _my_root_container = _obtain_root_container()
            Dim _newextension As LayoutOM

            Dim _layout_guid As Guid
            Dim _extension_guid As Guid
            Dim _handler_guid As Guid
            Dim _regrow_guid As Guid

            _layout_guid = DisableLayout()
            _extension_guid = DisableRaiseNeedLayout()
            _handler_guid = DisableLayoutHandlerAfter()

            Dim _index As UInteger = _find_real_index_from_node_index(_db, Me._source.TreeNode)

            ' A UPS is installed through the junction box path with its own kind string.
            Dim _extension = InstallJunctionBox("UPS", _index, _db)
            _newextension = DirectCast(_extension, LayoutOM)
            _extension._conductor_label(_db.CableLabelForSchematic)
            _extension._general_label(_db.getDescriptionForSchematic())
            _install_protective_device_rcd(_db, _index)
            _install_protective_device_cpd(_db, _index)
            DirectCast(_extension, GroupOM).Source.IncomerIsolatorHandler()

            DirectCast(_extension, LayoutOM).ShowConductor(TreeNode)

            EnableLayout(_layout_guid)
            EnableRaiseNeedLayout(_extension_guid)
            _RunLayout(_side(_index), True)
            EnableLayoutHandlerAfter(_handler_guid)
            RaiseNeedLayout()

        End Sub

        ''' <summary>
        ''' Both operands of And are evaluated, so kind is compared even for nodes that are not
        ''' switchboards. _AddNode checks these tests in order after isSplitDB.
        ''' </summary>
        Public Shared function _is_junction_box(_ptr As db)
            return _ptr.isSwitchboard And _ptr.kind = "100"
        End function

        Public Shared function _is_transformer(_ptr As db)
            return _ptr.isSwitchboard And _ptr.kind = "102"
        End function

        Public Shared function _is_motor_starter(_ptr As db)
            return _ptr.isSwitchboard And _ptr.kind = "103"
        End function

        Public Shared function _is_ups(_ptr As db)
            return _ptr.isSwitchboard And _ptr.kind = "104"
        End function

        '<summary>
        'Note these methods MUST be overriden when creating new Algos. Otherwise JunctionBoxes might pop out at top level
        '</summary>
        Public Overrides Sub _AddNode(node As TreeNode)
            ' Only the last segment of the full type name is compared with "db". A subclass of db
            ' has a different name, so it falls through to the element test or the base class,
            ' unlike a TypeOf check.
            Dim _my_type_str As String = node.GetType().ToString().Split("."c).Last()

            ' A node that already has an ExtendedTag may carry an existing SwitchBoardOM in Tag.
            ' If that switchboard acts as an extension, it is attached again at the index computed
            ' below instead of a new circuit being built. Everything else goes to the base class.
            If node.ExtendedTag IsNot Nothing Then
                Dim _switchboard As SwitchBoardOM = TryCast(node.Tag, SwitchBoardOM)
                    Dim _index As UInteger = _find_real_index_from_node_index(node, TreeNode)
                    _apply_phase(node.ExtendedTag, node)
                    ' Same decision as in InstallTransformer. A hook that returns True sends the
                    ' switchboard to the base class instead of extending with it.
                    If TypeOf node Is db AndAlso _switchboard IsNot Nothing AndAlso _switchboard._acting_extension Then
                        If Not _treat_connection_before_installation(_switchboard) Then
                            ExtendBySwitchboard(_switchboard, _index)
                        else
                            MyBase._AddNode(node)
                        End If
                    Else
                    MyBase._AddNode(node)
                    End If
            Else
                ' Saves the flag so it can be restored once this node is added.
                Dim _skip As Boolean = SkipExtensionForImportSpeed
                If _my_type_str.CompareTo("db") = 0 Then
                    Dim _element As db = DirectCast(node, db)
                    If _element.isSplitDB Then
                        ' A split board whose parent node is not a switchboard and has kind > 0
                        ' turns SkipExtensionForImportSpeed on while it is added. Under any other
                        ' parent the flag keeps its previous value.
                        If Not DirectCast(TreeNode, db).isSwitchboard AndAlso DirectCast(TreeNode, db).kind > 0 Then
                            SkipExtensionForImportSpeed = True
                        End If
                        _add_extension_board_node(node)

                    ElseIf _is_junction_box(_element) Then
                        SkipExtensionForImportSpeed = True
                        _add_junctionbox_node(node)
                    ElseIf _is_transformer(_element) Then
                        SkipExtensionForImportSpeed = True
                        _add_transformer_node(node)
                    ElseIf _is_motor_starter(_element) then
                         SkipExtensionForImportSpeed = False
                        _add_motor_starter_node(node)
                    ElseIf _is_ups(_element) then
                         SkipExtensionForImportSpeed = True
                        _add_UPS_node(node)
                    else
                        MyBase._AddNode(node)
                    End If
                ElseIf TypeOf node Is element
                    If DirectCast(node, element).Floating then
                        SkipExtensionForImportSpeed = True
                        _add_floading_circuit_node(DirectCast(node, element))
                    Else
                        MyBase._AddNode(node)
                    End If
                else
                    MyBase._AddNode(node)
                End If
                ' Puts SkipExtensionForImportSpeed back to the value saved on entry. A branch
                ' above may change the flag, but that change only lasts while this one node is
                ' inserted. It must run after every branch, so any new branch has to stay inside
                ' this If.
                SkipExtensionForImportSpeed = _skip
            End If
        End Sub
#End Region

#Region "Removing Extensions"


        ''' <summary>
        ''' The index is read before the base removal takes the circuit out of Atoms. After that,
        ''' IndexOf could no longer find it. Regrow runs only after the base removal, and removing a
        ''' motor starter never triggers it.
        ''' </summary>
        Public Overrides Sub Remove(where As CircuitOM, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)

            Dim _index = Me.Atoms.IndexOf(where)
            Dim _regrow As Boolean
            If _condition_for_extension(where) Then
                Internal._remove_extension_at(_index)
                If Not TypeOf where Is MotorStarterOM Then
                _regrow=True
                End If
            End If
            MyBase.Remove(where, remove_devices, dispose)
            If _regrow Then
                Regrow()
            End If
        End Sub

        ''' <summary>
        ''' The same order as the overload above, but the circuit is looked up by its stored index.
        ''' ActualStore is read before the base removal empties the slot.
        ''' </summary>
        Public Overrides Sub Remove(idx As UInteger, Optional remove_devices As Boolean = True, Optional dispose As Boolean = True)
            Dim _circuit = Me.Atoms.ActualStore(idx)
            Dim _regrow As Boolean
            If _condition_for_extension(_circuit) Then
                Internal._remove_extension_at(idx)
                If Not TypeOf _circuit Is MotorStarterOM Then
                    _regrow = True
                End If
            End If
            MyBase.Remove(idx, remove_devices, dispose)
            If _regrow Then
                Regrow()
            End If
        End Sub

        ''' <summary>
        ''' Cut follows the same rule as Remove. The extension slot is cleared first, and the regrow
        ''' runs after the base Cut, except for motor starters.
        ''' </summary>
        Public Overrides Sub Cut(where As CircuitOM, Optional remove_devices As Boolean = True)
            Dim _regrow = False
            If _condition_for_extension(where) Then
                Dim _index = Me.Atoms.IndexOf(where)
                Internal._remove_extension_at(_index)
                If Not TypeOf where Is MotorStarterOM Then
                    _regrow = True
                End If
            End If
            MyBase.Cut(where, remove_devices)
            If _regrow Then Regrow()

        End Sub


#End Region

#Region "VD Ways"

        ''' <summary>
        ''' After the base class moves the ways, the extension at idx is placed again so it follows
        ''' its way.
        ''' </summary>
        Public Overrides Sub _ways_repositioned_handler(who As LinearArrangement, feeder As DeviceManager, idx As Integer, side As FeederSide)

            MyBase._ways_repositioned_handler(who, feeder, idx, side)

            Internal._place_extension(idx)

        End Sub

#End Region

#Region "Protection device legacy method"


        ''' <summary>
        ''' Legacy overloads forward to FeederSide.One with 0 in the extra position.
        ''' </summary>
        Public Overrides Sub _install_protective_device_cpd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)

            _install_protective_device_cpd(node, index, FeederSide.One, 0, lindex, _label_properties)

        End Sub

        Public Overrides Sub _install_protective_device_rcd(node As ElectricalOMCommon.element, index As UInteger, Optional lindex As Object = Nothing, Optional _label_properties As LabelProperties = Nothing)

            _install_protective_device_rcd(node, index, FeederSide.One, 0, lindex, _label_properties)

        End Sub


        Protected Overrides Sub _remove_protective_device_cpd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _remove_protective_device_cpd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub

        Protected Overrides Sub _remove_protective_device_rcd(index As UInteger, ByRef lindex As Object, ByRef _label_properties As LabelProperties)
            _remove_protective_device_rcd(index, FeederSide.One, 0, lindex, _label_properties)
        End Sub

#End Region

#Region "Explosion"

        ''' <summary>
        ''' In manual mode the box covers only the feeder's own extent. The final circuits are added
        ''' only in automatic mode.
        ''' </summary>
        Public Overrides Function _layout_box(_side As FeederSide, _manual_mode As Boolean) As Box
            Dim _toret = New Box(Internal._BigBox)
            If Not _manual_mode Then
                _final_circuits_to_layout_box(_toret)
            End If
            Return _toret
        End Function


        ''' <summary>
        ''' Does nothing once disposal has begun. The undo check runs before any change. An index of
        ''' -1 means the extension is not in this group.
        ''' </summary>
        Public Sub _remove_extension(_extension As LayoutOM)

            If _begun_dispose Then Return

            _check_undo()

            Dim _index As Integer = _index_of(_extension)
            If Not _index = -1 And _extension._acting_extension Then
                Internal._remove_extension_at(_internal_index(_index), _side(_index))
                Regrow()
            End If
        End Sub


#End Region


    End Class

End Namespace
