' Recalculates every distribution board of the current supply and gathers the resulting warnings
' into that supply's warning tables. calcALL runs calcElement on the UI thread for each active
' board that has a tree view, then queues CalcElements for that board on a SmartThreadPool work
' group. It also clones loads into and calculates the hidden parallel boards listed in
' ParallelDBsToCalc, temporarily swapping CurrSupply. After the pool goes idle, the synchronous
' results are merged first and the pooled results second, and the recalculation flags are updated.
' CheckUpdateCalcs turns pending NeedsRecalc flags into forced calculations, while getWarning and
' getNodeFromKey search the root supply nodes of TreeView1.
Imports Amib.Threading
Imports ElectricalOMCommon
Imports ElectricalOMCommon.Undo
Imports Newtonsoft.Json
Imports CustomVDFObjects


Partial Public Class main
    Inherits Form
    Implements IUndoRedo
    Implements IUndoHistoryOwner

#Region "Private Variables"

#End Region

#Region "Properties"

#End Region

    ' variables to force recalc

    Private Sub calcALL(ByVal element As element)

        ' Every result of this method is written onto this supply, while CurrSupply itself may be
        ' swapped and restored further down.
        Dim supply As supply = CurrSupply
        Dim fault As Boolean = False
        ' The pool is kept outside the Try so the Catch can shut it down if any step fails.
        Dim stp As SmartThreadPool = Nothing
        ' Every exception in the calculation is swallowed here and only turned into the fault flag
        ' that forces another recalculation.
        Try
            ' With no boards nothing is calculated, but the flags at the end are still cleared.
            If supply.MultiThreadDbs.Count > 0 Then
                Dim _calcElementWarnings As New List(Of Hashtable)
                stp = New SmartThreadPool()
                ' There is one slot per board, and it stays Nothing for inactive boards or boards
                ' without a tree view, so later loops must skip Nothing entries.
                Dim w(supply.MultiThreadDbs.Count - 1) As IWaitableResult
                ' The concurrency argument of the work group equals the board count, so every
                ' queued board can run at the same time.
                Dim wg As IWorkItemsGroup = stp.CreateWorkItemsGroup(supply.MultiThreadDbs.Count)

                For i As Integer = 0 To supply.MultiThreadDbs.Count - 1
                    Dim d As db = supply.MultiThreadDbs(i)
                    d._loads_need_init = True
                    d.___ZePart2Completed = False
                    ' The flag is only ever OR-ed here, never reset, so one board with renewable
                    ' or battery export is enough. For example, RENEW values 0, 0, 0 with BESS
                    ' export 0, 5, 0 give a sum of 5 > 0, which sets it true.
                    ___RenewablesExist = ___RenewablesExist OrElse (d.RENEW_L1_W + d.RENEW_L2_W + d.RENEW_L3_W > 0 OrElse (d.BESSExportCurrents_L1 + d.BESSExportCurrents_L2 + d.BESSExportCurrents_L3 > 0))


                    ' Boards with no tree view are handled only as parallel copies of other
                    ' boards, below.
                    If Not d.TreeView Is Nothing Then
                        If d.IsActive Then
                            ' The synchronous calcElement result is one Hashtable of warning lists
                            ' for the board itself, and it is merged before any pooled result.
                            _calcElementWarnings.Add(calcElement(d))
                            Me._recalculate_arc_labels_shown(d)
                            ' The board is passed to the work item as its state object rather than
                            ' captured, and the lambda casts it back.
                            Dim _d As db = d

                            Dim _parallel_cb As WorkItemCallback =
                                Function(ByVal o As Object) As Object
                                    Return CalcElements(CType(o, db))
                                End Function

                            w(i) = wg.QueueWorkItem(_parallel_cb, _d)

                        Else
                            ' Inactive boards are not calculated; only the text of the board node
                            ' and its element_initial_warning child nodes is refreshed.
                            element.SetNodeText(d, True, getTreeShowOptions(False), False)
                            For Each n As ElectricalOMCommon.Tree.TreeNode In d.Nodes
                                If n.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.element_initial_warning Then
                                    element.SetNodeText(n, True, getTreeShowOptions(False), False)
                                End If
                            Next
                        End If
                        Dim _parallel_dbs As New List(Of db)
                        If Not d.ParallelDBsToCalc Is Nothing AndAlso d.ParallelDBsToCalc.Count > 0 Then

                            ' Keys are the parallel boards and values are the supplies they run
                            ' under.
                            For Each _d As db In d.ParallelDBsToCalc.Keys

                                ' The board itself is skipped, as is any board with a tree view of
                                ' its own.
                                If _d IsNot d AndAlso _d.TreeView Is Nothing Then
                                    ' we will want to calculate as well.
                                    If Not _parallel_dbs.Contains(_d) Then
                                        _parallel_dbs.Add(_d)
                                        ' The dictionary value is the supply this hidden copy
                                        ' belongs to.
                                        _d._ParentForSchedules = d.ParallelDBsToCalc(_d)
                                        ' Cloning and calculating the parallel copies happens only
                                        ' when element calculation is enabled in the menu or
                                        ' forced.
                                        If ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked OrElse ForceCalcElements Then
                                            ' need to clone over the last user input data from old "_d" to the new "_d"
                                            Dim real_supply As supply = d.ParallelDBsToCalc(_d)
                                            Dim orig_supply As supply = CurrSupply
                                            ' If the current supply lists real_supply as running
                                            ' in parallel but real_supply does not list it back,
                                            ' real_supply gets its own copy of the current
                                            ' supply's list. Copying avoids sharing one List
                                            ' between the two supplies.
                                            If CurrSupply._RunningParallelSources IsNot Nothing AndAlso CurrSupply._RunningParallelSources.Contains(real_supply) Then
                                                If real_supply._RunningParallelSources Is Nothing OrElse Not real_supply._RunningParallelSources.Contains(CurrSupply) Then
                                                    real_supply._RunningParallelSources = New List(Of supply)(CurrSupply._RunningParallelSources.ToArray)
                                                End If
                                            End If
                                            ' The same one-way mirroring is applied to the
                                            ' non-identical parallel list.
                                            If CurrSupply._RunningParallelSourcesNonIdentical IsNot Nothing AndAlso CurrSupply._RunningParallelSourcesNonIdentical.Contains(real_supply) Then
                                                If real_supply._RunningParallelSourcesNonIdentical Is Nothing OrElse Not real_supply._RunningParallelSourcesNonIdentical.Contains(CurrSupply) Then
                                                    real_supply._RunningParallelSourcesNonIdentical = New List(Of supply)(CurrSupply._RunningParallelSourcesNonIdentical.ToArray)
                                                End If
                                            End If
                                            ' This blocks until the pooled CalcElements for d has
                                            ' finished, so the clone does not run while that work
                                            ' item still uses d. For inactive boards w(i) is
                                            ' Nothing, so there is nothing to wait for.
                                            If w(i) IsNot Nothing Then w(i).GetWorkItemResult.GetResult()
                                            d.CloneLoadsForParallel(_d, d.ParallelDBsToCalc(_d), Options.CheckBoxEnableCurrentLimiting.Checked, Options.CheckBoxSWACPCEffect.Checked)
                                            d._loads_need_init = True
                                            ' calcElement reads CurrSupply, so the supply is
                                            ' swapped to the parallel one for this call only. The
                                            ' Finally block restores it even if the calculation
                                            ' throws.
                                            CurrSupply = d.ParallelDBsToCalc(_d)
                                            Try
                                                _d.error_message = ""
                                                _d.ActiveSupply = CurrSupply
                                                ' The warnings returned for the parallel copy are
                                                ' not collected into any table.
                                                calcElement(_d)
                                            Finally
                                                CurrSupply = orig_supply
                                            End Try
                                        End If
                                    End If
                                End If
                            Next
                        End If
                    End If

                Next
                ' Waits for every queued CalcElements item before reading the results.
                wg.WaitForIdle()
                ' A fresh dictionary each run, so warnings from a previous run are not kept here.
                supply.AllWarnings = New Dictionary(Of Tree.TreeNode, Hashtable)

                For Each s As Hashtable In _calcElementWarnings
                    Dim element1 As element = CType(s("element"), element)
                    ' The first result for an element wins, and later duplicates, including pooled
                    ' ones, are ignored.
                    If Not supply.AllWarnings.ContainsKey(element1) Then
                        Dim elementDescription As String = CType(s("elementDescription"), String)
                        supply.AllWarnings.Add(element1, s)
                        ElectricalOMCommon.ASNZS_References.RegRefList(CType(s("comment"), IList))
                        ElectricalOMCommon.ASNZS_References.RegRefList(CType(s("commendation"), IList))
                        element1.error_message = ElectricalOMCommon.ASNZS_References.RegRef(element1.error_message)
                        ' The comment, commendation, type and category lists are read by the same
                        ' index, so they must all be at least as long as the comment list.
                        For i As Integer = 0 To s("comment").Count - 1
                            Dim comment As String = s("comment")(i)
                            Dim commendation As String = s("commendation")(i)
                            Dim type As String = s("type")(i)
                            supply.count_total_warnings += 1
                            If type = criticalErrorTxt Then supply.count_warnings_critical += 1
                            Dim category As EnumWarningCategories = CType(s("category")(i), EnumWarningCategories)

                            Dim warningsToUse As Hashtable = Nothing
                            ' Category Other goes to InActiveWarnings, and any category not listed
                            ' leaves warningsToUse as Nothing. Such a warning is then only counted
                            ' and, if critical, added to CriticalWarnings.
                            Select Case category
                                Case EnumWarningCategories.Calculation
                                    warningsToUse = supply.CalculationWarnings
                                Case EnumWarningCategories.VoltageDrop
                                    warningsToUse = supply.VoltageDropWarnings
                                Case EnumWarningCategories.Discrimination
                                    warningsToUse = supply.DiscriminationWarnings
                                Case EnumWarningCategories.Load
                                    warningsToUse = supply.LoadWarnings
                                Case EnumWarningCategories.Other
                                    warningsToUse = supply.InActiveWarnings
                                Case EnumWarningCategories.TestResults
                                    warningsToUse = supply.TestResultsWarnings
                            End Select

                            If warningsToUse IsNot Nothing Then
                                warningsToUse("element").add(element1)
                                warningsToUse("elementDescription").add(elementDescription)
                                warningsToUse("comment").add(comment)
                                warningsToUse("commendation").add(commendation)
                                warningsToUse("type").add(type)
                            End If

                            ' A critical warning is stored in both its category table and
                            ' CriticalWarnings.
                            If type = criticalErrorTxt Then
                                supply.CriticalWarnings("element").add(element1)
                                supply.CriticalWarnings("elementDescription").add(elementDescription)
                                supply.CriticalWarnings("comment").add(comment)
                                supply.CriticalWarnings("commendation").add(commendation)
                                supply.CriticalWarnings("type").add(type)
                            End If
                        Next
                    End If
                Next
                For Each w1 As IWaitableResult In w
                    If Not w1 Is Nothing Then
                        ' Each pooled work item returns a list of per-element Hashtables, unlike
                        ' the single Hashtable that calcElement returns.
                        Dim ___calcElementWarnings As List(Of Hashtable) = CType(w1.GetWorkItemResult.GetResult, List(Of Hashtable))
                        For Each s As Hashtable In ___calcElementWarnings
                            Dim element1 As element = CType(s("element"), element)
                            If Not supply.AllWarnings.ContainsKey(element1) Then
                                Dim elementDescription As String = CType(s("elementDescription"), String)
                                ' Only pooled results are checked for the refresh flag, which
                                ' triggers GeneralDescription on the element's Tag before it is
                                ' stored.
                                Dim refresh As Boolean = s("refresh")
                                If refresh Then
                                    element1.Tag.GeneralDescription()
                                End If
                                supply.AllWarnings.Add(element1, s)
                                ElectricalOMCommon.ASNZS_References.RegRefList(CType(s("comment"), IList))
                                ElectricalOMCommon.ASNZS_References.RegRefList(CType(s("commendation"), IList))
                                element1.error_message = ElectricalOMCommon.ASNZS_References.RegRef(element1.error_message)
                                For i As Integer = 0 To s("comment").Count - 1
                                    Dim comment As String = s("comment")(i)
                                    Dim commendation As String = s("commendation")(i)
                                    Dim type As String = s("type")(i)
                                    supply.count_total_warnings += 1
                                    If type = criticalErrorTxt Then supply.count_warnings_critical += 1
                                    Dim category As EnumWarningCategories = CType(s("category")(i), EnumWarningCategories)

                                    Dim warningsToUse As Hashtable = Nothing
                                    Select Case category
                                        Case EnumWarningCategories.Calculation
                                            warningsToUse = supply.CalculationWarnings
                                        Case EnumWarningCategories.VoltageDrop
                                            warningsToUse = supply.VoltageDropWarnings
                                        Case EnumWarningCategories.Discrimination
                                            warningsToUse = supply.DiscriminationWarnings
                                        Case EnumWarningCategories.Load
                                            warningsToUse = supply.LoadWarnings
                                        Case EnumWarningCategories.Other
                                            warningsToUse = supply.InActiveWarnings
                                        Case EnumWarningCategories.TestResults
                                            warningsToUse = supply.TestResultsWarnings
                                    End Select

                                    If warningsToUse IsNot Nothing Then
                                        warningsToUse("element").add(element1)
                                        warningsToUse("elementDescription").add(elementDescription)
                                        warningsToUse("comment").add(comment)
                                        warningsToUse("commendation").add(commendation)
                                        warningsToUse("type").add(type)
                                    End If

                                    If type = criticalErrorTxt Then
                                        supply.CriticalWarnings("element").add(element1)
                                        supply.CriticalWarnings("elementDescription").add(elementDescription)
                                        supply.CriticalWarnings("comment").add(comment)
                                        supply.CriticalWarnings("commendation").add(commendation)
                                        supply.CriticalWarnings("type").add(type)
                                    End If
                                Next
                            End If

                        Next
                    End If
                Next
                _calcElementWarnings = Nothing
                ' On success the pool is shut down here; on failure the Catch shuts it down
                ' instead.
                stp.Shutdown()
                w = Nothing
                wg = Nothing
            End If
        Catch ex As Exception
            If stp IsNot Nothing Then stp.Shutdown()
            fault = True
        End Try

        ' Each flag is cleared only for the kinds of calculation that were enabled in the menu or
        ' forced.
        If ΥπολογισμόςΤελικώνΚυκλωμάτωνToolStripMenuItem.Checked OrElse ForceCalcElements Then
            NeedsRecalc = False
        End If
        If ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked OrElse ForceCalcDiscrimination Then
            NeedsRecalcDiscrimination = False
        End If
        ' Checked after the clearing, so a failure always leaves NeedsRecalc set and the next
        ' CheckUpdateCalcs retries the calculation.
        If fault Then
            NeedsRecalc = True
        End If

    End Sub

    ''' <summary>
    ''' Returns the warning Hashtable of the first root supply that holds the element, or Nothing if
    ''' none does. Every root node of TreeView1 is cast to supply.
    ''' </summary>
    Public Function getWarning(ByVal element As element) As Hashtable
        For Each s As supply In TreeView1.Nodes
            If s.AllWarnings.ContainsKey(element) Then Return s.AllWarnings(element)
        Next
        Return Nothing
    End Function

    Public Sub CheckUpdateCalcs()

        ' Pending recalculation flags are turned into forced runs, so the calculation runs even
        ' when the matching menu options are off.
        If NeedsRecalc Then
            ForceCalcElements = True
        End If
        If NeedsRecalcDiscrimination Then
            ForceCalcDiscrimination = True
        End If

        If ForceCalcDiscrimination OrElse ForceCalcElements Then
            ' Calculation runs only if at least one kind of calculation is forced.
            updatecalcs(False)
        End If

        ' The force flags are always reset, so they last for a single check only.
        ForceCalcDiscrimination = False
        ForceCalcElements = False

    End Sub

    ''' <summary>
    ''' Returns the node for the key from the first root supply whose NodeKeys holds it, or Nothing
    ''' if no supply has the key.
    ''' </summary>
    Public Function getNodeFromKey(ByVal key As String) As Tree.TreeNode
        For Each s As supply In TreeView1.Nodes
            If s.NodeKeys.ContainsKey(key) Then Return s.NodeKeys(key)
        Next
        Return Nothing
    End Function


End Class
