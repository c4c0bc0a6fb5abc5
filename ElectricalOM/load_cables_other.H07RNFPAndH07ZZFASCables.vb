' Builds in-memory catalogue entries for two H07ZZ-F cable families by appending Hashtable records
' to a Hashtable supplied by the caller. Each Sub creates four records: single-core and
' multi-core, each for fixed installation and for mobile service. Each record is stored under an
' integer key equal to the collection's Count at the moment it is inserted. Every record is a
' string-keyed Hashtable holding descriptive text, temperature limits, fault constants, names of
' rating tables, and three equal-length arrays of installation method codes with matching table
' references. The Subs share no state beyond the collection passed in, and they only add records,
' so calling the same Sub twice produces duplicate catalogue entries under new keys.
Imports JalnoRix
Imports JalnoRix.Utils
Imports ElectricalSharedLibrary
Imports ElectricalSharedLibrary.Common
Imports ElectricalSharedLibrary.Data
Imports ElectricalSharedLibrary.Schematics
Imports ElectricalSharedLibrary.UserInterface
Imports MiviTro.Geometry
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.IO.Compression
Imports System.Data.SqlClient
Imports System.Convert
Partial Module load_cables_other
    ''' <summary>
    ''' Appends four records whose codes begin with H07ZZ-F-P: fixed installation at 90 °C,
    ''' single-core then multi-core, followed by mobile service at 60 °C in the same core order. The
    ''' caller's table is only mutated in place, and the ByRef reference itself is never reassigned.
    ''' </summary>
    Friend Sub load_cables_H07RN_F_P(ByRef cables As Hashtable)
        ' A single variable is reused for all four records, and it is pointed at a fresh Hashtable
        ' before each block so that no two records share fields.
        Dim cable As Hashtable = Nothing

        'H07ZZ-F_P/S Single core 90° LSOH Fixed Installation
        cable = New Hashtable
        ' The record is inserted before its fields are filled, which works because the outer table
        ' holds a reference to this same Hashtable and the Adds below show through it. The key is
        ' cables.Count taken before insertion, so a table with 3 entries gives this record key 3.
        ' If the caller's table already holds a key equal to Count, for example after a removal,
        ' Hashtable.Add throws ArgumentException and the rest of the Sub does not run.
        cables.Add(cables.Count, cable)
        ' Each key may appear only once per record: Hashtable.Add throws on a duplicate key, so
        ' duplicating a line inside a block stops the whole load.
        cable.Add("Standard", "EN")
        ' All four description variants carry identical text in every record of this file.
        cable.Add("description", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 90°C LSOH - Fixed Installation")
        cable.Add("description_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 90°C LSOH - Fixed Installation")
        cable.Add("description_new", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 90°C LSOH - Fixed Installation")
        cable.Add("description_new_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 90°C LSOH - Fixed Installation")
        ' short_description and code hold the same string in every record here, so both must be
        ' changed together to stay consistent.
        cable.Add("short_description", "H07ZZ-F-P/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Fixed-installation records of this Sub use limits of 250 and 90 with a fault constant of
        ' 134, while its mobile-service records use 200 and 60 with 141. Each record stores the
        ' same value in both numbered limit keys and in both numbered fault keys.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' Every record in this file names the same table, and only the three keys below vary.
        ' Their names follow a pattern: family, then S or M matching the core key, then F for
        ' fixed or M for mobile, then A, B or B_DC. This single-core fixed record therefore ends
        ' in S_F_A, S_F_B and S_F_B_DC.
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_P_S_F_A")
        cable.Add("table_V", "H07ZZ_F_P_S_F_B")
        cable.Add("table_DC", "H07ZZ_F_P_S_F_B_DC")
        cable.Add("code", "H07ZZ-F-P/S/Cu")
        ' flexible_cable True, cpc_default False, element Cu, insulation XLPE and form_code O are
        ' the same in all eight records.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Categories vary per record: {1, 4, 6} on both fixed-installation records of this Sub and
        ' {1, 6} on its mobile ones.
        cable.Add("categories", {1, 4, 6})
        ' methods, methods_table and methods_table1ph are kept at equal length (24 here) and in
        ' matching order, so position ties them together: index 23, T24_2, pairs with 24/2/3 and
        ' with 24/1/1 in the single-phase array. Adding or removing a method without doing the
        ' same at the same position in the other two arrays shifts every later pairing.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_31", "A1_36", "A1_37", "K11_14", "K11_15", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' The pattern is irregular rather than strictly alternating: A1_30 and A1_31 at indexes 3
        ' and 4 both map to 1/2/3.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        ' Single-phase entries collapse every reference to its x/1/1 form, so 1/2/3 becomes 1/1/1
        ' and 24/2/3 becomes 24/1/1.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        ' h07_ground is set only on the two fixed-installation records of this Sub. The other six
        ' records omit the key, so a Hashtable lookup on them yields Nothing rather than False.
        cable.Add("h07_ground", True)

        'H07ZZ-F_P/M Multi core 90° LSOH Fixed Installation
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 90°C LSOH - Fixed Installation")
        cable.Add("description_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 90°C LSOH - Fixed Installation")
        cable.Add("description_new", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 90°C LSOH - Fixed Installation")
        cable.Add("description_new_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 90°C LSOH - Fixed Installation")
        cable.Add("short_description", "H07ZZ-F-P/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_P_M_F_A")
        cable.Add("table_V", "H07ZZ_F_P_M_F_B")
        cable.Add("table_DC", "H07ZZ_F_P_M_F_B_DC")
        cable.Add("code", "H07ZZ-F-P/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 4, 6})
        ' The multi-core list drops A1_31, K11_30, K11_33 and K11_36 from the single-core list.
        ' That leaves 20 entries whose references strictly alternate 1/1/1 and 1/2/3.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("h07_ground", True)

        'H07ZZ-F_P/S Single core 60° LSOH Mobile Service
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 60°C LSOH - Mobile Service")
        cable.Add("description_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 60°C LSOH - Mobile Service")
        cable.Add("description_new", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 60°C LSOH - Mobile Service")
        cable.Add("description_new_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Single-core 60°C LSOH - Mobile Service")
        ' Mobile-service records insert -Mob into short_description and code, which keeps them
        ' distinct from the fixed records that share the same core letter.
        cable.Add("short_description", "H07ZZ-F-P-Mob/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_P_S_M_A")
        cable.Add("table_V", "H07ZZ_F_P_S_M_B")
        cable.Add("table_DC", "H07ZZ_F_P_S_M_B_DC")
        cable.Add("code", "H07ZZ-F-P-Mob/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Mobile records of this Sub drop category 4, the two T24 methods and h07_ground, leaving
        ' the same 18 methods for both core types.
        cable.Add("categories", {1, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        'H07ZZ-F_P/M Multi core 60° LSOH Mobile Service
        cable = New Hashtable
        ' Apart from the core letter, descriptions, short_description, code and table names, this
        ' record matches the mobile single-core record above.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 60°C LSOH - Mobile Service")
        cable.Add("description_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 60°C LSOH - Mobile Service")
        cable.Add("description_new", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 60°C LSOH - Mobile Service")
        cable.Add("description_new_en", "Nexans H07ZZ-F-P TITANEX® PREMIUM Multicore 60°C LSOH - Mobile Service")
        cable.Add("short_description", "H07ZZ-F-P-Mob/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_P_M_M_A")
        cable.Add("table_V", "H07ZZ_F_P_M_M_B")
        cable.Add("table_DC", "H07ZZ_F_P_M_M_B_DC")
        cable.Add("code", "H07ZZ-F-P-Mob/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

    ''' <summary>
    ''' Appends four (AS) records with the same order and key layout as the Sub above. Unlike the
    ''' H07ZZ-F-P records, the fixed-installation entries here also use 200, 60 and 141, and none
    ''' sets h07_ground.
    ''' </summary>
    Friend Sub load_cables_H07ZZ_F_AS(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        'H07ZZ-F_(AS)/S Single core LSZH Fixed Installation
        cable = New Hashtable
        ' The record is keyed by Count before insertion, exactly as above, so the same collision
        ' rule applies.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Fixed Installation")
        cable.Add("description_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Fixed Installation")
        cable.Add("description_new", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Fixed Installation")
        cable.Add("description_new_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Fixed Installation")
        cable.Add("short_description", "H07ZZ-F(AS)/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Because fixed installation also uses 200 and 60 here, this record differs from its
        ' mobile counterpart only in descriptions, short_description, code and table names.
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_AS_S_F_A")
        cable.Add("table_V", "H07ZZ_F_AS_S_F_B")
        cable.Add("table_DC", "H07ZZ_F_AS_S_F_B_DC")
        cable.Add("code", "H07ZZ-F(AS)/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        ' These 22 methods are the fixed single-core list of the Sub above without T24_1 and
        ' T24_2. methods_table keeps the same irregular pattern, for example A1_31 at index 4 maps
        ' to 1/2/3.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_31", "A1_36", "A1_37", "K11_14", "K11_15", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        'H07ZZ-F_(AS)/M Multi Core LSZH Fixed Installation
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Fixed Installation")
        cable.Add("description_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Fixed Installation")
        cable.Add("description_new", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Fixed Installation")
        cable.Add("description_new_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Fixed Installation")
        cable.Add("short_description", "H07ZZ-F(AS)/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_AS_M_F_A")
        cable.Add("table_V", "H07ZZ_F_AS_M_F_B")
        cable.Add("table_DC", "H07ZZ_F_AS_M_F_B_DC")
        cable.Add("code", "H07ZZ-F(AS)/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Multi-core (AS) records carry only category 6 and only the K11 and M13 methods, 12 in
        ' all, with strictly alternating references.
        cable.Add("categories", {6})
        cable.Add("methods", {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        'H07ZZ-F_(AS)/S Single Core Mobile Service
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Mobile Service")
        cable.Add("description_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Mobile Service")
        cable.Add("description_new", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Mobile Service")
        cable.Add("description_new_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Single-core - Mobile Service")
        ' The mobile marker here is Mob appended directly after (AS) with no hyphen, unlike the
        ' -Mob form used for the H07ZZ-F-P records.
        cable.Add("short_description", "H07ZZ-F(AS)Mob/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_AS_S_M_A")
        cable.Add("table_V", "H07ZZ_F_AS_S_M_B")
        cable.Add("table_DC", "H07ZZ_F_AS_S_M_B_DC")
        cable.Add("code", "H07ZZ-F(AS)Mob/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_31", "A1_36", "A1_37", "K11_14", "K11_15", "K11_30", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        'H07ZZ-F_(AS)/M Multi Core Mobile Service
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Mobile Service")
        cable.Add("description_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Mobile Service")
        cable.Add("description_new", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Mobile Service")
        cable.Add("description_new_en", "H07ZZ-F (AS) TOXFREE® XTREM ZH Multicore - Mobile Service")
        cable.Add("short_description", "H07ZZ-F(AS)Mob/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 200)
        cable.Add("max_temperature2", 200)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 60)
        cable.Add("k1_PhaseFault", 141)
        cable.Add("k2_PhaseFault", 141)
        cable.Add("table", "H07ZZ-F")
        cable.Add("table_A", "H07ZZ_F_AS_M_M_A")
        cable.Add("table_V", "H07ZZ_F_AS_M_M_B")
        cable.Add("table_DC", "H07ZZ_F_AS_M_M_B_DC")
        cable.Add("code", "H07ZZ-F(AS)Mob/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' This record is identical to the fixed multi-core (AS) record except for descriptions,
        ' short_description, code and the three table names ending in M_M.
        cable.Add("categories", {6})
        cable.Add("methods", {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

    End Sub

End Module
