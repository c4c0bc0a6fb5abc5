' Builds catalogue records for four BS7870 split-concentric and waveform cable types, three
' aluminium and one copper, and appends them to a caller-supplied Hashtable. Each record is its
' own Hashtable mapping string keys to strings, numbers, parallel string arrays and nested
' Hashtables of armour and neutral section values. The two subs share no state except the cables
' table passed in. Each record is stored under the table's Count at the moment it is added, so the
' order in which the subs are called decides which integer key each cable type gets.
Partial Module load_cables_other

    ''' <summary>
    ''' Appends three records in fixed order (waveform, multicore, single-core); on an empty table
    ''' they land under keys 0, 1 and 2.
    ''' </summary>
    Public Sub load_cable_waveform_SplitConcentric(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        'In GE DESIGNER TABLE A LEFT HAND SIDE
        'cable create
        'categories 
        '1=all_thermal or Buried cables
        '2=all or buried cables+
        '3=in air
        '4=in tray
        '5=trunking
        '6=conduit
        cables.Add(cables.Count, cable)
        ' The record was placed in cables just above, before it had any fields; because the table
        ' holds a reference to it, every Add below still shows up in the catalogue.
        cable.Add("description", "Waveform Cables BS7870")
        cable.Add("description_en", "Waveform Cables BS7870")
        cable.Add("description_new", "Waveform Cables BS7870")
        cable.Add("description_new_en", "Waveform Cables BS7870")
        cable.Add("short_description", "WaveformBS7870/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        ' Both maximum temperatures are 250 and the normal temperature is 90 in all four records
        ' here; only the k factors differ between the aluminium and copper types.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' Both phase-fault k values are 94 for the aluminium records; the copper single-core
        ' record uses 143.
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "BS7870")
        ' Each record has its own pair of table_A/table_V names (W, SM, SS, CuS suffixes), while
        ' "table" is the shared "BS7870" for all of them.
        cable.Add("table_A", "BS7870W_A")
        cable.Add("table_V", "BS7870W_B")
        ' Of the four records built here, only the waveform one sets DNO.
        cable.Add("DNO", True)
        cable.Add("code", "WaveformBS7870/M/Al")
        cable.Add("cpc_default", False)
        ' The Greek armour text and armour_en name the same material, so the two keys must be
        ' changed together.
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        cable.Add("NOIEC", True)
        ' Only the waveform record carries cpc_no_integral and has no neutral armour keys; the
        ' other three set armour_cpc_only and armour_neutral and add N-suffixed tables.
        cable.Add("cpc_no_integral", True)
        cable.Add("form_code", "O")

        ' Category 2 is left out here, whereas both multicore and aluminium single-core records
        ' list all six.
        cable.Add("categories", New Integer() {1, 3, 4, 5, 6})
        '(ΟΗΕ DRAWINGS NORMAL AND DYNAMIC CABLE CARRYING CAPACITY CALCULATION)
        cable.Add("methods", New String() {"A1_17", "A1_30", "A1_37",
                                               "C3_8", "C3_10", "C3_12", "C3_14", "C3_16", "C3_18", "C3_20", "C3_22",
                                               "F6_5",
                                               "G7_9", "H8_9", "I9_9",
                                               "K11_17", "K11_32", "K11_35", "K11_38", "K11_41",
                                               "M13_11",
                                                "U21_2", "V22_2"})


        ' Positions line up with the methods array, 23 entries each: "A1_17" pairs with "13/2/3",
        ' "U21_2" with "23/2/3" and "V22_2" with "24/2/3". Adding a method means inserting at the
        ' same index in all three arrays.
        cable.Add("methods_table", New String() {"13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3",
                                                     "13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3",
                                                     "23/2/3", "24/2/3"})

        ' Single-phase counterpart of methods_table, same 23 positions, with every "/2/3" ending
        ' replaced by "/1/1".
        cable.Add("methods_table1ph", New String() {"13/1/1", "13/1/1", "13/1/1",
                                                     "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                                     "13/1/1",
                                                     "13/1/1", "13/1/1", "13/1/1",
                                                     "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                                     "13/1/1",
                                                     "23/1/1", "24/1/1"})

        ' The ^ operator yields a Double, so this stores 0.01724 as Double; every record here uses
        ' this same value for both CPC and neutral coefficients.
        cable.Add("armourCoefficientR", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientX", 0)

        ' Nested tables are reached through late binding on the Object returned by cable(...),
        ' which only compiles with Option Strict Off. Keys are Double literals, so a lookup with a
        ' boxed Integer 95 would not match the Double key 95.0.
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(95.0, 53.88)
        cable("armourSections3core").add(185.0, 105.12)
        cable("armourSections3core").add(240.0, 105.12)
        cable("armourSections3core").add(300.0, 105.12)
        ' Four-core values are identical to the three-core ones: 95.0 gives 53.88 and 185.0, 240.0
        ' and 300.0 all give 105.12.
        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(95.0, 53.88)
        cable("armourSections4core").add(185.0, 105.12)
        cable("armourSections4core").add(240.0, 105.12)
        cable("armourSections4core").add(300.0, 105.12)

        ' k_CPC_ARMOUR is 143 in every record; the temperature comes from the shared Globals enum,
        ' not a literal.
        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        '''''''''''''''''''''''''' MULTICORE SPLIT CONCENTRIC

        'In GE DESIGNER TABLE A LEFT HAND SIDE
        'cable create
        cable = New Hashtable
        ' Key is the Count at this moment, e.g. 1 when the table started empty. If the caller's
        ' existing keys are not exactly 0 to Count-1, this key can already exist and Hashtable.Add
        ' throws ArgumentException.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Multicore Split Concentric Cables BS7870")
        cable.Add("description_en", "Multicore Split Concentric Cables BS7870")
        cable.Add("description_new", "Multicore Split Concentric Cables BS7870")
        cable.Add("description_new_en", "Multicore Split Concentric Cables BS7870")
        cable.Add("short_description", "SplitConcentricBS7870/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "BS7870")
        cable.Add("table_A", "BS7870SM_A")
        cable.Add("table_V", "BS7870SM_B")
        cable.Add("code", "SplitConcentricBS7870/M/Al")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        ' These two flags go with the N-suffixed coefficient, section and k/temperature keys added
        ' further down for this record.
        cable.Add("armour_cpc_only", True)
        cable.Add("armour_neutral", True)
        cable.Add("NOIEC", True)
        cable.Add("form_code", "O")

        ' All six categories apply to the multicore record.
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6})
        '(ΟΗΕ DRAWINGS NORMAL AND DYNAMIC CABLE CARRYING CAPACITY CALCULATION)
        cable.Add("methods", New String() {"A1_17", "A1_30", "A1_37",
                                               "C3_8", "C3_10", "C3_12", "C3_14", "C3_16", "C3_18", "C3_20", "C3_22",
                                               "F6_5",
                                               "G7_9", "H8_9", "I9_9",
                                               "K11_17", "K11_32", "K11_35", "K11_38", "K11_41",
                                               "M13_11",
                                               "T24_1", "T24_2",
                                                "S23_1", "S23_2"})

        ' 25 positions matching methods. A1 entries map to "1/2/3", C3 through I9 to "3/2/3", K11
        ' and M13 to "13/2/3"; "T24_1" maps to "24/1/1" even in this table, while "T24_2" maps to
        ' "24/2/3".
        cable.Add("methods_table", New String() {"1/2/3", "1/2/3", "1/2/3",
                                                     "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3",
                                                     "3/2/3",
                                                     "3/2/3", "3/2/3", "3/2/3",
                                                     "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3",
                                                     "24/1/1", "24/2/3",
                                                     "23/1/1", "23/2/3"})

        ' Differs from methods_table only at "T24_2" and "S23_2", which become "24/1/1" and
        ' "23/1/1".
        cable.Add("methods_table1ph", New String() {"1/2/3", "1/2/3", "1/2/3",
                                                     "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3", "3/2/3",
                                                     "3/2/3",
                                                     "3/2/3", "3/2/3", "3/2/3",
                                                     "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                                     "13/2/3",
                                                     "24/1/1", "24/1/1",
                                                     "23/1/1", "23/1/1"})

        cable.Add("armourCoefficientR", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientX", 0)

        ' The CPC tables hold only 25.0 and 35.0, both giving 14.37, for two-core and three-core
        ' alike.
        cable.Add("armourSections2core", New Hashtable)
        cable("armourSections2core").add(25.0, 14.37)
        cable("armourSections2core").add(35.0, 14.37)
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(25.0, 14.37)
        cable("armourSections3core").add(35.0, 14.37)

        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        ' The neutral path has its own coefficient keys, currently equal to the CPC ones, so
        ' either can be changed independently.
        cable.Add("armourCoefficientRN", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientXN", 0)

        ' The neutral tables differ from the CPC ones at 35.0: 22.68 here versus 14.37, so a 35
        ' section yields different CPC and neutral values.
        cable.Add("armourSections2coreN", New Hashtable)
        cable("armourSections2coreN").add(25.0, 14.37)
        cable("armourSections2coreN").add(35.0, 22.68)
        cable.Add("armourSections3coreN", New Hashtable)
        cable("armourSections3coreN").add(25.0, 14.37)
        cable("armourSections3coreN").add(35.0, 22.68)

        ' Neutral k and temperature repeat the CPC values, 143 and ARMOUR_XLPE.
        cable.Add("k_N_ARMOUR", 143)
        cable.Add("temp_N_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        '''''''''''''''''''''''''' SINGLE-CORE SPLIT CONCENTRIC

        'In GE DESIGNER TABLE B LEFT HAND SIDE
        'cable create
        cable = New Hashtable
        ' Third record; on an empty starting table it gets key 2.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Single-core Split Concentric Cables BS7870")
        cable.Add("description_en", "Single-core Split Concentric Cables BS7870")
        cable.Add("description_new", "Single-core Split Concentric Cables BS7870")
        cable.Add("description_new_en", "Single-core Split Concentric Cables BS7870")
        cable.Add("short_description", "SplitConcentricBS7870/S/Al")
        cable.Add("element", "Al")
        ' Core "S" is what separates this record from the multicore one; its tables use "SS"
        ' suffixes.
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "BS7870")
        cable.Add("table_A", "BS7870SS_A")
        cable.Add("table_V", "BS7870SS_B")
        cable.Add("code", "SplitConcentricBS7870/S/Al")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        cable.Add("armour_cpc_only", True)
        cable.Add("armour_neutral", True)
        cable.Add("NOIEC", True)
        cable.Add("form_code", "O")

        ' All six categories apply to the aluminium single-core record.
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6})
        '(ΟΗΕ DRAWINGS NORMAL AND DYNAMIC CABLE CARRYING CAPACITY CALCULATION)
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                               "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                               "F6_4", "F6_5",
                                               "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9",
                                               "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                               "M13_10", "M13_11",
                                               "T24_1", "T24_2"})

        ' 44 positions matching methods. Methods come in pairs, so entries alternate "/1/1" and
        ' "/2/3": "A1_16" gives "1/1/1", "A1_17" gives "1/2/3", and "T24_2" gives "24/2/3".
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                                     "3/1/1", "3/2/3",
                                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3",
                                                     "13/1/1", "13/2/3",
                                                     "24/1/1", "24/2/3"})

        ' Every one of the 44 single-phase entries ends in "/1/1", including the "T24" pair.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                       "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                                                       "3/1/1", "3/1/1",
                                                       "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                                                       "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                                       "24/1/1", "24/1/1"})

        cable.Add("armourCoefficientR", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientX", 0)

        ' Key names as they stand: the CPC table uses armourSections2core even though core is "S",
        ' while the neutral table below uses armourSections1coreN. Here 4.0 gives 4.0, and 16.0,
        ' 25.0 and 35.0 give 14.37.
        cable.Add("armourSections2core", New Hashtable)
        cable("armourSections2core").add(4.0, 4.0)
        cable("armourSections2core").add(16.0, 14.37)
        cable("armourSections2core").add(25.0, 14.37)
        cable("armourSections2core").add(35.0, 14.37)

        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        cable.Add("armourCoefficientRN", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientXN", 0)

        ' Matches the CPC table except at 35.0, which gives 22.68.
        cable.Add("armourSections1coreN", New Hashtable)
        cable("armourSections1coreN").add(4.0, 4.0)
        cable("armourSections1coreN").add(16.0, 14.37)
        cable("armourSections1coreN").add(25.0, 14.37)
        cable("armourSections1coreN").add(35.0, 22.68)

        cable.Add("k_N_ARMOUR", 143)
        cable.Add("temp_N_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

    ''' <summary>
    ''' Appends one copper single-core record; when called after load_cable_waveform_SplitConcentric
    ''' on an initially empty table, it gets key 3.
    ''' </summary>
    Public Sub load_cable_SingleCoreSplitConcentricCu(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        '''''''''''''''''''''''''' SINGLE-CORE SPLIT CONCENTRIC

        'In GE DESIGNER TABLE B LEFT HAND SIDE
        'cable create
        cable = New Hashtable
        ' As in the other records, the empty record is added first and filled in by reference.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Single-core Split Concentric Cables BS7870 LSZH")
        cable.Add("description_en", "Single-core Split Concentric Cables BS7870 LSZH")
        cable.Add("description_new", "Single-core Split Concentric Cables BS7870 LSZH")
        cable.Add("description_new_en", "Single-core Split Concentric Cables BS7870 LSZH")
        cable.Add("short_description", "SplitConcentricBS7870/S/Cu")
        ' Element and short_description/code end in Cu; most other fields mirror the aluminium
        ' single-core record.
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' Phase-fault k is 143 here, versus 94 in the aluminium records, and equals k_CPC_ARMOUR.
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "BS7870")
        cable.Add("table_A", "BS7870CuS_A")
        cable.Add("table_V", "BS7870CuS_B")
        cable.Add("code", "SplitConcentricBS7870/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        cable.Add("armour_cpc_only", True)
        cable.Add("armour_neutral", True)
        cable.Add("NOIEC", True)
        cable.Add("form_code", "O")

        ' Category 4 is left out for this copper record, unlike the aluminium single-core one.
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6})
        '(ΟΗΕ DRAWINGS NORMAL AND DYNAMIC CABLE CARRYING CAPACITY CALCULATION)
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                               "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                                               "F6_4", "F6_5",
                                               "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9",
                                               "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                               "M13_10", "M13_11"})

        ' 42 positions, the same pairs as the aluminium single-core record without the "T24" pair,
        ' alternating "/1/1" and "/2/3".
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                                     "3/1/1", "3/2/3",
                                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3",
                                                     "13/1/1", "13/2/3"})

        ' All 42 single-phase entries end in "/1/1".
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                                       "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                                                       "3/1/1", "3/1/1",
                                                       "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1",
                                                       "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1"})

        cable.Add("armourCoefficientR", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientX", 0)

        ' CPC section values repeat the aluminium single-core record: 4.0 gives 4.0, and the other
        ' three give 14.37.
        cable.Add("armourSections2core", New Hashtable)
        cable("armourSections2core").add(4.0, 4.0)
        cable("armourSections2core").add(16.0, 14.37)
        cable("armourSections2core").add(25.0, 14.37)
        cable("armourSections2core").add(35.0, 14.37)

        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

        cable.Add("armourCoefficientRN", 1.724 * 10 ^ -2)
        cable.Add("armourCoefficientXN", 0)

        ' Neutral sections again differ from CPC only at 35.0, which gives 22.68.
        cable.Add("armourSections1coreN", New Hashtable)
        cable("armourSections1coreN").add(4.0, 4.0)
        cable("armourSections1coreN").add(16.0, 14.37)
        cable("armourSections1coreN").add(25.0, 14.37)
        cable("armourSections1coreN").add(35.0, 22.68)

        cable.Add("k_N_ARMOUR", 143)
        cable.Add("temp_N_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

End Module
