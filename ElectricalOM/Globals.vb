''' <summary>
''' Keeps shared electrical constants: per-type cable working temperatures as enum values, a
''' conductor material enum, and resistance temperature coefficients at 20 C. Several temperature
''' members share a value, so a number cannot be mapped back to one member name.
''' </summary>
Public Module Globals
    Enum Cable_Working_Temp
        PVC = 70
        XLPE = 90
        ARMOUR_PVC = 60
        ARMOUR_XLPE = 80
        SHEATH_MINERAL_EXPOSED_TO_TOUCH = 70
        SHEATH_MINERAL_NOT_EXPOSED_TO_TOUCH = 105
        CONDUIT_TRUNKING_PVC = 50
        CONDUIT_TRUNKING_XLPE = 60
        SHEATH_OTHER = 70
        ARMOUR_ERP_85 = 75
    End Enum

    Enum resistance_element_type
        Cu = 0
        Al = 1
        Steel = 2
    End Enum
    Public GLOBAL_CU_TEMP_COEFFICIENT_20C As Double = 0.004
    Public GLOBAL_AL_TEMP_COEFFICIENT_20C As Double = 0.004
    Public GLOBAL_STEEL_TEMP_COEFFICIENT_20C As Double = 0.0045
End Module
