' Manages coupled switchboards in a source-to-supply layout and hands the active role from one
' board to another. When boards are coupled, _coupling_swb_care passes the active board's tree
' node and a given board's node to _copy_node_properties_internal.
' _exchange_couple_switchboard_devices crosses incomer and outgoing protective-device settings
' between two nodes. _deactivate_supply moves the active flag to another board while the layout is
' disabled, and the figure overrides act only for the layout manager's group.
Imports System.Runtime.Serialization
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports ElectricalOMCommon
Imports PelmeRa.Groups

Namespace Layouts

    
    Partial Public Class SourceToSupply(Of SourceType As {Class, Primitives.FeederOM, New}, ContainerType As {New, Groups.BasicContainer(Of Primitives.CircuitOM)})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM, ISerializable

        ''' <summary>
        ''' Does nothing unless this board is coupled and both tree nodes are db; the active board's
        ''' node is the source and the argument's node is the target.
        ''' </summary>
        Public Sub _coupling_swb_care(ByVal switchboard As SourceToSupply(Of SourceType, ContainerType))
            If IsCoupled AndAlso TypeOf switchboard.TreeNode Is ElectricalOMCommon.db AndAlso TypeOf ActiveSwitchboard.TreeNode Is ElectricalOMCommon.db Then
                _copy_node_properties_internal(DirectCast(ActiveSwitchboard.TreeNode, ElectricalOMCommon.db), DirectCast(switchboard.TreeNode, ElectricalOMCommon.db))

            End If
        End Sub
        Protected Sub _exchange_couple_switchboard_devices(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            ' Crossed copy: each outgoing field on the target takes the source's matching incomer
            ' value, and each incomer field takes the outgoing one, so with A to B, A's incomer
            ' protection becomes B's outgoing protection.
            _to_node._use_rcd = _from_node._useIncomerEarth
            _to_node._useCPD = _from_node._useIncomerSC

            _to_node._useIncomerEarth = _from_node.use_rcd
            _to_node._useIncomerSC = _from_node.useCPD

            _to_node._DeviceSettingsIncomer = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInSC, _from_node._DeviceSettings, False)
            _to_node._PDSCIncomerId = _from_node._PDSCId

            _to_node._DeviceSettings = ElectricalOMCommon.DeviceIn.CopySettings(_from_node.DeviceInIncomerSC, _from_node._DeviceSettingsIncomer, False)
            _to_node._PDSCId = _from_node._PDSCIncomerId

            ' The pole count is copied as it is, not crossed.
            _to_node._CPDPoles = _from_node.CPDPoles
            _to_node._RCDId = _from_node._RCDIncomerId
            _to_node._Inn_RCD = _from_node.IncomerInn_RCD
            _to_node._RCDAdjustableSec = _from_node.IncomerRCDAdjustableSec

            _to_node._RCDIncomerId = _from_node._RCDId
            _to_node._IncomerInn_RCD = _from_node.Inn_RCD
            _to_node._IncomerRCDAdjustableSec = _from_node.RCDAdjustableSec

            _to_node._mirror_conductor(_from_node, False)

            ' The backing field is set to True first, so the assignment to False through the
            ' property starts from a hidden state on the target.
            If Not _from_node.HideConductor Then
                _to_node._HideConductor = True
                _to_node.HideConductor = False
            End If
        End Sub

        Protected Sub _copy_node_protective_devices_usage_internal(_from_node As ElectricalOMCommon.db, _to_node As ElectricalOMCommon.db)
            ' Unlike the exchange above, each flag keeps its side: incomer to incomer and outgoing
            ' to outgoing.
            _to_node._use_rcd = _from_node.use_rcd
            _to_node._useCPD = _from_node.useCPD

            _to_node._useIncomerEarth = _from_node.useIncomerEarth
            _to_node._useIncomerSC = _from_node.useIncomerSC

            _to_node._use_isolating_switch = _from_node.use_isolating_switch
            _to_node._isolating_switch_ampare = _from_node._isolating_switch_ampare
        End Sub
        Public Sub RefreshPlaceHoldersCableLabels()
            ' Only the active board that has a group asks it to refresh; otherwise nothing
            ' happens.
            If Not Group Is Nothing AndAlso _active_switchboard Then
                Group._db_cable_change(Me)
            End If

        End Sub
        ''' <summary>
        ''' The layout is disabled, and its returned id is kept to re-enable it at the end;
        ''' _changing_active_supply stays True for the whole switch.
        ''' </summary>
        Protected Sub _deactivate_supply(ByVal _supply As LayoutOM, ByVal _other_board As SourceToSupply(Of SourceType, ContainerType))
            _check_undo()
            Dim layout_group As RootContainer = _obtain_root_container() 'This is the group that holds SwitchBoardChains
            Dim _id As Guid = layout_group.DisableLayout()
            layout_group._changing_active_supply = True

            layout_group.TreeView.RaiseNeedsRemoval(TreeNode)
            ' _self_removal is True only while this board removes itself from the supply.
            _self_removal = True
            _supply.Remove(Me, False, False)
            ' The other board enters undo history and becomes active before this board is recorded
            ' and cleared.
            _other_board._force_undo_history()
            _other_board._active_switchboard = True 'bubble down active switchboard propery(Some sort of Undo-REdo)
            _force_undo_history()
            _active_switchboard = False 'propertires change ONLY when the switchboard to which the property applies belongs to undo history.
            _self_removal = False
            _supply.AfterModification() 'bubble down to wind up the object
            ' Nodes are cleared only when the tree view does not allow several sources.
            If Not layout_group.TreeView.AllowMultiTreeSources Then
                layout_group.TreeView.Nodes.Clear()
            End If

            layout_group.EnableLayout(_id)
            layout_group._changing_active_supply = False
        End Sub

        Public Overrides Sub AddFigureToGroup(ByVal group As Primitives.LayoutOM)
            ' For any other group the call is ignored, including the base implementation.
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()

                MyBase.AddFigureToGroup(group)
                Me._add_supplies_figures_above(group)
            End If
        End Sub

        Public Overrides Sub RemoveFigureToGroup(ByVal group As Primitives.LayoutOM)
            If group Is _layout_manager._val Then
                _check_undo_vdgroup()

                MyBase.RemoveFigureToGroup(group)
                Me._remove_supplies_figures_above(group)
            End If
        End Sub

        ''' <summary>
        ''' Empty override: nothing runs here when the ways count changes from the old value to the
        ''' new one.
        ''' </summary>
        Protected Overrides Sub _post_increase_ways(ByVal _node As db, ByVal _old_ways_value As Integer, ByVal _new_ways_value As Integer)

        End Sub

    End Class
End Namespace
