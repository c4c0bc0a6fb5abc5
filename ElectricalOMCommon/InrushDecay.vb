''' <summary>
''' Decay model selector for an inrush waveform.
''' </summary>
Public Enum InrushDecay
    ''' <summary>No inrush is configured for this element.</summary>
    None = 0

    ''' <summary>
    ''' Breakpoint model: the consumer supplies a sequence of
    ''' (time, factor) pairs; the curve is piecewise-linear between
    ''' breakpoints and stays flat at the last factor afterwards.
    ''' </summary>
    Points = 1

    ''' <summary>
    ''' Continuous model: factor(t) = peak * Exp(-t / decay_time).
    ''' Falls back to the flat peak factor when decay_time &lt;= 0.
    ''' </summary>
    Exponential = 2
End Enum
