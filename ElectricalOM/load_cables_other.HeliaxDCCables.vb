' Appends seven fixed cable definitions to a caller-supplied Hashtable, one nested Hashtable per
' cable, each keyed by the number of entries present when it is added. Every definition uses the
' same key set, from descriptions and codes through temperatures, table names, installation method
' arrays and armour data keyed by conductor cross-section. The seven entries differ only in their
' descriptive text, their codes, the single cross-section given by ItLimitsMin and ItLimitsMax,
' and the armour value stored against that cross-section. Each definition goes into cables before
' its fields are filled, and because the Hashtable holds a reference, the filled values are
' visible through cables once the method returns.
Imports DevExpress.XtraEditors
Imports ElectricalOMCommon.MathFunctions
Imports JalnoRix
Imports Newtonsoft.Json

Partial Module load_cables_other
    ''' <summary>
    ''' Takes cables ByRef but only calls Add on it and never reassigns the parameter, so the
    ''' caller's own Hashtable object is what grows; passing Nothing fails at the first Add with a
    ''' NullReferenceException. Each entry uses cables.Count as its key, so a table already holding
    ''' keys 0 to n-1 receives n to n+6, while a table such as {0, 2} (Count 2) makes Hashtable.Add
    ''' throw ArgumentException on the duplicate key 2.
    ''' </summary>
    Public Sub load_cables_dc_HELIAX(ByRef cables As Hashtable)

        ' Reused for all seven cables: each block points it at a fresh Hashtable and fresh arrays,
        ' so earlier entries keep their own objects and no values are shared between cables.
        Dim dic As Hashtable = Nothing

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---PWR810-SE---------------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® LazrSPEED® PowerCable 8x10AWG
        dic = New Hashtable()
        ' The entry is stored under key cables.Count before any field is added, which works
        ' because cables keeps a reference to dic. Example: if cables arrives with 12 entries,
        ' this first cable gets key 12 and the last one in this method gets key 18.
        cables.Add(cables.Count, dic)

        ' Every dic.Add in a block uses a distinct key; adding the same key twice to one entry
        ' throws ArgumentException, so a changed field must replace its line rather than be added
        ' again.
        dic.Add("Standard", "EN")
        ' The four description keys hold identical text in every entry of this method, so changing
        ' a cable's label means editing all four lines.
        dic.Add("description", "HELIAX® LazrSPEED® PowerCable 8x10AWG")
        dic.Add("description_en", "HELIAX® LazrSPEED® PowerCable 8x10AWG")
        dic.Add("description_new", "HELIAX® LazrSPEED® PowerCable 8x10AWG")
        dic.Add("description_new_en", "HELIAX® LazrSPEED® PowerCable 8x10AWG")
        ' The code field further down repeats this value followed by core and element joined with
        ' slashes; the three are written separately, so code has to be kept in step by hand.
        dic.Add("short_description", "PWR810-SE")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        ' Both maximum temperatures are 250 and the minimum is 20 in every entry here; all three
        ' are boxed Integers, so a reader wanting a Double must convert with CDbl rather than
        ' DirectCast.
        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        ' k1 and k2 hold the same value, 143, in all seven cables, so the two phase fault factors
        ' never differ within this method.
        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        ' These keys store table names as strings, not the tables themselves, and all seven
        ' entries name the same base table and the same three variants.
        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        ' Composed as short_description, core and element joined by slashes: short_description X
        ' with core M and element Cu gives X/M/Cu.
        dic.Add("code", "PWR810-SE/M/Cu")

        dic.Add("cpc_default", False)
        ' armour holds the Greek word and armour_en the English word for the same metal, so the
        ' two change together.
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        ' DC_only, insulation and form_code take the same three values in every entry built here.
        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        ' Min and max are equal, 5.62, so the entry offers a single conductor cross-section; the
        ' same 5.62 is the only key in each armourSections table below. It is stored as a Double
        ' here, whereas entries with whole sizes such as 6 or 10 store boxed Integers.
        dic.Add("ItLimitsMin", 5.62)
        dic.Add("ItLimitsMax", 5.62)

        ' The categories array is created anew for each entry, so editing it for one cable leaves
        ' the others untouched.
        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        ' methods, methods_table and methods_table1ph are parallel: the element at index i of each
        ' table array belongs to methods(i). Index 0 pairs C3_1 with 3/1/1, index 7 pairs D4_1
        ' with 4/1/1, index 11 pairs A1_6 with 1/1/1, and the last pairs T24_1 with 22/1/1, so
        ' inserting or removing a method means editing all three arrays at the same position.
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        ' Values follow the method prefixes: the seven leading C3, G7, H8 and I9 methods take
        ' 3/1/1, the D4 methods 4/1/1, the A1, K11 and M13 methods 1/1/1, and the later C3 and H8
        ' methods return to 3/1/1.
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        ' Every position holds 1/1/1, so the single-phase reference is the same whichever index of
        ' methods is used.
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' The armour flag and both coefficients are identical in all seven entries;
        ' armourCoefficientX is the Integer 0, not a Double.
        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        ' Each armourSections table is created empty and filled through dic(...).add, a late-bound
        ' call on the Object returned by the indexer, which compiles only with Option Strict Off.
        ' Keys are Double cross-sections, and a Hashtable lookup with a boxed Integer 6 does not
        ' find the Double key 6.0, since boxed values of different types never compare equal.
        dic.Add("armourSections2core", New Hashtable)
        ' The 2-, 3-, 4- and 5-core tables hold the same single pair, 5.62 mapped to 14.42, so the
        ' armour value does not depend on the core count for this cable.
        dic("armourSections2core").add(5.62, 14.42)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(5.62, 14.42)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(5.62, 14.42)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(5.62, 14.42)

        ' Every entry ends with k_CPC_ARMOUR 85 and temperature class ARMOUR_XLPE; both are
        ' identical across the method.
        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---HFE810-16M4EE---------------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 8×10AWG + 16OM4
        dic = New Hashtable()
        ' Second cable, keyed one higher than the first. It differs from the first only in its
        ' descriptions, short_description and code, and keeps cross-section 5.62 with armour value
        ' 14.42.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 8×10AWG + 16OM4")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 8×10AWG + 16OM4")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 8×10AWG + 16OM4")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 8×10AWG + 16OM4")
        dic.Add("short_description", "HFE810-16M4EE")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        ' Same pattern as before: short_description plus /M/Cu.
        dic.Add("code", "HFE810-16M4EE/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        ' Same single cross-section as the first cable, 5.62 as a Double, matching the armour key
        ' below.
        dic.Add("ItLimitsMin", 5.62)
        dic.Add("ItLimitsMax", 5.62)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' Identical to the first cable: 5.62 maps to 14.42 for each core count.
        dic("armourSections2core").add(5.62, 14.42)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(5.62, 14.42)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(5.62, 14.42)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(5.62, 14.42)

        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---PWR806M-SE---------------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 8×6mm²
        dic = New Hashtable()
        ' Third cable. From here on the cross-section is a whole number, so ItLimitsMin and
        ' ItLimitsMax become boxed Integers while the armour tables keep Double keys such as 6.0.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 8×6mm²")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 8×6mm²")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 8×6mm²")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 8×6mm²")
        dic.Add("short_description", "PWR806M-SE")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        dic.Add("code", "PWR806M-SE/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        ' Single cross-section 6, stored as an Integer; the armour tables key the same size as
        ' 6.0, so the two fields hold it with different types.
        dic.Add("ItLimitsMin", 6)
        dic.Add("ItLimitsMax", 6)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' 6.0 maps to 12.72 here, a different armour value from the first two cables, though every
        ' core count still shares it.
        dic("armourSections2core").add(6.0, 12.72)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(6.0, 12.72)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(6.0, 12.72)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(6.0, 12.72)

        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---HFE806M-16M4E---------------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 8×6mm² + 16OM4
        dic = New Hashtable()
        ' Fourth cable: same cross-section 6 as the third, but a different armour value.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 8×6mm² + 16OM4")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 8×6mm² + 16OM4")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 8×6mm² + 16OM4")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 8×6mm² + 16OM4")
        dic.Add("short_description", "HFE806M-16M4E")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        ' Again short_description plus /M/Cu.
        dic.Add("code", "HFE806M-16M4E/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        dic.Add("ItLimitsMin", 6)
        dic.Add("ItLimitsMax", 6)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' 6.0 maps to 14.427 here, while the third cable gives 12.72 for the same key, so the
        ' cross-section alone does not decide the armour value across entries.
        dic("armourSections2core").add(6.0, 14.427)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(6.0, 14.427)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(6.0, 14.427)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(6.0, 14.427)

        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---PWR810M-SE---------------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 8×10mm²
        dic = New Hashtable()
        ' Fifth cable, the only one in this method with cross-section 10.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 8×10mm²")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 8×10mm²")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 8×10mm²")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 8×10mm²")
        dic.Add("short_description", "PWR810M-SE")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        dic.Add("code", "PWR810M-SE/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        ' Single cross-section 10, stored as an Integer; the armour tables below use the Double
        ' 10.0.
        dic.Add("ItLimitsMin", 10)
        dic.Add("ItLimitsMax", 10)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' 10.0 maps to 12.72, the same value the third cable gives for 6.0.
        dic("armourSections2core").add(10.0, 12.72)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(10.0, 12.72)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(10.0, 12.72)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(10.0, 12.72)

        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---HFE206M-4M4U PREFERED----------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 2×6mm² + 4OM4
        dic = New Hashtable()
        ' Sixth cable. Its block header marks it as preferred, but no stored field records that,
        ' so the mark exists only in the comment.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4OM4")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4OM4")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4OM4")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4OM4")
        dic.Add("short_description", "HFE206M-4M4U")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        dic.Add("code", "HFE206M-4M4U/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        ' Cross-section 6 again, as an Integer.
        dic.Add("ItLimitsMin", 6)
        dic.Add("ItLimitsMax", 6)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' 6.0 maps to 7.75 for every core count, the smallest armour value in this method.
        dic("armourSections2core").add(6.0, 7.75)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(6.0, 7.75)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(6.0, 7.75)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(6.0, 7.75)

        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        '-----------------------------------------------------------------------------
        '----------------------Heliax DC cables---HFE206M-4SU PREFERED----------------------   
        '-----------------------------------------------------------------------------
        'HELIAX® Hybrid fiber and Power cable 2×6mm² + 4G.657.A2
        dic = New Hashtable()
        ' Seventh and last cable; once it is added, cables holds seven more entries than on entry,
        ' with keys continuing from the starting count.
        cables.Add(cables.Count, dic)

        dic.Add("Standard", "EN")
        ' Differs from the sixth entry only in the four descriptions, short_description and code;
        ' every numeric, table and method field, including 6 and 7.75, is the same.
        dic.Add("description", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4G.657.A2")
        dic.Add("description_en", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4G.657.A2")
        dic.Add("description_new", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4G.657.A2")
        dic.Add("description_new_en", "HELIAX® Hybrid fiber and Power cable 2×6mm² + 4G.657.A2")
        dic.Add("short_description", "HFE206M-4SU")
        dic.Add("element", "Cu")
        dic.Add("core", "M")

        dic.Add("max_temperature1", 250)
        dic.Add("max_temperature2", 250)
        dic.Add("min_temperature", 20)
        dic.Add("normal_temperature", 80)   'temperature of earthing system - normal conditions

        dic.Add("k1_PhaseFault", 143)
        dic.Add("k2_PhaseFault", 143)

        dic.Add("table", "HELIAX")
        dic.Add("table_A", "HELIAX_A") '1 plakes
        dic.Add("table_V", "HELIAX_B") '2 plakes
        dic.Add("table_DC", "HELIAX_B_DC") '2 plakes

        ' short_description plus /M/Cu, as in the other six entries.
        dic.Add("code", "HFE206M-4SU/M/Cu")

        dic.Add("cpc_default", False)
        dic.Add("armour", "Αλουμίνιο")
        dic.Add("armour_en", "Aluminium")


        dic.Add("DC_only", True)
        dic.Add("insulation", "XLPE")
        dic.Add("form_code", "O")

        dic.Add("ItLimitsMin", 6)
        dic.Add("ItLimitsMax", 6)

        dic.Add("categories", New Integer() {1, 2, 3, 4, 6})
        dic.Add("methods", New String() {"C3_1", "G7_1", "H8_1", "H8_12", "H8_16", "H8_10", "I9_1", "D4_1", "D4_5", "D4_7", "D4_9", "A1_6", "K11_6", "A1_29", "A1_32", "A1_34", "A1_36", "K11_31", "K11_34", "K11_37", "K11_40", "M13_6", "C3_7", "C3_9", "C3_11", "C3_13", "C3_15", "H8_14", "C3_17", "C3_19", "C3_21", "T24_1"})
        dic.Add("methods_table", New String() {"3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "4/1/1", "4/1/1", "4/1/1", "4/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "22/1/1"})
        dic.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        dic.Add("IsArmourSheath", True)
        dic.Add("armourCoefficientR", 0.007843)
        dic.Add("armourCoefficientX", 0)
        dic.Add("armourSections2core", New Hashtable)
        ' Same 6.0 to 7.75 pairing as the sixth cable.
        dic("armourSections2core").add(6.0, 7.75)
        dic.Add("armourSections3core", New Hashtable)
        dic("armourSections3core").add(6.0, 7.75)
        dic.Add("armourSections4core", New Hashtable)
        dic("armourSections4core").add(6.0, 7.75)
        dic.Add("armourSections5core", New Hashtable)
        dic("armourSections5core").add(6.0, 7.75)

        ' The method returns no value; its only result is the seven entries now held in cables.
        dic.Add("k_CPC_ARMOUR", 85)
        dic.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

End Module
