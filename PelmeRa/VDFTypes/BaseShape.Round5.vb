Namespace VDFTypes

    Partial Public Class BaseShape

        ''' <summary>World centre of label one, or label two with _two; Nothing without that label.</summary>
        Public Function _menu_label_center(_two As Boolean) As MiviTro.Geometry.gPoint
            Dim l = _menu_label(_two)
            If l Is Nothing Then Return Nothing
            Dim b As New MiviTro.Geometry.Box(l.BoundingBox)
            b.TransformBy(_menu_label_world(_two))
            If b.IsEmpty Then Return Nothing
            Return b.MidPoint
        End Function

        ''' <summary>True when label one, or label two with _two, exists and is not hidden.</summary>
        Public Function _menu_label_shown(_two As Boolean) As Boolean
            Dim l = _menu_label(_two)
            Return l IsNot Nothing AndAlso l.visibility <> MiviTro.Professional.vdPrimaries.vdFigure.VisibilityEnum.Invisible
        End Function

        ''' <summary>A clone of the shown menu label in world coordinates; the stored label stays local.</summary>
        Public Function _menu_label_drawn_copy(_two As Boolean, _document As MiviTro.Professional.vdObjects.vdDocument) As MiviTro.Professional.vdFigures.vdMText
            If Not _menu_label_shown(_two) Then Return Nothing
            Dim _copy = DirectCast(DirectCast(_menu_label(_two), MiviTro.Professional.vdObjects.vdPrimary).Clone(_document), MiviTro.Professional.vdFigures.vdMText)
            _copy.Transformby(_menu_label_world(_two))
            Return _copy
        End Function

    End Class

End Namespace
