Imports System.IO
Imports MiviTro.Geometry

''' <summary>
''' class managing the calculations of the scenario.
'''     It copies the original objects in the model and then is sets new paremeters to
'''     The class runs the discrete optimiation process 
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class EEOScenario
    ''' <summary>
    ''' The array order is fixed: chromosome, epoch (-1 for initial results), _total_epocs, yearly
    ''' capital, yearly losses, the "View..." label. Handlers index into it.
    ''' </summary>
    Public Delegate Sub AddResultEventHandler(ByVal o() As Object)
    <NonSerialized()> Public Event AddResult As AddResultEventHandler
    Public _kWh As Double
    Public _kWh_off_peak As Double
    Public _CO2_TAX_Per As Double 'this is the price per kWH-losses of carbon 
    Public _lossesWeight As Double 'weight of losses (max sum of losses is 1, and max sum of costs is 1)
    Public _description As String
    Public _configurations As List(Of Configuration)
    Dim _outcome As Chromosome

    Dim _epocs As New Dictionary(Of Integer, List(Of Chromosome))
    Public _max_expocs As Integer 'max epocs inside the run to check if nothing happens it terminates (when steadt state occurs)
    <NonSerialized()> Public _total_epocs As Integer 'max epocs total (equals to the cost_min_variation). If it equals zero it ends the run
    <NonSerialized()> Dim _running_epoc As Integer 'running epocs = 0
    Public _max_pop As Integer 'number of population
    Public _objective_type As String
    Dim _objectives As List(Of Objective)


    'intermediate calculations
    <NonSerialized()> Dim _total_epocs_count As Integer = 0 'allwayz is the same as the running_epoc
    <NonSerialized()> Dim _TERMINATE As Boolean = False

    'the active chromosomes in the population. Crossover creates more chromosomes, but they are not all of them the best set.
    Public ReadOnly Property _max_pop_active As Integer
        Get
            ' This throws KeyNotFoundException until InitializePopulation has stored a list for
            ' the current epoch.
            Return _epocs(_running_epoc).Count
        End Get
    End Property

    Public Enum Objective
        MinCapital
        MinLosses
        MaxCapital
        MaxLosses
    End Enum

    Public Function setZeroMaxResult(z As MaxZero) As Chromosome
        'adds the max chromosome bare in the population
        Dim max_c As Chromosome = New Chromosome(_configurations, Me, z)
        Me.CalcCost(max_c)
        RaiseEvent AddResult(New Object() {max_c, -1, _total_epocs, max_c.getRunCostYear(Objective.MinCapital), max_c.getRunCostYear(Objective.MinLosses), "View..."})
        Return max_c
    End Function

    ''' <summary>
    ''' _CO2_TAX_Per stays 0 unless assigned elsewhere. _objectives stays unset until Run.
    ''' </summary>
    Sub New(d As String, confs As List(Of Configuration), max_epocs As Integer, max_pop As Integer, objective_type As String, lw As Double, kWh As Double, kWh_off_peak As Double)
        _description = d
        _configurations = confs
        _max_expocs = max_epocs
        _max_pop = max_pop
        _objective_type = objective_type
        _lossesWeight = lw
        _kWh = kWh
        _kWh_off_peak = kWh_off_peak

    End Sub

    ''' <summary>
    ''' inits population:
    ''' create nnew items random.
    ''' Zero and MaxChromosomes is included
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializePopulation()
        _epocs.Clear()
        _running_epoc = 0
        _total_epocs = 0 'max epocs total (equals to the cost_min_variation). If it equals zero it ends the run

        Dim first_pop As New List(Of Chromosome)
        first_pop.Add(setZeroMaxResult(MaxZero.Zero))
        first_pop.Add(setZeroMaxResult(MaxZero.Max)) 'this is to reduce the complexity and to give a good start (not random)
        ' This creates _max_pop × 10 random chromosomes besides the zero and max ones: _max_pop 20
        ' gives 202 to start.
        For i As Integer = 0 To (_max_pop * 10 - 1)
            Dim c As Chromosome = New Chromosome(_configurations, Me, MaxZero.None)
            CalcCost(c)
            first_pop.Add(c)
        Next
        _epocs.Add(0, first_pop)
        Me.popResult(True)
        Me.Log()
    End Sub

    ''' <summary>
    ''' main loop of the alg.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Run(objectives As List(Of Objective))
        _ActiveMain.ToolStripComboBoxWarningsType.SelectedIndex = _ActiveMain.ToolStripComboBoxWarningsType.Items.Count - 1
        _ActiveMain.ToolStripButtonShowWarnings.Checked = False
        EEO_Runing = True
        CleanLog()
        ' This must be set before InitializePopulation, because CalcCost, NormiliseCosts and Log
        ' all read it.
        _objectives = objectives
        Me.InitializePopulation()


        'we use epocs for a run (we have not iterations).
        'epocs stop if the cost is stable: the last item of the epocs and the last item of the tmp epocs will be the same cost
        _total_epocs = 1 ' epocs for the whole run of this process (not 1000 runs here are epocs). This is the number of epocs to do the optimisation (cost stable variation for _max_expocs time)
        ' This runs at most _max_expocs + 1 epochs. It ends early once NextEpoc zeroes
        ' _total_epocs or sets _TERMINATE.
        For runningepocs = 0 To _max_expocs
            Me.NextEpoc()

            'stopping criteria
            'there are the same values, 
            If _total_epocs = 0 OrElse _TERMINATE = True Then
                Exit For
            End If
        Next

        EEO_Runing = False
    End Sub

    ''' <summary>
    ''' one single epoc: 1 crossover & mutation 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub NextEpoc()
        ' Taken before crossover, so its CompareCost can be compared with the last chromosome
        ' after pruning and mutation.
        Dim old As Chromosome = _epocs(_running_epoc).Last

        Me.Crossover()
        ' Normalising needs the whole enlarged population to find each objective's maximum, so it
        ' must come after Crossover and before pruning.
        NormiliseCosts()
        Do
            Me.RemoveWeakPareto()
        Loop While _epocs(_running_epoc).Count > _max_pop


        Me.Mutation()
        Me.Log()

        If _TERMINATE Then
            Exit Sub
        End If

        Dim newc As Chromosome = _epocs(_running_epoc).Last
        'checking if we should continue 
        If old.CompareCost = newc.CompareCost Then
            'check if all of the chromosoems have teh same value
            Dim run_counter As Integer = 0
            ' This counts adjacent pairs with equal cost; all are equal when the count is Count −
            ' 1. A single chromosome gives 0 = 0 and also ends the run.
            For i = 0 To _epocs(_running_epoc).Count - 2
                If _epocs(_running_epoc)(i).CompareCost = _epocs(_running_epoc)(i + 1).CompareCost Then
                    run_counter += 1
                End If
            Next
            'all of them ahve the same value (or almost the same value)

            If run_counter = _epocs(_running_epoc).Count - 1 Then
                _total_epocs = 0 'end criteria is met
            End If

            If _total_epocs_count = _max_expocs Then
                _total_epocs = 0 'end criteria is met
            End If

        Else
            _total_epocs_count = 0
            _total_epocs += 1
        End If

        ' Results are raised before _running_epoc advances, so they carry this epoch's index.
        Me.popResult()
        _total_epocs_count += 1

        _running_epoc += 1

        'clone last
        Me.ClonePopulationFromPast()
    End Sub

    Public Sub popResult(Optional initial As Boolean = False)

        For Each c As Chromosome In _epocs(_running_epoc)
            If initial = True Then
                RaiseEvent AddResult(New Object() {c, -1, _total_epocs, c.getRunCostYear(Objective.MinCapital), c.getRunCostYear(Objective.MinLosses), "View..."})
            Else
                RaiseEvent AddResult(New Object() {c, _running_epoc, _total_epocs, c.getRunCostYear(Objective.MinCapital), c.getRunCostYear(Objective.MinLosses), "View..."})
            End If

        Next
    End Sub
    Public Sub ClonePopulationFromPast()
        Dim ttt As New List(Of Chromosome)
        For i As Integer = 0 To _epocs(_running_epoc - 1).Count - 1
            ttt.Add(_epocs(_running_epoc - 1)(i).Clone())
        Next
        _epocs.Add(_running_epoc, ttt)
    End Sub

    ''' <summary>
    ''' The most important function. 
    '''     Cross two randomly selected chromosomes
    '''     Calculate the cost for all new items
    '''     Merge together the previous and the new (to the new running_epoc) 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Crossover()
        ' Children are added to the same list, so _max_pop_active grows and later parents can be
        ' this call's children. This repeats until the count reaches _max_pop + 2.
        Do While _epocs(_running_epoc).Count < _max_pop + 2 'we add an extra check, to re-run the crossover if they are wrong (out of bounds)
            'do until the new population is full. 2 is to maintain the second of the zero and max is generated
            'if it computed with NO success, run another random search.
            'loop until something is created
            Dim tochotomy As New List(Of Chromosome)
            Dim tries As Integer = 0 'number of try
            ' Up to 100 draws look for two distinct parents with different CompareCost. If none is
            ' found, a random pair is crossed and may be one chromosome twice.
            Do While tries < 100
                tries += 1
                Dim c1 As Chromosome = _epocs(_running_epoc)(FunctionsEEO.Random.Next(0, _max_pop_active))
                Dim c2 As Chromosome = _epocs(_running_epoc)(FunctionsEEO.Random.Next(0, _max_pop_active))
                If c1 IsNot c2 AndAlso c1.CompareCost <> c2.CompareCost Then '2 different
                    tochotomy.Add(c1)
                    tochotomy.Add(c2)
                    Exit Do
                End If
            Loop
            If tochotomy.Count > 0 Then
                For Each c As Chromosome In Chromosome.Crossover(tochotomy(0), tochotomy(1))
                    Me.CalcCost(c)
                    _epocs(_running_epoc).Add(c)
                Next
            Else
                'no other way out: it found no matches,,,
                For Each c As Chromosome In Chromosome.Crossover(_epocs(_running_epoc)(FunctionsEEO.Random.Next(0, _max_pop_active)), _epocs(_running_epoc)(FunctionsEEO.Random.Next(0, _max_pop_active)))
                    Me.CalcCost(c)
                    _epocs(_running_epoc).Add(c)
                Next
            End If
        Loop
    End Sub
    ''' <summary>
    ''' Crosses every ordered pair, so n chromosomes give n × (n − 1) crossings. Children are added
    ''' without CalcCost.
    ''' </summary>
    Public Sub CrossoverAll()
        Dim l As New List(Of Chromosome)
        For Each c1 As Chromosome In _epocs(_running_epoc)
            For Each c2 As Chromosome In _epocs(_running_epoc)
                If c1 IsNot c2 Then
                    For Each c As Chromosome In Chromosome.Crossover(c1, c2)
                        l.Add(c)
                    Next
                End If
            Next
        Next
        _epocs(_running_epoc).AddRange(l)
    End Sub
    ''' <summary>
    ''' This is a detailed version of mutation: we pick one chromosome (the 0-th) and we mutation 1 variable.
    ''' The first variable that can be changed, it is changed: It goes sequentially from the first confguration item
    ''' to the last, until a confs value can change. Then it is randomly changed.
    ''' This mutates only the best chromosome.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Mutation()
        ' An empty population sets _TERMINATE, which NextEpoc checks right after Log.
        If _epocs(_running_epoc).Count > 0 Then
            _epocs(_running_epoc)(0).Mutate()
            Me.CalcCost(_epocs(_running_epoc)(0))
        Else
            _TERMINATE = True
        End If
    End Sub

    ''' <summary>
    ''' Calc of the cost for a chromosome. It applies the scenario settings to the model (ApplyToModel) and then it calc the total costs
    ''' </summary>
    ''' <param name="c"></param>
    ''' <remarks></remarks>
    Public Sub CalcCost(ByVal c As Chromosome)
        Dim costs As New Dictionary(Of Objective, Double)
        Dim to_remove As New List(Of Chromosome)

        ' Each month the schedules must be applied before the chromosome rewrites the model, since
        ' both feed the cost. The first month with critical warnings ends the loop.
        For m As Integer = 1 To 12
            'apply the schedules
            Me.ApplySchedules(m)
            'rewrite the settings for a specific run
            c.ApplyToModel()

            If _ActiveMain.count_warnings_critical = 0 Then

                'calc the cost
                c.Cost(_objectives, m)
                ' Reset to zero because NormiliseCosts adds to CompareCost with +=.
                c.CompareCost = 0
            Else
                to_remove.Add(c)
                Exit For
            End If
        Next


        ' List.Remove ignores a chromosome that is not in the current epoch.
        For Each c1 As Chromosome In to_remove
            _epocs(_running_epoc).Remove(c1)
        Next

    End Sub

    Public Sub NormiliseCosts()
        Dim max As New Dictionary(Of Objective, Double) 'max Cost
        For Each o As Objective In _objectives
            max.Add(o, 0)
        Next
        For Each c As Chromosome In _epocs(_running_epoc)
            For Each o As Objective In _objectives
                ' 0 marks an unset maximum. If every chromosome has 0 for an objective, max stays
                ' 0 and 0/0 makes CompareCost NaN.
                If max(o) = 0 Then
                    max(o) = c.getRunCostYear(o)
                ElseIf max(o) < c.getRunCostYear(o) Then
                    max(o) = c.getRunCostYear(o)
                End If
            Next
        Next

        For Each c As Chromosome In _epocs(_running_epoc)
            c.CompareCost = 0
            For Each o As Objective In _objectives
                Dim friction As Double = 1
                If o = Objective.MaxLosses Or o = Objective.MinLosses Then
                    friction = _lossesWeight
                End If
                ' Example: capital 50 of max 100 and losses 30 of max 60 with weight 0.5 give 0.5
                ' + 0.25 = 0.75.
                c.CompareCost += friction * (c.getRunCostYear(o) / max(o))
            Next
        Next

    End Sub

    ''' <summary>
    ''' Apply a schedule to the model for a specific objects for month m
    ''' </summary>
    ''' <param name="m"></param>
    ''' <remarks></remarks>
    Public Sub ApplySchedules(ByVal m As Integer)

        For Each mdb As db In _ActiveMain.MultiThreadDbs
            ' Demand factors and spare load are reset so only the schedule's percentages shape the
            ' load.
            mdb.useDForPreDefineLoad = 0
            mdb.DF_L1 = 1
            mdb.DF_L2 = 1
            mdb.DF_L3 = 1
            mdb.SpareLoadPercentage = 0
            For Each e As element In mdb.Nodes
                If e.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.FC AndAlso e.EEO_Schedule_Guid IsNot Nothing Then
                    Dim s As Schedule = Schedule.getByGuid(e.EEO_Schedule_Guid)
                    If s IsNot Nothing Then
                        ' Attribute "T" & m holds a percentage: T3 = 80 gives 0.8 for March. A
                        ' missing attribute throws NullReferenceException.
                        Dim tmp As Double = s.XElement.Attribute("T" & m).Value / 100
                        e._dfSaved = tmp 'this overides also the load
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' main removing process
    ''' 1) remove week pareto
    ''' 2) remove weak normilised
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveWeakPareto()


        'check if one is better on all dimentions, then it removes it
        Dim remove As New List(Of Chromosome)

        ' greater counts objectives where c1 is worse than c2. Worse on all removes c1. equal
        ' counts where c1 is no worse, ties included, so no worse on all removes c2.
        For Each c1 As Chromosome In _epocs(_running_epoc)
            For Each c2 As Chromosome In _epocs(_running_epoc)
                If c1 IsNot c2 AndAlso Not remove.Contains(c1) AndAlso Not remove.Contains(c2) Then
                    Dim greater = 0
                    Dim equal = 0
                    For Each o As Objective In _objectives
                        'first we  focus on the max. The min of the other is bad.

                        If o = Objective.MaxCapital Or o = Objective.MaxLosses Then
                            If c1.getRunCostYear(o) < c2.getRunCostYear(o) Then
                                greater += 1 '1 is better
                            Else
                                equal += 1
                            End If
                        Else
                            If c1.getRunCostYear(o) > c2.getRunCostYear(o) Then
                                greater += 1 'greater is bad
                            Else
                                equal += 1
                            End If
                        End If
                    Next

                    If greater = _objectives.Count Then
                        remove.Add(c1)
                    End If
                    If equal = _objectives.Count Then
                        remove.Add(c2)
                    End If
                End If
            Next
        Next

        ' With nothing dominated, pruning falls back to the normalised removal.
        If remove.Count = 0 Then
            RemoveWeakNormilised()
            Exit Sub
        End If


        ' Up to two are removed outright, even below _max_pop. With more, they are sorted and
        ' removed only until the count reaches _max_pop.
        If remove.Count <= 2 Then
            For Each c As Chromosome In remove
                _epocs(_running_epoc).Remove(c)
            Next
        Else 'if we fall into remove all then take alternative

            remove.Sort(New ChromosomeSorterNormalised)
            For i = 0 To remove.Count - 1
                _epocs(_running_epoc).Remove(remove(i))
                If _epocs(_running_epoc).Count <= _max_pop Then
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' alternative of remove weak.
    ''' this removes weak chromosome from the population in a normilised way  (NOTNORMILISED)
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveWeakNormilised()

        _epocs(_running_epoc).Sort(New ChromosomeSorterNormalised())
        ' Removing two only when more than three remain keeps the caller's loop from emptying the
        ' list.
        If _epocs(_running_epoc).Count > 3 Then
            'If we keep this we will run into endless loop!
            _epocs(_running_epoc).RemoveRange(0, 2) 'remove 2 weak chromosomes
        Else
            'terminate evolution (we can not remove more)
            _TERMINATE = True
        End If

        'It removes equal members! This will no allow the process to revisit the same solution 
        'if it is removed
        Dim remove As New List(Of Chromosome)
        ' Chromosomes equal on every objective are duplicates; the first one met is kept.
        For Each c1 As Chromosome In _epocs(_running_epoc)
            If Not remove.Contains(c1) Then
                For Each c2 As Chromosome In _epocs(_running_epoc)
                    If c1 IsNot c2 AndAlso Not remove.Contains(c2) Then
                        Dim equal = 0
                        For Each o As Objective In _objectives
                            If c1.getRunCostYear(o) = c2.getRunCostYear(o) Then
                                equal += 1
                            End If
                        Next

                        If equal = _objectives.Count Then
                            remove.Add(c2)
                        End If
                    End If
                Next
            End If
        Next
        For Each c As Chromosome In remove
            _epocs(_running_epoc).Remove(c)
        Next

        ' Below three chromosomes, crossover and pruning cannot continue, so the run stops.
        If _epocs(_running_epoc).Count < 3 Then
            _TERMINATE = True
        End If
    End Sub


    Public Sub CleanLog()
        ' Run clears this file each time. File.WriteAllText throws DirectoryNotFoundException if
        ' the folder does not exist.
        System.IO.File.WriteAllText("c:\tmp\eeo.txt", "")
    End Sub
    Public Sub Log()
        ' Each block holds the epoch and era, then one line per chromosome with its yearly costs
        ' tab-separated in _objectives order.
        System.IO.File.AppendAllText("c:\tmp\eeo.txt", _running_epoc & "  Era: " & _total_epocs & vbNewLine)
        System.IO.File.AppendAllText("c:\tmp\eeo.txt", "=============" & vbNewLine)
        For Each c As Chromosome In _epocs(_running_epoc)
            For Each fo As Objective In _objectives
                System.IO.File.AppendAllText("c:\tmp\eeo.txt", c.getRunCostYear(fo) & vbTab)
            Next
            System.IO.File.AppendAllText("c:\tmp\eeo.txt", vbNewLine)
        Next
        System.IO.File.AppendAllText("c:\tmp\eeo.txt", "=============" & vbNewLine)
    End Sub
End Class
