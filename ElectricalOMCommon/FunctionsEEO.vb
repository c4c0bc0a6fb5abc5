''' <summary>
''' Helpers of the energy-efficiency optimisation (genetic algorithm): the shared random source and
''' the cable prices that the cost functions read.
''' </summary>
Public Class FunctionsEEO
    Public Shared ReadOnly Random As New Random()

    ''' <summary>
    ''' Prices per metre, keyed by kind ("Cable", ...) and then by the cable code (element.CableActualCode).
    ''' </summary>
    Public Shared ReadOnly Prices As New Dictionary(Of String, Dictionary(Of String, Double))

    ''' <summary>
    ''' Price per metre of the element's cable; 0 when no price is set for it.
    ''' </summary>
    Public Shared Function getCableCost(kind As String, el As element) As Double
        Dim table As Dictionary(Of String, Double) = Nothing
        If el Is Nothing OrElse Not Prices.TryGetValue(kind, table) Then Return 0
        Dim price As Double
        If el.CableActualCode IsNot Nothing AndAlso table.TryGetValue(el.CableActualCode, price) Then Return price
        Return 0
    End Function
End Class
