' Estimates figures for a capacitor discharge from its capacitance and voltage, and turns an
' energy value into a distance by interpolating a fixed table. Both shared functions are pure and
' read no instance state. An instance only carries settings (capacitance, peak voltage and flags)
' and can be duplicated through Clone. Calc returns its results as a positional array, so callers
' must read them by index.
Imports System.Reflection

<Serializable>
Public Class PFCArc


    Property Report As Boolean

    Property Overwrite As Boolean
    Property microFarad As Double
    Property PeakVolts As Double


    Property Contr As Boolean
    ''' <summary>
    ''' Returns {Energy, I_NC, I_OC, Ia}. Example: c = 1000, V = 400 and a distance of 100 mm give
    ''' Energy = 80, I_NC ≈ 16.15, I_OC clamped to 0 and Ia ≈ 45.65.
    ''' </summary>
    Public Shared Function Calc(c As Double, V As Double, working_distance_mm As Double) As Double()
        ' A zero capacitance returns four zeros and skips the formulas.
        If c = 0 Then Return {0, 0, 0, 0}

        ' c is scaled by 1e-6 here, from microfarads to farads, before Energy = ½·c·V².
        c = c / 1000000
        Dim Energy = 0.5 * c * V * V
        Dim I_NC = 49.29 * ((Energy / 1000) ^ 0.3333333333333333) - 5.09
        Dim I_OC = 31.22 * ((Energy / 1000) ^ 0.3333333333333333) - 155.45
        ' The negative offset terms can drive small energies below zero, so both results are
        ' floored at zero.
        If I_NC < 0 Then I_NC = 0
        If I_OC < 0 Then I_OC = 0
        Dim Ia = 3000 * Energy / (52.57769465047878 * ((working_distance_mm / 10) ^ 2))

        Return {Energy, I_NC, I_OC, Ia}
    End Function

    Public Function Clone() As PFCArc
        Dim newArc As New PFCArc
        ' Get all public properties
        Dim props As Reflection.PropertyInfo() = Me.GetType().GetProperties()

        ' Copy property values
        For Each prop In props
            ' Only properties with both a getter and a setter are copied; all of them here are
            ' Double or Boolean, so the copy shares nothing with the source.
            If prop.CanRead AndAlso prop.CanWrite Then
                Dim value = prop.GetValue(Me, Nothing)
                newArc.GetType().GetProperty(prop.Name).SetValue(newArc, value, Nothing)
            End If
        Next

        Return newArc
    End Function

    ''' <summary>
    ''' This is a piecewise-linear lookup: the band picks two table points (EnbF, EnbC) and (EnaF,
    ''' EnaC). Example: en = 150 falls in the 100–200 band, so D = 80 + (100−80)/(200−100)·(150−100)
    ''' = 90.
    ''' </summary>
    Public Shared Function getArcDistanceFromEnergy(en As Double) As Double

        Dim EnaF As Double
        Dim EnaC As Double
        Dim EnbF As Double
        Dim EnbC As Double
        If en <= 80 Then
            EnaF = 80
            EnaC = 60
            EnbF = 30
            EnbC = 40
        ElseIf en <= (100) Then
            EnaF = 100
            EnaC = 80
            EnbF = 80
            EnbC = 60
        ElseIf en <= (200) Then
            EnaF = 200
            EnaC = 100
            EnbF = 100
            EnbC = 80
        ElseIf en <= (400) Then
            EnaF = 400
            EnaC = 130
            EnbF = 200
            EnbC = 100
        ElseIf en <= (600) Then
            EnaF = 600
            EnaC = 160
            EnbF = 400
            EnbC = 130
        ElseIf en <= (800) Then
            EnaF = 800
            EnaC = 200
            EnbF = 600
            EnbC = 160
        ElseIf en <= (1000) Then
            EnaF = 1000
            EnaC = 220
            EnbF = 800
            EnbC = 200

        ElseIf en <= (1200) Then
            EnaF = 1200
            EnaC = 250
            EnbF = 1000
            EnbC = 220
        ElseIf en <= (1400) Then
            EnaF = 1400
            EnaC = 270
            EnbF = 1200
            EnbC = 250
        ElseIf en <= (1600) Then
            EnaF = 1600
            EnaC = 280
            EnbF = 1400
            EnbC = 270
        ElseIf en <= (1800) Then
            EnaF = 1800
            EnaC = 300
            EnbF = 1600
            EnbC = 280
        Else
            EnaF = 2000
            EnaC = 310
            EnbF = 1800
            EnbC = 300

        End If
        ' Inputs below 30 or above 2000 extrapolate along the first or last segment. For example,
        ' en = 0 gives 40 + 0.4·(0−30) = 28.
        Dim D = (EnbC + ((EnaC - EnbC) / (EnaF - EnbF) * (en - EnbF)))

        Return D

    End Function
End Class
