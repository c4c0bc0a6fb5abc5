' Builds two named lookup tables inside the caller's Hashtable and fills four rows, each under a
' slash-separated string key. For each row the code first writes an ascending list of values
' straight into the first table. It then makes two runs of calls into load_data_tables17: one
' AddIt call per entry in that list, then one AddVdOther call per entry. Both calls receive the
' whole TABLES collection, both table names, the current row key and a shared index variable. That
' index is set back to 0 before every run, and row_key decides which row each later call works on.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES must not already contain either table name, because the first Add below throws if it
    ''' does. The function has no As clause, so it returns Object; the single Return hands back a
    ''' boxed 0 whatever happens, and any failure shows up only as an exception from Hashtable.Add
    ''' or from a helper.
    ''' </summary>
    Friend Function load_table_AFUMEX1000AS(TABLES As Collections.Hashtable)
        ' Name of the table whose rows this function fills directly with the ascending value
        ' lists.
        Dim str_table_name_AL As String = "AFUMEX1000AS_A"
        ' Name of the second table; every helper call below receives it next to the first name.
        Dim str_table_name_CU As String = "AFUMEX1000AS_B"

        ' Hashtable.Add throws ArgumentException on a key that is already present, so a second
        ' call with the same TABLES fails here before any row is written.
        TABLES.Add(str_table_name_AL, New Collections.Hashtable)
        ' Starts empty, and no line in this function adds a row to it directly; anything it later
        ' holds comes only through the load_data_tables17 calls.
        TABLES.Add(str_table_name_CU, New Collections.Hashtable)

        ' Index handed to every helper call, always next to row_key; before each run of AddIt or
        ' AddVdOther calls it is set back to 0, so each run starts at position 0 whatever a helper
        ' leaves in it.
        Dim idx_table As Integer = 0
        ' First of four distinct row keys used here: "1/1/1", "1/2/3", "21/1/1" and "21/2/3". Each
        ' key is used once per table, so adding one of them twice would throw.
        Dim row_key As String = "1/1/1"
        ' TABLES(...) returns Object, so .add and .item here are late-bound and need Option Strict
        ' Off; the ArrayList is stored under row_key in the first table before any helper call
        ' receives that key.
        TABLES(str_table_name_AL).add(row_key, New ArrayList)
        ' ArrayList.Add boxes each literal as it is, so this list mixes Double values (1.5, 2.5)
        ' with Integer values (4, 6, 10 …). Code that reads the list back must convert rather than
        ' cast to a single type.
        TABLES(str_table_name_AL).item(row_key).add(1.5)
        TABLES(str_table_name_AL).item(row_key).add(2.5)
        TABLES(str_table_name_AL).item(row_key).add(4)
        TABLES(str_table_name_AL).item(row_key).add(6)
        TABLES(str_table_name_AL).item(row_key).add(10)
        TABLES(str_table_name_AL).item(row_key).add(16)
        TABLES(str_table_name_AL).item(row_key).add(25)
        TABLES(str_table_name_AL).item(row_key).add(35)
        TABLES(str_table_name_AL).item(row_key).add(50)
        TABLES(str_table_name_AL).item(row_key).add(70)
        TABLES(str_table_name_AL).item(row_key).add(95)
        TABLES(str_table_name_AL).item(row_key).add(120)
        TABLES(str_table_name_AL).item(row_key).add(150)
        TABLES(str_table_name_AL).item(row_key).add(185)
        TABLES(str_table_name_AL).item(row_key).add(240)
        ' 300 is the 16th and last entry for this row. The two "1/…" rows stop here, while the two
        ' "21/…" rows add a 17th entry, 400.
        TABLES(str_table_name_AL).item(row_key).add(300)
        ' idx_table is still 0 at this point; the reset repeats the pattern used before every run
        ' in the function.
        idx_table = 0

        ' One AddIt call per list entry, in the same order: 16 calls for 16 entries. Ascending
        ' from 21 to 630, so position 1 (size 1.5) gets 21 and position 16 (size 300) gets 630.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 21)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 30)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 40)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 52)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 72)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 97)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 122)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 153)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 188)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 243)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 298)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 350)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 401)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 460)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 545)
        ' 16th AddIt call, which matches the 16 values written for "1/1/1" above. Adding or
        ' removing an entry means changing both lists together.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 630)
        '---------------------------------------------------AC
        idx_table = 0
        ' AddVdOther run for "1/1/1": 16 descending values from 17.024 down to 0.082048, each with
        ' third argument 0 and last argument 2. The first value, 17.024, is at the same position
        ' as size 1.5 and AddIt value 21.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 17.024, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 10.2144, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 6.336, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 4.224, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 2.4448, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 1.5488, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.9984, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.70912, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.49408, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.34816, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.26368, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.20608, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.16512, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.13568, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.102528, 0, 2)
        ' 16th and last AddVdOther call for this row, matching the 16 entries in the list.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.082048, 0, 2)
        ' Switching the key sends every later AddIt and AddVdOther call to the new row.
        row_key = "1/2/3"
        ' New key, so this Add succeeds on the first call; the value list that follows is
        ' identical to the one for "1/1/1".
        TABLES(str_table_name_AL).add(row_key, New ArrayList)
        TABLES(str_table_name_AL).item(row_key).add(1.5)
        TABLES(str_table_name_AL).item(row_key).add(2.5)
        TABLES(str_table_name_AL).item(row_key).add(4)
        TABLES(str_table_name_AL).item(row_key).add(6)
        TABLES(str_table_name_AL).item(row_key).add(10)
        TABLES(str_table_name_AL).item(row_key).add(16)
        TABLES(str_table_name_AL).item(row_key).add(25)
        TABLES(str_table_name_AL).item(row_key).add(35)
        TABLES(str_table_name_AL).item(row_key).add(50)
        TABLES(str_table_name_AL).item(row_key).add(70)
        TABLES(str_table_name_AL).item(row_key).add(95)
        TABLES(str_table_name_AL).item(row_key).add(120)
        TABLES(str_table_name_AL).item(row_key).add(150)
        TABLES(str_table_name_AL).item(row_key).add(185)
        TABLES(str_table_name_AL).item(row_key).add(240)
        TABLES(str_table_name_AL).item(row_key).add(300)
        idx_table = 0
        ' AddIt values for "1/2/3" are the same 16 numbers, 21 through 630, used for "1/1/1".
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 21)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 30)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 40)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 52)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 72)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 97)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 122)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 153)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 188)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 243)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 298)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 350)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 401)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 460)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 545)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 630)
        '---------------------------------------------------AC
        idx_table = 0
        ' Same 16 values and the same third argument 0 as the "1/1/1" run. Only the last argument
        ' differs: Math.Sqrt(3), about 1.732, instead of 2.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 17.024, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 10.2144, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 6.336, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 4.224, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 2.4448, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 1.5488, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.9984, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.70912, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.49408, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.34816, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.26368, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.20608, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.16512, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.13568, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.102528, 0, Math.Sqrt(3))
        ' Last call of the "1/2/3" row. Again the count is 16, matching its value list and its
        ' AddIt run.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.082048, 0, Math.Sqrt(3))
        '///////////////////////////////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////////////////////////////
        row_key = "21/1/1"
        ' Third row, with 17 entries. The first 16 match the "1/…" rows, so only positions 1 to 16
        ' can be compared one to one with them.
        TABLES(str_table_name_AL).add(row_key, New ArrayList)
        TABLES(str_table_name_AL).item(row_key).add(1.5)
        TABLES(str_table_name_AL).item(row_key).add(2.5)
        TABLES(str_table_name_AL).item(row_key).add(4)
        TABLES(str_table_name_AL).item(row_key).add(6)
        TABLES(str_table_name_AL).item(row_key).add(10)
        TABLES(str_table_name_AL).item(row_key).add(16)
        TABLES(str_table_name_AL).item(row_key).add(25)
        TABLES(str_table_name_AL).item(row_key).add(35)
        TABLES(str_table_name_AL).item(row_key).add(50)
        TABLES(str_table_name_AL).item(row_key).add(70)
        TABLES(str_table_name_AL).item(row_key).add(95)
        TABLES(str_table_name_AL).item(row_key).add(120)
        TABLES(str_table_name_AL).item(row_key).add(150)
        TABLES(str_table_name_AL).item(row_key).add(185)
        TABLES(str_table_name_AL).item(row_key).add(240)
        TABLES(str_table_name_AL).item(row_key).add(300)
        ' 17th entry, 400, which exists only in the "21/…" rows; both runs for this key therefore
        ' make 17 calls instead of 16.
        TABLES(str_table_name_AL).item(row_key).add(400)
        ' Reset before this row's AddIt run so that it starts at position 0 like the other runs.
        idx_table = 0
        ' AddIt values for the "21/…" rows differ from the "1/…" rows after the first entry:
        ' position 2 gets 27 instead of 30, and position 16 (size 300) gets 380 instead of 630.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 21)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 27)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 35)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 44)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 58)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 75)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 96)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 117)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 138)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 170)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 202)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 230)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 260)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 291)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 336)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 380)
        ' 17th AddIt value, 446, sits at the same position as size 400; without this call the run
        ' would have one fewer call than the 17-entry list.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 446)
        ' Reset before this row's AddVdOther run.
        idx_table = 0
        ' Positions 1 to 16 repeat the values from the "1/1/1" run (17.024 … 0.082048) with the
        ' same 0 and 2 arguments. A 17th value follows below.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 17.024, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 10.2144, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 6.336, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 4.224, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 2.4448, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 1.5488, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.9984, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.70912, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.49408, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.34816, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.26368, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.20608, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.16512, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.13568, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.102528, 0, 2)
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.082048, 0, 2)
        ' 17th value, 0.062208, continues the descending sequence after 0.082048 and sits at the
        ' position of size 400.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.062208, 0, 2)
        ' Fourth and last row key. It pairs with "21/1/1" in the same way that "1/2/3" pairs with
        ' "1/1/1".
        row_key = "21/2/3"
        ' Same 17-entry list as "21/1/1"; the key must stay distinct from the other three or this
        ' Add throws.
        TABLES(str_table_name_AL).add(row_key, New ArrayList)
        TABLES(str_table_name_AL).item(row_key).add(1.5)
        TABLES(str_table_name_AL).item(row_key).add(2.5)
        TABLES(str_table_name_AL).item(row_key).add(4)
        TABLES(str_table_name_AL).item(row_key).add(6)
        TABLES(str_table_name_AL).item(row_key).add(10)
        TABLES(str_table_name_AL).item(row_key).add(16)
        TABLES(str_table_name_AL).item(row_key).add(25)
        TABLES(str_table_name_AL).item(row_key).add(35)
        TABLES(str_table_name_AL).item(row_key).add(50)
        TABLES(str_table_name_AL).item(row_key).add(70)
        TABLES(str_table_name_AL).item(row_key).add(95)
        TABLES(str_table_name_AL).item(row_key).add(120)
        TABLES(str_table_name_AL).item(row_key).add(150)
        TABLES(str_table_name_AL).item(row_key).add(185)
        TABLES(str_table_name_AL).item(row_key).add(240)
        TABLES(str_table_name_AL).item(row_key).add(300)
        ' 400 is again the 17th entry, so the two runs for this key each make 17 calls.
        TABLES(str_table_name_AL).item(row_key).add(400)
        '///////////////////////////////////////////////////////////////////////////////////////////////////////
        '///////////////////////////////////////////////////////////////////////////////////////////////////////
        idx_table = 0
        ' Same 17 AddIt values, 21 through 446, as the "21/1/1" row.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 21)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 27)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 35)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 44)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 58)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 75)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 96)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 117)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 138)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 170)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 202)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 230)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 260)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 291)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 336)
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 380)
        ' 17th AddIt call for "21/2/3", matching the 17-entry list.
        load_data_tables17.AddIt(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 446)
        '---------------------------------------------------AC
        idx_table = 0
        ' Same 17 values and third argument 0 as the "21/1/1" run. The last argument is
        ' Math.Sqrt(3), evaluated anew on each call but always the same number.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 17.024, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 10.2144, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 6.336, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 4.224, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 2.4448, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 1.5488, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.9984, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.70912, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.49408, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.34816, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.26368, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.20608, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.16512, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.13568, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.102528, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.082048, 0, Math.Sqrt(3))
        ' 17th value, 0.062208, ends the last run; no helper call in the function comes after it.
        load_data_tables17.AddVdOther(TABLES, str_table_name_AL, str_table_name_CU, row_key, idx_table, 0.062208, 0, Math.Sqrt(3))
        ' Only exit point. The caller gets 0 as an Object whether or not the tables hold what it
        ' expects.
        Return 0
    End Function
End Module
