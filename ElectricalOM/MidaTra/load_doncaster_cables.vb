' Registers catalogue entries for one cable maker and builds the lookup tables that some of those
' entries refer to by name. Each cable loader fills a Hashtable of properties and adds it to a
' shared cables Hashtable under the integer key cables.Count, so entries are numbered in the order
' the loaders run. Each table loader adds fixed-name sub-tables to a shared TABLES Hashtable;
' those names must equal the table_A, table_V and table_DC strings on the entries that use them.
' Running a table loader twice against the same TABLES throws on the repeated name. Nested tables
' are reached late-bound (TABLES(tblA).add), which compiles only with Option Strict Off.
Imports ElectricalOM
Namespace Global.MidaTra
Module load_doncaster_cables
    ''' <summary>
    ''' Adds one unarmoured multicore copper XLPE entry. Its table_A, table_V and table_DC names
    ''' (4E4A, 4E4B, 4E4B_DC) are the same ones the steel-armoured entries in the EV loader use, and
    ''' its method list is identical to theirs. Because the names are shared, changing a table under
    ''' those names affects all of these entries together.
    ''' </summary>
    Friend Sub load_Doncaster_TUFF_SHEATH(ByVal cables As Hashtable)
        Dim cable_data = New Hashtable
        ' The entry is stored before it is filled; cables holds a reference to it, so the Adds
        ' that follow land in the stored entry. cables.Count is the next free integer only while
        ' the existing keys run from 0 to Count-1; if that key is already taken, Hashtable.Add
        ' throws ArgumentException.
        cables.Add(cables.Count, cable_data)
        cable_data.Add("Standard", "Doncaster")
        ' The four description keys carry identical text here, as they do in every entry in this
        ' module, so a caller gets the same text whichever of them it reads.
        cable_data.Add("description", "Cu/XLPE/PVC/PVC/Tuff PVC Sheathed 0.6/1kV")
        cable_data.Add("description_en", "Cu/XLPE/PVC/PVC/Tuff PVC Sheathed 0.6/1kV")
        cable_data.Add("description_new", "Cu/XLPE/PVC/PVC/Tuff PVC Sheathed 0.6/1kV")
        cable_data.Add("description_new_en", "Cu/XLPE/PVC/PVC/Tuff PVC Sheathed 0.6/1kV")
        cable_data.Add("short_description", "Cu/XLPE/PVC/Tuff PVC")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        ' On this XLPE entry the two maximum temperatures are equal (250), and so are the two k
        ' values further down (143). The PVC entries below differ on both pairs: 160 and 140 for
        ' the temperatures, 115 and 103 for k.
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        ' In several entries table does not equal table_A. Only table_A, table_V and table_DC
        ' follow the naming pattern of the sub-tables that the loaders in this file create.
        cable_data.Add("table", "4E4A")
        cable_data.Add("table_A", "4E4A")
        cable_data.Add("table_V", "4E4B")
        cable_data.Add("table_DC", "4E4B_DC")
        ' Run70 is 2 here and on the steel-armoured EV entries, and 4 on the unarmoured EV
        ' entries; no other entry in this module sets it.
        cable_data.Add("Run70", 2)
        cable_data.Add("code", "DoncasterCu/XLPE/PVC/TuffPVC")
        cable_data.Add("cpc_default", False)
        cable_data.Add("hide_fr_lsf", True)
        ' armour holds the localised text and armour_en the English text of the same value. Every
        ' entry in this module sets both keys.
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "Ο")
        ' categories is stored as an Integer array and methods as a String array. Both are arrays
        ' held by reference, so a caller that edits one changes the catalogue entry itself.
        cable_data.Add("categories", {1, 4, 5, 6, 8})
        cable_data.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/TUFF SHEATH.pdf")
        ' manuf is True on every entry added in this module.
        cable_data.Add("manuf", True)
        cable_data.Add("ItLimitsMin", 1.5)
        cable_data.Add("ItLimitsMax", 6.0)
        ' ItLimitsMax1ph sets a separate upper value (10.0) beside ItLimitsMax (6.0); this is the
        ' only entry in the module that carries it.
        cable_data.Add("ItLimitsMax1ph", 10.0)
        ' This entry has thirty-eight method codes and no methods_table or methods_table1ph
        ' arrays, unlike the split concentric, flexible and PV entries.
        cable_data.Add("methods", {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "U21_1", "U21_2", "V22_1", "V22_2", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
    End Sub
    ''' <summary>
    ''' Adds a single-core copper PVC entry whose concentric copper layer is described twice: once
    ''' through the maps and constants without a suffix and CPC-suffixed keys (armourSections2core,
    ''' k_CPC_ARMOUR), and once through the N-suffixed keys (armourSections1coreN, k_N_ARMOUR). Its
    ''' table_A and table_V are exactly the two names created by the split concentric table loader
    ''' below, so a rename must be made in both places.
    ''' </summary>
    Public Sub load_cable_SingleCoreSplitConcentricDoncasterCu(ByRef cables As Hashtable)
        Dim cable_data = New Hashtable
        ' cables is ByRef here while the other loaders take it ByVal. The method only calls Add on
        ' it and never reassigns it, so the caller's collection receives the entry either way.
        cables.Add(cables.Count, cable_data)
        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "Single-phase PVC Split Concentric BS 4553-1")
        cable_data.Add("description_en", "Single-phase PVC Split Concentric BS 4553-1")
        cable_data.Add("description_new", "Single-phase PVC Split Concentric BS 4553-1")
        cable_data.Add("description_new_en", "Single-phase PVC Split Concentric BS 4553-1")
        cable_data.Add("short_description", "SplitConcentricPVC/Cu")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "S")
        cable_data.Add("max_temperature1", 160)
        cable_data.Add("max_temperature2", 140)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 70)
        cable_data.Add("k1_PhaseFault", 115)
        cable_data.Add("k2_PhaseFault", 103)
        ' Here table holds a plain label, not the name of any sub-table created in this file.
        cable_data.Add("table", "Doncaster")
        cable_data.Add("table_A", "SplitConcentricPVCDoncasterS_A")
        cable_data.Add("table_V", "SplitConcentricPVCDoncasterS_B")
        cable_data.Add("code", "SplitConcentricPVCDoncaster/S/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("armour", "Χαλκός")
        cable_data.Add("armour_en", "Copper")
        cable_data.Add("insulation", "PVC")
        cable_data.Add("armour_cpc_only", True)
        cable_data.Add("armour_neutral", True)
        ' NOIEC is set only on this entry in the module; armour_cpc_only and armour_neutral are
        ' likewise set nowhere else.
        cable_data.Add("NOIEC", True)

        cable_data.Add("form_code", "O")
        cable_data.Add("Only1ph", True)
        cable_data.Add("categories", {4, 6})
        ' methods, methods_table and methods_table1ph each hold seven items. The last method, the
        ' only S23 code, sits at the same position as the only 23/1/1 entry, and every other
        ' position holds 13/1/1. These two codes are exactly the ones the split concentric table
        ' loader builds, so a new code in methods_table needs a matching block in that loader.
        cable_data.Add("methods", {"K11_16", "K11_31", "K11_34", "K11_37", "K11_40", "M13_10", "S23_1"})
        cable_data.Add("methods_table", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1"})
        cable_data.Add("methods_table1ph", {"13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "23/1/1"})
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/SPLIT CONCENTRIC.pdf")
        cable_data.Add("manuf", True)

        ' armourCoefficientRN and armourCoefficientXN below repeat this pair with identical
        ' values. The steel-armoured entries use 0.159 for R instead.
        cable_data.Add("armourCoefficientR", 0.01724)
        cable_data.Add("armourCoefficientX", 0)
        ' The nested map is keyed by Double literals and filled through the late-bound .add. A
        ' Hashtable compares keys with Object.Equals, and a boxed Integer never equals a boxed
        ' Double, so a lookup with 25 rather than 25.0 finds nothing.
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data("armourSections2core").add(4.0, 4.0)
        cable_data("armourSections2core").add(6.0, 6.0)
        cable_data("armourSections2core").add(10.0, 10.0)
        cable_data("armourSections2core").add(16.0, 16.0)
        ' At the largest size this map drops: 25.0 maps to 16.0, while the neutral map below keeps
        ' 25.0 mapped to 25.0. Every smaller size maps to itself in both maps.
        cable_data("armourSections2core").add(25.0, 16.0)

        ' The CPC constants here and the neutral constants below use the same k value (115) and
        ' the same Cable_Working_Temp member, ARMOUR_PVC. The steel-armoured XLPE entries use 46
        ' with ARMOUR_XLPE.
        cable_data.Add("k_CPC_ARMOUR", 115)
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_PVC)

        cable_data.Add("armourCoefficientRN", 0.01724)
        cable_data.Add("armourCoefficientXN", 0)
        ' This map carries 1core in its name, where the CPC map above uses 2core, and it holds the
        ' same five sizes.
        cable_data.Add("armourSections1coreN", New Hashtable)
        cable_data("armourSections1coreN").add(4.0, 4.0)
        cable_data("armourSections1coreN").add(6.0, 6.0)
        cable_data("armourSections1coreN").add(10.0, 10.0)
        cable_data("armourSections1coreN").add(16.0, 16.0)
        cable_data("armourSections1coreN").add(25.0, 25.0)
        cable_data.Add("k_N_ARMOUR", 115)
        cable_data.Add("temp_N_ARMOUR", Cable_Working_Temp.ARMOUR_PVC)
    End Sub
    ''' <summary>
    ''' Creates the two tables named by the split concentric entry's table_A and table_V, and fills
    ''' them for table codes 13/1/1 and 23/1/1. For each code it puts five sizes in an ArrayList in
    ''' tblA, then makes five AddIt calls and five AddVdOther calls whose values come in the same
    ''' order as the sizes. With no As clause the function returns Object. It always returns 0 and
    ''' throws if either name is already in TABLES.
    ''' </summary>
    Friend Function load_tablesSplitConscentricSingleCoreDoncasterCu(ByVal TABLES As Hashtable)
        ' These strings must equal the table_A and table_V values of the split concentric entry. A
        ' mismatch leaves that entry pointing at names that no loader creates.
        Dim tblA = "SplitConcentricPVCDoncasterS_A"
        Dim tblV = "SplitConcentricPVCDoncasterS_B"
        TABLES.Add(tblA, New Hashtable)
        TABLES.Add(tblV, New Hashtable)

        ' c is passed to every AddIt and AddVdOther call and is set back to 0 before each run of
        ' calls. Each run therefore starts at 0, whatever the helpers do with it.
        Dim c As Integer = 0
        Dim table_Code = "13/1/1"
        ' The size list for a code is added under that code before any AddIt call for it. The
        ' sizes are boxed Integers here, while the entry's armour maps key the same sizes as
        ' Doubles.
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(4)
        TABLES(tblA).item(table_Code).add(6)
        TABLES(tblA).item(table_Code).add(10)
        TABLES(tblA).item(table_Code).add(16)
        TABLES(tblA).item(table_Code).add(25)

        c = 0
        ' This run of five values matches the five sizes above in order, from 42 for the first
        ' size up to 130 for the last.
        AddIt(TABLES, tblA, tblV, table_Code, c, 42)
        AddIt(TABLES, tblA, tblV, table_Code, c, 54)
        AddIt(TABLES, tblA, tblV, table_Code, c, 74)
        AddIt(TABLES, tblA, tblV, table_Code, c, 97)
        AddIt(TABLES, tblA, tblV, table_Code, c, 130)

        c = 0
        ' The AddVdOther values fall from 11 to 1.7 across the five sizes. Every call in this
        ' loader passes 0 and 1 as its last two arguments, where the PV loaders pass 0 and 2.
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 11, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 7.2, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.3, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 2.7, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 1.7, 0, 1)

        ' The second code reuses the same five sizes and the same AddVdOther values; only the
        ' AddIt values differ, 53 to 150 here against 42 to 130 above.
        table_Code = "23/1/1"
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(4)
        TABLES(tblA).item(table_Code).add(6)
        TABLES(tblA).item(table_Code).add(10)
        TABLES(tblA).item(table_Code).add(16)
        TABLES(tblA).item(table_Code).add(25)

        c = 0
        AddIt(TABLES, tblA, tblV, table_Code, c, 53)
        AddIt(TABLES, tblA, tblV, table_Code, c, 66)
        AddIt(TABLES, tblA, tblV, table_Code, c, 88)
        AddIt(TABLES, tblA, tblV, table_Code, c, 115)
        AddIt(TABLES, tblA, tblV, table_Code, c, 150)

        c = 0
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 11, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 7.2, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.3, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 2.7, 0, 1)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 1.7, 0, 1)

        ' Assigning to the function name sets the return value, which is 0 on every path that does
        ' not throw.
        load_tablesSplitConscentricSingleCoreDoncasterCu = 0
    End Function
    ''' <summary>
    ''' Adds four entries in a fixed order, each keyed by cables.Count at the moment it is added:
    ''' unarmoured, steel-armoured, unarmoured with ExtraMakeUp, and steel-armoured with
    ''' ExtraMakeUp. The two unarmoured entries share the 4E2A, 4E2B and 4E2B_DC names and a
    ''' fifty-eight-code method list. The two armoured entries share 4E4A, 4E4B and 4E4B_DC, a
    ''' thirty-eight-code list, and identical armour maps with R coefficient 0.159 and k 46.
    ''' </summary>
    Friend Sub LoadDoncasterEV_Ultra(ByVal cables As Hashtable)
        Dim cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "EV-Ultra cable for EV charge points with data connectivity")
        cable_data.Add("description_en", "EV-Ultra cable for EV charge points with data connectivity")
        cable_data.Add("description_new", "EV-Ultra cable for EV charge points with data connectivity")
        cable_data.Add("description_new_en", "EV-Ultra cable for EV charge points with data connectivity")
        cable_data.Add("short_description", "EV-ULTRA-XLPE")
        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E2")
        cable_data.Add("table_A", "4E2A")
        cable_data.Add("table_V", "4E2B")
        cable_data.Add("table_DC", "4E2B_DC")
        cable_data.Add("Run70", 4)
        cable_data.Add("code", "EV-ULTRA/M/Cu")
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        ' Only1ph is set on the first two entries but not on the two that carry ExtraMakeUp; those
        ' two set ItLimitsMin1ph beside ItLimitsMin instead. OnlyCoreCPC and FP are set on all
        ' four.
        cable_data.Add("Only1ph", True)
        cable_data.Add("OnlyCoreCPC", True)
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("FP", True)

        ' form_code is O on the unarmoured entries in this method and G on the steel-armoured
        ' ones.
        cable_data.Add("form_code", "O")
        cable_data.Add("ItLimitsMin", 4.0)
        cable_data.Add("ItLimitsMax", 6.0)

        ' The unarmoured entries take categories 1 to 7, while the armoured entries take 1, 4, 5,
        ' 6 and 8.
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        cable_data.Add("methods",
                   {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37",
                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                    "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                    "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9",
                    "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9",
                    "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                   "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        ' The unarmoured entries use XLPE90NA/M/Cu here, and the armoured entries use XLPE90/M/Cu,
        ' the same value as the first entry in the module.
        cable_data.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/EV-Ultra_Datasheet.pdf")
        cable_data.Add("manuf", True)

        ' Reassigning cable_data starts the next entry. The previous entry stays in cables because
        ' it was added by reference.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "EV-Ultra SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_en", "EV-Ultra SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_new", "EV-Ultra SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_new_en", "EV-Ultra SWA cable for EV charge points with data connectivity")
        cable_data.Add("short_description", "EV-ULTRA-SWA-XLPE")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E4")
        cable_data.Add("table_A", "4E4A")
        cable_data.Add("table_V", "4E4B")
        cable_data.Add("table_DC", "4E4B_DC")
        cable_data.Add("Run70", 2)
        cable_data.Add("code", "EV-ULTRA-SWA/M/Cu")
        cable_data.Add("armour", "Χάλυβας")
        cable_data.Add("armour_en", "Steel")
        cable_data.Add("Only1ph", True)
        cable_data.Add("OnlyCoreCPC", True)
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("FP", True)
        cable_data.Add("form_code", "G")
        cable_data.Add("ItLimitsMin", 4.0)
        cable_data.Add("ItLimitsMax", 6.0)
        cable_data.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable_data.Add("categories", {1, 4, 5, 6, 8})
        cable_data.Add("methods",
                   {"A1_4", "A1_5",
                    "K11_4", "K11_5",
                    "A1_29", "A1_30",
                    "A1_32", "A1_33",
                    "A1_34", "A1_35",
                    "A1_36", "A1_37",
                    "K11_31", "K11_32",
                    "K11_34", "K11_35",
                    "K11_37", "K11_38",
                    "K11_40", "K11_41",
                    "M13_1", "M13_2",
                    "S23_1", "S23_2",
                    "T24_1", "T24_2",
                    "U21_1", "U21_2",
                    "V22_1", "V22_2",
                    "L117_1", "L117_2",
                    "L118_1", "L118_2",
                    "L119_1", "L119_2",
                    "L120_1", "L120_2"})
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/EV-Ultra_Datasheet.pdf")
        cable_data.Add("manuf", True)
        ' Every steel-armoured entry in this module uses 0.159 for armourCoefficientR and 0 for
        ' armourCoefficientX.
        cable_data.Add("armourCoefficientR", 0.159)
        cable_data.Add("armourCoefficientX", 0)
        ' Four maps, one per core count from 2 to 5, each keyed by the same seventeen Double sizes
        ' from 1.5 to 400.0. The armoured ExtraMakeUp entry below repeats every value verbatim, so
        ' any change here must be copied there.
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data.Add("armourSections3core", New Hashtable)
        cable_data.Add("armourSections4core", New Hashtable)
        cable_data("armourSections2core").add(1.5, 15)
        cable_data("armourSections2core").add(2.5, 17)
        cable_data("armourSections2core").add(4.0, 19)
        cable_data("armourSections2core").add(6.0, 22)
        cable_data("armourSections2core").add(10.0, 26)
        cable_data("armourSections2core").add(16.0, 42)
        ' The two-core map does not rise at every step: 16.0 and 25.0 both map to 42.
        cable_data("armourSections2core").add(25.0, 42)
        cable_data("armourSections2core").add(35.0, 60)
        cable_data("armourSections2core").add(50.0, 68)
        cable_data("armourSections2core").add(70.0, 80)
        cable_data("armourSections2core").add(95.0, 113)
        cable_data("armourSections2core").add(120.0, 125)
        cable_data("armourSections2core").add(150.0, 138)
        cable_data("armourSections2core").add(185.0, 191)
        cable_data("armourSections2core").add(240.0, 215)
        cable_data("armourSections2core").add(300.0, 235)
        cable_data("armourSections2core").add(400.0, 265)
        cable_data("armourSections3core").add(1.5, 16)
        cable_data("armourSections3core").add(2.5, 19)
        cable_data("armourSections3core").add(4.0, 20)
        cable_data("armourSections3core").add(6.0, 23)
        cable_data("armourSections3core").add(10.0, 39)
        cable_data("armourSections3core").add(16.0, 45)
        cable_data("armourSections3core").add(25.0, 62)
        cable_data("armourSections3core").add(35.0, 68)
        cable_data("armourSections3core").add(50.0, 78)
        cable_data("armourSections3core").add(70.0, 90)
        cable_data("armourSections3core").add(95.0, 128)
        cable_data("armourSections3core").add(120.0, 141)
        cable_data("armourSections3core").add(150.0, 201)
        cable_data("armourSections3core").add(185.0, 220)
        cable_data("armourSections3core").add(240.0, 250)
        cable_data("armourSections3core").add(300.0, 269)
        cable_data("armourSections3core").add(400.0, 304)
        cable_data("armourSections4core").add(1.5, 17)
        cable_data("armourSections4core").add(2.5, 20)
        cable_data("armourSections4core").add(4.0, 22)
        cable_data("armourSections4core").add(6.0, 36)
        cable_data("armourSections4core").add(10.0, 42)
        cable_data("armourSections4core").add(16.0, 50)
        cable_data("armourSections4core").add(25.0, 70)
        cable_data("armourSections4core").add(35.0, 78)
        cable_data("armourSections4core").add(50.0, 90)
        cable_data("armourSections4core").add(70.0, 131)
        cable_data("armourSections4core").add(95.0, 147)
        cable_data("armourSections4core").add(120.0, 206)
        cable_data("armourSections4core").add(150.0, 230)
        cable_data("armourSections4core").add(185.0, 255)
        cable_data("armourSections4core").add(240.0, 289)
        cable_data("armourSections4core").add(300.0, 319)
        cable_data("armourSections4core").add(400.0, 452)
        cable_data.Add("armourSections5core", New Hashtable)
        cable_data("armourSections5core").add(1.5, 19)
        cable_data("armourSections5core").add(2.5, 22)
        cable_data("armourSections5core").add(4.0, 25)
        cable_data("armourSections5core").add(6.0, 40)
        cable_data("armourSections5core").add(10.0, 46)
        cable_data("armourSections5core").add(16.0, 72)
        cable_data("armourSections5core").add(25.0, 88)
        cable_data("armourSections5core").add(35.0, 100)
        cable_data("armourSections5core").add(50.0, 144)
        cable_data("armourSections5core").add(70.0, 166)
        ' From 95.0 upward the five-core values are computed, for example Math.Round(235.2 * 0.8)
        ' = 188.16, stored as 188, and 723.2 * 0.8 = 578.56, stored as 579. Math.Round on a Double
        ' returns a Double, so these seven values are boxed Doubles while the smaller sizes hold
        ' boxed Integers. DirectCast to Integer would throw on them, so callers must convert the
        ' value.
        cable_data("armourSections5core").add(95.0, Math.Round(235.2 * 0.8))
        cable_data("armourSections5core").add(120.0, Math.Round(329.6 * 0.8))
        cable_data("armourSections5core").add(150.0, Math.Round(368 * 0.8))
        cable_data("armourSections5core").add(185.0, Math.Round(408 * 0.8))
        cable_data("armourSections5core").add(240.0, Math.Round(462.4 * 0.8))
        cable_data("armourSections5core").add(300.0, Math.Round(510.4 * 0.8))
        cable_data("armourSections5core").add(400.0, Math.Round(723.2 * 0.8))
        ' k_CPC_ARMOUR is 46 with ARMOUR_XLPE on the steel-armoured entries, against 115 with
        ' ARMOUR_PVC on the split concentric entry.
        cable_data.Add("k_CPC_ARMOUR", 46)
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        ' The third entry matches the first in table names, temperatures, method list and
        ' categories. It adds ExtraMakeUp, drops Only1ph and changes the current limits.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "EV-Ultra Cat5 cable for EV charge points with data connectivity")
        cable_data.Add("description_en", "EV-Ultra Cat5 cable for EV charge points with data connectivity")
        cable_data.Add("description_new", "EV-Ultra Cat5 cable for EV charge points with data connectivity")
        cable_data.Add("description_new_en", "EV-Ultra Cat5 cable for EV charge points with data connectivity")
        cable_data.Add("short_description", "EV-ULTRACat5-XLPE")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E2")
        cable_data.Add("table_A", "4E2A")
        cable_data.Add("table_V", "4E2B")
        cable_data.Add("table_DC", "4E2B_DC")
        cable_data.Add("Run70", 4)
        cable_data.Add("code", "EV-ULTRACat5/M/Cu")
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        ' ExtraMakeUp is set only on the last two entries of this method, and its text begins with
        ' a space character.
        cable_data.Add("ExtraMakeUp", " inc. Cat5e FTP")
        cable_data.Add("OnlyCoreCPC", True)
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("FP", True)
        cable_data.Add("form_code", "O")
        ' On these two entries ItLimitsMin1ph (4.0) is lower than ItLimitsMin (6.0), and
        ' ItLimitsMax is 16.0 instead of the 6.0 used on the first two entries.
        cable_data.Add("ItLimitsMin1ph", 4.0)
        cable_data.Add("ItLimitsMin", 6.0)
        cable_data.Add("ItLimitsMax", 16.0)
        cable_data.Add("categories", {1, 2, 3, 4, 5, 6, 7})
        cable_data.Add("methods",
                   {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37",
                    "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14",
                    "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22",
                    "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9",
                    "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9",
                    "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38",
                   "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        cable_data.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/15009_Doncaster_Cables_EV_Ultra_Cat5e_Datasheet_Update_2024.pdf")
        cable_data.Add("manuf", True)

        ' The fourth entry matches the second apart from the descriptions, code, link,
        ' ExtraMakeUp, the three current-limit keys and the lack of Only1ph.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "EV-Ultra Cat5 SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_en", "EV-Ultra Cat5 SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_new", "EV-Ultra Cat5 SWA cable for EV charge points with data connectivity")
        cable_data.Add("description_new_en", "EV-Ultra Cat5 SWA cable for EV charge points with data connectivity")
        cable_data.Add("short_description", "EV-ULTRACat5-SWA-XLPE")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "4E4")
        cable_data.Add("table_A", "4E4A")
        cable_data.Add("table_V", "4E4B")
        cable_data.Add("table_DC", "4E4B_DC")
        cable_data.Add("Run70", 2)
        cable_data.Add("code", "EV-ULTRACat5-SWA/M/Cu")
        cable_data.Add("armour", "Χάλυβας")
        cable_data.Add("armour_en", "Steel")
        cable_data.Add("ExtraMakeUp", " inc. Cat5e FTP")
        cable_data.Add("OnlyCoreCPC", True)
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("hide_fr_lsf", True)
        cable_data.Add("FP", True)
        cable_data.Add("form_code", "G")
        cable_data.Add("ItLimitsMin1ph", 4.0)
        cable_data.Add("ItLimitsMin", 6.0)
        cable_data.Add("ItLimitsMax", 16.0)
        cable_data.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable_data.Add("categories", {1, 4, 5, 6, 8})
        cable_data.Add("methods",
                   {"A1_4", "A1_5",
                    "K11_4", "K11_5",
                    "A1_29", "A1_30",
                    "A1_32", "A1_33",
                    "A1_34", "A1_35",
                    "A1_36", "A1_37",
                    "K11_31", "K11_32",
                    "K11_34", "K11_35",
                    "K11_37", "K11_38",
                    "K11_40", "K11_41",
                    "M13_1", "M13_2",
                    "S23_1", "S23_2",
                    "T24_1", "T24_2",
                    "U21_1", "U21_2",
                    "V22_1", "V22_2",
                    "L117_1", "L117_2",
                    "L118_1", "L118_2",
                    "L119_1", "L119_2",
                    "L120_1", "L120_2"})
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/15009_Doncaster_Cables_EV_Ultra_Cat5e_Datasheet_Update_2024.pdf")
        cable_data.Add("manuf", True)
        cable_data.Add("armourCoefficientR", 0.159)
        cable_data.Add("armourCoefficientX", 0)
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data.Add("armourSections3core", New Hashtable)
        cable_data.Add("armourSections4core", New Hashtable)
        cable_data("armourSections2core").add(1.5, 15)
        cable_data("armourSections2core").add(2.5, 17)
        cable_data("armourSections2core").add(4.0, 19)
        cable_data("armourSections2core").add(6.0, 22)
        cable_data("armourSections2core").add(10.0, 26)
        cable_data("armourSections2core").add(16.0, 42)
        cable_data("armourSections2core").add(25.0, 42)
        cable_data("armourSections2core").add(35.0, 60)
        cable_data("armourSections2core").add(50.0, 68)
        cable_data("armourSections2core").add(70.0, 80)
        cable_data("armourSections2core").add(95.0, 113)
        cable_data("armourSections2core").add(120.0, 125)
        cable_data("armourSections2core").add(150.0, 138)
        cable_data("armourSections2core").add(185.0, 191)
        cable_data("armourSections2core").add(240.0, 215)
        cable_data("armourSections2core").add(300.0, 235)
        cable_data("armourSections2core").add(400.0, 265)
        cable_data("armourSections3core").add(1.5, 16)
        cable_data("armourSections3core").add(2.5, 19)
        cable_data("armourSections3core").add(4.0, 20)
        cable_data("armourSections3core").add(6.0, 23)
        cable_data("armourSections3core").add(10.0, 39)
        cable_data("armourSections3core").add(16.0, 45)
        cable_data("armourSections3core").add(25.0, 62)
        cable_data("armourSections3core").add(35.0, 68)
        cable_data("armourSections3core").add(50.0, 78)
        cable_data("armourSections3core").add(70.0, 90)
        cable_data("armourSections3core").add(95.0, 128)
        cable_data("armourSections3core").add(120.0, 141)
        cable_data("armourSections3core").add(150.0, 201)
        cable_data("armourSections3core").add(185.0, 220)
        cable_data("armourSections3core").add(240.0, 250)
        cable_data("armourSections3core").add(300.0, 269)
        cable_data("armourSections3core").add(400.0, 304)
        cable_data("armourSections4core").add(1.5, 17)
        cable_data("armourSections4core").add(2.5, 20)
        cable_data("armourSections4core").add(4.0, 22)
        cable_data("armourSections4core").add(6.0, 36)
        cable_data("armourSections4core").add(10.0, 42)
        cable_data("armourSections4core").add(16.0, 50)
        cable_data("armourSections4core").add(25.0, 70)
        cable_data("armourSections4core").add(35.0, 78)
        cable_data("armourSections4core").add(50.0, 90)
        cable_data("armourSections4core").add(70.0, 131)
        cable_data("armourSections4core").add(95.0, 147)
        cable_data("armourSections4core").add(120.0, 206)
        cable_data("armourSections4core").add(150.0, 230)
        cable_data("armourSections4core").add(185.0, 255)
        cable_data("armourSections4core").add(240.0, 289)
        cable_data("armourSections4core").add(300.0, 319)
        cable_data("armourSections4core").add(400.0, 452)
        cable_data.Add("armourSections5core", New Hashtable)
        cable_data("armourSections5core").add(1.5, 19)
        cable_data("armourSections5core").add(2.5, 22)
        cable_data("armourSections5core").add(4.0, 25)
        cable_data("armourSections5core").add(6.0, 40)
        cable_data("armourSections5core").add(10.0, 46)
        cable_data("armourSections5core").add(16.0, 72)
        cable_data("armourSections5core").add(25.0, 88)
        cable_data("armourSections5core").add(35.0, 100)
        cable_data("armourSections5core").add(50.0, 144)
        cable_data("armourSections5core").add(70.0, 166)
        cable_data("armourSections5core").add(95.0, Math.Round(235.2 * 0.8))
        cable_data("armourSections5core").add(120.0, Math.Round(329.6 * 0.8))
        cable_data("armourSections5core").add(150.0, Math.Round(368 * 0.8))
        cable_data("armourSections5core").add(185.0, Math.Round(408 * 0.8))
        cable_data("armourSections5core").add(240.0, Math.Round(462.4 * 0.8))
        cable_data("armourSections5core").add(300.0, Math.Round(510.4 * 0.8))
        cable_data("armourSections5core").add(400.0, Math.Round(723.2 * 0.8))
        cable_data.Add("k_CPC_ARMOUR", 46)
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
    End Sub
    ''' <summary>
    ''' Builds the whole entry with a collection initializer, which calls Add for each pair in
    ''' order. A repeated key therefore throws before anything reaches cables, and the entry is
    ''' added only when it is complete. TwinEarth, cpc_default_flat and cpc_default are all True.
    ''' The twenty method codes have no methods_table, and the table names belong to the 4D5 family.
    ''' </summary>
    Friend Sub LoadDoncasterCables_Earthsure(ByVal cables As Hashtable)
        Dim cable_data = New Hashtable From {{"Standard", "Doncaster"}, {"description", "Doncaster Earthsure® PVC Flat Cable with Pre-identified CPC"},
            {"description_en", "Doncaster Earthsure® PVC Flat Cable with Pre-identified CPC"},
            {"description_new", "Doncaster Earthsure® PVC Flat Cable with Pre-identified CPC"},
            {"description_new_en", "Doncaster Earthsure® PVC Flat Cable with Pre-identified CPC"},
            {"short_description", "Earthsure Flat+E"}, {"element", "Cu"}, {"core", "M"}, {"max_temperature1", 160}, {"max_temperature2", 140},
            {"min_temperature", 20}, {"normal_temperature", 70}, {"k1_PhaseFault", 115}, {"k2_PhaseFault", 103},
            {"table", "4D5"}, {"table_A", "4D5A"}, {"table_V", "4D5B"}, {"table_DC", "4D5B_DC"},
            {"code", "EarthsureFlat+E/M/Cu"}, {"TwinEarth", True}, {"Only1ph", True},
            {"armour", "Όχι"}, {"armour_en", "No"}, {"cpc_default_flat", True}, {"cpc_default", True},
            {"insulation", "PVC"},
            {"categories", {1, 2, 3, 5, 6}},
            {"form_code", "A"},
            {"methods", {"A1_8", "B2_7", "B2_77", "E5_3", "F6_1", "G7_5", "H8_5", "H8_16", "H8_10", "I9_5", "K11_5", "K11_10", "K11_31", "K11_34", "M13_5", "O15_1",
                             "P100_1", "P101_1", "P102_1", "P103_1"}},
                    {"table_value_cable_code", "TWINPVC70/M/Cu"},
                    {"link", "https://www.midatra.com/cables/doncaster/17754_Doncaster_Cables_Earthsure_Datasheet_FINAL.pdf"},
                    {"manuf", True}}
        ' cables.Count is read only after the entry is fully built, so a failure in the
        ' initializer leaves cables unchanged.
        cables.Add(cables.Count, cable_data)
    End Sub

    ''' <summary>
    ''' Adds a single-core flexible entry and then a multicore one, each built complete with a
    ''' collection initializer and then keyed by cables.Count. They share temperatures, k values
    ''' (141 for both), the eighteen method codes and both methods_table arrays. They differ in core
    ''' (S then M), table names (4F1Single_* against 4F1Multi_*), ItLimitsMax (240.0 against 70.0)
    ''' and Only1ph, which only the single-core entry carries.
    ''' </summary>
    Friend Sub LoadDoncasterCables_Powersure(ByVal cables As Hashtable)
        ' methods_table alternates 1/1/1 and 1/2/3 across its eighteen slots, the same count as
        ' methods, while methods_table1ph holds 1/1/1 in every slot. The four PV entries below
        ' repeat all three arrays unchanged.
        Dim cable_data = New Hashtable From {{"Standard", "Doncaster"}, {"description", "Powersure H07RN-F single-core 60°C"},
            {"description_en", "Powersure H07RN-F single-core 60°C"},
            {"description_new", "Powersure H07RN-F single-core 60°C"},
            {"description_new_en", "Powersure H07RN-F single-core 60°C"},
            {"short_description", "Powersure H07RN-F"}, {"element", "Cu"}, {"core", "S"}, {"max_temperature1", 160}, {"max_temperature2", 140},
            {"min_temperature", 20}, {"normal_temperature", 60}, {"k1_PhaseFault", 141}, {"k2_PhaseFault", 141},
            {"table", "BS/4F1"}, {"table_A", "4F1Single_A"}, {"table_V", "4F1Single_B"}, {"table_DC", "4F1Single_B_DC"},
            {"code", "Powersure H07RN-F-S"}, {"flexible_cable", True}, {"cpc_default", False},
            {"armour", "Όχι"}, {"armour_en", "No"},
            {"insulation", "XLPE"},
            {"form_code", "O"}, {"ItLimitsMax", 240.0}, {"Only1ph", True},
            {"categories", {1, 6}},
            {"methods", {"A1_16", "A1_17",
                             "A1_29", "A1_30",
                             "A1_36", "A1_37",
                             "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                             "M13_10", "M13_11"}},
            {"methods_table", {"1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3"}},
            {"methods_table1ph", {"1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1"}},
             {"link", "https://midatra.com/cables/doncaster/H07RNF_Powersure.pdf"},
                    {"manuf", True}}
        ' The single-core entry takes the current Count as its key, so the multicore entry below
        ' is keyed one higher.
        cables.Add(cables.Count, cable_data)

        ' Reusing cable_data replaces only the local reference; the single-core entry already
        ' stored in cables is unaffected.
        cable_data = New Hashtable From {{"Standard", "Doncaster"}, {"description", "Powersure H07RN-F multicore 60°C"},
            {"description_en", "Powersure H07RN-F multicore 60°C"},
            {"description_new", "Powersure H07RN-F multicore 60°C"},
            {"description_new_en", "Powersure H07RN-F multicore 60°C"},
            {"short_description", "Powersure H07RN-F multicore 60°C"}, {"element", "Cu"}, {"core", "M"}, {"max_temperature1", 160}, {"max_temperature2", 140},
            {"min_temperature", 20}, {"normal_temperature", 60}, {"k1_PhaseFault", 141}, {"k2_PhaseFault", 141},
            {"table", "BS/4F1,3"}, {"table_A", "4F1Multi_A"}, {"table_V", "4F1Multi_B"}, {"table_DC", "4F1Multi_B_DC"},
            {"code", "Powersure-H07RN-F-M"}, {"flexible_cable", True}, {"cpc_default", False},
            {"armour", "Όχι"}, {"armour_en", "No"},
            {"insulation", "XLPE"},
            {"form_code", "O"}, {"ItLimitsMax", 70.0},
            {"categories", {1, 6}},
            {"methods", {"A1_16", "A1_17",
                             "A1_29", "A1_30",
                             "A1_36", "A1_37",
                             "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                             "M13_10", "M13_11"}},
            {"methods_table", {"1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3",
                               "1/1/1", "1/2/3"}},
            {"methods_table1ph", {"1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1",
                               "1/1/1", "1/1/1"}},
             {"link", "https://midatra.com/cables/doncaster/H07RNF_Powersure.pdf"},
                    {"manuf", True}}
        cables.Add(cables.Count, cable_data)
    End Sub

    ''' <summary>
    ''' Adds one unarmoured two-core entry flagged DC_only and SolarUltraPV. Its table_A, table_V
    ''' and table_DC are exactly the three names the first PV table loader below creates. Its method
    ''' codes and methods_table arrays are the eighteen-item sets used by the flexible entries, and
    ''' it carries no current limits or armour maps.
    ''' </summary>
    Public Sub LoadDoncasterPV_Ultra(ByVal cables As Hashtable)
        Dim cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "PV-Ultra 2C")
        cable_data.Add("description_en", "PV-Ultra 2C")
        cable_data.Add("description_new", "PV-Ultra 2C")
        cable_data.Add("description_new_en", "PV-Ultra 2C")
        cable_data.Add("short_description", "PV-Ultra-2C")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "Doncaster")
        cable_data.Add("table_A", "DoncasterPV_Ultra_A")
        cable_data.Add("table_V", "DoncasterPV_Ultra_B")
        cable_data.Add("table_DC", "DoncasterPV_Ultra_B_DC")
        cable_data.Add("code", "PV-Ultra/S/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("DC_only", True)
        cable_data.Add("SolarUltraPV", True)
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/PV-Ultra Datasheet.pdf")
        cable_data.Add("manuf", True)

        cable_data.Add("categories", {1, 6})
        ' methods, methods_table and methods_table1ph hold eighteen items each, the same sets as
        ' the flexible entries above.
        cable_data.Add("methods", {"A1_16", "A1_17",
                                   "A1_29", "A1_30",
                                   "A1_36", "A1_37",
                                   "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
    End Sub
    ''' <summary>
    ''' Adds three more DC-only entries in order: two-core steel-armoured, four-core unarmoured and
    ''' four-core steel-armoured, each keyed by cables.Count when added. Each entry names its own
    ''' trio of tables, built by the matching loader further down. The two armoured entries hold a
    ''' single size, 6.0, in each of their four core-count maps, so a lookup for any other size
    ''' returns Nothing.
    ''' </summary>
    Public Sub LoadDoncasterPV_UltraExtra(ByVal cables As Hashtable)
        Dim cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "PV-Ultra 2C SWA")
        cable_data.Add("description_en", "PV-Ultra 2C SWA")
        cable_data.Add("description_new", "PV-Ultra 2C SWA")
        cable_data.Add("description_new_en", "PV-Ultra 2C SWA")
        cable_data.Add("short_description", "PV-Ultra-2C-SWA")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "Doncaster")
        cable_data.Add("table_A", "DoncasterPV_Ultra_SWA_A")
        cable_data.Add("table_V", "DoncasterPV_Ultra_SWA_B")
        cable_data.Add("table_DC", "DoncasterPV_Ultra_SWA_B_DC")
        cable_data.Add("code", "PV-Ultra-SWA-2c/M/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("DC_only", True)
        cable_data.Add("SolarUltraPV", True)
        cable_data.Add("armour", "Χάλυβας")
        cable_data.Add("armour_en", "Steel")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/PV-Ultra Datasheet.pdf")
        cable_data.Add("manuf", True)
        cable_data.Add("categories", {1, 6})
        cable_data.Add("methods", {"A1_16", "A1_17",
                                   "A1_29", "A1_30",
                                   "A1_36", "A1_37",
                                   "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
        ' The only key is 6.0, the single size in the armoured two-core PV tables. The values 22,
        ' 23, 36 and 40 equal the 6.0 rows of the EV armoured maps above.
        cable_data.Add("armourCoefficientR", 0.159)
        cable_data.Add("armourCoefficientX", 0)
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data.Add("armourSections3core", New Hashtable)
        cable_data.Add("armourSections4core", New Hashtable)
        cable_data.Add("armourSections5core", New Hashtable)
        cable_data("armourSections2core").add(6.0, 22)
        cable_data("armourSections3core").add(6.0, 23)
        cable_data("armourSections4core").add(6.0, 36)
        cable_data("armourSections5core").add(6.0, 40)
        cable_data.Add("k_CPC_ARMOUR", 46)
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

        ' Starts the four-core unarmoured entry. It differs from the two-core unarmoured entry
        ' only in its descriptions, code and table names.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "PV-Ultra 4C")
        cable_data.Add("description_en", "PV-Ultra 4C")
        cable_data.Add("description_new", "PV-Ultra 4C")
        cable_data.Add("description_new_en", "PV-Ultra 4C")
        cable_data.Add("short_description", "PV-Ultra-4C")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "Doncaster")
        cable_data.Add("table_A", "DoncasterPV_4c_Ultra_A")
        cable_data.Add("table_V", "DoncasterPV_4c_Ultra_B")
        cable_data.Add("table_DC", "DoncasterPV_4c_Ultra_B_DC")
        cable_data.Add("code", "PV-Ultra-4c/M/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("DC_only", True)
        cable_data.Add("SolarUltraPV", True)
        cable_data.Add("armour", "Όχι")
        cable_data.Add("armour_en", "No")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/PV-Ultra Datasheet.pdf")
        cable_data.Add("manuf", True)

        cable_data.Add("categories", {1, 6})
        cable_data.Add("methods", {"A1_16", "A1_17",
                                   "A1_29", "A1_30",
                                   "A1_36", "A1_37",
                                   "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
        ' Starts the four-core armoured entry, which matches the two-core armoured entry above
        ' apart from its descriptions, code and table names, and carries the same single-size
        ' armour maps.
        cable_data = New Hashtable
        cables.Add(cables.Count, cable_data)

        cable_data.Add("Standard", "Doncaster")
        cable_data.Add("description", "PV-Ultra 4C SWA")
        cable_data.Add("description_en", "PV-Ultra 4C SWA")
        cable_data.Add("description_new", "PV-Ultra 4C SWA")
        cable_data.Add("description_new_en", "PV-Ultra 4C SWA")
        cable_data.Add("short_description", "PV-Ultra-4C-SWA")

        cable_data.Add("element", "Cu")
        cable_data.Add("core", "M")
        cable_data.Add("max_temperature1", 250)
        cable_data.Add("max_temperature2", 250)
        cable_data.Add("min_temperature", 20)
        cable_data.Add("normal_temperature", 90)
        cable_data.Add("k1_PhaseFault", 143)
        cable_data.Add("k2_PhaseFault", 143)
        cable_data.Add("table", "Doncaster")
        cable_data.Add("table_A", "DoncasterPV_4c_Ultra_SWA_A")
        cable_data.Add("table_V", "DoncasterPV_4c_Ultra_SWA_B")
        cable_data.Add("table_DC", "DoncasterPV_4c_Ultra_SWA_B_DC")
        cable_data.Add("code", "PV-Ultra-SWA-4c/M/Cu")
        cable_data.Add("cpc_default", False)
        cable_data.Add("DC_only", True)
        cable_data.Add("SolarUltraPV", True)
        cable_data.Add("armour", "Χάλυβας")
        cable_data.Add("armour_en", "Steel")
        cable_data.Add("insulation", "XLPE")
        cable_data.Add("form_code", "O")
        cable_data.Add("link", "https://www.midatra.com/cables/doncaster/PV-Ultra Datasheet.pdf")
        cable_data.Add("manuf", True)
        cable_data.Add("categories", {1, 6})
        cable_data.Add("methods", {"A1_16", "A1_17",
                                   "A1_29", "A1_30",
                                   "A1_36", "A1_37",
                                   "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                   "M13_10", "M13_11"})
        cable_data.Add("methods_table", {"1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3",
                                   "1/1/1", "1/2/3"})
        cable_data.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1",
                                   "1/1/1", "1/1/1"})
        cable_data.Add("armourCoefficientR", 0.159)
        cable_data.Add("armourCoefficientX", 0)
        cable_data.Add("armourSections2core", New Hashtable)
        cable_data.Add("armourSections3core", New Hashtable)
        cable_data.Add("armourSections4core", New Hashtable)
        cable_data.Add("armourSections5core", New Hashtable)
        cable_data("armourSections2core").add(6.0, 22)
        cable_data("armourSections3core").add(6.0, 23)
        cable_data("armourSections4core").add(6.0, 36)
        cable_data("armourSections5core").add(6.0, 40)
        cable_data.Add("k_CPC_ARMOUR", 46)
        cable_data.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
    End Sub
    ''' <summary>
    ''' Creates the A and V tables for the unarmoured two-core PV entry, with the single code 1/1/1
    ''' and sizes 4 and 6. It also stores a DC table as a typed Dictionary(Of Double, Double) rather
    ''' than a nested Hashtable, so callers must cast that sub-table differently. It returns Object
    ''' 0 and throws if any of the three names already exists in TABLES.
    ''' </summary>
    Friend Function load_tablesDoncasterPV(ByVal TABLES As Hashtable)
        Dim tblA = "DoncasterPV_Ultra_A"
        Dim tblV = "DoncasterPV_Ultra_B"
        TABLES.Add(tblA, New Hashtable)
        TABLES.Add(tblV, New Hashtable)

        Dim c As Integer = 0
        Dim table_Code = "1/1/1"
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(4)
        TABLES(tblA).item(table_Code).add(6)

        c = 0
        AddIt(TABLES, tblA, tblV, table_Code, c, 52)
        AddIt(TABLES, tblA, tblV, table_Code, c, 67)
        c = 0
        ' Here AddVdOther gets 0 and 2 as its last two arguments, against 0 and 1 in the split
        ' concentric loader; the same holds in every PV loader.
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 6.49, 0, 2)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.32, 0, 2)


        ' The DC table maps size directly to a value, with no table-code level. Each value is
        ' twice the one passed to AddVdOther for the same size: 6.49 × 2 = 12.98 for size 4 and
        ' 4.32 × 2 = 8.64 for size 6. The Integer keys 4 and 6 widen to Double, which is the key
        ' type callers must use.
        Dim tblV_DC As Dictionary(Of Double, Double)
        tblV_DC = New Dictionary(Of Double, Double)
        TABLES.Add("DoncasterPV_Ultra_B_DC", tblV_DC)
        tblV_DC.Add(4, 12.98)
        tblV_DC.Add(6, 8.64)

        load_tablesDoncasterPV = 0
    End Function

    ''' <summary>
    ''' Builds the tables for the armoured two-core PV entry with size 6 only. Its AddIt value 67, V
    ''' value 4.32 and DC value 8.64 equal the size-6 row of the unarmoured two-core tables. It
    ''' returns 0 and throws if a name already exists.
    ''' </summary>
    Friend Function load_tablesDoncasterPV_SWA_2C(ByVal TABLES As Hashtable)
        Dim tblA = "DoncasterPV_Ultra_SWA_A"
        Dim tblV = "DoncasterPV_Ultra_SWA_B"
        TABLES.Add(tblA, New Hashtable)
        TABLES.Add(tblV, New Hashtable)

        Dim c As Integer = 0
        Dim table_Code = "1/1/1"
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(6)

        c = 0
        AddIt(TABLES, tblA, tblV, table_Code, c, 67)
        c = 0
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.32, 0, 2)


        Dim tblV_DC As Dictionary(Of Double, Double)
        tblV_DC = New Dictionary(Of Double, Double)
        TABLES.Add("DoncasterPV_Ultra_SWA_B_DC", tblV_DC)
        tblV_DC.Add(6, 8.64)

        load_tablesDoncasterPV_SWA_2C = 0
    End Function
    ''' <summary>
    ''' Builds the tables for the unarmoured four-core PV entry with sizes 4 and 6. The AddIt values
    ''' 44 and 57 are lower than the two-core 52 and 67, while the V and DC values match the
    ''' two-core tables exactly.
    ''' </summary>
    Friend Function load_tablesDoncasterPV_4C(ByVal TABLES As Hashtable)
        Dim tblA = "DoncasterPV_4c_Ultra_A"
        Dim tblV = "DoncasterPV_4c_Ultra_B"
        TABLES.Add(tblA, New Hashtable)
        TABLES.Add(tblV, New Hashtable)

        Dim c As Integer = 0
        Dim table_Code = "1/1/1"
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(4)
        TABLES(tblA).item(table_Code).add(6)

        c = 0
        AddIt(TABLES, tblA, tblV, table_Code, c, 44)
        AddIt(TABLES, tblA, tblV, table_Code, c, 57)

        c = 0
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 6.49, 0, 2)
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.32, 0, 2)

        Dim tblV_DC As Dictionary(Of Double, Double)
        tblV_DC = New Dictionary(Of Double, Double)
        TABLES.Add("DoncasterPV_4c_Ultra_B_DC", tblV_DC)
        tblV_DC.Add(4, 12.98)
        tblV_DC.Add(6, 8.64)

        load_tablesDoncasterPV_4C = 0
    End Function
    ''' <summary>
    ''' Builds the tables for the armoured four-core PV entry with size 6 only. AddIt 57, V 4.32 and
    ''' DC 8.64 mirror the size-6 row of the unarmoured four-core tables.
    ''' </summary>
    Friend Function load_tablesDoncasterPV_4C_SWA(ByVal TABLES As Hashtable)
        Dim tblA = "DoncasterPV_4c_Ultra_SWA_A"
        Dim tblV = "DoncasterPV_4c_Ultra_SWA_B"
        TABLES.Add(tblA, New Hashtable)
        TABLES.Add(tblV, New Hashtable)

        Dim c As Integer = 0
        Dim table_Code = "1/1/1"
        TABLES(tblA).add(table_Code, New ArrayList)
        TABLES(tblA).item(table_Code).add(6)

        c = 0
        AddIt(TABLES, tblA, tblV, table_Code, c, 57)

        c = 0
        AddVdOther(TABLES, tblA, tblV, table_Code, c, 4.32, 0, 2)


        Dim tblV_DC As Dictionary(Of Double, Double)
        tblV_DC = New Dictionary(Of Double, Double)
        TABLES.Add("DoncasterPV_4c_Ultra_SWA_B_DC", tblV_DC)
        tblV_DC.Add(6, 8.64)

        load_tablesDoncasterPV_4C_SWA = 0
    End Function
End Module
End Namespace
