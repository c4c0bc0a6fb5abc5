' Declares FeederSide with exactly two values, One as 0 and Two as 1, so an unset field of this
' type reads as One.
Namespace VDFTypes

    Public Enum FeederSide
        One = 0
        Two = 1
    End Enum

End Namespace
