''' <summary>
''' Models one load's starting surge as current over time, and groups such loads into a numbered
''' starting step with a base current and a combined curve. CurrentAt follows the shape chosen by
''' Decay until EndTime, then returns the running current.
''' </summary>
Public Class InrushContribution
    Public Node As element
    Public Kind As db.EnumInrushKinds
    Public Inrush As Double          ' peak surge current [A]
    Public Running As Double          ' simultaneous/running current [A]
    Public Duration As Double          ' tc Inrush time; 0 = unspecified [sec]
    Public PeakFactor As Double = 1.0    ' I0 < 0.1s factor
    Public Stage As Integer = 1         ' starter bypass stage
    Public Skipped As InrushSkipReason
    Public Decay As InrushDecay
    Public Tau As Double          ' exponential time constant [sec]

    Public Const PointsPeak As Double = 2.0833333333333335      ' ≈ 1 / 0.48
    Public Const ExponentialEndPart As Double = 0.02       ' ≈ tail fraction

    ''' <summary>
    ''' With a decay and a positive Tau, EndTime adds the time for the excess to fall to 2% of
    ''' itself. For example, Duration 2 s and Tau 0.5 s give 2 + 0.5·ln 50 ≈ 3.96 s.
    ''' </summary>
    Public ReadOnly Property EndTime As Double
        Get
            If Decay <> InrushDecay.None AndAlso Tau > 0 Then
                Return Duration + Tau * Math.Log(1 / ExponentialEndPart)
            End If

            Return Duration
        End Get
    End Property

    Public Function CurrentAt(ByVal t As Double, ByVal after As Boolean) As Double
        Dim ending As Double = EndTime
        ' When after is set, the instant exactly at EndTime already counts as running.
        If (t > ending) OrElse (after AndAlso t >= ending) Then
            Return Running
        End If

        Select Case Decay
            Case InrushDecay.Points
                If (t > Duration) AndAlso (Tau > 0) Then
                    Return Running + (Inrush - Running) *
                                     Math.Exp(-(t - Duration) / Tau)
                ElseIf Duration <= 0.01000001 Then
                    Return Inrush * PointsPeak
                Else
                    ' Log-scale interpolation: at t ≤ 0.01 s the exponent is 1, giving
                    ' Inrush·PointsPeak, and at t = Duration it is 0, giving Inrush.
                    Dim tc As Double = Math.Max(t, 0.01)
                    Return Inrush * Math.Pow(PointsPeak,
                            Math.Log10(Duration / tc) /
                            Math.Log10(Duration / 0.01))
                End If

            Case InrushDecay.Exponential
                If Tau > 0 Then
                    Return Running + (Inrush - Running) *
                                     Math.Exp(-(Math.Max(Math.Max(t, 0.01), Duration) - Duration) / Tau)
                End If
        End Select

        ' Reached by shapes other than Points, and by Exponential without a positive Tau. For
        ' example, PeakFactor 2 at t = 0.01 s gives Inrush·2.
        If PeakFactor > 1.0 AndAlso t < 0.1 Then
            Return Inrush * Math.Pow(PeakFactor, Math.Log10(0.1 / t))
        End If

        Return Inrush
    End Function
End Class

Public Class InrushStep
    Public Number As Integer
    Public Starting As List(Of InrushContribution) = New List(Of InrushContribution)
    Public [Base] As Double
    Public Curve As TimeAmparesCurve

    Public ReadOnly Property Total As Double
        Get
            Return Curve.MaxCurve.Item(0).x
        End Get
    End Property
End Class
