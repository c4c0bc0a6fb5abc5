' Removes a dropped node from its parent tree node. It first removes the node's devices from the
' parent's data, then removes the node's figure. Where the parent is a db that is not a
' switchboard, it puts single-phase spares in the emptied slot. On a DynamicOM parent, circuit
' add/remove handling is paused during the removal, then resumed.
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements ElectricalOMCommon.Undo.IUndoRedo, ElectricalOMCommon.Undo.IUndoHistoryOwner

#Region "tree-node handling"

    Private Sub _remove_dropped_node(ByVal _drop As TreeNode)
        Dim _tree As TreeNode = _drop.Parent
        Dim _tree_data = _tree.ExtendedTag

        Dim _dom = TryCast(_tree_data, PelmeRa.Primitives.DynamicOM)

        Dim ___lock As Object = Nothing
        ' A negative index skips the device removal but not the rest.
        Dim index_ As Integer = _tree_data._index_of(_drop.Tag)
        If _dom IsNot Nothing Then
            ' The returned lock must be handed back to EnableCircuitAddRemoveHandler at the end.
            ___lock = _dom.DisableCircuitAddRemoveHandler()
        End If
        Dim _drop_data = _drop.ExtendedTag
        If index_ >= 0 Then
            _tree_data.RemoveAllDevices(_tree_data._internal_index(index_), _drop_data.Phase, _tree_data._side(index_))
        End If

        _drop_data.RemoveFigure()
        ' Read before detaching, so the spares land in the slot the node occupied.
        Dim position As Integer = _drop.Index
        Dim dev_owner = TryCast(_tree, ElectricalOMCommon.db)
        If dev_owner IsNot Nothing AndAlso Not dev_owner.isSwitchboard Then
            _drop.RemoveNoDisposal()


            ' Each colour is inserted at the same position, pushing earlier ones down, so the
            ' final top-down order is Gray, Black, Sienna.
            If CType(_drop, ElectricalOMCommon.element).type = ElectricalOMCommon.element.EnumType.ThreePhase Then
                Dim spare_ As ElectricalOMCommon.spare
                For Each c As Color In New Color() {Color.Sienna, Color.Black, Color.Gray}
                    spare_ = New ElectricalOMCommon.spare
                    spare_.__color = c
                    spare_._Description = SpareTxt
                    spare_.type = ElectricalOMCommon.element.EnumType.SinglePhase
                    _tree.Nodes.Insert(position, spare_)
                Next c
            Else
                Dim spare_ As ElectricalOMCommon.spare = New ElectricalOMCommon.spare
                ' A single spare inherits the owning db's colour.
                spare_.__color = dev_owner.__color
                spare_._Description = SpareTxt
                spare_.type = ElectricalOMCommon.element.EnumType.SinglePhase

                _tree.Nodes.Insert(position, spare_)
            End If
        Else
            _drop.RemoveNoDisposal()
        End If


        ' Disposed only after the node is detached from the tree.
        _drop_data.Dispose()


        ' A DynamicOM parent shifts down instead of running its data's layout.
        If _dom IsNot Nothing Then
            _dom.EnableCircuitAddRemoveHandler(___lock)
            _dom._shift_down()
        Else
            _tree_data._RunLayout()
        End If

        If dev_owner IsNot Nothing Then
            dev_owner._FixDBWays(False)
        End If


    End Sub


#End Region
End Class
