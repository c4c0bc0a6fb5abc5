Namespace VDFTypes
    Partial Public Class BaseShape
        ''' <summary>The copy of the figure that the schematic's undo steps keep (ReplaceFigureUndoAction): the figure's own Clone.</summary>
        Public Function _clone() As BaseShape
            Return Clone()
        End Function
    End Class
End Namespace
