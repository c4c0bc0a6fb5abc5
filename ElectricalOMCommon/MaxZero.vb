''' <summary>
''' Picks Max or Zero; None is -1, so an unset value defaults to Max.
''' </summary>
Public Enum MaxZero
    None = -1
    Max = 0
    Zero = 1
End Enum
