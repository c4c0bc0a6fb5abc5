Partial Class editsupply

    ''' <summary>
    ''' Shows in TextBox2 the current (A) the load capacity (NumericUpDownContLoadkVA, kVA) draws
    ''' at the supply voltage: kVA·1000 / V for single phase, kVA·1000 / (3·V phase) otherwise.
    ''' </summary>
    Private Sub calcMaxAmps() Handles NumericUpDownContLoadkVA.ValueChanged
        If supply Is Nothing OrElse TextBox2 Is Nothing Then Return
        Dim uc As Double = getVoltsForImax()
        If uc <= 0 Then Return
        Dim phases As Integer = If(supply.type = ElectricalOMCommon.supply.EnumType.SinglePhase, 1, 3)
        TextBox2.Text = Electrical2OMeditionFunctions.myRound(CDbl(NumericUpDownContLoadkVA.Value) * 1000 / (phases * uc), 1)
    End Sub

End Class
