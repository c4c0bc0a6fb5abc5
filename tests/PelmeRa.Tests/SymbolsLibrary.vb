''' <summary>A final circuit (not a spare, kind "1000", which the layout leaves unplaced) of the shipped lighting type.</summary>
Partial Friend Module ProgramData
    Friend Const LightingKind As String = "0"
End Module
