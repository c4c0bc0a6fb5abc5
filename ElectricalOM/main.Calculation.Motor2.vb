Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The starting curve of a motor, or of a load with starting current marked LEDSC, from its
    ''' starting multiplier and duration (element.getMotorCurve): the curve the selectivity study
    ''' draws beside the devices' curves and the selectivity report takes for a circuit without a
    ''' device of its own. Built again on each calculation, as the starting curve editor clears it
    ''' when its values change.
    ''' </summary>
    Private Sub _set_motor_curve(element As element)
        element.MotorTimeAmperesCurve = Nothing
        If element.TypeElement Is Nothing OrElse Not element.Ib > 0 Then Exit Sub
        If element.TypeElement.IsMotor OrElse (element.TypeElement.HasStartingCurrent AndAlso element.LEDSC) Then
            element.MotorTimeAmperesCurve = element.getMotorCurve()
        End If
    End Sub

End Class
