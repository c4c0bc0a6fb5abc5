' Holds shared electrical constants: conductor materials, a temperature coefficient for each
' material at 20 °C, and an enum that maps cable insulation and sheath kinds to working
' temperatures.
Imports MiviTro.Geometry
Imports MiviTro.Professional.vdCollections
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.Professional.vdObjects
Imports System.Math
Imports MiviTro.Professional.vdPrimaries
Imports MiviTro.Professional.Constants
Imports MiviTro.Professional.ldtDatabases
Imports MiviTro.Professional.ComponentModel
Imports MiviTro.Actions


Public Module Globals

    Public Enum resistance_element_type
        Cu
        Al
        Steel
    End Enum

    ''' <summary>
    ''' These are mutable public fields, not constants, so any code can change them for the whole
    ''' program.
    ''' </summary>
    Public GLOBAL_CU_TEMP_COEFFICIENT_20C As Double = 0.004
    Public GLOBAL_AL_TEMP_COEFFICIENT_20C As Double = 0.004
    Public GLOBAL_STEEL_TEMP_COEFFICIENT_20C As Double = 0.0045

    ''' <summary>
    ''' Several members share one value (PVC, SHEATH_MINERAL_EXPOSED_TO_TOUCH and SHEATH_OTHER are
    ''' all 70), so converting 70 back to a name cannot tell them apart.
    ''' </summary>
    Public Enum Cable_Working_Temp
        PVC = 70
        XLPE = 90
        ARMOUR_PVC = 60
        ARMOUR_XLPE = 80
        SHEATH_MINERAL_EXPOSED_TO_TOUCH = 70
        SHEATH_MINERAL_NOT_EXPOSED_TO_TOUCH = 105
        CONDUIT_TRUNKING_PVC = 50
        CONDUIT_TRUNKING_XLPE = 60
        SHEATH_OTHER = 70
    End Enum

End Module
