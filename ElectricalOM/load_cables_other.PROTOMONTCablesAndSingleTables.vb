' Registers two PROTOMONT NSSHOEU copper cable variants and builds the rating tables that the
' single-core variant points to. load_cables_PROTOMONT_NSSHOEU appends one property Hashtable per
' variant to a shared cables collection. Each entry names its lookup tables through table_A,
' table_V and table_DC. load_tablesPROTOMONT_S fills a shared TABLES collection under the
' single-core names. For each layout key it stores a list of cross-sections, then per-row values
' written through AddIt and AddVdOther, and finally a size-to-value dictionary for DC. The layout
' keys "1/1/1" and "1/2/3" are the strings the cable entries list in methods_table, which ties
' each installation method to one of the row sets built here.
Partial Module load_cables_other
    ''' <summary>
    ''' Each variant gets the next integer key, equal to cables.Count before the add, so it
    ''' continues the numbering of the entries already present. Hashtable.Add throws
    ''' ArgumentException if that key is already taken, for example when the earlier keys were not a
    ''' gap-free run from 0. The argument is a reference type, so the additions reach the caller
    ''' even without ByRef.
    ''' </summary>
    Friend Sub load_cables_PROTOMONT_NSSHOEU(ByRef cables As Hashtable)

        Dim cable As Hashtable

        cable = New Hashtable
        ' The empty Hashtable is stored before its properties are set. Because the collection
        ' holds a reference, the Add calls below still land in the stored entry.
        cables.Add(cables.Count, cable)

        ' Hashtable keys here are case-sensitive strings, and "Standard" is capitalised while the
        ' rest are lower case, so readers must use each exact spelling.
        cable.Add("Standard", "EN")
        cable.Add("description", "PROTOMONT NSSHOEU Single core Flexible (Fixed Installation)")
        cable.Add("description_en", "PROTOMONT NSSHOEU Single core Flexible (Fixed Installation)")
        cable.Add("description_new", "PROTOMONT NSSHOEU Single core Flexible (Fixed Installation)")
        cable.Add("description_new_en", "PROTOMONT NSSHOEU Single core Flexible (Fixed Installation)")
        cable.Add("short_description", "PROTOMONT NSSHOEU")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "PROTOMONT")
        ' table_A, table_V and table_DC name entries in the tables collection. For this
        ' single-core variant they are exactly the three keys load_tablesPROTOMONT_S creates, so
        ' renaming one side means renaming the other.
        cable.Add("table_A", "PROTOMONT_S_A")
        cable.Add("table_V", "PROTOMONT_S_B")
        cable.Add("table_DC", "PROTOMONT_S_B_DC")
        cable.Add("code", "PROTOMONT/S/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        ' armour and armour_en carry the same value in two display languages, like the description
        ' and description_en pairs.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        ' methods, methods_table and methods_table1ph are parallel arrays of 18 items, and
        ' position n of each describes the same installation method. A1_16 maps to "1/1/1", A1_17
        ' to "1/2/3", and so on alternating down the list. Adding or removing a method means
        ' editing all three arrays at the same index.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' The single-phase mapping sends every method to "1/1/1", the layout whose voltage-drop
        ' rows use the factor 2.
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        cable = New Hashtable
        ' Takes the key one higher than the single-core entry, so within this call the single-core
        ' variant is always numbered before the multicore one.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")
        cable.Add("description", "PROTOMONT NSSHOEU Multicore Flexible (Fixed Installation)")
        cable.Add("description_en", "PROTOMONT NSSHOEU Multicore Flexible (Fixed Installation)")
        cable.Add("description_new", "PROTOMONT NSSHOEU Multicore Flexible (Fixed Installation)")
        cable.Add("description_new_en", "PROTOMONT NSSHOEU Multicore Flexible (Fixed Installation)")
        cable.Add("short_description", "PROTOMONT/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "PROTOMONT")
        ' The multicore entry points to _M_ table names rather than the _S_ ones built below. Its
        ' method arrays match the single-core entry item for item.
        cable.Add("table_A", "PROTOMONT_M_A")
        cable.Add("table_V", "PROTOMONT_M_B")
        cable.Add("table_DC", "PROTOMONT_M_B_DC")
        cable.Add("code", "PROTOMONT/M/Cu")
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
    ''' Has no As clause, so it returns Object, and it always returns 0. The TABLES(...).add and
    ''' .item calls are late-bound and resolved at run time against the stored Hashtable and
    ''' ArrayList. Calling it twice on the same TABLES throws at the first Add, because the table
    ''' names are already keys.
    ''' </summary>
    Friend Function load_tablesPROTOMONT_S(ByVal TABLES As Hashtable)

        Dim table_name_A As String() = {"PROTOMONT_S_A"}
        Dim table_name_B As String() = {"PROTOMONT_S_B"}

        Call TABLES.Add(table_name_A(0), New Hashtable)
        Call TABLES.Add(table_name_B(0), New Hashtable)

        ' i is passed to every AddIt and AddVdOther call. It is reset to 0 before each run of
        ' twelve, so each run restarts at the first cross-section.
        Dim i As Integer = 0
        Dim temp As String

        temp = "1/1/1"
        ' Twelve cross-sections from 16 to 400 are listed in ascending order. The twelve AddIt
        ' values and twelve AddVdOther rows that follow use this same order, so 103 goes with 16
        ' and 828 with 400.
        TABLES(table_name_A(0)).add(temp, New ArrayList)
        TABLES(table_name_A(0)).item(temp).add(16)
        TABLES(table_name_A(0)).item(temp).add(25)
        TABLES(table_name_A(0)).item(temp).add(35)
        TABLES(table_name_A(0)).item(temp).add(50)
        TABLES(table_name_A(0)).item(temp).add(70)
        TABLES(table_name_A(0)).item(temp).add(95)
        TABLES(table_name_A(0)).item(temp).add(120)
        TABLES(table_name_A(0)).item(temp).add(150)
        TABLES(table_name_A(0)).item(temp).add(185)
        TABLES(table_name_A(0)).item(temp).add(240)
        TABLES(table_name_A(0)).item(temp).add(300)
        TABLES(table_name_A(0)).item(temp).add(400)

        i = 0
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 103)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 137)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 169)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 211)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 261)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 314)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 367)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 422)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 481)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 571)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 681)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 828)

        '' add voltage drop
        i = 0
        ' Every row for the "1/1/1" layout passes 0 as the middle argument and 2 as the last one.
        ' The "1/2/3" run below repeats the same first arguments with Math.Sqrt(3), about 1.732,
        ' in place of 2. These are the usual single-phase and three-phase multipliers in
        ' voltage-drop formulas.
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 1.54, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.99, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.71, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.49, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.35, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.26, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.21, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.16, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.14, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.1, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.08, 0, 2)
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.06, 0, 2)
 
        ' The second layout repeats the same cross-sections and the same AddIt values. Both
        ' layouts therefore share their current ratings and differ only in the voltage-drop
        ' factor.
        temp = "1/2/3"
        TABLES(table_name_A(0)).add(temp, New ArrayList)
        TABLES(table_name_A(0)).item(temp).add(16)
        TABLES(table_name_A(0)).item(temp).add(25)
        TABLES(table_name_A(0)).item(temp).add(35)
        TABLES(table_name_A(0)).item(temp).add(50)
        TABLES(table_name_A(0)).item(temp).add(70)
        TABLES(table_name_A(0)).item(temp).add(95)
        TABLES(table_name_A(0)).item(temp).add(120)
        TABLES(table_name_A(0)).item(temp).add(150)
        TABLES(table_name_A(0)).item(temp).add(185)
        TABLES(table_name_A(0)).item(temp).add(240)
        TABLES(table_name_A(0)).item(temp).add(300)
        TABLES(table_name_A(0)).item(temp).add(400)

        i = 0
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 103)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 137)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 169)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 211)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 261)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 314)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 367)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 422)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 481)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 571)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 681)
        Call AddIt(TABLES, table_name_A(0), table_name_B(0), temp, i, 828)

        '' add voltage drop
        i = 0
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 1.54, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.99, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.71, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.49, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.35, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.26, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.21, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.16, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.14, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.1, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.08, 0, Math.Sqrt(3))
        Call AddVdOther(TABLES, table_name_A(0), table_name_B(0), temp, i, 0.06, 0, Math.Sqrt(3))

        ' The DC table is a typed Dictionary keyed by cross-section as Double rather than a
        ' Hashtable. The Integer literals widen, so a lookup with 16.0 finds the 16 entry. Each
        ' value is twice the first AddVdOther argument for that size: 16 gives 2 × 1.54 = 3.08,
        ' and 400 gives 2 × 0.06 = 0.12.
        Dim dc_table As New Dictionary(Of Double, Double)
        Call TABLES.Add("PROTOMONT_S_B_DC", dc_table)

        dc_table.Add(16, 3.08)
        dc_table.Add(25, 1.98)
        dc_table.Add(35, 1.42)
        dc_table.Add(50, 0.98)
        dc_table.Add(70, 0.7)
        dc_table.Add(95, 0.52)
        dc_table.Add(120, 0.42)
        dc_table.Add(150, 0.32)
        dc_table.Add(185, 0.28)
        dc_table.Add(240, 0.2)
        dc_table.Add(300, 0.16)
        dc_table.Add(400, 0.12)

        ' Callers can rely only on the entries added to TABLES, because the return value carries
        ' no status.
        Return 0

    End Function


End Module
