' Builds the automatic spare nodes that stand for sub-switchboards hanging off this board, and
' places them in this board's tree node. One pass over the positions sets each spare's icon, phase
' label, way number and caption, and inserts it at the running position index. Spares for tie
' slots are held in a waiting list and inserted after the pass. Way numbers either count positions
' or add up fractional widths, depending on the global ways setting.
Imports System.Windows.Forms
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Groups
Imports PelmeRa.Primitives
Imports PelmeRa.VDFTypes

Namespace Layouts

Partial Public Class SourceToSupply(Of SourceType As {Class, FeederOM, New}, ContainerType As {BasicContainer(Of CircuitOM), New})
    Inherits BaseExtensionBoard(Of SourceType, ContainerType)
    Implements SwitchBoardOM
    Public Sub SetSpareAutonodes() Implements Primitives.SwitchBoardOM.SetSpareAutonodes
        ClearAutoSpareNodes()

        ' Counts the positions passed so far. It is the insert index for each spare and, outside
        ' fractional mode, the basis of its way number.
        Dim _way As Double = 0
        ' Running total of fractional ways, each the item's type divided by this board's type.
        Dim _way_s0 As Double
        Dim _part As Integer


        Dim _root_container As RootContainer = _obtain_root_container()
        Dim _waiting_list As List(Of ElectricalOMCommon.spare) = New List(Of ElectricalOMCommon.spare)()
        For Each _pos In _position_information(True)

            Dim circuit = _pos._circuit

            ' Saved so that a tie spare sent to the waiting list does not use up way capacity.
            Dim old_way_s0 = _way_s0
            ' Null-conditional, so a missing root container gives no coupling.
            Dim _coupling = _root_container?.TieOfSlot(TryCast(circuit, SwitchBoardOM))

            ' not supply hidden switchboard tie
            If _coupling IsNot Nothing AndAlso
                            _coupling.FedEnd IsNot Nothing AndAlso
                            _coupling.DeadEnd IsNot circuit Then
                ' Skipping here also skips the position increment at the end of the loop. Such a
                ' slot takes no insertion index.
                Continue For
            End If

            ' Only switchboards whose node is not attached to any tree view get a spare node to
            ' show in their place.
            If TypeOf circuit Is SwitchBoardOM AndAlso
                circuit IsNot Nothing AndAlso
                circuit.TreeNode IsNot Nothing AndAlso
                circuit.TreeNode.TreeView Is Nothing Then
                Dim db_node As DistributionBoard = CType(circuit.TreeNode, DistributionBoard)
                Dim _spare As ElectricalOMCommon.spare = db_node._auto_spare_node_to_show()
                Dim _active As SwitchBoardOM = CType(circuit, SwitchBoardOM).ActiveSwitchboard
                _spare._watt = 0
                _spare.type = db_node.type
                _spare.__color = db_node.Color
                _spare._DC = db_node.DC
                Dim _min_v As String = ""

                ' The colour picks the icon and the phase label. White lists all three phases. Any
                ' other colour leaves the label empty.
                If _spare.Color = Drawing.Color.Sienna Then
                    _spare.ImageIndex = 27
                    _spare.SelectedImageIndex = 27
                    _min_v = element.PhaseLabelL1(_spare, False)
                ElseIf _spare.Color = Drawing.Color.Black Then
                    _spare.ImageIndex = 28
                    _spare.SelectedImageIndex = 28
                    _min_v = element.PhaseLabelL2(_spare, False)
                ElseIf _spare.Color = Drawing.Color.Gray Then
                    _spare.ImageIndex = 29
                    _spare.SelectedImageIndex = 29
                    _min_v = element.PhaseLabelL3(_spare, False)
                ElseIf _spare.Color = Drawing.Color.White Then
                    _spare.ImageIndex = 30
                    _spare.SelectedImageIndex = 30
                    _min_v = element.PhaseLabelL1(_spare, False) & "," & element.PhaseLabelL2(_spare, False) & "," & element.PhaseLabelL3(_spare, False)
                End If
                ' A real icon on the board's own node overrides the colour icon. With no icon, the
                ' active switchboard's icon is used, if there is one.
                If circuit.TreeNode.ImageIndex < 0 Then
                    If Not _active Is Nothing Then
                        _spare.ImageIndex = _active.TreeNode.ImageIndex
                        _spare.SelectedImageIndex = _active.TreeNode.SelectedImageIndex
                    End If

                Else
                    _spare.ImageIndex = circuit.TreeNode.ImageIndex
                    _spare.SelectedImageIndex = circuit.TreeNode.SelectedImageIndex
                End If

                ' to preload the tree view before adding the spare db to handle the key maps better
                db_node._ParentForSchedules = TreeNode
                ' Registers the board's node under its key in the root supply. An existing key is
                ' never overwritten, so the first registration wins.
                If db_node.Rvt_Key IsNot Nothing AndAlso Not TreeNode.TreeView Is Nothing Then
                    Dim _supply As supply = CType(TreeNode.TreeView.Nodes(0), supply)
                    If Not _supply.RVT_Keys.ContainsKey(db_node.Rvt_Key) Then _supply.RVT_Keys.Add(db_node.Rvt_Key, circuit.TreeNode)
                End If

                _spare.OccupiedBySwitchboard = True
                _spare.Switchboard = circuit
                _spare.ForeColor = Drawing.Color.Gray
                _spare._auto_node = True

                _spare._PlanPrefix = db_node._PlanPrefix
                _spare._Description = db_node._Description

                ' Fractional mode applies only when the global setting is on and this board's kind
                ' is "0".
                If GlobalData.SwitchBoardWaysASDB AndAlso TreeNode IsNot Nothing AndAlso CType(TreeNode, DistributionBoard).kind = "0" Then
                    _way_s0 += db_node.type / CType(TreeNode, element).type
                    ' Subtracting 0.1 before rounding up lets a small overshoot stay in the
                    ' current way. For example, 1.05 gives Ceiling(0.95) = 1, while 1.2 gives 2.
                    _part = Math.Ceiling(_way_s0 - 0.1)
                    If _spare.type = element.cnPh3 Then
                        ' A three-phase spare fills the rest of its way, so the total snaps up to
                        ' the way number.
                        _way_s0 = _part
                    Else

                        If [Phase] = ElectricalOMCommon.Elements.Phase.PhaseSOrT Then
                            If db_node.Index > 0 AndAlso db_node.Parent IsNot Nothing Then
                                Dim _feeder = CType(db_node.Parent.Nodes(db_node.Index - 1), element)
                                If _feeder.type = element.cnPh1 AndAlso
                                        Electrical2OMeditionFunctions.IncreaseNextWayCheck(_feeder,
                                        db_node, Math.Ceiling(_way_s0 - 0.1)) Then
                                    ' Moves the total to one third into the next way. With a
                                    ' ceiling of 2, the total becomes 2.333 and the part goes from
                                    ' 2 to 3.
                                    _way_s0 = Math.Ceiling(_way_s0 - 0.1) + 1 - 2 / 3
                                    _part += 1
                                End If
                            End If
                        End If
                    End If
                Else

                    ' Outside fractional mode the way is the 1-based position, so position 0 gives
                    ' way 1.
                    _part = _way + 1
                End If

                Dim _supply_root = _obtain_root_container()
                If _supply_root IsNot Nothing AndAlso _supply_root.TieOfSlot(TryCast(circuit, SwitchBoardOM)) IsNot Nothing Then
                    _spare.Text = "[Tie] " & CType(circuit.TreeNode, element).Description
                Else
                    _spare.Text = "[" & _part & "." & _min_v & "] " & CType(circuit.TreeNode, element).Description
                End If

                CType(circuit.TreeNode, element).auto_node_way = _part

                CType(circuit, SwitchBoardOM).AutoSpareNode = _spare

                ' A coupling that reaches here either has no fed end or has this circuit as its
                ' dead end.
                If _coupling IsNot Nothing Then ' Do not add to the treenode, waiting list
                    _waiting_list.Add(_spare)
                    _way_s0 = old_way_s0
                    Continue For
                End If

                TreeNode.Nodes.Insert(_way, _spare)
            ElseIf GlobalData.SwitchBoardWaysASDB AndAlso circuit IsNot Nothing AndAlso
                            circuit.TreeNode IsNot Nothing AndAlso TreeNode IsNot Nothing Then
                ' Circuits with no spare still advance the fractional total, so later spares get
                ' correct way numbers.
                _way_s0 += CType(circuit.TreeNode, element).type / CType(TreeNode, element).type
                ' fix custom placement onto next waiting base section
                If [Phase] = ElectricalOMCommon.Elements.Phase.PhaseSOrT AndAlso
                                CType(circuit.TreeNode, element).type = element.cnPh1 AndAlso
                                circuit.TreeNode.Index > 0 AndAlso
                                circuit.TreeNode.Parent IsNot Nothing AndAlso
                                circuit.TreeNode.Parent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.feeder AndAlso
                                Electrical2OMeditionFunctions.IncreaseNextWayCheck(CType(circuit.TreeNode.Parent.Nodes(circuit.TreeNode.Index - 1), element),
                                                   CType(circuit.TreeNode, element), Math.Ceiling(_way_s0 - 0.1)) Then

                    _way_s0 = Math.Ceiling(_way_s0 - 0.1) + 1 - 2 / 3
                End If
            End If

            ' Any non-null circuit that reaches this point counts as a position, whether or not it
            ' produced a spare.
            If circuit IsNot Nothing Then _way += 1
        Next

        If _waiting_list.Count > 0 Then
            ' Waiting spares go in just before the first child fed through a coupler, or at the
            ' end if there is none. The index grows after each insert to keep the list order.
            Dim _ind = TreeNode.Nodes.Count
            For i = 0 To TreeNode.Nodes.Count - 1
                Dim e = TryCast(TreeNode.Nodes(i), element)
                If e IsNot Nothing AndAlso e.isFedThroughCoupler Then
                    _ind = i
                    Exit For
                End If
            Next
            For Each ss In _waiting_list
                TreeNode.Nodes.Insert(_ind, ss)
                _ind = _ind + 1
            Next
        End If
    End Sub

End Class
End Namespace
