' Declares a single read/write Boolean property, TurnedByUser, for implementers to expose.
Imports PelmeRa.Layouts
Imports PelmeRa.Layouts.Algo
Imports PelmeRa.VDFTypes


Namespace Primitives

    Public Interface TurnedByUserOM

        Property TurnedByUser() As Boolean

    End Interface

End Namespace
