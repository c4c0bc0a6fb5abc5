''' <summary>
''' Builds cable catalogue entries: each Friend Sub creates one Hashtable of string-keyed properties
''' and appends it to the caller's cables table under the key cables.Count, so entries are numbered
''' in call order. The entry is attached before its fields are filled, and because Hashtable is a
''' reference type the later Add calls land in the stored object. If any Add throws partway, a
''' partly filled entry stays in cables. Values mix strings, Integers, Doubles, Booleans, arrays and
''' nested Hashtables, so a reader has to know each key's type. The two waveform subs build entries
''' that differ only in their description texts, code and link.
''' </summary>
Module load_elandcables
    ''' <summary>
    ''' Adds one copper entry whose methods list has no parallel methods_table or methods_table1ph
    ''' arrays, unlike the two waveform subs below.
    ''' </summary>
    Friend Sub load_cables_eland_2491B_6701B_H05Z_K_H07Z_K(ByRef cables As Hashtable)
        Dim tmpCable As Hashtable = Nothing

        tmpCable = New Hashtable
        ' With an empty cables table the key is 0, and after two earlier calls it is 2.
        ' Hashtable.Add throws ArgumentException if that key already exists, which happens when
        ' cables holds keys other than 0 to Count-1.
        cables.Add(cables.Count, tmpCable)
        tmpCable.Add("Standard", "Eland")
        ' All four description keys hold the same text, so a change to one should be repeated in
        ' the others.
        tmpCable.Add("description", "Eland 2491B H07Z-K EN 50525-3-41 LSZH panel wiring")
        tmpCable.Add("description_en", "Eland 2491B H07Z-K EN 50525-3-41 LSZH panel wiring")
        tmpCable.Add("description_new", "Eland 2491B H07Z-K EN 50525-3-41 LSZH panel wiring")
        tmpCable.Add("description_new_en", "Eland 2491B H07Z-K EN 50525-3-41 LSZH panel wiring")
        tmpCable.Add("short_description", "Eland2491B/S/Cu")
        tmpCable.Add("element", "Cu")
        tmpCable.Add("core", "S")
        tmpCable.Add("max_temperature1", 250)
        tmpCable.Add("max_temperature2", 250)
        tmpCable.Add("min_temperature", 20)
        tmpCable.Add("normal_temperature", 90)
        tmpCable.Add("k1_PhaseFault", 143)
        tmpCable.Add("k2_PhaseFault", 143)
        tmpCable.Add("table", "BS/4E1")
        tmpCable.Add("table_A", "4E1A")
        tmpCable.Add("table_V", "4E1B")
        tmpCable.Add("table_DC", "4E1B_DC")
        tmpCable.Add("Run70", 4)
        tmpCable.Add("code", "Eland2491B/M/Cu")
        tmpCable.Add("cpc_default", False)

        ' armour holds the non-English label and armour_en the English one, the same pairing used
        ' by the description and description_en keys.
        tmpCable.Add("armour", "Όχι")
        tmpCable.Add("armour_en", "No")
        tmpCable.Add("insulation", "XLPE")
        tmpCable.Add("form_code", "O")
        tmpCable.Add("no_ground", True)
        tmpCable.Add("h07_ground", True)
        tmpCable.Add("ItLimitsMax", 240)
        tmpCable.Add("hide_fr_lsf", True)
        ' categories is an Integer array and methods is a String array, so readers must cast each
        ' one to its own element type.
        tmpCable.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        ' The entries are grouped by their prefix rather than sorted, so a check for a method has
        ' to search the whole array.
        tmpCable.Add("methods", {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
"C3_3", "C3_4",
                               "G7_6", "G7_7",
                               "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11",
                               "I9_6", "I9_7",
                               "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                               "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                               "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                               "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",
                               "H8_14", "H8_15",
                               "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                               "A1_32", "A1_33", "A1_34", "A1_35",
                               "V22_3", "V22_4",
                               "L117_5", "L117_6", "L117_7", "L117_8",
                               "L118_4", "L118_5",
                               "L118_3",
                               "L119_4", "L119_5",
                               "L119_3",
                               "L120_6", "L120_7", "L120_8", "L120_9",
                               "L120_5"})
        tmpCable.Add("table_value_cable_code", "XLPE90NA/S/Cu")

        tmpCable.Add("link", "https://www.cable-datasheets.example/cables/eland/2491b-h05z-k-h07z-k-en-50525-3-41-cable.pdf")
        tmpCable.Add("manuf", True)

    End Sub
    ''' <summary>
    ''' Adds one aluminium entry. Each method in it is paired by position with a three-phase and a
    ''' single-phase table code, and it carries armour sections keyed by conductor size.
    ''' </summary>
    Friend Sub load_eland_waveform(ByRef cables As Hashtable)
        Dim tmpCable As Hashtable = Nothing

        tmpCable = New Hashtable
        cables.Add(cables.Count, tmpCable)
        tmpCable.Add("Standard", "Eland")
        tmpCable.Add("description", "Low Voltage Aluminium LSZH Waveform Cable")
        tmpCable.Add("description_en", "Low Voltage Aluminium LSZH Waveform Cable")
        tmpCable.Add("description_new", "Low Voltage Aluminium LSZH Waveform Cable")
        tmpCable.Add("description_new_en", "Low Voltage Aluminium LSZH Waveform Cable")
        ' This short_description is identical in load_eland_waveform_plain. Only code tells the
        ' two entries apart by a short key.
        tmpCable.Add("short_description", "ElandWaveform/M/Al")
        tmpCable.Add("element", "Al")
        tmpCable.Add("core", "M")
        tmpCable.Add("max_temperature1", 250)
        tmpCable.Add("max_temperature2", 250)
        tmpCable.Add("min_temperature", 20)
        tmpCable.Add("normal_temperature", 90)
        tmpCable.Add("k1_PhaseFault", 94)
        tmpCable.Add("k2_PhaseFault", 94)
        tmpCable.Add("table", "BS7870")
        tmpCable.Add("table_A", "ElandBS7870W_A")
        tmpCable.Add("table_V", "ElandBS7870W_B")
        tmpCable.Add("DNO", True)
        tmpCable.Add("code", "ElandWaveform/M/Al")
        tmpCable.Add("cpc_default", False)

        tmpCable.Add("armour", "Χαλκός")
        tmpCable.Add("armour_en", "Copper")
        tmpCable.Add("insulation", "XLPE")
        tmpCable.Add("cpc_no_integral", True)
        tmpCable.Add("form_code", "O")
        tmpCable.Add("categories", {1, 3, 4, 5, 6})
        ' This array has 23 entries, written in the same groups as methods_table and
        ' methods_table1ph below. Any insert or removal here must be made at the same position in
        ' both of them to keep the positional pairing.
        tmpCable.Add("methods", {"A1_17", "A1_30", "A1_37",
                                  "C3_8", "C3_10", "C3_12", "C3_14", "C3_16", "C3_18", "C3_20", "C3_22",
                                  "F6_5", "G7_9", "H8_9", "I9_9", "K11_17", "K11_32", "K11_35", "K11_38", "K11_41",
                                  "M13_11", "U21_2", "V22_6"})
        ' Position 21 holds U21_2 in methods, 23/2/3 here and 23/1/1 in methods_table1ph. Position
        ' 22 (V22_6) gets 24/2/3, and every earlier position gets 13/2/3.
        tmpCable.Add("methods_table", {"13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "23/2/3", "24/2/3"})
        tmpCable.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "23/1/1", "24/1/1"})
        tmpCable.Add("3POnly", True)

        ' 0.01724 is stored as a Double, but armourCoefficientX below is stored as an Integer 0. A
        ' reader should convert the boxed value rather than DirectCast it to Double.
        tmpCable.Add("armourCoefficientR", 0.01724)
        tmpCable.Add("armourCoefficientX", 0)
        ' Item returns Object, so the .add calls below are late-bound and need Option Strict Off.
        ' The nested table is created and added to the entry before it is filled.
        tmpCable.Add("armourSections3core", New Hashtable)
        ' The keys are Double. A lookup must also use a Double such as 95.0, because a boxed
        ' Integer 95 does not equal a boxed Double 95.0 as a Hashtable key.
        tmpCable.Item("armourSections3core").add(95.0, 53.88)
        tmpCable.Item("armourSections3core").add(185.0, 105.12)
        ' The keys 185.0 and 300.0 map to the same value, 105.12.
        tmpCable.Item("armourSections3core").add(300.0, 105.12)
        ' The 4-core table repeats the 3-core values but is a separate Hashtable, so editing one
        ' leaves the other unchanged.
        tmpCable.Add("armourSections4core", New Hashtable)
        tmpCable.Item("armourSections4core").add(95.0, 53.88)
        tmpCable.Item("armourSections4core").add(185.0, 105.12)
        tmpCable.Item("armourSections4core").add(300.0, 105.12)

        tmpCable.Add("k_CPC_ARMOUR", 143)
        tmpCable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
        tmpCable.Add("link", "https://www.cable-datasheets.example/cables/eland/low-voltage-aluminium-lszh-waveform-cable.pdf")
        tmpCable.Add("manuf", True)

    End Sub
    ''' <summary>
    ''' Builds the same entry as load_eland_waveform apart from its descriptions, code and link. Any
    ''' change to the shared numbers, method lists or armour tables has to be made in both subs.
    ''' </summary>
    Friend Sub load_eland_waveform_plain(ByRef cables As Hashtable)
        Dim tmpCable As Hashtable = Nothing

        tmpCable = New Hashtable
        cables.Add(cables.Count, tmpCable)
        tmpCable.Add("Standard", "Eland")
        tmpCable.Add("description", "Low Voltage Aluminium Waveform Cable")
        tmpCable.Add("description_en", "Low Voltage Aluminium Waveform Cable")
        tmpCable.Add("description_new", "Low Voltage Aluminium Waveform Cable")
        tmpCable.Add("description_new_en", "Low Voltage Aluminium Waveform Cable")
        tmpCable.Add("short_description", "ElandWaveform/M/Al")
        tmpCable.Add("element", "Al")
        tmpCable.Add("core", "M")
        tmpCable.Add("max_temperature1", 250)
        tmpCable.Add("max_temperature2", 250)
        tmpCable.Add("min_temperature", 20)
        tmpCable.Add("normal_temperature", 90)
        tmpCable.Add("k1_PhaseFault", 94)
        tmpCable.Add("k2_PhaseFault", 94)
        tmpCable.Add("table", "BS7870")
        tmpCable.Add("table_A", "ElandBS7870W_A")
        tmpCable.Add("table_V", "ElandBS7870W_B")
        tmpCable.Add("DNO", True)
        ' This code differs from load_eland_waveform's code, while short_description does not.
        ' Code is the key that separates the two entries.
        tmpCable.Add("code", "ElandWaveformPlain/M/Al")
        tmpCable.Add("cpc_default", False)

        tmpCable.Add("armour", "Χαλκός")
        tmpCable.Add("armour_en", "Copper")
        tmpCable.Add("insulation", "XLPE")
        tmpCable.Add("cpc_no_integral", True)
        tmpCable.Add("form_code", "O")
        tmpCable.Add("categories", {1, 3, 4, 5, 6})
        tmpCable.Add("methods", {"A1_17", "A1_30", "A1_37",
                                  "C3_8", "C3_10", "C3_12", "C3_14", "C3_16", "C3_18", "C3_20", "C3_22",
                                  "F6_5", "G7_9", "H8_9", "I9_9", "K11_17", "K11_32", "K11_35", "K11_38", "K11_41",
                                  "M13_11", "U21_2", "V22_6"})
        ' This array has the same 23-entry positional pairing with methods as in
        ' load_eland_waveform, ending with 23/2/3 and 24/2/3.
        tmpCable.Add("methods_table", {"13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3", "13/2/3",
                                   "13/2/3", "23/2/3", "24/2/3"})
        tmpCable.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1",
                                   "13/1/1", "23/1/1", "24/1/1"})
        tmpCable.Add("3POnly", True)

        tmpCable.Add("armourCoefficientR", 0.01724)
        tmpCable.Add("armourCoefficientX", 0)
        tmpCable.Add("armourSections3core", New Hashtable)
        ' The Double keys and the shared 105.12 value for 185.0 and 300.0 follow the same rules as
        ' in the LSZH waveform entry.
        tmpCable.Item("armourSections3core").add(95.0, 53.88)
        tmpCable.Item("armourSections3core").add(185.0, 105.12)
        tmpCable.Item("armourSections3core").add(300.0, 105.12)
        tmpCable.Add("armourSections4core", New Hashtable)
        tmpCable.Item("armourSections4core").add(95.0, 53.88)
        tmpCable.Item("armourSections4core").add(185.0, 105.12)
        tmpCable.Item("armourSections4core").add(300.0, 105.12)

        tmpCable.Add("k_CPC_ARMOUR", 143)
        tmpCable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
        tmpCable.Add("link", "https://www.cable-datasheets.example/cables/eland/low-voltage-aluminium-waveform-cable.pdf")
        tmpCable.Add("manuf", True)

    End Sub

End Module
