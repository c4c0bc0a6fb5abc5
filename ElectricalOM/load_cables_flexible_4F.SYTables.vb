' Fills a caller-supplied Hashtable with lookup data for two key strings, "1/1/1" and "1/2/3",
' plus a dictionary keyed directly by section. For each key, an ArrayList of sections (Διατομη) is
' stored in the SY_A sub-table. Three runs of load_data_tables17 helper calls then supply one
' number per section, each call passing both sub-table names, the key and the running ID. The same
' Hashtable and ID variable are threaded through every call, and each key's section list is built
' before its helper calls. A final Dictionary(Of Double, Double) repeats the AddVdOther and AddVd
' figures for "1/1/1", keyed by section.
Partial Module load_cables_flexible_4F
    ''' <summary>
    ''' TABLES must not already hold "SY_A", "SY_B" or "SY_B_DC", because Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second call on the same table fails at the first
    ''' Add. With no declared return type, the function returns Object.
    ''' </summary>
    Friend Function load_tablesSY(ByVal TABLES As Hashtable)
        Dim SY_A As String = "SY_A"
        Dim SY_B As String = "SY_B"

        ' Both sub-tables start empty. TABLES(SY_A) is reached through late binding on Object
        ' (.add, .item), so this compiles only with Option Strict Off, and member errors surface
        ' at run time.
        TABLES.Add(SY_A, New Hashtable)
        TABLES.Add(SY_B, New Hashtable)

        ' ID is reset to 0 before every run of helper calls, so each run for each key starts from
        ' the same value.
        Dim ID = 0 ' Γραμμένη Τιμή

        ' ΕΝΤΑΣΕΙΣ_4S

        Dim KEY As String = "1/1/1"
        ' Sections are appended in ascending order, 11 entries from 0.5 to 25.
        TABLES(SY_A).add(KEY, New ArrayList) : ' Διατομη
        TABLES(SY_A).item(KEY).add(0.5) ' Διατομη
        TABLES(SY_A).item(KEY).add(0.75) ' Διατομη
        TABLES(SY_A).item(KEY).add(1) ' Διατομη
        TABLES(SY_A).item(KEY).add(1.25) ' Διατομη
        TABLES(SY_A).item(KEY).add(1.5) ' Διατομη
        TABLES(SY_A).item(KEY).add(2.5) ' Διατομη
        TABLES(SY_A).item(KEY).add(4) ' Διατομη
        TABLES(SY_A).item(KEY).add(6) ' Διατομη
        TABLES(SY_A).item(KEY).add(10) ' Διατομη
        TABLES(SY_A).item(KEY).add(16) ' Διατομη
        TABLES(SY_A).item(KEY).add(25) ' Διατομη


        ID = 0
        ' Eleven AddIt calls, one per section above and in the same order.
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 3) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 6) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 10) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 13) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 16) ' DC

        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 25) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 32) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 39) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 51) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 73) ' DC
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 97) ' DC

        ID = 0
        ' Seven AddVdOther calls followed by four AddVd calls give 11 values again. The sequence
        ' 93 through 1.8 is the one SY_B_DC stores per section below: the eighth section, 6, pairs
        ' with 7.8, the first AddVd value.
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 93, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 62, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 46, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 37, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 32, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 19, 0.0, 1) ' DC
        load_data_tables17.AddVdOther(TABLES, SY_A, SY_B, KEY, ID, 12, 0.0, 1) ' DC

        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 7.8, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 4.6, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 2.9, 0)
        ' Only this last entry, for section 25, gets a nonzero second argument. The "1/2/3" run
        ' likewise turns nonzero from section 25 on.
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 1.8, 0.175)


        ' ΕΝΤΑΣΕΙΣ 2S
        KEY = "1/2/3"
        ' Second key: 16 ascending sections from 1.5 to 300, each matched by 16 calls per run
        ' below.
        TABLES(SY_A).add(KEY, New ArrayList) : ' Διατομη
        TABLES(SY_A).item(KEY).add(1.5) ' Διατομη
        TABLES(SY_A).item(KEY).add(2.5) ' Διατομη
        TABLES(SY_A).item(KEY).add(4) ' Διατομη
        TABLES(SY_A).item(KEY).add(6) ' Διατομη
        TABLES(SY_A).item(KEY).add(10) ' Διατομη
        TABLES(SY_A).item(KEY).add(16) ' Διατομη
        TABLES(SY_A).item(KEY).add(25) ' Διατομη
        TABLES(SY_A).item(KEY).add(35) ' Διατομη
        TABLES(SY_A).item(KEY).add(50) ' Διατομη
        TABLES(SY_A).item(KEY).add(70) ' Διατομη
        TABLES(SY_A).item(KEY).add(95) ' Διατομη
        TABLES(SY_A).item(KEY).add(120) ' Διατομη
        TABLES(SY_A).item(KEY).add(150) ' Διατομη
        TABLES(SY_A).item(KEY).add(185) ' Διατομη
        TABLES(SY_A).item(KEY).add(240) ' Διατομη
        TABLES(SY_A).item(KEY).add(300) ' Διατομη


        ' One AddIt value per section, rising as the section grows.
        ID = 0
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 15)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 18)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 26)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 34)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 47)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 63)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 83)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 102)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 124)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 158)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 192)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 222)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 255)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 291)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 343)
        load_data_tables17.AddIt(TABLES, SY_A, SY_B, KEY, ID, 394)

        ID = 0
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 25, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 15, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 10, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 6.7, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 4, 0)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 2.5, 0)
        ' The seventh call matches section 25. From here the second argument stays between 0.125
        ' and 0.15, while the six calls above pass 0.
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 1.55, 0.15)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 1.1, 0.15)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.83, 0.145)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.57, 0.14)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.42, 0.135)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.33, 0.135)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.27, 0.13)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.22, 0.13)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.17, 0.13)
        load_data_tables17.AddVd(TABLES, SY_A, SY_B, KEY, ID, 0.135, 0.125)

        ' ΕΝΤΑΣΕΙΣ  DC

        Dim SY_B_DC_KEY = "SY_B_DC"

        Dim SY_B_DC As New Dictionary(Of Double, Double)
        ' The Dictionary is a reference type, so adding it to TABLES before filling it still
        ' exposes every entry added afterwards. It sits at the top level beside SY_A and SY_B.
        TABLES.Add(SY_B_DC_KEY, SY_B_DC)

        ' Keys are the 11 "1/1/1" sections and values are the AddVdOther and AddVd figures in
        ' order. A repeated key would throw on Add. "1/2/3" sections such as 35 have no entry, so
        ' lookups need ContainsKey or TryGetValue to avoid KeyNotFoundException.
        SY_B_DC.Add(0.5, 93)
        SY_B_DC.Add(0.75, 62)
        SY_B_DC.Add(1, 46)
        SY_B_DC.Add(1.25, 37)
        SY_B_DC.Add(1.5, 32)
        SY_B_DC.Add(2.5, 19)
        SY_B_DC.Add(4, 12)
        SY_B_DC.Add(6, 7.8)
        SY_B_DC.Add(10, 4.6)
        SY_B_DC.Add(16, 2.9)
        SY_B_DC.Add(25, 1.8)

        ' The result is always 0, so failures appear only as exceptions.
        Return 0
    End Function

End Module
