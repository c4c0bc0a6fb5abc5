Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values of a circuit or board that its reports read after the calculation: the phase
    ''' conductor's resistance and reactance for the load schedule's Z1 and R1 columns, a circuit's
    ''' neutral current (circuit reports, cable temperature) and its selectivity verdicts in the
    ''' forms the selectivity report's rows read.
    ''' </summary>
    Private Sub _set_report_values(element As element)
        ' The cable's R1 and X1 over its length with the length allowance, as the voltage drop
        ' takes them; the load schedule's row shows the length with the allowance beside them.
        element.R1_REPORT = element.R1 * element.LengthFactor
        element.X1_REPORT = element.X1 * element.LengthFactor

        If TypeOf element IsNot db Then _set_neutral_current(element)

        ' The circuit's own row of the selectivity report against the device upstream, while
        ' selectivity is calculated; "OK"/"Fail" are the forms its simple columns read.
        If element.ExcludeFromChecks OrElse Not element.IsActive Then Exit Sub
        If Not (ΔιάκρυσηΛειτουργίαςToolStripMenuItem.Checked OrElse ForceCalcDiscrimination) Then Exit Sub
        element.DiscriminationOvercurrentTxt = If(element.SCDiscriminationIsOk, "OK", "Fail")
        element.DiscriminationEarthTxt = If(element.EarthDiscriminationIsOk = 1, "OK", "Fail")
    End Sub

    ''' <summary>
    ''' The neutral current IB_N. A board's (per source, like IB_L1..3): the phasor sum of its line
    ''' currents at 0°, 120° and 240° shifted by their power factors, with the lines' third-harmonic
    ''' currents, which add in the neutral, in quadrature: the board's supply neutral formula
    ''' (Ib_connected_N). A single-phase board or circuit carries its whole current in its neutral,
    ''' a DC one in its negative conductor (the main supply report's "L-"); a three-phase circuit
    ''' with a neutral only its lines' third harmonics; a circuit or board without a neutral
    ''' (the reports show "-") none.
    ''' </summary>
    Private Shared Sub _set_neutral_current(el As element)
        Dim board As db = TryCast(el, db)
        If el.DC OrElse (el.type = 1 AndAlso Not el.IsPhPh) Then
            el.IB_N = el.Ib
        ElseIf board Is Nothing Then
            Dim tpn As Boolean = el.type = 3 AndAlso el.TypeElement IsNot Nothing AndAlso el.TypeElement.ThreePhaseSetting = ElectricalOMCommon.Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN
            el.IB_N = If(tpn, 3 * el.Ib * el.Harmonic / 100, 0)
        ElseIf board.PhaseType = ElectricalOMCommon.db.EnumPhaseType.OnlyThreePhase Then
            board.IB_N = 0
        Else
            Dim ib() As Double = {board.IB_L1, board.IB_L2, board.IB_L3}
            Dim pf() As Double = {board.PF_L1, board.PF_L2, board.PF_L3}
            Dim re, im As Double
            For n As Integer = 0 To 2
                Dim angle As Double = Math.Acos(Math.Min(1, Math.Max(-1, pf(n)))) + n * 2 * Math.PI / 3
                re += ib(n) * Math.Cos(angle)
                im += ib(n) * Math.Sin(angle)
            Next
            Dim h As Double = board.Harmonics_IB_L1_calc + board.Harmonics_IB_L2_calc + board.Harmonics_IB_L3_calc
            board.IB_N = Math.Sqrt(re * re + im * im + h * h)
        End If
    End Sub

End Class
