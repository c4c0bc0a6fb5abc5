''' <summary>
''' calculates the cost for a general calculation. Define the cost directly based on the NPV
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class GeneralConfValue
    Inherits BaseConfValue

    Public CostsX As New Dictionary(Of element, Double)
    Public CostsY As New Dictionary(Of element, Double)

    'we only support cost.
    'Maintenance is adding the cost to the Y like a power equipment
    Public Overrides Function Cost(obj As EEOScenario.Objective, month As Integer, scenario As EEOScenario) As Double
        Dim ret As Double = 0
        ' Capital objectives use only CostsY, weighted by the element's scenario-month kWh. Loss
        ' objectives add the CostsX values flat. The month argument is not used.
        If obj = EEOScenario.Objective.MinCapital Or obj = EEOScenario.Objective.MaxCapital Then
            For Each el As element In CostsY.Keys
                ret += CostsY.Item(el) * el.getKWhOfScenarioMonth(scenario)
            Next
        ElseIf obj = EEOScenario.Objective.MinLosses Or obj = EEOScenario.Objective.MaxLosses Then
            For Each el As element In CostsX.Keys
                ret += CostsX.Item(el)
            Next

        End If
        Return ret
    End Function

    ''' <summary>
    ''' Nothing is written to the model, so this value acts only through Cost.
    ''' </summary>
    Public Overrides Function ApplyToModel() As Double
        Return 0
    End Function
End Class
