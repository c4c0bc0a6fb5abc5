' Whether a cable is single-core or multi-core; SingleCore is the zero default.
Namespace Data.Cables
Public Enum EnumCoresType
    SingleCore
    MultiCore
End Enum
End Namespace
