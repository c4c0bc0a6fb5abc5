Namespace VDFTypes
    Partial Public Class Device
        ''' <summary>
        ''' The tree node of the circuit the device is drawn for (its ref); Nothing while the
        ''' device belongs to no circuit. Typed Object, as callers read members of the board.
        ''' </summary>
        Public ReadOnly Property Treenode As Object
            Get
                Dim _circuit As Primitives.CircuitOM = TryCast(ref, Primitives.CircuitOM)
                If _circuit Is Nothing Then Return Nothing
                Return _circuit.TreeNode
            End Get
        End Property
    End Class
End Namespace
