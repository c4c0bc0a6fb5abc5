' Keeps the main form's electrical tree up to date. It recalculates loads and earth-fault
' impedances by walking each distribution board and its child circuits, adds the admittances of
' boards paralleled through closed switchboard switches, and refreshes the status strip with
' circuit counts and process handle usage. It also finds tree nodes from keys stored on each
' supply. In simplified mode, without a network matrix, it spreads motor fault currents up through
' parallel paths and into each origin supply, using persistent credit bookkeeping so that repeated
' recalculations can be undone instead of adding up.
Imports DevExpress.XtraPrinting.BarCode
Imports DevExpress.XtraPrinting.Native
Imports DevExpress.XtraRichEdit.Layout.Engine
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Electrical2OMeditionFunctions
Imports ElectricalOMCommon.Elements
Imports ElectricalOMCommon.Elements.ROUTING_PATH_GRAPH
Imports ElectricalOMCommon.Tree
Imports ElectricalOMCommon.Undo
Imports PelmeRa
Imports PelmeRa.Primitives
Imports MathNet.Numerics
Imports MathNet.Numerics.LinearAlgebra
Imports Newtonsoft.Json
Partial Public Class main
    Inherits System.Windows.Forms.Form
    Implements IUndoRedo, IUndoHistoryOwner

    ''' <summary>
    ''' Recursive, post-order pass: part 1 runs on this board, then every child board is handled in
    ''' full, and only then is part 2 run for this board, so a board's own calculation sees its
    ''' children's results.
    ''' </summary>
    Public Sub updateLoadsAndCalcZePart1_2(db As db)
        updateLoadsAndCalcZePart1(db)
        For Each child_node As ElectricalOMCommon.Tree.TreeNode In db.Nodes
            If child_node.TreeNodeType = TreeNode.EnumTreeNodeType.DBdist Then
                updateLoadsAndCalcZePart1_2(CType(child_node, db))
            ElseIf child_node.TreeNodeType = TreeNode.EnumTreeNodeType.Circuit Then
                Dim spare As spare = CType(child_node, spare)
                ' For an automatic spare, only the first switchboard entry with a live tree node
                ' decides the outcome; later entries are never examined because every branch below
                ' ends the loop.
                If spare._auto_node AndAlso spare.Switchboard IsNot Nothing Then
                    For Each sw As Object In spare.Switchboard.Switchboards
                        If sw Is Nothing OrElse sw.Treenode Is Nothing OrElse sw.Treenode.Treeview Is Nothing Then Continue For
                        ' If that first entry is not a board with a non-null "load_br_df" load,
                        ' the loop ends with no part 2 call.
                        If Not TypeOf sw.Treenode Is db OrElse CType(sw.Treenode, Global.ElectricalOMCommon.db).loads Is Nothing OrElse Not CType(sw.Treenode, Global.ElectricalOMCommon.db).loads.ContainsKey("load_br_df") OrElse CType(sw.Treenode, Global.ElectricalOMCommon.db).loads("load_br_df") Is Nothing Then Exit For
                        updateLoadsAndCalcZePart2(CType(sw.Treenode, Global.ElectricalOMCommon.db), True)
                        Exit For
                    Next
                ElseIf spare.OccupiedBySwitchboard AndAlso spare.Switchboard IsNot Nothing Then
                    Dim swboard As SwitchBoardOM = spare.Switchboard
                    If swboard.Phase = Phase.L1L2L3 Then
                        ' On a three-phase switchboard, next_way is copied only from spares coloured
                        ' Sienna. On other phases it is always copied.
                        If (spare.Color = Color.Sienna) AndAlso swboard.TreeNode IsNot Nothing Then
                            CType(swboard.TreeNode, element).next_way = spare.next_way
                        End If
                    Else
                        If swboard.TreeNode IsNot Nothing Then
                            CType(swboard.TreeNode, element).next_way = spare.next_way
                        End If
                    End If
                End If
            End If
        Next
        ' Part 2 for this board runs only when final-circuit calculation is enabled in the menu or
        ' forced.
        If (Me.ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked) OrElse ForceCalcElements Then
            updateLoadsAndCalcZePart2(db, False)
        End If
    End Sub
    ''' <summary>
    ''' For a switchboard board, adds the admittance (1/Z) of every other board joined to it through
    ''' a closed switch, in six fault cases, so that Y_parallel holds the equivalent parallel
    ''' admittance; example: own R=0.1 Ω, X=0 gives Y=10, and one partner with the same impedance
    ''' adds 10, so Y_parallel=20, which is 0.05 Ω in parallel.
    ''' </summary>
    Public Sub updateMultiSupplies(db As db)
        If db.isSwitchboard Then
            ' Every reactance is scaled by this multiplier before inversion, while resistances are
            ' left as they are.
            Dim freqMulti As Double = db.ActiveSupply.FreqXMultiplier
            Dim swboard As SwitchBoardOM = TryCast(db.Tag, SwitchBoardOM)
            If swboard IsNot Nothing Then
                Dim sum_i_par As New Complex32(0, 0)
                Dim sum_i_par_phph_max As New Complex32(0, 0)
                Dim sum_i_par_1ph As New Complex32(0, 0)
                Dim sum_i_par_min As New Complex32(0, 0)
                Dim sum_i_par_1ph_min As New Complex32(0, 0)
                Dim sum_i_par_earth As New Complex32(0, 0)
                For Each sw As SwitchBoardOM In swboard.switchboards
                    ' The board itself is skipped, and a partner counts only if the switch at its
                    ' own index in the list is closed.
                    If sw IsNot swboard AndAlso sw.GetIsClosedSwitch(swboard.switchboards.IndexOf(sw)) Then
                        Dim element As db = sw.TreeNode
                        sum_i_par += 1 / New Complex32(element.Re_circuit_max, element.Xe_circuit_max * freqMulti)

                        sum_i_par_phph_max += 1 / New Complex32(element.Re_circuit_phph_max, element.Xe_circuit_phph_max * freqMulti)

                        sum_i_par_1ph += 1 / New Complex32(element.Re_circuit_1ph_max, element.Xe_circuit_1ph_max * freqMulti)

                        sum_i_par_min += 1 / New Complex32(element.Re_circuit_min, element.Xe_circuit_min * freqMulti)

                        sum_i_par_1ph_min += 1 / New Complex32(element.Re_circuit_1ph, element.Xe_circuit_1ph * freqMulti)

                        sum_i_par_earth += 1 / New Complex32(element.Re_earth_min, element.Xe_earth * freqMulti)
                    End If
                Next
                ' Only the maximum-case sum decides whether any partner contributed; the other
                ' five sums are then added without their own zero checks.
                If Not sum_i_par.IsZero Then
                    ' A zero Y_parallel is first seeded with the board's own admittance; a
                    ' non-zero one keeps its value and the partner sums are added on top.
                    If db.Y_parallel.IsZero Then
                        db.Y_parallel = 1 / New Complex32(db.Re_circuit_max, db.Xe_circuit_max * freqMulti)
                        db.Y_parallel_phph_max = 1 / New Complex32(db.Re_circuit_phph_max, db.Xe_circuit_phph_max * freqMulti)
                        db.Y_parallel_1PH = 1 / New Complex32(db.Re_circuit_1ph_max, db.Xe_circuit_1ph_max * freqMulti)
                        db.Y_parallel_min = 1 / New Complex32(db.Re_circuit_min, db.Xe_circuit_min * freqMulti)
                        db.Y_parallel_1PH_min = 1 / New Complex32(db.Re_circuit_1ph, db.Xe_circuit_1ph * freqMulti)
                        db.Y_parallel_earth = 1 / New Complex32(db.Re_earth_min, db.Xe_earth * freqMulti)
                    End If
                    db.Y_parallel += sum_i_par
                    db.Y_parallel_phph_max += sum_i_par_phph_max
                    db.Y_parallel_1PH += sum_i_par_1ph
                    db.Y_parallel_min += sum_i_par_min
                    db.Y_parallel_1PH_min += sum_i_par_1ph_min
                    db.Y_parallel_earth += sum_i_par_earth
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the status text from the active supply, with counts of distribution boards (with and
    ''' without cable) and final circuits in English or Greek, and mirrors the supply name to the
    ''' EAC label; any exception falls back to "Ready".
    ''' </summary>
    Public Sub UpdateStatusStrip()
        Try
            If ActiveSupply IsNot Nothing Then
                ToolStripStatusLabel1.Text = ActiveSupplyTxt & ActiveSupply.Text
                If ActiveSupply.Nodes.Count > 0 Then
                    Dim TotalDbs As Integer = ActiveSupply.TotalDbs + ActiveSupply.TotalDbsNoCable
                    If lang = "_en" Then
                        ToolStripStatusLabel1.Text &= " | (Circuits Distribution: " & TotalDbs & " / Final: " & ActiveSupply.TotalFCs & ")"
                    Else
                        ToolStripStatusLabel1.Text &= " | (Κυκλώματα Διανομής: " & TotalDbs & " / Τελικά: " & ActiveSupply.TotalFCs & ")"
                    End If
                End If
                If EAC IsNot Nothing Then
                    EAC.LabelEAC_Source.Text = ActiveSupply.Text
                End If
            Else
                ToolStripStatusLabel1.Text = "Ready"
                If EAC IsNot Nothing Then
                    EAC.LabelEAC_Source.Text = "-"
                End If
            End If
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Ready"
            If EAC IsNot Nothing Then
                EAC.LabelEAC_Source.Text = "-"
            End If
        End Try
        ' After the text is set, the process handle count is checked on every call.
        Dim numHandles As Integer = _process_handle_count()
        ' Above 8000 handles, the warning is shown only when memory monitoring is off, and garbage
        ' collection is then forced.
        If numHandles > 8000 Then
            If Not Functions._MainForm.MonitorMemoryToolStripMenuItem.Checked Then MessageBox.Show("Warning: Memory Limit Nearly Reached! To prevent data loss, please save your current projects and restart the software." & vbNewLine & vbNewLine & "Memory Handles: " & numHandles & "/10000", "Memory limit", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, CType(&H40000, MessageBoxOptions))
            System.GC.Collect()
            System.GC.Collect()
            System.Diagnostics.Process.GetCurrentProcess.Refresh()
            System.Diagnostics.Process.GetCurrentProcess.Refresh()
        ElseIf numHandles > 5000 Then
            ' Between 5001 and 8000 handles, Int(10*Rnd()) gives 0 to 9, so collection runs on
            ' about one call in ten.
            If CInt(Int(10 * Rnd())) = 5 Then
                System.GC.Collect()
                System.GC.Collect()
                System.Diagnostics.Process.GetCurrentProcess.Refresh()
                System.Diagnostics.Process.GetCurrentProcess.Refresh()
            End If
        End If
        ' With monitoring on, the handle count is added even to the "Ready" text.
        If Functions._MainForm.MonitorMemoryToolStripMenuItem.Checked Then ToolStripStatusLabel1.Text &= " *(Memory Handles: " & numHandles & ")*"

    End Sub

    ''' <summary>
    ''' Inserts the active supply's circuit at the given index, re-invoking itself on the tree
    ''' view's UI thread when called from another thread.
    ''' </summary>
    Public Sub addtreenode(asindex As Integer)
        If TreeView1.InvokeRequired Then
            TreeView1.Invoke(New addtreenodedel(AddressOf addtreenode), New Object() {asindex})
        Else
            TreeView1.Nodes.InsertWithCircuit(asindex, ActiveSupply)
        End If
    End Sub
    Public Function GetActiveMainDB() As db
        If ActiveSupply IsNot Nothing Then
            Return ActiveSupply.MainDB
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the node mapped to the key by the first root supply that holds it, or Nothing; every
    ''' root node is cast to supply.
    ''' </summary>
    Public Function getRVT_KeyNode(key As String) As Tree.TreeNode
        For Each supply As supply In TreeView1.Nodes
            If supply.RVT_Keys.ContainsKey(key) Then
                Return supply.RVT_Keys(key)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Same search as getRVT_KeyNode, but over each supply's family instance id map.
    ''' </summary>
    Public Function getRVT_FamilyInstIdNode(fID As String) As Tree.TreeNode
        For Each supply As supply In TreeView1.Nodes
            If supply.RVT_FamelyInstIds.ContainsKey(fID) Then
                Return supply.RVT_FamelyInstIds(fID)
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' In matrix mode (a network is present) every supply's origin contribution is set to
    ''' MotorContibutionFault and nothing else is done; otherwise the origins start at zero and are
    ''' rebuilt from the contributors below.
    ''' </summary>
    Private Sub SpreadFaultContributionsToParallelSources(calculated As List(Of supply))
        Dim EmfNetworkActive As Boolean = TreeView1._net IsNot Nothing
        For Each supply As TreeNode In TreeView1.Nodes
            If supply.TreeNodeType = TreeNode.EnumTreeNodeType.Supply Then CType(supply, supply).FaultContributionAtOrigin = If(EmfNetworkActive, MotorContibutionFault, 0)
        Next
        If Not EmfNetworkActive Then
            ' Contributors persist across calls in _fault_contributors, so the ones from supplies
            ' not in calculated stay counted.
            Dim activeMotorsAtOrigin As New HashSet(Of element)(MotorsToContribute)
            _fault_contributors.UnionWith(activeMotorsAtOrigin)
            For Each element As element In _fault_contributors.ToList
                ' A contributor is stale when it is detached from the tree, no longer contributes,
                ' or is inactive now while its own supply is being recalculated.
                Dim stale As Boolean = element.TreeView Is Nothing OrElse Not element.ContributesToFault OrElse (Not activeMotorsAtOrigin.Contains(element) AndAlso calculated.Contains(element.ActiveSupply))
                If stale Then _fault_contributors.Remove(element)

                ' Both active and stale contributors have their old credits subtracted from the
                ' boards, so the re-crediting in pass 2 replaces the old values instead of
                ' doubling them.
                If activeMotorsAtOrigin.Contains(element) OrElse stale Then
                    If _parallel_fault_credits.ContainsKey(element) Then
                        For Each credit In _parallel_fault_credits(element)
                            credit.Key._FaultContributionFromParallelSources -= credit.Value
                        Next
                        _parallel_fault_credits.Remove(element)
                    End If
                End If
            Next

            ' Pass 2: walk each motor's contribution up through every parallel path
            For Each element As element In activeMotorsAtOrigin
                Dim deltaI As Double = element._FaultContributionFromMotors
                Dim motorBoard As db = TryCast(element.Parent, db)
                ' A motor with no positive current, or one not placed directly under a board, adds
                ' nothing.
                If deltaI <= 0 OrElse motorBoard Is Nothing Then Continue For

                ' The motor's own upstream path is marked visited but not credited, so only boards
                ' reached through parallel feeds receive deltaI.
                Dim visited As New HashSet(Of db)(_contribution_path(motorBoard))
                Dim queue As New Queue(Of db)(visited)
                Dim credits As New List(Of KeyValuePair(Of db, Double))
                While queue.Count > 0
                    ' Breadth-first search: each reached board's parallel feeds are expanded along
                    ' their own upstream paths.
                    For Each feed In _parallel_feeds(queue.Dequeue)
                        For Each boardInPath In _contribution_path(feed)
                            ' The visited check credits each board at most once per motor and
                            ' stops cycles of mutually paralleled boards.
                            If Not visited.Add(boardInPath) Then Continue For
                            boardInPath._FaultContributionFromParallelSources += deltaI
                            credits.Add(New KeyValuePair(Of db, Double)(boardInPath, deltaI))
                            queue.Enqueue(boardInPath)
                        Next
                    Next
                End While
                ' The credit list records exactly what was added, so the next call can subtract
                ' it.
                If credits.Count > 0 Then _parallel_fault_credits(element) = credits
            Next

            ' Pass 3: fold each contributor into the origin supply of every source
            ' feeding it, directly or through a chain of closed parallel switches.
            For Each element In _fault_contributors
                Dim sources As New HashSet(Of supply)
                If element.ActiveSupply IsNot Nothing Then sources.Add(element.ActiveSupply)
                Dim credits As List(Of KeyValuePair(Of db, Double)) = Nothing
                If _parallel_fault_credits.TryGetValue(element, credits) Then
                    For Each credit In credits
                        ' Only credited boards placed directly under a supply add that supply as a
                        ' source; the HashSet counts each supply once even when several of its
                        ' boards were credited.
                        Dim sourceSupply As supply = TryCast(credit.Key.Parent, supply)
                        If sourceSupply IsNot Nothing Then sources.Add(sourceSupply)
                    Next
                End If

                Dim originCurrent As Double = _origin_fault_contribution(element)
                For Each sourceSupply In sources
                    sourceSupply.FaultContributionAtOrigin += originCurrent
                Next
            Next
            ' Only the supplies being recalculated get their origin contribution, divided by 1000,
            ' added to both peak currents.
            For Each source In calculated
                source.IpLimited += source.FaultContributionAtOrigin / 1000
                source.IpNonLimited += source.FaultContributionAtOrigin / 1000
            Next
        End If
    End Sub
    ''' <summary>
    ''' Origin current is the continuous current (for a BESS, the larger of that and its rating)
    ''' times the starting multiplier; example: 20 A × 6 = 120 A, and with Cmax 1.1 it becomes 132
    ''' A.
    ''' </summary>
    Private Function _origin_fault_contribution(node As element) As Double
        Dim contribution As Double = If(node.IsBESS, Math.Max(node.IbNoContinuous, node.BESSRatingAmps), node.IbNoContinuous) * node.MotorStartingCurrentM
        ' Cmax takes priority when both options are checked.
        If Options.CheckBoxCmax.Checked Then
            contribution *= 1.1
        ElseIf Options.CheckBoxCmax105.Checked Then
            contribution *= 1.05
        End If
        Return contribution
    End Function

    ''' <summary>
    ''' Returns the start board and its board ancestors upward, stopping at a non-board parent or
    ''' before a transformer, rectifier or unknown-net board; example: motor board B under A under
    ''' supply S gives [B, A].
    ''' </summary>
    Private Shared Function _contribution_path(start As db) As List(Of db)
        Dim path As New List(Of db)
        Dim current As db = start
        While current IsNot Nothing
            path.Add(current)
            current = TryCast(current.Parent, db)
            If current IsNot Nothing AndAlso (current.IsTransformer OrElse current.IsRectifier OrElse current.UnknownNet) Then current = Nothing
        End While
        Return path
    End Function

    ''' <summary>
    ''' Lists the boards that feed this board in parallel; the list may contain duplicates, which
    ''' the caller's visited set absorbs.
    ''' </summary>
    Private Shared Function _parallel_feeds(board As db) As List(Of db)
        Dim feeds As New List(Of db)
        Dim swboard As SwitchBoardOM = TryCast(board.Tag, SwitchBoardOM)
        If swboard IsNot Nothing AndAlso board.ParallelSwitchesCount > 1 Then
            ' On a coupled switchboard, only the effective coupler node collects the closed
            ' boards; other boards go straight to the ParallelDBsToCalc step.
            If swboard.IsCoupled AndAlso Not (swboard.getEffectiveCouplerTreeNodeForLoadCalcs Is board) Then GoTo COUPLED
            For Each closedDb As db In swboard.getClosedDBs
                ' The board's own parent is left out, as are boards with no parent or no active
                ' supply.
                If closedDb IsNot board.Parent AndAlso closedDb.Parent IsNot Nothing AndAlso closedDb.ActiveSupply IsNot Nothing Then feeds.Add(closedDb)
            Next
        End If
COUPLED:
        If board.ParallelDBsToCalc IsNot Nothing Then
            For Each closedDb As db In board.ParallelDBsToCalc.Keys
                If closedDb IsNot board Then feeds.Add(closedDb)
            Next
        End If
        Return feeds
    End Function


    ''' <summary>
    ''' Calls to this method are removed by the compiler unless DEBUG is defined.
    ''' </summary>
    <Diagnostics.Conditional("DEBUG")>
    Private Sub _trace_board_fault_level(element As element)
        Try
            Dim db As db = TryCast(element, db)
            If db Is Nothing Then Return
            ' A complex value is written as real/imaginary with up to five decimals, or "0" when
            ' it is zero.
            Dim fmt As Func(Of Complex32, String) = Function(z) If(z.IsZero, "0", z.Real.ToString("0.#####") & "/" & z.Imaginary.ToString("0.#####"))
            ' Frame 2 of the stack trace is the method that called this method's caller.
            Dim line As String = DateTime.Now.ToString("HH:mm:ss.fff") & " Fault level of " & db.Text & " [" & If(db.Parent Is Nothing, "no parent", CType(db.Parent, TreeNode).Text) & ", supply " & If(db.ActiveSupply Is Nothing, "?", CType(db.ActiveSupply, TreeNode).Text) & "] " & If(TreeView1._net Is Nothing, "simplified", "matrix") & ": maxIsc=" & Math.Round(db.maxIsc, 1) & " z_parallel=" & fmt(db.z_parallel) & " Y_parallel=" & fmt(db.Y_parallel) & " Re/Xe_circuit_max=" & db.Re_circuit_max.ToString("0.#####") & "/" & db.Xe_circuit_max.ToString("0.#####") & " own contribution=" & Math.Round(db._FaultContributionFromMotors, 1) & " parallel contribution=" & Math.Round(db._FaultContributionFromParallelSources, 1) & " parallel switches=" & db.ParallelSwitchesCount & " parallel sources=" & db.ParallelSourcesCount & " < " & New Diagnostics.StackTrace().GetFrame(2)?.GetMethod()?.Name & Environment.NewLine
            ' One line is appended per call to a log in the temp folder; any failure, including a
            ' non-board element, is silently ignored.
            System.IO.File.AppendAllText(System.IO.Path.Combine(System.IO.Path.GetTempPath(), "coupling_copy_trace.log"), line)
        Catch
        End Try
    End Sub

End Class
