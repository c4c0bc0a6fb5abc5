' Builds cable-type records and appends them to a shared catalog Hashtable, plus a stepped
' ambient-air correction lookup. Each loader creates a Hashtable per cable type, stores it in the
' catalog under the catalog's current Count, then fills it with string-keyed properties, so keys
' run 0, 1, 2 and so on in call order. Within a record, the "methods" array pairs by position with
' "methods_table" and "methods_table1ph", so all three must keep the same length and order.
' getCaAirForSSEN is independent of the loaders and shares no state with them.
Imports ElectricalOM.Globals

Module load_cables_other

    ''' <summary>
    ''' Adds two records, multicore then single-core; on an empty catalog they get keys 0 and 1.
    ''' Hashtable is a reference type, so the Adds reach the caller's table whether or not ByRef is
    ''' used. If the catalog already holds a key equal to its Count (for example keys 0 and 2 with
    ''' Count 2), Add throws ArgumentException and loading stops part-way.
    ''' </summary>
    Public Sub load_cable_ConcentricLSZH(ByRef cables As Hashtable)

        Dim tbl_values As Hashtable = Nothing


        tbl_values = New Hashtable
        ' The record is stored before it is filled; because the catalog holds the same reference,
        ' the later Adds still show up through the catalog.
        cables.Add(cables.Count, tbl_values)
        tbl_values.Add("description", "Multicore Concentric BS7870 LSZH")
        tbl_values.Add("description_en", "Multicore Concentric BS7870 LSZH")

        tbl_values.Add("description_new", "Multicore Concentric BS7870 LSZH")
        tbl_values.Add("description_new_en", "Multicore Concentric BS7870 LSZH")
        tbl_values.Add("short_description", "ConcentricLSZHBS7870/M/Al")
        tbl_values.Add("element", "Al")
        tbl_values.Add("core", "M")
        tbl_values.Add("max_temperature1", 250)
        tbl_values.Add("max_temperature2", 250)
        tbl_values.Add("min_temperature", 20)
        tbl_values.Add("normal_temperature", 90)
        tbl_values.Add("k1_PhaseFault", 94)
        tbl_values.Add("k2_PhaseFault", 94)

        tbl_values.Add("table", "BS7870")
        tbl_values.Add("table_A", "BS7870SM_A")
        tbl_values.Add("table_V", "BS7870SM_B")
        tbl_values.Add("code", "ConcentricLSZHBS7870/M/Al")
        tbl_values.Add("cpc_default", False)
        tbl_values.Add("armour", "Χαλκός")
        tbl_values.Add("armour_en", "Copper")
        tbl_values.Add("insulation", "XLPE")
        tbl_values.Add("armour_cpc_only", True)
        tbl_values.Add("armour_neutral", True)
        tbl_values.Add("only_concentric", True)
        tbl_values.Add("NOIEC", True)
        tbl_values.Add("form_code", "O")
        ' Listed categories are 1 to 6; the single-core record below omits 4.
        tbl_values.Add("categories", {1, 2, 3, 4, 5, 6})
        ' 25 method codes; index i here pairs with index i in both table arrays, e.g. index 21
        ' "T24_1" maps to "24/1/1" and index 22 "T24_2" to "24/2/3". Adding or removing a code
        ' without the matching table entries shifts every later pairing.
        tbl_values.Add("methods", {"A1_17", "A1_30", "A1_37" _
                                   , "C3_8", "C3_10", "C3_12", "C3_14", "C3_16", "C3_18", "C3_20", "C3_22" _
                                   , "F6_5", "G7_9", "H8_9", "I9_9" _
                                   , "K11_17", "K11_32", "K11_35", "K11_38", "K11_41" _
                                   , "M13_11" _
                                   , "T24_1", "T24_2" _
                                   , "S23_1", "S23_2"})
        tbl_values.Add("methods_table", {"1/2/3", "1/2/3", "1/2/3" _
                                         , "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3" _
                                         , "3/2/3", "3/2/3", "3/2/3", "3/2/3" _
                                         , "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3" _
                                         , "13/2/3" _
            , "24/1/1", "24/2/3" _
                                         , "23/1/1", "23/2/3"})
        ' Same 25 entries as methods_table except indices 22 and 24 (T24_2, S23_2), which become
        ' "24/1/1" and "23/1/1".
        tbl_values.Add("methods_table1ph", {"1/2/3", "1/2/3", "1/2/3" _
                                         , "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3" _
                                         , "3/2/3", "3/2/3", "3/2/3", "3/2/3" _
                                         , "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3" _
                                         , "13/2/3" _
            , "24/1/1", "24/1/1" _
                                         , "23/1/1", "23/1/1"})
        ' Armour is used both as protective conductor and as neutral (armour_cpc_only,
        ' armour_neutral), so the CPC block here is repeated below with N-suffixed keys and the
        ' same values.
        tbl_values.Add("armourCoefficientR", 0.01885)
        tbl_values.Add("armourCoefficientX", 0)
        ' Keys are Double. Hashtable matches boxed keys with Equals, so a lookup with Integer 25
        ' will not find the 25.0 entry; callers must look up with a Double.
        tbl_values.Add("armourSections3core", New Hashtable)
        ' The ! operator reads the entry by its string key as Object, and .add is then resolved
        ' late-bound at run time, which needs Option Strict Off in this file.
        tbl_values!armourSections3core.add(25.0, 14.5)
        tbl_values!armourSections3core.add(35.0, 20.76)
        tbl_values.Add("k_CPC_ARMOUR", 143)
        tbl_values.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
        tbl_values.Add("armourCoefficientRN", 0.01885)
        tbl_values.Add("armourCoefficientXN", 0)
        ' Neutral copy of the CPC section map; both maps are separate Hashtable instances, so
        ' changing one leaves the other unchanged.
        tbl_values.Add("armourSections3coreN", New Hashtable)
        tbl_values!armourSections3coreN.add(25.0, 14.5)
        tbl_values!armourSections3coreN.add(35.0, 20.76)
        tbl_values.Add("k_N_ARMOUR", 143)
        tbl_values.Add("temp_N_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        ' Reassigning tbl_values only drops the local reference; the multicore record stays in the
        ' catalog.
        tbl_values = New Hashtable
        cables.Add(cables.Count, tbl_values)
        tbl_values.Add("description", "Single-core Concentric BS7870 LSZH")
        tbl_values.Add("description_en", "Single-core Concentric BS7870 LSZH")

        tbl_values.Add("description_new", "Single-core Concentric BS7870 LSZH")
        tbl_values.Add("description_new_en", "Single-core Concentric BS7870 LSZH")
        tbl_values.Add("short_description", "ConcentricLSZHBS7870/S/Al")
        tbl_values.Add("element", "Al")
        tbl_values.Add("core", "S")
        tbl_values.Add("max_temperature1", 250)
        tbl_values.Add("max_temperature2", 250)
        tbl_values.Add("min_temperature", 20)
        tbl_values.Add("normal_temperature", 90)
        tbl_values.Add("k1_PhaseFault", 94)
        tbl_values.Add("k2_PhaseFault", 94)

        tbl_values.Add("table", "BS7870")
        tbl_values.Add("table_A", "BS7870LSZHS_A")
        tbl_values.Add("table_V", "BS7870LSZHS_B")
        tbl_values.Add("code", "ConcentricLSZHBS7870/S/Al")
        tbl_values.Add("cpc_default", False)
        tbl_values.Add("armour", "Χαλκός")
        tbl_values.Add("armour_en", "Copper")
        tbl_values.Add("insulation", "XLPE")
        tbl_values.Add("armour_cpc_only", True)
        tbl_values.Add("armour_neutral", True)
        tbl_values.Add("only_concentric", True)
        tbl_values.Add("NOIEC", True)
        tbl_values.Add("form_code", "O")
        ' Category 4 is absent here, unlike the multicore record.
        tbl_values.Add("categories", {1, 2, 3, 5, 6})
        ' 42 codes in adjacent pairs such as A1_16/A1_17 and K11_40/K11_41. In methods_table the
        ' first of each pair maps to "x/1/1" and the second to "x/2/3", e.g. "C3_7" gives "3/1/1"
        ' and "C3_8" gives "3/2/3". There are no T24 or S23 codes, unlike the multicore record.
        tbl_values.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37" _
                                   , "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17" _
                                   , "C3_18", "C3_19", "C3_20", "C3_21", "C3_22" _
                                   , "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32" _
                                   , "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41" _
                                   , "M13_10", "M13_11"})
        tbl_values.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3" _
        , "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3" _
        , "3/1/1", "3/2/3", "3/1/1", "3/2/3" _
        , "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3" _
        , "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3"})
        ' Every one of the 42 single-phase entries ends in "/1/1"; only the leading field follows
        ' methods_table.
        tbl_values.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1" _
        , "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1" _
        , "3/1/1", "3/1/1", "3/1/1", "3/1/1" _
        , "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1" _
        , "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1"})

        tbl_values.Add("armourCoefficientR", 0.01885)
        tbl_values.Add("armourCoefficientX", 0)
        ' Key names differ from the multicore record: the CPC map is armourSections2core and the
        ' neutral map armourSections1coreN. A consumer must read the name that matches the record,
        ' or it gets Nothing from the Hashtable. Keys 16.0 and 25.0 both map to 14.5.
        tbl_values.Add("armourSections2core", New Hashtable)
        tbl_values!armourSections2core.add(4.0, 4.0)
        tbl_values!armourSections2core.add(16.0, 14.5)
        tbl_values!armourSections2core.add(25.0, 14.5)
        tbl_values!armourSections2core.add(35.0, 20.76)
        tbl_values.Add("k_CPC_ARMOUR", 143)
        tbl_values.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        tbl_values.Add("armourCoefficientRN", 0.01885)
        tbl_values.Add("armourCoefficientXN", 0)
        tbl_values.Add("armourSections1coreN", New Hashtable)
        tbl_values!armourSections1coreN.add(4.0, 4.0)
        tbl_values!armourSections1coreN.add(16.0, 14.5)
        tbl_values!armourSections1coreN.add(25.0, 14.5)
        tbl_values!armourSections1coreN.add(35.0, 20.76)
        tbl_values.Add("k_N_ARMOUR", 143)
        tbl_values.Add("temp_N_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
    End Sub

    ''' <summary>
    ''' Adds two aluminium Wavecon records. Unlike the concentric records they carry "Standard",
    ''' "k_cpc" and "3POnly" keys and have no neutral-armour keys. On a fresh catalog after
    ''' load_cable_ConcentricLSZH they would take keys 2 and 3.
    ''' </summary>
    Public Sub load_cable_SEE_BunchedWaveconCablesSEE(ByRef cables As Hashtable)
        Dim tbl_values As Hashtable = Nothing
        tbl_values = New Hashtable
        cables.Add(cables.Count, tbl_values)

        tbl_values.Add("Standard", "SSEN")
        tbl_values.Add("description", "Bunched Wavecon Cable (BWC)")
        tbl_values.Add("description_en", "Bunched Wavecon Cable (BWC)")
        tbl_values.Add("description_new", "Bunched Wavecon Cable (BWC)")
        tbl_values.Add("description_new_en", "Bunched Wavecon Cable (BWC)")
        tbl_values.Add("short_description", "SSEN-BWC/M/Al")
        tbl_values.Add("element", "Al")
        tbl_values.Add("core", "S")
        tbl_values.Add("max_temperature1", 250)
        tbl_values.Add("max_temperature2", 250)
        tbl_values.Add("min_temperature", 20)
        tbl_values.Add("normal_temperature", 90)
        tbl_values.Add("k1_PhaseFault", 94)
        tbl_values.Add("k2_PhaseFault", 94)
        tbl_values.Add("k_cpc", 143)

        tbl_values.Add("table", "Tbl.7.1")
        tbl_values.Add("table_A", "SSEN_BWC_A")
        tbl_values.Add("table_V", "SSEN_BWC_B")
        tbl_values.Add("code", "SSEN-BWC/M/Al")
        tbl_values.Add("cpc_default", False)
        tbl_values.Add("armour", "Όχι")
        tbl_values.Add("armour_en", "No")
        tbl_values.Add("insulation", "XLPE")
        ' Only the Wavecon records set "3POnly"; in the concentric records a lookup of this key
        ' returns Nothing.
        tbl_values.Add("3POnly", True)

        tbl_values.Add("form_code", "O")
        tbl_values.Add("categories", {1, 3, 4, 5, 6})
        ' 11 codes paired by position with the two table arrays below. The first nine map to
        ' "13/2/3", while U21_2 maps to "23/2/3" and V22_2 to "24/2/3". The order must stay in
        ' step across all three arrays.
        tbl_values.Add("methods", {"A1_3" _
                                    , "C3_8" _
                                    , "C3_12" _
                                    , "C3_14" _
                                    , "C3_22" _
                                    , "K11_42" _
                                    , "K11_3" _
                                   , "K11_36" _
                                   , "M13_11" _
                                   , "U21_2" _
                                   , "V22_2"})
        tbl_values.Add("methods_table", {"13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "23/2/3" _
                                        , "24/2/3"})

        ' Single-phase twin of methods_table: the same leading field at each index, with every
        ' entry ending "/1/1".
        tbl_values.Add("methods_table1ph", {"13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                       , "13/1/1" _
                                       , "13/1/1" _
                                       , "23/1/1" _
                                       , "24/1/1"})

        ' The resistance coefficient differs from the 0.01885 of the concentric records. Section
        ' map values here are boxed Integer (95, 185), whereas the concentric maps hold Double. A
        ' reader should convert, e.g. with CDbl, rather than DirectCast to Double.
        tbl_values.Add("armourCoefficientR", 0.01724)
        tbl_values.Add("armourCoefficientX", 0)
        tbl_values.Add("armourSections2core", New Hashtable)
        tbl_values!armourSections2core.add(185.0, 95)
        tbl_values!armourSections2core.add(300.0, 185)
        tbl_values.Add("k_CPC_ARMOUR", 143)
        tbl_values.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        ' Second record with the same data as the first, differing only in the description,
        ' short_description and code strings. Edits to shared values must be made in both records.
        tbl_values = New Hashtable
        cables.Add(cables.Count, tbl_values)
        tbl_values.Add("Standard", "SSEN")
        tbl_values.Add("description", "Bunched Wavecon Cable (BWC) LS0H")
        tbl_values.Add("description_en", "Bunched Wavecon Cable (BWC) LS0H")
        tbl_values.Add("description_new", "Bunched Wavecon Cable (BWC) LS0H")
        tbl_values.Add("description_new_en", "Bunched Wavecon Cable (BWC) LS0H")
        tbl_values.Add("short_description", "SSEN-BWC-LS0H/M/Al")
        tbl_values.Add("element", "Al")
        tbl_values.Add("core", "S")
        tbl_values.Add("max_temperature1", 250)
        tbl_values.Add("max_temperature2", 250)
        tbl_values.Add("min_temperature", 20)
        tbl_values.Add("normal_temperature", 90)
        tbl_values.Add("k1_PhaseFault", 94)
        tbl_values.Add("k2_PhaseFault", 94)
        tbl_values.Add("k_cpc", 143)

        tbl_values.Add("table", "Tbl.7.1")
        tbl_values.Add("table_A", "SSEN_BWC_A")
        tbl_values.Add("table_V", "SSEN_BWC_B")
        tbl_values.Add("code", "SSEN-BWC-LS0H/M/Al")
        tbl_values.Add("cpc_default", False)
        tbl_values.Add("armour", "Όχι")
        tbl_values.Add("armour_en", "No")
        tbl_values.Add("insulation", "XLPE")
        tbl_values.Add("3POnly", True)
        tbl_values.Add("form_code", "O")
        ' Same category list as the plain BWC record; neither includes 2.
        tbl_values.Add("categories", {1, 3, 4, 5, 6})
        tbl_values.Add("methods", {"A1_3" _
                                    , "C3_8" _
                                    , "C3_12" _
                                    , "C3_14" _
                                    , "C3_22" _
                                    , "K11_42" _
                                    , "K11_3" _
                                   , "K11_36" _
                                   , "M13_11" _
                                   , "U21_2" _
                                   , "V22_2"})
        tbl_values.Add("methods_table", {"13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "13/2/3" _
                                        , "23/2/3" _
                                        , "24/2/3"})

        tbl_values.Add("methods_table1ph", {"13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                        , "13/1/1" _
                                       , "13/1/1" _
                                       , "13/1/1" _
                                       , "23/1/1" _
                                       , "24/1/1"})

        tbl_values.Add("armourCoefficientR", 0.01724)
        tbl_values.Add("armourCoefficientX", 0)
        tbl_values.Add("armourSections2core", New Hashtable)
        tbl_values!armourSections2core.add(185.0, 95)
        tbl_values!armourSections2core.add(300.0, 185)
        tbl_values.Add("k_CPC_ARMOUR", 143)
        tbl_values.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
    End Sub

    ''' <summary>
    ''' Steps through 5-degree bands with inclusive upper bounds: 30 or below gives 1, 37 fails the
    ''' 35 test and passes the 40 test to give 0.91, exactly 40 also gives 0.91, and 80.1 gives
    ''' 0.29. Negative or very low temperatures fall into the first band and return 1. The Double
    ''' result is returned boxed as Object.
    ''' </summary>
    Public Function getCaAirForSSEN(ByVal temp As Double) As Object
        ' This starting value is returned as-is only for NaN, since every comparison with NaN is
        ' False and no branch runs.
        Dim ca As Double = 1
        If temp <= 30 Then
            ca = 1
        ElseIf temp <= 35 Then
            ca = 0.96
        ElseIf temp <= 40 Then
            ca = 0.91
        ElseIf temp <= 45 Then
            ca = 0.87
        ElseIf temp <= 50 Then
            ca = 0.82
        ElseIf temp <= 55 Then
            ca = 0.76
        ElseIf temp <= 60 Then
            ca = 0.71
        ElseIf temp <= 65 Then
            ca = 0.65
        ElseIf temp <= 70 Then
            ca = 0.58
        ElseIf temp <= 75 Then
            ca = 0.5
        ElseIf temp <= 80 Then
            ca = 0.41
        ElseIf temp > 80 Then
            ca = 0.29
        End If
        Return ca
    End Function

End Module
