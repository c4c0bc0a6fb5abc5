' Builds the cable catalogue by appending cable definitions to a Hashtable the caller supplies:
' four steel-wire-armoured IS cables (XLPE 90 °C and PVC 70 °C, each in aluminium and copper), one
' ET flat-twin PVC cable and one flexible coil end lead. Each definition is its own Hashtable of
' string keys, stored under the key cables.Count, so each loader appends after whatever entries
' are already there. Entries carry Greek and English display text, thermal limits, fault k
' factors, rating table names, categories and allowed installation methods. The IS entries also
' pass through load_data_is_armour.SetISArmour once their code is set.
Partial Module load_cables_other

    ''' <summary>
    ''' Appends four armoured IS cables in this order: XLPE/Al, PVC/Al, XLPE/Cu, PVC/Cu. Each entry
    ''' goes into cables before its fields are filled. Hashtable holds the reference, so the Add
    ''' calls that follow still fill the stored entry. If cables already holds a key equal to its
    ''' Count (say keys 0 and 2 with Count 2), Hashtable.Add throws ArgumentException and loading
    ''' stops part way.
    ''' </summary>
    Friend Sub load_cables_IS7098_IS1554_SWA(ByRef cables As Hashtable)

        Dim cable_ As Hashtable = Nothing

        ' IS7098 XLPE 90 SA 3 ph Al ***************************************************************************************
        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)

        cable_.Add("Standard", "IS")
        ' This is read after the Add above, so Run70 is this entry's key plus one, which is the
        ' key the next Add gives the IS1554 PVC 70 °C aluminium entry. With an empty catalogue,
        ' this entry is key 0 and Run70 is 1. Inserting or reordering blocks between them breaks
        ' that link.
        cable_.Add("Run70", cables.Count)
        cable_.Add("description", "Πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 90 °C και θωρακισμένα")
        cable_.Add("description_en", "Multicore 90°C thermosetting insulated armoured")
        cable_.Add("description_new", "Πολυπολικά 90°C XLPE με θωράκιση")
        cable_.Add("description_new_en", "Multicore 90°C XLPE armoured")
        cable_.Add("short_description", "SWA/XLPE90/Al")
        cable_.Add("element", "Al")
        cable_.Add("core", "M")
        cable_.Add("max_temperature1", 250) ' Low voltage
        cable_.Add("max_temperature2", 250) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 90)
        ' XLPE entries use the same k for both voltage cases. The PVC entries below drop the
        ' second value (76 to 68 for Al), alongside their lower second maximum temperature.
        cable_.Add("k1_PhaseFault", 94)
        cable_.Add("k2_PhaseFault", 94)
        cable_.Add("table", "7098")
        cable_.Add("table_A", "IS7098Al_A")
        cable_.Add("table_V", "IS7098Al_B")
        ' SetISArmour further down reads this key, so code must be added before that call.
        cable_.Add("code", "IS7098-1/M/Al")
        cable_.Add("code_tables", "IS7098-1/M/Al")
        cable_.Add("cpc_default", False)
        ' The Greek and English fields come in pairs (armour/armour_en,
        ' description/description_en, description_new/description_new_en) and need to change
        ' together.
        cable_.Add("armour", "Χάλυβας")
        cable_.Add("armour_en", "Steel")
        cable_.Add("insulation", "XLPE")
        cable_.Add("form_code", "G")
        cable_.Add("reducedneutral", True)
        cable_.Add("categories", {1, 4, 6})
        ' Holds 46 method identifiers. The two arrays that follow also have 46 entries, and each
        ' of their entries lines up with the method at the same position, so all three must keep
        ' the same length and order.
        cable_.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_13", "T24_14"})
        ' Entries alternate x/1/1 and x/2/3 in step with the method pairs. The six A1 methods and
        ' the K11 and M13 blocks map to 13, C3 through I9 map to 3, S23 maps to 23 and T24 maps to
        ' 24. For example, index 1 (A1_17) gives 13/2/3.
        cable_.Add("methods_table", {"13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", _
                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", _
                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})
        ' Same layout as methods_table, but every x/2/3 is replaced by x/1/1, so A1_17 maps to
        ' 13/1/1 in this 1ph variant.
        cable_.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", _
                                        "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", _
                                        "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})
        ' All four IS entries use the same armour coefficients. Only k_CPC_ARMOUR and
        ' temp_CPC_ARMOUR differ between the XLPE and PVC entries.
        cable_.Add("armourCoefficientR", 0.159)
        cable_.Add("armourCoefficientX", 0)
        ' Picks the round-wire data by code prefix. IS7098-1/M/Al does not start with IS1554, so
        ' IS7098RoundWire is passed. The same expression is repeated in each block, so it follows
        ' whatever code that block set.
        load_data_is_armour.SetISArmour(cable_, If(CStr(cable_("code")).StartsWith("IS1554"), load_data_is_armour.IS1554RoundWire, load_data_is_armour.IS7098RoundWire))
        ' This is 46 for the XLPE entries and 51 for the PVC entries, each paired with the
        ' matching armour working temperature on the next line.
        cable_.Add("k_CPC_ARMOUR", 46)
        cable_.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)


        ' IS1554-1 SA 3 ph Al ***************************************************************************************
        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)

        cable_.Add("Standard", "IS")
        ' PVC entries have no Run70 key; they are the entries that the XLPE entries' Run70 values
        ' point to.
        cable_.Add("description", "Πολυπολικά μονομένα με θερμοπλαστικό υλικό 70 °C και θωρακισμένα")
        cable_.Add("description_en", "Multicore 70°C thermoplastic insulated armoured")
        cable_.Add("description_new", "Πολυπολικά 70°C PVC με θωράκιση")
        cable_.Add("description_new_en", "Multicore 70°C PVC armoured")
        cable_.Add("short_description", "SWA/PVC70/Al")
        cable_.Add("element", "Al")
        cable_.Add("core", "M")
        cable_.Add("max_temperature1", 160) ' Low voltage
        cable_.Add("max_temperature2", 140) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 70)
        ' Aluminium PVC k values; compare 115 and 103 for copper further down.
        cable_.Add("k1_PhaseFault", 76)
        cable_.Add("k2_PhaseFault", 68)
        cable_.Add("table", "1554")
        cable_.Add("table_A", "IS1554Al_A")
        cable_.Add("table_V", "IS1554Al_B")
        cable_.Add("code", "IS1554-1/M/Al")
        cable_.Add("code_tables", "IS1554-1/M/Al")
        cable_.Add("cpc_default", False)
        cable_.Add("armour", "Χάλυβας")
        cable_.Add("armour_en", "Steel")
        cable_.Add("insulation", "PVC")
        cable_.Add("form_code", "F")
        cable_.Add("reducedneutral", True)
        cable_.Add("categories", {1, 4, 6})
        cable_.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_13", "T24_14"})
        cable_.Add("methods_table", {"13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", _
                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", _
                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})
        cable_.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", _
                                        "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", _
                                        "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})
        cable_.Add("armourCoefficientR", 0.159)
        cable_.Add("armourCoefficientX", 0)
        ' Here the code is IS1554-1/M/Al, so IS1554RoundWire is selected.
        load_data_is_armour.SetISArmour(cable_, If(CStr(cable_("code")).StartsWith("IS1554"), load_data_is_armour.IS1554RoundWire, load_data_is_armour.IS7098RoundWire))
        cable_.Add("k_CPC_ARMOUR", 51)
        cable_.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_PVC)


        ' IS7098 XLPE 90 SA 3 ph Cu ***************************************************************************************
        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)

        cable_.Add("Standard", "IS")
        ' As with the aluminium XLPE entry, this points one key ahead, at the IS1554 copper PVC
        ' entry added next.
        cable_.Add("Run70", cables.Count)
        cable_.Add("description", "Πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 90 °C και θωρακισμένα")
        cable_.Add("description_en", "Multicore 90°C thermosetting insulated armoured")
        cable_.Add("description_new", "Πολυπολικά 90°C XLPE με θωράκιση")
        cable_.Add("description_new_en", "Multicore 90°C XLPE armoured")
        cable_.Add("short_description", "SWA/XLPE90/Cu")
        cable_.Add("element", "Cu")
        cable_.Add("core", "M")
        cable_.Add("max_temperature1", 250) ' Low voltage
        cable_.Add("max_temperature2", 250) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 90)
        ' Copper XLPE uses k 143, against 94 for aluminium.
        cable_.Add("k1_PhaseFault", 143)
        cable_.Add("k2_PhaseFault", 143)
        cable_.Add("table", "7098")
        cable_.Add("table_A", "IS7098Cu_A")
        cable_.Add("table_V", "IS7098Cu_B")
        cable_.Add("code", "IS7098-1/M/Cu")
        cable_.Add("code_tables", "IS7098-1/M/Cu")
        cable_.Add("cpc_default", False)
        cable_.Add("armour", "Χάλυβας")
        cable_.Add("armour_en", "Steel")
        cable_.Add("insulation", "XLPE")
        cable_.Add("form_code", "G")
        cable_.Add("reducedneutral", True)
        cable_.Add("categories", {1, 4, 6})
        cable_.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_13", "T24_14"})
        cable_.Add("methods_table", {"13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", _
                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", _
                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})
        cable_.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", _
                                        "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", _
                                        "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})
        cable_.Add("armourCoefficientR", 0.159)
        cable_.Add("armourCoefficientX", 0)
        load_data_is_armour.SetISArmour(cable_, If(CStr(cable_("code")).StartsWith("IS1554"), load_data_is_armour.IS1554RoundWire, load_data_is_armour.IS7098RoundWire))
        cable_.Add("k_CPC_ARMOUR", 46)
        cable_.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)


        ' IS1554-1 SA 3 ph Cu ***************************************************************************************
        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)

        cable_.Add("Standard", "IS")
        cable_.Add("description", "Πολυπολικά μονομένα με θερμοπλαστικό υλικό 70 °C και θωρακισμένα")
        cable_.Add("description_en", "Multicore 70°C thermoplastic insulated armoured")
        cable_.Add("description_new", "Πολυπολικά 70°C PVC με θωράκιση")
        cable_.Add("description_new_en", "Multicore 70°C PVC armoured")
        cable_.Add("short_description", "SWA/PVC70/Cu")
        cable_.Add("element", "Cu")
        cable_.Add("core", "M")
        cable_.Add("max_temperature1", 160) ' Low voltage
        cable_.Add("max_temperature2", 140) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 70)
        ' Copper PVC k values, again with the second value lower in line with the 140 second
        ' maximum temperature.
        cable_.Add("k1_PhaseFault", 115)
        cable_.Add("k2_PhaseFault", 103)
        cable_.Add("table", "1554")
        cable_.Add("table_A", "IS1554Cu_A")
        cable_.Add("table_V", "IS1554Cu_B")
        cable_.Add("code", "IS1554-1/M/Cu")
        cable_.Add("code_tables", "IS1554-1/M/Cu")
        cable_.Add("cpc_default", False)
        cable_.Add("armour", "Χάλυβας")
        cable_.Add("armour_en", "Steel")
        cable_.Add("insulation", "PVC")
        cable_.Add("form_code", "F")
        cable_.Add("reducedneutral", True)
        cable_.Add("categories", {1, 4, 6})
        cable_.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "G7_8", "G7_9", "H8_8", "H8_9", "I9_8", "I9_9", "K11_16", "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_13", "T24_14"})
        cable_.Add("methods_table", {"13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", _
                                     "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", _
                                     "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})
        cable_.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", _
                                        "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", _
                                        "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})
        cable_.Add("armourCoefficientR", 0.159)
        cable_.Add("armourCoefficientX", 0)
        ' IS1554RoundWire is picked because IS1554-1/M/Cu starts with IS1554.
        load_data_is_armour.SetISArmour(cable_, If(CStr(cable_("code")).StartsWith("IS1554"), load_data_is_armour.IS1554RoundWire, load_data_is_armour.IS7098RoundWire))
        cable_.Add("k_CPC_ARMOUR", 51)
        cable_.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_PVC)

    End Sub

    ''' <summary>
    ''' Appends a single ET copper flat-twin cable with a protective conductor. Unlike the IS
    ''' entries, it has no Run70, code_tables or reducedneutral keys and no per-method table arrays.
    ''' It adds table_DC to name a separate DC table.
    ''' </summary>
    Public Sub load_cables_Irish(ByRef cables As Hashtable)

        Dim cable_ As Hashtable = Nothing

        ' ET TWIN PVC 70 Cu **************************************************************************************
        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)
        cable_.Add("Standard", "ET")
        cable_.Add("description", "Διπολικά ομοεπίπεδα και δίδυμα με προστατευτικό αγωγό μονομένα με θερμοπλαστικό υλικό 70 °C και επενδυμένα")
        cable_.Add("description_en", "Flat twin 70°C thermoplastic insulated and sheathed with protective conductor")
        cable_.Add("description_new", "Διπολικά ομοεπίπεδα 70°C PVC με προστατευτικό αγωγό")
        cable_.Add("description_new_en", "Flat twin 70°C PVC with protective conductor")
        cable_.Add("short_description", "FlatTwin+E/PVC70")
        cable_.Add("element", "Cu")
        cable_.Add("core", "M")
        cable_.Add("max_temperature1", 160) ' Low voltage
        cable_.Add("max_temperature2", 140) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 70)
        cable_.Add("k1_PhaseFault", 115)
        cable_.Add("k2_PhaseFault", 103)
        cable_.Add("table", "ET")
        cable_.Add("table_A", "ET4D5A")
        cable_.Add("table_V", "ET4D5B")
        ' A DC table name sits alongside table_A and table_V; the IS entries above carry none.
        cable_.Add("table_DC", "ET4D5B_DC")
        cable_.Add("code", "ET_TWINPVC70/M/Cu")
        cable_.Add("armour", "Όχι")
        cable_.Add("armour_en", "No")
        ' This is the only entry in this module with cpc_default True, which fits the protective
        ' conductor built into the cable.
        cable_.Add("cpc_default", True)
        cable_.Add("insulation", "PVC")
        ' These categories include 2, 3 and 5, which the IS entries omit, and leave out 4, which
        ' they include.
        cable_.Add("categories", {1, 2, 3, 5, 6})
        cable_.Add("form_code", "A")
        cable_.Add("methods", {"A1_8", "B2_7", "B2_77", "E5_3", "F6_1", "G7_5", "H8_5", "H8_16", "H8_10", "I9_5", "K11_5", "K11_10", "M13_5", "O15_1", "P100_1", "P101_1", "P102_1", "P103_1"})


    End Sub

    ''' <summary>
    ''' Appends one flexible single-core copper coil end lead. It has no Standard key. Its
    ''' code_tables value differs from its code, so anything that uses code_tables treats this lead
    ''' as XLPE90NA/S/Cu while code still reads CoilEndLeadFlexible/S/Cu.
    ''' </summary>
    Public Sub load_cable_BS6195_Flexible_Coil_End_Lead(ByRef cables As Hashtable)

        Dim cable_ As Hashtable = Nothing

        cable_ = New Hashtable
        cables.Add(cables.Count, cable_)
        cable_.Add("description", "Coil End Lead Flexible BS 6195 Type 4C 0.6/1kV")
        cable_.Add("description_en", "Coil End Lead Flexible BS 6195 Type 4C 0.6/1kV")
        cable_.Add("description_new", "Coil End Lead Flexible BS 6195 Type 4C 0.6/1kV")
        cable_.Add("description_new_en", "Coil End Lead Flexible BS 6195 Type 4C 0.6/1kV")
        cable_.Add("short_description", "CoilEndLeadFlexible/S/Cu")
        cable_.Add("element", "Cu")
        cable_.Add("core", "S")
        cable_.Add("max_temperature1", 250) ' Low voltage
        cable_.Add("max_temperature2", 250) ' High voltage
        cable_.Add("min_temperature", 20)
        cable_.Add("normal_temperature", 90)
        cable_.Add("k1_PhaseFault", 143)
        cable_.Add("k2_PhaseFault", 143)
        cable_.Add("table", "4E1.Flex")
        cable_.Add("table_A", "4E1A")
        cable_.Add("table_V", "4E1B")
        cable_.Add("table_DC", "4E1B_DC")
        ' Run70 is fixed at 0 here instead of coming from cables.Count, so it names key 0 whatever
        ' position this entry gets.
        cable_.Add("Run70", 0)
        cable_.Add("code", "CoilEndLeadFlexible/S/Cu")
        cable_.Add("code_tables", "XLPE90NA/S/Cu")
        cable_.Add("cpc_default", False)
        cable_.Add("armour", "Όχι")
        cable_.Add("armour_en", "No")
        ' flexible and force_flexible_ratings_3Ph appear on this entry only in this module.
        cable_.Add("flexible", True)
        cable_.Add("insulation", "XLPE")
        cable_.Add("form_code", "O")
        ' Lists all eight categories, the widest set in this module.
        cable_.Add("categories", {1, 2, 3, 4, 5, 6, 7, 8})
        ' Methods are grouped by prefix but not strictly sorted; for example, H8_14 and H8_15 sit
        ' inside the C3 run. This entry has no methods_table arrays, so there are no parallel
        ' arrays here to keep in step with the list.
        cable_.Add("methods",
                   {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10",
                           "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7",
                           "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31",
                           "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42",
                           "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",
                           "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                           "A1_32", "A1_33", "A1_34", "A1_35",
                           "V22_3", "V22_4",
                           "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        ' Added after the entry is already in cables, which still takes effect because the stored
        ' Hashtable is this same object.
        cable_.Add("force_flexible_ratings_3Ph", True)
        ' CoilEndLeadFlexible

    End Sub


End Module
