Imports System.Runtime.CompilerServices
Imports ElectricalOMCommon
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdFigures
Imports MiviTro.Professional.vdPrimaries

''' <summary>
''' A final circuit (not a spare, kind "1000", which the layout leaves unplaced) needs a circuit
''' type; the shipped types file is empty here, so the project defines one custom single-phase
''' type drawn with the "General" symbol.
''' </summary>
Partial Friend Module ProgramData
    Friend Const LightingKind As String = "T-LIGHT"

    <MethodImpl(MethodImplOptions.NoInlining)>
    Friend Sub PrepareCircuitType()
        If GlobalData.CustomFinalCircuitTypes.Data("1").ContainsKey(LightingKind) Then Return
        Dim t As New Data.FinalCircuits.FinalCircuitType With {.ID = LightingKind, .Phase = 1, .DefaultSymbolName = "General"}
        GlobalData.CustomFinalCircuitTypes.Data("1").Add(LightingKind, t)
        GlobalData.CustomFinalCircuitTypes.SinglePhaseFinalCircuitTypes.Add(t)
    End Sub
End Module
