' Registers three cable types (a DALI lighting multicore, a modular 4-core wiring cable and a PVC
' data cable) as property Hashtables in a shared cables table, and builds the lookup tables the
' data cable points to. Each loader appends one entry, keyed by the table's count at that moment,
' and fills it with fixed values. The data cable's table_A, table_V and table_DC names are the
' keys load_tables_DataCable adds to TABLES. Its methods_table strings are the four ArrayList keys
' created there, so both routines must be edited together.
Partial Module load_cables_other


    ''' <summary>
    ''' Appends one entry keyed by cables.Count, so keys run 0, 1, 2… only while every entry is
    ''' added this way; Hashtable.Add throws ArgumentException if that key already exists.
    ''' </summary>
    Friend Sub load_cables_DALI(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        ' Hashtable is a reference type, so the entry is stored before it is filled and still
        ' receives every key added below.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Dali Lighting Multicore")
        cable.Add("description_en", "Dali Lighting Multicore")
        cable.Add("description_new", "Dali Lighting Multicore")
        cable.Add("description_new_en", "Dali Lighting Multicore")
        cable.Add("short_description", "Dali Lighting")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "4E2")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("Run70", 4)
        cable.Add("code", "DALI/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("s_limit", 2.5)
        cable.Add("ItLimitsMin", 1.0)
        cable.Add("ItLimitsMax", 2.5)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' The categories and methods arrays are separate literals, even though the Evoflex entry
        ' holds the same 56 methods; changing one list leaves the other as it is.
        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8",
          "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
          "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8",
          "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14",
          "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40",
          "K11_41", "M13_8", "M13_9"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub

    ''' <summary>
    ''' Same append-then-fill pattern as the DALI loader, but this entry has no Run70 or s_limit
    ''' key, and a Hashtable lookup of a missing key returns Nothing.
    ''' </summary>
    Friend Sub load_evoflex4C_10mm2(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("description", "APEX EVOFLEX E Modular 4 Core Wiring Cable XLPE LSZH")
        cable.Add("description_en", "APEX EVOFLEX E Modular 4 Core Wiring Cable XLPE LSZH")
        cable.Add("description_new", "APEX EVOFLEX E Modular 4 Core Wiring Cable XLPE LSZH")
        cable.Add("description_new_en", "APEX EVOFLEX E Modular 4 Core Wiring Cable XLPE LSZH")
        cable.Add("short_description", "APEX EVOFLEX E 4C")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' Only table differs from the DALI entry's table names; table_A, table_V and table_DC are
        ' the same.
        cable.Add("table", "APEX")
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "APEXEVOFLEXE4C/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        ' It limits here run from 6 to 10, against 1.0 to 2.5 for the DALI entry.
        cable.Add("ItLimitsMin", 6)
        cable.Add("ItLimitsMax", 10)
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 2, 3, 5, 6, 7})
        cable.Add("methods", {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8",
      "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
      "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8",
      "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14",
      "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40",
      "K11_41", "M13_8", "M13_9"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
    End Sub

    ''' <summary>
    ''' The only entry here with a Standard key, PVC insulation and no category 7. Its three table
    ''' names are built by load_tables_DataCable.
    ''' </summary>
    Friend Sub load_cables_DataCable(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "EN")
        cable.Add("description", "Data Cable 450/750V LSZH")
        cable.Add("description_en", "Data Cable 450/750V LSZH")
        cable.Add("description_new", "Data Cable 450/750V LSZH")
        cable.Add("description_new_en", "Data Cable 450/750V LSZH")
        cable.Add("short_description", "Data cable")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "IEC")
        cable.Add("table_A", "DataCableM_A")
        cable.Add("table_V", "DataCableM_B")
        cable.Add("table_DC", "DataCableM_B_DC")
        cable.Add("code", "DataCable/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        ' Unlike the other two entries, category 7 is absent.
        cable.Add("categories", {1, 2, 3, 5, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "C3_7", "C3_8",
      "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4",
      "F6_5", "G7_8", "G7_9", "H8_8",
      "H8_9", "H8_10", "H8_11", "I9_8", "I9_9", "K11_16",
      "K11_17", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40",
      "K11_41", "M13_10", "M13_11"})
        ' Both methods_table and methods hold 44 entries. Keys alternate "x/1/1" then "x/2/3";
        ' counting positions, C3_7 through H8_11 get the "3/" keys and every other method gets a
        ' "1/" key.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "3/1/1", "3/2/3",
                                       "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                       "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3",
                                       "3/1/1", "3/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3", "1/1/1", "1/2/3",
                                       "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3",
                                       "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' Every entry is "1/1/1", one for each of the 44 methods.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1",
                                       "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
    End Sub


    ''' <summary>
    ''' Adds DataCableM_A, DataCableM_B and DataCableM_B_DC to TABLES with Hashtable.Add, so a
    ''' second call on the same TABLES throws. TABLES is passed ByVal but is a reference, so the
    ''' caller sees the additions.
    ''' </summary>
    Public Function load_tables_DataCable(ByVal TABLES As Hashtable)
        Dim sABI As String
        Dim sVol As String
        Dim c As Integer
        Dim s0 As String
        Dim d2 As Dictionary(Of Double, Double)

        sABI = "DataCableM_A"
        sVol = "DataCableM_B"
        TABLES.Add(sABI, New Hashtable)
        ' DataCableM_B gets no rows directly in this routine; it only reaches load_data_tables17
        ' by name as sVol.
        TABLES.Add(sVol, New Hashtable)

        c = 0
        '1/1/1 ==============================
        s0 = "1/1/1"
        ' TABLES values are typed Object, so add and item are late-bound. Each key's ArrayList is
        ' created and seeded with 0.33 before any call receives s0.
        TABLES(sABI).add(s0, New ArrayList)
        TABLES(sABI).item(s0).add(0.33)
        ' c is set to 0 before every call, so each call starts from zero whatever an earlier call
        ' left in it.
        c = 0
        Call load_data_tables17.AddIt(TABLES, sABI, sVol, s0, c, 1)
        '2 counductor AC 1-phase 50Hz
        c = 0
        ' Single-phase blocks pass 2 as the last argument; the three-phase blocks pass
        ' Math.Sqrt(3), about 1.732, with the other values the same.
        Call load_data_tables17.AddVdOther(TABLES, sABI, sVol, s0, c, 60.2, 0, 2)
        '3 phase
        s0 = "1/2/3"
        TABLES(sABI).add(s0, New ArrayList)
        TABLES(sABI).item(s0).add(0.33)
        c = 0
        Call load_data_tables17.AddIt(TABLES, sABI, sVol, s0, c, 1)
        '3 phase AC 3-phase 50Hz
        c = 0
        Call load_data_tables17.AddVdOther(TABLES, sABI, sVol, s0, c, 60.2, 0, Math.Sqrt(3))


        '3/1/1 ==============================
        '2 counductor phase
        s0 = "3/1/1"
        TABLES(sABI).add(s0, New ArrayList)
        TABLES(sABI).item(s0).add(0.33)
        c = 0
        ' The "3/" blocks differ from the "1/" blocks only in passing 0.6 instead of 1 to AddIt.
        Call load_data_tables17.AddIt(TABLES, sABI, sVol, s0, c, 0.6)
        '2 counductor AC 1-phase 50Hz
        c = 0
        Call load_data_tables17.AddVdOther(TABLES, sABI, sVol, s0, c, 60.2, 0, 2)
        '3 phase
        s0 = "3/2/3"
        TABLES(sABI).add(s0, New ArrayList)
        TABLES(sABI).item(s0).add(0.33)
        c = 0
        Call load_data_tables17.AddIt(TABLES, sABI, sVol, s0, c, 0.6)
        '3 phase AC 3-phase 50Hz
        c = 0
        Call load_data_tables17.AddVdOther(TABLES, sABI, sVol, s0, c, 60.2, 0, Math.Sqrt(3))

        ' The DC table is a typed Dictionary rather than a Hashtable. Its one row maps 0.33 to
        ' 120.4, which is 2 × 60.2, the value and factor passed in the single-phase AddVdOther
        ' calls.
        d2 = New Dictionary(Of Double, Double)
        TABLES.Add("DataCableM_B_DC", d2)
        d2.Add(0.33, 120.4)

        ' Always returns 0; the function's only output is what it adds to TABLES.
        Return 0
    End Function

End Module
