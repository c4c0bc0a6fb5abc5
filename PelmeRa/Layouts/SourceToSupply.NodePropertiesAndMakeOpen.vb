' Copies settings between distribution-board tree nodes, refreshes cable labels on the schematic,
' opens a board's active supply and replaces supply references for a source-to-supply board.
' copy_treenode_properties takes the node of the former active switchboard and pushes its settings
' into every other board's node through _copy_node_properties_internal. Cable labelling picks one
' of three routines: one for the next board, one for the previous board, and one for any other
' supply index. MakeOpen first closes this board's side and then tells the other board to open at
' the same index. Most mutating methods call _check_undo before changing state.
Imports System.Runtime.Serialization
Imports PelmeRa.Groups
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon

Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {PelmeRa.Primitives.FeederOM, Class, New},
                                   ContainerType As {PelmeRa.Groups.BasicContainer(Of PelmeRa.Primitives.CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Copies only the protective-device part of a board: incomer and outgoing device settings,
        ''' their PDSC ids, pole count and both RCD sets. The id strings are cast back from Clone,
        ''' so none of the source id fields may be Nothing, or Clone throws a
        ''' NullReferenceException.
        ''' </summary>
        Protected Sub _copy_node_protective_devices_ids(_from_node As DistributionBoard, _to_node As DistributionBoard)
            _to_node._DeviceSettingsIncomer = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer, False)
            _to_node._PDSCIncomerId = CStr(_from_node._PDSCIncomerId.Clone)
            _to_node._DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings, False)
            _to_node._PDSCId = CStr(_from_node._PDSCId.Clone)
            ' The pole count is read through the source property but written to the target field,
            ' so no target setter runs for it.
            _to_node._CPDPoles = _from_node.CPDPoles

            _to_node._RCDId = CStr(_from_node._RCDId.Clone)
            _to_node._Inn_RCD = _from_node.Inn_RCD
            _to_node._RCDAdjustableSec = _from_node.RCDAdjustableSec

            _to_node._RCDIncomerId = CStr(_from_node._RCDIncomerId.Clone)
            _to_node._IncomerInn_RCD = _from_node.IncomerInn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.IncomerRCDAdjustableSec
        End Sub
        ''' <summary>
        ''' Copies the descriptive, rating, load, harmonic and kind-specific values from one board
        ''' node to another. Protective-device ids are not copied here;
        ''' _copy_node_protective_devices_ids handles them.
        ''' </summary>
        Protected Sub _copy_node_properties_internal(_from_node As DistributionBoard, _to_node As DistributionBoard)
            ' Runs before any value is copied, so it acts on the target while the target still
            ' holds its old values.
            _obtain_tree_view.RaiseNeedsReplacementAction(_to_node)

            _to_node._Description = _from_node._Description
            _to_node._PlanPrefix = _from_node._PlanPrefix
            _to_node.ExcBOQ = _from_node.ExcBOQ

            _to_node.Mounting = _from_node.Mounting
            _to_node.IPRating = _from_node.IPRating
            _to_node.BoardRating = _from_node.BoardRating
            _to_node.BoardRMS1s = _from_node.BoardRMS1s

            _to_node.BoardInAtype = _from_node.BoardInAtype
            _to_node.BoardCLS = _from_node.BoardCLS
            _to_node.BoardFaultLevel = _from_node.BoardFaultLevel

            _to_node.Classification = _from_node.Classification
            _to_node.DrawingNo = _from_node.DrawingNo
            _to_node.CostingCode = _from_node.CostingCode

            _to_node._EqTag = _from_node._EqTag
            _to_node._EqTagColor = _from_node._EqTagColor

            ' Unlike the neighbouring values, premises settings are cloned rather than assigned.
            _to_node.PremisesSettings = _from_node.PremisesSettings.Clone
            _to_node.VoltDropSetting = _from_node.VoltDropSetting
            _to_node.vold_drop_percentage = _from_node.vold_drop_percentage

            _to_node._RCD_Backup = _from_node._RCD_Backup
            _to_node.Notes = _from_node.Notes

            _to_node.useDForPreDefineLoad = _from_node.useDForPreDefineLoad
            _to_node.DF_L1 = _from_node.DF_L1
            _to_node.DF_L2 = _from_node.DF_L2
            _to_node.DF_L3 = _from_node.DF_L3

            _to_node.SpareLoadPercentage = _from_node.SpareLoadPercentage

            _to_node.PreDefineLoad_L1 = _from_node.PreDefineLoad_L1
            _to_node.PreDefineLoad_L2 = _from_node.PreDefineLoad_L2
            _to_node.PreDefineLoad_L3 = _from_node.PreDefineLoad_L3

            _to_node.PreDefinePF_L1 = _from_node.PreDefinePF_L1
            _to_node.PreDefinePF_L2 = _from_node.PreDefinePF_L2
            _to_node.PreDefinePF_L3 = _from_node.PreDefinePF_L3

            _to_node.Harmonics_L1 = _from_node.Harmonics_L1
            _to_node.Harmonics_L2 = _from_node.Harmonics_L2
            _to_node.Harmonics_L3 = _from_node.Harmonics_L3

            _to_node._SplitLoadForParallel = _from_node._SplitLoadForParallel
            _to_node.SkipCurveMultiplier = _from_node.SkipCurveMultiplier

            _to_node.ShowPages = _from_node.ShowPages
            _to_node.kind_description = _from_node.kind_description
            _to_node.DefineKind = _from_node.DefineKind

            ' Each space row is cloned with the target as its argument, so the new list is built
            ' for the target node. If the source has no list, the target's existing rows are left
            ' as they are and are not cleared.
            If _from_node._SpaceRows IsNot Nothing Then
                _to_node._SpaceRows = New List(Of SpaceRow)
                For Each _space_row As SpaceRow In _from_node.SpaceRows
                    _to_node._SpaceRows.Add(_space_row.Clone(_to_node))
                Next
            End If
            ' At most one kind-specific block runs. Kind "101" copies the transfer-switch load,
            ' and "104" copies the UPS values. The transformer values are copied only when the
            ' kind matches neither code and IsTransformer is true.
            If _from_node.kind = "101" Then
                _to_node.TransferSwitchLoad = _from_node.TransferSwitchLoad
            ElseIf _from_node.kind = "104" Then
                _to_node.UPS_Charging_Current = _from_node.UPS_Charging_Current
                _to_node.UPS_Harmonics_Per = _from_node.UPS_Harmonics_Per
                _to_node._UPS_KVA = _from_node._UPS_KVA

                _to_node.UPS_pf = _from_node.UPS_pf
                _to_node.Use_UPS_pf = _from_node.Use_UPS_pf
                _to_node.UPS_Eff = _from_node.UPS_Eff
                _to_node.UPS_CapacitorCharging = _from_node.UPS_CapacitorCharging
                _to_node.UPS_R = _from_node.UPS_R
            ElseIf _from_node.IsTransformer Then
                _to_node._TransformerCTE = _from_node._TransformerCTE
                _to_node._TxSP = _from_node._TxSP
                _to_node._TransformerIsolated = _from_node._TransformerIsolated
                _to_node._TransformerVoltsPhase = _from_node._TransformerVoltsPhase
                _to_node._TransformerZ_per = _from_node._TransformerZ_per
                _to_node._TransformerVDIncludeSource = _from_node._TransformerVDIncludeSource

                _to_node._TransformerKVA = _from_node._TransformerKVA
                _to_node._TransformerCosf = _from_node._TransformerCosf
                _to_node._TransformerIpf = _from_node._TransformerIpf
                _to_node.TransformerVoltDrop = _from_node.TransformerVoltDrop

                _to_node._TransformerInrush = _from_node._TransformerInrush
                _to_node._TransformerDetails = _from_node._TransformerDetails
                _to_node._TransformerInrushDuration = _from_node._TransformerInrushDuration
                _to_node._TransformerConnection = _from_node._TransformerConnection
                _to_node._TxInrushLimit = _from_node._TxInrushLimit
                _to_node._TxInrushDecay = _from_node._TxInrushDecay
                _to_node._TxInrushTau = _from_node._TxInrushTau
                _to_node._TxDamage = _from_node._TxDamage
                _to_node._TxDamageStd = _from_node._TxDamageStd
                _to_node._TxDamageDry = _from_node._TxDamageDry
                _to_node._TxDamagePrimStar = _from_node._TxDamagePrimStar
                _to_node._TxDamageFreq = _from_node._TxDamageFreq

                _to_node._TxTap = _from_node._TxTap
                ' UPS_Eff is copied in the transformer branch as well, so a transformer target
                ' also receives the source's value.
                _to_node.UPS_Eff = _from_node.UPS_Eff

                _to_node._TransformerPF = _from_node._TransformerPF

                _to_node._TransformerOutput = _from_node._TransformerOutput
                _to_node._TxAutoCalc = _from_node._TxAutoCalc
            End If
        End Sub
        ''' <summary>
        ''' Does nothing when there is no former active switchboard. Each node is cast to
        ''' DistributionBoard, so a node of any other type throws InvalidCastException.
        ''' </summary>
        Protected Sub copy_treenode_properties()
            'This function now is designed to copy the treenode properties from the active switchboard to the other switchboards below this
            If _former_active_switchboard._val IsNot Nothing Then
                ' The copy source is the former active board's own node. That board is skipped in
                ' the loop below so it is not copied onto itself.
                Dim _node_from As DistributionBoard = CType(_former_active_switchboard._val.TreeNode, DistributionBoard)
                For Each _switchboard As Primitives.CircuitOM In _former_active_switchboard._val.Switchboards
                    If _switchboard IsNot _former_active_switchboard._val Then
                        Dim _node_to As Tree.TreeNode = _switchboard.TreeNode
                        _copy_node_properties_internal(_node_from, CType(_node_to, DistributionBoard))
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Uses the non-short-circuit And, so the base condition is always evaluated. Regrowth is
        ''' allowed only when the base allows it and no supply change is in progress.
        ''' </summary>
        Protected Overrides Function _regrow_for_extension_condition() As Boolean
            Return MyBase._regrow_for_extension_condition() And Not _changing_supply
        End Function

        ''' <summary>
        ''' Writes this board's cable label into whichever side holds the active supply, then
        ''' refreshes the placeholder labels. When there is an active switchboard but no active
        ''' supply, only the placeholders are refreshed.
        ''' </summary>
        Protected Sub _cable_symbolization_internal()
            _check_undo()
            If _active_switchboard Then
                If _active_supply._val Is Nothing Then
                    'This is the case for no switchboard active
                    RefreshPlaceHoldersCableLabels()
                    Return
                End If

                ' The label is taken from this board's own tree node, whichever routine stores it
                ' below.
                Dim _q As String = CType(TreeNode, element).CableLabelForSchematic

                ' The next board is checked first, so a board that is both next and previous is
                ' labelled by the next routine.
                Dim _switchboard As Primitives.SwitchBoardOM = _get_active_next()

                If _active_supply._val Is _switchboard Then
                    'This is means that the _active_supply number is the same as the next...
                    'Also meansthat it is ready to be handled on a dedicated functions 
                    _switchboard.Internal._conductor_label_q_next(_q)
                Else
                    ' _switchboard is reused for the previous board. The next-board result is not
                    ' needed after this point.
                    _switchboard = _get_active_previous()
                    If _active_supply._val Is _switchboard Then
                        'This is the case when the _active_supply is the same as the previous
                        'Meaning that is the previous and not the next a dedicated 
                        _switchboard.Internal._conductor_label_q_previous(_q)
                    Else
                        'This is the case for the active_supplies index >2
                        Dim _index As Integer = _active_supply_index._val
                        ' Covers any active supply that is neither the next nor the previous
                        ' board. For example, an active index of 3 stores the label and conductor
                        ' block in slot 3 of this board's Internal.
                        Internal._conductor_label_q(_index, _q, CType(TreeNode, element).get_conductor_Block())
                    End If
                End If
                RefreshPlaceHoldersCableLabels()
            End If
        End Sub
        ''' <summary>
        ''' Relabels only the boards whose tree node is db. Each one's short description is
        ''' refreshed first, so the label read afterwards reflects it. The loop does not stop at the
        ''' first match.
        ''' </summary>
        Public Sub CableSymbolizationInActive(db As DistributionBoard)
            _check_undo()
            For Each _switchboard As PelmeRa.Primitives.SwitchBoardOM In CType(Me, Primitives.SwitchBoardOM).Switchboards
                If _switchboard.TreeNode Is db Then
                    ' IndexOf returns the first equal entry, and that position is the slot used
                    ' for the label.
                    Dim _i As Integer = CType(Me, Primitives.SwitchBoardOM).Switchboards.IndexOf(_switchboard)
                    If _i >= 0 Then
                        CType(_switchboard.TreeNode, DistributionBoard).RefreshCableShortDescription()
                        Dim _b As String = CType(_switchboard.TreeNode, DistributionBoard).CableLabelForSchematic
                        Internal._conductor_label_q(_i, _b, CType(_switchboard.TreeNode, DistributionBoard).get_conductor_Block())
                    End If
                End If
            Next
        End Sub
        ''' <summary>
        ''' Always relabels this board's active side. With for_refresh set, every other board in
        ''' Switchboards is also relabelled at its own position.
        ''' </summary>
        Public Overrides Sub CableSymbolization(Optional redraw As Boolean = True, Optional for_refresh As Boolean = False) Implements Primitives.CircuitOM.CableSymbolization
            _check_undo()
            _cable_symbolization_internal()
            If for_refresh AndAlso TypeOf Me Is Primitives.SwitchBoardOM Then
                'This is the case that e should go and change all others 
                For Each _switchboard As Primitives.SwitchBoardOM In CType(Me, Primitives.SwitchBoardOM).Switchboards
                    If _switchboard IsNot CType(Me, Primitives.SwitchBoardOM) Then
                        ' The slot number is the board's position in Switchboards. For example,
                        ' the second board writes to slot 1.
                        Dim _i As Integer = CType(Me, Primitives.SwitchBoardOM).Switchboards.IndexOf(_switchboard)
                        If _i >= 0 Then
                            CType(_switchboard.TreeNode, DistributionBoard).RefreshCableShortDescription()
                            Dim _b As String = CType(_switchboard.TreeNode, DistributionBoard).CableLabelForSchematic
                            Internal._conductor_label_q(_i, _b, CType(_switchboard.TreeNode, DistributionBoard).get_conductor_Block())

                        End If
                    End If
                Next
            End If
        End Sub
        ''' <summary>
        ''' Stores the active supply index in _index before deactivating, so the caller learns which
        ''' slot was open. Passing Nothing and -1 clears the active supply. An index of -1 means
        ''' none was active, and then no nodes are marked occupied.
        ''' </summary>
        Protected Sub _make_open_internal(_other_board As SourceToSupply(Of SourceType, ContainerType), Optional ByRef _index As Integer = 0)
            _check_undo()
            _index = _active_supply_index._val
            _deactivate_supply(_active_supply._val, _other_board)
            _make_active_supply(Nothing, -1) 'This is the case for closing 
            If _index <> -1 Then
                _make_supply_nodes_occupied(CUInt(_index))
            End If
        End Sub
        ''' <summary>
        ''' Acts only when this board has an active supply, so calling it on an already open board
        ''' also leaves the other board untouched. _other_board must be a SourceToSupply of the same
        ''' type arguments, or the cast throws.
        ''' </summary>
        Public Sub MakeOpen(_other_board As Primitives.SwitchBoardOM, following_path As Boolean) Implements Primitives.SwitchBoardOM.MakeOpen
            Dim _index As UInteger
            If Me._active_supply._val IsNot Nothing Then
                _check_undo()
                ' _index is a UInteger passed to a ByRef Integer parameter, so Visual Basic
                ' converts it in and back out of the call.
                _make_open_internal(CType(_other_board, SourceToSupply(Of SourceType, ContainerType)), _index)

                ' The other board opens the same slot, so both ends of the link open together.
                _other_board._internal_make_open(_index, following_path)
            End If
        End Sub
        ''' <summary>
        ''' Returns True only when the circuit is the active next or previous board. It then gives
        ''' _source that side's incomer shapes and flags them for installation. In every other case
        ''' _source is left unchanged and False is returned.
        ''' </summary>
        Public Function _prepare_for_copy(_circuit As PelmeRa.Primitives.CircuitOM, _source As PelmeRa.Primitives.CircuitOM) As Boolean Implements PelmeRa.Primitives.SwitchBoardOM._prepare_for_copy
            If TypeOf _circuit Is PelmeRa.Primitives.SwitchBoardOM Then
                Dim switchboard As PelmeRa.Primitives.SwitchBoardOM = CType(_circuit, PelmeRa.Primitives.SwitchBoardOM)
                If switchboard Is _get_active_next Then
                    _source.ExternalDevices = CType(Internal._retrieve_incomers_next, LinkedList(Of BaseShape))
                    _source.RequiresDevicesInstallation = True
                    Return True
                ElseIf switchboard Is _get_active_previous() Then
                    _source.ExternalDevices = CType(Internal._retrieve_incomers_previous, LinkedList(Of BaseShape))
                    _source.RequiresDevicesInstallation = True
                    Return True
                End If
            End If
            Return False
        End Function
        ''' <summary>
        ''' After the base description update, pushes this board's schematic description into each
        ''' supply that holds the matching board. It also copies the plan prefix and description
        ''' onto that board's node. Any exception ends the loop silently, so boards after the
        ''' failing one are not updated.
        ''' </summary>
        Protected Overrides Sub _general_description_internal()
            _check_undo()
            MyBase._general_description_internal()
            Try
                For i As Integer = 0 To _switchboards.Length - 1
                    Dim _supply As Primitives.LayoutOM = CType(_supplies(i), Primitives.LayoutOM)
                    If _supply IsNot Nothing Then
                        ' A negative result means the supply does not contain this board, and that
                        ' supply is skipped.
                        Dim _index As Integer = _supply._index_of(_switchboards(i))
                        If _index >= 0 Then
                            ' The side is read with the supply-level position before _index is
                            ' overwritten with the internal index. For example, position 2 gives
                            ' the side of entry 2 and then its internal index.
                            Dim _side As FeederSide = _supply._side(CUInt(_index))
                            _index = CInt(_supply._internal_index(CUInt(_index)))
                            ' The second argument to getDescriptionForSchematic is True only when
                            ' the supply sits on a different layer from this board.
                            _supply._db_description_change_internal(CType(Me.TreeNode, element).getDescriptionForSchematic(True, CType(_supply, Primitives.BaseOM).Layer(False) IsNot Layer(False)), CUInt(_index), _side)

                            Dim node_to As DistributionBoard = CType(_switchboards(i).TreeNode, DistributionBoard)
                            node_to._PlanPrefix = CType(Me.TreeNode, element)._PlanPrefix
                            node_to._Description = CType(Me.TreeNode, element)._Description
                        End If
                    End If
                Next

            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Every reference to the old supply is matched by identity and replaced: entries in
        ''' _supplies, the layout manager and the active supply. New supplies stored in the last two
        ''' must be LayoutOM or the cast throws. The indices, defaulting to -1, are passed on
        ''' unchanged to the conductor-padding update.
        ''' </summary>
        Protected Sub _reset_supply_information(_old_supply As Primitives.CircuitOM, _new_supply As Primitives.CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1) Implements Primitives.SwitchBoardOM._reset_supply_information
            'This is the case when the supplies are replaces 
            _check_undo()
            'Find the circuits with the same reference an d replace by the new one
            For i As Integer = 0 To _supplies.Length - 1
                If _supplies(i) Is _old_supply Then
                    _supplies.Item(i) = _new_supply
                End If
            Next
            If _layout_manager._val Is _old_supply Then
                _layout_manager._val = CType(_new_supply, Primitives.LayoutOM)
            End If
            If _active_supply._val Is _old_supply Then
                _active_supply._val = CType(_new_supply, Primitives.LayoutOM)
            End If

            _replace_conductor_padding(_old_supply, _new_supply, _old_index, _new_index)
        End Sub
        ''' <summary>
        ''' Forwards all arguments unchanged to the protected method.
        ''' </summary>
        Private Sub SwitchBoardOM_reset_supply_information(_old_supply As Primitives.CircuitOM, _new_supply As Primitives.CircuitOM, Optional _old_index As Integer = -1, Optional _new_index As Integer = -1)
            Me._reset_supply_information(_old_supply, _new_supply, _old_index, _new_index)
        End Sub
        ''' <summary>
        ''' Forwards all arguments unchanged to the change-of-shape variant.
        ''' </summary>
        Private Sub SwitchBoardOM_reset_supply_information_for_change_of_shape(_old_supply As Primitives.CircuitOM, _new_supply As Primitives.CircuitOM, _old_index As Integer, _new_index As Integer)
            Me._reset_supply_information_for_change_of_shape(_old_supply, _new_supply, _old_index, _new_index)
        End Sub
        ''' <summary>
        ''' Container handlers are disconnected first, so assigning the shallow copies to Atoms,
        ''' ManagedSwitchboards and AllSwitchboards does not trigger them. They are reconnected only
        ''' after NoQ has run for every index of the three source containers.
        ''' </summary>
        Protected Sub _mirror_containers(_switchboard As Primitives.SwitchBoardOM)
            'This Ones will be called only once
            _disconnect_containers_handlers()
            Dim _atoms As BasicContainer(Of Primitives.CircuitOM) = _switchboard.List
            Dim _swichboards As BasicContainer(Of Primitives.CircuitOM) = _switchboard.ListSwitchboards
            Dim _all_swichboards As BasicContainer(Of Primitives.CircuitOM) = _switchboard.ListAllSwitchboards
            Atoms = _atoms.ShallowCopy
            ManagedSwitchboards = _swichboards.ShallowCopy
            AllSwitchboards = _all_swichboards.ShallowCopy
            For i As Integer = 0 To _atoms.Length - 1
                _atoms.NoQ(CUInt(i))
            Next
            For i As Integer = 0 To _swichboards.Length - 1
                _swichboards.NoQ(CUInt(i))
            Next
            For i As Integer = 0 To _all_swichboards.Length - 1
                _all_swichboards.NoQ(CUInt(i))
            Next
            _connect_containers_handlers()
        End Sub
        ''' <summary>
        ''' Moves every child of _node under this board's tree node. Tree selection events are
        ''' suppressed during the move, and the previous flag value is then restored, not reset to
        ''' False.
        ''' </summary>
        Protected Sub _move_nodes(_node As Tree.TreeNode)
            Dim _nodes As Tree.ExtendedTreeNodeCollection = _node.Nodes
            Dim _treeview As ElectricalOMCommon.TreeViewEx = Nothing
            If _node.TreeView IsNot Nothing Then
                _treeview = CType(_node.TreeView, TreeViewEx)
            End If
            Dim _skip_treeselect_event As Boolean
            If _treeview IsNot Nothing Then
                _skip_treeselect_event = CType(_treeview, Tree.TreeView).SkipTreeSelectEvent
                CType(_treeview, Tree.TreeView).SkipTreeSelectEvent = True
            End If
            'We are going to move the nodes
            For i As Integer = 0 To _nodes.Count - 1
                Dim _cnode As Tree.TreeNode = _nodes(0)
                _node.Nodes.RemoveWithCircuit(_cnode)
                TreeNode.Nodes.AddWithCircuit(_cnode)
            Next
            If _treeview IsNot Nothing Then
                CType(_treeview, Tree.TreeView).SkipTreeSelectEvent = _skip_treeselect_event
            End If
        End Sub
        ''' <summary>
        ''' Delegates the regrouping to the given layout, passing this board as the new downstream
        ''' owner.
        ''' </summary>
        Public Sub MoveElements(ByVal switchboard As Primitives.LayoutOM)
            switchboard._reset_downstream_group(Me)
        End Sub

        ''' <summary>
        ''' Only SingleSourceOM supplies are added, through their Internal object. One _added list
        ''' is shared across all _RAddItem calls for this group.
        ''' </summary>
        Public Overridable Sub _add_supplies_figures_above(ByVal group As Primitives.GroupOM)
            Dim _added As New List(Of Object)
            For Each _supply As Primitives.CircuitOM In _supplies.Modules.Where(Function(circuit As Primitives.CircuitOM) TypeOf circuit Is Primitives.SingleSourceOM)
                group._RAddItem(_supply.Internal, _added)
            Next
        End Sub
        ''' <summary>
        ''' Mirrors _add_supplies_figures_above with the same SingleSourceOM filter. One _removed
        ''' list is shared across all _LRemoveItem calls.
        ''' </summary>
        Public Overridable Sub _remove_supplies_figures_above(ByVal group As Primitives.GroupOM)
            Dim _removed As New List(Of Object)
            For Each _supply As Primitives.CircuitOM In _supplies.Modules.Where(Function(circuit As Primitives.CircuitOM) TypeOf circuit Is Primitives.SingleSourceOM)
                group._LRemoveItem(_supply.Internal, _removed)
            Next
        End Sub

    End Class
End Namespace
