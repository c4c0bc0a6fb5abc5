' Appends two cable definitions, a copper one and then an aluminium one, to the caller's cables
' table, each built as a Hashtable of string keys. Each entry holds text labels, temperature
' limits, fault k factors, names of rating and voltage-drop tables, a set of installation methods
' with matching table codes, and armour data that maps conductor sections to armour sections.
' Callers read these entries by key, so the key spelling and value types set here must stay
' consistent with every other load routine that fills the same table.
Partial Module load_cables_other

    ''' <summary>
    ''' Each new cable is keyed by cables.Count at the moment it is added. If the table already
    ''' holds 3 entries, copper gets key 3 and aluminium gets key 4. Hashtable.Add throws if that
    ''' key is already taken.
    ''' </summary>
    Public Sub load_cable_Draka_IFSI_EMC_PURE(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        'Cu
        cable = New Hashtable
        ' The entry is stored before it is filled. This works because the Hashtable is a reference
        ' type, so every later cable.Add shows up in the stored entry.
        cables.Add(cables.Count, cable)

        ' Each key may be added only once per cable, because a repeated key makes Hashtable.Add
        ' throw.
        cable.Add("Standard", "EN")
        cable.Add("description", "IFSI-EMC PURE 1KV CU Safetycable")
        cable.Add("description_en", "IFSI-EMC PURE 1KV CU Safetycable")
        cable.Add("description_new", "IFSI-EMC PURE 1KV CU Safetycable")
        cable.Add("description_new_en", "IFSI-EMC PURE 1KV CU Safetycable")
        cable.Add("short_description", "Safetycable/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Draka")
        cable.Add("table_A", "DrakaIEC_52B_CU_A")
        cable.Add("table_V", "DrakaIEC_52B_CU_B")

        cable.Add("code", "DrakaSafetycable/M/Cu")
        cable.Add("cpc_default", False)

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")

        ' Boxed Integer array. The three arrays that follow are parallel: element i of
        ' methods_table and of methods_table1ph goes with methods(i). For example, "A1_17" maps to
        ' "1/2/3" in the first table and "1/1/1" in the single-phase table. All three arrays must
        ' keep the same length (24) and order when one is edited.
        cable.Add("categories", {1, 4, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3", "23/1/1", "23/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1", "23/1/1", "23/1/1"})

        ' armour holds the localized label and armour_en holds the English one, so both should be
        ' changed together.
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("IsArmourSheath", True)

        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)
        ' Keys are Double conductor sections and values are armour sections, for example 35.0 maps
        ' to 16.0. Lookups must use Double keys, because a boxed Integer 35 does not equal a boxed
        ' Double 35.0. A section that is not listed returns Nothing from the indexer. The indexer
        ' returns Object, so each .add call is late-bound.
        cable.Add("armourSections2core", New Hashtable)
        cable("armourSections2core").add(1.5, 1.5)
        cable("armourSections2core").add(2.5, 2.5)
        cable("armourSections2core").add(4.0, 4.0)
        cable("armourSections2core").add(6.0, 6.0)
        cable("armourSections2core").add(10.0, 10.0)
        cable("armourSections2core").add(16.0, 16.0)
        cable("armourSections2core").add(25.0, 16.0)
        cable("armourSections2core").add(35.0, 16.0)
        cable("armourSections2core").add(50.0, 25.0)
        cable("armourSections2core").add(70.0, 35.0)
        cable("armourSections2core").add(95.0, 50.0)
        cable("armourSections2core").add(120.0, 70.0)
        cable("armourSections2core").add(150.0, 70.0)
        cable("armourSections2core").add(185.0, 95.0)
        cable("armourSections2core").add(240.0, 120.0)
        ' For copper, the 3-core table has the same fifteen pairs as the 2-core table.
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(1.5, 1.5)
        cable("armourSections3core").add(2.5, 2.5)
        cable("armourSections3core").add(4.0, 4.0)
        cable("armourSections3core").add(6.0, 6.0)
        cable("armourSections3core").add(10.0, 10.0)
        cable("armourSections3core").add(16.0, 16.0)
        cable("armourSections3core").add(25.0, 16.0)
        cable("armourSections3core").add(35.0, 16.0)
        cable("armourSections3core").add(50.0, 25.0)
        cable("armourSections3core").add(70.0, 35.0)
        cable("armourSections3core").add(95.0, 50.0)
        cable("armourSections3core").add(120.0, 70.0)
        cable("armourSections3core").add(150.0, 70.0)
        cable("armourSections3core").add(185.0, 95.0)
        cable("armourSections3core").add(240.0, 120.0)
        ' For copper, the 4-core table repeats the same pairs again, so a change to one section
        ' must be made in all three tables.
        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(1.5, 1.5)
        cable("armourSections4core").add(2.5, 2.5)
        cable("armourSections4core").add(4.0, 4.0)
        cable("armourSections4core").add(6.0, 6.0)
        cable("armourSections4core").add(10.0, 10.0)
        cable("armourSections4core").add(16.0, 16.0)
        cable("armourSections4core").add(25.0, 16.0)
        cable("armourSections4core").add(35.0, 16.0)
        cable("armourSections4core").add(50.0, 25.0)
        cable("armourSections4core").add(70.0, 35.0)
        cable("armourSections4core").add(95.0, 50.0)
        cable("armourSections4core").add(120.0, 70.0)
        cable("armourSections4core").add(150.0, 70.0)
        cable("armourSections4core").add(185.0, 95.0)
        cable("armourSections4core").add(240.0, 120.0)
        cable.Add("k_CPC_ARMOUR", 143)
        ' The value comes from the Cable_Working_Temp enumeration, which is defined elsewhere.
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        'Al
        cable = New Hashtable
        ' The aluminium entry takes the next key after copper, because cables.Count has already
        ' grown by one.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "IFSI-EMC PURE 1KV AL Safetycable")
        cable.Add("description_en", "IFSI-EMC PURE 1KV AL Safetycable")
        cable.Add("description_new", "IFSI-EMC PURE 1KV AL Safetycable")
        cable.Add("description_new_en", "IFSI-EMC PURE 1KV AL Safetycable")
        cable.Add("short_description", "Safetycable/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' Lower than the copper value of 143, while k_CPC_ARMOUR stays 143 for both cables.
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "Draka")
        cable.Add("table_A", "DrakaIEC_52B_AL_A")
        cable.Add("table_V", "DrakaIEC_52B_AL_B")
        ' Only the aluminium entry sets this key. For the copper entry, reading it returns Nothing
        ' rather than False.
        cable.Add("3POnly", True)


        cable.Add("code", "DrakaSafetycable/M/Al")
        cable.Add("cpc_default", False)

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")

        cable.Add("categories", {1, 4, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3", "23/1/1", "23/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1", "23/1/1", "23/1/1"})

        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("IsArmourSheath", True)

        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)
        ' Aluminium lists only five sections (25, 50, 95, 150 and 240). Lookups of smaller or
        ' in-between sections, such as 35.0, return Nothing.
        cable.Add("armourSections2core", New Hashtable)
        cable("armourSections2core").add(25.0, 10.0)
        cable("armourSections2core").add(50.0, 16.0)
        cable("armourSections2core").add(95.0, 35.0)
        cable("armourSections2core").add(150.0, 50.0)
        cable("armourSections2core").add(240.0, 70.0)
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(25.0, 10.0)
        cable("armourSections3core").add(50.0, 16.0)
        cable("armourSections3core").add(95.0, 35.0)
        cable("armourSections3core").add(150.0, 50.0)
        cable("armourSections3core").add(240.0, 70.0)
        ' The aluminium 4-core pairs match the 2-core and 3-core tables, for example 240.0 maps to
        ' 70.0.
        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(25.0, 10.0)
        cable("armourSections4core").add(50.0, 16.0)
        cable("armourSections4core").add(95.0, 35.0)
        cable("armourSections4core").add(150.0, 50.0)
        cable("armourSections4core").add(240.0, 70.0)
        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub



End Module
