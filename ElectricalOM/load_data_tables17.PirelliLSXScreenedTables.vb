' Fills a shared Hashtable with one set of cable tables: an A table of size lists keyed by
' construction strings, a B table created empty, and a separate size-to-value Dictionary. For each
' key the function first stores the ordered sizes in A. It then makes a run of AddIt calls and a
' run of AddVd calls, resetting count to 0 before each run so both runs start from the same value.
' In every block the number of AddIt calls and the number of AddVd calls each equal the number of
' sizes stored for that key.
Partial Module load_data_tables17
    ''' <summary>
    ''' TABLES must not already hold either table id or the _DC key, because Hashtable.Add throws
    ''' ArgumentException on a duplicate key. A second call on the same TABLES therefore fails at
    ''' the first Add. No return type is declared, so it returns Object, and the value returned is
    ''' always 0.
    ''' </summary>
    Friend Function load_17_tablesPirelliLSXScreened(ByVal TABLES As Hashtable)
        Dim table_id_a As String = "PirelliLSXScreened_A", table_id_b As String = "PirelliLSXScreened_B"

        TABLES.Add(table_id_a, New Hashtable())
        TABLES.Add(table_id_b, New Hashtable())
        ' Member access on TABLES(table_id_a) is late bound because Hashtable items are typed
        ' Object. in_cpc lists the five sizes as Doubles, 1.0 through 6.0, in ascending order.
        TABLES(table_id_a).add("in_cpc", New ArrayList())
        TABLES(table_id_a).item("in_cpc").add(1.0)
        TABLES(table_id_a).item("in_cpc").add(1.5)
        TABLES(table_id_a).item("in_cpc").add(2.5)
        TABLES(table_id_a).item("in_cpc").add(4.0)
        TABLES(table_id_a).item("in_cpc").add(6.0)
        ' count is passed to every AddIt and AddVd call in the function. It is set to 0 before
        ' each run rather than here, so between runs it holds whatever the last call left in it.
        Dim count As Integer
        '=============================================================================
        Dim strkey As String = "1/9/1"
        ' Each key block has the same shape: an ArrayList of sizes stored under the key in A, then
        ' a run of AddIt values and a run of AddVd values, one per size and in the same order.
        ' Here the whole sizes 1, 4 and 6 are boxed Integers, while 1.5 and 2.5 are Doubles.
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        TABLES(table_id_a).item(strkey).add(6)
        count = 0
        ' The AddIt values rise with size, from 15.0 at size 1 to 46.0 at size 6. The nth call
        ' lines up with the nth entry of the size list above, so inserting or dropping a size
        ' means changing both lists together.
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 15.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 19.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 27.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 36.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 46.0)
        count = 0
        ' The AddVd values fall as size grows, from 44.0 at size 1 to 7.3 at size 6, and every
        ' AddVd call in this function passes 0.0 as the last argument.
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 44.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 29.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 18.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 11, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 7.3, 0.0)
        '=============================================================================
        strkey = "1/10/3"
        ' Keys ending in /3 carry only four sizes, stopping at 4, so each of their runs has four
        ' calls. Keys ending in /1 carry five sizes and five calls per run.
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        count = 0
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 13.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 17.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 24.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 32.0)
        count = 0
        ' Four-size keys all share the AddVd run 38.0, 25.0, 15.0, 9.5, and five-size keys all
        ' share 44.0, 29.0, 18.0, 11, 7.3. Only the AddIt runs differ from key to key.
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 38.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 25.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 15.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 9.5, 0.0)
        '===============================================================================================================================
        strkey = "5/1/1"
        ' This key uses the same five sizes as 1/9/1 but lower AddIt values, for example 13.0
        ' instead of 15.0 at size 1. Which AddIt row applies therefore depends on the key alone.
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        TABLES(table_id_a).item(strkey).add(6)
        count = 0
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 13.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 16.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 23.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 30.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 38.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 44.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 29.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 18.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 11, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 7.3, 0.0)
        '===============================================================================================================================
        strkey = "5/2/3"
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        count = 0
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 11.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 15.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 20.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 27.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 38.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 25.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 15.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 9.5, 0.0)
        '===============================================================================================================================
        strkey = "6/2/1"
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        TABLES(table_id_a).item(strkey).add(6)
        count = 0
        ' The AddIt values here, 11.0 to 32.0, are the lowest of the five-size keys. The AddVd run
        ' below is still the shared five-size one.
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 11.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 14.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 18.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 25.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 32.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 44.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 29.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 18.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 11.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 7.3, 0.0)
        '===============================================================================================================================
        strkey = "6/3/3"
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        count = 0
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 10.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 13.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 17.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 23.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 38.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 25.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 15.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 9.5, 0.0)
        '===============================================================================================================================
        strkey = "11/8/1"
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        TABLES(table_id_a).item(strkey).add(6)
        count = 0
        ' 11/8/1 has the largest AddIt values in this function, from 17.0 at size 1 to 51.0 at
        ' size 6.
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 17.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 22.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 30.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 40.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 51.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 44.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 29.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 18.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 11.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 7.3, 0.0)
        '===============================================================================================================================
        strkey = "11/9/3"
        TABLES(table_id_a).add(strkey, New ArrayList())
        TABLES(table_id_a).item(strkey).add(1)
        TABLES(table_id_a).item(strkey).add(1.5)
        TABLES(table_id_a).item(strkey).add(2.5)
        TABLES(table_id_a).item(strkey).add(4)
        count = 0
        ' This is the last four-size block, and its AddIt run goes from 14.5 at size 1 to 34.0 at
        ' size 4.
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 14.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 18.5)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 25.0)
        AddIt(TABLES, table_id_a, table_id_b, strkey, count, 34.0)
        count = 0
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 38.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 25.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 15.0, 0.0)
        AddVd(TABLES, table_id_a, table_id_b, strkey, count, 9.5, 0.0)
        '===============================================================================================================================
        Dim DC As New Dictionary(Of Double, Double)
        ' DC is registered in TABLES before it is filled. Because TABLES holds a reference to this
        ' same Dictionary, the entries added below are visible under PirelliLSXScreened_B_DC.
        TABLES.Add(table_id_b & "_DC", DC)
        ' The keys are the five sizes, and the values repeat the five-size AddVd run, so DC(2.5)
        ' gives 18.0. Integer literals such as 1 and 4 widen to Double keys. Lookups still need an
        ' exact Double match, so DC(3.0) throws KeyNotFoundException.
        DC.Add(1, 44.0)
        DC.Add(1.5, 29.0)
        DC.Add(2.5, 18.0)
        DC.Add(4, 11.0)
        DC.Add(6, 7.3)
        '===============================================================================================================================
        Return 0
    End Function
End Module
