Imports ElectricalOMCommon
Imports Xunit

''' <summary>
''' IEEE 1584-2018 arc-flash energy through ArcCalc.Incident_Energy as the program calls it: a
''' 480 V VCB switchboard in a 508 mm typical enclosure, checked against the standard's
''' equations with its 600 V coefficients worked by hand.
''' </summary>
Public Class ArcIEEE2018Tests

    <Fact>
    Public Sub Ieee2018EnergyAt480VFollowsTheStandard()
        Dim calc As New ArcCalc With {
            .Standard = ArcCalc.EnumArcFlashStudyStandard.IEEE_1584_2018,
            .ElectrodeConfigurationIEEE2018 = ArcCalc.EnumElectrodeConfigurationIEEE2018.VCB,
            .BoxSizeIEEE2018 = ArcCalc.EnumBoxSizeIEEE2018.TypicalEnclosure,
            .BoxWidth = 508, .BoxHeight = 508,
            .V = 0.48, .Isc = 20, .G = 32, .DistancePerson = 610,
            .t = 0.1, .t_Min = 0.1, .MaxReactionTime = 2}

        Dim Ibf = 20.0, G = 32.0, D = 610.0, V = 0.48
        ' Arcing current at 600 V (VCB: k1..k10, k4 = k5 = 0) and its scaling to 480 V.
        Dim poly = -0.000000004783 * Ibf ^ 4 + 0.000001962 * Ibf ^ 3 - 0.000229 * Ibf ^ 2 + 0.003141 * Ibf + 1.092
        Dim Iarc600 = 10 ^ (-0.04287 + 1.035 * Math.Log10(Ibf) - 0.083 * Math.Log10(G)) * poly
        Dim Iarc = 1 / Math.Sqrt((0.6 / V) ^ 2 * (1 / Iarc600 ^ 2 - (0.36 - V * V) / (0.36 * Ibf * Ibf)))
        ' Enclosure correction: 508 mm is 20 in for both height and width.
        Dim ees = 0.03937 * 508
        Dim CF = -0.000302 * ees ^ 2 + 0.03441 * ees + 0.4325
        ' Energy at 600 V coefficients, 100 ms, in J/cm².
        Dim poly7 = -0.000000004783 * Ibf ^ 5 + 0.000001962 * Ibf ^ 4 - 0.000229 * Ibf ^ 3 + 0.003141 * Ibf ^ 2 + 1.092 * Ibf
        Dim expected = 12.552 / 50 * 100 * 10 ^ (0.753364 + 0.566 * Math.Log10(G) + 1.752636 * Iarc600 / poly7 - 1.598 * Math.Log10(D) + 0.957 * Math.Log10(Iarc) + Math.Log10(1 / CF))

        Dim e = calc.Incident_Energy()

        Assert.True(e > 0)
        Assert.Equal(expected, e, 6)
        ' With equal clearing times the reduced (minimum) arcing current gives less energy, so
        ' the maximum case governs and its current is the one reported.
        Assert.True(calc._EnergyMin > 0 AndAlso calc._EnergyMin < calc._EnergyMax)
        Assert.Equal(Math.Round(Iarc, 2), calc._schematic_ia)
    End Sub

End Class
