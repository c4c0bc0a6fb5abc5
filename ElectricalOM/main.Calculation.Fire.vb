Partial Public Class main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cables in fire conditions, after calcElement has worked out the element's voltage drop and
    ''' earth fault: marks the element calculated (the fire schedule and the sources report show
    ''' "No calc." until then), its fire factor Cfire and its voltage drop in fire VDFirePer (the
    ''' fire schedule's VD fire, the circuit details' "VD fire (%)" against VDFireLimit), and with
    ''' the options' "Apply the fire conditions when calculating the earth fault" its Zs and earth
    ''' fault current under fire conditions (the reports' "Zs (Ω) (under fire conditions)" and
    ''' "(fire)" figures).
    ''' </summary>
    Private Sub _calc_fire_conditions(element As element)
        element._CalculatedFlag = True
        ' The element's field names the factor: a constant 1.5x; the reports take fire conditions
        ' as applying when it is above 1, so a cable with no length in fire keeps 1.
        element.Cfire = If(element.Lfire > 0, 1.5, 1)
        ' The part of the cable in fire (its "Lfire/length" in the circuit details).
        Dim share As Double = If(element.length > 0, Math.Min(element.Lfire, element.length) / element.length, 0)

        ' The voltage drop of calcElement, Ib × (R1·cosφ·Ct + X1·sinφ), with the length in fire
        ' taking Cfire in place of Ct; the drop from the supply up to the cable's origin stays.
        Dim board As db = TryCast(element, db)
        Dim ctFire As Double = element.Ct * (1 - share) + element.Cfire * share
        Dim circuitVD() As Double = {element.VD_L1_CIRCUIT_REPORT, element.VD_L2_CIRCUIT_REPORT, element.VD_L3_CIRCUIT_REPORT}
        Dim supplyVD() As Double = {element.VD_L1_SUPPLY_REPORT, element.VD_L2_SUPPLY_REPORT, element.VD_L3_SUPPLY_REPORT}
        Dim fire(2) As Double
        For n As Integer = 0 To 2
            Dim cosf As Double = If(board Is Nothing, element.pf, If(n = 0, board.PF_L1, If(n = 1, board.PF_L2, board.PF_L3)))
            cosf = Math.Min(1, Math.Max(0, cosf))
            Dim sinf As Double = Math.Sqrt(1 - cosf * cosf)
            Dim normal As Double = element.R1 * cosf * element.Ct + element.X1 * sinf
            fire(n) = supplyVD(n) + If(normal > 0, circuitVD(n) * (element.R1 * cosf * ctFire + element.X1 * sinf) / normal, circuitVD(n))
        Next
        ' The line the element's total voltage drop is reported on (VD_TOTAL_Calcs).
        Dim vd As Double = 0
        If element.type <> 3 AndAlso element.IsPhPh Then
            vd = element.PhPhVoltDrop(fire(0), fire(1), fire(2))
        ElseIf element.type = 3 Then
            vd = fire.OrderByDescending(Function(v) Math.Abs(v)).First()
        Else
            Dim line As Integer = Array.IndexOf({System.Drawing.Color.Sienna, System.Drawing.Color.Black, System.Drawing.Color.Gray}, element.Color)
            If line >= 0 Then vd = fire(line)
        End If
        element.VDFirePer = myRound(vd, 2)

        ' The earth fault under fire conditions: the line and protective conductors' resistance
        ' over the length in fire taken Cfire times, in the loop calcElement found.
        If Options.CheckBoxUseFireForEarthFaults.Checked AndAlso element.Cfire > 1 AndAlso element.ZsOnEarthFault > 0 AndAlso Not element.HideConductor Then
            Dim lf As Double = element.LengthFactor
            Dim zsR As Double = element.Re_earth + (element.R1 + element.R2) * lf * (1 + (element.Cfire - 1) * share)
            Dim zsX As Double = element.Xe_earth + (element.X1 + element.EffectiveX2(Options.CheckBoxSWACPCEffect.Checked)) * lf
            Dim zs As Double = Math.Sqrt(zsR * zsR + (zsX * element._FreqXMultiplier) ^ 2)
            ' The earth fault current goes through that loop (Cmin·U0 / Zs).
            element.Ief = element.Ief * element.ZsOnEarthFault / zs
            element.ZsOnEarthFault = zs
        End If
    End Sub

End Class
