' Fills a shared Hashtable of lookup tables with two nested Hashtables under the keys BUSBAR_A and
' BUSBAR_B. Its one function builds two keyed blocks, "999/1/1" and then "999/2/3". For each block
' it stores a 25-value ArrayList under BUSBAR_A, then makes 25 AddIt calls and 25 AddVd calls.
' Every one of those calls receives both table keys, the block key and the counter i.
Partial Module load_data_tables17


    ''' <summary>
    ''' Declared without an As clause, so it returns Object. It always returns 0; its real result is
    ''' the change it makes to TABLES. Indexing TABLES(type) yields Object, so the .add and .item
    ''' calls below are resolved by late binding and need Option Strict Off.
    ''' </summary>
    Friend Function load_17_tablesBUSBAR(ByVal TABLES As Hashtable)
        Dim type As String = "BUSBAR_A"
        Dim type2 As String = "BUSBAR_B"
        ' Hashtable.Add throws ArgumentException on a duplicate key. A second call with the same
        ' TABLES, or a TABLES that already holds BUSBAR_A or BUSBAR_B, therefore fails here before
        ' any data is written. BUSBAR_B gets no direct entries in this function; it is only passed
        ' on to AddIt and AddVd as type2.
        TABLES.Add(type, New Hashtable)
        TABLES.Add(type2, New Hashtable)

        Dim i As Integer = 0
        ' Key for the first block. The same string is used for the ArrayList and passed to every
        ' AddIt and AddVd call of this block, so all of them address one entry.
        Dim f_time As String = "999/1/1"
        ' Twenty-five values go into this list in insertion order, matching the 25 AddIt and 25
        ' AddVd calls that follow. The list is not sorted: for example, 1050.001 comes before
        ' 1050, and 2720 before 2620.
        TABLES(type).add(f_time, New ArrayList)
        TABLES(type).item(f_time).add(2.5) : TABLES(type).item(f_time).add(6) : TABLES(type).item(f_time).add(15.3)
        TABLES(type).item(f_time).add(36.55) : TABLES(type).item(f_time).add(60) : TABLES(type).item(f_time).add(138)
        TABLES(type).item(f_time).add(200) : TABLES(type).item(f_time).add(240) : TABLES(type).item(f_time).add(315)
        TABLES(type).item(f_time).add(387) : TABLES(type).item(f_time).add(400) : TABLES(type).item(f_time).add(525)
        TABLES(type).item(f_time).add(625) : TABLES(type).item(f_time).add(680) : TABLES(type).item(f_time).add(1050.001)
        TABLES(type).item(f_time).add(1050) : TABLES(type).item(f_time).add(1360) : TABLES(type).item(f_time).add(1575.001)
        TABLES(type).item(f_time).add(1575) : TABLES(type).item(f_time).add(2040) : TABLES(type).item(f_time).add(2100)
        TABLES(type).item(f_time).add(2720) : TABLES(type).item(f_time).add(2620) : TABLES(type).item(f_time).add(3400)
        TABLES(type).item(f_time).add(3500)


        ' The same variable i is passed to every call in this run. It is set to 0 here and again
        ' before the AddVd run, so any count it carries starts over for each run.
        i = 0
        AddIt(TABLES, type, type2, f_time, i, 25)
        AddIt(TABLES, type, type2, f_time, i, 40)
        AddIt(TABLES, type, type2, f_time, i, 63)
        AddIt(TABLES, type, type2, f_time, i, 100)
        AddIt(TABLES, type, type2, f_time, i, 160)
        AddIt(TABLES, type, type2, f_time, i, 250)
        AddIt(TABLES, type, type2, f_time, i, 315)
        AddIt(TABLES, type, type2, f_time, i, 400)
        AddIt(TABLES, type, type2, f_time, i, 500)
        AddIt(TABLES, type, type2, f_time, i, 630)
        AddIt(TABLES, type, type2, f_time, i, 800)
        AddIt(TABLES, type, type2, f_time, i, 1000)
        AddIt(TABLES, type, type2, f_time, i, 1200)
        AddIt(TABLES, type, type2, f_time, i, 1450)
        AddIt(TABLES, type, type2, f_time, i, 2000)
        AddIt(TABLES, type, type2, f_time, i, 2200)
        AddIt(TABLES, type, type2, f_time, i, 2500)
        AddIt(TABLES, type, type2, f_time, i, 3000)
        AddIt(TABLES, type, type2, f_time, i, 3200)
        AddIt(TABLES, type, type2, f_time, i, 3400)
        AddIt(TABLES, type, type2, f_time, i, 4000)
        AddIt(TABLES, type, type2, f_time, i, 4500)
        AddIt(TABLES, type, type2, f_time, i, 5000)
        AddIt(TABLES, type, type2, f_time, i, 5500)
        AddIt(TABLES, type, type2, f_time, i, 6300)

        i = 0
        ' The last argument is 0 in every AddVd call of both blocks. Within a block, the calls
        ' differ only in the sixth argument.
        AddVd(TABLES, type, type2, f_time, i, 8.22, 0)
        AddVd(TABLES, type, type2, f_time, i, 3.66, 0)
        AddVd(TABLES, type, type2, f_time, i, 1.94, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.81, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.57, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.25, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.164, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.164, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.107, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.087, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.053, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0935, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0632, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0468, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0468, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.032, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0234, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0208, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0208, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0156, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0156, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.013, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0122, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0095, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0092, 0)

        ' The second block repeats the first under a new key, with the same 25 AddIt values. It
        ' differs in two places. In the list, 1575 and 1575.001 are swapped. The AddVd run holds
        ' one 0.0468 and two 0.032 where the first block holds two 0.0468 and one 0.032.
        f_time = "999/2/3"
        ' Adding a different key to the same BUSBAR_A table leaves the first block intact; reusing
        ' "999/1/1" would throw instead.
        TABLES(type).add(f_time, New ArrayList)
        TABLES(type).item(f_time).add(2.5) : TABLES(type).item(f_time).add(6) : TABLES(type).item(f_time).add(15.3)
        TABLES(type).item(f_time).add(36.55) : TABLES(type).item(f_time).add(60) : TABLES(type).item(f_time).add(138)
        TABLES(type).item(f_time).add(200) : TABLES(type).item(f_time).add(240) : TABLES(type).item(f_time).add(315)
        TABLES(type).item(f_time).add(387) : TABLES(type).item(f_time).add(400) : TABLES(type).item(f_time).add(525)
        TABLES(type).item(f_time).add(625) : TABLES(type).item(f_time).add(680) : TABLES(type).item(f_time).add(1050.001)
        TABLES(type).item(f_time).add(1050) : TABLES(type).item(f_time).add(1360) : TABLES(type).item(f_time).add(1575)
        TABLES(type).item(f_time).add(1575.001) : TABLES(type).item(f_time).add(2040) : TABLES(type).item(f_time).add(2100)
        TABLES(type).item(f_time).add(2720) : TABLES(type).item(f_time).add(2620) : TABLES(type).item(f_time).add(3400)
        TABLES(type).item(f_time).add(3500)

        i = 0
        AddIt(TABLES, type, type2, f_time, i, 25)
        AddIt(TABLES, type, type2, f_time, i, 40)
        AddIt(TABLES, type, type2, f_time, i, 63)
        AddIt(TABLES, type, type2, f_time, i, 100)
        AddIt(TABLES, type, type2, f_time, i, 160)
        AddIt(TABLES, type, type2, f_time, i, 250)
        AddIt(TABLES, type, type2, f_time, i, 315)
        AddIt(TABLES, type, type2, f_time, i, 400)
        AddIt(TABLES, type, type2, f_time, i, 500)
        AddIt(TABLES, type, type2, f_time, i, 630)
        AddIt(TABLES, type, type2, f_time, i, 800)
        AddIt(TABLES, type, type2, f_time, i, 1000)
        AddIt(TABLES, type, type2, f_time, i, 1200)
        AddIt(TABLES, type, type2, f_time, i, 1450)
        AddIt(TABLES, type, type2, f_time, i, 2000)
        AddIt(TABLES, type, type2, f_time, i, 2200)
        AddIt(TABLES, type, type2, f_time, i, 2500)
        AddIt(TABLES, type, type2, f_time, i, 3000)
        AddIt(TABLES, type, type2, f_time, i, 3200)
        AddIt(TABLES, type, type2, f_time, i, 3400)
        AddIt(TABLES, type, type2, f_time, i, 4000)
        AddIt(TABLES, type, type2, f_time, i, 4500)
        AddIt(TABLES, type, type2, f_time, i, 5000)
        AddIt(TABLES, type, type2, f_time, i, 5500)
        AddIt(TABLES, type, type2, f_time, i, 6300)

        i = 0
        AddVd(TABLES, type, type2, f_time, i, 8.22, 0)
        AddVd(TABLES, type, type2, f_time, i, 3.66, 0)
        AddVd(TABLES, type, type2, f_time, i, 1.94, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.81, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.57, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.25, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.164, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.164, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.107, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.087, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.053, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0935, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0632, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0468, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.032, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.032, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0234, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0208, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0208, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0156, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0156, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.013, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0122, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0095, 0)
        AddVd(TABLES, type, type2, f_time, i, 0.0092, 0)


        ' The fixed 0 carries no status. Callers learn from it only that the loading finished
        ' without an exception.
        Return 0
    End Function


End Module
