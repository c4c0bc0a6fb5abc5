' Each public Sub appends one cable definition to the caller's Hashtable. It builds a fresh inner
' Hashtable of string-keyed properties and stores it under the key cables.Count, so calls on an
' empty table that only adds this way yield keys 0, 1, 2 and so on. A record holds descriptions,
' temperature and k values, names of rating tables, and matching arrays of installation methods.
' The NEXANS record also carries a copper screen with per-core section lookups. Calling a Sub
' twice appends a second, identical record.
Partial Module load_cables_other

    ''' <summary>
    ''' Builds the flexible-cord record; the keys "table_DC", "flexible_cable", "Only1ph" and
    ''' "table_value_cable_code" occur only here and not in the NEXANS record.
    ''' </summary>
    Public Sub load_cable_arctic_grade_3_4(ByRef cables As Hashtable)

        Dim cable_data As Hashtable = Nothing


        cable_data = New Hashtable
        ' The inner table is stored before it is filled; later Adds still show through cables
        ' because it holds the same instance. With 5 entries the new key is 5, and Add throws
        ' ArgumentException if key 5 already exists.
        cables.Add(cables.Count, cable_data)

        cable_data.Add("description", "Arctic Grade 3183AG Flex Cable BS 6004:2012 300/500V")
        cable_data.Add("description_en", "Arctic Grade 3183AG Flex Cable BS 6004:2012 300/500V")
        cable_data.Add("description_new", "Arctic Grade 3183AG Flex Cable BS 6004:2012 300/500V")
        cable_data.Add("description_new_en", "Arctic Grade 3183AG Flex Cable BS 6004:2012 300/500V")
        cable_data.Add("short_description", "3183AG-Flex/M/Cu")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 160)
        cable_data.Add("max_temperature2", 140)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 60)

        cable_data.Add("k1_PhaseFault", 141)
        cable_data.Add("k2_PhaseFault", 141)


        cable_data.Add("table", "3183AG")
        ' These are only table names kept as strings; this record holds no current or voltage-drop
        ' figures itself.
        cable_data.Add("table_A", "4F360_A")
        cable_data.Add("table_V", "4F360_B")
        cable_data.Add("table_DC", "4F360_B_DC")
        cable_data.Add("code", "3183AG-Flex/M/Cu")
        cable_data.Add("flexible_cable", True)

        ' "armour" holds the Greek text and "armour_en" the English one, so edits must change
        ' both.
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "PVC")
        cable_data.Add("form_code", "A")

        cable_data.Add("Only1ph", True)


        cable_data.Add("categories", New Integer() {1, 6})
        ' The three arrays have 18 entries each in the same order. Index 1 pairs "A1_17" with
        ' "1/2/3" here and "1/1/1" in the single-phase array, so adding or removing a method means
        ' editing all three at the same position.
        cable_data.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable_data.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable_data.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable_data.Add("table_value_cable_code", "FlexibleCord60/M/Cu")

    End Sub

    ''' <summary>
    ''' Builds the copper-screened EN record. Only this record sets "Standard" and "cpc_default",
    ''' and it omits keys such as "Only1ph", so code reading either record gets Nothing for a
    ''' missing key.
    ''' </summary>
    Public Sub load_cable_NEXANS_IFSI_EMC(ByRef cables As Hashtable)

        Dim cable_data As Hashtable = Nothing


        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "EN")

        cable_data.Add("description", "IFSI-EMC 0.6/1KV Cu-screen")
        cable_data.Add("description_en", "IFSI-EMC 0.6/1KV Cu-screen")
        cable_data.Add("description_new", "IFSI-EMC 0.6/1KV Cu-screen")
        cable_data.Add("description_new_en", "IFSI-EMC 0.6/1KV Cu-screen")

        cable_data.Add("short_description", "IFSI-EMC Cu-screen")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)


        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)


        cable_data.Add("table", "Nexans")
        cable_data.Add("table_A", "DrakaIEC_52B_CU_A")
        cable_data.Add("table_V", "DrakaIEC_52B_CU_B")
        cable_data.Add("code", "NexansIFSI-EMC Cu-screen")


        cable_data.Add("cpc_default", False)


        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "G")

        cable_data.Add("categories", New Integer() {1, 4, 6})
        ' There are 24 positions here and in both arrays below. The leading number of each table
        ' string follows the method prefix for A1 (1), K11 (11), S23 (23) and T24 (24).
        cable_data.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4"})
        cable_data.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3", "23/1/1", "23/2/3"})
        cable_data.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1", "23/1/1", "23/1/1"})


        cable_data.Add("armour", "Χαλκός")
        cable_data.Add("armour_en", "Copper")

        cable_data.Add("IsArmourSheath", True)
        cable_data.Add("armourCoefficientR", 0.020412)
        cable_data.Add("armourCoefficientX", 0.020412)


        ' Keys are Double, so a lookup must pass a Double: a boxed Integer 25 is not equal to 25.0
        ' and returns Nothing. Up to 16.0 the value equals the key. Above it the value is smaller,
        ' for example 25.0 gives 16.0 and 150.0 gives 70.0. A size missing from the list, such as
        ' 300.0, gives Nothing. The .add call is late-bound on an Object.
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data("armourSections2core").add(1.5, 1.5)
        cable_data("armourSections2core").add(2.5, 2.5)
        cable_data("armourSections2core").add(4.0, 4.0)
        cable_data("armourSections2core").add(6.0, 6.0)
        cable_data("armourSections2core").add(10.0, 10.0)
        cable_data("armourSections2core").add(16.0, 16.0)
        cable_data("armourSections2core").add(25.0, 16.0)
        cable_data("armourSections2core").add(35.0, 16.0)
        cable_data("armourSections2core").add(50.0, 25.0)
        cable_data("armourSections2core").add(70.0, 35.0)
        cable_data("armourSections2core").add(95.0, 50.0)
        cable_data("armourSections2core").add(120.0, 70.0)
        cable_data("armourSections2core").add(150.0, 70.0)
        cable_data("armourSections2core").add(185.0, 95.0)
        cable_data("armourSections2core").add(240.0, 120.0)

        ' The same pairs are repeated for three and four cores. Each core count has its own table,
        ' so one can change without touching the others.
        cable_data.Add("armourSections3core", New Hashtable)
        cable_data("armourSections3core").add(1.5, 1.5)
        cable_data("armourSections3core").add(2.5, 2.5)
        cable_data("armourSections3core").add(4.0, 4.0)
        cable_data("armourSections3core").add(6.0, 6.0)
        cable_data("armourSections3core").add(10.0, 10.0)
        cable_data("armourSections3core").add(16.0, 16.0)
        cable_data("armourSections3core").add(25.0, 16.0)
        cable_data("armourSections3core").add(35.0, 16.0)
        cable_data("armourSections3core").add(50.0, 25.0)
        cable_data("armourSections3core").add(70.0, 35.0)
        cable_data("armourSections3core").add(95.0, 50.0)
        cable_data("armourSections3core").add(120.0, 70.0)
        cable_data("armourSections3core").add(150.0, 70.0)
        cable_data("armourSections3core").add(185.0, 95.0)
        cable_data("armourSections3core").add(240.0, 120.0)

        cable_data.Add("armourSections4core", New Hashtable)
        cable_data("armourSections4core").add(1.5, 1.5)
        cable_data("armourSections4core").add(2.5, 2.5)
        cable_data("armourSections4core").add(4.0, 4.0)
        cable_data("armourSections4core").add(6.0, 6.0)
        cable_data("armourSections4core").add(10.0, 10.0)
        cable_data("armourSections4core").add(16.0, 16.0)
        cable_data("armourSections4core").add(25.0, 16.0)
        cable_data("armourSections4core").add(35.0, 16.0)
        cable_data("armourSections4core").add(50.0, 25.0)
        cable_data("armourSections4core").add(70.0, 35.0)
        cable_data("armourSections4core").add(95.0, 50.0)
        cable_data("armourSections4core").add(120.0, 70.0)
        cable_data("armourSections4core").add(150.0, 70.0)
        cable_data("armourSections4core").add(185.0, 95.0)
        cable_data("armourSections4core").add(240.0, 120.0)

        ' This has the same value (143) as both phase-fault k entries above.
        cable_data.Add("k_CPC_ARMOUR", 143)


        ' The enum member is stored as it is rather than as a number; its XLPE name matches the
        ' "insulation" value set earlier in this record.
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub



End Module
