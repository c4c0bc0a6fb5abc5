''' <summary>
''' Holds one candidate solution for an evolutionary search as a list of genes, one per
''' configuration, and records per-objective, per-month run costs summed from those genes. Cost
''' fills one month per call, and getRunCostYear then adds months 1 to 12 and caches the total.
''' Because Cost never clears that cache, every month must be costed before the yearly total is
''' first read. Mutate and Crossover create variants, Clone makes deep copies, and ApplyToModel
''' pushes the genes into the model. ChromosomeSorterNormalised orders chromosomes by CompareCost.
''' </summary>
<Serializable()> _
Public Class Chromosome

    ''' <summary>
    ''' Only the configuration and copy constructors set this, so chromosomes built from a gene list
    ''' leave it Nothing.
    ''' </summary>
    Private _conf As Generic.List(Of Configuration)
    Public _genes As New Generic.List(Of Gene)
    ''' <summary>
    ''' Yearly totals cached by getRunCostYear, keyed by objective.
    ''' </summary>
    Private _RunCostYear As New Generic.Dictionary(Of EEOScenario.Objective, Double)
    ''' <summary>
    ''' Maps objective to month to the summed cost of all genes; the Double month from Cost becomes
    ''' the Integer key.
    ''' </summary>
    Public RunCost As New Generic.Dictionary(Of EEOScenario.Objective, Generic.Dictionary(Of Integer, Double))
    Public CompareCost As Double
    ''' <summary>
    ''' Gene i is built from configuration i, so genes keep the configuration order, and every gene
    ''' receives the same zero option.
    ''' </summary>
    Public Sub New(conf As Generic.List(Of Configuration), scenario As EEOScenario, Optional zero As MaxZero = MaxZero.None)
        _conf = conf
        For Each c In conf
            _genes.Add(New Gene(c.Description, c.ConfValues, scenario, zero))
        Next


    End Sub
    ''' <summary>
    ''' Uses the given list as is, not a copy, and starts with no costs.
    ''' </summary>
    Public Sub New(genes As Generic.List(Of Gene))
        _genes = genes

    End Sub

    ''' <summary>
    ''' Deep copy: each month table and each gene is copied, while the configuration list is shared.
    ''' </summary>
    Public Sub New(c As Chromosome)
        _conf = c._conf
        For Each o In c._RunCostYear.Keys
            _RunCostYear.Add(o, c._RunCostYear.Item(o))
        Next
        For Each o In c.RunCost.Keys
            RunCost.Add(o, New Generic.Dictionary(Of Integer, Double)(c.RunCost.Item(o)))
        Next
        CompareCost = c.CompareCost
        For Each g In c._genes
            _genes.Add(g.Clone)
        Next

    End Sub

    ''' <summary>
    ''' Changes exactly one gene, picked at random from all of them.
    ''' </summary>
    Public Sub Mutate()
        _genes.Item(FunctionsEEO.Random.Next(0, _genes.Count)).Mutate()
    End Sub

    Public Shared Function Crossover(c1 As Chromosome, c2 As Chromosome) As Generic.List(Of Chromosome)
        ' The upper bound of Next is exclusive, so Crossing lies in 0 to Count-2, and each child
        ' takes at least one gene from each parent. For example, with 5 genes Crossing is 0 to 3.
        Dim Crossing As Integer = FunctionsEEO.Random.Next(0, c1._genes.Count - 1)
        Dim g1 As New Generic.List(Of Gene)
        Dim g2 As New Generic.List(Of Gene)
        For gix = 0 To Crossing
            g1.Add(c1._genes.Item(gix).Clone)
            g2.Add(c2._genes.Item(gix).Clone)
        Next

        ' The tail is swapped. With 4 genes and Crossing 1, g1 is c1[0], c1[1], c2[2], c2[3].
        For gix = Crossing + 1 To c1._genes.Count - 1
            g1.Add(c2._genes.Item(gix).Clone)
            g2.Add(c1._genes.Item(gix).Clone)
        Next

        Return {New Chromosome(g1), New Chromosome(g2)}.ToList

    End Function

    ''' <summary>
    ''' For each objective, this sums the gene costs for the month and overwrites any earlier value
    ''' for that month.
    ''' </summary>
    Public Sub Cost(o As Generic.List(Of EEOScenario.Objective), month As Double)
        For Each oo In o

            If Not RunCost.ContainsKey(oo) Then RunCost.Add(oo, New Generic.Dictionary(Of Integer, Double))
            Dim x As Double = 0
            For Each g In _genes
                x += g.Cost(oo, month)
            Next
            If Not RunCost(oo).ContainsKey(month) Then RunCost(oo).Add(month, 0)
            RunCost(oo).Item(month) = x
        Next

    End Sub

    ''' <summary>
    ''' The cache is returned first, so a yearly total stays stale after later Cost calls. Months 1
    ''' to 12 must all exist.
    ''' </summary>
    Public Function getRunCostYear(o As EEOScenario.Objective) As Double
        If _RunCostYear.ContainsKey(o) Then
            Return _RunCostYear.Item(o)
        End If
        Dim x As Double = 0
        For m = 1 To 12
            x += RunCost(o).Item(m)
        Next
        _RunCostYear(o) = x
        Return x
    End Function

    Public Sub ApplyToModel()
        For Each g In _genes
            g.ApplyToModel()
        Next
        ' Recalculation runs once, after every gene has been applied.
        _ActiveMain.updatecalcs
    End Sub
    Public Function Clone() As Chromosome
        Return New Chromosome(Me)
    End Function
End Class

Public Class ChromosomeSorterNormalised
    Implements IComparer(Of Chromosome)
    Public Function Compare(x As Chromosome, y As Chromosome) As Integer Implements IComparer(Of Chromosome).Compare
        Dim NotInverted As Boolean = True
        ' NotInverted is always True, so a higher CompareCost sorts first: x < y returns 1. If
        ' every test is false, as with NaN, the final line returns 0.
        If NotInverted = (x.CompareCost < y.CompareCost) Then Return 1
        If NotInverted = (x.CompareCost = y.CompareCost) Then Return 0
        If NotInverted = (x.CompareCost > y.CompareCost) Then Return -1
        Return 0
    End Function
End Class
