''' <summary>The symbol shown in the property grid (SymbolPropertyShape).</summary>
Partial Public Class SchematicsControl

    ''' <summary>Shows the selected symbol (SymbolPropertyShape) in the property grid.</summary>
    Public Sub SetSymbolProperty()
        If PropertyGrid Is Nothing Then Return
        PropertyGrid.SelectedObject = SymbolPropertyShape
    End Sub

    ''' <summary>Empties the property grid; with _forget_shape the selected symbol is dropped too.</summary>
    Public Sub ClearSymbolProperty(ByVal _forget_shape As Boolean)
        If PropertyGrid IsNot Nothing Then PropertyGrid.SelectedObject = Nothing
        If _forget_shape Then SymbolPropertyShape = Nothing
    End Sub

End Class
