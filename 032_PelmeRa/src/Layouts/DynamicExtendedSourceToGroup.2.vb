Imports PelmeRa.Groups
Imports PelmeRa.Elements
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements

Namespace Layouts
    <Serializable()> _
    Public Class DynamicExtendedSourceToGroup(Of SourceType As {Class, PelmeRa.Primitives.FeederOM, New},
                                                ContainerType As {BasicContainer(Of Primitives.CircuitOM), New})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements Primitives.DynamicOM

#Region "Serialization"
        Public Overrides Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.GetObjectData(info, context)
        End Sub

        Public Sub New(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
        End Sub
#End Region

        'the necessity of shift up it is eliminated

#Region "Initialization, Constructors etc"

        Public Sub New(ByVal source_kind As String)
            MyBase.New(source_kind)
        End Sub

        Public Sub New(ByVal source_kind As String, _T1 As Algo.Relative)
            MyBase.New(source_kind, _T1)
        End Sub

        Public Sub New(ByVal cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType))
            MyBase.new(cp)
        End Sub

        Public Sub New(ByVal cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
            MyBase.new(cp, _initialization_method)
        End Sub

        Public Overrides Function clone() As Primitives.ExposedOM
            Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
        End Function

        Public Overrides Function clone_no_children() As Primitives.ExposedLayoutOM
            Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
        End Function
#End Region

#Region "shift_down algorithm"

#Region "helpers and handlers"
        Public Sub _shift_devices(u As UInteger, side As VDFTypes.FeederSide)
            _check_undo()
            Internal._shift_devices_down(u, side)
        End Sub

        Protected Sub _remove_conductors_figures(u As UInteger)
            _check_undo()
            ' The range is inclusive, so u + 1 conductors are removed and cleared.
            For i As Integer = 0 To u
                Conductor(i).RemoveFigure()
                Conductor(i) = Nothing
            Next
        End Sub

        Protected Sub _shift_conductors(u As UInteger)
            _check_undo() 'we need this call to avoid memory lost
            ' Old figures are removed before the conductors shift so none are left behind in the
            ' drawing.
            _remove_conductors_figures(u)
            _shift_down_by_phase(Source._conductor(), u, Phase)
        End Sub

        ''' <summary>
        ''' The returned Guid is the key; _enable_shift_down clears the lock only when it is given
        ''' that same Guid.
        ''' </summary>
        Public Function _disable_shift_down() As Guid Implements Primitives.DynamicOM._disable_shift_down
            If _disable_shift_down_guid Is Nothing Then
                _disable_shift_down_guid = Guid.NewGuid
                Return _disable_shift_down_guid
            End If
        End Function

        Public Sub _enable_shift_down(_guid As Guid) Implements Primitives.DynamicOM._enable_shift_down
            If Not _disable_shift_down_guid Is Nothing Then
                If _guid.Equals(_disable_shift_down_guid) Then
                    _disable_shift_down_guid = Nothing
                End If
            End If
        End Sub

        Protected Sub _handle_switchboards_change_of_index(_shift_index As UInteger, _number As UInteger)
            Dim sw As Primitives.SwitchBoardOM
            Dim _index As UInteger
            Dim _index_tmp As UInteger

            ' This runs after the switchboard list has already shifted, so a switchboard now at i
            ' came from i + _number. With _number = 3, the one now at 3 came from 6.
            For i As Integer = _shift_index To AllSwitchboards.Length - 1 Step _number
                sw = AllSwitchboards(i)
                If sw Is Nothing Then Continue For
                _index_tmp = i
                _index = _index_tmp + _number
                sw._handle_change_of_index(Me, _index, _index_tmp)
            Next

            ' Indexes are rebuilt once, after every switchboard has been told about its move.
            _reset_switchboards_indexes(True)
        End Sub

        Protected Sub _correct_conductor_paddings(_shift_index As UInteger, _number As UInteger)
            'check phase of the shifted down device (the one that replaced the removed one)
            Dim parent As Primitives.LayoutOM
            Dim _index As UInteger
            Dim _index_tmp As UInteger

            ' Only atoms below the removed slot move up. With _shift_index = 3 and _number = 3,
            ' the atom at 6 is told it now sits at 3.
            For i As Integer = _shift_index + _number To Atoms.Length - 1 Step _number
                parent = TryCast(Atoms(i), Primitives.GroupOM)
                ' Switchboards are skipped here because _handle_switchboards_change_of_index
                ' reports them separately.
                If parent Is Nothing OrElse TryCast(parent, Primitives.SwitchBoardOM) IsNot Nothing Then Continue For
                _index_tmp = i
                _index = _index_tmp - _number
                parent._handle_change_of_index(Me, _index_tmp, _index)
            Next
        End Sub

        Protected Function _can_shift_down() As Boolean
            Return Not _disable_circuit_add_remove_handler
        End Function

#End Region

        ''' <summary>
        ''' Closes gaps left by removed circuits. Slots are scanned every u2 atoms, because a
        ''' three-phase (RST) circuit takes three atoms and any other takes one.
        ''' </summary>
        Public Overridable Sub _shift_down() Implements Primitives.DynamicOM._shift_down
            If Not _can_shift_down() Then Return

            Algo._possition_locked = False 'donc au cas o il n'est ajout aucun atome
            _check_undo()

            Dim _phase = element._find_phase(TreeNode)
            Dim u2 As UInteger

            If _phase = Phase.RST Then
                u2 = 3
            Else
                u2 = 1
            End If

            Dim _indexes_to_remove As New List(Of Integer)
            Dim _has_not_chunk As Boolean
            Dim _has_chunk_below As Boolean
            Dim _chunk As Primitives.CircuitOM
            ' An empty slot is one with no circuit. _has_chunk_below is set as soon as any slot
            ' holds a circuit, not only one below the gap.
            For i As UInteger = 0 To Atoms.Length - 1 Step u2
                _chunk = _circuit_extended(i, False)
                If _chunk Is Nothing Then
                    _has_not_chunk = True
                    _indexes_to_remove.Add(i)
                Else
                    _has_chunk_below = True
                End If
            Next

            ' Shifting happens only when there is at least one empty slot and at least one filled
            ' slot; otherwise a plain Regrow is enough.
            If _has_not_chunk And _has_chunk_below Then
                'we need to reverse the list because when device are shapeback 
                _indexes_to_remove.Reverse()

                _remove_group_all_below()

                Dim shifted_down As UInteger
                For Each _item In _indexes_to_remove
                    shifted_down = _item
                    ' Devices and conductor paddings are told about the move while Atoms still
                    ' hold the old positions, so these calls must stay before Atoms._shift_down.
                    _shift_devices(shifted_down, VDFTypes.FeederSide.One)
                    _correct_conductor_paddings(shifted_down, u2)
                    Atoms._shift_down(shifted_down, True)
                    ManagedSwitchboards._shift_down(shifted_down, True)
                    ' Switchboards are moved before their change of index is reported, and the
                    ' report uses the positions after the move.
                    AllSwitchboards._shift_down(shifted_down, False)
                    _handle_switchboards_change_of_index(shifted_down, u2)
                Next

                _add_group_coord_below(Nothing)
                _add_group_all_below()

                Resize(Atoms.Length - u2)
            Else
                Regrow()
            End If

            Algo._possition_locked = True
        End Sub

        Public Sub _enable_and_perform_shift_down(_lock As Guid) Implements Primitives.DynamicOM._enable_and_perform_shift_down
            _enable_shift_down(_lock)
            _shift_down()
        End Sub

#End Region

#Region "Node - devices handlers"
        Protected Overridable Function _add_connection_node(_node As element)
            Return False
        End Function

        ''' <summary>
        ''' Spare nodes get no slot or devices here.
        ''' </summary>
        Public Overrides Sub _AddNode(node As ElectricalOMCommon.Tree.TreeNode)
            If TryCast(node, spare) IsNot Nothing Then Return

            _check_undo()

            Dim initial_copying = Copying

            Dim _container = _obtain_root_container()

            Dim negative_transformerinverter = _add_connection_node(node)

            Dim _disable_regrow_guid As Guid
            Dim _disable_update_guid As Guid
            Dim _disable_devices_installation_guid As Guid
            Dim _disable_initialization_guid As Guid
            Dim disable_layout_guid As Guid
            Dim disable_layout_handler_guid As Guid
            Dim disable_container_layout_guid As Guid
            Dim device_added As Boolean
            ' Regrow, update and layout stay disabled while the base class inserts the node, so
            ' the layout is rebuilt once at the end instead of at each step. When copying, or when
            ' the handler is disabled, none of these Guids are taken.
            If Not initial_copying And Not _disable_circuit_add_remove_handler Then 'when just set then structure of the way is already build so devices should not be inserted in the system

                Dim _shared_circuit_data As Object = node.ExtendedTag
                'shared circuit data can be nothing at this stage (copying of project) and that's why we need to check his state
                Dim _element = CType(node, element)

                ' Devices already exist for this circuit (a copy, a re-creation, or data that
                ' already carries devices), so automatic installation and initialization stay off
                ' while the node is inserted.
                If _element.__UnderRevitRecriation OrElse
                    (_shared_circuit_data IsNot Nothing AndAlso (CBool(_shared_circuit_data.Copy()) OrElse _element.__UnderRevitRecriation) AndAlso
                     (Not (_shared_circuit_data.Devices Is Nothing OrElse _shared_circuit_data.ExternalDevices Is Nothing) OrElse _element.DevicesAvailable)) Then

                    _disable_devices_installation_guid = DisableInstallDevices()
                    _disable_initialization_guid = DisableInitialization()
                    device_added = True
                End If

                _disable_regrow_guid = DisableRegrow()
                _disable_update_guid = DisableUpdate()
                disable_layout_handler_guid = DisableLayoutHandlerAfter()

                disable_layout_guid = DisableLayout()
                disable_container_layout_guid = _container.DisableLayoutAfter()
            End If

            MyBase._AddNode(node)

            ' Nothing was disabled on this path, so there is nothing to re-enable.
            If initial_copying Or _disable_circuit_add_remove_handler Then Return

            Dim _circuit = CType(node.ExtendedTag, Primitives.CircuitOM)
            Dim u As UInteger

            u = _index_of(_circuit)

            EnableUpdate(_disable_update_guid)
            EnableLayout(disable_layout_guid)
            EnableRegrow(_disable_regrow_guid)

            EnableInstallDevices(_disable_devices_installation_guid)
            EnableInitialization(_disable_initialization_guid)
            ' One Regrow after all re-enables, so the new slot exists before devices are set up in
            ' it.
            Regrow()

            If device_added Then
                If TypeOf node Is element Then
                    _circuit.RequiresDevicesInstallation = CType(node, element).__UnderRevitRecriation
                End If
                ' Devices already at the slot are removed before the circuit's own devices are
                ' initialized there.
                RemoveAllDevices(_internal_index(u), _circuit.Phase, VDFTypes.FeederSide.One)
                InitializeDevices(u, _circuit)
            End If

            'what is important here is that new node is inserted in the group
            ResetConnectionsHandler(u, _circuit)
            ' Layout handlers are re-enabled only after connections are reset, then a single
            ' layout pass runs.
            EnableLayoutHandlerAfter(disable_layout_handler_guid)
            _container.EnableLayoutAfter(disable_container_layout_guid)
            _RunLayout(True)
        End Sub

        Public Overrides Sub _NodeRemoved(node As ElectricalOMCommon.Tree.TreeNode)
            _check_undo() 'we need this call bacause device can be deleted in the remove process and if undo is manualy executed there can be problema between devices itemstores and undo
            Dim _container = _obtain_root_container()

            ' The base removal runs first; the shift then closes the gap it leaves.
            MyBase._NodeRemoved(node)

            If Not _disable_circuit_add_remove_handler Then
                _shift_down()
            End If
        End Sub

        Public Overrides Sub _NodeRemovedAt(idx As Integer)
            _check_undo() 'we need this call bacause device can be deleted in the remove process and if undo is manualy executed there can be problema between devices itemstores and undo
            Dim _container = _obtain_root_container()

            MyBase._NodeRemovedAt(idx)

            If Not _disable_circuit_add_remove_handler Then
                _shift_down()
            End If
        End Sub

        Public Overrides Sub _NodeRemovedNoDisposal(node As ElectricalOMCommon.Tree.TreeNode)
            _check_undo() 'we need this call bacause device can be deleted in the remove process and if undo is manualy executed there can be problema between devices itemstores and undo
            Dim _container = _obtain_root_container()

            MyBase._NodeRemovedNoDisposal(node)

            If Not _disable_circuit_add_remove_handler Then
                _shift_down()
            End If

        End Sub

        Protected Overrides Sub _standard_regrow(length As UInteger)
            _check_undo()
            _way_visibility_handler()
            MyBase._standard_regrow(length)
        End Sub

        Protected Function _jump_over(_real_index) As Boolean
            ' A slot that holds a switchboard but no atom is skipped when counting node positions.
            Return AllSwitchboards(_real_index) IsNot Nothing And Atoms(_real_index) Is Nothing
        End Function
#End Region

#Region "Fast Positioning and layout"

        Public Overridable Function _find_real_index_from_node_index_internal(node As ElectricalOMCommon.Tree.TreeNode, parent As ElectricalOMCommon.Tree.TreeNode) As UInteger
            Return MyBase._find_real_index_from_node_index(node, parent)
        End Function

        Public Overridable Function _shift_phase_internal(_circuit As Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase)
            Return MyBase._shift_phase(_circuit, _single_phase, _phase)
        End Function

        Public Sub deductIndexDueToAutoNodes(p As ElectricalOMCommon.db, ByRef indx As Integer)
            ' The loop bound is read once, so lowering indx does not shorten the scan; each auto
            ' spare at or before the node lowers indx by one.
            For i = 0 To indx
                If TypeOf p.Nodes(i) Is ElectricalOMCommon.spare AndAlso CType(p.Nodes(i), ElectricalOMCommon.spare)._auto_node Then indx -= 1
            Next
        End Sub

        Public Overrides Function _find_real_index_from_node_index(node As ElectricalOMCommon.Tree.TreeNode, parent As ElectricalOMCommon.Tree.TreeNode) As UInteger
            Dim index As UInteger = parent.Nodes.IndexOf(node)
            Dim An As UInteger
            Dim u2 As UInteger
            Dim _counter As Integer

            If index > 0 AndAlso TypeOf parent Is db AndAlso CType(parent, db).isSwitchboard Then
                ' A spare that a switchboard occupies maps to that switchboard's place in the
                ' position list, or to the list length if it is not found.
                If TypeOf node Is spare AndAlso CType(node, spare).OccupiedBySwitchboard Then
                    Dim _tmp_index = 0
                    For Each item In parent.Tag._position_information(True)
                        If item._circuit Is CType(node, spare).Switchboard Then
                            Return _tmp_index
                        End If
                        _tmp_index += 1
                    Next
                    Return _tmp_index
                Else
                    deductIndexDueToAutoNodes(CType(parent, db), index)
                End If
            End If

            Dim _phase = element._find_phase(TreeNode)

            If _phase = Phase.RST Then
                u2 = 3
            Else
                u2 = 1
            End If

            ' A circuit group whose node is a transformer/inverter steps one atom at a time even
            ' under RST.
            If Not Group Is Nothing AndAlso TypeOf Group Is Primitives.CircuitOM AndAlso Not TryCast(Group, Primitives.CircuitOM).TreeNode Is Nothing AndAlso CType(Group, Primitives.CircuitOM).TreeNode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Circuit AndAlso CType(CType(Group, Primitives.CircuitOM).TreeNode, db)._TransformerInverter Then
                u2 = 1
            End If

            ' _counter counts only slots that are not skipped. With u2 = 3, index 1 and a
            ' switchboard alone at 0, An goes 0 -> 3 -> 6 and 6 is returned.
            While _counter <= index
                If _jump_over(An) Then
                    While _jump_over(An)
                        An += u2
                    End While
                ElseIf _counter = index Then
                    Exit While
                Else
                    An += u2
                    _counter += 1
                End If
            End While

            Return An
        End Function

        Public Sub _increase_ways_value_normally(_switchboard As Primitives.SwitchBoardOM, _side As VDFTypes.FeederSide)
            MyBase._increase_ways_value(_switchboard, _side)
        End Sub

        Public Overrides Sub _increase_ways_value(_switchboard As Primitives.SwitchBoardOM, _side As VDFTypes.FeederSide)
            Dim _db_node = CType(TreeNode, db)
            Dim v = Atoms.ActualModules.Length
            Dim b = v + _db_node.type
            Modules = b
            _recreate_db_labels()
        End Sub

        ''' <summary>
        ''' constraint that every switchboard must have on every phase it after shift down, it should exists
        ''' </summary>
        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As Primitives.SwitchBoardOM)
            Dim _phase = _switchboard.Phase

            Dim _maximum As Boolean = False

            Dim _number As Integer

            If _single_ph() Then
                _number = 1
            Else
                _number = 3
            End If

            ' _index is ByRef, so the caller gets the first free slot for the switchboard's phase,
            ' or the loop's end value when none is free.
            For _index = 0 To Atoms.Length - 1 Step _number
                If _available_index(_index, _phase) Then
                    _maximum = True
                    Exit For
                End If
            Next

            ' Ways grow only when no slot on the switchboard's phase is free.
            If Not _maximum Then
                _increase_ways_value(_switchboard, VDFTypes.FeederSide.One)
            End If
        End Sub

        Public Overridable Function _empty_ways_visible_normally() As Boolean
            Return MyBase._empty_ways_visible()
        End Function

        Public Overrides Function _empty_ways_visible() As Boolean
            Return False
        End Function

        Protected Overrides Function _shift_phase(_circuit As Primitives.CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase)
            ' Only single-phase layouts use the base phase shift; all others are forced to RST.
            If _single_ph() Then
                Return MyBase._shift_phase(_circuit, _single_phase, _phase)
            End If

            _phase = Phase.RST
            _single_phase = False
        End Function

        Protected Overrides Sub _post_shift_op_layout(_regrow As Boolean, Optional _reset_ways As Boolean = True)
            ' Positions are unlocked during the regrow and locked again after it.
            Algo._possition_locked = False 'donc au cas o il n'est ajout aucun atome

            If _single_ph() Then
                MyBase._post_shift_op_layout(_regrow, _reset_ways)
            Else
                Regrow()
            End If

            Algo._possition_locked = True
        End Sub
#End Region
    End Class
End Namespace
