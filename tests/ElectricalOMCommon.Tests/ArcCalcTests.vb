Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' The arc-flash incident energy of IEEE 1584-2002, computed by ArcCalc.Incident_Energy as the
''' program calls it, checked against the standard's equations worked by hand.
''' </summary>
Public Class ArcCalcTests

    Private Shared Function NewCalc() As ArcCalc
        Return New ArcCalc With {
            .Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2002,
            .ElectrodeConfiguration = ArcCalc.EnumElectrodeConfiguration.Enclosed,
            .Grounding = ArcCalc.EnumGrounding.Grounded,
            .EquipmentType = ArcCalc.EnumEquipmentType.Switchgear,
            .V = 0.4, .Isc = 10, .DistancePerson = 610, .MaxReactionTime = 2}
    End Function

    <Fact>
    Public Sub Ieee2002EnergyFollowsTheStandardAndIsProportionalToTime()
        Dim calc = NewCalc()
        calc.G = 25
        calc.t = 0.2

        ' Enclosed (K = -0.097), 0.4 kV, 10 kA (log10 = 1), 25 mm gap.
        Dim lgIa = -0.097 + 0.662 + 0.0966 * 0.4 + 0.000526 * 25 + 0.5588 * 0.4 - 0.00304 * 25
        ' Enclosed K1 = -0.555, grounded K2 = -0.113; normalised to 0.2 s and 610 mm.
        Dim En = 10 ^ (-0.555 - 0.113 + 1.081 * lgIa + 0.0011 * 25)
        ' At 0.2 s and 610 mm the time and distance factors are 1; Cf = 1.5 up to 1 kV.
        Dim expected = 4.184 * 1.5 * En

        Dim e02 = calc.Incident_Energy()
        Assert.Equal(expected, e02, 6)

        calc.t = 0.4
        Assert.Equal(2 * expected, calc.Incident_Energy(), 6)
    End Sub

    <Fact>
    Public Sub LeeEquationOutsideModelRangeWithTimeCappedAtMaxReaction()
        Dim calc = NewCalc()
        calc.G = 200 ' beyond 152 mm: the Lee equation applies
        calc.t = 0.5

        Dim expected = 2142000 * 0.4 * 10 * 0.5 / (610.0 * 610.0)
        Assert.Equal(expected, calc.Incident_Energy(), 6)

        ' A 5 s clearing time counts only up to MaxReactionTime (2 s).
        calc.t = 5
        Assert.Equal(expected * 4, calc.Incident_Energy(), 6)
    End Sub

    <Fact>
    Public Sub GloveClassFollowsTheSystemVoltageInKilovolts()
        Dim calc = NewCalc()
        Assert.Equal("00", calc.getMinGloveClass())
        calc.V = 11
        Assert.Equal("1", calc.getMinGloveClass())
        calc.V = 33
        Assert.Equal("3", calc.getMinGloveClass())
    End Sub

End Class
