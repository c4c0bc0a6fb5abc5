Namespace VDFTypes
    Partial Public Class Helper
        ''' <summary>
        ''' True for a board that acts as an extension of the board above it (a layout with
        ''' _acting_extension set); such a circuit is laid out and drawn by that board.
        ''' </summary>
        Public Shared Function _is_extension(_circuit As Primitives.CircuitOM) As Boolean
            Dim _layout As Primitives.LayoutOM = TryCast(_circuit, Primitives.LayoutOM)
            Return _layout IsNot Nothing AndAlso _layout._acting_extension
        End Function
    End Class
End Namespace
