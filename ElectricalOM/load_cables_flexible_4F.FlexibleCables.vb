' Builds a catalogue of eleven flexible copper cable and cord types and appends each one to a
' Hashtable supplied by the caller, keyed by its position. The single routine repeats one pattern
' for each type. It creates a fresh property Hashtable, registers it in the outer table straight
' away, and then fills it with string-keyed properties. These are Greek and English descriptions,
' temperature limits, paired constants, names of rating tables, and lists of installation-method
' codes with position-matched table strings. Each inner table is held by reference, so properties
' added after registration are visible through the outer table. Anything that reads this data
' depends on the exact key spellings used here.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' Appends exactly eleven entries in a fixed order: 60/S, 60/M, 90/S, 90/M, 180/S, 180/M, then
    ''' cords rated 60, 90, 110, 150 and 185. Each new key is the outer table's Count at the moment
    ''' of insertion. If cables starts empty, the keys are 0 to 10. If it already holds keys 0 to 4,
    ''' they are 5 to 15. If cables is Nothing, the first Add raises NullReferenceException. If an
    ''' existing key equals the current Count, Hashtable.Add throws ArgumentException, and the
    ''' entries already appended stay in place. Calling it twice on one table appends a second,
    ''' duplicate set under new keys.
    ''' </summary>
    Friend Sub load_cables_flexible(ByRef cables As Hashtable)

        ' One variable is reused for every entry; each assignment of New Hashtable starts a fresh
        ' entry, and the previous one stays reachable through cables.
        Dim cable As Hashtable = Nothing

        '*************************************************************
        '60/Cu/S,  flexible, no armour
        '*************************************************************
        cable = New Hashtable
        ' Registering the empty table before filling it works because both variables refer to the
        ' same Hashtable object. With an empty outer table this entry gets key 0, since Count is
        ' read before the Add increases it.
        cables.Add(cables.Count, cable)
        ' description and description_new hold Greek text, and the _en keys hold English
        ' equivalents. Every entry sets all four, so a reader can choose either language and
        ' either wording without checking whether the key exists.
        cable.Add("description", "Flexible μονοπολικά μονωμένα με θερμοσκληραινόμενο υλικό 60°C αθωράκιστα και επενδυμένα")
        cable.Add("description_en", "Flexible single-core 60°C thermosetting insulated with sheath non-armoured")
        cable.Add("description_new", "Flexible μονοπολικά 60°C με θερμοσκληραινόμενο υλικό αθωράκιστα")
        cable.Add("description_new_en", "Flexible single-core 60°C thermosetting non-armoured")
        ' In every entry here, short_description and code hold the same string (for example
        ' "Flexible60/S/Cu"), so changing one without the other makes them disagree.
        cable.Add("short_description", "Flexible60/S/Cu")
        cable.Add("element", "Cu")
        ' Core "S" goes with table names containing "Single" and core "M" with names containing
        ' "Multi", for the 4F1 and 4F2 entries; all cord entries use "M".
        cable.Add("core", "S")
        ' Entries with normal_temperature 60 (this one, 60/M and the 60°C cord) carry 160, 140 and
        ' 20. Every entry rated above 60 carries 250, 250 and 20 instead. The values are boxed
        ' Integers, so a reader using DirectCast must cast to Integer.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        ' k1_PhaseFault and k2_PhaseFault are equal in every entry: 141 for the three 60°C entries
        ' and 143 for all others.
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        ' The group name "4F1" is the prefix of this entry's table_A, table_V and table_DC names.
        ' The 90 and 180 entries share "4F2", and all cords share "4F3".
        cable.Add("table", "4F1")
        cable.Add("table_A", "4F1Single_A")
        cable.Add("table_V", "4F1Single_B")
        ' Only five entries set table_DC: 60/S, 60/M, 90/S, 90/M and the 60°C cord. Hashtable
        ' returns Nothing for an absent key, so reading table_DC on the other six yields Nothing.
        cable.Add("table_DC", "4F1Single_B_DC")
        cable.Add("code", "Flexible60/S/Cu")
        ' flexible_cable is True and cpc_default is False in all eleven entries, so these two keys
        ' never distinguish one entry in this list from another.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        ' The armour value is stored in Greek and English, like the descriptions; all eleven
        ' entries are non-armoured.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' Insulation is "XLPE" in every entry except the 60°C cord, which is "PVC".
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' Every entry stores the same two-element Integer array, {1, 6}. Each entry gets its own
        ' array instance, so changing one entry's array leaves the others unchanged.
        cable.Add("categories", New Integer() {1, 6})
        ' Eighteen installation-method codes arranged as nine pairs. The same list, in the same
        ' order, is repeated in all eleven entries, so adding a method means editing each entry
        ' separately.
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        ' Eighteen strings that line up position by position with methods. Even positions hold
        ' "1/1/1" and odd positions hold "1/2/3". For example, index 0 "A1_16" sits beside
        ' "1/1/1", index 1 "A1_17" beside "1/2/3", and index 17 "M13_11" beside "1/2/3". Inserting
        ' or removing a code in methods without a matching change here shifts every later pairing.
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        ' Also eighteen strings, one per code in methods, but all of them are "1/1/1", so here the
        ' pairing by position cannot drift in value. Its length should still be kept equal to
        ' methods.
        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        '60/Cu/M,  flexible,  no armour
        '*************************************************************
        cable = New Hashtable
        ' Second entry; starting from an empty outer table it receives key 1. Apart from core,
        ' descriptions, table names and the extra ItLimitsMin key, it matches the single-core 60
        ' entry.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 60°C αθωράκιστα και επενδυμένα")
        cable.Add("description_en", "Flexible multicore 60°C thermosetting insulated with sheath non-armoured")
        cable.Add("description_new", "Flexible πολυπολικά 60°C με θερμοσκληραινόμενο υλικό αθωράκιστα")
        cable.Add("description_new_en", "Flexible multicore 60°C thermosetting non-armoured")
        cable.Add("short_description", "Flexible60/M/Cu")
        cable.Add("element", "Cu")
        ' Multicore, so its table names use "Multi" rather than "Single".
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "4F1")
        ' Same 4F1 group as the single-core entry, but different A, B and B_DC table names chosen
        ' by core type.
        cable.Add("table_A", "4F1Multi_A")
        cable.Add("table_V", "4F1Multi_B")
        cable.Add("table_DC", "4F1Multi_B_DC")
        cable.Add("code", "Flexible60/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' ItLimitsMin appears only in this entry, as a boxed Double (4.0), while the temperatures
        ' elsewhere are boxed Integers. Reading this key on any of the other ten entries returns
        ' Nothing, and DirectCast to Integer on this value would fail.
        cable.Add("ItLimitsMin", 4.0)

        cable.Add("categories", New Integer() {1, 6})
        ' Identical to the 18-code list in every other entry, and positionally tied to the two
        ' arrays that follow it in this same entry.
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        '90/Cu/S,  flexible, no armour
        '*************************************************************
        cable = New Hashtable
        ' Third entry; it receives key 2 when the outer table started empty. This entry and 180/S
        ' are the only two that carry the extra three-phase keys.
        cables.Add(cables.Count, cable)
        ' Only the 90/S and 180/S descriptions end in "(Fixed Installation)"; these are also the
        ' only entries that carry the _3Ph and table3Ph keys.
        cable.Add("description", "Flexible μονοπολικά μονωμένα με θερμοσκληραινόμενο υλικό 90°C αθωράκιστα και επενδυμένα (Fixed Installation)")
        cable.Add("description_en", "Flexible single-core 90°C thermosetting insulated with sheath non-armoured (Fixed Installation)")
        cable.Add("description_new", "Flexible μονοπολικά 90°C με θερμοσκληραινόμενο υλικό αθωράκιστα (Fixed Installation)")
        cable.Add("description_new_en", "Flexible single-core 90°C thermosetting non-armoured (Fixed Installation)")
        cable.Add("short_description", "Flexible90/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Both upper limits are 250, which matches every entry rated above 60. normal_temperature,
        ' not these limits, is the value that differs among those entries.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' table3Ph is set only on 90/S and 180/S, both to "4E1.Flex". It is added before table
        ' here and after table in 180/S, which has no effect because Hashtable lookups do not
        ' depend on insertion order.
        cable.Add("table3Ph", "4E1.Flex")
        ' The 90 and 180 entries share group "4F2"; their table names are told apart by the
        ' temperature embedded in them, for example "4F2Single90_A" versus "4F2Single180_A".
        cable.Add("table", "4F2")
        cable.Add("table_A", "4F2Single90_A")
        cable.Add("table_V", "4F2Single90_B")
        cable.Add("table_DC", "4F2Single90_B_DC")
        cable.Add("code", "Flexible90/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        ' This block gives the entry a second set of rating data next to the flexible one: a flag,
        ' A and B table names, a code string, categories and methods. All six keys are set only
        ' here and on 180/S, so on the other nine entries each of them reads as Nothing.
        cable.Add("force_flexible_ratings_3Ph", True)
        cable.Add("table_A_3Ph", "4E1A")
        cable.Add("table_V_3Ph", "4E1B")
        ' code_tables_3Ph differs from this entry's own code, and the same string "XLPE90NA/S/Cu"
        ' is stored on both the 90 and 180 single-core entries.
        cable.Add("code_tables_3Ph", "XLPE90NA/S/Cu")
        ' Six categories, compared with the two in categories. The two arrays are separate keys,
        ' so either can be changed without affecting the other.
        cable.Add("categories_3Ph", New Integer() {1, 2, 3, 5, 6, 7})
        ' Eighty-three method codes grouped by the Greek notes beside them. Unlike methods, this
        ' list has no position-matched methods_table or methods_table1ph array. It shares some
        ' codes with methods, such as A1_29, A1_36 and K11_31, and lists K11_31 before K11_11
        ' within its group. 180/S holds an identical copy, so edits must be made in both.
        cable.Add("methods_3Ph", New String() {
                  "D4_3", "D4_4",           'Κανάλι, open surface, pole, πλάτος του καναλιού ή της οπής ή του poe <= 20 mm
                  "D4_5", "D4_6",           'Κανάλι, embedded surface, pole, πλάτος του καναλιού ή της οπής ή του poe <= 20 mm
                  "D4_7", "D4_8",           'Κανάλι, open, πλάτος του καναλιού ή της οπής ή του poe > 20 mm
                  "D4_9", "D4_10",          'Κανάλι, embedded, πλάτος του καναλιού ή της οπής ή του poe > 20 mm
                  "C3_3", "C3_4",           'Καλώδια δαπέδου, on underside of floor, απραγματοποίητο κανάλι VDE
                  "G7_6", "G7_7",           'Καλώδια δαπέδου, πραγματοποίητο κανάλι, VDE 0298-4:1979
                  "H8_6", "H8_7",           'Καλώδια σε έντοιχη εγκατάσταση, σιδερένιο σωλήνα
                  "H8_12", "H8_13",         'Καλώδια σε έντοιχη εγκατάσταση, σιδερένιο σωλήνα, τοποθετημένο σε θερμομονωτικά υλικά
                  "H8_10", "H8_11",         'Καλώδια σε έντοιχη εγκατάσταση, πλαστικό σωλήνα
                  "I9_6", "I9_7",           'Καλώδια σε έντοιχη εγκατάσταση, ενσωματωμένο απραγματοποίητο κανάλι VDE
                  "A1_11", "A1_12", "A1_13",            'Καλώδια σε αυλό, στο δώμα ή σε θερμοδιαφυγή, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "A1_36", "A1_37", "A1_38",            'Καλώδια στον αέρα, επί του δώματος ή θερμοδιαφυγής, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "A1_29", "A1_30", "A1_31",            'Καλώδια επί του τοίχου, στο τοίχο ή σε θερμοδιαφυγή, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "K11_31", "K11_11", "K11_12", "K11_13",   'Καλώδια σε υποδομή καλωδίων, εντός ή σε θερμοδιαφυγή, με καλώδια σε επαφή, με απόσταση από θερμοδιαφυγή > 0.1 x διάμετρο του καλωδίου
                  "K11_32", "K11_33",       'Καλώδια στον αέρα, εντός ή σε θερμοδιαφυγή, απόσταση από θερμοδιαφυγή > 0.1 x διάμετρο του καλωδίου
                  "K11_34", "K11_35", "K11_36",         'Καλώδια στον αέρα, απόσταση από το τοίχο > 0.3 x διάμετρο (μόνον όταν η απόσταση από το τοίχο < 0.3 x διάμετρο για καλώδιο σε επαφή με τον τοίχο)
                  "K11_37", "K11_38", "K11_39",         'Καλώδια σε περβάζι-δάπεδο
                  "K11_40", "K11_41", "K11_42",         'Καλώδια στον αέρα, σε περβάζι-δάπεδο, απόσταση από το περβάζι ή τοίχο > 0.3 x διάμετρο καλωδίου
                  "L12_6", "L12_7", "L12_8", "L12_9", "L12_10",  'Καλώδια σε υποδομή FT καλωδίων/σωλήνων
                  "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",    'Καλώδια σε υποδομή FT καλωδίων/σωλήνων
                  "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",    'Καλώδια στον αέρα, επί του δώματος ή θερμοδιαφυγής, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι <= 0.1 x τη διάμετρο του καλωδίου
                  "H8_14", "H8_15",
                  "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                  "A1_32", "A1_33", "A1_34", "A1_35"})
        ' Besides the three-phase list, this entry still carries the same two categories and
        ' 18-code method list as every other entry.
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        ' Positionally tied to this entry's methods exactly as in the first entry: "1/1/1" at even
        ' indices and "1/2/3" at odd ones.
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        '90/Cu/M,  flexible, no armour
        '*************************************************************
        cable = New Hashtable
        ' Fourth entry (key 3 from an empty start). Unlike the single-core 90 entry, it has no
        ' "(Fixed Installation)" suffix, no table3Ph and none of the _3Ph keys.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 90°C αθωράκιστα και επενδυμένα")
        cable.Add("description_en", "Flexible multicore 90°C thermosetting insulated with sheath non-armoured")
        cable.Add("description_new", "Flexible πολυπολικά 90°C με θερμοσκληραινόμενο υλικό αθωράκιστα")
        cable.Add("description_new_en", "Flexible multicore 90°C thermosetting non-armoured")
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
        ' Among the 90 and 180 entries, only the two 90°C ones set table_DC.
        cable.Add("table_DC", "4F2Multi90_B_DC")
        cable.Add("code", "Flexible90/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        '180/Cu/S,  flexible, no armour 
        '*************************************************************
        cable = New Hashtable
        ' Fifth entry (key 4 from an empty start); the second and last entry with the three-phase
        ' keys.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible μονοπολικά μονωμένα με θερμοσκληραινόμενο υλικό 180°C αθωράκιστα και επενδυμένα (Fixed Installation)")
        cable.Add("description_en", "Flexible single-core 180°C thermosetting insulated with sheath non-armoured (Fixed Installation)")
        cable.Add("description_new", "Flexible μονοπολικά 180°C με θερμοσκληραινόμενο υλικό αθωράκιστα (Fixed Installation)")
        cable.Add("description_new_en", "Flexible single-core 180°C thermosetting non-armoured (Fixed Installation)")
        cable.Add("short_description", "Flexible180/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        ' The normal temperature is 180, while both upper limits stay at 250, the same as for the
        ' 90 entries.
        cable.Add("normal_temperature", 180)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F2")
        ' Set after table here, unlike in 90/S; the order of Adds within one Hashtable does not
        ' matter.
        cable.Add("table3Ph", "4E1.Flex")
        cable.Add("table_A", "4F2Single180_A")
        ' This entry sets no table_DC, so that lookup returns Nothing for it.
        cable.Add("table_V", "4F2Single180_B")
        cable.Add("code", "Flexible180/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        ' These three-phase keys are added after the method arrays here, not before them as in
        ' 90/S. Their values, including "4E1A", "4E1B" and "XLPE90NA/S/Cu", are the same as in the
        ' 90 single-core entry.
        cable.Add("force_flexible_ratings_3Ph", True)
        cable.Add("table_A_3Ph", "4E1A")
        cable.Add("table_V_3Ph", "4E1B")
        cable.Add("code_tables_3Ph", "XLPE90NA/S/Cu")
        cable.Add("categories_3Ph", New Integer() {1, 2, 3, 5, 6, 7})
        ' Same 83 codes, in the same order, as in 90/S; keep the two copies identical when editing
        ' either one.
        cable.Add("methods_3Ph", New String() {
                  "D4_3", "D4_4",           'Κανάλι, open surface, pole, πλάτος του καναλιού ή της οπής ή του poe <= 20 mm
                  "D4_5", "D4_6",           'Κανάλι, embedded surface, pole, πλάτος του καναλιού ή της οπής ή του poe <= 20 mm
                  "D4_7", "D4_8",           'Κανάλι, open, πλάτος του καναλιού ή της οπής ή του poe > 20 mm
                  "D4_9", "D4_10",          'Κανάλι, embedded, πλάτος του καναλιού ή της οπής ή του poe > 20 mm
                  "C3_3", "C3_4",           'Καλώδια δαπέδου, on underside of floor, απραγματοποίητο κανάλι VDE
                  "G7_6", "G7_7",           'Καλώδια δαπέδου, πραγματοποίητο κανάλι, VDE 0298-4:1979
                  "H8_6", "H8_7",           'Καλώδια σε έντοιχη εγκατάσταση, σιδερένιο σωλήνα
                  "H8_12", "H8_13",         'Καλώδια σε έντοιχη εγκατάσταση, σιδερένιο σωλήνα, τοποθετημένο σε θερμομονωτικά υλικά
                  "H8_10", "H8_11",         'Καλώδια σε έντοιχη εγκατάσταση, πλαστικό σωλήνα
                  "I9_6", "I9_7",           'Καλώδια σε έντοιχη εγκατάσταση, ενσωματωμένο απραγματοποίητο κανάλι VDE
                  "A1_11", "A1_12", "A1_13",            'Καλώδια σε αυλό, στο δώμα ή σε θερμοδιαφυγή, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "A1_36", "A1_37", "A1_38",            'Καλώδια στον αέρα, επί του δώματος ή θερμοδιαφυγής, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "A1_29", "A1_30", "A1_31",            'Καλώδια επί του τοίχου, στο τοίχο ή σε θερμοδιαφυγή, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι > 0.1 x τη διάμετρο του καλωδίου
                  "K11_31", "K11_11", "K11_12", "K11_13",   'Καλώδια σε υποδομή καλωδίων, εντός ή σε θερμοδιαφυγή, με καλώδια σε επαφή, με απόσταση από θερμοδιαφυγή > 0.1 x διάμετρο του καλωδίου
                  "K11_32", "K11_33",       'Καλώδια στον αέρα, εντός ή σε θερμοδιαφυγή, απόσταση από θερμοδιαφυγή > 0.1 x διάμετρο του καλωδίου
                  "K11_34", "K11_35", "K11_36",         'Καλώδια στον αέρα, απόσταση από το τοίχο > 0.3 x διάμετρο (μόνον όταν η απόσταση από το τοίχο < 0.3 x διάμετρο για καλώδιο σε επαφή με τον τοίχο)
                  "K11_37", "K11_38", "K11_39",         'Καλώδια σε περβάζι-δάπεδο
                  "K11_40", "K11_41", "K11_42",         'Καλώδια στον αέρα, σε περβάζι-δάπεδο, απόσταση από το περβάζι ή τοίχο > 0.3 x διάμετρο καλωδίου
                  "L12_6", "L12_7", "L12_8", "L12_9", "L12_10",  'Καλώδια σε υποδομή FT καλωδίων/σωλήνων
                  "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52",    'Καλώδια σε υποδομή FT καλωδίων/σωλήνων
                  "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16",    'Καλώδια στον αέρα, επί του δώματος ή θερμοδιαφυγής, εάν η απόσταση της θερμοδιαφυγής από το καλώδιο είναι <= 0.1 x τη διάμετρο του καλωδίου
                  "H8_14", "H8_15",
                  "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                  "A1_32", "A1_33", "A1_34", "A1_35"})

        '*************************************************************
        '180/Cu/M,  flexible, no armour 
        '*************************************************************
        cable = New Hashtable
        ' Sixth entry (key 5 from an empty start); the multicore partner of 180/S, without the
        ' three-phase keys or a DC table.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 180°C αθωράκιστα και επενδυμένα")
        cable.Add("description_en", "Flexible multicore 180°C thermosetting insulated with sheath non-armoured")
        cable.Add("description_new", "Flexible πολυπολικά 180°C με θερμοσκληραινόμενο υλικό αθωράκιστα")
        cable.Add("description_new_en", "Flexible multicore 180°C thermosetting non-armoured")
        cable.Add("short_description", "Flexible180/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 180)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F2")
        ' Multicore names in the 4F2 group embed 180 to separate them from the 90 multicore
        ' tables.
        cable.Add("table_A", "4F2Multi180_A")
        cable.Add("table_V", "4F2Multi180_B")
        cable.Add("code", "Flexible180/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        'FlexibleCord60/M/Cu,  flexible cord
        '*************************************************************
        cable = New Hashtable
        ' The five cord entries start here. All are multicore, all use group "4F3", and from an
        ' empty start they take keys 6 to 10.
        cables.Add(cables.Count, cable)
        ' For cords, all four description keys hold the same English text, so switching language
        ' shows no change for these entries.
        cable.Add("description", "Flexible cord 60°C")
        cable.Add("description_en", "Flexible cord 60°C")
        cable.Add("description_new", "Flexible cord 60°C")
        cable.Add("description_new_en", "Flexible cord 60°C")
        cable.Add("short_description", "FlexibleCord60/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' This cord uses the 60°C values (160, 140, 20 and constant 141), like the other two 60°C
        ' entries.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "4F3")
        ' Cord table names join "4F3" directly to the rated temperature: "4F360" here, then
        ' "4F390", "4F3110", "4F3150" and "4F3185".
        cable.Add("table_A", "4F360_A")
        cable.Add("table_V", "4F360_B")
        ' The only cord entry that sets table_DC.
        cable.Add("table_DC", "4F360_B_DC")
        cable.Add("code", "FlexibleCord60/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' PVC here; the other ten entries are all XLPE.
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        'FlexibleCord90/M/Cu,  flexible cord
        '*************************************************************
        cable = New Hashtable
        ' Eighth entry (key 7 from an empty start): the 90°C cord, with the 250/250/143 values and
        ' no DC table.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible cord 90°C")
        cable.Add("description_en", "Flexible cord 90°C")
        cable.Add("description_new", "Flexible cord 90°C")
        cable.Add("description_new_en", "Flexible cord 90°C")
        cable.Add("short_description", "FlexibleCord90/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F3")
        cable.Add("table_A", "4F390_A")
        cable.Add("table_V", "4F390_B")
        cable.Add("code", "FlexibleCord90/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' XLPE insulation, as on every cord above 60°C.
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        'FlexibleCord110/M/Cu,  flexible cord
        '*************************************************************
        cable = New Hashtable
        ' Ninth entry (key 8 from an empty start); it differs from the 90°C cord only in
        ' temperature-based text, codes and table names.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible cord 110°C")
        cable.Add("description_en", "Flexible cord 110°C")
        cable.Add("description_new", "Flexible cord 110°C")
        cable.Add("description_new_en", "Flexible cord 110°C")
        cable.Add("short_description", "FlexibleCord110/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        ' 110 sits between the 90 and 150 cord ratings; the upper limits stay at 250.
        cable.Add("normal_temperature", 110)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F3")
        cable.Add("table_A", "4F3110_A")
        cable.Add("table_V", "4F3110_B")
        cable.Add("code", "FlexibleCord110/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        'FlexibleCord150/M/Cu,  flexible cord
        '*************************************************************
        cable = New Hashtable
        ' Tenth entry (key 9 from an empty start); the same property set as the other cords above
        ' 60°C.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Flexible cord 150°C")
        cable.Add("description_en", "Flexible cord 150°C")
        cable.Add("description_new", "Flexible cord 150°C")
        cable.Add("description_new_en", "Flexible cord 150°C")
        cable.Add("short_description", "FlexibleCord150/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 150)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F3")
        cable.Add("table_A", "4F3150_A")
        cable.Add("table_V", "4F3150_B")
        cable.Add("code", "FlexibleCord150/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})

        '*************************************************************
        'FlexibleCord185/M/Cu,  flexible cord
        '*************************************************************
        cable = New Hashtable
        ' The last entry; it receives key 10 from an empty start. After it, the outer table's
        ' Count is eleven more than on entry.
        cables.Add(cables.Count, cable)
        ' The descriptions mention glass fibre, but the insulation key below is still set to
        ' "XLPE".
        cable.Add("description", "Flexible cord 185°C glass fibre")
        cable.Add("description_en", "Flexible cord 185°C glass fibre")
        cable.Add("description_new", "Flexible cord 185°C glass fibre")
        cable.Add("description_new_en", "Flexible cord 185°C glass fibre")
        cable.Add("short_description", "FlexibleCord185/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 185)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4F3")
        cable.Add("table_A", "4F3185_A")
        cable.Add("table_V", "4F3185_B")
        cable.Add("code", "FlexibleCord185/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")

        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {
                  "A1_16", "A1_17",
                  "A1_29", "A1_30",
                  "A1_36", "A1_37",
                  "K11_14", "K11_15",
                  "K11_31", "K11_32",
                  "K11_34", "K11_35",
                  "K11_37", "K11_38",
                  "K11_40", "K11_41",
                  "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3",
                  "1/1/1", "1/2/3"})

        ' The final array of the final entry. Once it is added, the routine returns, and every
        ' inner table is fully populated and already registered in cables.
        cable.Add("methods_table1ph", New String() {
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1",
                  "1/1/1", "1/1/1"})
    End Sub

End Module
