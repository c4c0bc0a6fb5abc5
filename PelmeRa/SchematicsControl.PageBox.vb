Imports MiviTro.Geometry

Partial Public Class SchematicsControl

    ''' <summary>The page's sheet of paper in drawing units, as the active layout's printer sets it; a
    ''' page with a frame has its bottom-right corner at the frame's insertion point, where the
    ''' frame's title block stands.</summary>
    Public Function getPageBox() As Box
        If ActiveDoc Is Nothing OrElse ActiveDoc.ActiveLayOut Is Nothing Then Return Nothing
        Dim paper As Box = ActiveDoc.ActiveLayOut.Printer.WhitePaperDU()
        Dim _frame As Frame = Nothing
        If paper Is Nothing OrElse Root Is Nothing OrElse Root._active_layer Is Nothing OrElse Not Root._layers_frames_dictionary.TryGetValue(Root._active_layer, _frame) OrElse _frame Is Nothing OrElse _frame._frame_figure Is Nothing Then Return paper
        Dim corner As gPoint = _frame._frame_figure.InsertionPoint
        Return New Box(New gPoint(corner.x - paper.Width, corner.y), New gPoint(corner.x, corner.y + paper.Height))
    End Function

End Class
