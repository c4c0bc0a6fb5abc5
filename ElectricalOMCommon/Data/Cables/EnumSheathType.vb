' Cable sheath or armour kind; None, value 0, is the default member.
Namespace Data.Cables
Public Enum EnumSheathType
    None
    SWA
    AWA
    SheathCopper
End Enum
End Namespace
