Imports ElectricalOM
Namespace Global.MidaTra
Module load_cable_flexishield
    ''' <summary>
    ''' Appends the four cable entries of this family to cables, in this order. Each entry is a
    ''' Hashtable of named properties. Hashtable.Add throws on a key that is already present, so
    ''' each property name may appear only once per entry.
    ''' </summary>
    Friend Sub load_flexishield(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The key is the current count, so this entry is keyed 0, 1, 2 and so on only if cables
        ' already uses consecutive integer keys from 0. If the key is already taken, Add throws
        ' and the loading stops. The entry is added before it is filled, which works because
        ' cables holds a reference to the same table, not a copy.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "FlexiShield")
        cable.Add("description", "FLEXIShield-Cca") 'name of conductor
        cable.Add("description_en", "FLEXIShield-Cca") 'name of conductor
        cable.Add("description_new", "FLEXIShield-Cca") 'name of conductor
        cable.Add("description_new_en", "FLEXIShield-Cca") 'name of conductor
        cable.Add("short_description", "FLEXIShield-Cca") 'short name of conductor
        cable.Add("element", "Cu") 'element of conductor material
        cable.Add("core", "M") 'type of conductor S: solid, M: mutified, F: bare stranded wires
        cable.Add("max_temperature1", 250) 'maximum temperature of conductor for inital ΙΕC rating
        cable.Add("max_temperature2", 250) 'maximum temperature of conductor for initial IEC rating
        cable.Add("min_temperature", 20) 'temperature of conductors of operations
        cable.Add("normal_temperature", 90) 'maximum temperature of conductor in normal operation
        ' With the 90 and 250 °C limits above, k = 226 × √ln((234.5 + 250) / (234.5 + 90)) = 226 ×
        ' √0.401 ≈ 143 for copper. Change k together with those temperatures. In the fault
        ' relation I²t ≤ k²S², a 1.5 mm² conductor gives 143² × 1.5² ≈ 46,000 A²s.
        cable.Add("k1_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("k2_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("table", "4E2") 'iec table
        cable.Add("table_A", "4E2A") 'iec table
        cable.Add("table_V", "4E2B") 'iec table
        cable.Add("table_DC", "4E2B_DC") 'iec table
        cable.Add("Run70", 4) 'Conductor run 70 
        ' Follows description/core/element, e.g. FLEXIShield-Cca + M + Cu. The FLEXIPower entry is
        ' the exception: it adds a FLEXIShield- prefix.
        cable.Add("code", "FLEXIShield-Cca/M/Cu") 'cable code
        ' armour holds the Greek text and armour_en the English text of the same answer. Keep the
        ' two in step.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' The literal 10 is stored as a boxed Integer, while 1.5 below is a boxed Double. Readers
        ' must convert these values rather than cast them straight to Double. In every entry here
        ' s_limit equals ItLimitsMax (10, or 6 for FLEXIPower).
        cable.Add("s_limit", 10) 'cross section limit
        cable.Add("ItLimitsMin", 1.5) 'minimum conductor csa
        cable.Add("ItLimitsMax", 10) 'manimum conductor csa
        cable.Add("cpc_default", True)
        ' These sizes are stored as a List(Of Double), unlike the plain arrays used for categories
        ' and methods.
        cable.Add("cpc_screened_BS8436_csa", New Generic.List(Of Double) From {1, 1.5, 2.5, 4})
        cable.Add("cpc_screened_BS8436_note", 2)
        cable.Add("insulation", "XLPE") 'insulation of conductors
        cable.Add("hide_fr_lsf", True)
        cable.Add("form_code", "LSX")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        ' Repeats insulation XLPE, normal_temperature 90, core M and element Cu. All four entries
        ' share this one value. Changing any of those four fields leaves it unchanged unless it is
        ' edited too.
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/flexishield/FlexishieldCcaDataSheet.pdf")
        cable.Add("manuf", True)

        ' A fresh table is needed for each entry. Reusing the previous one would make the next Add
        ' calls throw on duplicate names, and every key would point at the same data.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "FlexiShield")
        cable.Add("description", "FLEXIShield-Standard") 'name of conductor
        cable.Add("description_en", "FLEXIShield-Standard") 'name of conductor
        cable.Add("description_new", "FLEXIShield-Standard") 'name of conductor
        cable.Add("description_new_en", "FLEXIShield-Standard") 'name of conductor
        cable.Add("short_description", "FLEXIShield-Standard") 'short name of conductor
        cable.Add("element", "Cu") 'element of conductor material
        cable.Add("core", "M") 'type of conductor S: solid, M: mutified, F: bare stranded wires
        cable.Add("max_temperature1", 250) 'maximum temperature of conductor for inital ΙΕC rating
        cable.Add("max_temperature2", 250) 'maximum temperature of conductor for initial IEC rating
        cable.Add("min_temperature", 20) 'temperature of conductors of operations
        cable.Add("normal_temperature", 90) 'maximum temperature of conductor in normal operation
        cable.Add("k1_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("k2_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("table", "4E2") 'iec table
        cable.Add("table_A", "4E2A") 'iec table
        cable.Add("table_V", "4E2B") 'iec table
        cable.Add("table_DC", "4E2B_DC") 'iec table
        cable.Add("Run70", 4) 'Conductor run 70 
        cable.Add("code", "FLEXIShield-Standard/M/Cu") 'cable code
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("s_limit", 10) 'cross section limit
        cable.Add("ItLimitsMin", 1.5) 'minimum conductor csa
        cable.Add("ItLimitsMax", 10) 'manimum conductor csa
        cable.Add("cpc_default", True)
        cable.Add("cpc_screened_BS8436_csa", New Generic.List(Of Double) From {1, 1.5, 2.5, 4})
        cable.Add("cpc_screened_BS8436_note", 2)
        cable.Add("insulation", "XLPE") 'insulation of conductors
        cable.Add("hide_fr_lsf", True)
        cable.Add("form_code", "LSX")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/flexishield/FlexishieldDcaDataSheet.pdf")
        cable.Add("manuf", True)

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "FlexiShield")
        cable.Add("description", "FLEXIShield-R") 'name of conductor
        cable.Add("description_en", "FLEXIShield-R") 'name of conductor
        cable.Add("description_new", "FLEXIShield-R") 'name of conductor
        cable.Add("description_new_en", "FLEXIShield-R") 'name of conductor
        cable.Add("short_description", "FLEXIShield-R") 'short name of conductor
        cable.Add("element", "Cu") 'element of conductor material
        cable.Add("core", "M") 'type of conductor S: solid, M: mutified, F: bare stranded wires
        cable.Add("max_temperature1", 250) 'maximum temperature of conductor for inital ΙΕC rating
        cable.Add("max_temperature2", 250) 'maximum temperature of conductor for initial IEC rating
        cable.Add("min_temperature", 20) 'temperature of conductors of operations
        cable.Add("normal_temperature", 90) 'maximum temperature of conductor in normal operation
        cable.Add("k1_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("k2_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("table", "4E2") 'iec table
        cable.Add("table_A", "4E2A") 'iec table
        cable.Add("table_V", "4E2B") 'iec table
        cable.Add("table_DC", "4E2B_DC") 'iec table
        cable.Add("Run70", 4) 'Conductor run 70 
        cable.Add("code", "FLEXIShield-R/M/Cu") 'cable code
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("s_limit", 10) 'cross section limit
        cable.Add("ItLimitsMin", 1.5) 'minimum conductor csa
        cable.Add("ItLimitsMax", 10) 'manimum conductor csa
        cable.Add("cpc_default", True)
        cable.Add("cpc_screened_BS8436_csa", New Generic.List(Of Double) From {1, 1.5, 2.5, 4})
        cable.Add("cpc_screened_BS8436_note", 2)
        cable.Add("insulation", "XLPE") 'insulation of conductors
        cable.Add("hide_fr_lsf", True)
        cable.Add("form_code", "LSX")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/flexishield/FlexishieldRodentRepellentDataSheet.pdf")
        cable.Add("manuf", True)

        ' This entry has no cpc_default, cpc_screened_BS8436_csa or cpc_screened_BS8436_note keys,
        ' and it is the only one with flexible. Reading a missing key from a Hashtable returns
        ' Nothing, so readers must allow for those keys being absent.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "FlexiShield")
        cable.Add("description", "FLEXIPower") 'name of conductor
        cable.Add("description_en", "FLEXIPower") 'name of conductor
        cable.Add("description_new", "FLEXIPower") 'name of conductor
        cable.Add("description_new_en", "FLEXIPower") 'name of conductor
        cable.Add("short_description", "FLEXIPower") 'short name of conductor
        cable.Add("element", "Cu") 'element of conductor material
        cable.Add("core", "M") 'type of conductor S: solid, M: mutified, F: bare stranded wires
        cable.Add("max_temperature1", 250) 'maximum temperature of conductor for inital ΙΕC rating
        cable.Add("max_temperature2", 250) 'maximum temperature of conductor for initial IEC rating
        cable.Add("min_temperature", 20) 'temperature of conductors of operations
        cable.Add("normal_temperature", 90) 'maximum temperature of conductor in normal operation
        cable.Add("k1_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("k2_PhaseFault", 143) 'k_factor of conductor for phase fault
        cable.Add("table", "4E2") 'iec table
        cable.Add("table_A", "4E2A") 'iec table
        cable.Add("table_V", "4E2B") 'iec table
        cable.Add("table_DC", "4E2B_DC") 'iec table
        cable.Add("Run70", 4) 'Conductor run 70 
        cable.Add("code", "FLEXIShield-FLEXIPower/M/Cu") 'cable code
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' The size range here ends at 6 instead of 10. s_limit and ItLimitsMax were both lowered
        ' together.
        cable.Add("s_limit", 6) 'cross section limit
        cable.Add("ItLimitsMin", 1.5) 'minimum conductor csa
        cable.Add("ItLimitsMax", 6) 'manimum conductor csa
        cable.Add("flexible", True)
        cable.Add("insulation", "XLPE") 'insulation of conductors
        cable.Add("hide_fr_lsf", True)
        ' This is the only entry whose form_code differs from LSX.
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/flexishield/DataSheetFlexiPower.pdf")
        cable.Add("manuf", True)


    End Sub

End Module
End Namespace
