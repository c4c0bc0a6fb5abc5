Imports MiviTro.Geometry
''' <summary>
''' base class of a parameter in a configurtion
'''     it can compute the cost and can re-write itself (the value) to the model
''' </summary>
''' <remarks></remarks>
<Serializable()>
Public MustInherit Class BaseConfValue

    Public ref As Object
    Private _descrtiption As Object

    ''' <summary>
    ''' The backing field is typed Object, but only this setter writes it, so it always holds a
    ''' String or Nothing.
    ''' </summary>
    Public Property Description As String
        Get
            Return _descrtiption
        End Get
        Set(value As String)
            _descrtiption = value
        End Set
    End Property

    'returns the cost. Month is used only for the lossges calculation
    Public MustOverride Function Cost(obj As EEOScenario.Objective, month As Integer, scenario As EEOScenario) As Double

    'writes its values to model in case a model is rewrittten
    'return the lossess only for those calcs who aim to calculate lossesv
    Public MustOverride Function ApplyToModel() As Double
End Class
