Partial Class editsupply

    ''' <summary>
    ''' The CT data of the supply's HV protection: class (1 = PX, else an ALF class), ALF, VA burden,
    ''' CT resistance, burden resistance and knee point. CTChecks and CTDataForm read it.
    ''' </summary>
    Friend Class CTData
        Public CTClass As Integer
        Public ALF As Integer
        Public VA As Double
        Public Rct As Double
        Public Rb As Double
        Public Ek As Double
    End Class

    ''' <summary>
    ''' One result of CTChecks: its title and details, whether it could be judged (Checked) and
    ''' whether it fails.
    ''' </summary>
    Friend Class CTCheckResult
        Public Title As String = ""
        Public Details As String = ""
        Public Checked As Boolean
        Public Fails As Boolean
    End Class

End Class

Partial Class editsupply

    ''' <summary>
    ''' True when the supply's earthing system (ComboBox2: TN, TT, IT) is TT.
    ''' </summary>
    Private Function IsTT() As Boolean
        Return ComboBox2.SelectedIndex = 1
    End Function

End Class

Partial Class editsupply

    ''' <summary>
    ''' Power factor of a short circuit of Isc kA (the test power factors of IEC 60947-2, Table 11).
    ''' </summary>
    Friend Shared Function pffault(Isc As Double) As Double
        If Isc <= 3 Then Return 0.9
        If Isc <= 4.5 Then Return 0.8
        If Isc <= 6 Then Return 0.7
        If Isc <= 10 Then Return 0.5
        If Isc <= 20 Then Return 0.3
        If Isc <= 50 Then Return 0.25
        Return 0.2
    End Function

    ''' <summary>
    ''' Fills the fault power factors from the fault currents (3-phase, 1-phase and, unless TT,
    ''' earth fault). Also called with Nothing when a fault current changes in the simplified mode.
    ''' </summary>
    Private Sub ButtonPfCalc_Click(sender As Object, e As EventArgs) Handles ButtonPfCalc.Click
        Dim v As Double
        If Double.TryParse(TextBoxIsc3ph.Text, v) AndAlso v > 0 Then TextBoxPF_3ph.Text = pffault(v)
        If Double.TryParse(TextBoxIsc1ph.Text, v) AndAlso v > 0 Then TextBoxPF_1ph.Text = pffault(v)
        If Not IsTT() AndAlso Double.TryParse(TextBoxIef.Text, v) AndAlso v > 0 Then TextBoxPF_ef.Text = pffault(v)
    End Sub

End Class
