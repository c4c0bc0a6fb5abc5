Imports MiviTro.Geometry
''' <summary>
''' This calculates the costs of a cable, feeder (conduit included). 
''' 
''' It stores the original fields of the cable and then it re-writes 
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public Class PanelLocationConf
    Inherits BaseConfValue

    Public OriginalLengths As New Dictionary(Of element, Double)
    Public NewLengths As New Dictionary(Of element, Double)

    'when calc min_capital, only Conduit & cable is calculated
    'when losses are calculated only cable 
    '     it always rely on the begining and end as the begining is not changed and only the end is moved
    Public Overrides Function Cost(obj As EEOScenario.Objective, month As Integer, scenario As EEOScenario) As Double
        Dim ret As Double = 0
        If obj = EEOScenario.Objective.MinCapital Or obj = EEOScenario.Objective.MaxCapital Then

            For Each el As element In NewLengths.Keys
                ' Only the keys of NewLengths are read: cost uses the element's current length,
                ' not the stored dictionary values, divided by 12 for one month's share.
                ret += FunctionsEEO.getCableCost("Cable", el) * el.length / 12 'cost per year
            Next
        ElseIf obj = EEOScenario.Objective.MinLosses Or obj = EEOScenario.Objective.MaxLosses Then

            For Each el As element In NewLengths.Keys
                ' Loss is Ib²·2·R1·LengthFactor priced by the month's kWh, plus carbon on 30 days
                ' × 24 h / 1000. E.g. Ib 10, R1 0.1, factor 1 gives 20 W, so 14.4 kWh ×
                ' _CO2_TAX_Per.
                ret += ((el.Ib * el.Ib * 2 * el.R1 * el.LengthFactor * el.getKWhOfScenarioMonth(scenario) + scenario._CO2_TAX_Per * el.Ib * el.Ib * 2 * el.R1 * el.LengthFactor * 30 * 24 / 1000))
            Next
        End If
        Return ret
    End Function

    ''' <summary>
    ''' Lengths are not written back; this always returns 0.
    ''' </summary>
    Public Overrides Function ApplyToModel() As Double
        Dim ret As Double = 0

        Return ret
    End Function
End Class
