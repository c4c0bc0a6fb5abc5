''' <summary>
''' Plain data for a source: a bus id and its R and X values.
''' </summary>
Public Class Source
    Public Property BusId As Integer
    Public Property R As Double
    Public Property X As Double
End Class
