Namespace VDFTypes

    Partial Public Class ExtendedLinkedList(Of T)

        ''' <summary>The value at a position counted from the first node.</summary>
        Public ReadOnly Property Item(index As Integer) As T
            Get
                Return Me.ElementAt(index)
            End Get
        End Property

    End Class

End Namespace
