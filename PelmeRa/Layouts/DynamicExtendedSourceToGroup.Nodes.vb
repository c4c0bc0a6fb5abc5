' Keeps a dynamic source-to-group layout compact as circuit nodes are added and removed. Adding a
' node suspends regrow, update and layout, and for recreated or copied circuits with devices also
' device installation and initialization. It then restores each one with the token returned by its
' Disable call and runs a single regrow and layout. Each removal path calls _shift_down, which
' walks the positions in steps of one or three by phase, collects the empty ones and shifts
' devices, atoms and switchboards down, starting from the highest empty index. Shifting code
' clears Algo._possition_locked while it runs and sets it again afterwards.
Imports ElectricalOMCommon
Imports PelmeRa.Primitives
Imports PelmeRa.Groups
Imports System.Runtime.Serialization
Imports ElectricalOMCommon.Elements
Namespace Layouts
    
    Partial Public Class DynamicExtendedSourceToGroup(Of SourceType As {Class, FeederOM, New}, ContainerType As {New, BasicContainer(Of CircuitOM)})
        Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
        Implements DynamicOM
        ''' <summary>
        ''' Copy constructor; all copying is left to the base constructor, with the given
        ''' initialization method.
        ''' </summary>
        Sub New(ByVal cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType), ByVal _initialization_method As PelmeRa.Elements.InitializationMethod)
            MyBase.New(cp, _initialization_method)
        End Sub
        ''' <summary>
        ''' Returns a new instance built by the copy constructor with Normal initialization, typed
        ''' as ExposedLayoutOM.
        ''' </summary>
        Public Overrides Function clone_no_children() As ExposedLayoutOM Implements Primitives.ExposedLayoutOM.clone_no_children
            Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me, PelmeRa.Elements.InitializationMethod.Normal)
        End Function
        ''' <summary>
        ''' The bound is inclusive, so u = 2 removes the figures of conductors 0, 1 and 2 and clears
        ''' those three slots; undo is checked before anything changes.
        ''' </summary>
        Protected Sub _remove_conductors_figures(u As UInteger)
            _check_undo()
            Dim i As Integer
            For i = 0 To u
                Conductor(i).RemoveFigure()
                Conductor(i) = Nothing
            Next
        End Sub
        ''' <summary>
        ''' Closes gaps left by removed circuits and only runs when _can_shift_down allows it; when
        ''' there is no empty position, or no occupied one, it just regrows.
        ''' </summary>
        Public Overridable Sub _shift_down() Implements Primitives.DynamicOM._shift_down
            If _can_shift_down() Then
                Algo._possition_locked = False
                _check_undo()
                Dim _found_empty As Boolean
                Dim _ci As CircuitOM
                Dim _non_empty As Boolean
                Dim _lst As List(Of Integer)
                Dim absolute_indexEnum As List(Of Integer).Enumerator
                Dim absolute_index As UInteger
                Dim _phase As Phase = element._find_phase(TreeNode)
                Dim _absolute_index As UInteger
                Dim _shift_value_phase As UInteger
                ' Three-phase circuits take positions in groups of three, so only every third
                ' index is tested.
                If _phase = Phase.Three Then
                    _shift_value_phase = 3
                Else
                    _shift_value_phase = 1
                End If
                _lst = New List(Of Integer)
                ' Example: six atoms in three-phase checks indices 0 and 3; four atoms in
                ' single-phase checks 0 through 3, and empties at 1 and 3 give the list 1, 3.
                For _absolute_index = CUInt(0) To Atoms.Length - 1 Step _shift_value_phase
                    _ci = _circuit_extended(_absolute_index, False)
                    If _ci Is Nothing Then
                        _found_empty = True
                        _lst.Add(_absolute_index)
                    Else
                        _non_empty = True
                    End If
                Next
                If _found_empty And _non_empty Then
                    ' Works from the highest empty index down, so shifting one position does not
                    ' move the lower empty indices still waiting in the list; for the list 1, 3,
                    ' index 3 is shifted first.
                    _lst.Reverse()
                    ' Group-below entries are removed before shifting and added again afterwards,
                    ' so they are rebuilt from the shifted positions.
                    _remove_group_all_below()
                    Try
                        absolute_indexEnum = _lst.GetEnumerator
                        While absolute_indexEnum.MoveNext
                            absolute_index = absolute_indexEnum.Current
                            ' At each index, devices and conductor paddings are adjusted before
                            ' the atoms and switchboards move. Atoms and managed switchboards
                            ' shift with True, all switchboards with False.
                            _shift_devices(absolute_index, VDFTypes.FeederSide.One)
                            _correct_conductor_paddings(absolute_index, _shift_value_phase)
                            Me.Atoms._shift_down(absolute_index, True)
                            Me.ManagedSwitchboards._shift_down(absolute_index, True)
                            Me.AllSwitchboards._shift_down(absolute_index, False)
                            _handle_switchboards_change_of_index(absolute_index, _shift_value_phase)
                        End While
                    Finally
                        absolute_indexEnum.Dispose()
                    End Try
                    _add_group_coord_below(Nothing)
                    _add_group_all_below()
                    ' The layout is resized to the atom count less one phase step.
                    DirectCast(Me, GroupOM).Resize(Atoms.Length - _shift_value_phase)
                Else
                    Regrow()
                End If
                Algo._possition_locked = True
            End If
        End Sub
        ''' <summary>
        ''' Hook called by _AddNode before the base add; this version does nothing and returns
        ''' False.
        ''' </summary>
        Protected Overridable Function _add_connection_node(ByVal _node As element) As Object
            Return False
        End Function
        Public Overrides Sub _AddNode(ByVal node As Tree.TreeNode)
            ' Spare nodes are ignored entirely, without even an undo check.
            If TypeOf node Is spare Then
            Else
                _check_undo()
                ' Copying is read once before the base add, so the suspend branch and the resume
                ' branch take the same path.
                Dim _copying As Boolean = Copying
                Dim __id As Guid
                Dim __reveat_generating_user_control As Boolean
                Dim ____layout_id As Guid
                Dim __root_layout_id As Guid
                Dim _initialized_id As Guid
                Dim __regrow_id As Guid
                Dim _update_id As Guid
                Dim _layout_before_id As Guid
                Dim __ct_root As RootContainer
                Dim __nobj As Object
                __ct_root = _obtain_root_container()
                __nobj = _add_connection_node(node)
                If _copying Or _disable_circuit_add_remove_handler Then

                Else
                    Dim _tag As Object = node.ExtendedTag
                    Dim _element As element = node
                    ' Late-bound test on the tag. A node under recreation qualifies, as does a
                    ' copied tag that carries both device lists or belongs to an element with
                    ' devices available. For these, automatic device installation and
                    ' initialization are suspended so devices can be rebuilt explicitly after the
                    ' add.
                    If _element.__UnderRevitRecriation OrElse (_tag IsNot Nothing AndAlso (_tag.Copy OrElse _element.__UnderRevitRecriation) AndAlso ((_tag.Devices IsNot Nothing AndAlso _tag.ExternalDevices IsNot Nothing) OrElse _element.DevicesAvailable)) Then
                        __id = Me.DisableInstallDevices()
                        _initialized_id = Me.DisableInitialization()
                        __reveat_generating_user_control = True
                    End If
                    ' Regrow, update and layout are suspended while the base class inserts the
                    ' node, so that they run once afterwards instead.
                    __regrow_id = Me.DisableRegrow()
                    _update_id = Me.DisableUpdate()
                    _layout_before_id = Me.DisableLayoutHandlerAfter()
                    ____layout_id = Me.DisableLayout()
                    __root_layout_id = __ct_root.DisableLayoutAfter()
                End If
                MyBase._AddNode(node)
                If _copying Or _disable_circuit_add_remove_handler Then

                Else
                    Dim _circuit As CircuitOM = node.ExtendedTag
                    Dim idx As UInteger = _index_of(_circuit)
                    ' Each Enable receives the token from its matching Disable; regrow is then run
                    ' once, after update, layout and regrow have been restored.
                    EnableUpdate(_update_id)
                    EnableLayout(____layout_id)
                    EnableRegrow(__regrow_id)
                    EnableInstallDevices(__id)
                    EnableInitialization(_initialized_id)
                    Regrow()
                    If __reveat_generating_user_control Then
                        If TypeOf node Is element Then _circuit.RequiresDevicesInstallation = TryCast(node, element).__UnderRevitRecriation
                        ' Sets RequiresDevicesInstallation from the recreation flag, then removes
                        ' the devices at this circuit's internal index and installs them again
                        ' from the circuit.
                        RemoveAllDevices(_internal_index(idx), _circuit.Phase, VDFTypes.FeederSide.One)
                        InitializeDevices(idx, _circuit)
                    End If
                    ResetConnectionsHandler(idx, _circuit)
                    ' Layout-after handlers are restored last, just before the single forced
                    ' layout run.
                    EnableLayoutHandlerAfter(_layout_before_id)
                    __ct_root.EnableLayoutAfter(__root_layout_id)
                    _RunLayout(True)
                End If
            End If
        End Sub
        Public Overrides Sub _NodeRemoved(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            _check_undo()
            Dim __ct_root As RootContainer
            __ct_root = _obtain_root_container()
            If _disable_circuit_add_remove_handler Then
            Else
            End If
            ' After the base removal, the remaining circuits are compacted unless add/remove
            ' handling is disabled.
            MyBase._NodeRemoved(node)
            If _disable_circuit_add_remove_handler Then

            Else
                _shift_down()
            End If
        End Sub
        Public Overrides Sub _NodeRemovedAt(ByVal idx As Integer)
            _check_undo()
            Dim __ct_root As RootContainer
            __ct_root = _obtain_root_container()
            If _disable_circuit_add_remove_handler Then
            Else
            End If
            ' Same sequence as _NodeRemoved, for removal by index.
            MyBase._NodeRemovedAt(idx)
            If _disable_circuit_add_remove_handler Then

            Else
                _shift_down()
            End If
        End Sub
        Public Overrides Sub _NodeRemovedNoDisposal(ByVal node As ElectricalOMCommon.Tree.TreeNode)
            _check_undo()
            Dim __ct_root As RootContainer
            __ct_root = _obtain_root_container()
            If _disable_circuit_add_remove_handler Then
            Else
            End If
            ' Same sequence as _NodeRemoved, for removal without disposal.
            MyBase._NodeRemovedNoDisposal(node)
            If _disable_circuit_add_remove_handler Then
            Else
                _shift_down()
            End If
        End Sub
        Public Overridable Function _find_real_index_from_node_index_internal(ByVal node As ElectricalOMCommon.Tree.TreeNode, ByVal parent As ElectricalOMCommon.Tree.TreeNode) As UInteger
            ' MyBase calls the base implementation non-virtually, so any override of
            ' _find_real_index_from_node_index is bypassed.
            Return MyBase._find_real_index_from_node_index(node, parent)
        End Function
        ''' <summary>
        ''' Returns through _index the first position, stepping one or three by phase, where
        ''' _available_index accepts the switchboard's phase. If none fits, the loop counter ends
        ''' past the last step: with six atoms and step 3, indices 0 and 3 are tried and _index
        ''' becomes 6. The ways are then increased on side One.
        ''' </summary>
        Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM) Implements Primitives.GroupOM._create_position_for_switchboard
            Dim _available As Boolean
            Dim _current_phase As Phase
            Dim _shift As Integer
            _current_phase = _switchboard.Phase
            _available = False
            If _single_ph() Then
                _shift = 1
            Else
                _shift = 3
            End If
            For _index = 0 To Me.Atoms.Length - 1 Step _shift
                If _available_index(_index, _current_phase) Then
                    _available = True
                    Exit For
                End If
            Next
            If _available = False Then
                _increase_ways_value(_switchboard, VDFTypes.FeederSide.One)
            End If
        End Sub
        ''' <summary>
        ''' Three-phase layouts force the outputs to Phase.All and not single phase, and return
        ''' Nothing; single-phase layouts use the base logic.
        ''' </summary>
        Protected Overrides Function _shift_phase(_circuit As CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase) As Object
            If _single_ph() Then
                Return MyBase._shift_phase(_circuit, _single_phase, _phase)
            Else
                _phase = Phase.All
                _single_phase = False
            End If
        End Function
        ''' <summary>
        ''' The position lock is lifted for the operation; three-phase layouts just regrow and
        ''' ignore both arguments.
        ''' </summary>
        Protected Overrides Sub _post_shift_op_layout(ByVal _regrow As Boolean, Optional ByVal _reset_ways As Boolean = True)
            Algo._possition_locked = False
            If _single_ph() Then
                MyBase._post_shift_op_layout(_regrow, _reset_ways)
            Else

                Regrow()
            End If
            Algo._possition_locked = True
        End Sub
    End Class
End Namespace
