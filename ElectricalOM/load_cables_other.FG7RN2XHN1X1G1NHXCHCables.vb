' Builds catalogue records for copper power and safety cable types and appends them to a table
' that the caller passes in. Each record is a Hashtable of named properties: text descriptions,
' temperatures and constants, lookup-table names, a product code, flags, category numbers and
' arrays of installation-method codes. Every record is stored under an integer key equal to the
' outer table's Count at that moment, so the records continue whatever numbering the table already
' has. The order in which these subs are called therefore decides which key each cable gets.
' Records do not all carry the same keys, so code reading them has to cope with a key being
' absent.
Partial Module load_cables_other
    ''' <summary>
    ''' Appends two records: the single-core FG7R entry and then the multicore FG7OR entry. On an
    ''' empty table they become keys 0 and 1; if the table already holds keys 0 through 4, they
    ''' become 5 and 6. The table is changed in place and never reassigned, so passing it ByRef has
    ''' no effect beyond what ByVal would give.
    ''' </summary>
    Public Sub load_cable_FG7R_FG7OR(ByRef cables As Hashtable)
        ' Holds one record at a time. It is pointed at a fresh Hashtable before each cable so that
        ' no property leaks from one cable into the next.
        Dim values As Hashtable = Nothing

        values = New Hashtable
        ' The record is stored before its properties are filled in. The outer table holds a
        ' reference to this same Hashtable, so the Adds that follow still reach the stored entry.
        ' Hashtable.Add throws if a key equal to the current Count already exists, which happens
        ' when the caller's keys are not a gap-free 0..n-1 run.
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "TimKabel FG7R Single core HEPR Insulated Power Cable")
        values.Add("description_en", "TimKabel FG7R Single core HEPR Insulated Power Cable")
        values.Add("description_new", "TimKabel FG7R Single core HEPR Insulated Power Cable")
        values.Add("description_new_en", "TimKabel FG7R Single core HEPR Insulated Power Cable")
        values.Add("short_description", "FG7R/S/Cu")
        values.Add("element", "Cu")
        values.Add("core", "S")
        ' The numeric values from here to k2_PhaseFault are boxed Integers. All eight records in
        ' this module carry the same six numbers.
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "FG7R")
        values.Add("table_A", "FG7R_A")
        values.Add("table_V", "FG7R_B")
        values.Add("table_DC", "FG7R_B_DC")
        values.Add("code", "FG7R/S/Cu")
        ' Each key may be added only once per record. A repeated key makes Hashtable.Add throw,
        ' and the record that is already stored would then be left half-filled.
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        ' A lookup of a key that a record never received returns Nothing, not an error. For
        ' example, FG7R has no reducedneutral key, while FG7OR sets it to True.
        values.Add("form_code", "O")
        ' These category numbers are stored as an Integer array, not as separate keys, so readers
        ' test membership in the array.
        values.Add("categories", New Integer() {1, 4, 6})
        ' Holds twenty method codes. Position i here pairs with position i in methods_table and
        ' methods_table1ph, so all three arrays must keep the same length and the same order when
        ' a code is added or removed.
        values.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' Runs in parallel with methods. For example, index 18 (T24_1) maps to "22/1/1" and index
        ' 19 (T24_2) maps to "22/2/3". Across the first eighteen codes the entries alternate
        ' between "1/1/1" and "1/2/3".
        values.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        ' Matches methods index for index, like methods_table. The one difference is that each
        ' pair here uses the first form twice: for example, index 19 gives "22/1/1" here against
        ' "22/2/3" in methods_table.
        values.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "22/1/1", "22/1/1"})

        ' This multicore record starts a new Hashtable, so none of the FG7R properties carry over.
        ' On an initially empty table it is stored under key 1.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "TimKabel FG7OR Multicore HEPR Insulated Power Cable")
        values.Add("description_en", "TimKabel FG7OR Multicore HEPR Insulated Power Cable")
        values.Add("description_new", "TimKabel FG7OR Multicore HEPR Insulated Power Cable")
        values.Add("description_new_en", "TimKabel FG7OR Multicore HEPR Insulated Power Cable")
        values.Add("short_description", "FG7OR/S/Cu")
        values.Add("element", "Cu")
        values.Add("core", "M")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "FG7OR")
        values.Add("table_A", "FG7OR_A")
        values.Add("table_V", "FG7OR_B")
        values.Add("table_DC", "FG7OR_B_DC")
        values.Add("code", "FG7OR/S/Cu")
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("form_code", "O")
        ' This record is the only one in the module that has reducedneutral. Every other record
        ' returns Nothing for it.
        values.Add("reducedneutral", True)
        values.Add("categories", New Integer() {1, 4, 6})
        ' Holds twenty-two codes: the FG7R list with S23_11 and S23_12 inserted before the two T24
        ' codes. The two parallel arrays below also have twenty-two entries each, with the
        ' matching rows inserted at the same positions (indices 18 and 19).
        values.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_11", "S23_12", "T24_1", "T24_2"})
        ' Indices 18 to 21 pair S23_11, S23_12, T24_1 and T24_2 with "22/1/1", "22/2/3", "22/1/1"
        ' and "22/2/3".
        values.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "22/1/1", "22/2/3", "22/1/1", "22/2/3"})
        values.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "22/1/1", "22/1/1", "22/1/1", "22/1/1"})
    End Sub
    ''' <summary>
    ''' Appends a single-core and then a multicore N2XH record, using the same Count-keyed append as
    ''' the other loaders. The two records differ in their lookup-table names and method lists, and
    ''' in which of the cpc_default, code_tables and table_value_cable_code keys they carry.
    ''' </summary>
    Public Sub load_cable_Nexans_N2XH(ByRef cables As Hashtable)
        Dim values As Hashtable = Nothing

        ' Unlike the FG7R pair, neither N2XH record has methods_table or methods_table1ph arrays.
        ' Anything that reads those keys must handle Nothing for these records.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "Nexans N2XH Single-core XLPE LSZH Power Cable")
        values.Add("description_en", "Nexans N2XH Single-core XLPE LSZH Power Cable")
        values.Add("description_new", "Nexans N2XH Single-core XLPE LSZH Power Cable")
        values.Add("description_new_en", "Nexans N2XH Single-core XLPE LSZH Power Cable")
        values.Add("short_description", "Nexans-N2XH/S/Cu")
        values.Add("element", "Cu")
        values.Add("core", "S")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "N2XH")
        values.Add("table_A", "4E1A")
        values.Add("table_V", "4E1B")
        values.Add("table_DC", "4E1B_DC")
        values.Add("code", "Nexans-N2XH/S/Cu")
        ' code_tables is a second code alongside code. The same value "XLPE90NA/S/Cu" appears in
        ' every single-core record that carries it.
        values.Add("code_tables", "XLPE90NA/S/Cu")
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("form_code", "O")
        ' The hide_fr_lsf and FP flags appear only in the N2XH, FR-N1 X1G1 and NHXCH records. The
        ' FG7R/FG7OR records return Nothing for both.
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        ' This record lists seven categories (1 through 7), against three in the FG7R records.
        values.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        ' This single-core list matches the FR-N1 X1G1 single-core list element for element. Both
        ' end with T24_23 and T24_24.
        values.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "T24_23", "T24_24"})

        ' The multicore record switches its lookup names to the 4E2 family, where the single-core
        ' record uses 4E1.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "Nexans N2XH Multicore XLPE LSZH Power Cable")
        values.Add("description_en", "Nexans N2XH Multicore XLPE LSZH Power Cable")
        values.Add("description_new", "Nexans N2XH Multicore XLPE LSZH Power Cable")
        values.Add("description_new_en", "Nexans N2XH Multicore XLPE LSZH Power Cable")
        values.Add("short_description", "Nexans-N2XH/M/Cu")
        values.Add("element", "Cu")
        values.Add("core", "M")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "N2XH")
        values.Add("table_A", "4E2A")
        values.Add("table_V", "4E2B")
        values.Add("table_DC", "4E2B_DC")
        ' The multicore records of N2XH, FR-N1 X1G1 and NHXCH have no cpc_default key, while their
        ' single-core records set it to False. A reader that treats a missing key as False sees
        ' the same result for both.
        values.Add("code", "Nexans-N2XH/M/Cu")
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        values.Add("form_code", "O")
        values.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        values.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        ' The multicore records keep their second code under table_value_cable_code, while the
        ' single-core records use code_tables. A consumer must check the key that matches the core
        ' type.
        values.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub
    ''' <summary>
    ''' Appends two records whose properties mirror the N2XH pair, apart from the descriptions,
    ''' short descriptions, codes and the "table" name.
    ''' </summary>
    Public Sub load_cable_FR_N1_X1G1(ByRef cables As Hashtable)
        Dim values As Hashtable = Nothing

        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "FR-N1 X1G1 Single-core Cable")
        values.Add("description_en", "FR-N1 X1G1 Single-core Cable")
        values.Add("description_new", "FR-N1 X1G1 Single-core Cable")
        values.Add("description_new_en", "FR-N1 X1G1 Single-core Cable")
        values.Add("short_description", "FR-N1 X1G1")
        values.Add("element", "Cu")
        values.Add("core", "S")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        ' The table name here is "IEC", but table_A, table_V and table_DC are the same 4E1 names
        ' that the N2XH and NHXCH single-core records use.
        values.Add("table", "IEC")
        values.Add("table_A", "4E1A")
        values.Add("table_V", "4E1B")
        values.Add("table_DC", "4E1B_DC")
        values.Add("code", "FR-N1-X1G1/S/Cu")
        values.Add("code_tables", "XLPE90NA/S/Cu")
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("form_code", "O")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        ' The category set and the method list below repeat the N2XH single-core values exactly.
        values.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        values.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "T24_23", "T24_24"})

        ' Unlike the N2XH pair, both FR-N1 X1G1 records use the same short_description. Telling
        ' them apart therefore relies on core or code.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "FR-N1 X1G1 Multicore Cable")
        values.Add("description_en", "FR-N1 X1G1 Multicore Cable")
        values.Add("description_new", "FR-N1 X1G1 Multicore Cable")
        values.Add("description_new_en", "FR-N1 X1G1 Multicore Cable")
        values.Add("short_description", "FR-N1 X1G1")
        values.Add("element", "Cu")
        values.Add("core", "M")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "IEC")
        values.Add("table_A", "4E2A")
        values.Add("table_V", "4E2B")
        values.Add("table_DC", "4E2B_DC")
        values.Add("code", "FR-N1-X1G1/M/Cu")
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        values.Add("form_code", "O")
        values.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        ' This list has fifty-eight codes, identical to the N2XH multicore list and including the
        ' two T24 codes at the end.
        values.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        values.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub
    ''' <summary>
    ''' Appends four records in a fixed order: E30 single-core, E30 multicore, E90 single-core, E90
    ''' multicore. On an empty table they take keys 0 to 3. Each E90 record has the same properties
    ''' as its E30 counterpart except for the description and codes.
    ''' </summary>
    Public Sub load_cable_NHXCH(ByRef cables As Hashtable)
        Dim values As Hashtable = Nothing

        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "NHXCH FE180-E30 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_en", "NHXCH FE180-E30 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_new", "NHXCH FE180-E30 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_new_en", "NHXCH FE180-E30 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("short_description", "NHXCH-E30/S/Cu")
        values.Add("element", "Cu")
        values.Add("core", "S")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "NHXCH")
        values.Add("table_A", "4E1A")
        values.Add("table_V", "4E1B")
        values.Add("table_DC", "4E1B_DC")
        values.Add("code", "NHXCH-E30/S/Cu")
        values.Add("code_tables", "XLPE90NA/S/Cu")
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("form_code", "O")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        ' The single-core NHXCH records list category 8 and leave out 4, unlike the N2XH and FR-N1
        ' X1G1 records, which use 1 through 7.
        values.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        ' This list starts from the N2XH single-core codes without T24_23 and T24_24. It then adds
        ' V22_3, V22_4 and the L117 to L120 codes, which no other record in this module lists.
        values.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "V22_3", "V22_4", "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        ' This E30 multicore record is stored under the next Count-based key, which is key 1 when
        ' the table started empty.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "NHXCH FE180-E30 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_en", "NHXCH FE180-E30 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_new", "NHXCH FE180-E30 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_new_en", "NHXCH FE180-E30 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("short_description", "NHXCH-E30/M/Cu")
        values.Add("element", "Cu")
        values.Add("core", "M")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "NHXCH")
        values.Add("table_A", "4E2A")
        values.Add("table_V", "4E2B")
        values.Add("table_DC", "4E2B_DC")
        values.Add("code", "NHXCH-E30/M/Cu")
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        values.Add("form_code", "O")
        ' This multicore record stops at category 7, so it lacks the category 8 that its
        ' single-core counterpart lists.
        values.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        ' This list matches the N2XH multicore list minus its last two codes, T24_19 and T24_20.
        ' It ends at M13_9, giving fifty-six codes.
        values.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        values.Add("table_value_cable_code", "XLPE90NA/M/Cu")

        ' The E90 records start a fresh Hashtable after the E30 pair. With an initially empty
        ' table they take keys 2 and 3.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "NHXCH FE180-E90 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_en", "NHXCH FE180-E90 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_new", "NHXCH FE180-E90 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("description_new_en", "NHXCH FE180-E90 EN 60332-3-24 Single core LSZH Safety cable")
        values.Add("short_description", "NHXCH-E90/S/Cu")
        values.Add("element", "Cu")
        values.Add("core", "S")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "NHXCH")
        values.Add("table_A", "4E1A")
        values.Add("table_V", "4E1B")
        values.Add("table_DC", "4E1B_DC")
        values.Add("code", "NHXCH-E90/S/Cu")
        values.Add("code_tables", "XLPE90NA/S/Cu")
        values.Add("cpc_default", False)
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("form_code", "O")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        ' The categories match the E30 single-core record, including category 8.
        values.Add("categories", New Integer() {1, 2, 3, 5, 6, 7, 8})
        ' The codes here match the E30 single-core list exactly, so a change to one list has to be
        ' repeated in the other to keep the two variants in step.
        values.Add("methods", New String() {"D4_3", "D4_4", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_3", "C3_4", "G7_6", "G7_7", "H8_6", "H8_7", "H8_12", "H8_13", "H8_10", "H8_11", "I9_6", "I9_7", "A1_11", "A1_12", "A1_13", "A1_36", "A1_37", "A1_38", "A1_29", "A1_30", "A1_31", "K11_31", "K11_11", "K11_12", "K11_13", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_6", "L12_7", "L12_8", "L12_9", "L12_10", "L12_41", "L12_42", "L12_43", "L12_44", "L12_45", "L12_46", "L12_47", "L12_48", "L12_49", "L12_50", "L12_51", "L12_52", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", "H8_15", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "A1_32", "A1_33", "A1_34", "A1_35", "V22_3", "V22_4", "L117_5", "L117_6", "L117_7", "L117_8", "L118_4", "L118_5", "L118_3", "L119_4", "L119_5", "L119_3", "L120_6", "L120_7", "L120_8", "L120_9", "L120_5"})

        ' This last record is stored under key 3 when the table started empty. On return, the
        ' caller's table has grown by exactly four entries from this sub.
        values = New Hashtable
        cables.Add(cables.Count, values)
        values.Add("Standard", "EN")
        values.Add("description", "NHXCH FE180-E90 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_en", "NHXCH FE180-E90 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_new", "NHXCH FE180-E90 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("description_new_en", "NHXCH FE180-E90 EN 60332-3-24 Multicore LSZH Safety cable")
        values.Add("short_description", "NHXCH-E90/M/Cu")
        values.Add("element", "Cu")
        values.Add("core", "M")
        values.Add("max_temperature1", 250)
        values.Add("max_temperature2", 250)
        values.Add("min_temperature", 20)
        values.Add("normal_temperature", 90)
        values.Add("k1_PhaseFault", 143)
        values.Add("k2_PhaseFault", 143)
        values.Add("table", "NHXCH")
        values.Add("table_A", "4E2A")
        values.Add("table_V", "4E2B")
        values.Add("table_DC", "4E2B_DC")
        values.Add("code", "NHXCH-E90/M/Cu")
        values.Add("armour", "Όχι")
        values.Add("armour_en", "No")
        values.Add("insulation", "XLPE")
        values.Add("hide_fr_lsf", True)
        values.Add("FP", True)
        values.Add("form_code", "O")
        values.Add("categories", New Integer() {1, 2, 3, 5, 6, 7})
        values.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9"})
        ' Uses the same XLPE90NA/M/Cu code as the other multicore records in this module.
        values.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub
End Module
