''' <summary>
''' Element kinds compared with element.type (1 single phase) and the conductor material codes of
''' the NEC functions (0 copper, as EnumConductorMaterial).
''' </summary>
Public Enum enumElementType
    Copper = 0
    single_phase_mcb_load = 1
    ''' <summary>The type of an extension board, which the schematic layout moves with its supply.</summary>
    EXTENSIONBOARDS = 2
End Enum

''' <summary>Connection types compared with element.type: 3 is a three-phase connection.</summary>
Public Enum conn_types
    PowerFactorCorrectionThreePhase = 3
End Enum
