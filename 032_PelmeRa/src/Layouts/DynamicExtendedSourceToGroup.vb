Imports System.Runtime.Serialization
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Namespace Layouts
<Serializable()>
Public Class DynamicExtendedSourceToGroup(Of SourceType As {Class, New, FeederOM}, ContainerType As {New, BasicContainer(Of CircuitOM)}) : Inherits ExtendedSourceToGroup(Of SourceType, ContainerType)
    Implements DynamicOM
    Public Overrides Sub GetObjectData(info As SerializationInfo, context As StreamingContext)
        MyBase.GetObjectData(info, context)
    End Sub
    Public Sub New(info As SerializationInfo, context As StreamingContext)
        MyBase.New(info, context)
    End Sub
    Sub New(source_kind As String)
        MyBase.New(source_kind)
    End Sub
    Sub New(source_kind As String, _T1 As Algo.Relative)
        MyBase.New(source_kind, _T1)
    End Sub
    Public Sub New(cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType))
        MyBase.New(cp)
    End Sub
    Public Sub New(cp As DynamicExtendedSourceToGroup(Of SourceType, ContainerType), _initialization_method As InitializationMethod)
        MyBase.New(cp, _initialization_method)
    End Sub
    Public Overrides Function clone() As ExposedOM
        Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me)
    End Function
    Public Overrides Function clone_no_children() As ExposedLayoutOM
        Return New DynamicExtendedSourceToGroup(Of SourceType, ContainerType)(Me, InitializationMethod.Normal)
    End Function
    Public Sub _shift_devices(u As UInt32, side As FeederSide)
        _check_undo()
        Internal._shift_devices_down(u, side)
    End Sub

    Protected Sub _remove_conductors_figures(u As UInt32)
        _check_undo()
        ' The bound is inclusive, so conductors 0 through u lose their figures.
        For k = 0 To CInt(u)
            Conductor(k).RemoveFigure()
            Conductor(k) = Nothing
        Next
    End Sub

    Protected Sub _shift_conductors(u As UInt32)
        _check_undo()
        ' Figures are removed before the source conductors shift by phase.
        _remove_conductors_figures(u)
        _shift_down_by_phase(Source._conductor, u, Phase)
    End Sub

    Dim _disable_shift_down_guid As Object
    ''' <summary>
    ''' Only the call that sets the token receives it. Only that token can re-enable shifting.
    ''' </summary>
    Public Function _disable_shift_down() As Guid
        If _disable_shift_down_guid Is Nothing Then
            _disable_shift_down_guid = Guid.NewGuid
            Return _disable_shift_down_guid
        End If
    End Function
    Public Sub _enable_shift_down(_guid As Guid)
        If _disable_shift_down_guid IsNot Nothing Then
            If _guid.Equals(_disable_shift_down_guid) Then
                _disable_shift_down_guid = Nothing
            End If
        End If
    End Sub

    Protected Sub _handle_switchboards_change_of_index(_shift_index As UInt32, _number As UInt32)
        ' Runs after AllSwitchboards has shifted down, so the switchboard now at k came from k +
        ' _number. Each one is told its old and new index. For example, with _shift_index 4 and
        ' _number 3, the board at 7 is told it moved from 10 to 7.
        For k As Integer = CInt(_shift_index) To CInt(AllSwitchboards.Length - 1) Step CInt(_number)
            Dim sw = DirectCast(AllSwitchboards(k), SwitchBoardOM)
            If sw IsNot Nothing Then
                Dim id As UInt32 = k
                Dim nid As UInt32 = id + _number
                sw._handle_change_of_index(Me, nid, id)
            End If
        Next
        _reset_switchboards_indexes(True)
    End Sub

    Protected Sub _correct_conductor_paddings(_shift_index As UInt32, _number As UInt32)
        ' Starts one way past the removed one, because those atoms move down by _number.
        ' Switchboards are skipped here since _handle_switchboards_change_of_index renumbers them.
        For k As Integer = CInt(_shift_index + _number) To CInt(Atoms.Length - 1) Step CInt(_number)
            Dim atom As LayoutOM = TryCast(Atoms(k), GroupOM)
            If atom IsNot Nothing AndAlso Not TypeOf atom Is SwitchBoardOM Then
                Dim id As UInt32 = k
                Dim nid As UInt32 = id - _number
                atom._handle_change_of_index(Me, id, nid)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Shifting is allowed only while the circuit add and remove handler is enabled.
    ''' </summary>
    Protected Function _can_shift_down() As Boolean
        Return Not _disable_circuit_add_remove_handler
    End Function
    Public Overridable Sub _shift_down()
        ' The position is unlocked while ways move and locked again at the end.
        If Not _can_shift_down() Then Return
        _possition_locked = False
        _check_undo()
        Dim _length As UInt32
        ' A DC2 way takes three atom slots and every other way takes one. The loops below step by
        ' this length.
        If element._find_phase(TreeNode) = Phase.DC2 Then
            _length = 3
        Else
            _length = 1
        End If
        Dim _all_ways_empty As Boolean = False, _all_ways_full As Boolean = False
        Dim ids As New List(Of Integer)
        For k As UInt32 = 0 To CUInt(Atoms.Length - 1) Step _length
            If _circuit_extended(k, False) Is Nothing Then
                _all_ways_empty = True
                ids.Add(k)
            Else
                _all_ways_full = True
            End If
        Next
        ' The names read oddly: the first flag is set when any way is empty and the second when
        ' any way is occupied. Ways are shifted only when both kinds exist. Otherwise the board is
        ' just regrown.
        If _all_ways_empty And _all_ways_full Then
            ' Removing the highest index first keeps the lower indexes in ids valid while ways
            ' shift down.
            ids.Reverse()
            _remove_group_all_below()
            For Each id As UInt32 In ids
                _shift_devices(id, FeederSide.One)
                ' Paddings are corrected before Atoms is shifted, so atoms are still at their old
                ' indexes here. Switchboards are renumbered after AllSwitchboards has shifted.
                _correct_conductor_paddings(id, _length)
                Atoms._shift_down(id, True)
                ManagedSwitchboards._shift_down(id, True)
                AllSwitchboards._shift_down(id, False)
                _handle_switchboards_change_of_index(id, _length)
            Next
            _add_group_coord_below(Nothing)
            _add_group_all_below()
            Resize(Atoms.Length - _length)
        Else
            Regrow()
        End If
        _possition_locked = True
    End Sub
    Public Sub _enable_and_perform_shift_down(_lock As Guid)
        _enable_shift_down(_lock)
        _shift_down()
    End Sub
    ''' <summary>
    ''' Hook for subclasses; here no connection node is added.
    ''' </summary>
    Protected Overridable Function _add_connection_node(_node As element)
        Return False
    End Function

    Public Overrides Sub _AddNode(node As TreeNode)
        If Not TypeOf node Is spare Then
            _check_undo()
            Dim _copying = Copying
            Dim root = _obtain_root_container()
            _add_connection_node(node)
            Dim _dev, _init, _regrow, _update, _lhand, _layout, _layouta As Guid
            Dim _install As Boolean = False
            If Not _copying And Not _disable_circuit_add_remove_handler Then
                Dim _r As Boolean
                Dim ext = node.ExtendedTag
                ' Device installation is held back during the base add when the node is under
                ' Revit recreation, or when the node is a copy. For a copy, it also needs both
                ' device lists present, or else devices available on the node.
                With CType(node, element)
                    If Not .__UnderRevitRecriation Then
                        If ext IsNot Nothing Then
                            If ext.Copy OrElse .__UnderRevitRecriation Then
                                If ext.Devices Is Nothing OrElse ext.ExternalDevices Is Nothing Then
                                    _r = .DevicesAvailable
                                Else
                                    _r = True
                                End If
                            Else
                                _r = False
                            End If
                        Else
                            _r = False
                        End If
                    Else
                        _r = True
                    End If
                End With
                If _r Then
                    _dev = DisableInstallDevices()
                    _init = DisableInitialization()
                    _install = True
                End If
                ' Regrow, update and layout stay off during the base add and are turned back on
                ' before the single Regrow below.
                _regrow = DisableRegrow()
                _update = DisableUpdate()
                _lhand = DisableLayoutHandlerAfter()
                _layout = DisableLayout()
                _layouta = root.DisableLayoutAfter
            End If
            MyBase._AddNode(node)
            If Not _copying And Not _disable_circuit_add_remove_handler Then
                Dim _ccc = CType(node.ExtendedTag, CircuitOM)
                Dim index As UInt32 = _index_of(_ccc)
                EnableUpdate(_update)
                EnableLayout(_layout)
                EnableRegrow(_regrow)
                EnableInstallDevices(_dev)
                EnableInitialization(_init)
                Regrow()
                If _install Then
                    'Handling special case due to alterations when files are removed by revit 
                    If TypeOf node Is element Then
                        _ccc.RequiresDevicesInstallation = CType(node, element).__UnderRevitRecriation
                    End If
                    ' Devices are cleared at the internal index before being initialised for the
                    ' circuit.
                    RemoveAllDevices(_internal_index(index), _ccc.Phase, FeederSide.One)
                    InitializeDevices(index, _ccc)
                End If
                ResetConnectionsHandler(index, _ccc)
                EnableLayoutHandlerAfter(_lhand)
                root.EnableLayoutAfter(_layouta)
                _RunLayout(True)
                ' Runs last, after layout, so the move works on settled indexes.
                _keep_coupled_sections_last(node)
            End If
        End If
    End Sub

    ''' <summary>
    ''' lowest priority indexes are going to be upwards of highest priority indexes (1)normal (2) ties
    ''' [tie2] 
    ''' [ circuit3.1 ]
    ''' [ circuit3.2 ]
    ''' [ circuit3.3 ]
    ''' [tie3]
    ''' [ circuit3.1 ]
    ''' [ circuit3.2 ]
    ''' </summary>
    Public Sub _keep_pasted_before_sections(node As TreeNode)
        _keep_coupled_sections_last(node)
    End Sub
    ''' <summary>
    ''' Keeps normal circuits above the circuits fed through ties or couplers and above open ties.
    ''' It does this only on switchboard boards and only for a child that is not itself fed that
    ''' way.
    ''' </summary>
    Protected Sub _keep_coupled_sections_last(node As TreeNode)
        Dim _parent As DistributionBoard = TryCast(TreeNode, DistributionBoard)
        Dim _child As element = TryCast(node, element)
        If _parent IsNot Nothing AndAlso _parent.isSwitchboard AndAlso _child IsNot Nothing AndAlso Not _child.isFedThroughCoupler _
                 AndAlso Not _child.isFedThroughTie AndAlso Not _child.isOpenTie Then
            Dim current As Integer = _index_of(TryCast(_child.ExtendedTag, CircuitOM))
            If current >= 0 Then
                Dim __t As element = Nothing
                Dim ___t As Integer = Integer.MaxValue
                ' Finds the lowest indexed tie or coupler sibling that sits above the child. The
                ' child is then moved above it.
                For k = 0 To _parent.Nodes.Count - 1
                    Dim t As element = TryCast(_parent.Nodes(k), element)
                    If t IsNot Nothing AndAlso t IsNot _child Then
                        If t.isFedThroughCoupler OrElse t.isFedThroughTie OrElse t.isOpenTie Then
                            ' An open tie is not a circuit, so its position is the FromIndex of
                            ' its switchboard.
                            Dim index As Integer =
                            If(t.isOpenTie,
                            DirectCast(DirectCast(t, spare).Switchboard, SwitchBoardOM).FromIndex,
                            _index_of(TryCast(t.ExtendedTag, CircuitOM)))
                            If index >= 0 Then
                                If index < current Then
                                    If index < ___t Then
                                        __t = t
                                        ___t = index
                                    End If
                                End If
                            End If
                        End If
                    End If
                Next
                If __t IsNot Nothing Then
                    Dim _tindex As Integer = -1
                    If __t.isOpenTie Then
                        _tindex = DirectCast(DirectCast(__t, spare).Switchboard, SwitchBoardOM).FromIndex
                    End If
                    Dim _src As Object, _de As Object, __selected As Object, __moving As Object, __up As BasicContainer(Of CircuitOM), __dw As BasicContainer(Of CircuitOM), __rest As BasicContainer(Of CircuitOM)
                    _pre_shift_op(_src, _de, __selected, __moving, __up, __dw, __rest)
                    Dim __s, __de_index, __s_indx, __extra_index As Integer
                    If _check_move_above(_de, _child, __t, __s, __de_index, __s_indx, __extra_index, __up, __dw, __rest, _tindex) Then
                        ' The move is done only when the destination and source indexes differ.
                        If __de_index <> __s_indx Then
                            _do_move_internal(_de, __selected, __moving, _child, __t, __s,
                            __de_index, __s_indx, __extra_index, True, __up, __dw, __rest)
                            _after_keeping_sections_last()
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Protected Overridable Sub _after_keeping_sections_last()

    End Sub

    Public Overrides Sub _NodeRemoved(node As TreeNode)
        _check_undo()
        Dim _move = _obtain_root_container()
        Dim _disable = _disable_circuit_add_remove_handler
        MyBase._NodeRemoved(node)
        ' Packs the freed way once the base removal is done, unless the handler is disabled.
        If Not _disable_circuit_add_remove_handler Then
            _shift_down()
        End If
    End Sub

    Public Overrides Sub _NodeRemovedAt(idx As Integer)
        _check_undo()
        Dim _move = _obtain_root_container()
        Dim _disable = _disable_circuit_add_remove_handler
        MyBase._NodeRemovedAt(idx)
        If Not _disable_circuit_add_remove_handler Then
            _shift_down()
        End If
    End Sub

    Public Overrides Sub _NodeRemovedNoDisposal(node As TreeNode)
        _check_undo()
        Dim _move = _obtain_root_container()
        Dim _disable = _disable_circuit_add_remove_handler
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
    Protected Function _jump_over(_real_index As Object) As Boolean
        ' And binds tighter than OrElse, so a way is skipped either when it holds a switchboard
        ' but no atom, or when it holds a switchboard de-energised on a tie.
        Return AllSwitchboards(_real_index) IsNot Nothing AndAlso Atoms(_real_index) Is Nothing OrElse _de_energised_on_a_tie_at(_real_index)
    End Function
    ''' <summary>
    ''' True only when the switchboard's active node is detached from a tree view and a valid tie
    ''' ends dead at it. With no root container the function falls through to False.
    ''' </summary>
    Private Function _de_energised_on_a_tie_at(_real_index As Integer) As Boolean
        Dim _switchboard As SwitchBoardOM = TryCast(Atoms(_real_index), SwitchBoardOM)
        If _switchboard Is Nothing Then Return False
        Dim _node As TreeNode = _switchboard.ActiveSwitchboard.TreeNode
        If _node Is Nothing OrElse _node.TreeView IsNot Nothing Then Return False
        Dim rc As RootContainer = _obtain_root_container()
        If rc IsNot Nothing Then
            Return rc._ties.Any(Function(_t) _t.IsValid AndAlso _t.DeadEnd IsNot Nothing AndAlso _t.DeadEnd.ActiveSwitchboard Is _switchboard.ActiveSwitchboard)
        End If
    End Function
    Public Overridable Function _find_real_index_from_node_index_internal(node As TreeNode, parent As TreeNode) As UInt32
        Return MyBase._find_real_index_from_node_index(node, parent)
    End Function

    Public Overridable Function _shift_phase_internal(_circuit As CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase)
        Return MyBase._shift_phase(_circuit, _single_phase, _phase)
    End Function

    ''' <summary>
    ''' The loop bound is read once, so it counts auto spare nodes at positions 0 through the
    ''' original indx. For example, indx 4 with auto nodes at 1 and 3 becomes 2.
    ''' </summary>
    Public Sub deductIndexDueToAutoNodes(p As DistributionBoard, ByRef indx As Integer)
        For k = 0 To indx
            Dim nnn As spare = TryCast(p.Nodes(k), spare)
            If nnn IsNot Nothing AndAlso nnn._auto_node Then
                indx -= 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Maps a node's position in the tree to a real way index by walking the ways and skipping the
    ''' ones _jump_over marks. Each way that is not skipped uses up one node. For example, with
    ''' single phase ways where only way 2 is skipped, node 2 maps to way 3.
    ''' </summary>
    Public Overrides Function _find_real_index_from_node_index(node As TreeNode, parent As TreeNode) As UInt32
        Dim uu As UInt32 = parent.Nodes.IndexOf(node)
        ' On switchboard boards, a spare occupied by a switchboard takes its position from the
        ' order in _position_information. Other nodes first lose the auto spare nodes in front of
        ' them.
        If uu >= 0 AndAlso TypeOf parent Is DistributionBoard AndAlso DirectCast(parent, DistributionBoard).isSwitchboard Then
            If TypeOf node Is spare AndAlso DirectCast(node, spare).OccupiedBySwitchboard Then
                Dim indx As Integer = 0
                For Each uuu In parent.Tag._position_information(True)
                    If uuu._circuit Is DirectCast(node, spare).Switchboard Then
                        Return indx
                    End If
                    indx += 1
                Next
                ' Reached when the switchboard is not in the position list, so the result is the
                ' count of listed positions.
                Return indx
            End If
            deductIndexDueToAutoNodes(parent, uu)
        End If


        Dim coun As UInt32 = 0
        Dim tt As Integer = 0
        Dim _ph As Phase = element._find_phase(TreeNode)
        If TreeNode.TreeNodeType = TreeNode.EnumTreeNodeType.circuit Then
            Dim _board As DistributionBoard = TreeNode
            ' Inverter DC boards take the phase from the node itself, because the board's phase
            ' does not set the step.
            If _board.DC AndAlso _board.IsInverter Then
                _ph = element._find_phase(node)
            End If
        End If
        Dim __jump As UInt32 = If(_ph = Phase.DC2, 3, 1)
        While tt <= uu
            If _jump_over(coun) Then
                While _jump_over(coun)
                    coun += __jump
                End While
            Else
                If tt = uu Then Exit While
                coun += __jump
                tt += 1
            End If
        End While
        Return coun
    End Function
    Public Sub _increase_ways_value_normally(_switchboard As SwitchBoardOM, _side As FeederSide)
        MyBase._increase_ways_value(_switchboard, _side)
    End Sub

    Public Overrides Sub _increase_ways_value(_switchboard As SwitchBoardOM, _side As FeederSide)
        Dim db As DistributionBoard = TreeNode
        ' Sets Modules to the actual module count plus the board type, not the base increase, then
        ' rebuilds the labels.
        Modules = Atoms.ActualModules.Length + db.type
        _recreate_db_labels()
    End Sub

    Public Overrides Sub _create_position_for_switchboard(ByRef _index As Integer, _switchboard As SwitchBoardOM)
        Dim total As Integer, _phase As Phase = _switchboard.Phase, available As Boolean = False
        If _single_ph() Then
            total = 1
        Else
            total = 3
        End If
        ' Finds the first free way for the switchboard's phase, stepping by way width. If none is
        ' free, _index ends one step past the last way and the ways are increased.
        For _index = 0 To CInt(Atoms.Length - 1) Step total
            If _available_index(_index, _phase) Then
                available = True
                Exit For
            End If
        Next
        If Not available Then
            _increase_ways_value(_switchboard, FeederSide.One)
        End If
    End Sub
    Public Overridable Function _empty_ways_visible_normally() As Boolean
        Return MyBase._empty_ways_visible()
    End Function
    ''' <summary>
    ''' Ways are kept packed, so empty ways are never shown. The normally variant gives the base
    ''' result.
    ''' </summary>
    Public Overrides Function _empty_ways_visible() As Boolean
        Return False
    End Function
    Protected Overrides Function _shift_phase(_circuit As CircuitOM, ByRef _single_phase As Boolean, ByRef _phase As Phase)
        If _single_ph() Then
            Return MyBase._shift_phase(_circuit, _single_phase, _phase)
        Else
            ' Boards that are not single phase always shift as DC2 and multi phase.
            _phase = Phase.DC2
            _single_phase = False
        End If
    End Function
    Protected Overrides Sub _post_shift_op_layout(_regrow As Boolean, Optional _reset_ways As Boolean = True)
        _possition_locked = False
        If _single_ph() Then
            MyBase._post_shift_op_layout(_regrow, _reset_ways)
        Else
            Regrow()
        End If
        _possition_locked = True
    End Sub
End Class
End Namespace
