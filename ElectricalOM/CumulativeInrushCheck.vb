Imports ElectricalOMCommon

Friend Module CumulativeInrushCheck

    ''' <summary>True when an inrush curve is clear of the protective devices given (or there is no device at all) and of the UPS
    ''' output limit.</summary>
    Friend Function CumulativeInrushClear(inrush As TimeAmparesCurve, feeder As TimeAmparesCurve, incomer As TimeAmparesCurve, Ib As Double, maxIsc As Double, Optional root As Tree.TreeNode = Nothing) As Boolean
        If inrush Is Nothing Then Return True
        ' each protective device clears its own inrush curve (incomer seen through the step's X scale)
        If Not feeder Is Nothing AndAlso Not Discrimination.InrushCurveClear(inrush, feeder, maxIsc) Then Return False
        ' The feeder sees the load's own curve, while the incomer sees it re-scaled onto its X
        ' scale.
        If Not incomer Is Nothing AndAlso Not Discrimination.InrushCurveClear(InrushAtIncomer(inrush, root), incomer, maxIsc) Then Return False
        ' a transformer-fed UPS caps its output at its rating: the inrush above that limit is not served
        If InrushOverOutputLimit(inrush, root) Then Return False
        Return True
    End Function

    ''' <summary>Re-scales a load's inrush curve onto the incomer's X scale; returns a new curve for drawing and outcome text, or
    ''' the same curve when no scaling applies.</summary>
    Friend Function InrushAtIncomer(inrush As TimeAmparesCurve, root As Tree.TreeNode) As TimeAmparesCurve
        Dim ratio As Double = db.InrushRootScale(root)
        ' A ratio of 1 needs no scaling. A ratio of zero or below would divide by zero or flip the
        ' sign, so the original curve is returned and callers get the same instance.
        If inrush Is Nothing OrElse ratio = 1 OrElse ratio <= 0 Then Return inrush
        Dim atIncomer As New TimeAmparesCurve With {.Key = inrush.Key, .HasSettings = False, .Earth = False,
                                                    .IsMotor = True, .IsRelay = False, .Description = inrush.Description,
                                                    .MaxCurve = New List(Of CurvePoint)}
        ' Only the current axis is scaled and time is kept. For example, with a ratio of 2, a
        ' point at 600 A and 0.1 s becomes 300 A and 0.1 s.
        For Each cp In inrush.MaxCurve : atIncomer.MaxCurve.Add(New CurvePoint(cp.x / ratio, cp.y)) : Next
        Return atIncomer
    End Function

    ''' <summary>Output current a transformer-fed UPS can deliver (its rating scaled by its parallel switches); 0 when no such limit
    ''' applies. An inrush above it is clipped - the UPS may transfer to bypass.</summary>
    Friend Function InrushOutputLimit(root As Tree.TreeNode) As Double
        Dim u As db = TryCast(root, db)
        If u Is Nothing OrElse Not u.InrushStopsAtUPS OrElse u.TransformerFault <= 0 Then Return 0
        ' Zero switches counts as one. For example, TransformerFault 0.5 with 2 parallel switches
        ' gives 0.5 × 1000 × 2 = 1000.
        Return u.TransformerFault * 1000 * Math.Max(1, u.ParallelSwitchesCount + u.___ReverseParalleledSwitches)
    End Function
    ''' <summary>True when the inrush curve goes above the UPS output limit.</summary>
    Friend Function InrushOverOutputLimit(inrush As TimeAmparesCurve, root As Tree.TreeNode) As Boolean
        Dim limit As Double = InrushOutputLimit(root)
        ' The peak current of the curve is compared with the limit. A missing or empty curve is
        ' never over the limit.
        Return limit > 0 AndAlso Not inrush Is Nothing AndAlso Not inrush.MaxCurve Is Nothing AndAlso inrush.MaxCurve.Count > 0 AndAlso inrush.MaxCurve.Max(Function(cp) cp.x) > limit
    End Function

    ''' <summary>The board's own protection checked against the cumulative inrush: its protective device, unless the inrush stops
    ''' at the UPS - then nothing.</summary>
    Friend Function InrushFeeder(board As db, feeder As TimeAmparesCurve) As TimeAmparesCurve
        ' When the inrush stops at the UPS, the board's own device is not checked at all.
        If Not board Is Nothing AndAlso board.InrushStopsAtUPS Then Return Nothing
        Return feeder
    End Function
    ''' <summary>True when there is at least one protective device (or the UPS output-current limit) to check the cumulative inrush
    ''' against.</summary>
    Friend Function InrushHasCheck(feeder As TimeAmparesCurve, incomer As TimeAmparesCurve, root As Tree.TreeNode) As Boolean
        Return Not feeder Is Nothing OrElse Not incomer Is Nothing OrElse InrushOutputLimit(root) > 0
    End Function

    ' the last failing-steps result per board or supply, so screens re-validating after a plain
    ' property set recompute only when something the inrush steps are built from actually changed
    Private ReadOnly _inrushChecksKept As New Runtime.CompilerServices.ConditionalWeakTable(Of Tree.TreeNode, InrushCheckKept)
    Private Class InrushCheckKept
        Public Parts As List(Of InrushContribution)
        Public NotStartedRunning As Double
        Public Ib As Double
        Public MaxIsc As Double
        Public Feeder As TimeAmparesCurve
        Public Incomer As TimeAmparesCurve
        Public FeederSwitches As Integer
        Public IncomerSwitches As Integer
        Public Limit As Double
        Public Failing As List(Of Integer)
    End Class
    ''' <summary>Deep equality for the checked parts across refetch (different instances, same content) - over every
    ''' property the steps and the check read.</summary>
    Private Function _sameParts(a As List(Of InrushContribution), b As List(Of InrushContribution)) As Boolean
        ' A different part count means the steps differ, so the kept result is stale.
        If a.Count <> b.Count Then Return False
        For i As Integer = 0 To a.Count - 1
            Dim x As InrushContribution = a(i), y As InrushContribution = b(i)
            ' Node is compared by reference and the other fields by value. Refetched parts are new
            ' instances, but they still match when they describe the same nodes with the same
            ' figures.
            If Not x.Node Is y.Node OrElse x.Kind <> y.Kind OrElse
               x.Inrush <> y.Inrush OrElse x.Running <> y.Running OrElse
               x.Duration <> y.Duration OrElse x.PeakFactor <> y.PeakFactor OrElse
               x.Stage <> y.Stage OrElse x.Skipped <> y.Skipped OrElse x.Decay <> y.Decay OrElse x.Tau <> y.Tau Then Return False
        Next
        Return True
    End Function
    ''' <summary>The steps whose cumulative inrush is NOT clear of the devices, by (level, step-within-level) number. When the
    ''' tree has not changed since the last call for the same check, returns the kept result.</summary>
    Private Function _failingSteps(root As Tree.TreeNode, kinds As db.EnumInrushKinds, Ib As Double, maxIsc As Double, feeder As TimeAmparesCurve, incomer As TimeAmparesCurve) As List(Of Integer)
        Dim skipped As New List(Of InrushContribution)
        Dim parts As List(Of InrushContribution) = CumulativeInrushParts(root, kinds, Nothing, skipped, True, Nothing)
        ' The running currents of loads skipped as not yet started are summed and passed to the
        ' steps separately from the parts that start.
        Dim notStartedRunning As Double = skipped.Where(Function(p) p.Skipped = InrushSkipReason.NotStarted).Sum(Function(p) p.Running)
        Dim fsw As Integer = If(feeder Is Nothing, 0, feeder.ParallelSwitches)
        Dim isw As Integer = If(incomer Is Nothing, 0, incomer.ParallelSwitches)
        Dim limit As Double = InrushOutputLimit(root)
        Dim kept As InrushCheckKept = Nothing
        ' A kept result is reused only if every input matches. The device curves are compared by
        ' reference, and their parallel-switch counts separately, because the same curve instance
        ' can have its switches changed. A copy is returned so the caller cannot alter the kept
        ' list.
        If _inrushChecksKept.TryGetValue(root, kept) AndAlso kept.Feeder Is feeder AndAlso kept.Incomer Is incomer AndAlso kept.FeederSwitches = fsw AndAlso kept.IncomerSwitches = isw AndAlso kept.Ib = Ib AndAlso kept.MaxIsc = maxIsc AndAlso kept.NotStartedRunning = notStartedRunning AndAlso kept.Limit = limit AndAlso _sameParts(kept.Parts, parts) Then Return New List(Of Integer)(kept.Failing)
        Dim failing As New List(Of Integer)
        For Each s In db.getInrushSteps(parts, notStartedRunning, Ib, False)
            If Not CumulativeInrushClear(s.Curve, feeder, incomer, Ib, maxIsc, root) Then failing.Add(s.Number)
        Next
        ' The kept entry holds its own copy of the failing list, so changes the caller makes to
        ' the returned list do not leak into later cache hits.
        _inrushChecksKept.Remove(root) : _inrushChecksKept.Add(root, New InrushCheckKept With {.Parts = parts, .NotStartedRunning = notStartedRunning, .Ib = Ib, .MaxIsc = maxIsc, .Feeder = feeder, .Incomer = incomer, .FeederSwitches = fsw, .IncomerSwitches = isw, .Limit = limit, .Failing = New List(Of Integer)(failing)})
        Return failing
    End Function

    ''' <summary>Cumulative-inrush check of a switchboard per its level. Returns the failing steps by (level, step-within-level)
    ''' number; empty when the board is not checked at all.</summary>
    Friend Function CumulativeInrushFailingSteps(board As db) As List(Of Integer)
        ' A board that is not checked returns the same empty list as a board with no failing step.
        If Not board.CumulativeInrush Then Return New List(Of Integer)
        ' the board's real protective device & incomer
        Dim feeder As TimeAmparesCurve = InrushFeeder(board, If(board.useCPD, DirectCast(board, element).TimeAmperesCurve, Nothing))
        Dim incomer As TimeAmparesCurve = If(board.useIncomerSC, board.IncomersTimeAmperesCurve, Nothing)
        ' With no device and no output limit there is nothing to fail against, so no steps are
        ' computed.
        If Not InrushHasCheck(feeder, incomer, board) Then Return New List(Of Integer)
        Return _failingSteps(board, board.CumulativeInrushKinds, DirectCast(board, element).Ib, DirectCast(board, element).maxIsc, feeder, incomer)
    End Function

    ''' <summary>The inrush device the cumulative check uses for a supply: the DNO device (backup curve) when the supply uses
    ''' its protection, else nothing.</summary>
    Friend Function DNOInrushDevice(s As supply) As TimeAmparesCurve
        If Not s.UseEACProtection Then Return Nothing
        Return s.BackUpTimeAmperesCurve
    End Function
    ''' <summary>The Ib the supply inrush steps work against - the main board's Ib.</summary>
    Friend Function SupplyInrushIb(s As supply) As Double
        ' With no main board the Ib is 0.
        Return If(s.MainDb Is Nothing, 0, DirectCast(s.MainDb, element).Ib)
    End Function
    ''' <summary>The short-circuit current applied in the supply's inrush steps - the main board's maxIsc.</summary>
    Friend Function SupplyInrushMaxIsc(s As supply) As Double
        Return If(s.MainDb Is Nothing, 0, DirectCast(s.MainDb, element).maxIsc)
    End Function

    ''' <summary>Cumulative-inrush check of a supply against the DNO device, by the supply's own steps. Returns
    ''' the failing steps by number; empty when the supply is not checked.</summary>
    Friend Function CumulativeInrushFailingSteps(s As supply) As List(Of Integer)
        If Not s.CumulativeInrush Then Return New List(Of Integer)
        Dim dnoDevice As TimeAmparesCurve = DNOInrushDevice(s)
        If dnoDevice Is Nothing Then Return New List(Of Integer)
        Return _failingSteps(s, s.CumulativeInrushKinds, SupplyInrushIb(s), SupplyInrushMaxIsc(s), dnoDevice, Nothing)
    End Function

    ''' <summary>The inrush parts summed for a check from this root, the skipped ones recorded on the given list. Pending nodes
    ''' take their own stage: one below stage 1 is skipped as not started running, one at stage 1 or later starts again.</summary>
    Friend Function CumulativeInrushParts(root As Tree.TreeNode, kinds As db.EnumInrushKinds, pending As Dictionary(Of element, Integer),
                                          Optional skipped As List(Of InrushContribution) = Nothing, Optional forCalc As Boolean = False,
                                          Optional decay As Boolean? = Nothing) As List(Of InrushContribution)
        Dim skipThis As New List(Of InrushContribution)
        Dim parts As List(Of InrushContribution) = If(forCalc,
            db.getInrushContributionsForCalc(root, kinds, skipThis), db.getInrushContributionsBelow(root, kinds, skipThis))
        ' the caller's decay, else the root's
        db.ApplyInrushDecay(parts.Concat(skipThis), If(decay.HasValue, decay.Value, db.InrushDecayOf(root)))
        If Not pending Is Nothing AndAlso pending.Count > 0 Then
            For Each p In parts.Concat(skipThis)
                Dim st As Integer
                If pending.TryGetValue(p.Node, st) Then
                    p.Stage = st
                    ' Only the not-started-running reason is switched by the stage. Any other skip
                    ' reason is left as it is.
                    If st < 1 AndAlso p.Skipped = InrushSkipReason.None Then
                        p.Skipped = InrushSkipReason.NotStarted
                    ElseIf st >= 1 AndAlso p.Skipped = InrushSkipReason.NotStarted Then
                        p.Skipped = InrushSkipReason.None
                    End If
                End If
            Next
            ' The parts are re-split after the overrides, so each part lands in exactly one list
            ' according to its final Skipped value.
            Dim allParts As List(Of InrushContribution) = parts.Concat(skipThis).ToList
            parts = allParts.Where(Function(p) p.Skipped = InrushSkipReason.None).ToList
            skipThis = allParts.Where(Function(p) p.Skipped <> InrushSkipReason.None).ToList
        End If
        If Not skipped Is Nothing Then skipped.AddRange(skipThis)
        Return parts
    End Function

    ''' <summary>Cumulative inrush steps of a check with the pending stages and the board's running Ib applied.</summary>
    Friend Function CumulativeInrushSteps(root As Tree.TreeNode, kinds As db.EnumInrushKinds, pending As Dictionary(Of element, Integer), boardIb As Double, Optional skipped As List(Of InrushContribution) = Nothing, Optional forCalc As Boolean = False, Optional decay As Boolean? = Nothing) As List(Of InrushStep)
        Dim kept As New List(Of InrushContribution)
        Dim parts = CumulativeInrushParts(root, kinds, pending, kept, forCalc, decay)
        If Not skipped Is Nothing Then skipped.AddRange(kept)
        Dim notStartedRunning As Double = kept.Where(Function(p) p.Skipped = InrushSkipReason.NotStarted).Sum(Function(p) p.Running)
        Return db.getInrushSteps(parts, notStartedRunning, boardIb, True)
    End Function

    ''' <summary>The per-step outcome used by the inrush drawing and its outcome texts: which protective devices may operate,
    ''' with the UPS output-current limit appended when it is exceeded.</summary>
    Friend Function InrushStepOutcome(s As InrushStep, feeder As TimeAmparesCurve, incomer As TimeAmparesCurve, Ib As Double, maxIsc As Double, ByRef trips As Boolean, Optional dno As Boolean = False, Optional root As Tree.TreeNode = Nothing) As String
        ' Any language other than "_en" gets the Greek text.
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        ' Root is left out here, so the UPS limit is not counted inside this call; TryCast of
        ' Nothing gives a limit of 0. The limit is reported only through overLimit, and each
        ' device is judged alone so each can be named.
        Dim overFeeder As Boolean = Not feeder Is Nothing AndAlso Not CumulativeInrushClear(s.Curve, feeder, Nothing, Ib, maxIsc)
        ' The curve is already re-scaled and root is left out, so no limit is applied twice.
        Dim overIncomer As Boolean = Not incomer Is Nothing AndAlso Not CumulativeInrushClear(InrushAtIncomer(s.Curve, root), Nothing, incomer, Ib, maxIsc)
        Dim overLimit As Boolean = InrushOverOutputLimit(s.Curve, root)
        trips = overFeeder OrElse overIncomer OrElse overLimit
        Dim limitText As String = If(en, "UPS output current limit exceeded (" & Math.Round(InrushOutputLimit(root)) & "A, the UPS may transfer to bypass)",
            "Υπέρβαση ορίου ρεύματος εξόδου του UPS (" & Math.Round(InrushOutputLimit(root)) & "A, το UPS ενδέχεται να μεταβεί σε bypass)")
        ' With no device, the outcome depends only on whether an output limit exists and whether
        ' the step exceeds it.
        If feeder Is Nothing AndAlso incomer Is Nothing Then Return If(overLimit, limitText, If(InrushOutputLimit(root) > 0, If(en, "Within the UPS output current limit", "Εντός του ορίου ρεύματος εξόδου του UPS"), If(en, "No protective device", "Χωρίς συσκευή προστασίας")))
        ' For a DNO check only the feeder result matters.
        If dno Then Return If(overFeeder, If(en, "DNO device may operate", "Η συσκευή του παροχέα ενδέχεται να λειτουργήσει"), If(en, "Does not operate", "Δεν λειτουργεί"))
        Dim pd As String
        If overFeeder AndAlso overIncomer Then
            pd = If(en, "Circuit protection and incomer may operate", "Η προστασία κυκλώματος και στην άφιξη ενδέχεται να λειτουργήσουν")
        ElseIf overFeeder Then
            pd = If(en, "Circuit protection may operate", "Η προστασία κυκλώματος ενδέχεται να λειτουργήσει")
        ElseIf overIncomer Then
            pd = If(en, "Incomer may operate", "Η προστασία στην άφιξη ενδέχεται να λειτουργήσει")
        ElseIf Not overLimit Then
            pd = If(en, "Does not operate", "Δεν λειτουργεί")
        Else
            Return limitText
        End If
        Return If(overLimit, pd & "; " & limitText, pd)
    End Function

    ''' <summary>The worst step of the cumulative inrush: highest Total among the failing ones; if none fail, highest Total of all - the
    ''' drawn curve, and the basis of the outcome text.</summary>
    Friend Function WorstInrushStep(steps As List(Of InrushStep), feeder As TimeAmparesCurve, incomer As TimeAmparesCurve, Ib As Double, maxIsc As Double, Optional root As Tree.TreeNode = Nothing) As InrushStep
        If steps Is Nothing OrElse steps.Count = 0 Then Return Nothing
        Dim failing As List(Of InrushStep) = steps.Where(Function(s) Not CumulativeInrushClear(s.Curve, feeder, incomer, Ib, maxIsc, root)).ToList
        ' If no step fails, the worst is taken from all steps, so a curve is still drawn.
        Dim pool As List(Of InrushStep) = If(failing.Count > 0, failing, steps)
        ' OrderByDescending is stable, so among equal Totals the earliest step wins.
        Return pool.OrderByDescending(Function(s) s.Total).First
    End Function

    ''' <summary>The failing step numbers as reading "step 2", "steps 2, 5 and 7".</summary>
    Friend Function InrushStepsText(steps As List(Of Integer)) As String
        Dim en As Boolean = Electrical2OMeditionFunctions.lang = "_en"
        ' The list must hold at least one number, because Last has nothing to return on an empty
        ' list. For example, 2, 5 and 7 gives "steps 2, 5 and 7".
        If steps.Count = 1 Then Return If(en, "step ", "βήμα ") & steps(0)
        Return If(en, "steps ", "βήματα ") & String.Join(", ", steps.Take(steps.Count - 1)) & If(en, " and ", " και ") & steps.Last
    End Function

End Module
