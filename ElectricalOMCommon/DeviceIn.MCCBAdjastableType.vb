' Declares inside DeviceIn a two-value enum, Fixed or Adjastable.
Partial Public Class DeviceIn

    Public Enum MCCBAdjastableType
        Fixed
        Adjastable
    End Enum
End Class
