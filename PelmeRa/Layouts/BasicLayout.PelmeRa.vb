Namespace Layouts
    Partial Public MustInherit Class BasicLayout(Of SourceType As {New, Class, Primitives.FeederOM})

        ''' <summary>The source's tree node events (a board or circuit added under it, or removed) reach the layout's node entries.</summary>
        Public Overridable Sub _connect_handlers()
            Dim f = TryCast(Source, Primitives.FeederOM)
            If f Is Nothing Then Return
            _disconnect_handlers()
            AddHandler f.NodeAdded, AddressOf _AddNode
            AddHandler f.NodeInserted, AddressOf _NodeInserted
            AddHandler f.NodeRemoved, AddressOf _NodeRemoved
            AddHandler f.NodeRemovedNoDisposal, AddressOf _NodeRemovedNoDisposal
            AddHandler f.NodeRemovedAt, AddressOf _NodeRemovedAt
        End Sub

        Public Overridable Sub _disconnect_handlers()
            Dim f = TryCast(Source, Primitives.FeederOM)
            If f Is Nothing Then Return
            RemoveHandler f.NodeAdded, AddressOf _AddNode
            RemoveHandler f.NodeInserted, AddressOf _NodeInserted
            RemoveHandler f.NodeRemoved, AddressOf _NodeRemoved
            RemoveHandler f.NodeRemovedNoDisposal, AddressOf _NodeRemovedNoDisposal
            RemoveHandler f.NodeRemovedAt, AddressOf _NodeRemovedAt
        End Sub

        ''' <summary>A board or circuit inserted among the source's nodes (on a spare way) is added as one
        ''' added at the end is: the layout takes its way from the node's place.</summary>
        Protected Sub _NodeInserted(idx As Integer, node As ElectricalOMCommon.Tree.TreeNode)
            _AddNode(node)
        End Sub

        Protected Shared Sub _join_node_with_circuit(_circuit As Primitives.CircuitOM, node As ElectricalOMCommon.Tree.TreeNode)
            Elements.Functions._join_node_with_circuit(_circuit, node)
        End Sub

        ''' <summary>A switchboard fed by more than one supply across its couplers.</summary>
        Protected Shared Function _coupling_supplies_across(switchboard As Primitives.SwitchBoardOM) As Boolean
            Return switchboard.Supplies.Count > 1
        End Function

        Private Shared Function _is_three_phase(node As ElectricalOMCommon.Tree.TreeNode) As Boolean
            Return ElectricalOMCommon.element._find_phase(node) = ElectricalOMCommon.Elements.Phase.Three
        End Function

        ''' <summary>The switchboard figure for a board node, by the node's phase.</summary>
        Protected Function _create_switchboard_from_node(node As ElectricalOMCommon.Tree.TreeNode) As Primitives.CircuitOM
            If _is_three_phase(node) Then Return New _3PhSwitchBoard("distribution_board_h15_")
            Return New _1PhSwitchBoard("distribution_board_h15_")
        End Function

        ''' <summary>A bus bar trunking node gets a trunking system, any other a DIN rail, by the node's phase.</summary>
        Protected Function _create_distribution_circuit_from_node(node As ElectricalOMCommon.Tree.TreeNode) As Primitives.CircuitOM
            Dim three = _is_three_phase(node)
            If TypeOf node Is DistributionBoard AndAlso DirectCast(node, DistributionBoard).BusBarTrunkingSystem Then
                If three Then Return New _3PhBusBarTrunkingSystem("distribution_board_h15_")
                Return New _1PhBusBarTrunkingSystem("distribution_board_h15_")
            End If
            If three Then Return New _3PhLeveledRail("distribution_board_h15_")
            Return New _1PhLeveledRail("distribution_board_h15_")
        End Function

        ''' <summary>A floating load for a floating element node, drawn with the node's symbol, by its phase.</summary>
        Protected Function _create_floating_circuit_from_node(node As ElectricalOMCommon.Tree.TreeNode) As Primitives.CircuitOM
            Dim kind = DirectCast(node, ElectricalOMCommon.element).TypeElement.SymbolName
            If _is_three_phase(node) Then Return New _3PhFloadingLoad(kind)
            Return New _1PhFloadingLoad(kind)
        End Function

        ''' <summary>A copied switchboard joins this layout at supply index 0, at the given slot.</summary>
        Protected Overridable Sub _do_the_add_switchboard(_switchboard As Primitives.SwitchBoardOM, _index As UInt32)
            _switchboard.InstallPowerSupplyAt(Me, 0UI, Me._obtain_root_container(), _index)
        End Sub

        ''' <summary>A new trunking section on this layout's phase.</summary>
        Protected Function _create_section() As Primitives.CircuitOM
            Dim s As Primitives.CircuitOM
            If Me.Phase = ElectricalOMCommon.Elements.Phase.Three Then
                s = New _3PhBusBarTrunkingSection("distribution_board_h15_")
            Else
                s = New _1PhBusBarTrunkingSection("distribution_board_h15_")
            End If
            s.Phase = Me.Phase
            Return s
        End Function

        ' Board rebuild (BasicLayout.ConvertBoardType): module slots taken so far and old-to-new circuit indices.
        <NonSerialized()> Protected usedModuleSlots As List(Of Boolean)
        <NonSerialized()> Protected oldIndex_newIndex_map As Dictionary(Of UInteger, UInteger)

        Protected Function IsMarked(i As Integer) As Boolean
            Return i >= 0 AndAlso i < usedModuleSlots.Count AndAlso usedModuleSlots(i)
        End Function

        Protected Sub MarkIndex(i As Integer)
            Do While usedModuleSlots.Count <= i
                usedModuleSlots.Add(False)
            Loop
            usedModuleSlots(i) = True
        End Sub

        Protected Function ResolveMappedIndex(u As UInteger) As UInteger
            Dim v As UInteger
            If oldIndex_newIndex_map.TryGetValue(u, v) Then Return v
            Return u
        End Function

    End Class
End Namespace
