' Builds the impedance network used for fault calculations from the switchboard tree. BuildNetwork
' calls TraverseNode once per active supply to create numbered buses and parent-to-child branches.
' It then adds branches for running parallel sources, parallel switches and conducting ring ties.
' The Mesh flag is shared state throughout: TraverseNode clears it on each node it visits, and the
' later passes set it again on every node that lies on a loop or on a path toward a fault
' contributor. Branch duplicates are filtered through net.visited_branches, and the first branch
' recorded for a node in net.Node_ActiveBranch is kept.
Imports System.Data.OleDb
Imports DevExpress.XtraPrinting
Imports DevExpress.XtraBars
Imports DevExpress.Spreadsheet
Imports DevExpress.XtraSpreadsheet
Imports System.Security.Policy
Imports DevExpress.XtraReports.UI
Imports System.ComponentModel
Imports DevExpress.Utils
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports DevExpress.XtraEditors
Imports ElectricalOM.pls
Imports DevExpress.Drawing.Printing
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Xml
Imports DevExpress.XtraSpreadsheet.Commands
Imports System.Resources
Imports DevExpress.XtraGrid.Views.Grid
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports ElectricalOMCommon.Tree
Imports PelmeRa.Primitives
Imports PelmeRa.Layouts

Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

#Region "Debug trace"

    ''' <summary>
    ''' Calls to this only take effect when the DEBUG symbol is defined. Every exception is
    ''' swallowed, so an empty credits list (credits(0) fails) or an unwritable temp folder simply
    ''' logs nothing.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Shared Sub _trace_parallel_fault_credits(contributor As element, credits As List(Of KeyValuePair(Of db, Double)))
        Try
            ' Each call appends one timestamped line to the same file in the user's temp folder,
            ' so the log grows across runs.
            Dim log_file = IO.Path.Combine(IO.Path.GetTempPath(), "coupling_copy_trace.log")
            IO.File.AppendAllText(log_file,
                DateTime.Now.ToString("HH:mm:ss.fff") & " Fault contribution of " & contributor.Text & " (" & Math.Round(credits(0).Value, 1) & " A)" &
                " through parallel sources to: " & String.Join(", ", credits.Select(Function(c) c.Key.Text)) & Environment.NewLine)
        Catch
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Three passes in fixed order. First, a depth-first walk of each supply creates buses and
    ''' radial branches. Second, extra branches are added for running parallel sources and parallel
    ''' switches. Third, ring ties are added. The later passes look nodes up in net.Buses, so they
    ''' must follow the traversal.
    ''' </summary>
    Friend Function BuildNetwork() As ElectricalNetwork
        Dim net As New ElectricalNetwork
        For Each switchboard As SingleSourceOM In _schematics_control._ptr_root.Atoms
            ' A switchboard counts when it has no circuits or when its first circuit group is not
            ' orphaned; only the first group is checked.
            If switchboard.Circuits.Store.Length = 0 _
                OrElse switchboard.Circuits.Store.Length > 0 AndAlso Not (CType(switchboard.Circuits.Store(0), GroupOM).Orphaned) Then
                Dim supply As supply = switchboard.TreeNode
                net.Supplies.Add(supply)
                supply.ClearMeshData()
                supply.FreqXMultiplier = 1.0#
                supply.MotorsContributing = New List(Of element)
                supply.UPSs_Tx_Rect = New List(Of db)
                ' Only a 60 Hz supply gets multiplier 1.2; every other frequency keeps 1.0.
                ' Children inherit this value during TraverseNode.
                If supply.Frequency = 60 Then supply.FreqXMultiplier = 1.2
                TraverseNode(supply, net)
                ' This runs after TraverseNode, which resets Mesh to False on every node, so these
                ' flags are not overwritten. Each walk stops at the first ancestor already marked,
                ' so motors that share a feeder climb the shared part only once.
                If supply.MotorsContributing IsNot Nothing AndAlso supply.MotorsContributing.Count > 0 Then
                    For Each motor As Tree.TreeNode In supply.MotorsContributing  'required to show ampacities of main cables also with parallel sources, in DC8
                        Do While motor IsNot Nothing AndAlso Not motor.Mesh
                            motor.Mesh = True
                            motor = CType(motor, Tree.TreeNode).Parent
                        Loop
                    Next
                End If
            End If
        Next

        ' Only adds branches and mirrors conductors. It never adds buses, so the bus set built
        ' above stays fixed during the loop.
        For Each bus In net.Buses.Values
            Dim nBus As Tree.TreeNode = bus.Node
            If nBus.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then  'supply's bus: add branch to all sources belonging to the same parallel generation
                Dim supply As supply = nBus
                ' Enters when at least one of the two parallel lists exists and the supply has a
                ' main board to connect to.
                If Not (supply.ParallelSources Is Nothing AndAlso supply.ParallelNonIndenticalSources Is Nothing) AndAlso supply.MainDb IsNot Nothing Then
                    Dim busBar As db = supply.MainDb
                    Dim parallelBranchSupplies As New List(Of supply) 'add branches to supplies connected to the same bus bar
                    ' Fills _RunningParallelSources and _RunningParallelSourcesNonIdentical, which
                    ' are read below. Each needs more than one entry, since the supply itself is
                    ' one of them.
                    supply.SetActiveParallelSources()
                    If supply._RunningParallelSources IsNot Nothing AndAlso supply._RunningParallelSources.Count > 1 Then
                        For Each busS As supply In supply._RunningParallelSources
                            If busS IsNot supply AndAlso Not parallelBranchSupplies.Contains(busS) Then
                                parallelBranchSupplies.Add(busS)
                                Dim supplyBusBar As db = CType(CType(supply.Tag, SingleSource)._switch_board.TreeNode, db)
                                ' For identical running sources only, the other source's board is
                                ' mirrored onto this supply's board. Non-identical sources below
                                ' get a branch but no mirroring.
                                CType(CType(busS.Tag, SingleSource)._switch_board.TreeNode, db)._mirror_conductor(supplyBusBar, False, True, True)
                            End If
                        Next
                    End If
                    If supply._RunningParallelSourcesNonIdentical IsNot Nothing AndAlso supply._RunningParallelSourcesNonIdentical.Count > 1 Then
                        For Each busS As supply In supply._RunningParallelSourcesNonIdentical
                            If busS IsNot supply AndAlso Not parallelBranchSupplies.Contains(busS) Then
                                parallelBranchSupplies.Add(busS)
                            End If
                        Next
                    End If
                    ' Each other source gets a branch that uses its own main board's impedances.
                    ' It ends on this supply's main board unless a tie path gives a closer network
                    ' bus.
                    For Each other_supply In parallelBranchSupplies
                        other_supply.Mesh = True
                        supply.Mesh = True
                        busBar.Mesh = True
                        Dim otherSBusBar As db = CType(CType(other_supply.Tag, SingleSource)._switch_board.TreeNode, db)
                        SetLengthFactor(otherSBusBar)
                        Dim toNode As Tree.TreeNode = busBar
                        Dim path As List(Of db) = Nothing 'find path for other sources
                        ' Any failure while searching the tie path leaves path as Nothing, and the
                        ' branch then falls back to busBar.
                        Try
                            path = busBar.Tag._tie_path_boards(otherSBusBar) 'path between parallel switchboards through ties
                        Catch ex As Exception
                        End Try
                        ' Only the first board of the path is checked for being a bus. When it is,
                        ' every board on the path is flagged Mesh.
                        If path IsNot Nothing AndAlso path.Count > 0 AndAlso net.Buses.Values.Any(Function(bs) bs.Node Is path(0)) Then
                            toNode = path(0)
                            For Each node In path
                                node.Mesh = True
                            Next
                        End If
                        Dim branchS = New Branch With {.ID = net.Branches.Count, .FromNode = other_supply, .ToNode = toNode,
                                                      .R_max = otherSBusBar.getR1MAX(-1), .X_max = otherSBusBar.getX1MAX,
                                                      .R_min = otherSBusBar.getR1MIN(-1), .X_min = otherSBusBar.getX1MIN,
                                                      .R_e = otherSBusBar.getR1R2(-1), .X_e = otherSBusBar.getX1X2,
                                                      .R1 = otherSBusBar.getR1(-1), .X1 = otherSBusBar.getX1, .RN = otherSBusBar.getRN(-1), .XN = otherSBusBar.getXN}
                        ' A branch whose stamp was already recorded is not added again. The loop
                        ' visits every supply of a parallel group as its own bus, so the same pair
                        ' can be met more than once.
                        If Not net.visited_branches.Contains(branchS.visited_stamp) Then
                            net.visited_branches.Add(branchS.visited_stamp)
                            net.Branches.Add(branchS)
                            ' The first branch recorded for a board stays. A board reached from
                            ' two groups keeps its earlier entry.
                            If Not net.Node_ActiveBranch.ContainsKey(otherSBusBar) Then
                                net.Node_ActiveBranch.Add(otherSBusBar, branchS)
                            End If
                        End If
                    Next
                End If
            ElseIf Not nBus.Parent Is Nothing AndAlso nBus.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db AndAlso TypeOf (nBus.Tag) Is SwitchBoardOM AndAlso CType(nBus, db).ParallelSwitchesCount > 1 Then 'only switches and eventually mirrored
                ' This branch handles a board with more than one parallel switch. Each switch that
                ' is not nBus itself and is listed in nBus.ParallelSwitches is wired in through
                ' its own switchboard's supply.
                Dim parallel_sw As List(Of db) = CType(nBus, db).getSwitchesForParallel(True)
                Dim parallel_switches_added As Boolean
                parallel_switches_added = False
                If Not parallel_sw Is Nothing AndAlso parallel_sw.Count > 0 Then
                    For Each sw In parallel_sw
                        If sw IsNot nBus AndAlso CType(nBus, db).ParallelSwitches.Contains(sw) Then
                            parallel_switches_added = True
                            Dim activeParSW_sb As SwitchBoardOM = CType(sw.Tag, SwitchBoardOM)
                            ' The supply is the one at the same index in Supplies as the
                            ' switchboard's own position in its Switchboards list.
                            Dim parNodeSource As Tree.TreeNode = activeParSW_sb.Supplies(activeParSW_sb.Switchboards.IndexOf(activeParSW_sb)).TreeNode
                            Dim parNodeSB As db = CType(activeParSW_sb.ActiveSwitchboard.TreeNode, db)
                            ' Re-parenting the switch to that source before mirroring places it on
                            ' the path to its closest source. SetLengthFactor must run before the
                            ' impedance getters below read the switch.
                            sw.ActualParent = parNodeSource
                            sw._mirror_conductor(nBus, False, True, True) 'mirrored parallel switches are inserted in path to closest source
                            SetLengthFactor(sw)
                            Dim branchSW As New Branch With {.ID = net.Branches.Count, .FromNode = parNodeSource, .ToNode = parNodeSB,
                                                                          .R_max = sw.getR1MAX(-1), .X_max = sw.getX1MAX,
                                                                          .R_min = sw.getR1MIN(-1), .X_min = sw.getX1MIN,
                                                                          .R_e = sw.getR1R2(-1), .X_e = sw.getX1X2,
                                                                          .R1 = sw.getR1(-1), .X1 = sw.getX1, .RN = sw.getRN(-1), .XN = sw.getXN}
                            If Not net.visited_branches.Contains(branchSW.visited_stamp) Then
                                net.visited_branches.Add(branchSW.visited_stamp)
                                net.Branches.Add(branchSW)
                                If Not net.Node_ActiveBranch.ContainsKey(sw) Then
                                    net.Node_ActiveBranch.Add(sw, branchSW)
                                End If
                            End If
                            ' Marks the whole ancestor chain of the source and also the target
                            ' board, so both ends of the added branch fall inside the meshed part.
                            Dim tmpNode As Tree.TreeNode = parNodeSource
                            parNodeSB.Mesh = True
                            Do While tmpNode IsNot Nothing
                                tmpNode.Mesh = True
                                tmpNode = tmpNode.Parent
                            Loop
                        End If
                    Next
                End If
                ' nBus and its ancestors are flagged only when at least one switch actually
                ' produced a branch.
                If parallel_switches_added Then
                    Dim tmpNode As Tree.TreeNode = nBus
                    Do While tmpNode IsNot Nothing
                        tmpNode.Mesh = True
                        tmpNode = tmpNode.Parent
                    Loop
                End If
            End If
        Next

        ' Ring ties run last so their ends can be checked against the complete bus set.
        _add_tie_ring_branches(net)
        Return net
    End Function

#Region "ties rings: add branches checkings"

    ''' <summary>
    ''' Shows the warning at most once per form instance. If no conducting ring tie exists, the flag
    ''' stays unset, so a later call can still warn.
    ''' </summary>
    Private Sub _warn_rings_without_matrix()
        Dim warning_names As String
        If _rings_without_matrix_warned Then Exit Sub
        Dim root = _schematics_control?._ptr_root
        If root Is Nothing Then Exit Sub
        Dim ring_ties = root._ties.Where(Function(t) t.IsValid AndAlso t.Ring AndAlso t.Conducts).ToList()
        If ring_ties.Count = 0 Then Exit Sub
        _rings_without_matrix_warned = True
        ' A missing end description becomes an empty string through the null-conditional, leaving
        ' text such as " - B".
        warning_names = String.Join(", ", ring_ties.Select(Function(t) (TryCast(t.EndA.ActiveSwitchboard.TreeNode, element)?.Description & " - " & TryCast(t.EndB.ActiveSwitchboard.TreeNode, element)?.Description)))
        ' BeginInvoke queues the message on the UI thread, so the caller returns before the dialog
        ' appears.
        BeginInvoke(New Action(Sub() MostraMessaggioErrore(warning_names)))
    End Sub

    ''' <summary>
    ''' Adds one branch per valid, ring-type, conducting tie whose two ends are both network buses.
    ''' The impedance comes from the tie's cable holder.
    ''' </summary>
    Private Sub _add_tie_ring_branches(net As ElectricalNetwork)
        Dim root = _schematics_control._ptr_root
        If root Is Nothing OrElse root._ties.Count = 0 Then Exit Sub
        ' A set of bus nodes gives constant-time checks that both tie ends were reached by the
        ' traversal.
        Dim net_nodes As New HashSet(Of Tree.TreeNode)(net.Buses.Values.Select(Function(b) b.Node))
        For Each tie In root._ties
            If Not tie.IsValid OrElse Not tie.Ring OrElse Not tie.Conducts Then Continue For
            Dim a As db = TryCast(tie.EndA.ActiveSwitchboard.TreeNode, db)
            Dim b As db = TryCast(tie.EndB.ActiveSwitchboard.TreeNode, db)
            ' The cable holder is used only when it is one of the tie's ends; otherwise EndB's
            ' board supplies the impedance.
            Dim cable As db = TryCast(If(tie.IsEnd(tie.CableHolder), tie.CableHolder, tie.EndB).TreeNode, db)
            If a Is Nothing OrElse b Is Nothing OrElse cable Is Nothing Then Continue For
            ' both ends of the tie must be buses of the network
            If Not net_nodes.Contains(a) OrElse Not net_nodes.Contains(b) Then Continue For
            ' Must precede the impedance getters so the branch uses the cable's current length
            ' factor.
            SetLengthFactor(cable)
            Dim branch As New Branch With {.ID = net.Branches.Count, .FromNode = a, .ToNode = b,
                                          .R_max = cable.getR1MAX(-1), .X_max = cable.getX1MAX,
                                          .R_min = cable.getR1MIN(-1), .X_min = cable.getX1MIN,
                                          .R_e = cable.getR1R2(-1), .X_e = cable.getX1X2,
                                          .R1 = cable.getR1(-1), .X1 = cable.getX1, .RN = cable.getRN(-1), .XN = cable.getXN}
            If net.visited_branches.Contains(branch.visited_stamp) Then Continue For  'already vectorialized from the other side
            net.visited_branches.Add(branch.visited_stamp)
            net.Branches.Add(branch)
            ' Both ends and all their ancestors are flagged Mesh, because a ring closes a loop
            ' through each side's chain.
            For Each node As Tree.TreeNode In {a, b}
                Do While node IsNot Nothing
                    node.Mesh = True
                    node = node.Parent
                Loop
            Next
        Next
    End Sub

#End Region

#Region "Network"


    ''' <summary>
    ''' Recursive depth-first walk. It gives each visited node the next sequential BusId, records a
    ''' bus with its base impedance, and adds a branch from the parent. Children must already have
    ''' ActiveSupply set by the caller, because it is read before being refreshed here. currentAngle
    ''' is passed to every child unchanged.
    ''' </summary>
    Public Sub TraverseNode(node As Tree.TreeNode, ByRef net As ElectricalNetwork, Optional currentAngle As Double = 0.0, Optional sBase As Double = 1000000)
        Dim busVoltage As Double
        Dim branchVoltage As Double
        Dim branchAngle As Double
        Dim impedanceBase As Double
        ' Clears Mesh on each visited node. Later passes in BuildNetwork set it again where loops
        ' exist, which is why they must run afterwards.
        node.Mesh = False
        node.BusId = net.next_bus_id
        net.next_bus_id += 1
        branchAngle = currentAngle

        If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Supply Then
            Dim generator As supply = CType(node, supply)
            ' For a three-phase supply, the bus voltage is the line value and the per-phase value
            ' is that divided by √3; for example, 400 V gives about 230.9 V.
            busVoltage = If(generator.type = 3, generator.get3phVFrom1phV, generator.VoltsPhase)
            If generator.type = 3 Then
                branchVoltage = busVoltage / Math.Sqrt(3)
            Else
                branchVoltage = busVoltage
            End If
        Else
            Dim busElement As element = CType(node, element)
            ' The element's stored voltages are read here before the updates further down, so the
            ' bus keeps the values the node had on entry. A single-phase element under a
            ' three-phase supply takes the converted value divided by √3.
            busVoltage = If(busElement.type = 3, busElement.VoltsThreePhase,
                            If(busElement.ActiveSupply.type = 3, get3PhVoltsFrom1Ph(busElement.VoltsPhase, 0) / Math.Sqrt(3), busElement.VoltsPhase))
            If busElement.type = 3 Then
                branchVoltage = busVoltage / Math.Sqrt(3)
            Else
                branchVoltage = busVoltage
            End If
        End If
        ' With the default sBase of 1,000,000, a 400 V bus gives 400² / 1,000,000 = 0.16.
        impedanceBase = busVoltage ^ 2 / sBase

        net.Buses.Add(node.BusId, New ElectricalOMCommon.Bus With {.Id = node.BusId, .Node = node,
                                                 .ZBase = impedanceBase, .VoltageAngle = currentAngle, .NominalVoltage = busVoltage, .NominalVoltage1Ph = branchVoltage})
        ' The root supply gets a bus but no branch, since there is no parent to connect from.
        If node.Parent Is Nothing Then
            'supply caso particolare
        Else
            Dim branchElement As element = node
            ' Must come before the impedance getters used in the branch below.
            SetLengthFactor(branchElement)

            Dim newParent As Tree.TreeNode = node.Parent
            ' Supply, frequency multiplier and connection are inherited from the parent. Under an
            ' AC transformer, the effective transformer connection replaces the parent's own.
            If newParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim activeNewParent As db = newParent
                branchElement.ActiveSupply = activeNewParent.ActiveSupply
                branchElement._FreqXMultiplier = activeNewParent._FreqXMultiplier
                If CType(newParent, db).IsTransformer AndAlso Not CType(newParent, db)._TransformerDC Then
                    'Branch from one side of the transformer (with secondary winding reset)
                    branchElement.SupplyConnection = CType(newParent, db)._TransformerConnectionEffective()
                Else
                    branchElement.SupplyConnection = CType(newParent, db).SupplyConnection
                End If
            ElseIf newParent.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply Then
                branchElement._FreqXMultiplier = CType(newParent, supply).FreqXMultiplier
                branchElement.ActiveSupply = newParent
                branchElement.SupplyConnection = CType(newParent, supply).SupplyConnection
            End If
            ' Voltages are recomputed from the inherited supply. Phase-to-phase loads then
            ' override VoltsPhase with a three-phase value.
            branchElement.Frequency = branchElement.ActiveSupply.Frequency
            branchElement.VoltsPhase = getVolts(branchElement, 1, False)
            If branchElement._type = 3 Then
                branchElement.VoltsThreePhase = getVolts(branchElement, 3, False)
            End If
            ' Under a three-phase board, a phase-to-phase element takes the transformer's
            ' three-phase voltage or the board's line voltage. A single-phase phase-to-phase
            ' element with SupplyConnection 1 is handled in the next case.
            If branchElement.IsPhPh() AndAlso TypeOf (newParent) Is db AndAlso CType(newParent, db).type = 3 Then
                If CType(newParent, db).IsTransformer Then
                    'collegati al trasformatore
                    branchElement.VoltsPhase = CType(newParent, db).getTransformer3PhVoltage
                Else
                    branchElement.VoltsPhase = CType(newParent, db).VoltsThreePhase
                End If
            ElseIf branchElement.type = 1 AndAlso branchElement.IsPhPh AndAlso branchElement.SupplyConnection = 1 Then
                If TypeOf (newParent) Is db AndAlso CType(newParent, db).IsTransformer Then
                    branchElement.VoltsPhase = CType(newParent, db).getTransformer3PhVoltage
                Else
                    branchElement.VoltsPhase = branchElement.VoltsThreePhase
                End If
            End If

            ' Built for every child node. It is added to the network only for motors and for
            ' boards not listed as UPS, rectifier or in-line transformer contributors; other node
            ' types get no branch.
            Dim branch As New Branch With {.ID = net.Branches.Count, .FromNode = newParent, .ToNode = node,
                                            .R_max = branchElement.getR1MAX(-1), .X_max = branchElement.getX1MAX,
                                            .R_min = branchElement.getR1MIN(-1), .X_min = branchElement.getX1MIN,
                                            .R_e = branchElement.getR1R2(-1), .X_e = branchElement.getX1X2,
                                            .R1 = branchElement.getR1(-1), .X1 = branchElement.getX1, .RN = branchElement.getRN(-1), .XN = branchElement.getXN}
            Dim b_transforms_in_UPS As Boolean
            b_transforms_in_UPS = False
            ' Motors are recorded on their supply so BuildNetwork can later flag their ancestor
            ' chains as Mesh.
            If node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.Motor Then
                branchElement.ActiveSupply.MotorsContributing.Add(branchElement) 'lista motori che danno contributo al corto circuito
                net.Branches.Add(branch)
                net.Node_ActiveBranch.Add(node, branch)
            ElseIf node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                ' UPS units with transformer details, rectifiers, and AC transformers lacking
                ' details or auto-calculation go into UPSs_Tx_Rect instead of getting a branch.
                If CType(node, db).IsUPS AndAlso CType(node, db)._TransformerDetails Then
                    branchElement.ActiveSupply.UPSs_Tx_Rect.Add(node)
                    b_transforms_in_UPS = True
                ElseIf CType(node, db).IsRectifierACtoDC OrElse CType(node, db).IsRectifierDCtoDC Then
                    branchElement.ActiveSupply.UPSs_Tx_Rect.Add(node)
                    b_transforms_in_UPS = True
                ElseIf CType(node, db).IsTransformerAC Then
                    If Not CType(node, db)._TransformerDetails OrElse CType(node, db)._TxAutoCalc = False Then
                        branchElement.ActiveSupply.UPSs_Tx_Rect.Add(node)  'lista trasformatori in linea che danno contributo: everybody can contribute to the fault
                        b_transforms_in_UPS = True
                    End If
                End If
                If Not b_transforms_in_UPS Then
                    net.Branches.Add(branch)
                    net.Node_ActiveBranch.Add(node, branch)
                End If
            End If
        End If

        ' Board children are always traversed. Element children are traversed only when they
        ' contribute to the fault, so other loads get no bus.
        For Each child As Tree.TreeNode In node.Nodes
            If child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                Dim childElement As element = child
                childElement.ActualParent = node
                childElement.ClearMeshData()
                ' ActiveSupply is set before recursion because the child's bus voltage reads it on
                ' entry.
                childElement.ActiveSupply = If(node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply, node, CType(node, element).ActiveSupply)
                TraverseNode(child, net, branchAngle, sBase)
            ElseIf child.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                Dim childMotor As element = child
                childMotor.ActualParent = node
                childMotor.ClearMeshData()
                childMotor.ActiveSupply = If(node.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.supply, node, CType(node, element).ActiveSupply)
                If childMotor.ContributesToFault = True Then
                    TraverseNode(childMotor, net, branchAngle, sBase)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Walks the whole subtree depth-first and resets MotorConnectionResults on every board found;
    ''' non-board nodes are only descended into.
    ''' </summary>
    Private Shared Sub _clear_motor_connection_results(nodes As ElectricalOMCommon.Tree.ExtendedTreeNodeCollection)
        For i = 0 To nodes.Count - 1
            Dim node = nodes(i)
            Dim d = TryCast(node, db)
            If d IsNot Nothing Then d.MotorConnectionResults = Nothing
            If node.Nodes.Count > 0 Then _clear_motor_connection_results(node.Nodes)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Calls to this only take effect when the DEBUG symbol is defined. It writes one line per
    ''' supply through System.Diagnostics.Trace.
    ''' </summary>
    <System.Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_supply_calc(supply As ElectricalOMCommon.supply, fromUndoRedo As Boolean)
        ' Declared as Nothing first so the lambda can call itself. It counts the node plus all of
        ' its descendants.
        Dim _n_nodes As Func(Of ElectricalOMCommon.Tree.TreeNode, Integer) = Nothing
        _n_nodes = Function(n)
                       Dim count As Integer = 1
                       For i = 0 To n.Nodes.Count - 1
                           count += _n_nodes(n.Nodes(i))
                       Next
                       Return count
                   End Function
        ' A supply counts as calculated when no local supply is selected, when it is the selected
        ' one, or when it is queued in SuppliesToRecalculate.
        Dim _calc As Boolean = _LocalActiveSupplyForCalcs Is Nothing OrElse _LocalActiveSupplyForCalcs Is supply OrElse SuppliesToRecalculate.Contains(supply)
        System.Diagnostics.Trace.WriteLine("Supply calc: '" & supply.Text.Trim & "' " & If(_calc, "calculated", "LEFT AS IT WAS") &
            " (nodes " & _n_nodes(supply) & If(fromUndoRedo, ", undo/redo", "") &
            ", for calcs " & If(_LocalActiveSupplyForCalcs Is Nothing, SchematicLegendAll, "'" & _LocalActiveSupplyForCalcs.Text.Trim & "'") &
            ", to recalculate " & SuppliesToRecalculate.Count & ")")
    End Sub

End Class
