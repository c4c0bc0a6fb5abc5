' Two-level voltage class for a cable: Low is 0 and Medium is 1.
Namespace Data.Cables
Public Enum EnumCableVoltage
    Low
    Medium
End Enum
End Namespace
