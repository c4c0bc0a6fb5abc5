' Insulation kinds a cable can have; declaration order sets each numeric value.
Namespace Data.Cables
Public Enum EnumCableInsulation
    PVC70
    XLPE90
    MineralExposed
    MineralNotExposed
    Rubber60
    Rubber85
    Paper
    PVC90
    ERP
End Enum
End Namespace
