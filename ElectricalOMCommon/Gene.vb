''' <summary>
''' One gene of a Chromosome: the value chosen out of one configuration's possible values.
''' MaxZero.None picks at random; Max and Zero pick the value at that index.
''' </summary>
<Serializable()>
Public Class Gene
    Private ReadOnly _description As String
    Private ReadOnly _values As List(Of BaseConfValue)
    Private ReadOnly _scenario As EEOScenario
    Private _selected As Integer

    Public Sub New(description As String, values As List(Of BaseConfValue), scenario As EEOScenario, Optional zero As MaxZero = MaxZero.None)
        _description = description
        _values = values
        _scenario = scenario
        If zero = MaxZero.None Then
            _selected = FunctionsEEO.Random.Next(0, Math.Max(1, values.Count))
        Else
            _selected = Math.Min(CInt(zero), values.Count - 1)
        End If
    End Sub

    Private Sub New(g As Gene)
        _description = g._description
        _values = g._values
        _scenario = g._scenario
        _selected = g._selected
    End Sub

    Public ReadOnly Property Description As String
        Get
            Return _description
        End Get
    End Property

    Public ReadOnly Property Value As BaseConfValue
        Get
            If _selected < 0 OrElse _selected >= _values.Count Then Return Nothing
            Return _values(_selected)
        End Get
    End Property

    Public Function Clone() As Gene
        Return New Gene(Me)
    End Function

    ''' <summary>
    ''' Picks another of the values at random.
    ''' </summary>
    Public Sub Mutate()
        If _values.Count > 1 Then
            Dim n As Integer = FunctionsEEO.Random.Next(0, _values.Count - 1)
            _selected = If(n >= _selected, n + 1, n)
        End If
    End Sub

    Public Function Cost(o As EEOScenario.Objective, month As Integer) As Double
        If Value Is Nothing Then Return 0
        Return Value.Cost(o, month, _scenario)
    End Function

    Public Function ApplyToModel() As Double
        If Value Is Nothing Then Return 0
        Return Value.ApplyToModel()
    End Function
End Class
