' Supports copying, paging and chain navigation for a switchboard that is linked to neighbouring
' switchboards through previous and next links and an active supply. Cloning builds a new instance
' from this one and gives it a copied tree node. After a database-node copy, devices come over
' from another switchboard in one of two ways: the coupled devices on the side its active supply
' points to, or per-phase devices at its active supply index. Paging and restoring walk the
' _supplies and _switchboards arrays together by shared index. The left and right queries recurse
' along the chain, so collected circuits and triplets come back in left-to-right order.
Imports PelmeRa.Elements
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes
Imports MiviTro.Geometry
Imports MiviTro.Professional
Imports PelmeRa.Layouts.Algo


Namespace Layouts
    
    Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
        Inherits BaseExtensionBoard(Of SourceType, ContainerType)
        Implements Primitives.SwitchBoardOM

        ''' <summary>
        ''' Passes Me and every argument to a constructor, so the copy is built from this instance
        ''' plus the given containers, index pointers and closed flag.
        ''' </summary>
        Public Function clone_with_supplies(ByVal group As vdPrimaries.vdGroup, ByVal switchboards As ContainerType, ByVal supplies As ContainerType, ByVal supplies_indices() As Object, ByVal layout_manager As Ptr(Of LayoutOM), ByVal layout_manager_index As Ptr(Of Integer), ByVal layout_manager_supply_index As Ptr(Of Integer), ByVal active_supply As Ptr(Of LayoutOM), ByVal active_supply_index As Ptr(Of Integer), ByVal closed As Ptr(Of Boolean)) As Object
            Return New SourceToSupply(Of SourceType, ContainerType)(Me, group, switchboards, supplies, supplies_indices, layout_manager, layout_manager_index, layout_manager_supply_index, active_supply, active_supply_index, closed)
        End Function

        ''' <summary>
        ''' Clones this switchboard, then copies its tree node into a fresh node through the tree
        ''' view helper. The copy and the node are then linked both ways, through TreeNode and
        ''' ExtendedTag. The node collection is rebuilt only after that link exists, and the copy is
        ''' returned.
        ''' </summary>
        Public Overrides Function clone_with_treenode() As Primitives.CircuitOM
            Dim _cmd As Primitives.CircuitOM = clone_with_supplies()
            ' The implicit conversion relies on clone_with_supplies returning this same generic
            ' type.
            Dim _ch_switchboard As SourceToSupply(Of SourceType, ContainerType) = _cmd
            Dim _treenode As ElectricalOMCommon.Tree.TreeNode = Nothing
            Dim _supply As Primitives.GroupOM = _ch_switchboard.Supplies(ActiveSupplyIndex)
            _obtain_tree_view.NeedCopyDistributionCircuit(TreeNode, _treenode)
            _cmd.TreeNode = _treenode
            _treenode.ExtendedTag = _cmd
            _recreate_tree_node_collection()
            Return _cmd
        End Function

        ''' <summary>
        ''' A switchboard counts as a clear way when its active switchboard is this board's active
        ''' next or previous neighbour. Otherwise a null circuit is clear, and any other circuit is
        ''' decided by _way_not_shown under the current CompactedMode.
        ''' </summary>
        Public Overrides Function _condition_for_clear_way(ByVal _kc As Primitives.CircuitOM) As Boolean
            Dim _switchboard As SwitchBoardOM = TryCast(_kc, SwitchBoardOM)
            If Not _switchboard Is Nothing AndAlso (_switchboard.ActiveSwitchboard Is _get_active_next() _
            Or _switchboard.ActiveSwitchboard Is _get_active_previous()) Then
                Return True
            Else                                        'reguli pentru compactare/decompactare
                If _kc Is Nothing Then Return True
                Return _way_not_shown(_kc, CompactedMode)
            End If
        End Function

        ''' <summary>
        ''' Copies coupled devices only when the other board's active supply is its own previous
        ''' board (arrangement a) or its own next board (arrangement b), and only the first list of
        ''' that arrangement is walked. It returns True once a side matches, even if nothing was
        ''' installed, which makes the caller skip the index-based copy. It returns False when there
        ''' is no active supply or the supply is not a neighbour.
        ''' </summary>
        Protected Overridable Function _copy_coupled_devices_active_supply(_other_switchboard As SwitchBoardOM) As Boolean
            Dim _prev_next_supply As LayoutOM = _other_switchboard.ActiveSupply
            If Not _prev_next_supply Is Nothing Then
                Dim left As Boolean = _prev_next_supply Is _other_switchboard._get_previous_switchboard
                Dim right As Boolean = _prev_next_supply Is _other_switchboard._get_next_switchboard
                If left Or right Then
                    Dim list As System.Collections.Generic.LinkedList(Of BaseShape)
                    Dim _arrangement As ReversibleArrangement
                    If left Then
                        _arrangement = _other_switchboard.Internal._coupled_devices_a
                    Else
                        _arrangement = _other_switchboard.Internal._coupled_devices_b
                    End If
                    list = _arrangement.ElementAtOrDefault(0)
                    Dim _dev As BaseShape
                    Dim _node As System.Collections.Generic.LinkedListNode(Of BaseShape) = list.First
                    If Not _node Is Nothing Then
                        ' Switches are skipped. Every other device is cloned, prepared for
                        ' FeederSide.Two and installed at position 0 on side Two.
                        If TryCast(_node.Value, Switch) Is Nothing Then
                            _dev = _node.Value.Clone
                            Internal._prepare_device_for_orientation(_dev, FeederSide.Two)
                            Internal._install_external_device_q(_dev, 0, FeederSide.Two)
                        End If
                        ' The first node was handled above, so the loop starts from its successor
                        ' and covers the rest of the list.
                        Do While Not _node.Next Is Nothing
                            _node = _node.Next
                            If TryCast(_node.Value, Switch) Is Nothing Then
                                _dev = _node.Value.Clone
                                Internal._prepare_device_for_orientation(_dev, FeederSide.Two)
                                Internal._install_external_device_q(_dev, 0, FeederSide.Two)
                            End If
                        Loop
                    End If
                    Return True
                End If
            End If
            Return False
        End Function

        ''' <summary>
        ''' _check_undo runs before any device is copied. If coupled devices were not copied, the
        ''' method copies one device per phase starting at the other board's active supply index,
        ''' then removes the switch at position 0. The supply index of the other board's active
        ''' supply is recorded afterwards in every case.
        ''' </summary>
        Public Sub _copy_switchboard_db_node_post_op(_other_switchboard As SwitchBoardOM) Implements SwitchBoardOM._copy_switchboard_db_node_post_op
            _check_undo()
            If Not _copy_coupled_devices_active_supply(_other_switchboard) Then 'for now we leave out the decision maker when we copy the transformer to save headaches
                Dim _idx As Integer = _other_switchboard.ActiveSupplyIndex
                Dim n_devic As UInteger
                ' Three devices for a three-phase board, one otherwise. For example, with ABC and
                ' an index of 4, source positions 4, 5 and 6 go to target positions 0, 1 and 2.
                If Me.Phase = Phase.ABC Then
                    n_devic = 3
                Else
                    n_devic = 1
                End If
                ' Each TryCast is guarded so the transformer/inverter flag is read only from a
                ' CircuitOM group whose tree node has the transformer/inverter type. When that
                ' flag is set, the count drops to one device.
                If Not Group Is Nothing AndAlso TypeOf Group Is CircuitOM Then
                    If Not TryCast(Group, CircuitOM).TreeNode Is Nothing Then
                        If TryCast(Group, CircuitOM).TreeNode.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.Transformatoare_Invertoare Then
                            If TryCast(TryCast(Group, CircuitOM).TreeNode, ElectricalOMCommon.db)._TransformerInverter Then
                                n_devic = 1
                            End If
                        End If
                    End If
                End If
                ' An index of -1 means there is no active supply, so nothing is copied, although
                ' the switch removal below still runs.
                If Not _idx = -1 Then
                    For n As Integer = 0 To n_devic - 1
                        With _other_switchboard
                            Internal._copy_devices_at(.Internal, _idx + n, n, FeederSide.Two, FeederSide.Two, True, False, False)
                        End With
                    Next
                End If
                Internal._find_and_remove_switch(0)
            End If
            ' Runs after either copy path, provided the other board has an active supply.
            If Not _other_switchboard.ActiveSupplyIndex = -1 Then
                _former_index_from_supply = _other_switchboard.SuppliesIndexes(_other_switchboard.ActiveSupplyIndex)
            End If
        End Sub

        ''' <summary>
        ''' Does nothing unless _active_switchboard is set. Each non-null supply that is not a
        ''' SingleSourceOM is paged with the switchboard at the same index when it is on another
        ''' layer, when forced, or when Untethered, and restored otherwise. For that reason
        ''' _switchboards must be index-aligned with _supplies.
        ''' </summary>
        Public Sub _HandlePage(Optional ByVal _force As Boolean = False) Implements Primitives.SwitchBoardOM._HandlePage
            If Not _active_switchboard Then Exit Sub
            Dim ch As LayoutOM
            For _u As Integer = 0 To _supplies.Length - 1
                ch = _supplies(_u)
                If Not ch Is Nothing AndAlso TryCast(ch, SingleSourceOM) Is Nothing Then
                    If ch.Layer IsNot Layer OrElse _force OrElse Untethered Then
                        ch._PageCircuitInternal(_switchboards(_u))
                    Else
                        ch._RestoreCircuitInternal(_switchboards(_u))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Restore counterpart: it restores only the supplies on this board's layer, or all of them
        ''' when forced. Unlike _HandlePage, it does not check _active_switchboard and never pages.
        ''' </summary>
        Public Sub _HandleRestore(Optional ByVal _force As Boolean = False) Implements Primitives.SwitchBoardOM._HandleRestore
            Dim ch As LayoutOM
            For _u As Integer = 0 To _supplies.Length - 1
                ch = _supplies(_u)
                If Not ch Is Nothing AndAlso TryCast(ch, SingleSourceOM) Is Nothing Then
                    If ch.Layer Is Layer Or _force Then
                        ch._RestoreCircuitInternal(_switchboards(_u))
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Forwards with the same flag to the matching method. The other members below that end in
        ''' 2 are likewise one-line forwards to their counterparts without the suffix.
        ''' </summary>
        Private Sub _handle_untether_from_right2(Optional _inclusive As Boolean = True)
            _handle_untether_from_right(_inclusive)
        End Sub

        Private Sub _handle_untether_from_left2(Optional _inclusive As Boolean = True)
            _handle_untether_from_left(_inclusive)
        End Sub

        Private Sub _handle_untether_internal2()
            _handle_untether_internal()
        End Sub

        Private Sub _handle_tether_from_right2(Optional _inclusive As Boolean = True)
            _handle_tether_from_right(_inclusive)
        End Sub

        Private Sub _handle_tether_from_left2(Optional _inclusive As Boolean = True)
            _handle_tether_from_left(_inclusive)
        End Sub

        Private Sub _handle_tether_internal2()
            _handle_tether_internal()
        End Sub

        Private Sub _after_change_of_layer_for_self2()
            _after_change_of_layer_for_self()
        End Sub

        Private Sub _after_change_of_layer_from_right2(Optional _inclusive As Boolean = True)
            _after_change_of_layer_from_right(_inclusive)
        End Sub

        Private Sub _after_change_of_layer_from_left2(Optional _inclusive As Boolean = True)
            _after_change_of_layer_from_left(_inclusive)
        End Sub

        ''' <summary>
        ''' Follows active previous switchboards until it reaches one marked _is_central and returns
        ''' that board. It returns Nothing if the chain ends, with no previous link or no active
        ''' previous board, before a central one is found.
        ''' </summary>
        Public Function _obtain_central_switchboard_left() As SwitchBoardOM Implements SwitchBoardOM._obtain_central_switchboard_left
            If _is_central Then
                Return Me
            Else
                If Not _previous_switchboard._val Is Nothing AndAlso Not _get_active_previous() Is Nothing Then
                    Return _get_active_previous()._obtain_central_switchboard_left()
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' Mirror of the left search, following active next switchboards instead.
        ''' </summary>
        Public Function _obtain_central_switchboard_right() As SwitchBoardOM Implements SwitchBoardOM._obtain_central_switchboard_right
            If _is_central Then
                Return Me
            Else
                If Not _next_switchboard._val Is Nothing AndAlso Not _get_active_next() Is Nothing Then
                    Return _get_active_next()._obtain_central_switchboard_right()
                Else
                    Return Nothing
                End If
            End If
        End Function

        ''' <summary>
        ''' Takes this board's FeederSide.One circuits from the base class, then appends everything
        ''' the active next board returns. The list therefore runs from this board rightward to the
        ''' end of the chain.
        ''' </summary>
        Public Function _obtain_all_dbs_from_right() As System.Collections.Generic.List(Of CircuitOM) Implements Primitives.SwitchBoardOM._obtain_all_dbs_from_right
            Dim _s As System.Collections.Generic.List(Of CircuitOM) =
                CType(MyBase._obtain_all_dbs(FeederSide.One), System.Collections.Generic.List(Of CircuitOM))
            If Not _next_switchboard._val Is Nothing Then
                _s.AddRange(_get_active_next._obtain_all_dbs_from_right())
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Circuits from the left chain are inserted in front, so the result runs from the leftmost
        ''' board to this one. _include_downstream only decides whether this board's own circuits
        ''' are included, because the recursive call always passes True. For example, in a chain
        ''' A-B-C, calling on C with False returns A's circuits, then B's.
        ''' </summary>
        Public Function _obtain_all_dbs_from_left(Optional _include_downstream As Boolean = True) As System.Collections.Generic.List(Of CircuitOM) Implements Primitives.SwitchBoardOM._obtain_all_dbs_from_left
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            If _include_downstream Then
                _s = CType(MyBase._obtain_all_dbs(FeederSide.One), System.Collections.Generic.List(Of CircuitOM))
            Else
                _s = New System.Collections.Generic.List(Of CircuitOM)
            End If
            If Not _previous_switchboard._val Is Nothing Then
                _s.InsertRange(0, _get_active_previous._obtain_all_dbs_from_left(True))
            End If
            Return _s
        End Function

        ''' <summary>
        ''' The base class fills _p with this board's triplets, and the incoming pairs are placed in
        ''' front of them. Because _pairs is ByRef and is handed on to the next board, the caller
        ''' ends up with every triplet from here rightward in chain order, while circuits are
        ''' appended.
        ''' </summary>
        Public Function _obtain_managed_dbs_from_right(ByRef _pairs As System.Collections.Generic.List(Of Triplet), Optional ByVal _inclusive As Boolean = False) As System.Collections.Generic.List(Of CircuitOM) Implements Primitives.SwitchBoardOM._obtain_managed_dbs_from_right
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            Dim _p As System.Collections.Generic.List(Of Triplet) = Nothing
            _s = CType(MyBase._obtain_managed_dbs(_p, FeederSide.One, _inclusive), System.Collections.Generic.List(Of CircuitOM))
            If Not _pairs Is Nothing Then
                _p.InsertRange(0, _pairs)
            End If
            _pairs = _p

            If Not _next_switchboard._val Is Nothing Then
                _s.AddRange(_get_active_next._obtain_managed_dbs_from_right(_pairs, _inclusive))
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Left counterpart: incoming pairs are appended after this board's triplets before the
        ''' combined list is handed to the previous board, and that board's circuits are inserted at
        ''' the front. When _include_downstream is False, this board contributes empty circuit and
        ''' triplet lists, and only the leftward results and the incoming pairs remain.
        ''' </summary>
        Protected Function _obtain_managed_dbs_from_left(ByRef _pairs As System.Collections.Generic.List(Of Triplet), Optional ByVal _inclusive As Boolean = False, Optional _include_downstream As Boolean = True) As System.Collections.Generic.List(Of CircuitOM) Implements SwitchBoardOM._obtain_managed_dbs_from_left
            Dim _s As System.Collections.Generic.List(Of CircuitOM)
            Dim _p As System.Collections.Generic.List(Of Triplet) = Nothing
            If _include_downstream Then
                _s = CType(MyBase._obtain_managed_dbs(_p, FeederSide.One, _inclusive), System.Collections.Generic.List(Of CircuitOM))
            Else
                _s = New System.Collections.Generic.List(Of CircuitOM)
                _p = New Generic.List(Of Triplet)
            End If
            If Not _pairs Is Nothing Then
                _p.AddRange(_pairs)
            End If
            _pairs = _p

            If Not _previous_switchboard._val Is Nothing Then
                _s.InsertRange(0, _get_active_previous._obtain_managed_dbs_from_left(_pairs, _inclusive, True))
            End If
            Return _s
        End Function

        ''' <summary>
        ''' Private forward to the left managed-circuit query, passing every argument unchanged.
        ''' </summary>
        Private Function _obtain_managed_dbs_from_left2(ByRef _pairs As List(Of Triplet), Optional _inclusive As Boolean = False, Optional _include_downstream As Boolean = True) As List(Of CircuitOM)
            Return _obtain_managed_dbs_from_left(_pairs, _inclusive, _include_downstream)
        End Function
    End Class
End Namespace
