''' <summary>
''' Reason codes for skipping inrush on an element; None is the zero default.
''' </summary>
Public Enum InrushSkipReason
    None
    NotIncluded
    NoDetails
    Limiter
    RectifierInverter
    NoInrushSet
    UPS
    NotStarted
End Enum
