Imports MiviTro.Geometry

Partial Public Class SchematicsControl

    ''' <summary>The page's sheet of paper in drawing units, as the active layout's printer sets it.</summary>
    Public Function getPageBox() As Box
        If ActiveDoc Is Nothing OrElse ActiveDoc.ActiveLayOut Is Nothing Then Return Nothing
        Return ActiveDoc.ActiveLayOut.Printer.WhitePaperDU()
    End Function

End Class
