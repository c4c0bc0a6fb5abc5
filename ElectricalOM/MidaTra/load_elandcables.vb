' Builds a fixed catalogue of nine copper cable types and appends them to the caller's cables
' table. Each cable is its own Hashtable of string keys to values, stored under a consecutive
' integer key taken from cables.Count. The single routine runs straight through with no branching.
' Each block allocates a fresh Hashtable, registers it in cables first, and then fills it through
' the same hshCable variable. That works because cables holds a reference to each table, not a
' copy. All entries share a core of description, temperature, table-name, category and method-code
' keys, while only some add armour data, per-method table strings, flexible flags or a separate
' group of 3Ph keys.
Imports ElectricalOM
Namespace Global.MidaTra
Partial Module load_elandcables
    ''' <summary>
    ''' Appends nine entries to cables, keyed by cables.Count at the moment of each Add. With an
    ''' empty table the keys come out 0 through 8; with five existing entries they come out 5
    ''' through 13. If some key already equals Count, for example after key 2 was removed from a
    ''' table holding keys 0 to 4, the next Add throws ArgumentException. A null cables throws at
    ''' the first Add. A second call appends a second copy of every entry under new keys rather than
    ''' replacing the first.
    ''' </summary>
    Friend Sub LoadElandCables_1(cables As Hashtable)
        ' One variable is reused for all nine entries. Reassigning it to a new Hashtable never
        ' disturbs entries already stored, since cables keeps its own references to them.
        Dim hshCable As Hashtable = Nothing

        hshCable = New Hashtable
        ' The entry is registered before any key is written. The Adds that follow still land in it
        ' because cables stores this same Hashtable reference, not a snapshot taken now.
        cables.Add(cables.Count, hshCable)

        ' Keys compare as case-sensitive strings under Hashtable's default comparer, so readers
        ' need these exact spellings. Each key may be added only once per entry, or Add throws
        ' ArgumentException.
        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland 6491B H07Z-R LSZH-FRNC BS EN 50525-3-41")
        hshCable.Add("description_en", "Eland 6491B H07Z-R LSZH-FRNC BS EN 50525-3-41")
        ' The four description keys carry English text throughout. In this first entry only
        ' description_new orders its words differently from the other three.
        hshCable.Add("description_new", "Eland 6491B H07Z-R BS LSZH-FRNC EN 50525-3-41")
        hshCable.Add("description_new_en", "Eland 6491B H07Z-R LSZH-FRNC BS EN 50525-3-41")
        hshCable.Add("short_description", "Eland6491B/S/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "S")
        ' These literals have no decimal point, so they are stored as boxed Integer. The last four
        ' entries use 220 and 134 where the first five use 250 and 143.
        hshCable.Add("max_temperature1", 250)
        hshCable.Add("max_temperature2", 250)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 143)
        hshCable.Add("k2_PhaseFault", 143)
        ' The first five entries set table, table_A, table_V and table_DC. The last four omit
        ' table_DC.
        hshCable.Add("table", "BS/4E1")
        hshCable.Add("table_A", "4E1A")
        hshCable.Add("table_V", "4E1B")
        hshCable.Add("table_DC", "4E1B_DC")

        ' Only the first three entries set Run70, with the values 0, 2 and 10. On the other six
        ' the key is absent, and indexing a Hashtable with an absent key returns Nothing rather
        ' than throwing.
        hshCable.Add("Run70", 0)

        hshCable.Add("code", "Eland6491B/S/Cu")
        hshCable.Add("cpc_default", False)


        ' armour holds the Greek label and armour_en the English one. Every entry sets the pair
        ' together.
        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")

        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")

        ' ItLimitsMin, and h07_ground further down, are set on this first entry only.
        hshCable.Add("ItLimitsMin", 1.5)

        ' Enum members widen to Integer as the array is built, so a plain Integer array is stored.
        ' With eight categories this entry lists the most of any entry in the routine.
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinC3CrouteElectricity, Globals.cableCategory.stdSinC2, Globals.cableCategory.stdSinC4, Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteSewage, Globals.cableCategory.stdSinC3CrouteR1_2_3, Globals.cableCategory.ElectricalUtilitiesStdSinC3C, Globals.cableCategory.ElectricalUtilitiesStdSinF})

        ' This list holds 102 codes. Its first 83, up to A1_35, are repeated as methods_3Ph on the
        ' fourth entry. Unlike the last six entries, this one carries no parallel methods_table
        ' arrays.
        hshCable.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "V22_3", "V22_4", "T24_23", "T24_24", "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})


        ' Only the first four entries set table_value_cable_code. This value is reused as
        ' code_tables_3Ph on the fourth entry.
        hshCable.Add("table_value_cable_code", "XLPE90NA/S/Cu")


        ' link is stored as plain text; nothing in this routine opens or checks it.
        hshCable.Add("link", "https://www.cable-datasheets.example/cables/eland/6491b-h07z-r-en-50525-3-41-cable.pdf")

        hshCable.Add("manuf", True)
        hshCable.Add("h07_ground", True)

        ' Second entry: the multi-core steel-armoured cable, the only entry with section tables
        ' for two to five cores.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland BS 6724 Multi Core SWA LSZH BASEC")
        hshCable.Add("description_en", "Eland BS 6724 Multi Core SWA LSZH BASEC")
        hshCable.Add("description_new", "Eland BS 6724 Multi Core SWA LSZH BASEC")
        hshCable.Add("description_new_en", "Eland BS 6724 Multi Core SWA LSZH BASEC")
        hshCable.Add("short_description", "ElandBS6724/M/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "M")
        hshCable.Add("max_temperature1", 250)
        hshCable.Add("max_temperature2", 250)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 143)
        hshCable.Add("k2_PhaseFault", 143)
        hshCable.Add("table", "BS/4E4")
        hshCable.Add("table_A", "4E4A")
        hshCable.Add("table_V", "4E4B")
        hshCable.Add("table_DC", "4E4B_DC")

        hshCable.Add("Run70", 2)

        hshCable.Add("code", "ElandBS6724/M/Cu")
        hshCable.Add("cpc_default", False)

        hshCable.Add("armour", "Χάλυβας")
        hshCable.Add("armour_en", "Steel")
        hshCable.Add("insulation", "XLPE")
        ' form_code is O on every entry except this one, which uses G.
        hshCable.Add("form_code", "G")

        ' Compared with the first entry, this list drops stdSinC2, stdSinC4 and
        ' ElectricalUtilitiesStdSinC3C, leaving five categories.
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinC3CrouteElectricity, Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteSewage, Globals.cableCategory.stdSinC3CrouteR1_2_3, Globals.cableCategory.ElectricalUtilitiesStdSinF})
        hshCable.Add("table_value_cable_code", "XLPE90/M/Cu")

        hshCable.Add("link", "https://www.cable-datasheets.example/cables/eland/bs-6724-copper-conductor-multi-core-swa-lszh-basec-0-6-1kv-cable.pdf")

        hshCable.Add("manuf", True)

        ' These 38 codes stand without methods_table arrays, as on the other two armoured-or-rigid
        ' entries at the top.
        hshCable.Add("methods", New String() {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "U21_1", "U21_2", "V22_1", "V22_2", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' armourCoefficientR is a boxed Double, but armourCoefficientX on the next line is the
        ' Integer literal 0, while the single-core armoured entry stores Double for both. A
        ' DirectCast of this X to Double would throw InvalidCastException, whereas CDbl or CType
        ' converts it.
        hshCable.Add("armourCoefficientR", 0.159)
        hshCable.Add("armourCoefficientX", 0)

        ' The inner tables are created empty under their keys and filled afterwards through
        ' hshCable(key).add. That is a late-bound call on the Object the indexer returns, so it
        ' needs Option Strict Off. The lowercase add binds to Hashtable.Add because Visual Basic
        ' names are case-insensitive.
        hshCable.Add("armourSections2core", New Hashtable)
        hshCable.Add("armourSections3core", New Hashtable)
        hshCable.Add("armourSections4core", New Hashtable)

        ' Keys are Double literals such as 1.5 and 16.0, with Integer values, 17 sizes per table
        ' from 1.5 to 400.0. A boxed Double never equals a boxed Integer under Hashtable's Equals,
        ' so a lookup with the Integer 16 misses the 16.0 row and returns Nothing. A size not
        ' listed also returns Nothing, since nothing here interpolates.
        hshCable("armourSections2core").add(1.5, 15)
        hshCable("armourSections2core").add(2.5, 17)
        hshCable("armourSections2core").add(4.0, 19)
        hshCable("armourSections2core").add(6.0, 22)
        hshCable("armourSections2core").add(10.0, 26)
        hshCable("armourSections2core").add(16.0, 42)
        hshCable("armourSections2core").add(25.0, 42)
        hshCable("armourSections2core").add(35.0, 60)
        hshCable("armourSections2core").add(50.0, 68)
        hshCable("armourSections2core").add(70.0, 80)
        hshCable("armourSections2core").add(95.0, 113)
        hshCable("armourSections2core").add(120.0, 125)
        hshCable("armourSections2core").add(150.0, 138)
        hshCable("armourSections2core").add(185.0, 191)
        hshCable("armourSections2core").add(240.0, 215)
        hshCable("armourSections2core").add(300.0, 235)
        hshCable("armourSections2core").add(400.0, 265)


        hshCable("armourSections3core").add(1.5, 16)
        hshCable("armourSections3core").add(2.5, 19)
        hshCable("armourSections3core").add(4.0, 20)
        hshCable("armourSections3core").add(6.0, 23)
        hshCable("armourSections3core").add(10.0, 39)
        hshCable("armourSections3core").add(16.0, 45)
        hshCable("armourSections3core").add(25.0, 62)
        hshCable("armourSections3core").add(35.0, 68)
        hshCable("armourSections3core").add(50.0, 78)
        hshCable("armourSections3core").add(70.0, 90)
        hshCable("armourSections3core").add(95.0, 128)
        hshCable("armourSections3core").add(120.0, 141)
        hshCable("armourSections3core").add(150.0, 201)
        hshCable("armourSections3core").add(185.0, 220)
        hshCable("armourSections3core").add(240.0, 250)
        hshCable("armourSections3core").add(300.0, 269)
        hshCable("armourSections3core").add(400.0, 304)

        hshCable("armourSections4core").add(1.5, 17)
        hshCable("armourSections4core").add(2.5, 20)
        hshCable("armourSections4core").add(4.0, 22)
        hshCable("armourSections4core").add(6.0, 36)
        hshCable("armourSections4core").add(10.0, 42)
        hshCable("armourSections4core").add(16.0, 50)
        hshCable("armourSections4core").add(25.0, 70)
        hshCable("armourSections4core").add(35.0, 78)
        hshCable("armourSections4core").add(50.0, 90)
        hshCable("armourSections4core").add(70.0, 131)
        hshCable("armourSections4core").add(95.0, 147)
        hshCable("armourSections4core").add(120.0, 206)
        hshCable("armourSections4core").add(150.0, 230)
        hshCable("armourSections4core").add(185.0, 255)
        hshCable("armourSections4core").add(240.0, 289)
        hshCable("armourSections4core").add(300.0, 319)
        hshCable("armourSections4core").add(400.0, 452)

        ' Unlike the two- to four-core tables, which were all created together, this table is
        ' created just before its rows. The order only matters in that the outer Add must come
        ' first: indexing a missing key gives Nothing, and the late-bound add would then fail.
        hshCable.Add("armourSections5core", New Hashtable)

        hshCable("armourSections5core").add(1.5, 19)
        hshCable("armourSections5core").add(2.5, 22)
        hshCable("armourSections5core").add(4.0, 25)
        hshCable("armourSections5core").add(6.0, 40)
        hshCable("armourSections5core").add(10.0, 46)
        hshCable("armourSections5core").add(16.0, 72)
        hshCable("armourSections5core").add(25.0, 88)
        hshCable("armourSections5core").add(35.0, 100)
        hshCable("armourSections5core").add(50.0, 144)
        hshCable("armourSections5core").add(70.0, 166)
        ' Math.Round returns a Double rounded to a whole number. From 95.0 upward this table
        ' therefore stores Double values, such as 188 from 188.16, 264 from 263.68 and 579 from
        ' 578.56. Rows up to 70.0 hold Integer, so values in this one table come back as mixed
        ' boxed types.
        hshCable("armourSections5core").add(95.0, Math.Round(188.16))
        hshCable("armourSections5core").add(120.0, Math.Round(263.68))
        hshCable("armourSections5core").add(150.0, Math.Round(294.4))
        hshCable("armourSections5core").add(185.0, Math.Round(326.4))
        hshCable("armourSections5core").add(240.0, Math.Round(369.92))
        hshCable("armourSections5core").add(300.0, Math.Round(408.32))
        hshCable("armourSections5core").add(400.0, Math.Round(578.56))

        ' k_CPC_ARMOUR and temp_CPC_ARMOUR are set on the two armoured entries only. This one uses
        ' 46, and the aluminium-armoured entry uses 85.
        hshCable.Add("k_CPC_ARMOUR", 46)
        hshCable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)


        ' Third entry: single-core with aluminium armour, carrying a single section table.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland BS 6724 Single Core AWA LSZH BASEC")
        hshCable.Add("description_en", "Eland BS 6724 Single Core AWA LSZH BASEC")
        hshCable.Add("description_new", "Eland BS 6724 Single Core AWA LSZH BASEC")
        hshCable.Add("description_new_en", "Eland BS 6724 Single Core AWA LSZH BASEC")
        hshCable.Add("short_description", "ElandBS6724/S/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "S")
        hshCable.Add("max_temperature1", 250)
        hshCable.Add("max_temperature2", 250)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 143)
        hshCable.Add("k2_PhaseFault", 143)
        hshCable.Add("table", "BS/4E3")
        hshCable.Add("table_A", "4E3A")
        hshCable.Add("table_V", "4E3B")
        hshCable.Add("table_DC", "4E3B_DC")

        hshCable.Add("Run70", 10)

        hshCable.Add("code", "ElandBS6724/S/Cu")
        hshCable.Add("cpc_default", False)
        hshCable.Add("armour", "Αλουμίνιο")
        hshCable.Add("armour_en", "Aluminium")
        hshCable.Add("insulation", "XLPE")

        hshCable.Add("form_code", "O")

        ' Both coefficients here are Double literals, unlike the steel-armoured entry, whose X is
        ' the Integer 0.
        hshCable.Add("armourCoefficientR", 0.0338)
        hshCable.Add("armourCoefficientX", 0.0003)

        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinC3CrouteElectricity, Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteSewage, Globals.cableCategory.stdSinC3CrouteR1_2_3, Globals.cableCategory.ElectricalUtilitiesStdSinF})

        hshCable.Add("table_value_cable_code", "AWAXLPE90/S/Cu")
        hshCable.Add("link", "https://www.cable-datasheets.example/cables/eland/bs-6724-copper-conductor-single-core-awa-lszh-basec-0-6-1kv-cable.pdf")

        hshCable.Add("manuf", True)


        ' This entry has 60 method codes and, like the two entries before it, no per-method table
        ' strings.
        hshCable.Add("methods", New String() {"A1_27", "A1_28", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_28", "K11_29", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_25", "L12_26", "L12_27", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40", "L12_28", "U21_1", "U21_2", "V22_1", "V22_2", "L117_1", "L117_2", "L117_3", "L117_4", "L118_1", "L118_2", "L118_3", "L119_1", "L119_2", "L119_3", "L120_1", "L120_2", "L120_3", "L120_4", "L120_5"})


        ' Only armourSections2core exists for this entry, with 13 rows from 50.0 to 1000.0. A size
        ' below 50.0 finds no row. A lookup of armourSections3core, 4core or 5core on this entry
        ' returns Nothing from the outer table.
        hshCable.Add("armourSections2core", New Hashtable)


        hshCable("armourSections2core").add(50.0, 26)
        hshCable("armourSections2core").add(70.0, 42)
        hshCable("armourSections2core").add(95.0, 47)
        hshCable("armourSections2core").add(120.0, 52)
        hshCable("armourSections2core").add(150.0, 76)
        hshCable("armourSections2core").add(185.0, 84)
        hshCable("armourSections2core").add(240.0, 94)
        hshCable("armourSections2core").add(300.0, 104)
        hshCable("armourSections2core").add(400.0, 147)
        hshCable("armourSections2core").add(500.0, 163)
        hshCable("armourSections2core").add(630.0, 182)
        hshCable("armourSections2core").add(800.0, 260)
        hshCable("armourSections2core").add(1000.0, 284)
        hshCable.Add("k_CPC_ARMOUR", 85)
        hshCable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)


        ' Fourth entry: single-core flexible, the only entry carrying the group of 3Ph keys
        ' further down.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland H07ZZ-F Single Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_en", "Eland H07ZZ-F Single Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_new", "Eland H07ZZ-F Single Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_new_en", "Eland H07ZZ-F Single Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("short_description", "ElandH07ZZ-F/S/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "S")
        hshCable.Add("max_temperature1", 250)
        hshCable.Add("max_temperature2", 250)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 143)
        hshCable.Add("k2_PhaseFault", 143)
        hshCable.Add("table", "BS/4F2")
        hshCable.Add("table_A", "4F2Single90_A")
        hshCable.Add("table_V", "4F2Single90_B")
        hshCable.Add("table_DC", "4F2Single90_B_DC")
        ' code differs from short_description here; in every other entry of this routine the two
        ' hold the same string.
        hshCable.Add("code", "ElandH07ZZ-F")
        ' flexible_cable is True on the four flexible entries and absent, not False, on the other
        ' five, where indexing it returns Nothing.
        hshCable.Add("flexible_cable", True)
        hshCable.Add("cpc_default", False)
        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")

        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinC3CrouteElectricity, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        ' methods_table and methods_table1ph each hold one string per code in methods, 18 here, in
        ' the same order. An edit to methods has to be mirrored at the same index in both arrays.
        ' Each string is three numbers separated by slashes.
        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' Every string here is 1/1/1, while methods_table alternates 1/1/1 and 1/2/3.
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        hshCable.Add("table_value_cable_code", "Flexible90/S/Cu")
        hshCable.Add("link", "https://www.cable-datasheets.example/cables/eland/h07zz-f-en-50525-3-21-lszh-rubber-flexible-cable.pdf")

        hshCable.Add("manuf", True)

        ' table_A_3Ph, table_V_3Ph and code_tables_3Ph repeat the first entry's table_A, table_V
        ' and table_value_cable_code. force_flexible_ratings_3Ph is set on this entry only.
        hshCable.Add("table3Ph", "4E1.Flex")
        hshCable.Add("force_flexible_ratings_3Ph", True)
        hshCable.Add("table_A_3Ph", "4E1A")
        hshCable.Add("table_V_3Ph", "4E1B")
        hshCable.Add("code_tables_3Ph", "XLPE90NA/S/Cu")


        ' This list equals the first entry's categories minus stdSinD5 and
        ' ElectricalUtilitiesStdSinF. It is written with the unqualified cableCategory name, where
        ' every other array uses Globals.cableCategory.
        hshCable.Add("categories_3Ph", New Integer() {cableCategory.stdSinC3CrouteElectricity, cableCategory.stdSinC2, cableCategory.stdSinC4, cableCategory.stdSinC3CrouteSewage, cableCategory.stdSinC3CrouteR1_2_3, cableCategory.ElectricalUtilitiesStdSinC3C})

        ' These are exactly the first 83 of the first entry's 102 method codes, in the same order,
        ' stopping before V22_3. Each list is a separate array literal, so editing one leaves the
        ' other unchanged.
        hshCable.Add("methods_3Ph", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35"})

        ' Fifth entry: multi-core flexible. Its methods, methods_table and methods_table1ph repeat
        ' the fourth entry's contents as separate arrays, but it sets no table_value_cable_code
        ' and no 3Ph keys.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")

        hshCable.Add("description", "Eland H07ZZ-F Multi Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_en", "Eland H07ZZ-F Multi Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_new", "Eland H07ZZ-F Multi Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("description_new_en", "Eland H07ZZ-F Multi Core EN 50525-3-21 LSZH Rubber Flexible (Fixed Installation)")
        hshCable.Add("short_description", "ElandH07ZZ-F/M/Cu")

        hshCable.Add("element", "Cu")

        hshCable.Add("core", "M")
        hshCable.Add("max_temperature1", 250)
        hshCable.Add("max_temperature2", 250)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 143)
        hshCable.Add("k2_PhaseFault", 143)
        hshCable.Add("table", "BS/4F2,3")
        hshCable.Add("table_A", "Eland4F2Multi90_A")
        hshCable.Add("table_V", "Eland4F2Multi90_B")
        hshCable.Add("table_DC", "Eland4F2Multi90_B_DC")
        hshCable.Add("code", "ElandH07ZZ-F/M/Cu")
        hshCable.Add("flexible_cable", True)
        hshCable.Add("cpc_default", False)
        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")
        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinC3CrouteElectricity, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ' This link string is identical to the fourth entry's.
        hshCable.Add("link", "https://www.cable-datasheets.example/cables/eland/h07zz-f-en-50525-3-21-lszh-rubber-flexible-cable.pdf")

        hshCable.Add("manuf", True)

        ' Sixth entry: the first of four that set no table_DC and no table_value_cable_code, and
        ' whose temperature and k values are 220 and 134.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_en", "Eland N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new", "Eland N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new_en", "Eland N2XH Single Core Enhanced LSZH-FRNC KEMA IEC 60502-1")

        hshCable.Add("short_description", "ElandN2XH/S/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "S")
        hshCable.Add("max_temperature1", 220)
        hshCable.Add("max_temperature2", 220)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 134)
        hshCable.Add("k2_PhaseFault", 134)

        ' table holds the same string as Standard, whereas the first five entries use names
        ' starting with BS/.
        hshCable.Add("table", "Eland")
        hshCable.Add("table_A", "ElandN2XHS_A")
        hshCable.Add("table_V", "ElandN2XHS_B")

        hshCable.Add("code", "ElandN2XH/S/Cu")
        hshCable.Add("cpc_default", False)
        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")
        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "T24_1", "T24_2"})
        ' The 16 strings pair with the 16 codes in methods. The last two begin with 24 rather than
        ' 1, at the same positions as the two T24 codes, and 1/3/3 follows each 1/2/3 in the first
        ' fourteen.
        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

        hshCable.Add("link", "http://cable-datasheets.example/cables/eland/N2XH%20Enhanced%20LSZH-FRNC%20IEC%2060502-1%200.6-1kV%20Power%20Cable%20-%20Projects%20-%20CCa-s1d1a1.pdf")

        hshCable.Add("manuf", True)

        ' Seventh entry: the multi-core counterpart of the sixth, with 12 method codes and no
        ' 1/3/3 strings.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_en", "Eland N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new", "Eland N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new_en", "Eland N2XH Multi Core Enhanced LSZH-FRNC KEMA IEC 60502-1")

        hshCable.Add("short_description", "ElandN2XH/M/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "M")
        hshCable.Add("max_temperature1", 220)
        hshCable.Add("max_temperature2", 220)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 134)
        hshCable.Add("k2_PhaseFault", 134)

        hshCable.Add("table", "Eland")
        hshCable.Add("table_A", "ElandN2XHM_A")
        hshCable.Add("table_V", "ElandN2XHM_B")

        hshCable.Add("code", "ElandN2XH/M/Cu")
        hshCable.Add("cpc_default", False)
        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")
        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")
        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "T24_1", "T24_2"})

        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})

        hshCable.Add("link", "http://cable-datasheets.example/cables/eland/N2XH%20Enhanced%20LSZH-FRNC%20IEC%2060502-1%200.6-1kV%20Power%20Cable%20-%20Projects%20-%20CCa-s1d1a1.pdf")

        hshCable.Add("manuf", True)


        ' Eighth entry: the flexible single-core variant. Its methods and methods_table1ph equal
        ' the sixth entry's, but its last methods_table string is 24/3/3 where the sixth has
        ' 24/2/3.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland N2XH Single Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_en", "Eland N2XH Single Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new", "Eland N2XH Single Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new_en", "Eland N2XH Single Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")

        hshCable.Add("short_description", "ElandFlexN2XH/S/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "S")
        hshCable.Add("max_temperature1", 220)
        hshCable.Add("max_temperature2", 220)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 134)
        hshCable.Add("k2_PhaseFault", 134)
        ' The eighth and ninth entries share this table value, which differs from the one the
        ' sixth and seventh entries use.
        hshCable.Add("table", "N2XHFlex")
        hshCable.Add("table_A", "ElandFlexN2XHS_A")
        hshCable.Add("table_V", "ElandFlexN2XHS_B")

        hshCable.Add("code", "ElandFlexN2XH/S/Cu")
        hshCable.Add("cpc_default", False)
        hshCable.Add("flexible_cable", True)

        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")
        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")

        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "T24_1", "T24_2"})
        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "24/1/1", "24/3/3"})
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})


        hshCable.Add("link", "http://cable-datasheets.example/cables/eland/N2XH%20Flex%20Enhanced%20LSZH-FRNC%20KEMA%20IEC%2060502-1%200.6-1kV%20Power%20Cable%20-%20Projects%20-%20Cca-s1d1a1.pdf")

        hshCable.Add("manuf", True)
        ' Ninth entry. Its three method arrays match the seventh entry's contents, and its link
        ' matches the eighth entry's.
        hshCable = New Hashtable
        cables.Add(cables.Count, hshCable)

        hshCable.Add("Standard", "Eland")
        hshCable.Add("description", "Eland N2XH Multi Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_en", "Eland N2XH Multi Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new", "Eland N2XH Multi Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")
        hshCable.Add("description_new_en", "Eland N2XH Multi Core Flex Enhanced LSZH-FRNC KEMA IEC 60502-1")

        hshCable.Add("short_description", "ElandFlexN2XH/M/Cu")
        hshCable.Add("element", "Cu")
        hshCable.Add("core", "M")
        hshCable.Add("max_temperature1", 220)
        hshCable.Add("max_temperature2", 220)
        hshCable.Add("min_temperature", 20)
        hshCable.Add("normal_temperature", 90)
        hshCable.Add("k1_PhaseFault", 134)
        hshCable.Add("k2_PhaseFault", 134)
        hshCable.Add("table", "N2XHFlex")
        hshCable.Add("table_A", "ElandFlexN2XHM_A")
        hshCable.Add("table_V", "ElandFlexN2XHM_B")

        hshCable.Add("code", "ElandFlexN2XH/M/Cu")
        hshCable.Add("cpc_default", False)
        hshCable.Add("flexible_cable", True)

        hshCable.Add("armour", "Όχι")
        hshCable.Add("armour_en", "No")
        hshCable.Add("insulation", "XLPE")
        hshCable.Add("form_code", "O")

        hshCable.Add("categories", New Integer() {Globals.cableCategory.stdSinD5, Globals.cableCategory.stdSinC3CrouteR1_2_3})

        hshCable.Add("methods", New String() {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "T24_1", "T24_2"})
        hshCable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        hshCable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})


        hshCable.Add("link", "http://cable-datasheets.example/cables/eland/N2XH%20Flex%20Enhanced%20LSZH-FRNC%20KEMA%20IEC%2060502-1%200.6-1kV%20Power%20Cable%20-%20Projects%20-%20Cca-s1d1a1.pdf")

        ' After this entry the routine returns nothing. The caller sees the results only through
        ' cables, which has grown by nine entries.
        hshCable.Add("manuf", True)


    End Sub

End Module
End Namespace
