''' <summary>
''' One point of a time-current curve: x is the current in A, y the time in s.
''' </summary>
<Serializable()>
Public Class CurvePoint
    Public x As Double
    Public y As Double

    Public Sub New()
    End Sub

    Public Sub New(x As Double, y As Double)
        Me.x = x
        Me.y = y
    End Sub

    Public Function Clone() As CurvePoint
        Return New CurvePoint(x, y)
    End Function

    Public Overrides Function ToString() As String
        Return x.ToString(Globalization.CultureInfo.InvariantCulture) & ";" & y.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function
End Class
