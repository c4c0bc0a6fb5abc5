' Resets the multi-selection state by giving each of the five selection lists a new empty list,
' and redraws the active page when asked.
Partial Public Class SchematicsControl

    ''' <summary>Empties every multi-selection list, as a click on empty space does; redraws when asked.</summary>
    Public Sub ClearMultiSelections(ByVal _redraw As Boolean)
        ' Each list is replaced rather than cleared, so code still holding an old list keeps its
        ' items.
        _multi_selections = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        _multi_selections_for_transformation = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        _multi_selections_for_resize = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        _multi_selections_for_create_page = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        _multi_selections_for_copy_paste = New List(Of MiviTro.Professional.vdPrimaries.vdFigure)
        ' Without an active document only the redraw is skipped, and the lists are still reset.
        If _redraw AndAlso ActiveDoc IsNot Nothing Then ActiveDoc.Redraw(True)
    End Sub

End Class
