Partial Module Globals
    ''' <summary>
    ''' Installation-method categories of a cable table entry ("categories"). The values are the
    ''' 1-based positions in load_data.Method_Catgories_En: 1 on or spaced from a surface,
    ''' 2 in conduit, 3 in trunking, 4 in ground, 5 direct in wall, 6 on tray, ladder or in free
    ''' air, 7 in window frame, 8 in floor troughs or trenches.
    ''' </summary>
    Enum cableCategory
        stdSinC3CrouteElectricity = 1
        stdSinC2 = 2
        stdSinC4 = 3
        stdSinD5 = 4
        stdSinC3CrouteSewage = 5
        stdSinC3CrouteR1_2_3 = 6
        ElectricalUtilitiesStdSinC3C = 7
        ElectricalUtilitiesStdSinF = 8
    End Enum

    ''' <summary>
    ''' Short names for the same category numbers as cableCategory.
    ''' </summary>
    Enum Cable_Category
        BL = 1
        E = 4
        TL = 6
    End Enum

    ''' <summary>
    ''' The category numbers (as in cableCategory) of the flexible cables' table entries.
    ''' </summary>
    Public NotInheritable Class ELECTRICAL_APPLICATION_declaration
        Public Const ELECTRIC_INSTALATION As Integer = 1
        Public Const OTHER As Integer = 6
    End Class
End Module
