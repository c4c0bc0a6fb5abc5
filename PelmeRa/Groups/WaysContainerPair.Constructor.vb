' Adds a parameterless constructor that runs the base setup, then sets both hook fields to lambdas
' that do nothing.
Namespace Groups
    
    Partial Public Class WaysContainerPair(Of T As {Class, PelmeRa.Primitives.CircuitOM})
        Inherits WaysContainer(Of T)
        Implements _ContainerPair
        Public Sub New()
            MyBase.New()
            _before_resized = Function() Nothing
            _prestore_halves = Function() Nothing
        End Sub
    End Class
End Namespace
