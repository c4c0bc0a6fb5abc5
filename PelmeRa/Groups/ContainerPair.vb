' Two container contracts: a pair giving a half length and its two halves as untyped Objects, and
' a ways container with an occupied flag per way.
Namespace Groups
Public Interface _ContainerPair
    Function HalfLength() As UInt32
    Function First() As Object
    Function Second() As Object
End Interface
Public Interface _WaysContainer
    Sub _reset_occupied()
    Default Property Occupied(ByVal u As UInteger) As Boolean
End Interface
End Namespace
