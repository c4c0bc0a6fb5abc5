' Adds two flexible aluminium cable records, one single-core and one multicore, to a shared
' Hashtable of cable definitions. Each record is its own Hashtable of property keys. Each record
' is keyed by the collection's count at the moment it is added, so the two records take the next
' two free integer positions. Within each record, the methods, methods_table and methods_table1ph
' arrays are read as parallel lists matched by index.
Partial Module load_cables_other

    Friend Sub load_cables_07BN4_AF(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing

        '----------------1---------------------
        cable = New Hashtable
        ' The key is read from Count before the add, so if cables already holds 5 entries this
        ' record gets key 5. The record is added while still empty; because the collection keeps
        ' the same Hashtable reference, the properties added below still appear in it.
        cables.Add(cables.Count, cable)
        ' Hashtable.Add throws ArgumentException on a repeated key, so each property name may
        ' appear only once per record.
        cable.Add("Standard", "EN")
        cable.Add("description", "PowerAmp-A 07BN4-AF Rubber Single-core Flexible Cable")
        cable.Add("description_en", "PowerAmp-A 07BN4-AF Rubber Single-core Flexible Cable")
        cable.Add("description_new", "PowerAmp-A 07BN4-AF Rubber Single-core Flexible Cable")
        cable.Add("description_new_en", "PowerAmp-A 07BN4-AF Rubber Single-core Flexible Cable")
        cable.Add("short_description", "07BN4-AF/S/Al")
        cable.Add("element", "Al")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "07BN4-AF")
        ' The table names follow the pattern table, core letter, then a suffix. With core "S" that
        ' gives "07BN4-AF_S_A", "_S_B" and "_S_B_DC", so changing core means changing all three.
        cable.Add("table_A", "07BN4-AF_S_A")
        cable.Add("table_V", "07BN4-AF_S_B")
        cable.Add("table_DC", "07BN4-AF_S_B_DC")

        cable.Add("code", "07BN4-AF/S/Al")

        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)

        ' armour holds the Greek text and armour_en its English counterpart, so the two should be
        ' kept in step.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")


        cable.Add("categories", {6})

        ' The 14 method codes line up by position with the 14 entries of each table array below.
        ' For example, index 1 "K11_2" maps to "1/2/3" in methods_table and to "1/1/1" in
        ' methods_table1ph. Inserting a method means inserting at the same index in both arrays.
        cable.Add("methods", {"K11_1", "K11_2", "K11_3",
                          "K11_31", "K11_32", "K11_33",
                          "K11_34", "K11_35", "K11_36",
                          "K11_37", "K11_38", "K11_39",
                          "K11_40", "K11_41"})

        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/2/3",
                                "1/1/1", "1/2/3", "1/2/3",
                                "1/1/1", "1/2/3", "1/2/3",
                                "1/1/1", "1/2/3", "1/2/3",
                                "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1"})


        '----------------2---------------------
        cable = New Hashtable
        ' This record takes the key one higher than the single-core record above, because that
        ' record has already raised Count by one.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "PowerAmp-A 07BN4-AF Rubber Multicore Flexible Cable")
        cable.Add("description_en", "PowerAmp-A 07BN4-AF Rubber Multicore Flexible Cable")
        cable.Add("description_new", "PowerAmp-A 07BN4-AF Rubber Multicore Flexible Cable")
        cable.Add("description_new_en", "PowerAmp-A 07BN4-AF Rubber Multicore Flexible Cable")
        cable.Add("short_description", "07BN4-AF/M/Al")
        cable.Add("element", "Al")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "07BN4-AF")
        cable.Add("table_A", "07BN4-AF_M_A")
        cable.Add("table_V", "07BN4-AF_M_B")
        cable.Add("table_DC", "07BN4-AF_M_B_DC")

        cable.Add("code", "07BN4-AF/M/Al")

        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)

        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")

        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")


        cable.Add("categories", {6})

        ' The multicore list has 10 entries, aligned with its table arrays the same way. For
        ' example, "K11_14" maps to "1/1/1" and "K11_15" maps to "1/2/3".
        cable.Add("methods", {"K11_14", "K11_15",
                          "K11_31", "K11_32",
                          "K11_34", "K11_35",
                          "K11_37", "K11_38",
                          "K11_40", "K11_41"})

        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                "1/1/1", "1/2/3",
                                "1/1/1", "1/2/3",
                                "1/1/1", "1/2/3",
                                "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1",
                                    "1/1/1", "1/1/1"})


    End Sub

End Module
