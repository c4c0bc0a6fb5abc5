' Builds a catalogue of cable types by adding one property table per cable to a shared Hashtable
' that the caller passes in. Each loader creates a new Hashtable for a cable and stores it in the
' shared table under an integer key equal to the shared table's current count. It then fills that
' table with string keys for descriptions, temperature limits, fault constants, lookup-table
' names, installation methods and flags. Because the keys come from Count, the order in which the
' loaders are called decides each cable's index. The loaders share no state except the table
' passed to them. Some keys appear on only some cables, so code that reads these entries must
' allow for keys that are not there.
Partial Module load_cables_other
    ''' <summary>
    ''' Adds one cable entry to cables. The key is cables.Count, so if the existing keys are 0 to 4,
    ''' the new entry goes in at 5. If a key equal to the current count is already present,
    ''' Hashtable.Add throws ArgumentException and no entry is stored.
    ''' </summary>
    Public Sub load_cable_OLFLEX_SERVO_2XSLCH_JB(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        ' The entry can be stored before it is filled because the shared table holds the same
        ' reference, so every later cable.Add shows up in the stored entry. If an exception is
        ' thrown partway through, a half-filled entry is left in cables.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        ' All four description keys hold the same text for this cable. Keep them in step when
        ' changing one, because any of them may be the one displayed.
        cable.Add("description", "ÖLFLEX® SERVO 2XSLCH-JB - Motor cable for drives with high electrical power")
        cable.Add("description_en", "ÖLFLEX® SERVO 2XSLCH-JB - Motor cable for drives with high electrical power")
        cable.Add("description_new", "ÖLFLEX® SERVO 2XSLCH-JB - Motor cable for drives with high electrical power")
        cable.Add("description_new_en", "ÖLFLEX® SERVO 2XSLCH-JB - Motor cable for drives with high electrical power")
        cable.Add("short_description", "ÖLFLEX 2XSLCH-JB")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' In every cable in this module, max_temperature1 and max_temperature2 have the same
        ' value. The numbers are stored as boxed Integer values, so any code that reads them must
        ' convert from Object.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' For each cable here, k1_PhaseFault equals k2_PhaseFault. The value differs between
        ' cables: 143 here, 134 for NSSHOU and PROTOMONT, and 101 for the ROBUST cables.
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' The table, table_A and table_V values are plain strings that name other tables, so a
        ' misspelt name still compiles without error.
        cable.Add("table", "EN60228")
        cable.Add("table_A", "3PLUSVFD_A")
        cable.Add("table_V", "3PLUSVFD_B")
        cable.Add("code", "ÖLFLEX 2XSLCH-JB")
        cable.Add("cpc_default", True)
        ' armour holds the Greek text and armour_en the English text for the same setting. Both
        ' must be changed together.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Only this cable in the module sets ItLimitsMax. For every other entry, reading this key
        ' through the Hashtable indexer returns Nothing instead of throwing.
        cable.Add("ItLimitsMax", 240)
        ' This cable lists categories 1, 4 and 6. NSSHOU, PROTOMONT, BFOU and ROBUST list only 1
        ' and 6.
        cable.Add("categories", New Integer() {1, 4, 6})
        ' methods, methods_table and methods_table1ph are parallel arrays: entry i of each
        ' describes the same installation method. All three must keep the same length (20 here)
        ' and the same order whenever a method is added or removed.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' The entries come in pairs. The first of each pair maps to "1/1/1" and the second to
        ' "1/2/3". The final pair, T24_1 and T24_2, changes the leading part to "24".
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        ' The single-phase table repeats the first variant of each pair. For example, T24_2 maps
        ' to "24/1/1" here but to "24/2/3" in methods_table.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        ' The 3POnly, vfd_cable and table_value_cable_code entries are extra keys that only some
        ' cables in this module carry.
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
        cable.Add("table_value_cable_code", "3PLUSVFD/M/Cu")
    End Sub
    ''' <summary>
    ''' This Sub has no access modifier, and in a Module that defaults to Public, so callers can
    ''' reach it like the other loaders. It matches the previous cable except for the descriptions,
    ''' the codes and the table value, and it has no ItLimitsMax key.
    ''' </summary>
    Sub load_cable_2XSLCH_J(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")

        cable.Add("description", "VFD 2XSLCHK-JB LS0H Symmetrical 3+3")
        cable.Add("description_en", "VFD 2XSLCHK-JB LS0H Symmetrical 3+3")
        cable.Add("description_new", "VFD 2XSLCHK-JB LS0H Symmetrical 3+3")
        cable.Add("description_new_en", "VFD 2XSLCHK-JB LS0H Symmetrical 3+3")
        cable.Add("short_description", "VFD-2XSLCHK-JB/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' table is "2XSLCHK" here, whereas the previous cable uses "EN60228". table_A and table_V
        ' keep the same names.
        cable.Add("table", "2XSLCHK")
        cable.Add("table_A", "3PLUSVFD_A")
        cable.Add("table_V", "3PLUSVFD_B")
        cable.Add("code", "2XSLCHK-JB/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 4, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
        ' This cable has the same table_value_cable_code as the previous one, so both map to the
        ' same value code.
        cable.Add("table_value_cable_code", "3PLUSVFD/M/Cu")
    End Sub
    ''' <summary>
    ''' Adds one NSSHOU entry with 18 methods and no T24 rows. Its fault constants are 134, and it
    ''' carries its own table_A and table_V names.
    ''' </summary>
    Public Sub load_cable_NSSHOU(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "NSSHOU Heavy duty tough rubber flexible cable")
        cable.Add("description_en", "NSSHOU Heavy duty tough rubber flexible cable")
        cable.Add("description_new", "NSSHOU Heavy duty tough rubber flexible cable")
        cable.Add("description_new_en", "NSSHOU Heavy duty tough rubber flexible cable")
        cable.Add("short_description", "NSSHOU/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "EN60228")
        cable.Add("table_A", "NSSHOU_A")
        cable.Add("table_V", "NSSHOU_B")
        cable.Add("code", "NSSHOU/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        ' Unlike the other cables here, the rows from K11_14 onward use the "12" prefix, while the
        ' six A1 rows keep "1". The single-phase table follows the same split at the same
        ' positions.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3", "12/1/1", "12/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1", "12/1/1"})
        cable.Add("3POnly", True)
        ' Only this cable sets only_integral. It has neither vfd_cable nor table_value_cable_code.
        cable.Add("only_integral", True)
    End Sub
    ''' <summary>
    ''' Adds one PROTOMONT entry. It has vfd_cable set to True but no table_value_cable_code, unlike
    ''' the two 2XSLCH loaders, and every one of its 18 method rows uses the "1" prefix.
    ''' </summary>
    Public Sub load_cable_PROTOMONT_NSSHOEU(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "PROTOMONT (N)SSHOEU 3E 0,6/1kV")
        cable.Add("description_en", "PROTOMONT (N)SSHOEU 3E 0,6/1kV")
        cable.Add("description_new", "PROTOMONT (N)SSHOEU 3E 0,6/1kV")
        cable.Add("description_new_en", "PROTOMONT (N)SSHOEU 3E 0,6/1kV")
        cable.Add("short_description", "PROTOMONT (N)SSHOEU")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        ' This is the only cable here whose table value is "PROTOMONT", and it has matching
        ' dedicated table_A and table_V names.
        cable.Add("table", "PROTOMONT")
        cable.Add("table_A", "PROTOMONT_NSSHOEU_A")
        cable.Add("table_V", "PROTOMONT_NSSHOEU_B")
        cable.Add("code", "PROTOMONT_NSSHOEU/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        cable.Add("3POnly", True)
        ' vfd_cable is the last key. No 3PLUSVFD value code is attached, so any code that reads
        ' table_value_cable_code gets Nothing for this entry.
        cable.Add("vfd_cable", True)
    End Sub
    ''' <summary>
    ''' Adds one Afumex entry with 24 methods. It is the only loader here that uses core "S", the
    ''' "UNE" table and the Ca40 flag.
    ''' </summary>
    Public Sub load_Afumex_Class_1000(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Prysmian Afumex Class 1000 V (AS)")
        cable.Add("description_en", "Prysmian Afumex Class 1000 V (AS)")
        cable.Add("description_new", "Prysmian Afumex Class 1000 V (AS)")
        cable.Add("description_new_en", "Prysmian Afumex Class 1000 V (AS)")
        cable.Add("short_description", "AFUMEX1000AS/S/Cu")
        cable.Add("element", "Cu")
        ' core "S" differs from the "M" used by every other entry in this module.
        ' short_description and code carry the same /S/ segment.
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "UNE")
        cable.Add("table_A", "AFUMEX1000AS_A")
        cable.Add("table_V", "AFUMEX1000AS_B")
        cable.Add("code", "AFUMEX1000AS/S/Cu")
        ' No cpc_default key is added for this cable, so reading that key through the indexer
        ' returns Nothing rather than True or False.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Ca40 is set only on this cable in this module.
        cable.Add("Ca40", True)
        cable.Add("categories", New Integer() {1, 4, 6})
        ' The six extra rows are interleaved as S23_1, S23_2, T24_1, T24_2, S23_3 and S23_4. All
        ' six map to the "21" prefix in both tables.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4"})
        ' The T24 rows here map to "21", not to the "24" used by the 2XSLCH cables. The mapping
        ' therefore belongs to each cable, not to the method name.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "21/1/1", "21/2/3", "21/1/1", "21/2/3", "21/1/1", "21/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "21/1/1", "21/1/1", "21/1/1", "21/1/1", "21/1/1", "21/1/1"})
        cable.Add("3POnly", True)
    End Sub
    ''' <summary>
    ''' Adds two entries in turn, Class 2 and then Class 5, using one local variable. The first
    ''' entry stays stored because the shared table keeps its own reference to it.
    ''' </summary>
    Public Sub load_cable_BROU(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        'Class 2
        cable = New System.Collections.Hashtable
        ' This entry's key is the count at this point. The Class 5 entry below gets the next
        ' integer.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "BFOU Halogen free EPR EN 60228 Class 2")
        cable.Add("description_en", "BFOU Halogen free EPR EN 60228 Class 2")
        cable.Add("description_new", "BFOU Halogen free EPR EN 60228 Class 2")
        cable.Add("description_new_en", "BFOU Halogen free EPR EN 60228 Class 2")
        cable.Add("short_description", "BFOU-C2/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' The maximum temperatures are 220 here, below the 250 used by the earlier cables, while
        ' normal_temperature stays at 90.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "BFOU-C2")
        cable.Add("table_A", "BFOU2_A")
        cable.Add("table_V", "BFOU2_B")
        ' Only the BFOU, EUPEN and ROBUST entries add table_DC. For every other cable here, the
        ' key is absent.
        cable.Add("table_DC", "BFOU2_B_DC")
        cable.Add("code", "BFOU-C2/M/Cu")
        ' cpc_default is False here, whereas the VFD and NSSHOU-type entries set it to True.
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})


        ' Creating a new Hashtable here keeps the two entries apart. If the old one were reused,
        ' it would be stored again under a second key, and the next cable.Add("Standard", ...)
        ' would throw ArgumentException because that key already exists.
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "BFOU Halogen free EPR EN 60228 Class 5")
        cable.Add("description_en", "BFOU Halogen free EPR EN 60228 Class 5")
        cable.Add("description_new", "BFOU Halogen free EPR EN 60228 Class 5")
        cable.Add("description_new_en", "BFOU Halogen free EPR EN 60228 Class 5")
        cable.Add("short_description", "BFOU-C5/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' The Class 5 entry differs from Class 2 only in its descriptions, codes and table names,
        ' where C2 becomes C5.
        cable.Add("table", "BFOU-C5")
        cable.Add("table_A", "BFOU5_A")
        cable.Add("table_V", "BFOU5_B")
        cable.Add("table_DC", "BFOU5_B_DC")
        cable.Add("code", "BFOU-C5/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub
    ''' <summary>
    ''' Adds a single Class 2 entry. Its 22 methods are the 18 common ones plus T24_1 and T24_2 and
    ''' then S23_17 and S23_18.
    ''' </summary>
    Public Sub load_cable_EUPEN(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        'Class 2
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "EUPEN Multicore 90°C XLPE Power Cables IEC 60228 Class 2")
        cable.Add("description_en", "EUPEN Multicore 90°C XLPE Power Cables IEC 60228 Class 2")
        cable.Add("description_new", "EUPEN Multicore 90°C XLPE Power Cables IEC 60228 Class 2")
        cable.Add("description_new_en", "EUPEN Multicore 90°C XLPE Power Cables IEC 60228 Class 2")
        cable.Add("short_description", "EUPEN-XLPE-C2/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "EUPEN")
        cable.Add("table_A", "EUPENC2_A")
        cable.Add("table_V", "EUPENC2_B")
        cable.Add("table_DC", "EUPENC2_B_DC")
        cable.Add("code", "EUPEN-XLPE-C2/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 4, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2", "S23_17", "S23_18"})
        ' The T24 rows map to the "24" prefix and the S23 rows to "23". This keeps the positions
        ' in step with methods.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3", "23/1/1", "23/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1", "23/1/1", "23/1/1"})
    End Sub
    ''' <summary>
    ''' Adds two ROBUST entries, 200 and then 215C. They differ only in their descriptions,
    ''' short_description and code.
    ''' </summary>
    Public Sub load_cables_OLFLEX_Robust_200_215C(ByRef cables As System.Collections.Hashtable)
        Dim cable As System.Collections.Hashtable = Nothing
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "ÖLFLEX® ROBUST 200")
        cable.Add("description_en", "ÖLFLEX® ROBUST 200")
        cable.Add("description_new", "ÖLFLEX® ROBUST 200")
        cable.Add("description_new_en", "ÖLFLEX® ROBUST 200")
        cable.Add("short_description", "ÖLFLEX-ROBUST-200")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' The limits here are lower than for the XLPE cables above: a maximum of 150, normal 80
        ' and fault constants of 101, even though insulation is still "XLPE".
        cable.Add("max_temperature1", 150)
        cable.Add("max_temperature2", 150)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 101)
        cable.Add("k2_PhaseFault", 101)
        ' Both ROBUST entries point to the same VDE0298 tables, including table_DC.
        cable.Add("table", "VDE0298")
        cable.Add("table_A", "VDE0298_11_15_C_A")
        cable.Add("table_V", "VDE0298_11_15_C_B")
        cable.Add("table_DC", "VDE0298_11_15_C_B_DC")
        cable.Add("code", "OLFLEX-ROBUST-200/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        ' As in load_cable_BROU, assigning a new Hashtable here stops the 215C values from being
        ' added to the ROBUST 200 entry, which the shared table still holds.
        cable = New System.Collections.Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "ÖLFLEX® ROBUST 215C")
        cable.Add("description_en", "ÖLFLEX® ROBUST 215C")
        cable.Add("description_new", "ÖLFLEX® ROBUST 215C")
        cable.Add("description_new_en", "ÖLFLEX® ROBUST 215C")
        cable.Add("short_description", "ÖLFLEX-ROBUST-215C")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 150)
        cable.Add("max_temperature2", 150)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 101)
        cable.Add("k2_PhaseFault", 101)
        cable.Add("table", "VDE0298")
        cable.Add("table_A", "VDE0298_11_15_C_A")
        cable.Add("table_V", "VDE0298_11_15_C_B")
        cable.Add("table_DC", "VDE0298_11_15_C_B_DC")
        cable.Add("code", "OLFLEX-ROBUST-215C/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {1, 6})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' The method arrays are identical to the ROBUST 200 entry, so any change to one entry's
        ' methods must be repeated in the other to keep the two alike.
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub

End Module
