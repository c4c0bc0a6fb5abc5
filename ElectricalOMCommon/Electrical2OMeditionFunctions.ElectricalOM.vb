Partial Public Module Electrical2OMeditionFunctions
    ''' <summary>True when the cable of this code has aluminium conductors (its "element" is "Al").</summary>
    Public Function IsAluminiumCableCode(code As String) As Boolean
        If String.IsNullOrEmpty(code) Then Return False
        Dim cable As Hashtable = getCable(code)
        Return cable IsNot Nothing AndAlso CStr(cable.Item("element")) = "Al"
    End Function

    ''' <summary>
    ''' Minimum size of the main earthing conductor (copper) by table for a phase conductor size:
    ''' AS/NZS 3000 Table 5.1, else BS 7671 Table 54.7 (S up to 16, 16 up to 35, S/2 above), scaled
    ''' by k1/k2 (76/115, thermoplastic) when the phase conductors are aluminium.
    ''' </summary>
    Public Function getMinMainEarthingConductorByTable(phaseSize As Double, aluminium As Boolean) As Double
        If GlobalData.IsASNZS3000() Then Return getASNZSMainEarthingConductorSize(phaseSize, aluminium)
        Dim s As Double
        If phaseSize <= 16 Then
            s = phaseSize
        ElseIf phaseSize <= 35 Then
            s = 16
        Else
            s = phaseSize / 2
        End If
        If aluminium Then s *= 76 / 115
        Return Math.Round(s, 2)
    End Function
End Module
