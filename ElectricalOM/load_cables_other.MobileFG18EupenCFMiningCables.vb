' Fills a shared Hashtable of cable definitions with fixed entries for mobile rubber,
' braided-shield, instrumentation, drag-chain and mining cable types. Each Sub receives the
' collection and creates one Hashtable per cable. It stores that table under the integer key equal
' to the collection's Count at that moment, then fills it with string keys such as descriptions,
' temperatures, k values, table names and installation method lists. The Subs share nothing but
' the collection passed in. The order in which callers run them decides which integer key each
' cable gets, and calling a Sub twice stores a second copy of its entries under new keys.
Partial Module load_cables_other

    ''' <summary>
    ''' Adds four H07RN-F entries in this order: single-core 60°C, single-core 85°C, multi-core
    ''' 60°C, multi-core 85°C. From an empty collection they take keys 0, 1, 2 and 3. They differ
    ''' only in descriptions, core letter, temperatures, k values, code and table names.
    ''' </summary>
    Sub load_cable_H07RN_F_Mobile(ByRef cables As Hashtable)
        ' One local is reused for every entry. Pointing it at a New Hashtable leaves the previous
        ' entry intact, because the collection still holds its own reference to that earlier
        ' table.
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The entry is stored before its fields are filled. This works because the collection
        ' refers to the same Hashtable object, so the Add calls below show up through cables. The
        ' key is the current Count, for example 5 when five entries exist. Hashtable.Add throws
        ' ArgumentException if that key is already taken, which can only happen if the existing
        ' keys are not exactly 0 to Count minus 1.
        cables.Add(cables.Count, cable)

        ' Each field key may appear only once per entry, because Hashtable.Add throws on a
        ' repeated key. To change a value, edit the existing line rather than adding another.
        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 60°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 60°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 60°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 60°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F60-M/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Both maximum temperatures are 200 for the 60°C variants and 220 for the 85°C variants.
        ' min_temperature is 20 on every entry in this file.
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        ' The two k values are equal here. 141 goes with normal 60 and maximum 200, while the 85°C
        ' entries use 134 with maximum 220.
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07RN-F")
        ' The names are built from the family, the core letter, M and the normal temperature, plus
        ' a suffix. Single-core at 60 gives H07RN-F-S-M-60_A, H07RN-F-S-M-60_B for table_V and
        ' H07RN-F-S-M-60_B_DC.
        cable.Add("table_A", "H07RN-F-S-M-60_A")
        cable.Add("table_V", "H07RN-F-S-M-60_B")
        cable.Add("table_DC", "H07RN-F-S-M-60_B_DC")
        ' code repeats short_description for the H07RN-F and FG18OH2M16 entries. The EUPEN,
        ' Chainflex and BS6708 entries use a code that differs from their short_description.
        cable.Add("code", "H07RN-F60-M/S/Cu")
        cable.Add("cpc_default", False)
        ' armour holds the Greek text and armour_en the English No. Every entry in this file sets
        ' both.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' categories is {1, 6} on every entry in this file.
        cable.Add("categories", New Integer() {1, 6})
        ' Every entry here gets the same 18 method identifiers. They come as nine pairs with a
        ' shared prefix and consecutive numbers, such as A1_16 and A1_17.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        ' There are 18 values, one per identifier in methods. They alternate 1/1/1 and 1/2/3, so
        ' at each index the first method of a pair sits opposite 1/1/1 and the second opposite
        ' 1/2/3. Every line builds a new array, so editing one entry's array leaves the others
        ' unchanged.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' This array also has 18 values, but it holds 1/1/1 at every position.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 85°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 85°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 85°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 85°C Single-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F85-M/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Raising normal_temperature to 85 moves both maxima to 220 and both k values to 134. The
        ' 60 in the table names and code becomes 85.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-S-M-85_A")
        cable.Add("table_V", "H07RN-F-S-M-85_B")
        cable.Add("table_DC", "H07RN-F-S-M-85_B_DC")
        cable.Add("code", "H07RN-F85-M/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' The core letter changes from S to M here. That changes the matching segment of
        ' short_description, code and the table names, for example H07RN-F-M-M-60_A.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 60°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 60°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 60°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 60°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F60-M/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-M-M-60_A")
        cable.Add("table_V", "H07RN-F-M-M-60_B")
        cable.Add("table_DC", "H07RN-F-M-M-60_B_DC")
        cable.Add("code", "H07RN-F60-M/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' This entry has the same temperatures, k values and lists as the second entry. Only the
        ' core letter, the descriptions and the derived names differ.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Flexible Rubber 85°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_en", "Flexible Rubber 85°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new", "Flexible Rubber 85°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("description_new_en", "Flexible Rubber 85°C Multi-core for mobile service, H07RN-F EN 50525-2-21")
        cable.Add("short_description", "H07RN-F85-M/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "H07RN-F")
        cable.Add("table_A", "H07RN-F-M-M-85_A")
        cable.Add("table_V", "H07RN-F-M-M-85_B")
        cable.Add("table_DC", "H07RN-F-M-M-85_B_DC")
        cable.Add("code", "H07RN-F85-M/M/Cu")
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


    ''' <summary>
    ''' Adds one multi-core FG18OH2M16 entry. Its table names leave out the core and temperature
    ''' segments used for H07RN-F and simply append _A, _B and _B_DC to the family name.
    ''' </summary>
    Sub load_cable_FG18OH2M16(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Energy, signalling or controls with copper braid shield LSZH EN 60228 Class 5")
        cable.Add("description_en", "Energy, signalling or controls with copper braid shield LSZH EN 60228 Class 5")
        cable.Add("description_new", "Energy, signalling or controls with copper braid shield LSZH EN 60228 Class 5")
        cable.Add("description_new_en", "Energy, signalling or controls with copper braid shield LSZH EN 60228 Class 5")
        cable.Add("short_description", "FG18OH2M16/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        ' Normal 90 with maximum 220 and k 143. The two Chainflex entries below use the same three
        ' values.
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "FG18OH2M16")
        cable.Add("table_A", "FG18OH2M16_A")
        cable.Add("table_V", "FG18OH2M16_B")
        cable.Add("table_DC", "FG18OH2M16_B_DC")
        cable.Add("code", "FG18OH2M16/M/Cu")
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

    ''' <summary>
    ''' Adds one multi-core EUPEN instrumentation entry. It is the only entry in this file whose two
    ''' maximum temperatures and two k values differ.
    ''' </summary>
    Sub load_cable_EUPEN_MSR_2X_C_HV(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "EUPEN MSR-2X(C)HV Instrumentation Cable")
        cable.Add("description_en", "EUPEN MSR-2X(C)HV Instrumentation Cable")
        cable.Add("description_new", "EUPEN MSR-2X(C)HV Instrumentation Cable")
        cable.Add("description_new_en", "EUPEN MSR-2X(C)HV Instrumentation Cable")
        cable.Add("short_description", "MSR-2X(C)HV")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' max_temperature1 160 goes with k1_PhaseFault 115, and max_temperature2 140 with
        ' k2_PhaseFault 103. Code that reads only the first of each pair sees 160 and 115.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        ' table is just EUPEN, while table_A, table_V and table_DC keep the parentheses of the
        ' product name, for example EUPEN_MSR-2X(C)HV_A.
        cable.Add("table", "EUPEN")
        cable.Add("table_A", "EUPEN_MSR-2X(C)HV_A")
        cable.Add("table_V", "EUPEN_MSR-2X(C)HV_B")
        cable.Add("table_DC", "EUPEN_MSR-2X(C)HV_B_DC")
        cable.Add("code", "EUPEN_MSR-2X(C)HV/M/Cu")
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

    ''' <summary>
    ''' Adds two Chainflex entries, single-core CF300.UL.D first and multi-core CF37.D second. From
    ''' an empty collection they take keys 0 and 1.
    ''' </summary>
    Sub load_cables_CF37D_CF300ULD(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Chainflex® CF300.UL.D Single-core cable")
        cable.Add("description_en", "Chainflex® CF300.UL.D Single-core cable")
        cable.Add("description_new", "Chainflex® CF300.UL.D Single-core cable")
        cable.Add("description_new_en", "Chainflex® CF300.UL.D Single-core cable")
        cable.Add("short_description", "Chainflex CF300.UL.D")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' table keeps the dots of the product name. The derived table names and code use hyphens
        ' instead, giving CF300-UL-D_A and CF300-UL-D/S/Cu.
        cable.Add("table", "CF300.UL.D")
        cable.Add("table_A", "CF300-UL-D_A")
        cable.Add("table_V", "CF300-UL-D_B")
        cable.Add("table_DC", "CF300-UL-D_B_DC")
        cable.Add("code", "CF300-UL-D/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' The local now points at a fresh table for CF37.D. The CF300.UL.D entry already stored is
        ' not affected.
        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "Chainflex® CF37.D Multicore motor cable")
        cable.Add("description_en", "Chainflex® CF37.D Multicore motor cable")
        cable.Add("description_new", "Chainflex® CF37.D Multicore motor cable")
        cable.Add("description_new_en", "Chainflex® CF37.D Multicore motor cable")
        cable.Add("short_description", "Chainflex CF37.D")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' As with CF300.UL.D, the dotted name CF37.D becomes CF37-D in the derived table names and
        ' code.
        cable.Add("table", "CF37.D")
        cable.Add("table_A", "CF37-D_A")
        cable.Add("table_V", "CF37-D_B")
        cable.Add("table_DC", "CF37-D_B_DC")
        cable.Add("code", "CF37-D/M/Cu")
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

    ''' <summary>
    ''' Adds one BS6708 mining entry whose keys differ from every other entry in this file. It has
    ''' no Standard and no table_DC key, and it adds 3POnly and mining_cable_4c. Reading a missing
    ''' key from a Hashtable returns Nothing rather than throwing, so lookups of Standard or
    ''' table_DC on this entry yield Nothing.
    ''' </summary>
    Sub load_cable_BS6708_TYPE7_MINING(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("description", "BS6708 Type 7 mining cable")
        cable.Add("description_en", "BS6708 Type 7 mining cable")
        cable.Add("description_new", "BS6708 Type 7 mining cable")
        ' This description writes BS 6708 with a space, while the other three write BS6708.
        cable.Add("description_new_en", "BS 6708 Type 7 mining cable")
        cable.Add("short_description", "BS6708-MINING-7")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        ' Normal 85 with maximum 220 and k 134, the same values as the 85°C H07RN-F entries.
        cable.Add("normal_temperature", 85)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "BS6708")
        cable.Add("table_A", "BS6708_TYPE7_MINING_A")
        cable.Add("table_V", "BS6708_TYPE7_MINING_B")
        cable.Add("code", "BS6708_TYPE7_MINING/M/Cu")
        ' cpc_default is True only on this entry; every other entry in the file sets it to False.
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        ' Both flags are True here and appear on no other entry in this file. Looking up either
        ' key on another entry returns Nothing.
        cable.Add("3POnly", True)
        cable.Add("mining_cable_4c", True)

    End Sub

End Module
