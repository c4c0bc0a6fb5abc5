Imports MiviTro.Professional.vdPrimaries

Namespace VDFTypes
    Partial Public Class BaseShape

        ''' <summary>
        ''' True while the calculation label (label two, which SetCalcLabel writes) is shown with some
        ''' text on the symbol.
        ''' </summary>
        Public Function CalcLabelShown() As Boolean
            Return _label_two IsNot Nothing AndAlso
                _label_two.visibility = vdFigure.VisibilityEnum.Visible AndAlso
                Not String.IsNullOrEmpty(_label_two.TextString)
        End Function

    End Class
End Namespace
