' Cable conductor material, Copper or Aluminium; Copper, value 0, is the default.
Namespace Data.Cables
Public Enum EnumConductorMaterial
    Copper
    Aluminium
End Enum
End Namespace
