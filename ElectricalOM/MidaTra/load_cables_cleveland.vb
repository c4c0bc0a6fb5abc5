' Fills two caller-owned Hashtables: a cable catalogue and a set of rating tables. In the
' catalogue, each entry is a Hashtable of named properties, keyed by a running integer. The rating
' tables are keyed by table name and hold per-method lists. The two cable loaders append entries
' to the cables table. The two table loaders add the tables that some of those entries name
' through table_A and table_V. Nothing links the two kinds of loader at load time, so a caller
' must run the matching table loader before an entry's table names can be looked up. The table
' loaders can run only once per TABLES, because a second run repeats their names and Hashtable.Add
' throws; the cable loaders can run again and simply append more entries.
Imports ElectricalOM
Imports MidaTraCommon

Namespace Global.MidaTra
Module load_cables_cleveland
    ''' <summary>
    ''' Adds one aluminium entry whose rating tables come from load_tablesCleveland_TESLA_NA2XY. Its
    ''' three method arrays use only the six method keys that function creates.
    ''' </summary>
    Friend Sub load_cleveland_NA2XY4X240(ByRef cables As Hashtable)
        ' Declared As Object rather than Hashtable, so every cable.Add below is late-bound and
        ' resolved at run time. That needs Option Strict Off, and a misspelt member name fails
        ' only when the line runs. The object itself is still a Hashtable, with the same
        ' duplicate-key rule as the entries in load_cleveland.
        Dim cable As Object = New Hashtable
        Dim cable_id As Integer
        ' The new key is the entry count just before the Add: with 5 entries already present, this
        ' entry gets key 5. Keys stay 0..n-1 only while every entry is added this way; if the key
        ' equal to Count is already taken, cables.Add throws ArgumentException.
        cable_id = cables.Count
        ' The empty entry goes into cables before it is filled. A Hashtable is a reference type,
        ' so the Adds below fill the very object the collection holds. If one of them throws, for
        ' example on a repeated property key, a partly filled entry stays in cables.
        cables.Add(cable_id, cable)

        ' The four description keys hold the same text here and in every other entry of the file,
        ' so editing one alone leaves them out of step.
        cable.Add("Standard", "Cleveland")
        cable.Add("description", "TESLA NA2XY PVC 4 Core and Reduced Earth")
        cable.Add("description_en", "TESLA NA2XY PVC 4 Core and Reduced Earth")
        cable.Add("description_new", "TESLA NA2XY PVC 4 Core and Reduced Earth")
        cable.Add("description_new_en", "TESLA NA2XY PVC 4 Core and Reduced Earth")
        cable.Add("short_description", "TESLA NA2XY")
        ' element is Al only on this entry; every entry in load_cleveland uses Cu. core is M here,
        ' while the single-core entries further down use S.
        cable.Add("element", "Al")
        cable.Add("core", "M")

        ' Every entry in the file sets all four temperature keys as Integer values. Only the two
        ' PVC entries give max_temperature1 and max_temperature2 different numbers (160 and 140);
        ' all others repeat one value.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        ' The two k values move with the two maximum temperatures above. They are equal wherever
        ' those temperatures are equal (94 and 94 here) and differ only in the PVC entries (115
        ' and 103).
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)


        ' table_A and table_V name exactly the two tables that load_tablesCleveland_TESLA_NA2XY
        ' creates. Renaming either side without the other leaves the entry pointing at a name that
        ' is not in TABLES.
        cable.Add("table", "NA2XY")
        cable.Add("table_A", "Cleveland-TESLA-NA2XY_A")
        cable.Add("table_V", "Cleveland-TESLA-NA2XY_B")
        ' table_DC reuses the table_V name, whereas the entries in load_cleveland that set
        ' table_DC give it a separate name ending in _DC.
        cable.Add("table_DC", "Cleveland-TESLA-NA2XY_B")

        cable.Add("code", "Cleveland-TESLA-NA2XY/M/Al")
        cable.Add("cpc_default", True)
        ' insulation is XLPE on every entry except the two PVC ones, where it reads PVC.
        cable.Add("insulation", "XLPE")
        ' Two statements share this line: armour holds a Greek-language label and armour_en the
        ' English one. Every entry sets both as a pair.
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        ' form_code is one letter. It is O on this entry and on the single-core XLPE,
        ' aluminium-armoured, fire alarm, flexible and solar entries, A on the two PVC entries,
        ' and G on the four steel-armoured entries.
        cable.Add("form_code", "O")

        ' Minimum and maximum are both 240.0, the larger of the two sizes (50 and 240) that the
        ' matching tables list under every method key. These limits are Double, while the sizes in
        ' the tables are Integer.
        cable.Add("ItLimitsMin", 240.0)
        cable.Add("ItLimitsMax", 240.0)

        ' An Integer array; other entries build the same array type with New Int32().
        cable.Add("categories", New Integer() {4, 6})
        ' methods, methods_table and methods_table1ph are parallel arrays of 18 items each, and
        ' item i of each table array belongs to methods(i). Adding, removing or reordering a
        ' method means editing all three arrays at the same index.
        cable.Add("methods", New String() {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4"})
        ' Each item is a method key inside table_A. By index: K11_14 at 0 maps to 11/1/1, K11_15
        ' at 1 to 11/2/3, S23_1 at 12 to 23/1/1, and T24_2 at 15 to 24/2/3.
        cable.Add("methods_table", New String() {"11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3", "23/1/1", "23/2/3"})
        ' Same length and order as methods, but each item is the /1/1 form of its methods_table
        ' item. So 11/2/3 at index 1 becomes 11/1/1, and 24/2/3 at index 15 becomes 24/1/1.
        cable.Add("methods_table1ph", New String() {"11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1", "23/1/1", "23/1/1"})
        ' A missing key in a Hashtable reads back as Nothing, so entries that omit hide_fr_lsf or
        ' another optional flag give Nothing rather than False.
        cable.Add("hide_fr_lsf", True)

        cable.Add("link", "https://cabledocs.example/cables/cleveland/TESLA NA2XY PVC 4 CORE and REDUCED EARTH.pdf")
        cable.Add("manuf", True)
    End Sub
    ''' <summary>
    ''' Appends fourteen entries in a fixed order, each keyed by the cables count at the moment it
    ''' is added. If cables already holds 5 entries, the twin-and-earth entry gets key 5 and the
    ''' solar entry key 18. Moving a block therefore changes the key of every entry after it.
    ''' </summary>
    Friend Sub load_cleveland(ByRef cables As Hashtable)
        ' One variable is reused for all fourteen entries. Because it is declared As Hashtable,
        ' its own Add calls are early-bound, while the calls made through cable.Item(...) further
        ' down are late-bound, since Item returns Object.
        Dim cable As Hashtable = Nothing
        Dim cable_id As Integer

        ' Every entry starts with its own New Hashtable, and pointing the variable at a fresh
        ' object leaves the entry already stored in cables untouched. Without one of these lines,
        ' the next block would store the previous object again under a new key and then throw on
        ' the first repeated property, Standard.
        cable = New Hashtable
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "624-B Domestic Twin and Earth Cable - BS7211")
        cable.Add("description_en", "624-B Domestic Twin and Earth Cable - BS7211")
        cable.Add("description_new", "624-B Domestic Twin and Earth Cable - BS7211")
        cable.Add("description_new_en", "624-B Domestic Twin and Earth Cable - BS7211")
        cable.Add("short_description", "Twin + Earth")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        ' PVC entry: the maximum temperatures differ (160, then 140) and the normal temperature is
        ' 70, against 250, 250 and 90 on most XLPE entries.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)


        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)


        ' The four table names follow a base-plus-suffix pattern: 4D5, 4D5A, 4D5B and 4D5B_DC.
        ' Several entries below repeat it with their own base.
        cable.Add("table", "4D5")
        cable.Add("table_A", "4D5A")
        cable.Add("table_V", "4D5B")
        cable.Add("table_DC", "4D5B_DC")

        ' Here table_value_cable_code further down is this code with its leading prefix and
        ' underscore removed (TWINPVC70/M/Cu). Not every entry keeps that exact relation; the
        ' aluminium-armoured codes, for example, carry extra parts.
        cable.Add("code", "Cleveland_TWINPVC70/M/Cu")
        ' NOIEC, cpc_default_flat and TwinEarth appear only on this entry. Code reading them must
        ' allow for the key being absent on every other entry.
        cable.Add("NOIEC", True)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("cpc_default_flat", True)
        cable.Add("cpc_default", True)
        cable.Add("insulation", "PVC")
        cable.Add("categories", New Int32() {1, 2, 3, 5, 6})
        cable.Add("form_code", "A")
        ' This entry has methods but no methods_table or methods_table1ph. The entries that do
        ' carry those arrays are the aluminium NA2XY one, the two fire alarm entries, the two
        ' flexible entries and the solar entry.
        cable.Add("methods", New String() {"A1_8", "B2_7", "B2_77", "E5_3", "F6_1", "G7_5", "H8_5", "H8_16", "H8_10", "I9_5", "K11_5", "K11_10", "K11_31", "K11_34", "M13_5", "O15_1", "P100_1", "P101_1", "P102_1", "P103_1"})
        cable.Add("table_value_cable_code", "TWINPVC70/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/624-B-twin-and-earth-cable-lszh-1mm-16mm.pdf")

        cable.Add("manuf", True)
        ' Only1ph is set on this entry and on the solar entry, and on no other.
        cable.Add("Only1ph", True)
        cable.Add("TwinEarth", True)

        'Cleveland
        '6491B H07Z-R Single Core Cable to BS EN 50525-3-41, LSZH
        cable = New Hashtable
        ' Same key rule as the first block: the key is the count just before this Add, one more
        ' than the previous entry's key.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "6491B Cable (H07Z-R) BS EN 50525-3-41, LSZH")
        cable.Add("description_en", "6491B Cable (H07Z-R) BS EN 50525-3-41, LSZH")
        cable.Add("description_new", "6491B Cable (H07Z-R) BS EN 50525-3-41, LSZH")
        cable.Add("description_new_en", "6491B Cable (H07Z-R) BS EN 50525-3-41, LSZH")
        cable.Add("short_description", "XLPE90/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        cable.Add("table", "4E1")
        cable.Add("table_A", "4E1A")
        cable.Add("table_V", "4E1B")
        cable.Add("table_DC", "4E1B_DC")
        ' Run70 is present only on some entries. It is 0 here and on the fire alarm entries, 10 on
        ' the two aluminium-armoured entries and 2 on the four steel-armoured ones. Entries such
        ' as twin-and-earth, the PVC single-core and the flexible ones leave it out.
        cable.Add("Run70", 0)
        cable.Add("code", "Cleveland_XLPE90NA/S/Cu")
        ' cpc_default is False here and on most entries; only the NA2XY entry and the
        ' twin-and-earth entry set it True.
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Categories 1 to 8, the widest set in the file, shared with the PVC single-core entry
        ' below.
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7, 8})
        ' Everything before V22_3 in this list is repeated as methods_3Ph on the single-core
        ' flexible entry. An edit to that shared part is not seen there unless it is made in both
        ' places.
        cable.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "V22_3", "V22_4", "T24_23", "T24_24", "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})
        cable.Add("table_value_cable_code", "XLPE90NA/S/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/6491B-H07ZR-lszh-insulated-cable-up-to-630mm.pdf")
        cable.Add("manuf", True)
        ' ItLimitsMin and ItLimitsMax are Double and appear only on some entries; here they span
        ' 1.5 to 630.0.
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 630.0)
        cable.Add("hide_fr_lsf", True)

        'Cleveland
        '6491X H07V-R Single Core Cable to BS EN 50525-3-41, PVC
        cable = New Hashtable
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "6491X Cable (H07V-R) BS EN 50525-3-41, PVC")
        cable.Add("description_en", "6491X Cable (H07V-R) BS EN 50525-3-41, PVC")
        cable.Add("description_new", "6491X Cable (H07V-R) BS EN 50525-3-41, PVC")
        cable.Add("description_new_en", "6491X Cable (H07V-R) BS EN 50525-3-41, PVC")
        cable.Add("short_description", "PVC70/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        ' PVC counterpart of the entry above, with the same 160/140 and 70 temperatures and
        ' 115/103 k values as the twin-and-earth entry.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)


        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)


        cable.Add("table", "4D1")
        cable.Add("table_A", "4D1A")
        cable.Add("table_V", "4D1B")
        cable.Add("table_DC", "4D1B_DC")

        cable.Add("code", "Cleveland_PVC70/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "A")
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7, 8})
        ' Same shape as the single-core XLPE list, but PVC method numbers replace XLPE ones in
        ' several places (D4_1 for D4_3, K11_1 for K11_11). It ends with its own L117 to L120
        ' items and T24_25 and T24_26, instead of the V22 and T24_23/24 items.
        cable.Add("methods", New String() {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_1", "A1_2", "A1_3", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_1", "K11_2", "K11_3", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", "L12_5", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5", "T24_25", "T24_26"})
        cable.Add("table_value_cable_code", "PVC70/S/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/6491X-H07VR-pvc-insulated-cable-up-to-630mm.pdf")
        cable.Add("manuf", True)
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 630.0)
        cable.Add("hide_fr_lsf", True)


        'Cleveland
        '6941AB XLPE/AWA/LSZH 0.6/1kV Power Cable
        cable = New Hashtable
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "6941AB Power Cable - BS6724, XLPE, AWA, LSZH")
        cable.Add("description_en", "6941AB Power Cable - BS6724, XLPE, AWA, LSZH")
        cable.Add("description_new", "6941AB Power Cable - BS6724, XLPE, AWA, LSZH")
        cable.Add("description_new_en", "6941AB Power Cable - BS6724, XLPE, AWA, LSZH")
        cable.Add("short_description", "AWA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "4E3")
        cable.Add("table_A", "4E3A")
        cable.Add("table_V", "4E3B")
        cable.Add("table_DC", "4E3B_DC")

        ' Run70 is 10 on both aluminium-armoured entries.
        cable.Add("Run70", 10)
        cable.Add("code", "Cleveland_6941AB_LSZH_AWAXLPE90/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Αλουμίνιο") : cable.Add("armour_en", "Aluminium")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Unlike the steel-armoured entries below, these armour coefficients are fixed Double
        ' values that do not depend on ElectricalCalc.
        cable.Add("armourCoefficientR", 0.0338)
        cable.Add("armourCoefficientX", 0.0003)
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        cable.Add("methods", New String() {"A1_27", "A1_28", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_28", "K11_29", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_25", "L12_26", "L12_27", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40", "L12_28", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"})

        ' armourSections2core maps a conductor size to an Integer, and its keys are Double
        ' literals. A boxed Integer never equals a boxed Double inside a Hashtable, so a lookup
        ' with Integer 50 misses the key 50.0; callers must pass the size as Double.
        cable.Add("armourSections2core", New Hashtable)
        ' cable.Item returns Object, so this .add is late-bound and reaches Hashtable.Add at run
        ' time; adding the same size twice throws.
        cable.Item("armourSections2core").add(50.0, 26)
        cable.Item("armourSections2core").add(70.0, 42)
        cable.Item("armourSections2core").add(95.0, 47)
        cable.Item("armourSections2core").add(120.0, 52)
        cable.Item("armourSections2core").add(150.0, 76)
        cable.Item("armourSections2core").add(185.0, 84)
        cable.Item("armourSections2core").add(240.0, 94)
        cable.Item("armourSections2core").add(300.0, 104)
        cable.Item("armourSections2core").add(400.0, 147)
        cable.Item("armourSections2core").add(500.0, 163)
        cable.Item("armourSections2core").add(630.0, 182)
        cable.Item("armourSections2core").add(800.0, 260)
        ' Thirteen sizes from 50.0 to 1000.0. This entry defines only the 2-core table, so a read
        ' of armourSections3core or any other core count returns Nothing here.
        cable.Item("armourSections2core").add(1000.0, 284)

        ' k_CPC_ARMOUR is 85 on both aluminium-armoured entries and 46 on the four steel-armoured
        ' ones.
        cable.Add("k_CPC_ARMOUR", 85)
        ' Stores an enum value from Globals.Cable_Working_Temp; every armoured entry in the file
        ' uses the same ARMOUR_XLPE member.
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "AWAXLPE90/S/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/6941AB-power-cable-xlpe-awa-lszh-50mm-1000mm.pdf")

        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)

        'Cleveland
        '6941AX XLPE/AWA/PVC 0.6/1kV Mains Cable
        cable = New Hashtable
        ' This entry repeats the previous entry's values key for key; only the descriptions and
        ' code differ. A data change made to one block is not picked up by the other.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "6941AX Mains Cable - BS5467, XLPE, AWA, PVC")
        cable.Add("description_en", "6941AX Mains Cable - BS5467, XLPE, AWA, PVC")
        cable.Add("description_new", "6941AX Mains Cable - BS5467, XLPE, AWA, PVC")
        cable.Add("description_new_en", "6941AX Mains Cable - BS5467, XLPE, AWA, PVC")
        cable.Add("short_description", "AWA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "4E3")
        cable.Add("table_A", "4E3A")
        cable.Add("table_V", "4E3B")
        cable.Add("table_DC", "4E3B_DC")

        cable.Add("Run70", 10)
        cable.Add("code", "Cleveland_6941AX_AWAXLPE90/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Αλουμίνιο") : cable.Add("armour_en", "Aluminium")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("armourCoefficientR", 0.0338)
        cable.Add("armourCoefficientX", 0.0003)
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        cable.Add("methods", New String() {"A1_27", "A1_28", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_28", "K11_29", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_25", "L12_26", "L12_27", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40", "L12_28", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"})

        ' A separate New Hashtable with the same contents as the previous entry's table; the two
        ' entries do not share the object.
        cable.Add("armourSections2core", New Hashtable)
        cable.Item("armourSections2core").add(50.0, 26)
        cable.Item("armourSections2core").add(70.0, 42)
        cable.Item("armourSections2core").add(95.0, 47)
        cable.Item("armourSections2core").add(120.0, 52)
        cable.Item("armourSections2core").add(150.0, 76)
        cable.Item("armourSections2core").add(185.0, 84)
        cable.Item("armourSections2core").add(240.0, 94)
        cable.Item("armourSections2core").add(300.0, 104)
        cable.Item("armourSections2core").add(400.0, 147)
        cable.Item("armourSections2core").add(500.0, 163)
        cable.Item("armourSections2core").add(630.0, 182)
        cable.Item("armourSections2core").add(800.0, 260)
        cable.Item("armourSections2core").add(1000.0, 284)

        cable.Add("k_CPC_ARMOUR", 85)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "AWAXLPE90/S/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/6941AB-power-cable-xlpe-awa-lszh-50mm-1000mm.pdf")

        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)

        'Cleveland NOT AWA
        'BS5467 Mains Cable SWA
        cable = New Hashtable
        ' First of four steel-armoured multicore entries with nearly identical data. They differ
        ' in descriptions, code, short_description, the FP flag and whether and how ItLimits are
        ' set.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "BS5467 Mains Cable SWA")
        cable.Add("description_en", "BS5467 Mains Cable SWA")
        cable.Add("description_new", "BS5467 Mains Cable SWA")
        cable.Add("description_new_en", "BS5467 Mains Cable SWA")
        cable.Add("short_description", "SWA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        cable.Add("table", "4E4")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        cable.Add("Run70", 2)
        cable.Add("code", "Cleveland_XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας") : cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})

        ' The same 36-item methods list is repeated on all four steel-armoured entries, with no
        ' methods_table arrays.
        cable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        ' The armour coefficients depend on Electrical2OMeditionFunctions.ElectricalCalc as it
        ' stands when load_cleveland runs. False gives 0.199771 and 0.0003; anything else gives
        ' 0.159 and 0. The chosen numbers are stored in the entry, so changing the flag later has
        ' no effect until the catalogue is built again. In the second branch, 0 is an Integer
        ' while 0.0003 is a Double.
        If Electrical2OMeditionFunctions.ElectricalCalc = False Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003)
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If

        ' All three tables are created before any is filled, because each .add below reaches its
        ' table through cable.Item. Reading a key that has not been added yet returns Nothing, and
        ' the late-bound .add on it fails at run time.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' Each core-count table holds the same 17 Double sizes, 1.5 to 400.0. In this 2-core
        ' table, 16.0 and 25.0 both map to 42.
        cable.Item("armourSections2core").add(1.5, 15)
        cable.Item("armourSections2core").add(2.5, 17)
        cable.Item("armourSections2core").add(4.0, 19)
        cable.Item("armourSections2core").add(6.0, 22)
        cable.Item("armourSections2core").add(10.0, 26)
        cable.Item("armourSections2core").add(16.0, 42)
        cable.Item("armourSections2core").add(25.0, 42)
        cable.Item("armourSections2core").add(35.0, 60)
        cable.Item("armourSections2core").add(50.0, 68)
        cable.Item("armourSections2core").add(70.0, 80)
        cable.Item("armourSections2core").add(95.0, 113)
        cable.Item("armourSections2core").add(120.0, 125)
        cable.Item("armourSections2core").add(150.0, 138)
        cable.Item("armourSections2core").add(185.0, 191)
        cable.Item("armourSections2core").add(240.0, 215)
        cable.Item("armourSections2core").add(300.0, 235)
        cable.Item("armourSections2core").add(400.0, 265)
        ' 3-core values for the same 17 sizes; a missing or repeated size here changes only this
        ' table.
        cable.Item("armourSections3core").add(1.5, 16)
        cable.Item("armourSections3core").add(2.5, 19)
        cable.Item("armourSections3core").add(4.0, 20)
        cable.Item("armourSections3core").add(6.0, 23)
        cable.Item("armourSections3core").add(10.0, 39)
        cable.Item("armourSections3core").add(16.0, 45)
        cable.Item("armourSections3core").add(25.0, 62)
        cable.Item("armourSections3core").add(35.0, 68)
        cable.Item("armourSections3core").add(50.0, 78)
        cable.Item("armourSections3core").add(70.0, 90)
        cable.Item("armourSections3core").add(95.0, 128)
        cable.Item("armourSections3core").add(120.0, 141)
        cable.Item("armourSections3core").add(150.0, 201)
        cable.Item("armourSections3core").add(185.0, 220)
        cable.Item("armourSections3core").add(240.0, 250)
        cable.Item("armourSections3core").add(300.0, 269)
        cable.Item("armourSections3core").add(400.0, 304)
        ' 4-core values, again keyed by the same 17 Double sizes.
        cable.Item("armourSections4core").add(1.5, 17)
        cable.Item("armourSections4core").add(2.5, 20)
        cable.Item("armourSections4core").add(4.0, 22)
        cable.Item("armourSections4core").add(6.0, 36)
        cable.Item("armourSections4core").add(10.0, 42)
        cable.Item("armourSections4core").add(16.0, 50)
        cable.Item("armourSections4core").add(25.0, 70)
        cable.Item("armourSections4core").add(35.0, 78)
        cable.Item("armourSections4core").add(50.0, 90)
        cable.Item("armourSections4core").add(70.0, 131)
        cable.Item("armourSections4core").add(95.0, 147)
        cable.Item("armourSections4core").add(120.0, 206)
        cable.Item("armourSections4core").add(150.0, 230)
        cable.Item("armourSections4core").add(185.0, 255)
        cable.Item("armourSections4core").add(240.0, 289)
        cable.Item("armourSections4core").add(300.0, 319)
        cable.Item("armourSections4core").add(400.0, 452)

        ' The 5-core table is added separately, after the other three are full, so this entry
        ' carries every core count from 2 to 5.
        cable.Add("armourSections5core", New Hashtable)
        cable.Item("armourSections5core").add(1.5, 19)
        cable.Item("armourSections5core").add(2.5, 22)
        cable.Item("armourSections5core").add(4.0, 25)
        cable.Item("armourSections5core").add(6.0, 40)
        cable.Item("armourSections5core").add(10.0, 46)
        cable.Item("armourSections5core").add(16.0, 72)
        cable.Item("armourSections5core").add(25.0, 88)
        cable.Item("armourSections5core").add(35.0, 100)
        cable.Item("armourSections5core").add(50.0, 144)
        cable.Item("armourSections5core").add(70.0, 166)
        ' From 95.0 upwards the value is Math.Round of a decimal literal, which returns a Double,
        ' so this table mixes Integer values (up to 70.0) with Double ones. Math.Round rounds half
        ' to even by default, but none of these literals ends in .5: 188.16 gives 188, 263.68
        ' gives 264 and 578.56 gives 579.
        cable.Item("armourSections5core").add(95.0, Math.Round(188.16))
        cable.Item("armourSections5core").add(120.0, Math.Round(263.68))
        cable.Item("armourSections5core").add(150.0, Math.Round(294.4))
        cable.Item("armourSections5core").add(185.0, Math.Round(326.4))
        cable.Item("armourSections5core").add(240.0, Math.Round(369.92))
        cable.Item("armourSections5core").add(300.0, Math.Round(408.32))
        cable.Item("armourSections5core").add(400.0, Math.Round(578.56))
        ' 46 on every steel-armoured entry, against 85 on the aluminium-armoured ones.
        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS5467-1kv-mains-and-control-cable-xlpe-swa-pvc-25mm-400mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)

        'Cleveland NOT AWA
        'F120 Enhanced Fire Resistant Mains Cable 1kV - (FP XLPE90NA/M/Cu)
        cable = New Hashtable
        ' Same data as the entry above, plus FP True and ItLimits of 4.0 to 400.0, with its own
        ' code and short_description.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "F120 Enhanced Fire Resistant Mains Cable 1kV")
        cable.Add("description_en", "F120 Enhanced Fire Resistant Mains Cable 1kV")
        cable.Add("description_new", "F120 Enhanced Fire Resistant Mains Cable 1kV")
        cable.Add("description_new_en", "F120 Enhanced Fire Resistant Mains Cable 1kV")
        cable.Add("short_description", "SWA-FR/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "4E4")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        cable.Add("Run70", 2)
        cable.Add("code", "Cleveland_FP_XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας") : cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        cable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' The flag is read again for this entry, with the same two outcomes as in the first
        ' steel-armoured block.
        If Electrical2OMeditionFunctions.ElectricalCalc = False Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003)
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If

        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        cable.Item("armourSections2core").add(1.5, 15)
        cable.Item("armourSections2core").add(2.5, 17)
        cable.Item("armourSections2core").add(4.0, 19)
        cable.Item("armourSections2core").add(6.0, 22)
        cable.Item("armourSections2core").add(10.0, 26)
        cable.Item("armourSections2core").add(16.0, 42)
        cable.Item("armourSections2core").add(25.0, 42)
        cable.Item("armourSections2core").add(35.0, 60)
        cable.Item("armourSections2core").add(50.0, 68)
        cable.Item("armourSections2core").add(70.0, 80)
        cable.Item("armourSections2core").add(95.0, 113)
        cable.Item("armourSections2core").add(120.0, 125)
        cable.Item("armourSections2core").add(150.0, 138)
        cable.Item("armourSections2core").add(185.0, 191)
        cable.Item("armourSections2core").add(240.0, 215)
        cable.Item("armourSections2core").add(300.0, 235)
        cable.Item("armourSections2core").add(400.0, 265)
        cable.Item("armourSections3core").add(1.5, 16)
        cable.Item("armourSections3core").add(2.5, 19)
        cable.Item("armourSections3core").add(4.0, 20)
        cable.Item("armourSections3core").add(6.0, 23)
        cable.Item("armourSections3core").add(10.0, 39)
        cable.Item("armourSections3core").add(16.0, 45)
        cable.Item("armourSections3core").add(25.0, 62)
        cable.Item("armourSections3core").add(35.0, 68)
        cable.Item("armourSections3core").add(50.0, 78)
        cable.Item("armourSections3core").add(70.0, 90)
        cable.Item("armourSections3core").add(95.0, 128)
        cable.Item("armourSections3core").add(120.0, 141)
        cable.Item("armourSections3core").add(150.0, 201)
        cable.Item("armourSections3core").add(185.0, 220)
        cable.Item("armourSections3core").add(240.0, 250)
        cable.Item("armourSections3core").add(300.0, 269)
        cable.Item("armourSections3core").add(400.0, 304)
        cable.Item("armourSections4core").add(1.5, 17)
        cable.Item("armourSections4core").add(2.5, 20)
        cable.Item("armourSections4core").add(4.0, 22)
        cable.Item("armourSections4core").add(6.0, 36)
        cable.Item("armourSections4core").add(10.0, 42)
        cable.Item("armourSections4core").add(16.0, 50)
        cable.Item("armourSections4core").add(25.0, 70)
        cable.Item("armourSections4core").add(35.0, 78)
        cable.Item("armourSections4core").add(50.0, 90)
        cable.Item("armourSections4core").add(70.0, 131)
        cable.Item("armourSections4core").add(95.0, 147)
        cable.Item("armourSections4core").add(120.0, 206)
        cable.Item("armourSections4core").add(150.0, 230)
        cable.Item("armourSections4core").add(185.0, 255)
        cable.Item("armourSections4core").add(240.0, 289)
        cable.Item("armourSections4core").add(300.0, 319)
        cable.Item("armourSections4core").add(400.0, 452)

        cable.Add("armourSections5core", New Hashtable)
        cable.Item("armourSections5core").add(1.5, 19)
        cable.Item("armourSections5core").add(2.5, 22)
        cable.Item("armourSections5core").add(4.0, 25)
        cable.Item("armourSections5core").add(6.0, 40)
        cable.Item("armourSections5core").add(10.0, 46)
        cable.Item("armourSections5core").add(16.0, 72)
        cable.Item("armourSections5core").add(25.0, 88)
        cable.Item("armourSections5core").add(35.0, 100)
        cable.Item("armourSections5core").add(50.0, 144)
        cable.Item("armourSections5core").add(70.0, 166)
        cable.Item("armourSections5core").add(95.0, Math.Round(188.16))
        cable.Item("armourSections5core").add(120.0, Math.Round(263.68))
        cable.Item("armourSections5core").add(150.0, Math.Round(294.4))
        cable.Item("armourSections5core").add(185.0, Math.Round(326.4))
        cable.Item("armourSections5core").add(240.0, Math.Round(369.92))
        cable.Item("armourSections5core").add(300.0, Math.Round(408.32))
        cable.Item("armourSections5core").add(400.0, Math.Round(578.56))
        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS7846-BS8491-f120-enhanced-fire-resistant-mains-cable-25mm-400mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)
        ' FP is True on this entry and both fire alarm entries, and absent everywhere else.
        cable.Add("FP", True)
        ' ItLimits limit this entry to 4.0 to 400.0, although its armour tables start at 1.5.
        cable.Add("ItLimitsMin", 4.0)
        cable.Add("ItLimitsMax", 400.0)

        'Cleveland NOT AWA
        'BS5467 Low Voltage Cable, Mains and Control
        cable = New Hashtable
        ' Third steel-armoured entry; apart from descriptions and code, it differs from the first
        ' by ItLimits of 1.5 to 16.0.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "BS5467 Low Voltage Cable, Mains and Control")
        cable.Add("description_en", "BS5467 Low Voltage Cable, Mains and Control")
        cable.Add("description_new", "BS5467 Low Voltage Cable, Mains and Control")
        cable.Add("description_new_en", "BS5467 Low Voltage Cable, Mains and Control")
        cable.Add("short_description", "SWA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "4E4")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")

        cable.Add("Run70", 2)
        cable.Add("code", "Cleveland_M_C_XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας") : cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})

        cable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        If Electrical2OMeditionFunctions.ElectricalCalc = False Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003)
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If

        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        cable.Item("armourSections2core").add(1.5, 15)
        cable.Item("armourSections2core").add(2.5, 17)
        cable.Item("armourSections2core").add(4.0, 19)
        cable.Item("armourSections2core").add(6.0, 22)
        cable.Item("armourSections2core").add(10.0, 26)
        cable.Item("armourSections2core").add(16.0, 42)
        cable.Item("armourSections2core").add(25.0, 42)
        cable.Item("armourSections2core").add(35.0, 60)
        cable.Item("armourSections2core").add(50.0, 68)
        cable.Item("armourSections2core").add(70.0, 80)
        cable.Item("armourSections2core").add(95.0, 113)
        cable.Item("armourSections2core").add(120.0, 125)
        cable.Item("armourSections2core").add(150.0, 138)
        cable.Item("armourSections2core").add(185.0, 191)
        cable.Item("armourSections2core").add(240.0, 215)
        cable.Item("armourSections2core").add(300.0, 235)
        cable.Item("armourSections2core").add(400.0, 265)
        cable.Item("armourSections3core").add(1.5, 16)
        cable.Item("armourSections3core").add(2.5, 19)
        cable.Item("armourSections3core").add(4.0, 20)
        cable.Item("armourSections3core").add(6.0, 23)
        cable.Item("armourSections3core").add(10.0, 39)
        cable.Item("armourSections3core").add(16.0, 45)
        cable.Item("armourSections3core").add(25.0, 62)
        cable.Item("armourSections3core").add(35.0, 68)
        cable.Item("armourSections3core").add(50.0, 78)
        cable.Item("armourSections3core").add(70.0, 90)
        cable.Item("armourSections3core").add(95.0, 128)
        cable.Item("armourSections3core").add(120.0, 141)
        cable.Item("armourSections3core").add(150.0, 201)
        cable.Item("armourSections3core").add(185.0, 220)
        cable.Item("armourSections3core").add(240.0, 250)
        cable.Item("armourSections3core").add(300.0, 269)
        cable.Item("armourSections3core").add(400.0, 304)
        cable.Item("armourSections4core").add(1.5, 17)
        cable.Item("armourSections4core").add(2.5, 20)
        cable.Item("armourSections4core").add(4.0, 22)
        cable.Item("armourSections4core").add(6.0, 36)
        cable.Item("armourSections4core").add(10.0, 42)
        cable.Item("armourSections4core").add(16.0, 50)
        cable.Item("armourSections4core").add(25.0, 70)
        cable.Item("armourSections4core").add(35.0, 78)
        cable.Item("armourSections4core").add(50.0, 90)
        cable.Item("armourSections4core").add(70.0, 131)
        cable.Item("armourSections4core").add(95.0, 147)
        cable.Item("armourSections4core").add(120.0, 206)
        cable.Item("armourSections4core").add(150.0, 230)
        cable.Item("armourSections4core").add(185.0, 255)
        cable.Item("armourSections4core").add(240.0, 289)
        cable.Item("armourSections4core").add(300.0, 319)
        cable.Item("armourSections4core").add(400.0, 452)

        cable.Add("armourSections5core", New Hashtable)
        cable.Item("armourSections5core").add(1.5, 19)
        cable.Item("armourSections5core").add(2.5, 22)
        cable.Item("armourSections5core").add(4.0, 25)
        cable.Item("armourSections5core").add(6.0, 40)
        cable.Item("armourSections5core").add(10.0, 46)
        cable.Item("armourSections5core").add(16.0, 72)
        cable.Item("armourSections5core").add(25.0, 88)
        cable.Item("armourSections5core").add(35.0, 100)
        cable.Item("armourSections5core").add(50.0, 144)
        cable.Item("armourSections5core").add(70.0, 166)
        cable.Item("armourSections5core").add(95.0, Math.Round(188.16))
        cable.Item("armourSections5core").add(120.0, Math.Round(263.68))
        cable.Item("armourSections5core").add(150.0, Math.Round(294.4))
        cable.Item("armourSections5core").add(185.0, Math.Round(326.4))
        cable.Item("armourSections5core").add(240.0, Math.Round(369.92))
        cable.Item("armourSections5core").add(300.0, Math.Round(408.32))
        cable.Item("armourSections5core").add(400.0, Math.Round(578.56))

        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS5467-1kv-mains-and-control-cable-xlpe-swa-pvc-up-to-16mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 16.0)

        'Cleveland NOT AWA
        'BS6724 Mains and Control Cable 1kV - XLPE, SWA, LSZH
        cable = New Hashtable
        ' Fourth steel-armoured entry, with the same numbers and ItLimits as the previous one;
        ' only descriptions and code differ.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "BS6724 Mains and Control Cable 1kV - XLPE, SWA, LSZH")
        cable.Add("description_en", "BS6724 Mains and Control Cable 1kV - XLPE, SWA, LSZH")
        cable.Add("description_new", "BS6724 Mains and Control Cable 1kV - XLPE, SWA, LSZH")
        cable.Add("description_new_en", "BS6724 Mains and Control Cable 1kV - XLPE, SWA, LSZH")
        cable.Add("short_description", "SWA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "4E4")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")

        cable.Add("Run70", 2)
        cable.Add("code", "Cleveland_M_C_LSHZ_XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας") : cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})

        cable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        If Electrical2OMeditionFunctions.ElectricalCalc = False Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003)
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If

        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        cable.Item("armourSections2core").add(1.5, 15)
        cable.Item("armourSections2core").add(2.5, 17)
        cable.Item("armourSections2core").add(4.0, 19)
        cable.Item("armourSections2core").add(6.0, 22)
        cable.Item("armourSections2core").add(10.0, 26)
        cable.Item("armourSections2core").add(16.0, 42)
        cable.Item("armourSections2core").add(25.0, 42)
        cable.Item("armourSections2core").add(35.0, 60)
        cable.Item("armourSections2core").add(50.0, 68)
        cable.Item("armourSections2core").add(70.0, 80)
        cable.Item("armourSections2core").add(95.0, 113)
        cable.Item("armourSections2core").add(120.0, 125)
        cable.Item("armourSections2core").add(150.0, 138)
        cable.Item("armourSections2core").add(185.0, 191)
        cable.Item("armourSections2core").add(240.0, 215)
        cable.Item("armourSections2core").add(300.0, 235)
        cable.Item("armourSections2core").add(400.0, 265)
        cable.Item("armourSections3core").add(1.5, 16)
        cable.Item("armourSections3core").add(2.5, 19)
        cable.Item("armourSections3core").add(4.0, 20)
        cable.Item("armourSections3core").add(6.0, 23)
        cable.Item("armourSections3core").add(10.0, 39)
        cable.Item("armourSections3core").add(16.0, 45)
        cable.Item("armourSections3core").add(25.0, 62)
        cable.Item("armourSections3core").add(35.0, 68)
        cable.Item("armourSections3core").add(50.0, 78)
        cable.Item("armourSections3core").add(70.0, 90)
        cable.Item("armourSections3core").add(95.0, 128)
        cable.Item("armourSections3core").add(120.0, 141)
        cable.Item("armourSections3core").add(150.0, 201)
        cable.Item("armourSections3core").add(185.0, 220)
        cable.Item("armourSections3core").add(240.0, 250)
        cable.Item("armourSections3core").add(300.0, 269)
        cable.Item("armourSections3core").add(400.0, 304)
        cable.Item("armourSections4core").add(1.5, 17)
        cable.Item("armourSections4core").add(2.5, 20)
        cable.Item("armourSections4core").add(4.0, 22)
        cable.Item("armourSections4core").add(6.0, 36)
        cable.Item("armourSections4core").add(10.0, 42)
        cable.Item("armourSections4core").add(16.0, 50)
        cable.Item("armourSections4core").add(25.0, 70)
        cable.Item("armourSections4core").add(35.0, 78)
        cable.Item("armourSections4core").add(50.0, 90)
        cable.Item("armourSections4core").add(70.0, 131)
        cable.Item("armourSections4core").add(95.0, 147)
        cable.Item("armourSections4core").add(120.0, 206)
        cable.Item("armourSections4core").add(150.0, 230)
        cable.Item("armourSections4core").add(185.0, 255)
        cable.Item("armourSections4core").add(240.0, 289)
        cable.Item("armourSections4core").add(300.0, 319)
        cable.Item("armourSections4core").add(400.0, 452)

        cable.Add("armourSections5core", New Hashtable)
        cable.Item("armourSections5core").add(1.5, 19)
        cable.Item("armourSections5core").add(2.5, 22)
        cable.Item("armourSections5core").add(4.0, 25)
        cable.Item("armourSections5core").add(6.0, 40)
        cable.Item("armourSections5core").add(10.0, 46)
        cable.Item("armourSections5core").add(16.0, 72)
        cable.Item("armourSections5core").add(25.0, 88)
        cable.Item("armourSections5core").add(35.0, 100)
        cable.Item("armourSections5core").add(50.0, 144)
        cable.Item("armourSections5core").add(70.0, 166)
        cable.Item("armourSections5core").add(95.0, Math.Round(188.16))
        cable.Item("armourSections5core").add(120.0, Math.Round(263.68))
        cable.Item("armourSections5core").add(150.0, Math.Round(294.4))
        cable.Item("armourSections5core").add(185.0, Math.Round(326.4))
        cable.Item("armourSections5core").add(240.0, Math.Round(369.92))
        cable.Item("armourSections5core").add(300.0, Math.Round(408.32))
        cable.Item("armourSections5core").add(400.0, Math.Round(578.56))

        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS5467-1kv-mains-and-control-cable-xlpe-swa-pvc-up-to-16mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 16.0)

        'Cleveland
        'Enhanced Fire Alarm and Security Cable BS5839, BS7629
        cable = New Hashtable
        ' First of two fire alarm entries. Both name ClevFA_A and ClevFA_B, the tables built by
        ' load_tablesClevFA, and neither sets table_DC.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "Enhanced Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_en", "Enhanced Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_new", "Enhanced Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_new_en", "Enhanced Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("short_description", "Fire Alarm Cable")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        cable.Add("table", "FireAlarm")
        cable.Add("table_A", "ClevFA_A")
        cable.Add("table_V", "ClevFA_B")
        cable.Add("Run70", 0)
        cable.Add("code", "Cleveland_FP_XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 6})
        ' methods, methods_table and methods_table1ph each hold 34 items and pair by index, as in
        ' the NA2XY entry. For example, A1_16 at index 0 maps to 1/1/1, D4_2 at index 7 to 4/2/3,
        ' and M13_11 at index 33 to 11/2/3.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "D4_1", "D4_2", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "4/1/1", "4/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3"})
        ' Each item is the /1/1 form of its methods_table item, so every key read through this
        ' array is one of the four /1/1 keys that load_tablesClevFA builds.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "4/1/1", "4/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1"})
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS5839-BS7629-enhanced-fire-alarm-security-cable-lszh-up-to-4mm.pdf")
        cable.Add("manuf", True)
        ' ItLimits of 1.5 to 4.0 lie inside the sizes 1 to 4 that load_tablesClevFA lists for
        ' every method; the standard entry below starts at 1.0 instead.
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 4.0)
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)


        'Cleveland
        'Standard Fire Alarm and Security Cable BS5839, BS7629
        cable = New Hashtable
        ' Same tables, methods, categories and flags as the enhanced fire alarm entry; only the
        ' descriptions, code and an ItLimitsMin of 1.0 differ.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "Standard Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_en", "Standard Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_new", "Standard Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("description_new_en", "Standard Fire Alarm and Security Cable BS5839, BS7629")
        cable.Add("short_description", "Fire Alarm Cable")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        cable.Add("table", "FireAlarm")
        cable.Add("table_A", "ClevFA_A")
        cable.Add("table_V", "ClevFA_B")

        cable.Add("Run70", 0)
        cable.Add("code", "Cleveland_FPS_XLPE90NA/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 2, 3, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "D4_1", "D4_2", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "4/1/1", "4/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "4/1/1", "4/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1"})
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/BS5839-BS7629-standard-fire-alarm-security-cable-lszh-1mm-4mm.pdf")
        cable.Add("manuf", True)
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 4.0)
        cable.Add("hide_fr_lsf", True)
        cable.Add("FP", True)
        'Cleveland Flexible Cables for fixed
        cable = New Hashtable
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "ExtremeFlex90 Single-core Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_en", "ExtremeFlex90 Single-core Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_new", "ExtremeFlex90 Single-core Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_new_en", "ExtremeFlex90 Single-core Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("short_description", "Flexible90/S")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        ' table3Ph is set only on this entry.
        cable.Add("table3Ph", "4E1.Flex")
        cable.Add("table", "4F2")
        cable.Add("table_A", "4F2Single90_A")
        cable.Add("table_V", "4F2Single90_B")
        cable.Add("table_DC", "4F2Single90_B_DC")
        cable.Add("code", "Cleveland-Flexible90/S/Cu")

        ' flexible_cable is True on the two flexible entries and on no other.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' force_flexible_ratings_3Ph comes with a group of _3Ph keys whose values copy the
        ' single-core XLPE entry. table_A_3Ph and table_V_3Ph are its 4E1A and 4E1B, and
        ' code_tables_3Ph equals its table_value_cable_code, XLPE90NA/S/Cu.
        cable.Add("force_flexible_ratings_3Ph", True)
        cable.Add("table_A_3Ph", "4E1A")
        cable.Add("table_V_3Ph", "4E1B")
        cable.Add("code_tables_3Ph", "XLPE90NA/S/Cu")
        ' {1, 2, 3, 5, 6, 7}: the single-core XLPE categories without 4 and 8.
        cable.Add("categories_3Ph", New Int32() {1, 2, 3, 5, 6, 7})
        ' The single-core XLPE methods list up to A1_35, without its V22, T24 and L117 to L120
        ' items. There is no _3Ph methods_table beside it.
        cable.Add("methods_3Ph", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35"})
        ' The entry's own categories and methods are much narrower than the _3Ph set. They pair by
        ' index with methods_table and methods_table1ph, 18 items each.
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        ' Items alternate 1/1/1 and 1/2/3, so index 0 (A1_16) reads 1/1/1 and index 17 (M13_11)
        ' reads 1/2/3 from 4F2Single90_A.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("table_value_cable_code", "Flexible90/S/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/extremeflex90-flexible-mains-control-cable-1mm-to-630mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)


        'Cleveland
        cable = New Hashtable
        ' Multicore flexible entry: same categories, methods and method tables as the single-core
        ' one, but with no _3Ph keys and its own 4F2Multi90 tables.
        cable_id = cables.Count
        cables.Add(cable_id, cable)

        cable.Add("Standard", "Cleveland")
        cable.Add("description", "ExtremeFlex90 Multicore Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_en", "ExtremeFlex90 Multicore Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_new", "ExtremeFlex90 Multicore Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("description_new_en", "ExtremeFlex90 Multicore Flexible Mains and Control Cable (Fixed Installation)")
        cable.Add("short_description", "Flexible90/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)


        cable.Add("table", "4F2")
        cable.Add("table_A", "4F2Multi90_A")
        cable.Add("table_V", "4F2Multi90_B")
        cable.Add("table_DC", "4F2Multi90_B_DC")
        cable.Add("code", "Cleveland-Flexible90/M/Cu")

        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        cable.Add("table_value_cable_code", "Flexible90/M/Cu")
        cable.Add("link", "https://www.cabledocs.example/cables/cleveland/extremeflex90-flexible-mains-control-cable-1mm-to-630mm.pdf")
        cable.Add("manuf", True)
        cable.Add("hide_fr_lsf", True)
        'Cleveland
        'H1Z2Z2-K 1.5 1kV Solar PV Energy Cable - BS EN 50618
        cable = New Hashtable
        ' Solar entry: marked Only1ph and Solar, and the only entry with 220 as both maximum
        ' temperatures and 134 as both k values.
        cable_id = cables.Count
        cables.Add(cable_id, cable)


        cable.Add("Standard", "Cleveland")
        cable.Add("description", "Solar PV Energy Cable, BS EN 50618")
        cable.Add("description_en", "Solar PV Energy Cable, BS EN 50618")
        cable.Add("description_new", "Solar PV Energy Cable, BS EN 50618")
        cable.Add("description_new_en", "Solar PV Energy Cable, BS EN 50618")
        cable.Add("short_description", "H1Z2Z2-K Solar PV")
        cable.Add("element", "Cu")
        cable.Add("core", "S")

        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)


        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)


        ' Here table repeats the Standard value, while table_A, table_V and table_DC follow the A,
        ' B and B_DC suffix pattern.
        cable.Add("table", "Cleveland")
        cable.Add("table_A", "ElandPV-H1Z2Z2-K_A")
        cable.Add("table_V", "ElandPV-H1Z2Z2-K_B")
        cable.Add("table_DC", "ElandPV-H1Z2Z2-K_B_DC")

        cable.Add("code", "ClevelandPV-H1Z2Z2-K/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι") : cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("Only1ph", True)
        cable.Add("Solar", True)
        cable.Add("categories", New Int32() {1, 3, 4, 6})

        ' 38 methods pair by index with the 38 keys in each table array. K11_1 at index 20 maps to
        ' 11/1/1, and T24_2 at index 37 maps to 24/2/3.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_1", "C3_2", "C3_21", "C3_22", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "H8_14", "H8_15", "I9_6", "I9_7", "K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "24/1/1", "24/1/1"})
        cable.Add("link", "https://cabledocs.example/cables/cleveland/solar-pv-energy-cable-up-to-240mm.pdf")
        cable.Add("manuf", True)
    End Sub
    ''' <summary>
    ''' Creates the two tables named by the NA2XY entry, the second also serving as its table_DC.
    ''' The A table gets an in_cpc list and one size list per method key. Every per-size value goes
    ''' in through AddIt and AddVdOther, which receive both table names. With no declared return
    ''' type, the function returns Object, always a boxed 0.
    ''' </summary>
    Friend Function load_tablesCleveland_TESLA_NA2XY(TABLES As Hashtable)
        Dim table_Name_A As String
        Dim table_Name_V As String
        table_Name_A = "Cleveland-TESLA-NA2XY_A"
        table_Name_V = "Cleveland-TESLA-NA2XY_B"
        ' Both names are added with Hashtable.Add, so a second call on the same TABLES throws
        ' ArgumentException at the first Add, before anything else changes.
        TABLES.Add(table_Name_A, New Hashtable)
        TABLES.Add(table_Name_V, New Hashtable)

        ' in_cpc holds one Double per size in the size lists below: 50.0 for each of the two
        ' sizes. ClevFA_A has no such list.
        TABLES.Item(table_Name_A).add("in_cpc", New ArrayList)
        TABLES.Item(table_Name_A).item("in_cpc").add(50.0)
        TABLES.Item(table_Name_A).item("in_cpc").add(50.0)


        Dim method As String

        Dim col As Integer

        ' Each block follows one pattern. The method key goes into the A table with its size list;
        ' then come one AddIt call per size and one AddVdOther call per size, both in the same
        ' order as the sizes.
        method = "11/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        ' Sizes here are Integer (50 and 240), while in_cpc and the entry's ItLimits are Double.
        ' Code comparing them must convert rather than rely on Equals.
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        ' col is set back to 0 before the AddIt run and again before the AddVdOther run, so each
        ' run starts from position 0 whatever the earlier calls left in it.
        col = 0
        ' By call order, 150 pairs with size 50 and 453 with size 240.
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (453))
        col = 0
        ' /1/1 keys pass 2 as the last argument, while the /2/3 keys below pass Math.Sqrt(3),
        ' about 1.732, with the same 0.817 and 0.159 values. The two blocks of each pair differ in
        ' AddVdOther only by that argument.
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, 2)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, 2)
        '
        method = "11/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (453))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, Math.Sqrt(3))
        '
        method = "23/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        col = 0
        ' The 23 and 24 keys reuse the 11 layout; only the AddIt value for size 240 changes, to
        ' 411 for 23 and 322 for 24, against 453 for 11.
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (411))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, 2)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, 2)
        '
        method = "23/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (411))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, Math.Sqrt(3))
        '
        method = "24/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (322))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, 2)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, 2)
        '
        method = "24/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(50)
        TABLES.Item(table_Name_A).item(method).add(240)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (150))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (322))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.817, 0, Math.Sqrt(3))
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, 0.159, 0, Math.Sqrt(3))

        ' Always 0, whatever was loaded.
        Return 0
    End Function
    ''' <summary>
    ''' Builds ClevFA_A and ClevFA_B for both fire alarm entries: eight method keys, each with the
    ''' four sizes 1, 1.5, 2.5 and 4. Like the other table loader, it has no return type, returns a
    ''' boxed 0, and throws if either name already exists in TABLES.
    ''' </summary>
    Friend Function load_tablesClevFA(TABLES As Hashtable)
        Dim table_Name_A As String
        Dim table_Name_V As String
        table_Name_A = "ClevFA_A"
        table_Name_V = "ClevFA_B"
        TABLES.Add(table_Name_A, New Hashtable)
        TABLES.Add(table_Name_V, New Hashtable)


        Dim method As String

        Dim col As Integer

        method = "1/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        ' The size list mixes Integer (1 and 4) with Double (1.5 and 2.5) in one ArrayList, so
        ' each element must be converted before numeric comparison.
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        ' One AddIt value per size, in list order: 19 for 1, 24 for 1.5, 33 for 2.5 and 45 for 4.
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (19))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (24))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (33))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (45))
        col = 0
        ' AddVdOther values depend only on the end of the key. Every /1/1 key passes 46, 31, 19
        ' and 12, and every /2/3 key passes 40, 27, 16 and 10, all followed by 0 and 1. Only the
        ' AddIt values change from one method number to the next.
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (46), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (31), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (19), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (12), 0, 1)
        '
        method = "1/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (17))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (22))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (30))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (40))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (40), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (27), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (16), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (10), 0, 1)
        '
        method = "4/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        ' The 4/ keys use fractional AddIt values such as 14.5 and 18.5, which pass as Double
        ' where the whole numbers elsewhere pass as Integer.
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (14.5))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (18.5))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (25))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (33))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (46), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (31), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (19), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (12), 0, 1)
        '
        method = "4/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (13))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (16.5))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (22))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (30))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (40), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (27), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (16), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (10), 0, 1)
        '
        method = "3/1/1"
        ' The 3/ and 11/ keys keep the same layout, and in every block the four AddIt values rise
        ' with size; for 11/1/1, for example, they run 21, 26, 36, 49.
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (17))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (22))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (30))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (40))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (46), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (31), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (19), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (12), 0, 1)
        '
        method = "3/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (15))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (19.5))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (26))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (35))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (40), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (27), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (16), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (10), 0, 1)
        '
        method = "11/1/1"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (21))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (26))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (36))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (49))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (46), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (31), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (19), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (12), 0, 1)
        '
        method = "11/2/3"
        TABLES.Item(table_Name_A).add(method, New ArrayList)
        TABLES.Item(table_Name_A).item(method).add(1)
        TABLES.Item(table_Name_A).item(method).add(1.5)
        TABLES.Item(table_Name_A).item(method).add(2.5)
        TABLES.Item(table_Name_A).item(method).add(4)
        col = 0
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (18))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (23))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (32))
        AddIt(TABLES, table_Name_A, table_Name_V, method, col, (42))
        col = 0
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (40), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (27), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (16), 0, 1)
        AddVdOther(TABLES, table_Name_A, table_Name_V, method, col, (10), 0, 1)

        ' Returns the same boxed 0 as load_tablesCleveland_TESLA_NA2XY.
        Return 0
    End Function


End Module
End Namespace
