' Fills a caller-supplied Hashtable with cable definitions, each itself a Hashtable mapping string
' keys to descriptions, conductor material, temperatures, k factors, lookup-table names and
' installation-method codes. Every sub appends its entries under integer keys taken from the outer
' table's Count at the moment of insertion, so repeated calls keep numbering on from whatever is
' already there. The subs share no state and can run in any order; they only rely on the next
' Count value not already being a key in the outer table. Entries differ in which optional keys
' they carry, so readers must cope with keys that some cables lack.
Partial Module load_cables_other
    ''' <summary>
    ''' Appends four entries in a fixed order: 658TQ single core, 658TQ multicore, 657TQ single
    ''' core, 657TQ multicore, so with an empty table they get keys 0 to 3. Calling it twice appends
    ''' four more copies under keys 4 to 7 rather than failing, because only the outer integer key
    ''' is checked for duplicates.
    ''' </summary>
    Friend Sub BS_6883_658TQ_Type_SW4_Armoured_Cable(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The entry goes into the outer table before it is filled; because the Hashtable holds the
        ' reference, the Adds below still show up through cables. Hashtable.Add throws
        ' ArgumentException if the current Count is already a key, which can happen when the
        ' caller's table has gaps or non-sequential keys.
        cables.Add(cables.Count, cable)

        ' Each key may be added once per entry; a second cable.Add with the same key on the same
        ' entry throws, so edits must change the existing line rather than add another.
        cable.Add("description", "BS 6883 / 658TQ Single Core Type SW4 Armoured Cable")
        cable.Add("description_en", "BS 6883 / 658TQ Single Core Type SW4 Armoured Cable")
        cable.Add("description_new", "BS 6883 / 658TQ Single Core Type SW4 Armoured Cable")
        cable.Add("description_new_en", "BS 6883 / 658TQ Single Core Type SW4 Armoured Cable")
        cable.Add("short_description", "BS6883-658TQ/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Temperatures and k factors are stored boxed as Integer, so code reading them back needs
        ' a converting cast such as CType or CInt; DirectCast to Double would fail at run time.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "EN60228")
        ' table_A, table_V and table_DC hold only names of other tables, not the tables
        ' themselves, so whatever looks them up must use exactly the same spelling.
        cable.Add("table_A", "BS6883-658TQ_S_A")
        cable.Add("table_V", "BS6883-658TQ_S_B")
        cable.Add("table_DC", "BS6883-658TQ_S_B_DC")
        cable.Add("code", "BS6883-658TQ/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' categories is a plain Integer array, so membership is tested with Array.IndexOf or a
        ' Contains extension rather than a collection method.
        cable.Add("categories", New Integer() {1, 6})

        ' methods, methods_table and methods_table1ph are parallel arrays of 18 items paired by
        ' index, so adding a method means inserting a matching string at the same position in all
        ' three. For example index 1 is A1_17, paired with 1/2/3 in methods_table and 1/1/1 in
        ' methods_table1ph.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        ' Even positions hold 1/1/1 and odd positions 1/2/3, following the pairs of method codes
        ' above; index 0, A1_16, gives 1/1/1 and index 17, M13_11, gives 1/2/3.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' Every position in this variant is 1/1/1, so for these cables the method code never
        ' changes the string read from this array.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' Reuses the local variable for a new Hashtable; the previous entry stays reachable
        ' through cables, so nothing written above is lost.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "BS 6883 / 658TQ Multicore Type SW4 Armoured Cable")
        cable.Add("description_en", "BS 6883 / 658TQ Multicore Type SW4 Armoured Cable")
        cable.Add("description_new", "BS 6883 / 658TQ Multicore Type SW4 Armoured Cable")
        cable.Add("description_new_en", "BS 6883 / 658TQ Multicore Type SW4 Armoured Cable")
        cable.Add("short_description", "BS6883-658TQ/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "EN60228")
        cable.Add("table_A", "BS6883-658TQ_M_A")
        cable.Add("table_V", "BS6883-658TQ_M_B")
        cable.Add("table_DC", "BS6883-658TQ_M_B_DC")
        cable.Add("code", "BS6883-658TQ/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})

        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "BS 6883 / 657TQ Single Core Type SW4 Un-Armoured Cable")
        cable.Add("description_en", "BS 6883 / 657TQ Single Core Type SW4 Un-Armoured Cable")
        cable.Add("description_new", "BS 6883 / 657TQ Single Core Type SW4 Un-Armoured Cable")
        cable.Add("description_new_en", "BS 6883 / 657TQ Single Core Type SW4 Un-Armoured Cable")
        cable.Add("short_description", "BS6883-657TQ/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "EN60228")
        ' These three table names repeat the 658TQ single-core strings exactly, so lookups by them
        ' reach the same tables as the first entry; only the descriptions, short_description and
        ' code keep the 657TQ entry distinct.
        cable.Add("table_A", "BS6883-658TQ_S_A")
        cable.Add("table_V", "BS6883-658TQ_S_B")
        cable.Add("table_DC", "BS6883-658TQ_S_B_DC")
        cable.Add("code", "BS6883-657TQ/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})

        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "BS 6883 / 657TQ Multicore Type SW4 Un-Armoured Cable")
        cable.Add("description_en", "BS 6883 / 657TQ Multicore Type SW4 Un-Armoured Cable")
        cable.Add("description_new", "BS 6883 / 657TQ Multicore Type SW4 Un-Armoured Cable")
        cable.Add("description_new_en", "BS 6883 / 657TQ Multicore Type SW4 Un-Armoured Cable")
        cable.Add("short_description", "BS6883-657TQ/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "EN60228")
        ' As with the 657TQ single-core entry, the table names are shared with the 658TQ multicore
        ' entry and only code and the description strings differ.
        cable.Add("table_A", "BS6883-658TQ_M_A")
        cable.Add("table_V", "BS6883-658TQ_M_B")
        cable.Add("table_DC", "BS6883-658TQ_M_B_DC")
        cable.Add("code", "BS6883-657TQ/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})

        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''' ΑΛΟΥΜΙΝΙΟΥ ΣΥΡΜΑΤΣ '''''''''''''''''''''''''''''''''''''''''''
    Friend Sub load_cables_al_en(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        ' Appends two aluminium entries, single core then multicore. These carry a Standard key
        ' written with a capital S and have no table_DC or form_code key; a Hashtable indexer
        ' returns Nothing for a key it lacks, and the default comparer is case-sensitive, so
        ' readers must match the spelling and handle the missing keys.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Single-core 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_en", "Single-core 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_new", "Single-core 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_new_en", "Single-core 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("short_description", "YAKXS/S/Al")
        cable.Add("element", "Al")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' The k factors here are 94 where the copper entries above use 143; they are fixed values
        ' copied into the entry, not computed.
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "YAKXS")
        cable.Add("table_A", "YAKXS_A")
        cable.Add("table_V", "YAKXS_B")
        cable.Add("code", "YAKXS/S/Al")
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        ' categories includes 4 here, which no other entry in this module has.
        cable.Add("categories", New Integer() {1, 4, 6})

        ' 22 methods: the first 18 match the copper BS 6883 entries, and the last four add S23 and
        ' V22 codes whose table strings begin with 23 instead of 1, keeping the same even/odd
        ' pattern.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "V22_3", "V22_4"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "23/1/1", "23/2/3", "23/1/1", "23/2/3"})
        ' Still index-parallel with methods: positions 18 to 21 switch to 23/1/1 to follow the
        ' four extra method codes.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "23/1/1", "23/1/1", "23/1/1", "23/1/1"})

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Multicore 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_en", "Multicore 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_new", "Multicore 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("description_new_en", "Multicore 90°C XLPE insulation EN 60228 non-armoured YAKXS 0,6/1kV")
        cable.Add("short_description", "YAKXS/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "YAKXS")
        cable.Add("table_A", "YAKXS_A")
        cable.Add("table_V", "YAKXS_B")
        cable.Add("code", "YAKXS/M/Al")
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("categories", New Integer() {1, 4, 6})

        ' The multicore entry ends with T24_1 and T24_2 where the single-core one ends with V22_3
        ' and V22_4, so the two aluminium entries do not share their last pair of methods.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_1", "T24_2"})
        ' Odd positions among the last four use 23/3/3 here, against 23/2/3 in the single-core
        ' entry; index 19, S23_12, maps to 23/3/3 for multicore but 23/2/3 for single core.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "23/1/1", "23/3/3", "23/1/1", "23/3/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "23/1/1", "23/1/1", "23/1/1", "23/1/1"})

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''' Prysmian ΓΡΑΜΜΩΤΑ '''''''''''''''''''''''''''''''''''''''''''
    Friend Sub load_cables_fpPlus(ByRef cables As Hashtable)
        ' Appends one entry. It carries methods but no methods_table or methods_table1ph arrays,
        ' so code that pairs methods by index with those arrays finds them missing for this cable.
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Prysmian FP PLUS Fire Resistant (Run to 70 °C)")
        cable.Add("description_en", "Prysmian FP PLUS Fire Resistant (Run to 70 °C)")
        cable.Add("description_new", "Prysmian FP PLUS Fire Resistant (Run to 70 °C)")
        cable.Add("description_new_en", "Prysmian FP PLUS Fire Resistant (Run to 70 °C)")
        cable.Add("short_description", "FP PLUS")
        cable.Add("element", "Cu") 'υλικό αγωγού Cu/Al
        ' FP is set only on the two fpPlus entries; every other entry in this module lacks the key
        ' altogether rather than holding False.
        cable.Add("FP", True) 'fire proof Yes/No
        cable.Add("core", "M") 'Αριθμος αγωγών του καλωδίου ΥΠΕΡΙΣΧΥΕΙ ΓΙΑ EN0035 S ΣΗΜΑΙΝΕΙ ΜΟΝΟΠΩΛΙΚΟ αλλιώς ΠΟΛΥΠΩΛΙΚΟ
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 160)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 115)
        cable.Add("table", "Prysmian")
        cable.Add("table_A", "PirelliLSXScreened_A")
        cable.Add("table_V", "PirelliLSXScreened_B")
        cable.Add("code", "FPPLUS/M/Cu")
        ' code identifies this cable while code_tables names the screened-cable data; both fpPlus
        ' entries and the LSX entry carry the same code_tables, table, table_A and table_V, so all
        ' three read the same tables.
        cable.Add("code_tables", "PirelliLSXScreened/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "FPPLUS")
        ' ItLimitsMin and ItLimitsMax are boxed as Double, unlike the Integer temperatures, so a
        ' reader must convert rather than assume one numeric type across keys.
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 4.0)

        ' Six categories here, against two or three in the entries from the other subs.
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})

        ' 50 method codes with no matching table arrays; K11_35 is listed before K11_34, so code
        ' relying on position must take the list as written.
        cable.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3", "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "I9_3", "I9_4", "K11_8", "K11_9", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})
        ' The armour keys are added after methods here; a Hashtable keeps no insertion order, so
        ' this placement has no effect on lookups.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
    End Sub
    ''' <summary>
    ''' Holds the same keys and values as load_cables_fpPlus except the description strings,
    ''' short_description and code, so those fields are the only way to tell the two apart; a change
    ''' to one entry is not carried over to the other.
    ''' </summary>
    Friend Sub load_cables_fpPlus_Enhanced(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Prysmian FP PLUS 'ENHANCED' Fire Resistant (Run to 70 °C)")
        cable.Add("description_en", "Prysmian FP PLUS 'ENHANCED' Fire Resistant (Run to 70 °C)")
        cable.Add("description_new", "Prysmian FP PLUS 'ENHANCED' Fire Resistant (Run to 70 °C)")
        cable.Add("description_new_en", "Prysmian FP PLUS 'ENHANCED' Fire Resistant (Run to 70 °C)")
        cable.Add("short_description", "FP PLUS ENHANCED")
        cable.Add("element", "Cu") 'υλικό αγωγού Cu/Al
        cable.Add("FP", True) 'fire proof Yes/No
        cable.Add("core", "M") 'Αριθμος αγωγών του καλωδίου ΥΠΕΡΙΣΧΥΕΙ ΓΙΑ EN0035 S ΣΗΜΑΙΝΕΙ ΜΟΝΟΠΩΛΙΚΟ αλλιώς ΠΟΛΥΠΩΛΙΚΟ
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 160)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 115)
        cable.Add("table", "Prysmian")
        cable.Add("table_A", "PirelliLSXScreened_A")
        cable.Add("table_V", "PirelliLSXScreened_B")
        cable.Add("code", "FPPLUSENHANCED/M/Cu")
        cable.Add("code_tables", "PirelliLSXScreened/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "FPPLUS")
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 4.0)

        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})

        cable.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3", "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "I9_3", "I9_4", "K11_8", "K11_9", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
    End Sub
    ''' <summary>
    ''' Differs from the fpPlus entries by having no FP key, form_code LSX, ItLimitsMin 1.5 instead
    ''' of 1.0, and two extra cpc_screened_BS8436 keys, while sharing their tables, categories and
    ''' method list.
    ''' </summary>
    Friend Sub load_cables_LSXAFUMEX(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "Prysmian AFUMEX LSX LSZH Screened Wiring Cable (Run to 70 °C)")
        cable.Add("description_en", "Prysmian AFUMEX LSX LSZH Screened Wiring Cable (Run to 70 °C)")
        cable.Add("description_new", "Prysmian AFUMEX LSX LSZH Screened Wiring Cable (Run to 70 °C)")
        cable.Add("description_new_en", "Prysmian AFUMEX LSX LSZH Screened Wiring Cable (Run to 70 °C)")
        cable.Add("short_description", "AFUMEX LSX")
        cable.Add("element", "Cu") 'υλικό αγωγού Cu/Al
        cable.Add("core", "M") 'Αριθμος αγωγών του καλωδίου ΥΠΕΡΙΣΧΥΕΙ ΓΙΑ EN0035 S ΣΗΜΑΙΝΕΙ ΜΟΝΟΠΩΛΙΚΟ αλλιώς ΠΟΛΥΠΩΛΙΚΟ
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 160)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 115)
        cable.Add("table", "Prysmian")
        cable.Add("table_A", "PirelliLSXScreened_A")
        cable.Add("table_V", "PirelliLSXScreened_B")
        cable.Add("code", "AFUMEXLSX/M/Cu")
        cable.Add("code_tables", "PirelliLSXScreened/M/Cu")
        cable.Add("cpc_default", True)
        ' A List(Of Double) rather than an array like the other collections in the module; its
        ' three sizes 1.0, 1.5 and 2.5 are stored in ascending order, and cpc_screened_BS8436_note
        ' below is boxed as Integer.
        cable.Add("cpc_screened_BS8436_csa", New List(Of Double) From {1.0, 1.5, 2.5})
        cable.Add("cpc_screened_BS8436_note", 1)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "LSX")
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 4.0)

        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})

        ' Same 50 method codes, in the same order, as both fpPlus entries, and again with no table
        ' arrays to pair them with.
        cable.Add("methods", New String() {"A1_9", "A1_10", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "E5_1", "E5_2", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_2", "F6_3", "D4_7", "D4_8", "D4_9", "D4_10", "G7_3", "G7_4", "H8_3", "H8_4", "I9_3", "I9_4", "K11_8", "K11_9", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_3", "M13_4"})
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

    End Sub

End Module
