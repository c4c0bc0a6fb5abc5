Imports MiviTro.Geometry
''' <summary>
''' This calculates the costs of power/maintenance costs
''' 
''' it changes the internal fields of the element in the watt field
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class PowerConsuptionConf
    Inherits BaseConfValue

    Public Power As New Dictionary(Of element, Double) 'this stores the power (watt) of an equipment. This is not the FC. As well as only for the fixed schedule.
    Public CostCapital As New Dictionary(Of element, Double) 'cost/kWatt per year. Cost(this) = watt * cost_cap
    Public CostMaintenance As New Dictionary(Of element, Double) 'cost of the maintenace/year for each equipemtn

    Public Overrides Function Cost(obj As EEOScenario.Objective, month As Integer, scenario As EEOScenario) As Double
        Dim ret As Double = 0
        If obj = EEOScenario.Objective.MinCapital Or obj = EEOScenario.Objective.MaxCapital Then
            For Each el As element In Power.Keys
                ' The stored Power value plays no part in capital cost. An element missing from
                ' CostCapital makes the indexer throw KeyNotFoundException.
                ret += el.num * CostCapital(el) * CInt(el.EEO_off_peak) 'cost per year
            Next
        ElseIf obj = EEOScenario.Objective.MinLosses Or obj = EEOScenario.Objective.MaxLosses Then
            For Each el As element In Power.Keys
                ' This is the same loss formula as PanelLocationConf, plus a twelfth of yearly
                ' maintenance: num 2 at 600 a year adds 100 a month. A missing CostMaintenance key
                ' throws.
                ret += ((el.Ib * el.Ib * 2 * el.R1 * el.LengthFactor * el.getKWhOfScenarioMonth(scenario)) + scenario._CO2_TAX_Per * el.Ib * el.Ib * 2 * el.R1 * el.LengthFactor * 30 * 24 / 1000) + el.num * CostMaintenance(el) / 12
            Next
        End If
        Return ret
    End Function

    Public Overrides Function ApplyToModel() As Double
        Dim ret As Double
        For Each el As element In Power.Keys
            ' Overwrites watt for every key. ret is never assigned, so the result is always 0.
            el.watt = Power(el)
        Next
        Return ret
    End Function
End Class
