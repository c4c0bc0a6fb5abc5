''' <summary>
''' How a PV string's short-circuit correction factor Kcorr is found (PV.Kcorr_type): none (1),
''' from the Isc of the BNPI, or the factor typed in (manual).
''' </summary>
Public Enum Enum_KCorrType
    None = 0
    BNPI = 1
    Manual = 2
End Enum
