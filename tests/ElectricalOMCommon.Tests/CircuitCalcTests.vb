Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The circuit calculations 021 holds: disconnection time at a fault current and the maximum
''' earth-loop impedance read off a device's curve, and the cable derating factor.
''' </summary>
Public Class CircuitCalcTests

    Public Sub New()
        ProgramData.Prepare()
    End Sub

    ''' <summary>log-log interpolation between two curve points (I, t).</summary>
    Private Shared Function CurrentAt(t As Double, i1 As Double, t1 As Double, i2 As Double, t2 As Double) As Double
        Dim a = (Math.Log10(t2) - Math.Log10(t1)) / (Math.Log10(i2) - Math.Log10(i1))
        Return 10 ^ ((Math.Log10(t) - (Math.Log10(t1) - a * Math.Log10(i1))) / a)
    End Function

    <Fact>
    Public Sub DisconnectionTimeAndMaxZsFromTheFuseCurve()
        Dim fuse = ProtectiveDeviceTests.LoadFuses()(32)
        Dim curve As New TimeAmparesCurve(fuse, Nothing, 0, 1, False, 1, Nothing, False)

        ' 400 A lies on the curve at 0.1 s; 325 A between (250 A, 1 s) and (400 A, 0.1 s).
        Assert.Equal(0.1, getTimeAtFaultByCurve(fuse, 400, 1, curve, Nothing, False, True, 1), 9)
        Dim t325 = 10 ^ (Math.Log10(1) + (Math.Log10(0.1) - Math.Log10(1)) / (Math.Log10(400) - Math.Log10(250)) * (Math.Log10(325) - Math.Log10(250)))
        Assert.Equal(t325, getTimeAtFaultByCurve(fuse, 325, 1, curve, Nothing, False, True, 1), 9)

        ' Max Zs for 5 s at 230 V: the current that blows the fuse in 5 s, between 150 A (10 s)
        ' and 250 A (1 s).
        Assert.Equal(230 / CurrentAt(5, 150, 10, 250, 1), getMaxZsofDeviceByCurve(5, 230, 1, curve, fuse, Nothing), 9)
    End Sub

    <Fact>
    Public Sub MaxZsAtTheFastestTimeOfTheCurveIsItsCurrent()
        Dim fuse = ProtectiveDeviceTests.LoadFuses()(32)
        Dim curve As New TimeAmparesCurve(fuse, Nothing, 0, 1, False, 1, Nothing, False)

        ' 0.01 s is the curve's last point, at 600 A.
        Assert.Equal(230 / 600, getMaxZsofDeviceByCurve(0.01, 230, 1, curve, fuse, Nothing), 9)
    End Sub

    <Fact>
    Public Sub SequenceTimeBeyondTheCurveIsItsShortestTime()
        Dim fuse = ProtectiveDeviceTests.LoadFuses()(32)
        Dim curve As New TimeAmparesCurve(fuse, Nothing, 0, 1, False, 1, Nothing, False)

        ' The sequence of operation reads the curve past its last point (600 A, 0.01 s).
        Assert.Equal(0.01, getTimeAtFaultByCurve(fuse, 3000, 1, curve, Nothing, False, True, 1, TimeAtFaultByCurveStudyType.SequenceMax), 9)
    End Sub

    <Fact>
    Public Sub CableDeratingFactor()
        ' In air (method 1): Ca·Cg; Ci counts only under the German regulation.
        Assert.Equal(0.94 * 0.8, calcCorrectionFactor(Nothing, 0.94, 0.8, 0.5, 1, 1), 9)
        ' Buried in ducts (method 23): Ca·Cg·Cds, and the 0.9 of BS 7671 for cables in the ground.
        Assert.Equal(0.94 * 0.8 * 0.85 * 0.9, calcCorrectionFactor(Nothing, 0.94, 0.8, 1, 0.85, 23), 9)
    End Sub

    <Fact>
    Public Sub ConduitCountOfAFourCoreCableWithAChangedNeutral()
        ' A 3Ph + N circuit, CPC as a separate conductor, its neutral changed: a four-core cable
        ' stays one cable of four cores; single cores lose the neutral from the like cables.
        Dim counts = Function(core As Integer) getNumberOfCablesForConduit(False, 1, True, 1, "Separate conductor", 3, core, "", Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.TPN, "C1", 1, False, 0, False, 0, 1, False, 0)
        Assert.Equal({4, 1, 1}, counts(1))
        Assert.Equal({1, 3, 1}, counts(0))
    End Sub

    <Fact>
    Public Sub MeterTailsAddTheirReactanceToTheNeutralLoop()
        Dim s As New supply With {.VoltsPhase = 230, .imax1 = 16, .imax1n = 16, .usemeterTails2 = True,
            .Re_circuit = 0.3, .Xe_circuit = 0.2, .Rpn_circuit = 0.3, .Xpn_circuit = 0.2}
        s.CableSelectionMeterTail.R = 0.04
        s.CableSelectionMeterTail.X = 0.01
        Call New db().InitMainDBForCalcs_NEW(s)

        ' The tails count twice in the phase-neutral loop: 0.38 + j0.22 ohm against the supply's 0.30 + j0.20.
        Assert.Equal(16 * Math.Sqrt(0.3 ^ 2 + 0.2 ^ 2) / Math.Sqrt(0.38 ^ 2 + 0.22 ^ 2), s.IpnLimited, 9)
    End Sub

    <Fact>
    Public Sub EvChargersOfSixUnitsTakeTheTableC1Diversity()
        ' Six units with a 32 A charger each on one phase: column 4 of Table C1, factor 0.9.
        Dim items = Enumerable.Range(1, 6).Select(Function(u) New ASNZS_MaxDemand.ASNZSDemandItem With {
            .Kind = ASNZS_MaxDemand.EnumASNZSLoadKind.EVCharger, .Unit = "U" & u, .PhaseAmps = {32.0, 0, 0}})
        Dim result = ASNZS_MaxDemand.getASNZSMaximumDemand(items, ASNZS_MaxDemand.EnumASNZSDemandTable.Domestic)

        Assert.Equal(0.9 * 6 * 32, result.Lines.Single(Function(l) l.Group = "C1 (j)(iv)").Amps, 6)
    End Sub

    <Fact>
    Public Sub ExponentialInrushHoldsItsPeakUntilItsDurationAndThenDecays()
        ' A transformer's 1000 A inrush for 0.1 s, decaying with tau 0.05 s to its 100 A running.
        Dim tx As New InrushContribution With {.Inrush = 1000, .Running = 100, .Duration = 0.1, .Decay = InrushDecay.Exponential, .Tau = 0.05}

        Assert.Equal(1000, tx.CurrentAt(0.01, False), 9)
        Assert.Equal(100 + 900 * Math.Exp(-1), tx.CurrentAt(0.15, False), 9)
    End Sub

    <Fact>
    Public Sub EarthFaultCurrentLimitedByMeterTailsTakesTheirReactance()
        ' A three-phase supply with 0.01 Ω / 0.005 Ω meter tails: the earth loop adds both tails' R and X.
        Dim s As New supply With {._type = 3, .usemeterTails2 = True}
        s.CableSelectionMeterTail.R = 0.01
        s.CableSelectionMeterTail.X = 0.005
        Dim ie = 1000 * s.imax2 / (s.VoltsPhase / Math.Sqrt(s.Re_earth ^ 2 + s.Xe_earth ^ 2))
        Dim ze = Math.Sqrt((s.Re_earth + 2 * 0.01) ^ 2 + (s.Xe_earth + 2 * 0.005) ^ 2)

        Call New db().InitMainDBForCalcs(s)

        Assert.Equal(ie * s.VoltsPhase / (ze * 1000), s.IpnLimited, 9)
    End Sub

    <Fact>
    Public Sub CalculatedSizeRoundedUpToAKcmilSizeTakesTheKcmilSuffix()
        ' 110 mm² is above 4/0 (107 mm²), so it rounds up to 250 kcmil (127 mm²).
        Assert.Equal("=250kmil", USA_Functions.mm2toAWG(110, True, True))
    End Sub

    <Fact>
    Public Sub PowerFactorCorrectionCountsTheLoadOfEveryPhase()
        ' A correction bank on a board loaded 10 kVA per phase at pf 0.8: 24 kW in all, and
        ' 18 kvar before correction.
        Dim board As New db
        Dim bank As New element(Nothing, 0)
        board.Nodes.Add(bank)
        bank._kind = "999"
        bank._pf = 0.95
        board.Load_L1_NotCorrected_sp = 10 : board.Load_L2_NotCorrected_sp = 10 : board.Load_L3_NotCorrected_sp = 10
        board.PF_L1 = 0.8 : board.PF_L2 = 0.8 : board.PF_L3 = 0.8

        Dim results = bank.getPowerFactorCorrectionResults()

        Assert.Equal(24000, results("w"), 6)
        Assert.Equal(18000 - Math.Sqrt((24000 / 0.95) ^ 2 - 24000 ^ 2), results("var"), 6)
    End Sub

    <Fact>
    Public Sub FullLoadRegulationDividesItsQuadratureTermByTwiceThePhaseVoltage()
        ' 23 kVA on a 230 V single-phase supply is 100 A; at pf 1 through 0.01 Ω / 0.02 Ω the drop is
        ' 100 × 0.01 = 1 V plus (100 × 0.02)² / (2 × 230 V).
        Dim s As New supply With {.VoltageRegulationSetting = supply.EnumVoltageRegulationSetting.FullLoad,
            .VoltsPhase = 230, .TransformerKVA = 23, .Re_earth = 0.01, .Xe_earth = 0.02}

        Assert.Equal(100 * (1 + 4 / 460) / 230, s.CalcVoltageRegulation(), 9)
    End Sub

    <Fact>
    Public Sub AUnityPowerFactorTransformerSplitsIntoResistanceAlone()
        ' 5 % on 240 V and 50 kVA is 0.0576 Ω, all of it resistance at cosf 1.
        Dim tx As New db With {._TransformerDetails = True, ._TransformerZ_per = 5, ._TransformerVoltsPhase = 240, ._TransformerKVA = 50, ._TransformerCosf = 1}
        Dim r, x As Double

        Assert.True(tx.SplitTxRX(r, x))
        Assert.Equal(0.0576, r, 9)
        Assert.Equal(0, x, 9)
    End Sub

    <Fact>
    Public Sub ACopiedBatterySetupKeepsItsDischargeVoltage()
        ' A supply copy takes its battery setup through Clone.
        Dim battery As New supply.BateryIsc With {.Cells = 55, .DischargeVolts = 110}

        Dim copy = battery.Clone()

        Assert.Equal(55, copy.Cells)
        Assert.Equal(110.0, copy.DischargeVolts)
    End Sub

    <Fact>
    Public Sub ARevitCircuitNeedsUpdateWhenOnlyItsPhasesChange()
        ' A single-phase circuit on L1 with the same way and kind.
        Dim fc As New element(Nothing, 0) With {.Rvt_Way = "3", .Rvt_EOM_Kind = "Lighting"}

        Assert.False(fc.Rvt_needs_update("3", "Lighting", False, element.EnumPhaseForSwitchBoard.L1))
        Assert.True(fc.Rvt_needs_update("3", "Lighting", False, element.EnumPhaseForSwitchBoard.L2))
        Assert.True(fc.Rvt_needs_update("3", "Lighting", True, element.EnumPhaseForSwitchBoard.L1))
    End Sub

End Class
