Namespace VDFTypes

    Partial Public Class BaseShape

        ''' <summary>Centres label one on its insertion point.</summary>
        Public Sub _horizontal_justify_label_one()
            If _label_one IsNot Nothing Then _label_one.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
        End Sub

        ''' <summary>Centres label two on its insertion point.</summary>
        Public Sub _horizontal_justify_label_two()
            If _label_two IsNot Nothing Then _label_two.HorJustify = MiviTro.Professional.Constants.VdConstHorJust.VdTextHorCenter
        End Sub

        ''' <summary>Label one at the standard height that _apply_label_one gives a scaled label.</summary>
        Public Sub _standard_label_scale()
            If _label_one IsNot Nothing Then _label_one.Height = Math.Max(_label_pen_scale, 0.1) * 0.25
        End Sub

        ''' <summary>Label two at the standard height that _apply_label_two gives a scaled label.</summary>
        Public Sub _standard_label_two_scale()
            If _label_two IsNot Nothing Then _label_two.Height = Math.Max(_label_pen_scale, 0.1) * 0.25 * _label_two_scale
            _label_two_scaled = True
        End Sub

    End Class

End Namespace
